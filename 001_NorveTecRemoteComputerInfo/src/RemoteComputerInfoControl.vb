' Shows the status of one remote desktop server and the sessions on it, and lets the user send a
' message to, disconnect or log off a session. A public ScanTerminalServer call stops any running
' workers, bumps _scanGeneration and starts a scan thread. That thread resolves the name, starts a
' ping thread that loops about every two seconds, tests the TCP port, then starts a session thread
' that lists sessions through rdinfoapi.RDInfo. Workers never touch controls directly: each
' Thread* helper marshals to the UI thread with Invoke, and the Invoke* target applies the change
' only if the worker's captured generation still equals _scanGeneration. Session listing and the
' three actions impersonate the stored alternate credentials when a logon with them succeeds.
Imports System.Threading
Imports System.Net
Imports Security = System.Security
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Imports rdinfoapi.RDInfo
Imports NorveTec.Vista

Public Class RemoteComputerInfoControl

    ''' <summary>
    ''' Raised only after an elevated copy of the program has been started, so the host can close
    ''' this instance.
    ''' </summary>
    Public Event Close(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Set to False after the first session scan gets past its clean-up wait; an exception during
    ''' that wait leaves it True, so the next scan waits again.
    ''' </summary>
    Private _firstRun As Boolean = True
    ''' <summary>
    ''' Written by the ping thread and zeroed by the scan thread before each new ping thread starts;
    ''' together with _pingSuccesses it drives the success and packet-loss labels.
    ''' </summary>
    Private _pingAttempts As UInteger = 0
    Private _pingSuccesses As UInteger = 0
    ''' <summary>
    ''' Host name or address read by all three worker threads; it is set before the scan thread
    ''' starts.
    ''' </summary>
    Private _scanServer As String = ""
    ''' <summary>
    ''' Kept within 0..65535, because ScanTerminalServer replaces an out-of-range port with 3389.
    ''' </summary>
    Private _rdpPort As Integer = 3389
    ''' <summary>
    ''' Ping timeout in milliseconds, read on every ping, so a change made through
    ''' LinkLabelSetTimeout applies to the next ping without a rescan.
    ''' </summary>
    Private _pingTimeout As Integer = 500
    ''' <summary>
    ''' The worker threads are all background threads, so they don't keep the process alive;
    ''' KillThreads aborts whichever of them are set.
    ''' </summary>
    Private _scanThread As Threading.Thread = Nothing
    Private _pingThread As Threading.Thread = Nothing
    Private _sessionThread As Threading.Thread = Nothing
    ''' <summary>
    ''' Alternate credentials; a blank or whitespace-only username means the current identity is
    ''' used.
    ''' </summary>
    Private _username As String = ""
    Private _password As String = ""
    ''' <summary>
    ''' Bumped by each public scan. Workers capture it when they start, and UI updates carrying an
    ''' older value are ignored; RefreshSessions reuses the current value.
    ''' </summary>
    Private _scanGeneration As Integer = 0

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The windows the workers update, the hidden panels' too, are made here on the UI thread:
        ' a window first made by a worker's Invoke belongs to that worker, and later Invokes on it
        ' would wait forever.
        Me.CreateControl()
        For Each hiddenPanel As Control In New Control() {PanelScanning, PanelError, PanelVistaUAC}
            hiddenPanel.Handle.ToInt64()
        Next

        ' When the process already runs elevated, LinkLabel1, which opens the
        ' alternate-credentials prompt, is hidden and disabled; if UAC detection throws, the link
        ' is left as designed.
        Try
            If DetectUAC.IsElevated Then
                LinkLabel1.Enabled = False
                LinkLabel1.Visible = False
            End If
        Catch ex As UACDetectException
        End Try

    End Sub

    Public Sub New(ByVal server As String, Optional ByVal port As Integer = 3389)

        ' Chaining to the parameterless constructor creates the window handles before the scan
        ' thread starts invoking on them.
        Me.New()

        ScanTerminalServer(server, port)

    End Sub

    ''' <summary>
    ''' Aborts the workers when the control is disposed, so they stop calling Invoke on it.
    ''' </summary>
    Public Sub Me_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        KillThreads()

    End Sub

    Private Sub KillThreads()

        ' Errors are ignored so that a failing Abort on one thread still lets the others be
        ' aborted.
        On Error Resume Next
        If _scanThread IsNot Nothing Then _scanThread.Abort()
        If _pingThread IsNot Nothing Then _pingThread.Abort()
        If _sessionThread IsNot Nothing Then _sessionThread.Abort()

    End Sub

    ''' <summary>
    ''' Scans with no alternate credentials, so any stored ones are cleared.
    ''' </summary>
    Public Sub ScanTerminalServer(ByVal server As String, Optional ByVal port As Integer = 3389)

        ScanTerminalServer("", "", server, port)

    End Sub

    Public Sub ScanTerminalServer(ByVal newUsername As String, ByVal newPassword As String, ByVal server As String, Optional ByVal port As Integer = 3389)

        _username = newUsername
        _password = newPassword

        ' The action buttons need a selected row from the new list, so they start disabled;
        ' SelectedIndexChanged enables them again.
        ButtonSendMessage.Enabled = False
        ButtonDisconnect.Enabled = False
        ButtonLogoff.Enabled = False

        ' Old workers are stopped before the generation is bumped, so any update they still queue
        ' carries the old generation and is dropped.
        KillThreads()

        _scanGeneration += 1

        _scanThread = New Threading.Thread(New ThreadStart(AddressOf ScanTerminalServer)) With {.IsBackground = True}
        _scanServer = server
        ' Example: a port of 70000 or -1 falls back to 3389, while 3390 is kept and the label
        ' reads "Port 3390 Status:".
        If port > 65535 Or port < 0 Then
            _rdpPort = 3389
        Else
            _rdpPort = port
        End If

        LabelPort.Text = "Port " & _rdpPort & " Status:"

        ' Started only after _scanServer and _rdpPort are set, since the thread reads both.
        _scanThread.Start()

    End Sub

    Private Sub ScanTerminalServer()

        ' Captured once; every UI update from this scan carries it, so once a newer scan starts,
        ' these writes become no-ops.
        Dim generation As Integer = _scanGeneration

        Try
            ' The old list is cleared and the scanning panel shown before any network work.
            ThreadClearListViewItems(Me.ListViewTSEnumeration, generation)
            ThreadTSScanPanels(False, True, generation)

            ThreadSetText(Me.LabelServerDNSName, "Scanning...", generation)
            ThreadSetText(Me.LabelServerIPAddress, "Scanning...", generation)
            ThreadSetText(Me.LabelServerPortStatus, "Scanning...", generation)
            ThreadSetText(Me.LabelLastResponseTime, "N/A", generation)
            ThreadSetText(Me.LabelPacketLoss, "0%", generation)
            ThreadSetText(Me.LabelSuccessfulPings, "0 / 0", generation)

            'DNS / IP Lookup:
            Try
                ' GetHostEntry blocks. A failure here, or an empty address list on the next line,
                ' only changes the two labels, and the scan goes on.
                Dim hostEntry As IPHostEntry = Dns.GetHostEntry(_scanServer)
                ThreadSetText(Me.LabelServerDNSName, hostEntry.HostName, generation)
                ThreadSetText(Me.LabelServerIPAddress, hostEntry.AddressList(0).ToString(), generation)
            Catch ex As Exception
                ThreadSetText(Me.LabelServerDNSName, "Cannot resolve server name", generation)
                ThreadSetText(Me.LabelServerIPAddress, "Cannot resolve server IP Address", generation)
            End Try

            'Begin pinging:
            _pingAttempts = 0
            ' The counters are zeroed before the new ping thread starts, so the first ping it
            ' records shows as 1 / 1 or 0 / 1.
            _pingSuccesses = 0
            ' The ping thread captures _scanGeneration itself when it starts, and it runs until it
            ' is aborted or the control is hidden.
            _pingThread = New Thread(New ThreadStart(AddressOf PingServer)) With {.IsBackground = True}
            _pingThread.Start()

            'Begin checking portstatus
            Try
                ' The TcpClient constructor connects synchronously, so this waits for the
                ' connection or its failure; a refused or timed-out connection throws and shows
                ' "Cannot open".
                Dim rdpConnection As New TcpClient(_scanServer, _rdpPort)
                If rdpConnection.Connected Then
                    ThreadSetText(Me.LabelServerPortStatus, "Accepting connections", generation)
                Else
                    ThreadSetText(Me.LabelServerPortStatus, "Cannot open", generation)
                End If
                rdpConnection.Close()
            Catch ex As Exception
                ThreadSetText(Me.LabelServerPortStatus, "Cannot open", generation)
            End Try

            ' Session listing starts only after the port test has finished, and it runs on its own
            ' thread.
            _sessionThread = New Threading.Thread(New ThreadStart(AddressOf ScanTerminalServerSessions)) With {.IsBackground = True}
            _sessionThread.Start()
        Catch ex1 As ThreadAbortException

            ' On abort, the error panel and failure texts are shown, but only if no newer scan has
            ' bumped the generation; any exception while doing so is swallowed.
            Try
                ThreadTSScanPanels(True, False, generation)
                ThreadSetText(Me.LabelServerDNSName, "Cannot resolve server name", generation)
                ThreadSetText(Me.LabelServerIPAddress, "Cannot resolve server IP Address", generation)
                ThreadSetText(Me.LabelServerPortStatus, "Cannot open", generation)
            Catch ex2 As Exception
            End Try

        Catch ex3 As Exception

            ' Any other failure shows the error panel.
            ThreadTSScanPanels(True, False, generation)

        End Try

    End Sub

    Private Sub ScanTerminalServerSessions()

        ' Captured at start; updates are dropped if a later public scan has bumped the counter.
        Dim generation As Integer = _scanGeneration

        Try

            'Determine whether we need to worry about Vista's User Account Control
            Try
                ' With UAC on and no elevation, the UAC panel is shown, all four buttons are
                ' disabled and no query is made; if detection throws, the scan goes on.
                If DetectUAC.IsUACEnabled AndAlso Not DetectUAC.IsElevated Then

                    ThreadTSScanPanelsElevateNeeded(generation)
                    ThreadTSSDisableAllButtons(generation)
                    Exit Sub

                End If
            Catch ex As UACDetectException

            End Try

            'If we are running for the first time, we need to delay 2 minutes
            ' since terminal services session takes some time to clear up
            If _firstRun Then

                ' Waits only when both settings allow it, polling every 250 ms until
                ' SessionScanCleanupDelayValue milliseconds have passed since LastExitTimeStamp.
                If My.Settings.DelayNeeded AndAlso My.Settings.EnableSessionScanCleanupDelay Then

                    ' 60 * 4 * 2 = 480 polls of 250 ms, about 120 seconds. Example: with the last
                    ' exit 30 s ago and a value of 120000, the wait takes about 360 polls; a value
                    ' well above 120000 throws once 480 polls pass, which shows the error panel.
                    Dim maxLoopCount As Integer = 60 * 4 * 2
                    Dim i As Integer = 0

                    While System.DateTime.Now.Subtract(My.Settings.LastExitTimeStamp).TotalMilliseconds < My.Settings.SessionScanCleanupDelayValue
                        Threading.Thread.Sleep(250)
                        i += 1
                        If i > maxLoopCount Then
                            Throw New Exception("Maximum time exceeded on clean-up delay")
                        End If
                    End While

                End If

                ' Reached only if the wait ended normally; the timeout exception skips this, so
                ' DelayNeeded and _firstRun stay set.
                My.Settings.DelayNeeded = False
                My.Settings.Save()

                _firstRun = False

            End If

            Dim rdInformation As rdinfoapi.RDInfo = Nothing
            Dim userTokenX As New UserToken()
            Dim username_htoken As IntPtr = IntPtr.Zero
            Dim impersonationContext As Security.Principal.WindowsImpersonationContext = Nothing

            ' A blank username skips the logon; a logon that returns a zero token also leaves the
            ' query to run as the current identity.
            If Not _username.Trim = "" Then
                username_htoken = userTokenX.UserLogon(_username.Trim, _password)
            End If

            Try

                If Not username_htoken = IntPtr.Zero Then

                    'Begin impersonation with this user
                    Dim myWI As New Security.Principal.WindowsIdentity(username_htoken)
                    ' Impersonation lasts until Undo in the Finally below, so it covers only the
                    ' RDInfo calls.
                    impersonationContext = myWI.Impersonate

                End If

                rdInformation = New rdinfoapi.RDInfo(_scanServer)
                rdInformation.QueryServer()
                rdInformation.CloseServer()

                ' Hides both the scanning and error panels so that the list shows.
                ThreadTSScanPanels(False, False, generation)

                'Gather all of the information from the info object
                Dim s As SessionInformation
                ' A null Sessions shows the error panel, while an empty list just leaves the view
                ' empty.
                If Not rdInformation.Sessions Is Nothing Then

                    For Each s In rdInformation.Sessions

                        'Create a listview item:
                        Dim lvi As New ListViewItem
                        ' Column order matters: SubItems(1), the session ID, is parsed by the
                        ' action buttons, and SubItems(2), the state, is compared with
                        ' WTS_CONNECTSTATE_CLASS names in SelectedIndexChanged.
                        lvi.Text = s.SessionName
                        lvi.SubItems.Add(s.SessionID)
                        lvi.SubItems.Add(s.State)
                        ' Example: domain DOMAIN and user admin give "DOMAIN\admin"; an empty
                        ' domain gives just the user name.
                        lvi.SubItems.Add(CStr(IIf(s.Domain <> "", s.Domain & "\", "")) & s.User)
                        ' Nothing for a TimeSpan is zero, so an idle time of zero shows "-"; 1 day
                        ' 2 h 3 min 4 s shows "1d 2h 3m 4s".
                        lvi.SubItems.Add(IIf(s.IdleTime <> Nothing, String.Format("{0}d {1}h {2}m {3}s", s.IdleTime.Days, s.IdleTime.Hours, s.IdleTime.Minutes, s.IdleTime.Seconds), "-"))
                        ' A logon time equal to DateTime's default shows "-"; any other value
                        ' shows month/day/year, 12-hour time and a one-letter AM/PM designator.
                        lvi.SubItems.Add(IIf(s.LogonTime <> Nothing, s.LogonTime.ToString("MM/dd/yyyy h:mm:sst"), "-"))
                        lvi.SubItems.Add(s.ClientName)

                        ' Each row is sent to the UI thread on its own and is dropped if the
                        ' generation is stale.
                        ThreadAddListViewItem(Me.ListViewTSEnumeration, lvi, generation)

                    Next

                Else

                    ThreadTSScanPanels(True, False, generation)

                End If

            Catch ex1 As ThreadAbortException

                Try
                    ThreadTSScanPanels(True, False, generation)
                Catch ex As Exception
                End Try

            Catch ex2 As Exception

                ThreadTSScanPanels(True, False, generation)

            Finally

                ' Runs on every path: it calls CloseServer if the object exists, undoes
                ' impersonation, then closes the token; failures in the first two steps are
                ' swallowed so the next step still runs.
                Try
                    If rdInformation IsNot Nothing Then rdInformation.CloseServer()
                Catch ex As Exception
                End Try
                Try
                    If impersonationContext IsNot Nothing Then impersonationContext.Undo()
                Catch ex As Exception
                End Try
                userTokenX.Close()

            End Try


        Catch ex1 As ThreadAbortException

            ' Same abort handling as the scan thread: error panel if the generation still matches,
            ' with exceptions swallowed.
            Try
                ThreadTSScanPanels(True, False, generation)
            Catch ex As Exception
            End Try

        Catch ex As Exception

            ThreadTSScanPanels(True, False, generation)

        End Try

    End Sub

    Private Sub PingServer()

        Dim generation As Integer = _scanGeneration

        Try

            ' Loops until the thread is aborted; the outer empty Catch ends it quietly.
            Do Until 1 = 0

                Dim ts As TimeSpan = New TimeSpan(0)
                Dim tsStartTime As DateTime = DateTime.Now

                Dim pinger As Ping = Nothing

                Try

                    ' A fresh Ping is made for each attempt and disposed in Finally; the attempt
                    ' is counted before Send, so exceptions and failed replies count as losses.
                    pinger = New Ping
                    _pingAttempts += 1
                    ' Send blocks for up to _pingTimeout milliseconds.
                    Dim reply As PingReply = pinger.Send(_scanServer, _pingTimeout)

                    Select Case reply.Status

                        Case IPStatus.Success
                            ' Example: a round trip of 0 or 1 ms shows "<1 ms", and 12 shows "12
                            ' ms".
                            ThreadSetText(Me.LabelLastResponseTime, IIf(reply.RoundtripTime <= 1, "<1", reply.RoundtripTime) & " ms", generation)
                            _pingSuccesses += 1

                        Case IPStatus.TimedOut
                            ThreadSetText(Me.LabelLastResponseTime, "Timed Out", generation)

                        Case IPStatus.TimeExceeded, IPStatus.TtlExpired
                            ThreadSetText(Me.LabelLastResponseTime, "TTL Expired", generation)

                        Case IPStatus.BadDestination, IPStatus.BadHeader, IPStatus.BadOption, IPStatus.BadRoute
                            ThreadSetText(Me.LabelLastResponseTime, "Bad Ping", generation)

                        Case IPStatus.DestinationHostUnreachable, IPStatus.DestinationNetworkUnreachable _
                          , IPStatus.DestinationPortUnreachable, IPStatus.DestinationProtocolUnreachable _
                          , IPStatus.DestinationProtocolUnreachable, IPStatus.DestinationScopeMismatch _
                          , IPStatus.DestinationUnreachable
                            ThreadSetText(Me.LabelLastResponseTime, "Unreachable", generation)

                        ' Any other status is thrown so that the Catch below shows "Error"; it
                        ' still counts as a failed attempt.
                        Case Else
                            Throw New Exception()

                    End Select

                Catch ex1 As ThreadAbortException
                    ' Rethrown so that an abort ends the loop instead of being reported as a ping
                    ' error.
                    Throw
                Catch ex As Exception
                    ThreadSetText(Me.LabelLastResponseTime, "Error", generation)
                Finally
                    If pinger IsNot Nothing Then pinger.Dispose()
                    pinger = Nothing
                End Try

                ThreadSetText(Me.LabelSuccessfulPings, _pingSuccesses & " / " & _pingAttempts, generation)
                If _pingAttempts > 0 Then
                    ' Loss is (attempts - successes) / attempts, rounded by CInt: 4 attempts with
                    ' 3 replies give 25%, and 3 attempts with 1 reply give 66.67, shown as 67%.
                    ThreadSetText(Me.LabelPacketLoss, CInt((_pingAttempts - _pingSuccesses) / _pingAttempts * 100) & "%", generation)
                End If

                'Sleep for 2 seconds, minus execution time:
                ts = DateTime.Now.Subtract(tsStartTime)
                ' Keeps a period of about 2 seconds: a ping that took 500 ms is followed by a 1500
                ' ms sleep, and one that took 2000 ms or more gets no sleep.
                If ts.TotalMilliseconds < 2000 Then
                    Threading.Thread.Sleep(2000 - CInt(ts.TotalMilliseconds))
                End If

                'Leave final:
                If Me.Visible = False Then
                    ' Once the control is hidden, this aborts the stored worker threads, which
                    ' ends the pinging.
                    KillThreads()
                End If

            Loop

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Combinations used are (False, True) to show the scanning panel, (False, False) to reveal the
    ''' list and (True, False) to show the error panel. Invoke waits for the UI thread, and errors
    ''' such as a disposed control are ignored.
    ''' </summary>
    Private Sub ThreadTSScanPanels(ByVal errorVisible As Boolean, ByVal scanningVisible As Boolean, ByVal generation As Integer)

        On Error Resume Next

        PanelError.Invoke(New DelegateInvokeTSScanPanel(AddressOf InvokeTSScanPanel), New Object() {PanelError, errorVisible, generation})
        PanelScanning.Invoke(New DelegateInvokeTSScanPanel(AddressOf InvokeTSScanPanel), New Object() {PanelScanning, scanningVisible, generation})

    End Sub

    ''' <summary>
    ''' Hides the error and scanning panels and brings the UAC panel forward.
    ''' </summary>
    Private Sub ThreadTSScanPanelsElevateNeeded(ByVal generation As Integer)

        On Error Resume Next

        PanelError.Invoke(New DelegateInvokeTSScanPanel(AddressOf InvokeTSScanPanel), New Object() {PanelError, False, generation})
        PanelScanning.Invoke(New DelegateInvokeTSScanPanel(AddressOf InvokeTSScanPanel), New Object() {PanelScanning, False, generation})
        PanelVistaUAC.Invoke(New DelegateInvokeTSScanPanel(AddressOf InvokeTSScanPanel), New Object() {PanelVistaUAC, True, generation})

    End Sub

    ''' <summary>
    ''' The Object arrays passed to Invoke must match these parameters in order and type.
    ''' </summary>
    Private Delegate Sub DelegateInvokeTSScanPanel(ByRef myPanel As Panel, ByVal isVisible As Boolean, ByVal generation As Integer)
    Private Sub InvokeTSScanPanel(ByRef myPanel As Panel, ByVal panelVisible As Boolean, ByVal generation As Integer)

        ' Updates from a worker whose captured generation is stale are ignored.
        If generation = _scanGeneration Then
            ' Showing brings the panel in front of the list; hiding sends it back and disables it
            ' so it takes no input.
            If panelVisible Then
                myPanel.Enabled = True
                myPanel.Visible = True
                myPanel.BringToFront()
            Else
                myPanel.SendToBack()
                myPanel.Visible = False
                myPanel.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables the four buttons, Refresh included, through the UI thread.
    ''' </summary>
    Private Sub ThreadTSSDisableAllButtons(ByVal generation As Integer)

        On Error Resume Next

        ButtonDisconnect.Invoke(New DelegateInvokeTSSDisableButton(AddressOf InvokeTSSDisableButton), New Object() {ButtonDisconnect, generation})
        ButtonLogoff.Invoke(New DelegateInvokeTSSDisableButton(AddressOf InvokeTSSDisableButton), New Object() {ButtonLogoff, generation})
        ButtonRefresh.Invoke(New DelegateInvokeTSSDisableButton(AddressOf InvokeTSSDisableButton), New Object() {ButtonRefresh, generation})
        ButtonSendMessage.Invoke(New DelegateInvokeTSSDisableButton(AddressOf InvokeTSSDisableButton), New Object() {ButtonSendMessage, generation})

    End Sub

    Private Delegate Sub DelegateInvokeTSSDisableButton(ByRef myButton As Button, ByVal generation As Integer)
    Private Sub InvokeTSSDisableButton(ByRef myButton As Button, ByVal generation As Integer)

        If generation = _scanGeneration Then
            myButton.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Invokes through the list itself, which owns the Items collection; errors are ignored.
    ''' </summary>
    Private Sub ThreadClearListViewItems(ByRef targetControl As ListView, ByVal generation As Integer)

        On Error Resume Next

        targetControl.Invoke(New DelegateInvokeClearListViewItems(AddressOf InvokeClearListViewItems), New Object() {targetControl, generation})

    End Sub

    Private Delegate Sub DelegateInvokeClearListViewItems(ByRef targetControl As ListView, ByVal generation As Integer)
    Private Sub InvokeClearListViewItems(ByRef targetControl As ListView, ByVal generation As Integer)

        If generation = _scanGeneration Then
            targetControl.Items.Clear()
        End If

    End Sub

    Private Sub ThreadAddListViewItem(ByRef targetControl As ListView, ByVal lvi As ListViewItem, ByVal generation As Integer)

        On Error Resume Next

        targetControl.Invoke(New DelegateAddListViewItem(AddressOf AddListViewItem), New Object() {targetControl, lvi, generation})

    End Sub

    Private Delegate Sub DelegateAddListViewItem(ByRef targetControl As ListView, ByVal lvi As ListViewItem, ByVal generation As Integer)
    Private Sub AddListViewItem(ByRef targetControl As ListView, ByVal lvi As ListViewItem, ByVal generation As Integer)

        If generation = _scanGeneration Then
            targetControl.Items.Add(lvi)
        End If

    End Sub

    ''' <summary>
    ''' Used by all workers for label text; Invoke blocks the worker until the UI thread has applied
    ''' or dropped the update.
    ''' </summary>
    Private Sub ThreadSetText(ByRef targetControl As Control, ByVal newText As String, ByVal generation As Integer)

        On Error Resume Next

        targetControl.Invoke(New DelegateInvokeSetText(AddressOf InvokeSetText), New Object() {targetControl, newText, generation})

    End Sub

    Private Delegate Sub DelegateInvokeSetText(ByRef targetControl As Control, ByVal newText As String, ByVal generation As Integer)
    Private Sub InvokeSetText(ByRef targetControl As Control, ByVal newText As String, ByVal generation As Integer)

        If generation = _scanGeneration Then
            targetControl.Text = newText
        End If

    End Sub

    Public Sub RefreshSessions()

        On Error Resume Next

        ' The menu items are disabled too. They stay disabled until SelectedIndexChanged fires
        ' again, even when the busy check below skips the refresh.
        ButtonSendMessage.Enabled = False
        ButtonDisconnect.Enabled = False
        ButtonLogoff.Enabled = False
        SendMessageToolStripMenuItem.Enabled = False
        DisconnectToolStripMenuItem.Enabled = False
        LogOffToolStripMenuItem.Enabled = False

        ' A session thread that is still alive (running or sleeping in the clean-up wait) blocks a
        ' new listing, and so does a scan thread that has yet to start its own. The current
        ' generation number is reused, so the ping thread and network labels keep updating.
        If (_sessionThread Is Nothing OrElse Not _sessionThread.IsAlive) _
        AndAlso (_scanThread Is Nothing OrElse Not _scanThread.IsAlive) Then
            ThreadClearListViewItems(Me.ListViewTSEnumeration, _scanGeneration)
            ThreadTSScanPanels(False, True, _scanGeneration)
            _sessionThread = New Threading.Thread(New ThreadStart(AddressOf ScanTerminalServerSessions)) With {.IsBackground = True}
            _sessionThread.Start()
        End If

    End Sub

    ''' <summary>
    ''' One-shot: the timer stops on its first tick and moves focus to the session list.
    ''' </summary>
    Private Sub TimerSetFocus_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerSetFocus.Tick

        TimerSetFocus.Stop()
        ListViewTSEnumeration.Focus()

    End Sub

    ''' <summary>
    ''' Prompts for alternate credentials with the server, port and alternate-credential controls
    ''' locked. It repeats the prompt until a logon succeeds or the dialog returns anything but OK.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Dim newPrompt As Boolean

        Do
            newPrompt = False

            Dim newCompInput As New NewComputerInput(_scanServer, _rdpPort, True, _username, _password, "Alternate Credentials", True)
            newCompInput.TextBoxComputerName.Enabled = False
            newCompInput.NumericUpDownPort.Enabled = False
            newCompInput.CheckBoxAltCred.Enabled = False

            If newCompInput.ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The credentials are stored before they are checked, so after a failed check they
                ' remain stored whether or not the next prompt is confirmed.
                _username = newCompInput.TextBoxUsername.Text
                _password = newCompInput.TextBoxPassword.Text

                Dim credentialToken As New UserToken(_username, _password)
                ' A non-zero token means the logon worked; the token is closed straight away and
                ' the session list is reloaded under the new credentials.
                If credentialToken.Token <> IntPtr.Zero Then
                    credentialToken.Close()
                    RefreshSessions()
                Else
                    MessageBox.Show("Unable to log on using the alternate credentials you specified.  The username or password may be incorrect.", "Unable to authenticate", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    newPrompt = True
                End If

            End If

        Loop While newPrompt

    End Sub

    ''' <summary>
    ''' Setting this does not start a rescan; the value is read at the next session scan or action.
    ''' </summary>
    Public Property Username() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value
        End Set
    End Property

    Public Property Password() As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            _password = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by the Refresh button and its menu item.
    ''' </summary>
    Private Sub ButtonRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRefresh.Click, RefreshToolStripMenuItem.Click

        RefreshSessions()

    End Sub

    ''' <summary>
    ''' Sends a message to the first selected session, impersonating the alternate credentials if a
    ''' logon with them succeeds.
    ''' </summary>
    Private Sub ButtonSendMessage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSendMessage.Click, SendMessageToolStripMenuItem.Click

        Dim userTokenX As New UserToken()
        Dim username_htoken As IntPtr = IntPtr.Zero
        Dim impersonationContext As Security.Principal.WindowsImpersonationContext = Nothing

        ' The logon happens before the selection is checked, and the token is closed at the end
        ' either way.
        If Not _username.Trim = "" Then
            username_htoken = userTokenX.UserLogon(_username.Trim, _password)
        End If

        If ListViewTSEnumeration.SelectedItems.Count > 0 Then

            Dim rdInformation As rdinfoapi.RDInfo = Nothing

            Try
                Dim sendmsg As New SendMessageInput
                ' Cancelling the message dialog sends nothing and shows no error.
                If sendmsg.ShowDialog() = Windows.Forms.DialogResult.OK Then

                    If Not username_htoken = IntPtr.Zero Then
                        'Begin impersonation with this user
                        Dim myWI As New Security.Principal.WindowsIdentity(username_htoken)
                        impersonationContext = myWI.Impersonate
                    End If

                    rdInformation = New rdinfoapi.RDInfo(_scanServer)
                    ' The session ID comes from column 1 of the selected row; a parse failure
                    ' lands in the Catch and shows the permission message.
                    rdInformation.SendMessage(Int32.Parse(ListViewTSEnumeration.SelectedItems(0).SubItems(1).Text), sendmsg.TextBoxTitle.Text, sendmsg.TextBoxMessage.Text)

                End If
            Catch ex As Exception
                MessageBox.Show("Unable to send message to terminal session.  You may not have permission.", "Unable to send message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Try
                    If rdInformation IsNot Nothing Then rdInformation.CloseServer()
                Catch ex As Exception
                End Try
                Try
                    If impersonationContext IsNot Nothing Then impersonationContext.Undo()
                Catch ex As Exception
                End Try

            End Try

        End If
        ' Closed on every path, including when nothing is selected.
        userTokenX.Close()

    End Sub

    ''' <summary>
    ''' Disconnects the first selected session after a Yes answer, using the same logon,
    ''' impersonation and clean-up sequence as sending a message.
    ''' </summary>
    Private Sub ButtonDisconnect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDisconnect.Click, DisconnectToolStripMenuItem.Click

        Dim userTokenX As New UserToken()
        Dim username_htoken As IntPtr = IntPtr.Zero
        Dim impersonationContext As Security.Principal.WindowsImpersonationContext = Nothing

        If Not _username.Trim = "" Then
            username_htoken = userTokenX.UserLogon(_username.Trim, _password)
        End If

        If ListViewTSEnumeration.SelectedItems.Count > 0 Then
            If MessageBox.Show("Are you sure you want to disconnect the selected terminal session?", "Disconnect Session", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                Dim rdInformation As rdinfoapi.RDInfo = Nothing

                Try

                    If Not username_htoken = IntPtr.Zero Then
                        'Begin impersonation with this user
                        Dim myWI As New Security.Principal.WindowsIdentity(username_htoken)
                        impersonationContext = myWI.Impersonate
                    End If

                    rdInformation = New rdinfoapi.RDInfo(_scanServer)
                    rdInformation.DisconnectSession(Int32.Parse(ListViewTSEnumeration.SelectedItems(0).SubItems(1).Text))

                Catch ex As Exception
                    MessageBox.Show("Unable to disconnect terminal session.  You may not have permission.", "Unable to disconnect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Try
                        If rdInformation IsNot Nothing Then rdInformation.CloseServer()
                    Catch ex As Exception
                    End Try
                    Try
                        If impersonationContext IsNot Nothing Then impersonationContext.Undo()
                    Catch ex As Exception
                    End Try

                    ' Runs in Finally, so the list is reloaded after both success and failure;
                    ' impersonation is already undone, and the reload does its own logon.
                    RefreshSessions()

                End Try

            End If
        End If
        userTokenX.Close()

    End Sub

    ''' <summary>
    ''' Logs off the first selected session, following the same flow as Disconnect, including the
    ''' reload in Finally.
    ''' </summary>
    Private Sub ButtonLogoff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonLogoff.Click, LogOffToolStripMenuItem.Click

        Dim userTokenX As New UserToken()
        Dim username_htoken As IntPtr = IntPtr.Zero
        Dim impersonationContext As Security.Principal.WindowsImpersonationContext = Nothing

        If Not _username.Trim = "" Then
            username_htoken = userTokenX.UserLogon(_username.Trim, _password)
        End If

        If ListViewTSEnumeration.SelectedItems.Count > 0 Then
            If MessageBox.Show("Are you sure you want to log the selected terminal session off?", "Log off Session", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.Yes Then

                Dim rdInformation As rdinfoapi.RDInfo = Nothing

                Try

                    If Not username_htoken = IntPtr.Zero Then
                        'Begin impersonation with this user
                        Dim myWI As New Security.Principal.WindowsIdentity(username_htoken)
                        impersonationContext = myWI.Impersonate
                    End If

                    rdInformation = New rdinfoapi.RDInfo(_scanServer)
                    rdInformation.LogoffSession(Int32.Parse(ListViewTSEnumeration.SelectedItems(0).SubItems(1).Text))

                Catch ex As Exception
                    MessageBox.Show("Unable to log terminal session off.  You may not have permission.", "Unable to log off", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    Try
                        If rdInformation IsNot Nothing Then rdInformation.CloseServer()
                    Catch ex As Exception
                    End Try
                    Try
                        If impersonationContext IsNot Nothing Then impersonationContext.Undo()
                    Catch ex As Exception
                    End Try

                    RefreshSessions()

                End Try

            End If
        End If
        userTokenX.Close()

    End Sub

    Private Sub ListViewTSEnumeration_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewTSEnumeration.SelectedIndexChanged

        ' Everything is disabled first, so a deselect or an unmatched state leaves nothing
        ' enabled.
        ButtonSendMessage.Enabled = False
        ButtonDisconnect.Enabled = False
        ButtonLogoff.Enabled = False
        SendMessageToolStripMenuItem.Enabled = False
        DisconnectToolStripMenuItem.Enabled = False
        LogOffToolStripMenuItem.Enabled = False

        Try
            If ListViewTSEnumeration.SelectedItems.Count > 0 Then
                ' Active or Connected enables all three actions, Disconnected enables only log
                ' off, and any other state enables none; exceptions, such as a row missing a
                ' column, leave everything disabled.
                If ListViewTSEnumeration.SelectedItems(0).SubItems(2).Text = WTS_CONNECTSTATE_CLASS.WTSActive.ToString _
                OrElse ListViewTSEnumeration.SelectedItems(0).SubItems(2).Text = WTS_CONNECTSTATE_CLASS.WTSConnected.ToString Then
                    ButtonSendMessage.Enabled = True
                    ButtonDisconnect.Enabled = True
                    ButtonLogoff.Enabled = True
                    SendMessageToolStripMenuItem.Enabled = True
                    DisconnectToolStripMenuItem.Enabled = True
                    LogOffToolStripMenuItem.Enabled = True
                End If
                If ListViewTSEnumeration.SelectedItems(0).SubItems(2).Text = WTS_CONNECTSTATE_CLASS.WTSDisconnected.ToString Then
                    ButtonLogoff.Enabled = True
                    LogOffToolStripMenuItem.Enabled = True
                End If
            End If
        Catch

        End Try

    End Sub

    Private Sub LinkLabelSetTimeout_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelSetTimeout.LinkClicked

        Dim frm As New SetPingTimeout(_pingTimeout)

        ' Any result except Cancel takes the dialog's value, which applies from the next ping.
        If frm.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
            _pingTimeout = Convert.ToInt32(frm.NumericUpDown1.Value)
        End If

    End Sub

    Private Sub LinkLabelUACElevate_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelUACElevate.LinkClicked

        Dim myProcess As New Process
        Dim processStarted As Boolean = True

        ' Starts rdrci.exe from the application folder with the runas verb, which asks Windows for
        ' elevation, passing the server and port, for example "server01 3389".
        myProcess.StartInfo.FileName = My.Application.Info.DirectoryPath & "\rdrci.exe"
        myProcess.StartInfo.Verb = "runas"
        myProcess.StartInfo.Arguments = _scanServer & " " & _rdpPort.ToString

        Try
            myProcess.Start()
        Catch ex As ComponentModel.Win32Exception
            ' The user declined the prompt, or rdrci.exe could not be started: no elevated copy
            ' runs, so Close is not raised.
            processStarted = False
        End Try

        myProcess = Nothing

        ' Close is raised only when the start succeeded.
        If processStarted Then
            RaiseEvent Close(Me, EventArgs.Empty)
        End If

    End Sub

End Class
