Imports RDPProp

Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The constructor the others call. A property editor (True) has no client. Otherwise the
    ''' remote-desktop client is created with its events hooked, and the connect-to form appears
    ''' once the host has had the control. When no client can be made, CannotInitializeRDP is raised
    ''' and RDPNotRegisteredException thrown.
    ''' </summary>
    Public Sub New(ByVal isPropertyEditor As Boolean, ByVal rdpType As Enums.RDPVersionType)
        InitializeComponent()

        _RDPVersion = rdpType
        _RDPVersionString = rdpType.ToString
        _selectedRedirectDrives = "*"
        _selectedRedirectDevices = New Collections.Specialized.StringCollection
        _lastAXConnectionProperties = New RDPConnectionProperties
        _isNewConnection = True
        _originalStatusBarHeight = StatusBarRDP.Height
        _statusBarVisibility = True
        _allowedToScreenCaptureOrChangeDisplayName = True
        ComboBoxLogonMethod.SelectedIndex = 0

        ' What the client version offers; the designer leaves these disabled.
        RadioButton24Bit.Enabled = _RDPVersion >= Enums.RDPVersionType.AX2
        RadioButton32Bit.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5
        CheckBoxClipboard.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5
        CheckBoxDevices.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5 OrElse CheckBoxDrivesAndDevicesEnableOverride()
        CheckBoxFontSmoothing.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5
        CheckBoxDesktopComposition.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5
        CheckBoxEnableNetworkLevelAuthentication.Enabled = _RDPVersion >= Enums.RDPVersionType.AX5
        GroupBoxTSGateway.Enabled = _RDPVersion >= Enums.RDPVersionType.AX6
        CheckBoxUseTSGateway.Enabled = GroupBoxTSGateway.Enabled
        GroupBoxSecurity.Enabled = _RDPVersion >= Enums.RDPVersionType.AX4
        RadioButtonSecurityRDP.Enabled = GroupBoxSecurity.Enabled
        RadioButtonSecurityTLSAttempt.Enabled = GroupBoxSecurity.Enabled
        RadioButtonSecurityTLSRequried.Enabled = GroupBoxSecurity.Enabled
        If Not GroupBoxSecurity.Enabled Then RemoveSecurityPane()

        If isPropertyEditor Then Return
        Try
            Dim client As New AxMSTSCLib.AxMsRdpClient
            AddHandler client.OnConnecting, AddressOf RDP_OnConnecting
            AddHandler client.OnConnected, AddressOf RDP_OnConnected
            AddHandler client.OnDisconnected, AddressOf RDP_OnDisconnected
            AddHandler client.OnRemoteDesktopSizeChange, AddressOf RDP_OnRemoteDesktopSizeChange
            AddHandler client.OnAuthenticationWarningDisplayed, AddressOf RDP_OnAuthenticationWarningDisplayed
            AddHandler client.OnWarning, AddressOf RDP_OnWarning
            AddHandler client.OnFatalError, AddressOf RDP_OnFatalError
            AxMsRdpClientTerminal = client
            InitAXControl()
        Catch ex As Exception
            RaiseEvent CannotInitializeRDP(Me, New RDPControlEventArgs_CannotInitializeRDP(ex))
            Throw New RDPNotRegisteredException(ex:=ex)
        End Try
        ResumeTimersAndRDP()
        UpdateToolStripAndMenus(True)
        TimerConnectToAfterInitialize.Start()
    End Sub

    ''' <summary>
    ''' Fills the form from the properties (a new profile when Nothing) and hands them to the client
    ''' without a server. A tab text, when given, is the display name.
    ''' </summary>
    Public Sub Reset(ByVal newTabText As String, ByVal properties As RDPConnectionProperties)
        If properties Is Nothing Then properties = New RDPConnectionProperties
        _isNewConnection = True
        SetConnectToDialogFromProperties(properties)
        If newTabText <> "" Then TextBoxDisplayName.Text = newTabText
        _lastAXConnectionProperties = GetPropertiesFromConnectToDialog(properties)
        If AxMsRdpClientTerminal IsNot Nothing Then
            Try
                SetAXSettingsFromConnectToDialog(True)
            Catch ex As Exception
                ' The same rules are checked again, and shown, when the user connects.
            End Try
        End If
        RaiseTitleBarChanged()
    End Sub

    ''' <summary>
    ''' Shows the connect-to form over the terminal area, with room to scroll to it.
    ''' </summary>
    Private Sub DoConnectTo()
        PanelCoverAxControl.Enabled = True
        PanelCoverAxControl.Visible = True
        PanelCoverAxControl.BringToFront()
        MultilabelConnectTo.Enabled = True
        MultilabelConnectTo.Visible = True
        MultilabelConnectTo.BringToFront()
        PanelTerminal.AutoScrollMinSize = New Size(MinScrollConnectToX, MinScrollConnectToY)
        PanelTerminal.AutoScroll = True
        ComboBoxComputer.Select()
    End Sub

    ''' <summary>
    ''' Starts a connection with the settings the client holds. A redial keeps the count of
    ''' attempts; any other connection starts it again and ends a redial countdown in progress.
    ''' </summary>
    Private Sub DoConnect(ByVal isRedial As Boolean)
        If Not isRedial Then
            TimerRedial.Stop()
            PanelRedialing.Visible = False
            _redialCurrentRetry = 0
            _isReconnecting = False
            _isCancelling = False
        End If
        _isNewConnection = False
        _isPreConnecting = True
        SetAxControlSize()
        ConnectingAnimationStart(_lastAXConnectionProperties.ServerName)
        AxMsRdpClientTerminal.Connect()
    End Sub

    ''' <summary>
    ''' Asks the client to disconnect and shows the Disconnecting panel until it has
    ''' (TimerDisconnect).
    ''' </summary>
    Private Sub DoDisconnect()
        _startDisconnectTime = Date.Now
        _unableToDisconnectException = False
        PanelDisconnecting.Enabled = True
        PanelDisconnecting.Visible = True
        PanelDisconnecting.BringToFront()
        TimerDisconnect.Start()
        AxMsRdpClientTerminal.Disconnect()
        UpdateToolStripAndMenus(True)
    End Sub

    ''' <summary>
    ''' Ends the Disconnecting wait once the client reports no connection. After DISCONNECT_TIMEOUT
    ''' seconds it gives up, shows RDPDisconnectionTimeoutException's reason and returns to the
    ''' connect-to form.
    ''' </summary>
    Private Sub TimerDisconnect_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDisconnect.Tick
        _unableToDisconnectException = Date.Now.Subtract(_startDisconnectTime).TotalSeconds >= Enums.DISCONNECT_TIMEOUT AndAlso AxMsRdpClientTerminal.Connected <> 0
        If AxMsRdpClientTerminal.Connected = 0 OrElse _unableToDisconnectException Then
            TimerDisconnect.Stop()
            PanelDisconnecting.Visible = False
            PanelDisconnecting.Enabled = False
            PanelDisconnecting.SendToBack()
            If _unableToDisconnectException Then
                SetDisconnectReason(New RDPDisconnectionTimeoutException().Message, "Unable to Disconnect", True)
                DoFinalDisconnectionProcedures()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the remote desktop size: custom as given, the application window's size (the host may
    ''' answer RequestAppWindowSize) or the tab pane's, kept within the client version's limits.
    ''' </summary>
    Private Sub SetAXScreenSizeSettings(ByVal mode As Enums.DisplayMode, ByVal width As Integer, ByVal height As Integer)
        If mode = Enums.DisplayMode.FitAppWindow Then
            Dim request As New RDPControlEventArgs_RequestAppWindowSize(If(FindForm() IsNot Nothing, FindForm().ClientSize, PanelTerminal.ClientSize))
            RaiseEvent RequestAppWindowSize(Me, request)
            width = request.AppWindowSize.Width
            height = request.AppWindowSize.Height
        ElseIf mode = Enums.DisplayMode.RDPAutomatic Then
            width = PanelTerminal.ClientSize.Width
            height = PanelTerminal.ClientSize.Height
        End If
        width = Math.Max(MinScreenX, Math.Min(width, If(_RDPVersion >= Enums.RDPVersionType.AX5, MaxScreenX5, MaxScreenX4)))
        height = Math.Max(MinScreenY, Math.Min(height, If(_RDPVersion >= Enums.RDPVersionType.AX5, MaxScreenY5, MaxScreenY4)))
        AxMsRdpClientTerminal.DesktopWidth = width
        AxMsRdpClientTerminal.DesktopHeight = height
        _desktopSize = New Size(width, height)
    End Sub

    ''' <summary>
    ''' Brings the status bar up to date: state, time connected, resolution, security, what is
    ''' shared and its buttons. With updateMenus the menu items follow too, and the host hears of
    ''' them (ConnectionMenuChanged).
    ''' </summary>
    Public Sub UpdateToolStripAndMenus(ByVal updateMenus As Boolean)
        Dim connected As Boolean = IsConnected
        Dim busy As Boolean = connected OrElse CurrentConnectionState = Enums.RDPConnectionState.Connecting
        Dim hasServer As Boolean = _lastAXConnectionProperties IsNot Nothing AndAlso _lastAXConnectionProperties.ServerName <> ""
        Dim capture As Boolean = connected AndAlso _allowedToScreenCaptureOrChangeDisplayName

        Dim state As String = "Disconnected"
        If connected Then
            state = "Connected"
        ElseIf PanelRedialing.Visible Then
            state = If(_isReconnecting, "Reconnecting", "Redialing")
        ElseIf busy Then
            state = "Connecting..."
        End If
        StatusBarRDP.ItemsLeft("Menu").Text = state
        StatusBarRDP.ItemsLeft("Time").Text = "Time: " & If(connected, Date.Now.Subtract(_timeConnected).ToString("h\:mm\:ss"), "")
        StatusBarRDP.ItemsLeft("Resolution").Text = If(connected, _desktopSize.Width & "x" & _desktopSize.Height & ", " & AxMsRdpClientTerminal.ColorDepth & "bit", "")
        Dim security As String = ""
        Dim sharing As New List(Of String)
        If connected Then
            security = If(GetRDPAuthLevel() = Enums.RDPAuthLevel.Require, "Require TLS", If(GetRDPAuthLevel() = Enums.RDPAuthLevel.Attempt, "Attempt TLS", "Legacy"))
            If AxMsRdpClientTerminal.AdvancedSettings2.RedirectDrives Then sharing.Add("Drives")
            If AxMsRdpClientTerminal.AdvancedSettings2.RedirectPrinters Then sharing.Add("Printers")
            If AxMsRdpClientTerminal.AdvancedSettings2.RedirectPorts Then sharing.Add("Ports")
            If AxMsRdpClientTerminal.AdvancedSettings2.RedirectSmartCards Then sharing.Add("Smart cards")
            If _RDPVersion >= Enums.RDPVersionType.AX5 AndAlso AxMsRdpClientTerminal.AdvancedSettings6.RedirectClipboard Then sharing.Add("Clipboard")
            If _areDevicesRedirected Then sharing.Add("Devices")
        End If
        StatusBarRDP.ItemsLeft("Security").Text = "Security: " & security
        StatusBarRDP.ItemsLeft("Shared").Text = "Shared: " & If(sharing.Count > 0, String.Join(", ", sharing), "Nothing")
        StatusBarRDP.ItemsRight("Disconnect").Enabled = busy
        StatusBarRDP.ItemsRight("Reconnect").Enabled = Not busy AndAlso hasServer
        StatusBarRDP.ItemsRight("Camera").Enabled = capture
        StatusBarRDP.ItemsRight("Favorite").Enabled = hasServer

        If Not updateMenus Then Return
        SaveToFavoritesToolStripMenuItem.Enabled = hasServer
        ChangeDisplayNameToolStripMenuItem.Enabled = hasServer AndAlso _allowedToScreenCaptureOrChangeDisplayName
        ScreenCaptureEntireDesktopToolStripMenuItem.Enabled = capture
        ScreenCaptureRegionOfDesktopToolStripMenuItem.Enabled = capture
        CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Enabled = capture
        CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Enabled = capture
        ReconnectToolStripMenuItem.Enabled = Not busy AndAlso hasServer
        DisconnectToolStripMenuItem.Enabled = busy
        If connected AndAlso _lastAXConnectionProperties.HideStatusBar Then StatusBarVisible = False
        RaiseConnectionMenuChanged()
    End Sub

End Class

Partial Public Class RDPControlEventArgs_RequestAppWindowSize
    Sub New()
    End Sub
End Class
