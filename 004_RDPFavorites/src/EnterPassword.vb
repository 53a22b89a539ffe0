''' <summary>
''' Asks for a password, such as the one that encrypts an imported .rdtsf file.
''' </summary>
Public Class EnterPassword

    Public Sub New(ByVal prompt As String)
        MyBase.New()
        InitializeComponent()
        Me.LabelPrompt.Text = prompt
    End Sub

    Protected Overridable Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub
End Class
