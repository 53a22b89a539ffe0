Imports System.Net
Imports System.Net.Sockets
Imports RDPProp



''' <summary>
''' Does a host's part for one RDPControl on a shown form: answers its requests and records what
''' it reports. Servers are TcpListeners on 127.0.0.1.
''' </summary>
Friend Class Host
    Implements IDisposable

    ''' <summary>
    ''' A fixed client size keeps the control's layout, and so the status bar item positions that
    ''' ClickStatusItem reads, the same in every test.
    ''' </summary>
    Public ReadOnly Form As New Form With {.ClientSize = New Size(760, 560)}
    Public ReadOnly Rdp As RDPControl
    ''' <summary>
    ''' The constructor handler copies these values into every RequestMiscApplicationSettings
    ''' request, so a test may change them after construction (C9 sets ReconnectionDelay to 2). A
    ''' delay of 1 and 2 times give countdown texts such as "Redialing in 1 seconds.  Attempt 1 of
    ''' 2." and keep failing tests short.
    ''' </summary>
    Public ReadOnly Settings As New RDPControlEventArgs_RequestMiscApplicationSettings With {.RedialDelay = 1, .RedialTimes = 2, .ReconnectionDelay = 1, .ReconnectionTimes = 2}
    Public ReadOnly Titles As New List(Of String)
    Public ReadOnly States As New List(Of RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates)
    ''' <summary>
    ''' The host's recent-server list, newest first; the control only ever receives a copy of it
    ''' (see the RequestCurrentMRUList handler).
    ''' </summary>
    Public ReadOnly MRU As New ArrayList
    Public ReadOnly BadConnections As New List(Of RDPControlEventArgs_BadConnection)
    Public ReadOnly Listeners As New List(Of TcpListener)
    ''' <summary>
    ''' Counts CloseTabClicked events.
    ''' </summary>
    Public Closed As Integer

    Public Sub New(Optional ByVal rdp As RDPControl = Nothing)
        ' With no control passed in, a fresh RDPControl is used, so `New Host` gives an empty
        ' connect-to form.
        Me.Rdp = If(rdp, New RDPControl)
        AddHandler Me.Rdp.RequestTitleBarStyles, Sub(s, e)
                                                     e.NewConnection = "New: %D"
                                                     e.Connecting = "Connecting to %R"
                                                     e.Connected = "%D on %R:%P"
                                                     e.Disconnected = "%D (off)"
                                                 End Sub
        AddHandler Me.Rdp.RequestMiscApplicationSettings, Sub(s, e)
                                                              e.RedialDelay = Settings.RedialDelay
                                                              e.RedialTimes = Settings.RedialTimes
                                                              e.ReconnectionDelay = Settings.ReconnectionDelay
                                                              e.ReconnectionTimes = Settings.ReconnectionTimes
                                                              e.AutomaticallyCloseOnDisconnection = Settings.AutomaticallyCloseOnDisconnection
                                                          End Sub
        ' A new ArrayList is handed over, so nothing the control does to it reaches MRU.
        AddHandler Me.Rdp.RequestCurrentMRUList, Sub(s, e) e.MRUList = New ArrayList(MRU)
        AddHandler Me.Rdp.DoIHaveInputFocus, Sub(s, e) e.DoIHaveInputFocus = Form.ContainsFocus
        AddHandler Me.Rdp.TitleBarChanged, Sub(s, e) Titles.Add(e.TitleBarText)
        AddHandler Me.Rdp.ConnectionStateChanged, Sub(s, e) States.Add(e.RDPConnectionState)
        AddHandler Me.Rdp.AddToMRUServers, Sub(s, e) If Not MRU.Contains(e.ServerName) Then MRU.Insert(0, e.ServerName)
        AddHandler Me.Rdp.BadConnection, Sub(s, e) BadConnections.Add(e)
        AddHandler Me.Rdp.CloseTabClicked, Sub(s, e) Closed += 1
        Me.Rdp.Dock = DockStyle.Fill
        Form.Controls.Add(Me.Rdp)
        Form.Show()
        ' The property editor is left as it is; every other control gets its terminal made
        ' visible.
        If Not TypeOf Me.Rdp Is RDPControlPropertyEditor Then Me.Rdp.TerminalVisibility = True
        Pump(300)
    End Sub

    ''' <summary>A server on 127.0.0.1 that accepts connections (and keeps them) until stopped.</summary>
    Public Function Listen() As TcpListener
        ' Port 0 lets the system choose a free port; read it back with PortOf. Nothing calls
        ' AcceptTcpClient here, so incoming connections wait in the backlog until a test accepts
        ' one, as C8 does to drop a session.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Listeners.Add(l)
        Return l
    End Function

    Public Shared Function PortOf(ByVal l As TcpListener) As Integer
        Return CType(l.LocalEndpoint, IPEndPoint).Port
    End Function

    ''' <summary>A port on 127.0.0.1 that nothing listens on.</summary>
    Public Shared Function ClosedPort() As Integer
        ' The port is read and the listener stopped, so a connection to it is refused; C6 expects
        ' error 516 from this.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = PortOf(l)
        l.Stop()
        Return port
    End Function

    Public Shared Function Profile(ByVal server As String, ByVal port As Integer) As RDPConnectionProperties
        ' Every profile carries FavoriteName "Lab" and user "bob"; "Lab" is what titles show for
        ' %D, and the user name matters to the network-level authentication test.
        Return New RDPConnectionProperties With {.ServerName = server, .RDPPort = port, .FavoriteName = "Lab", .UserName = "bob"}
    End Function

    ''' <summary>Fills the form from a profile (the host's Reset) and connects (the host's call).</summary>
    Public Sub Connect(ByVal server As String, ByVal port As Integer)
        Rdp.Reset("", Profile(server, port))
        Rdp.CallConnect()
    End Sub

    Public Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches all descendants and takes the first match; an unknown name throws
        ' IndexOutOfRangeException, and a wrong T throws InvalidCastException.
        Return CType(Rdp.Controls.Find(name, True)(0), T)
    End Function

    Public Function Shows(ByVal name As String) As Boolean
        Dim c As Control = Rdp.Controls.Find(name, True)(0)
        ' A control counts as shown only when it is visible and frontmost among its siblings,
        ' since child index 0 is the top of the z-order.
        Return c.Visible AndAlso c.Parent.Controls.GetChildIndex(c) = 0
    End Function

    ''' <summary>The title and message of the reason box on the connect-to form.</summary>
    Public Function Reason() As String
        Dim m = Find(Of NorveTec.LightweightControls.Multilabel)("MultilabelConnectTo")
        Return m.Items("Text_ReasonTitle").Text & ": " & m.Items("Text_ReasonMessage").Text
    End Function

    ''' <summary>The remote-desktop client (the stand-in) inside the control.</summary>
    Public Function Client() As AxMSTSCLib.AxMsRdpClient
        ' Single throws when the client is not in PanelTerminal, so tests that expect it removed
        ' check for an empty sequence instead.
        Return Find(Of Control)("PanelTerminal").Controls.OfType(Of AxMSTSCLib.AxMsRdpClient).Single
    End Function

    Public Function Connected(ByVal server As Net.Sockets.TcpListener) As Boolean
        Connect("127.0.0.1", PortOf(server))
        Return WaitFor(Function() Rdp.IsConnected)
    End Function

    ''' <summary>Clicks a status bar item as the mouse does (down and up on it).</summary>
    Public Sub ClickStatusItem(ByVal name As String, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim bar = Find(Of NorveTec.LightweightControls.StatusBar)("StatusBarRDP")
        ' The bar is repainted and the queue pumped before item rectangles are read, so
        ' HitRectangle reflects the current layout.
        bar.Invalidate()
        Pump(50)
        Dim item = bar.ItemsLeft.Concat(bar.ItemsRight).First(Function(i) i.Name = name)
        ' A point 2 pixels inside the item's top-left corner falls within the item.
        Dim p As Point = item.HitRectangle.Location + New Size(2, 2)
        For Each m As String In {"OnMouseDown", "OnMouseUp"}
            ' OnMouseDown and OnMouseUp are protected members of Control, so reflection raises
            ' them directly on the bar, in that order, with the same point and button.
            GetType(Control).GetMethod(m, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {New MouseEventArgs(button, 1, p.X, p.Y, 0)})
        Next
    End Sub

    ''' <summary>Runs the action on the first form of type T that opens (a modal dialog).</summary>
    Public Shared Sub WhenShown(Of T As Form)(ByVal action As Action(Of T))
        ' A Windows Forms timer ticks on the UI thread, and keeps ticking while a modal dialog
        ' runs its own message loop, so it must be started before the click that opens the dialog.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   Dim f = Application.OpenForms.OfType(Of T).FirstOrDefault
                                   If f Is Nothing OrElse Not f.Visible Then Return
                                   ' The timer stops before the action runs, so the action runs
                                   ' once, on the first visible form of type T.
                                   timer.Stop()
                                   action(f)
                               End Sub
        timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Listeners are stopped before the form closes, so connections still held by the control
        ' end with them.
        For Each l As TcpListener In Listeners
            l.Stop()
        Next
        Form.Close()
        Form.Dispose()
    End Sub
End Class
