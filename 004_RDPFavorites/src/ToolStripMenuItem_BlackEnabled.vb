Imports System.Windows.Forms

''' <summary>
''' Menu item that paints like an enabled item but stays disabled underneath, so it can never be
''' clicked or chosen.
''' </summary>
Class ToolStripMenuItem_BlackEnabled
    Inherits ToolStripMenuItem

    Public Sub New()
        MyBase.new()
        MyBase.Enabled = False

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Enabled is switched on only for this paint so the text draws as enabled. It is switched
        ' off again at the end.
        MyBase.Enabled = True

        ' A selected item inside a ContextMenuStrip (that exact type only) is not painted. The
        ' selection moves on instead.
        If MyBase.Selected AndAlso GetCurrentParent() IsNot Nothing AndAlso GetCurrentParent().GetType Is GetType(ContextMenuStrip) Then
            'if we are clicking on a disabled item with the mouse we will go to the next enabled item. 
            Dim maxIteration As Integer = 100
            ' The search starts after this item and wraps to the first item past the end.
            Dim counter As Integer = CType(GetCurrentParent(), ContextMenuStrip).Items.IndexOf(Me) + 1

            Do
                If counter > CType(GetCurrentParent(), ContextMenuStrip).Items.Count - 1 Then counter = 0
                If CType(GetCurrentParent(), ContextMenuStrip).Items.Item(counter).CanSelect AndAlso CType(GetCurrentParent(), ContextMenuStrip).Items.Item(counter).Enabled AndAlso CType(GetCurrentParent(), ContextMenuStrip).Items.Item(counter).GetType IsNot GetType(ToolStripSeparator) Then
                    CType(GetCurrentParent(), ContextMenuStrip).Items.Item(counter).Select()
                    Exit Do
                End If
                counter += 1
                ' Caps the search at 100 steps so a menu with no selectable item cannot loop
                ' forever.
                maxIteration -= 1
            Loop While maxIteration > 0
        Else
            MyBase.OnPaint(e)

        End If

        MyBase.Enabled = False


    End Sub

    ''' <summary>
    ''' Always reports False and ignores assignments. This shadowing applies only when the item is
    ''' reached as this type.
    ''' </summary>
    Public Overloads Property Enabled() As Boolean
        Get
            MyBase.Enabled = False
            Return MyBase.Enabled
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property


End Class
