Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports NorveTec.RemoteComputerInfo

''' <summary>
''' Each test opens dialogs for 127.0.0.1. A loopback listener stands at the checked port, and a
''' tab-separated table file written by the fixture supplies the sessions.
''' </summary>
Public Class RemoteComputerInfoTests
    Implements IDisposable

    ''' <summary>
    ''' Port 0 gets a free port from the system; the constructor reads it back.
    ''' </summary>
    Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)
    Private ReadOnly _port As Integer
    Private ReadOnly _server As String = "127.0.0.1"
    ''' <summary>
    ''' Every dialog a test opens is recorded so Dispose releases it, even when an assertion fails
    ''' midway.
    ''' </summary>
    Private ReadOnly _dialogs As New List(Of Form)
    ''' <summary>
    ''' The program's default settings object is shared by every test in the process, so the
    ''' constructor resets the values the tests depend on.
    ''' </summary>
    Private Shared ReadOnly Settings As Global.NorveTec.RemoteComputerInfo.My.MySettings = Global.NorveTec.RemoteComputerInfo.My.MySettings.Default

    Public Sub New()
        _listener.Start()
        _port = CType(_listener.LocalEndpoint, IPEndPoint).Port
        ' With the flag off, scans do not wait for the clean-up delay. Only the clean-up test
        ' turns it back on.
        Settings.DelayNeeded = False
        Directory.CreateDirectory(rdinfoapi.RDInfo.TableFolder)
        ' Each line is one session, tab-separated: name, ID, state, domain, user, idle seconds,
        ' logon time, client name. The IDs 0, 2 and 3 (active, connected, disconnected) are what
        ' the action tests select. The idle value 93784 is 86400 + 7200 + 180 + 4, shown as 1d 2h
        ' 3m 4s.
        File.WriteAllLines(Table(".sessions"), {
            "Console" & vbTab & "0" & vbTab & "WTSActive" & vbTab & "WORKGROUP" & vbTab & "alice" & vbTab & "" & vbTab & "2026-12-14T09:00:00" & vbTab & "",
            "RDP-Tcp#1" & vbTab & "2" & vbTab & "WTSConnected" & vbTab & "" & vbTab & "bob" & vbTab & "93784" & vbTab & "" & vbTab & "LAPTOP",
            "RDP-Tcp#2" & vbTab & "3" & vbTab & "WTSDisconnected" & vbTab & "CORP" & vbTab & "carol" & vbTab & "60" & vbTab & "2026-12-13T08:00:00" & vbTab & ""})
        ' Removing the message table means R9 sees only the message it sends itself.
        File.Delete(Table(".messages"))
    End Sub

    ''' <summary>
    ''' Tables are named after the server. A dialog opened for localhost therefore finds none and
    ''' shows its error panel, as R6 checks.
    ''' </summary>
    Private Function Table(ByVal extension As String) As String
        Return Path.Combine(rdinfoapi.RDInfo.TableFolder, _server & extension)
    End Function

    Private Function Open(Optional ByVal server As String = Nothing, Optional ByVal port As Integer = -1) As RemoteComputerInfoDialog
        ' Nothing and -1 stand for the fixture's server and listener port; any other value, even
        ' port 0, is passed on as given.
        Dim dialog As New RemoteComputerInfoDialog(If(server, _server), If(port = -1, _port, port))
        _dialogs.Add(dialog)
        dialog.Show()
        Return dialog
    End Function

    Private Shared Function Listed(ByVal dialog As RemoteComputerInfoDialog, ByVal count As Integer) As Boolean
        Dim control As RemoteComputerInfoControl = dialog.RemoteComputerInfoControl1
        ' Passes only when the list holds exactly count rows and the scanning panel is hidden, so
        ' a list still filling during a scan does not count.
        Return WaitFor(Function() control.ListViewTSEnumeration.Items.Count = count AndAlso Not control.PanelScanning.Visible)
    End Function

    Private Shared Sub SelectSession(ByVal dialog As RemoteComputerInfoDialog, ByVal id As String)
        ' Every row is touched: the one whose ID column matches is selected and the rest are
        ' cleared. DoEvents then lets the selection handlers update the action buttons.
        For Each item As ListViewItem In dialog.RemoteComputerInfoControl1.ListViewTSEnumeration.Items
            item.Selected = (item.SubItems(1).Text = id)
        Next
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dialogs are disposed before the listener stops.
        For Each f As Form In _dialogs
            f.Dispose()
        Next
        _listener.Stop()
    End Sub

    <Fact>
    Public Sub R1_NoArgumentsPromptsCancelEndsOKScans()
        Dim prompts As New List(Of String)
        ' prompts already holds the current prompt when this runs, so the first prompt is
        ' cancelled and the second is filled in and accepted.
        Dim responder As Windows.Forms.Timer = Answer("NewComputerInput", Sub(f)
                                                                          Dim d As NewComputerInput = DirectCast(f, NewComputerInput)
                                                                          d.TextBoxComputerName.Text = _server
                                                                          d.NumericUpDownPort.Value = _port
                                                                          If prompts.Count = 1 Then d.Cancel_Button.PerformClick() Else d.OK_Button.PerformClick()
                                                                      End Sub, prompts)
        ' Without arguments the dialog asks for a computer. Cancelling must hide the dialog;
        ' accepting must scan and list the three sessions.
        For Each scans As Boolean In {False, True}
            Dim dialog As New RemoteComputerInfoDialog
            _dialogs.Add(dialog)
            dialog.Show()
            Assert.True(If(scans, Listed(dialog, 3), WaitFor(Function() Not dialog.Visible)))
        Next
        responder.Stop()
        Assert.Equal(2, prompts.Count)
    End Sub

    <Fact>
    Public Sub R3_NetworkInformation()
        Dim control As RemoteComputerInfoControl = Open().RemoteComputerInfoControl1
        ' The listener accepts, so the port shows as open and the address as loopback.
        Assert.True(WaitFor(Function() control.LabelServerPortStatus.Text = "Accepting connections"))
        Assert.Equal("127.0.0.1", control.LabelServerIPAddress.Text)
        Assert.Equal("Port " & _port & " Status:", control.LabelPort.Text)

        ' With the listener stopped, a new dialog finds the same port closed.
        _listener.Stop()
        control = Open().RemoteComputerInfoControl1
        Assert.True(WaitFor(Function() control.LabelServerPortStatus.Text = "Cannot open"))

        ' Names under .invalid are reserved and never resolve, so both the DNS name and the
        ' address report failure.
        control = Open("no-such-host.invalid", 3389).RemoteComputerInfoControl1
        Assert.True(WaitFor(Function() control.LabelServerDNSName.Text = "Cannot resolve server name"))
        Assert.Equal("Cannot resolve server IP Address", control.LabelServerIPAddress.Text)
    End Sub

    <Fact>
    Public Sub R4_PingStatisticsRefresh()
        Dim control As RemoteComputerInfoControl = Open().RemoteComputerInfoControl1
        ' Both pings must be answered within the six-second wait, so loss is 0% and a response
        ' time in milliseconds is shown.
        Assert.True(WaitFor(Function() control.LabelSuccessfulPings.Text = "2 / 2", 6000))
        Assert.Equal("0%", control.LabelPacketLoss.Text)
        Assert.EndsWith(" ms", control.LabelLastResponseTime.Text)
    End Sub

    <Fact>
    Public Sub R5_SetPingTimeoutIsUsedByTheNextPing()
        Dim control As RemoteComputerInfoControl = Open().RemoteComputerInfoControl1
        Dim shown As Decimal
        ' The responder records the timeout the dialog opened with, then enters 1234.
        Dim responder As Windows.Forms.Timer = Answer("SetPingTimeout", Sub(f)
                                                                          Dim d As SetPingTimeout = DirectCast(f, SetPingTimeout)
                                                                          shown = d.NumericUpDown1.Value
                                                                          d.NumericUpDown1.Value = 1234
                                                                          d.OK_Button.PerformClick()
                                                                      End Sub)
        ' LinkLabel raises its click through a protected method. It is invoked by reflection with
        ' the label's first link, as a user click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control.LinkLabelSetTimeout, {New LinkLabelLinkClickedEventArgs(control.LinkLabelSetTimeout.Links(0))})
        responder.Stop()
        Assert.Equal(500D, shown)
        ' The accepted value must reach the control's private timeout field.
        Assert.Equal(1234, GetType(RemoteComputerInfoControl).GetField("_pingTimeout", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(control))
    End Sub

    <Fact>
    Public Sub R6_ListsSessionsOrShowsTheErrorPanel()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Assert.True(Listed(dialog, 3))
        Dim items As ListView.ListViewItemCollection = dialog.RemoteComputerInfoControl1.ListViewTSEnumeration.Items
        Assert.Equal({"Console", "0", "WTSActive", "WORKGROUP\alice", "-", "12/14/2026 9:00:00A", ""}, items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
        ' In the second row, with no domain only the user name is left. The 93784 idle seconds
        ' become 1d 2h 3m 4s, and the missing logon time shows as "-".
        Assert.Equal({"bob", "1d 2h 3m 4s", "-", "LAPTOP"}, items(1).SubItems.Cast(Of ListViewItem.ListViewSubItem).Skip(3).Select(Function(s) s.Text))

        Dim control As RemoteComputerInfoControl = Open("localhost").RemoteComputerInfoControl1
        Assert.True(WaitFor(Function() control.PanelError.Visible))
    End Sub

    <Fact>
    Public Sub R6_CleanUpWaitAfterARecentExitAndRefreshDuringIt()
        ' The stamp is set so that the last exit plus the configured clean-up delay ends 2.5 s
        ' from now. With a delay of 10000 ms, for example, the exit is stamped 7.5 s ago.
        Dim waitEnds As DateTime = DateTime.Now.AddMilliseconds(2500)
        Settings.DelayNeeded = True
        Settings.LastExitTimeStamp = waitEnds.AddMilliseconds(-Settings.SessionScanCleanupDelayValue)
        Dim dialog As RemoteComputerInfoDialog = Open()
        Dim control As RemoteComputerInfoControl = dialog.RemoteComputerInfoControl1
        Assert.True(WaitFor(Function() control.LabelServerPortStatus.Text = "Accepting connections"))
        ' Refreshing once the port check is done, while the clean-up wait still runs, must neither
        ' list early nor list twice. The rows appear only after waitEnds, stay at three, and the
        ' delay flag is cleared.
        control.RefreshSessions()
        Assert.True(Listed(dialog, 3))
        Assert.True(DateTime.Now >= waitEnds)
        Pump(500)
        Assert.Equal(3, control.ListViewTSEnumeration.Items.Count)
        Assert.False(Settings.DelayNeeded)
    End Sub

    <Fact>
    Public Sub R7_RefreshByButtonMenuAndF5()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Dim control As RemoteComputerInfoControl = dialog.RemoteComputerInfoControl1
        ' Refreshed before the scan has started its own listing: still one listing.
        Threading.Thread.Sleep(200)
        control.ButtonRefresh.PerformClick()
        Assert.True(Listed(dialog, 3))
        ' The pause gives a second listing time to show up. Three rows still means the refresh and
        ' the scan did not both add theirs.
        Pump(500)
        Assert.Equal(3, control.ListViewTSEnumeration.Items.Count)
        Dim lines As List(Of String) = File.ReadAllLines(Table(".sessions")).ToList
        ' Each way of refreshing first drops the table's last line, so the expected count goes 3,
        ' 2, 1, 0. A refresh that did not reread the file would keep the old count.
        For Each refresh As Action In New Action() {
                Sub() control.ButtonRefresh.PerformClick(),
                Sub() control.RefreshToolStripMenuItem.PerformClick(),
                Sub() GetType(RemoteComputerInfoDialog).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dialog, {New Message, Keys.F5})}
            lines.RemoveAt(lines.Count - 1)
            File.WriteAllLines(Table(".sessions"), lines)
            refresh()
            Assert.True(Listed(dialog, lines.Count))
        Next
    End Sub

    <Fact>
    Public Sub R8_ActionsFollowTheSelectedState()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Dim control As RemoteComputerInfoControl = dialog.RemoteComputerInfoControl1
        Assert.True(Listed(dialog, 3))
        ' Each row gives an ID, whether Send Message is enabled, and whether Disconnect is
        ' enabled. Both stay on for the active and connected sessions and go off for the
        ' disconnected one. Log off is available for all three.
        For Each row In {({"0", True, True}), ({"2", True, True}), ({"3", False, False})}
            SelectSession(dialog, CStr(row(0)))
            Assert.Equal(row(1), control.ButtonSendMessage.Enabled)
            Assert.Equal(row(2), control.DisconnectToolStripMenuItem.Enabled)
            Assert.True(control.ButtonLogoff.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub R9_SendMessageToTheSelectedSession()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Assert.True(Listed(dialog, 3))
        SelectSession(dialog, "2")
        ' The responder is armed before the click, so it is in place when the input dialog
        ' appears.
        Dim responder As Windows.Forms.Timer = Answer("SendMessageInput", Sub(f)
                                                                          Dim d As SendMessageInput = DirectCast(f, SendMessageInput)
                                                                          d.TextBoxTitle.Text = "Notice"
                                                                          d.TextBoxMessage.Text = "Restart at noon"
                                                                          d.OK_Button.PerformClick()
                                                                      End Sub)
        dialog.RemoteComputerInfoControl1.ButtonSendMessage.PerformClick()
        responder.Stop()
        ' The message table must hold exactly one line: session ID, title and text, tab-separated.
        Assert.Equal({"2" & vbTab & "Notice" & vbTab & "Restart at noon"}, File.ReadAllLines(Table(".messages")))
    End Sub

    <Fact>
    Public Sub R10_DisconnectAfterConfirmationReloads()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Assert.True(Listed(dialog, 3))
        SelectSession(dialog, "2")
        Dim boxes As New List(Of String)
        ' Message boxes are answered Yes and their captions collected, so the test sees exactly
        ' which confirmations were asked.
        Dim responder As Windows.Forms.Timer = AnswerMessageBoxes(DialogResult.Yes, boxes)
        dialog.RemoteComputerInfoControl1.ButtonDisconnect.PerformClick()
        ' After the confirmed disconnect the list reloads with the same three rows, with session 2
        ' now disconnected.
        Assert.True(Listed(dialog, 3))
        responder.Stop()
        Assert.Equal({"Disconnect Session"}, boxes)
        Assert.Equal("WTSDisconnected", dialog.RemoteComputerInfoControl1.ListViewTSEnumeration.Items(1).SubItems(2).Text)
    End Sub

    <Fact>
    Public Sub R11_LogOffAfterConfirmationReloads()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Assert.True(Listed(dialog, 3))
        SelectSession(dialog, "3")
        Dim boxes As New List(Of String)
        ' The first confirmation is refused, so the button must leave the session in place. The
        ' menu item is then confirmed with Yes.
        Dim responder As Windows.Forms.Timer = AnswerMessageBoxes(DialogResult.No, boxes)
        dialog.RemoteComputerInfoControl1.ButtonLogoff.PerformClick()
        responder.Stop()
        responder = AnswerMessageBoxes(DialogResult.Yes, boxes)
        dialog.RemoteComputerInfoControl1.LogOffToolStripMenuItem.PerformClick()
        Assert.True(Listed(dialog, 2))
        responder.Stop()
        Assert.Equal({"Log off Session", "Log off Session"}, boxes)
        ' The log off removes session 3's line from the table, which is why the reloaded list has
        ' two rows.
        Assert.Equal(2, File.ReadAllLines(Table(".sessions")).Length)
    End Sub

    <Fact>
    Public Sub R12_ScanAnotherComputerRefusesBadNamesAndFailedLogons()
        ' The dialog starts on localhost, which has no table, and Scan New Computer then moves it
        ' to 127.0.0.1.
        Dim dialog As RemoteComputerInfoDialog = Open("localhost")
        Dim rememberedUser As String = Nothing
        ' One answer per prompt, in order: a blank name, a name with a space, a wrong password
        ' with alternate credentials, and a last prompt that reads the kept user name and turns
        ' alternate credentials off.
        Dim inputs As New Queue(Of Action(Of NewComputerInput))({
            Sub(d) d.TextBoxComputerName.Text = "  ",
            Sub(d) d.TextBoxComputerName.Text = "two words",
            Sub(d)
                d.TextBoxComputerName.Text = "127.0.0.1"
                d.NumericUpDownPort.Value = _port
                d.CheckBoxAltCred.Checked = True
                d.TextBoxUsername.Text = "DOMAIN\root"
                d.TextBoxPassword.Text = "wrong password"
            End Sub,
            Sub(d)
                rememberedUser = d.TextBoxUsername.Text
                d.CheckBoxAltCred.Checked = False
            End Sub})
        Dim boxes As New List(Of String)
        Dim answerBoxes As Windows.Forms.Timer = AnswerMessageBoxes(DialogResult.OK, boxes)
        Dim responder As Windows.Forms.Timer = Answer("NewComputerInput", Sub(f)
                                                                          ' Each prompt takes the next answer and is accepted.
                                                                          ' An extra prompt would dequeue from an empty queue
                                                                          ' and fail.
                                                                          inputs.Dequeue()(DirectCast(f, NewComputerInput))
                                                                          DirectCast(f, NewComputerInput).OK_Button.PerformClick()
                                                                      End Sub)
        dialog.ButtonScanNewComputer.PerformClick()
        Assert.True(Listed(dialog, 3))
        responder.Stop()
        answerBoxes.Stop()
        ' An empty queue means exactly four prompts. The boxes show the two refused names, then
        ' the failed logon.
        Assert.Empty(inputs)
        Assert.Equal("DOMAIN\root", rememberedUser)
        Assert.Equal({"Remote Computer Information", "Remote Computer Information", "Unable to authenticate"}, boxes)
        ' The port label shows the listener port entered in the accepted prompt.
        Assert.Equal("Port " & _port & " Status:", dialog.RemoteComputerInfoControl1.LabelPort.Text)
    End Sub

    <Fact>
    Public Sub R13_AlternateCredentialsLinkAsksAgainAfterAFailedLogon()
        ' localhost has no table, so the error panel appears with its alternate-credentials link.
        Dim control As RemoteComputerInfoControl = Open("localhost").RemoteComputerInfoControl1
        Assert.True(WaitFor(Function() control.PanelError.Visible))
        Assert.True(control.LinkLabel1.Visible)
        Dim prompts As Integer = 0
        Dim nameEnabled As Boolean = True
        Dim boxes As New List(Of String)
        Dim answerBoxes As Windows.Forms.Timer = AnswerMessageBoxes(DialogResult.OK, boxes)
        ' The first prompt tries a user that cannot log on and is accepted. The failed logon
        ' brings a second prompt, which is cancelled.
        Dim responder As Windows.Forms.Timer = Answer("NewComputerInput", Sub(f)
                                                                          Dim d As NewComputerInput = DirectCast(f, NewComputerInput)
                                                                          prompts += 1
                                                                          nameEnabled = d.TextBoxComputerName.Enabled
                                                                          d.TextBoxUsername.Text = "nobody-here"
                                                                          If prompts = 1 Then d.OK_Button.PerformClick() Else d.Cancel_Button.PerformClick()
                                                                      End Sub)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control.LinkLabel1, {New LinkLabelLinkClickedEventArgs(control.LinkLabel1.Links(0))})
        responder.Stop()
        answerBoxes.Stop()
        Assert.Equal(2, prompts)
        ' While credentials are asked for after a failed scan, the computer name cannot be
        ' changed.
        Assert.False(nameEnabled)
        Assert.Equal({"Unable to authenticate"}, boxes)
    End Sub

    <Fact>
    Public Sub R14_NoUACPanelOrMaskOutsideVista()
        Dim dialog As RemoteComputerInfoDialog = Open()
        Assert.True(Listed(dialog, 3))
        Assert.False(dialog.RemoteComputerInfoControl1.PanelVistaUAC.Visible)
        ' Even when built with True as its third argument, the input form shows no mask on this
        ' system.
        Dim input As New NewComputerInput(_server, _port, True)
        input.Show()
        Assert.False(input.PanelVistaMask.Visible)
        input.Dispose()
    End Sub

End Class
