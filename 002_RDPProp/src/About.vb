''' <summary>
''' About dialog that shows the running assembly's version on load, shows a home-page tooltip when
''' the pointer enters either link, and closes with an OK result.
''' </summary>
Public Class About


    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim v As Version = System.Reflection.Assembly.GetExecutingAssembly().GetName().Version
        LabelVersion.Text = "Version " & v.Major & "." & v.Minor & "." & v.Build & "." & v.Revision

    End Sub

    Private Sub LinkLabelHomePage_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHomePage.MouseEnter
        ToolTip1.Show("http://www.homepage.example", Me.LinkLabelHomePage)

    End Sub

    Private Sub LinkLabelHomePage2_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabelHomePage2.MouseEnter
        ToolTip1.Show("http://www.homepage.example", Me.LinkLabelHomePage2)

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' A caller using ShowDialog receives OK as the return value.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
