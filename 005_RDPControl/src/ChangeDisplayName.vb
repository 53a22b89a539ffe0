''' <summary>
''' The overlay that asks for a new display name over the session. OK or Enter raises Accept, Cancel
''' or Esc raises Cancel; either way the overlay then closes itself.
''' </summary>
Public Class ChangeDisplayName
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Both events are raised before the overlay closes and disposes itself, so handlers can still
    ''' read NewName.
    ''' </summary>
    Public Event Accept As EventHandler
    Public Event Cancel As EventHandler

    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button

    Sub New()
        Me.InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LabelName = New System.Windows.Forms.Label
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(8, 10)
        Me.LabelName.Text = "Display name:"
        Me.TextBoxName.Location = New System.Drawing.Point(10, 28)
        Me.TextBoxName.Size = New System.Drawing.Size(238, 20)
        Me.TextBoxName.TabIndex = 0
        Me.ButtonOK.Location = New System.Drawing.Point(92, 56)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Location = New System.Drawing.Point(173, 56)
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelName, Me.TextBoxName, Me.ButtonOK, Me.ButtonCancel})
        Me.Name = "ChangeDisplayName"
        Me.Size = New System.Drawing.Size(260, 90)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Public ReadOnly Property NewName() As String
        Get
            ' Returned as typed: untrimmed and possibly empty.
            Return TextBoxName.Text
        End Get
    End Property

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        RaiseEvent Accept(Me, EventArgs.Empty)
        Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        RaiseEvent Cancel(Me, EventArgs.Empty)
        Close()
    End Sub

    ''' <summary>
    ''' Enter and Esc are taken here, ahead of the text box and buttons, and run the same paths as
    ''' the buttons. Other keys go on to normal processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = System.Windows.Forms.Keys.Enter Then
            ButtonOK_Click(Me, EventArgs.Empty)
            Return True
        ElseIf keyData = System.Windows.Forms.Keys.Escape Then
            ButtonCancel_Click(Me, EventArgs.Empty)
            Return True
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Hides and detaches the overlay, gives the parent RDPControl its overlay flag back, and
    ''' disposes it.
    ''' </summary>
    Public Sub Close()
        ' An overlay without a parent is only disposed.
        If Parent IsNot Nothing Then
            Visible = False
            If TypeOf Parent Is RDPControl Then
                ' The flag is restored whichever button closed the overlay, so screen capture and
                ' renaming become available again on the parent.
                DirectCast(Parent, RDPControl).AllowedToScreenCaptureOrChangeDisplayName = True
            End If
            Parent.Controls.Remove(Me)
        End If
        Me.Dispose()
    End Sub

End Class
