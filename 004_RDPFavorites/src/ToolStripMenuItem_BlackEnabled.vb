Imports System.Windows.Forms

''' <summary>
''' Menu item that paints like an enabled item but stays disabled underneath, so it can never be
''' clicked or chosen.
''' </summary>
Class ToolStripMenuItem_BlackEnabled
    Inherits ToolStripMenuItem

    Private _painting As Boolean = False

    Public Sub New()
        MyBase.new()
        MyBase.Enabled = False

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        ' Enabled reads True only during this paint so the text draws as enabled. Setting the
        ' base Enabled here instead would ask for another paint, endlessly.
        _painting = True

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

        _painting = False


    End Sub

    ''' <summary>
    ''' Reports False except while the item paints, and ignores assignments.
    ''' </summary>
    Public Overrides Property Enabled() As Boolean
        Get
            Return _painting
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property


End Class
