''' <summary>
''' Dialog whose OK button sets DialogResult to OK, which closes it when shown modally and reports
''' acceptance to the caller.
''' </summary>
Public Class SendMessageInput
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
