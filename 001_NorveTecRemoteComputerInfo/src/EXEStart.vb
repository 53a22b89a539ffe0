' Acts as a launcher form: on load it reads the command line, shows RemoteComputerInfoDialog
' modally (with no arguments, or with a computer name and port when exactly two are given), and
' then closes itself. Closing always stores an exit flag and timestamp in user settings.
Imports NorveTec.NetAdmin.Win2k
Imports System.Threading.Thread
Imports System.Net.Dns

Public Class EXEStart

    Private Sub EXEStart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim sComputer As String = ""
        Dim iPort As Int32 = 3389
        Try
            If My.Application.CommandLineArgs.Count = 0 Then
                Dim RemoteComputerInfoDialogInst As New RemoteComputerInfoDialog
                RemoteComputerInfoDialogInst.ShowDialog()
            ElseIf My.Application.CommandLineArgs.Count = 2 Then
                sComputer = My.Application.CommandLineArgs.Item(0)
                ' Integer.Parse throws on non-numeric or out-of-range text such as "abc", so that
                ' case ends up in the catch at 24 and no dialog opens.
                iPort = Integer.Parse(My.Application.CommandLineArgs.Item(1))
                Dim RemoteComputerInfoDialogInst As New RemoteComputerInfoDialog(sComputer, iPort)
                RemoteComputerInfoDialogInst.ShowDialog()
            Else
                MessageBox.Show("Unable to launch Remote Computer Information because there was an invalid number of arguments.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show("Unable to launch Remote Computer Information with the arguments specified.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Runs after every branch, errors included, so the form never stays visible, and it raises
        ' FormClosing at 29.
        Me.Close()
    End Sub

    Private Sub EXEStart_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.DelayNeeded = True
        My.Settings.LastExitTimeStamp = DateTime.Now
        ' Without Save the two values last only for this session.
        My.Settings.Save()
    End Sub
End Class
