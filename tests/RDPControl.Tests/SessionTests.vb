Imports States = RDPControl.RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates

''' <summary>Connecting, disconnecting and what follows a lost or failed connection.</summary>
Public Class SessionTests

    <Fact>
    Public Sub C1_NewControlShowsItsConnectToForm()
        Using h As New Host
            ' The cover over the client is frontmost on a new control, so the connect-to form is
            ' what the user sees.
            Assert.True(h.Shows("PanelCoverAxControl"))
            Assert.True(h.Find(Of Control)("MultilabelConnectTo").Visible)
            Dim tabs = h.Find(Of TabControl)("TabControlConnectTo")
            ' The tab order matters: other tests select Resources by its index, 2.
            Assert.Equal({"Logon", "Display", "Resources", "Shell", "Experience", "Advanced"}, tabs.TabPages.Cast(Of TabPage).Select(Function(t) t.Text))
            Assert.Equal(RDPProp.Enums.RDPConnectionState.Disconnected, h.Rdp.CurrentConnectionState)
        End Using
    End Sub

    <Fact>
    Public Sub C3_ConnectShowsConnectingThenConnected()
        Using h As New Host
            Dim server = h.Listen()
            h.Find(Of ComboBox)("ComboBoxComputer").Text = "127.0.0.1"
            h.Find(Of NumericUpDown)("NumericUpDownPort").Value = Host.PortOf(server)
            h.Find(Of Button)("ButtonConnectToConnect").PerformClick()
            ' The connecting panel is visible as soon as the click returns, before the connection
            ' completes.
            Assert.True(h.Find(Of Control)("PanelConnecting").Visible)
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            ' Exactly two state changes are raised, Connecting then Connected, with nothing in
            ' between.
            Assert.Equal(New List(Of States) From {States.Connecting, States.Connected}, h.States)
            ' No display name was typed, and the title shows the computer name in its place.
            Assert.Equal("127.0.0.1 on 127.0.0.1:" & Host.PortOf(server), h.Titles.Last)
            Assert.Equal({"127.0.0.1"}, h.MRU.Cast(Of String))
            Assert.False(h.Find(Of Control)("PanelConnecting").Visible)
            Assert.False(h.Find(Of Control)("PanelCoverAxControl").Visible)
            Assert.True(h.Client.Visible)
            ' A second control, given display name, profile and True as its fourth argument,
            ' connects on its own without CallConnect, here to the same listener.
            Using launched As New Host(New RDPControl("Lab", Host.Profile("127.0.0.1", Host.PortOf(server)), , True))
                Assert.True(WaitFor(Function() launched.Rdp.IsConnected))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub C4_CancelStopsTheAttempt()
        Using h As New Host
            h.Connect("127.0.0.1", Host.PortOf(h.Listen()))
            h.Find(Of Button)("ButtonCancelConnection").PerformClick()
            ' Cancelling brings the cover to the front and leaves the client with Connected at 0.
            Assert.True(WaitFor(Function() h.Shows("PanelCoverAxControl") AndAlso h.Client.Connected = 0))
            Pump(200)
            Assert.False(h.Rdp.IsConnected)
            Assert.Contains("cancelled by user", h.Reason())
        End Using
    End Sub

    <Fact>
    Public Sub C5_DisconnectReturnsToTheFormWithTheReason()
        Using h As New Host
            Assert.True(h.Connected(h.Listen()))
            h.Rdp.CallDisconnect()
            ' The disconnecting panel shows at once, then gives way to the connect-to form.
            Assert.True(h.Find(Of Control)("PanelDisconnecting").Visible)
            Assert.True(WaitFor(Function() h.Shows("PanelCoverAxControl") AndAlso Not h.Find(Of Control)("PanelDisconnecting").Visible))
            Assert.Equal(States.Disconnected, h.States.Last)
            Assert.Contains("Session was disconnected/cancelled by user.", h.Reason())
            ' The title switches to the "%D (off)" template with display name "Lab".
            Assert.Equal("Lab (off)", h.Titles.Last)
        End Using
    End Sub

    <Fact>
    Public Sub C6_FailedConnectionShowsItsReason()
        Using h As New Host
            ' Nothing listens on this port, so the attempt fails with error 516 and a single
            ' BadConnection.
            h.Connect("127.0.0.1", Host.ClosedPort())
            Assert.True(WaitFor(Function() h.BadConnections.Count = 1))
            Assert.Equal(516, h.BadConnections(0).ErrorCode)
            Assert.StartsWith("Unable to Connect: Unable to communicate with remote server", h.Reason())
            Assert.Equal(States.DisconnectedError, h.States.Last)
            Assert.True(h.Shows("PanelCoverAxControl"))
            Assert.True(h.Find(Of NorveTec.LightweightControls.Multilabel)("MultilabelConnectTo").Items("Image_ErrorIcon").Visible)
            ' The reserved .invalid domain never resolves, which gives the name-resolution reason
            ' instead.
            h.Connect("no-such-host.invalid", 3389)
            Assert.True(WaitFor(Function() h.BadConnections.Count = 2))
            Assert.Contains("Unable to resolve remote host name", h.Reason())
        End Using
    End Sub

    <Fact>
    Public Sub C7_RedialCountsDownAndGivesUpAfterTheHostsTimes()
        Using h As New Host
            Dim p = Host.Profile("127.0.0.1", Host.ClosedPort())
            ' With RedialTimes 2, one first try plus two redials give three Connecting states
            ' before the host gets its one BadConnection.
            p.AutoRedial = True
            Dim attempts As Integer = 0
            AddHandler h.Rdp.ConnectionStateChanged, Sub(s, e) If e.RDPConnectionState = States.Connecting Then attempts += 1
            h.Rdp.Reset("", p)
            h.Rdp.CallConnect()
            Assert.True(WaitFor(Function() h.Find(Of Control)("PanelRedialing").Visible))
            Assert.StartsWith("Redialing in 1 seconds.  Attempt 1 of 2.", h.Find(Of Label)("LabelRedialCount").Text)
            Assert.True(WaitFor(Function() h.BadConnections.Count = 1))
            Assert.Equal(3, attempts)
            ' A second attempt is cancelled during its countdown; the 1500 ms wait outlasts the
            ' 1-second delay, and the BadConnection count staying at 1 shows no further attempt
            ' ran.
            h.Rdp.CallConnect()
            Assert.True(WaitFor(Function() h.Find(Of Control)("PanelRedialing").Visible))
            h.Find(Of Button)("ButtonCancelRedial").PerformClick()
            Pump(1500)
            Assert.Equal("Disconnected: Redial cancelled by user", h.Reason())
            Assert.Equal(1, h.BadConnections.Count)
        End Using
    End Sub

    <Fact>
    Public Sub C8_DroppedSessionReconnectsByItself()
        Using h As New Host
            Dim server = h.Listen()
            Assert.True(h.Connected(server))
            ' Accepting the queued connection and closing it drops the session from the server
            ' side, which starts the automatic reconnect.
            server.AcceptTcpClient().Close()
            Assert.True(WaitFor(Function() h.Find(Of Control)("PanelRedialing").Visible))
            Assert.StartsWith("Reconnecting in 1 seconds.  Attempt 1 of 2.", h.Find(Of Label)("LabelRedialCount").Text)
            Assert.NotEqual(RDPProp.Enums.RDPConnectionState.Connected, h.Rdp.CurrentConnectionState)
            Assert.True(h.Rdp.IsAutoReconnecting)
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            Assert.False(h.Rdp.IsAutoReconnecting)
        End Using
    End Sub

    <Fact>
    Public Sub C9_ReconnectToTheLastServerEndsTheReconnectCountdown()
        Using h As New Host
            ' A 2-second delay keeps the countdown running while Reconnect is clicked.
            h.Settings.ReconnectionDelay = 2
            Dim server = h.Listen()
            Assert.True(h.Connected(server))
            server.AcceptTcpClient().Close()
            Assert.True(WaitFor(Function() h.Find(Of Control)("PanelRedialing").Visible))
            h.ClickStatusItem("Reconnect")
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            ' Waiting past the delay shows the countdown was ended by the manual reconnect: the
            ' session stays up with the client frontmost.
            Pump(2500)
            Assert.True(h.Rdp.IsConnected AndAlso h.Client.Parent.Controls.GetChildIndex(h.Client) = 0)
            h.Rdp.CallDisconnect()
            ' After a user disconnect the control offers to reconnect, naming the last server in
            ' the menu text.
            Assert.True(WaitFor(Function() h.Rdp.ReconnectState))
            Assert.Equal("&Reconnect to 127.0.0.1", h.Rdp.ReconnectStateText)
        End Using
    End Sub

    <Fact>
    Public Sub C17_TitleFollowsTheHostsTemplates()
        Using h As New Host
            ' Reset alone raises a "New: %D" title with the display name passed in.
            h.Rdp.Reset("Web", Host.Profile("127.0.0.1", 1))
            Assert.Equal("New: Web", h.Titles.Last)
            Dim server = h.Listen()
            h.Connect("127.0.0.1", Host.PortOf(server))
            Assert.True(WaitFor(Function() h.Rdp.IsConnected))
            ' Skip(2) drops the titles raised before connecting, leaving exactly the connecting
            ' and connected ones.
            Assert.Equal({"Connecting to 127.0.0.1", "Lab on 127.0.0.1:" & Host.PortOf(server)}, h.Titles.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub C18_SuspendResumeAndTabSwitches()
        Using h As New Host
            ' Suspending and resuming with no session must leave the control able to connect
            ' afterwards.
            h.Rdp.SuspendTimersAndRDPAndDisconnect()
            h.Rdp.ResumeTimersAndRDP()
            Assert.True(h.Connected(h.Listen()))
            ' Hiding the terminal removes the client from PanelTerminal and hides the status bar
            ' without ending the session, which the steps below confirm.
            h.Rdp.TerminalVisibility = False
            Assert.False(h.Find(Of Control)("StatusBarRDP").Visible)
            Assert.Empty(h.Find(Of Control)("PanelTerminal").Controls.OfType(Of AxMSTSCLib.AxMsRdpClient))
            h.Rdp.TerminalVisibility = True
            Assert.True(h.Client.Visible)
            Assert.True(h.Find(Of Control)("StatusBarRDP").Visible)
            Assert.True(h.Rdp.IsConnected)
            ' The call returns the control itself and ends its session, again taking the client
            ' out of PanelTerminal; resuming puts the client back with the connect-to form in
            ' front.
            Assert.Same(h.Rdp, h.Rdp.SuspendProtocolAndGetCacheReference())
            Assert.False(h.Rdp.IsConnected)
            Assert.Empty(h.Find(Of Control)("PanelTerminal").Controls.OfType(Of AxMSTSCLib.AxMsRdpClient))
            h.Rdp.ResumeTimersAndRDP()
            Assert.True(h.Client IsNot Nothing AndAlso h.Shows("MultilabelConnectTo"))
        End Using
    End Sub

End Class
