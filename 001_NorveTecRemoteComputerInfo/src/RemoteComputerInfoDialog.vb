Imports System.Security.Principal

Public Class RemoteComputerInfoDialog
    ''' <summary>
    ''' Becomes True only after the alternate credentials have logged on; a scan with the current
    ''' credentials sets it back to False.
    ''' </summary>
    Private impersonateUser As Boolean = False
    ''' <summary>
    ''' The parameterless constructor prompts for a computer when the form loads; the server
    ''' constructor scans at once and skips the prompt.
    ''' </summary>
    Private _requestComputerOnLoad As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal server As String, Optional ByVal port As Integer = 3389)
        Me.New()
        _requestComputerOnLoad = False
        Reset(server, port)
    End Sub

    Public Sub RemoteComputerInfoDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _requestComputerOnLoad Then
            ' The timer has a 1 ms interval, so the prompt opens only after Load has returned and
            ' the form is on screen.
            TimerGetComputerInfo.Start()
        End If
    End Sub

#Region " Impersonation "
    Public Sub Reset(ByVal server As String, Optional ByVal port As Integer = 3389)
        RemoteComputerInfoControl1.ScanTerminalServer(server, port)
        impersonateUser = False
    End Sub

    ''' <summary>
    ''' Requests to reset this form in order to connect to another computer using alternate credentials
    ''' </summary>
    ''' <param name="username"></param>
    ''' <param name="password"></param>
    ''' <param name="server"></param>
    ''' <param name="port"></param>
    ''' <remarks>Returns false if the supplied credentials were accepted; else true if unable to logon with the supplied creds</remarks>
    Public Function Reset(ByVal username As String, ByVal password As String, ByVal server As String, Optional ByVal port As Integer = 3389) As Boolean
        'First of all let's verify we can authenticate with the given information.
        Dim uhandle As UserToken = New UserToken(username, password)
        ' A zero token means the logon with these credentials failed.
        If uhandle.Token <> IntPtr.Zero Then
            'We've successfully logged in with these credentials!  The token handle returned is the user token returned by the system.
            uhandle.Close()
            RemoteComputerInfoControl1.ScanTerminalServer(username, password, server, port)
            impersonateUser = True
            ' The result is inverted: False means accepted, True means ask again, matching the
            ' retry flag in GetNewComputerToScan.
            Return False
        Else
            MessageBox.Show("Unable to log on using the alternate credentials you specified.  The username or password may be incorrect.", "Unable to authenticate", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        End If
    End Function
#End Region

#Region " Form Control "
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonScanNewComputer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonScanNewComputer.Click
        Call Me.GetNewComputerToScan()
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If keyData = Keys.F5 Then
            RemoteComputerInfoControl1.RefreshSessions()
        End If
        ' F5 still goes to the base handler after the refresh.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function
#End Region

#Region " Get New Computer "
    Private Sub TimerGetComputerInfo_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerGetComputerInfo.Tick
        ' Stopped first so the 1 ms timer cannot fire again while the modal prompt is open.
        TimerGetComputerInfo.Stop()

        If GetNewComputerToScan() = False Then
            'User requested to close the form instead of entering more credentials
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fetches a new computer to scan.
    ''' </summary>
    ''' <returns>True if a computer was entered.  False if the user cancelled the dialog.</returns>
    ''' <remarks></remarks>
    Private Function GetNewComputerToScan() As Boolean
        'Most recently used parameters
        Dim dialogLastComputerName As String = ""
        Dim dialogLastPassword As String
        Dim dialogLastPort As Integer = 3389
        Dim dialogLastAltCreds As Boolean
        Dim dialogLastUsername As String = RemoteComputerInfoControl1.Username
        dialogLastPassword = RemoteComputerInfoControl1.Password
        ' The alternate credentials box starts checked whenever the control already holds a
        ' username.
        dialogLastAltCreds = CBool(IIf(dialogLastUsername = "", False, True))
        Dim retry As Boolean
        Dim uac As Boolean = False
        Dim elevatedStarted As Boolean = False
        retry = False

        Do
            retry = False
            ' A new prompt is built on each pass, filled with the last values entered.
            Dim newCompScan As NewComputerInput = New NewComputerInput(dialogLastComputerName, dialogLastPort, dialogLastAltCreds, dialogLastUsername, dialogLastPassword, "", False)

            If newCompScan.ShowDialog() = Windows.Forms.DialogResult.OK Then
                '"Ok" was clicked, we can proceed.
                If newCompScan.TextBoxComputerName.Text.Trim() <> "" AndAlso Not newCompScan.TextBoxComputerName.Text.Trim().Contains(" ") Then
                    'Computer name isn't blank
                    If newCompScan.CheckBoxAltCred.Checked() Then
                        'Scan using alternate credentials
                        Try
                            If Vista.DetectUAC.IsVista() AndAlso Vista.DetectUAC.IsUACEnabled() Then
                                'On Vista with UAC enabled, we're going to re-launch as administrator instead of actually switching security tokens.
                                elevatedStarted = True
                                uac = True

                                Dim eleUAC As Process = New Process
                                eleUAC.StartInfo.FileName = My.Application.Info.DirectoryPath & "\rdrci.exe"
                                eleUAC.StartInfo.Verb = "runas"
                                ' Only the trimmed computer name and the port are passed to the
                                ' elevated instance.
                                eleUAC.StartInfo.Arguments = newCompScan.TextBoxComputerName.Text.Trim() & " " & newCompScan.NumericUpDownPort.Value.ToString()

                                Try
                                    eleUAC.Start()
                                Catch ex As System.ComponentModel.Win32Exception
                                    ' No elevated instance runs: the user declined the elevation
                                    ' prompt, or rdrci.exe could not be started.
                                    elevatedStarted = False
                                End Try

                                If elevatedStarted = False Then
                                    'Cancel button was clicked on UAC prompt.  The user wanted to display the reconnect dialog with the same options because a mispress on their part.
                                    retry = True
                                End If
                            End If
                        Catch uacEx As Vista.UACDetectException
                            ' If UAC cannot be detected, the credentials are checked in this
                            ' process instead.
                            uac = False
                        End Try

                        ' Kept so a repeated prompt shows what the user typed; the computer name
                        ' is kept untrimmed.
                        dialogLastComputerName = newCompScan.TextBoxComputerName.Text
                        dialogLastPort = Convert.ToInt32(newCompScan.NumericUpDownPort.Value)
                        dialogLastAltCreds = newCompScan.CheckBoxAltCred.Checked
                        dialogLastUsername = newCompScan.TextBoxUsername.Text
                        dialogLastPassword = newCompScan.TextBoxPassword.Text

                        If uac = False Then
                            ' True comes back on a failed logon, which repeats the loop.
                            retry = Reset(newCompScan.TextBoxUsername.Text, newCompScan.TextBoxPassword.Text, newCompScan.TextBoxComputerName.Text.Trim(), Convert.ToInt32(newCompScan.NumericUpDownPort.Value))
                        ElseIf elevatedStarted Then
                            'The elevated instance takes over
                            retry = False

                            ' retry stays False, so the loop ends and True is returned after the
                            ' form has closed.
                            Me.Close()
                        Else
                            'Elevation was cancelled; ask again
                            retry = True
                        End If
                    Else
                        'Scan using current credentials
                        Reset(newCompScan.TextBoxComputerName.Text.Trim(), Convert.ToInt32(newCompScan.NumericUpDownPort.Value))
                    End If
                Else
                    ' The check runs after trimming, so only inner spaces are rejected.
                    MessageBox.Show("Computer name cannot be blank and cannot contain whitespace", "Remote Computer Information", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    retry = True
                End If
            Else
                '"Cancel" was clicked or close button.  We can do nothing.
                Return False
            End If
        Loop While retry

        Return True
    End Function
#End Region

    Public Sub RemoteComputerInfoControl1_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoteComputerInfoControl1.Close
        Me.Close()
    End Sub

End Class
