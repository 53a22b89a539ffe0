Imports RDPProp.Enums
Imports AxMSTSCLib
Imports MSTSCLib
Imports RDPProp
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Runtime.InteropServices

Partial Public Class RDPControl
    Inherits UserControl

    Implements NorveTec.Protocol.IGenericTerminalProtocol

    'CONSTANTS

    'CONNECTION STATE PROPERTIES

    'RDP VERSION

    'SPECIAL CASE PROPERTIES

    'INITIALIZED BY LOADLAYOUT()

    'SHARED RESOURCES FROM THE XML FILE

    'the target connection info that we want to connect to, for the cases where it is needed (SaveToFavorites, ToolTip status bar, titlebar title, etc.)
    'this is only properly populated when trying to connect, while trying to connect and after connecting.  It is not a measure of what the connection object thinks it has now.
    'Use .Server.qualifiedServerName to see what the currently active connection is

    'CONTROLS

    'EVENTS XML
    Public Shadows Event ConnectionStateChanged As ConnectionStateChangedEventHandler
    Public Shadows Event TitleBarChanged As TitleBarChangedEventHandler
    Public Shadows Event BadConnection As BadConnectionEventHandler
    Public Shadows Event RequestTitleBarStyles As RequestTitleBarStylesEventHandler
    Public Shadows Event RequestMiscApplicationSettings As RequestMiscApplicationSettingsEventHandler

#Region "Disconnect Handeling and Redial Code and RequestMiscApplicationSettings"

    Private Sub RDP_OnDisconnected(ByVal sender As System.Object, ByVal e As AxMSTSCLib.IMsTscAxEvents_OnDisconnectedEvent)

        Dim tempErrorDescription As String = ""

        ' These flags are reset first because every path below, including redial, treats the
        ' session as no longer active.
        _isDialogOpen = False 'the axcontrol isnt blocked by a modal dialog anymore
        _isPreConnecting = False

        PanelTerminal.BackColor = SystemColors.Window

        _hasEverDisconnected = True 'a good condition for if we want to display an update dialog only once the first time we disconnect

        ConnectingAnimationStop()

        'find the error string to use if we cant redial
        If RDPVersion >= RDPVersionType.RDP_6_1 Then
            'some disconnects are caught before connecting and the connection never has a qualified name setup, so the control returns whining that the servers name cant be resolved. this is a false alarm.  We get an error here, and fall to the legacy code beow.
            Try
                ' AxMsRdpClientTerminal is typed Object, so this call is late bound. Any
                ' failure, including the unresolved name case, falls back to the plain reason
                ' text with no extended description.
                tempErrorDescription = DisconnectionErrorCodeToString(e.discReason, AxMsRdpClientTerminal.GetErrorDescription(e.discReason, 0))
            Catch ex As Exception
                tempErrorDescription = DisconnectionErrorCodeToString(e.discReason, "")
            End Try

        Else
            tempErrorDescription = DisconnectionErrorCodeToString(e.discReason, "")
        End If

        'this tells consumers of the control (namely the MainTerminal) that tab window (or connect to button for this user control) should display what has happened.
        If IsDisconnectionCodeAnError(e.discReason) Then
            ' This is raised for every disconnect, before any redial decision, so consumers
            ' see DisconnectedError or Disconnected even when a retry follows.
            RaiseEvent ConnectionStateChanged(Me, New RDPControlEventArgs_ConnectionStateChanged(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.DisconnectedError))
        Else
            RaiseEvent ConnectionStateChanged(Me, New RDPControlEventArgs_ConnectionStateChanged(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.Disconnected))
        End If

        'close (hide) the REGION SELECTION control if it is open
        If Not _regionSelectionControl Is Nothing Then
            If Not _regionSelectionControl.IsDisposed Then
                ' The field is cleared only when the form was still alive. A disposed instance
                ' stays referenced, but the IsDisposed check skips it on later disconnects.
                _regionSelectionControl.Close()
                _regionSelectionControl = Nothing
            End If
        End If

        'close (hide) the CHANGE DISPLAY NAME control if it is open
        If Not _changeDisplayNameControl Is Nothing Then
            If Not _changeDisplayNameControl.IsDisposed Then
                Try
                    ' The handlers are detached before Close, and failures to detach are
                    ' ignored so that the close still runs.
                    RemoveHandler _changeDisplayNameControl.Accept, AddressOf ChangeDisplayNameHandler_Accept
                Catch
                End Try
                Try
                    RemoveHandler _changeDisplayNameControl.Cancel, AddressOf ChangeDisplayNameHandler_Cancel
                Catch
                End Try
                _changeDisplayNameControl.Close()
                _changeDisplayNameControl = Nothing
            End If
        End If

        'use the error string
        If _connectionState = Enums.RDPConnectionState.Connecting Then
            SetDisconnectReason(tempErrorDescription, "Unable to Connect", IsDisconnectionCodeAnError(e.discReason))

            'we are using the outcome of this event to cancel the connection, so we need to find out what the redial (or reconnect!) settings are when it times out
            Dim tempRDPMiscApplicationSettingsResponse As New RDPControlEventArgs_RequestMiscApplicationSettings
            ' The settings are read at each disconnect, so changes made by the consumer take
            ' effect on the next retry cycle.
            RaiseEvent RequestMiscApplicationSettings(Me, tempRDPMiscApplicationSettingsResponse)

            'configure the values for this disconnection (reconnect settings when reconnecting, redial settings otherwise)
            If _isReconnecting Then
                LabelRedialCount.Text = "Reconnecting in "
                _redialCurrentCount = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.ReconnectionDelay)  '.reconnectiondelay = the amount of time to wait before starting a new redialing cycle (seconds)
                _maxRedialTimes = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.ReconnectionTimes) '.reconnectiontimes = the numebr of times to redial before cancelling, when not connected
            Else
                LabelRedialCount.Text = "Redialing in "
                _redialCurrentCount = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.RedialDelay)
                _maxRedialTimes = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.RedialTimes)
            End If

            'don't redial with an improper redial setting from the active connection
            If _lastAXConnectionProperties.AutoRedial AndAlso IsDisconnectionCodeAllowingRedial(e.discReason) Then
                'do nothing, fall through to end of if statement block!
            ElseIf _isReconnecting AndAlso IsDisconnectionCodeAnError(e.discReason) Then
                'do nothing, fall through to end of if statement block!
            Else
                'no redial, give up
                GoTo JustGiveUp1
            End If

            ' A _maxRedialTimes of 0 means no limit on attempts. Otherwise the retry count is
            ' checked before it is incremented. For example, with a maximum of 3 the count
            ' goes 0→1, 1→2 and 2→3, and the fourth disconnect finds 3 < 3 false and gives up.
            If _maxRedialTimes = 0 OrElse _redialCurrentRetry < _maxRedialTimes Then
                If Not _isCancelling Then
                    'increment the number of times redialed
                    If _redialCurrentRetry < Integer.MaxValue Then _redialCurrentRetry += 1
                    'all set, lets start the redial process
                    LabelRedialCount.Text &= _redialCurrentCount.ToString & " seconds.  Attempt " & _redialCurrentRetry.ToString & CStr(IIf(_maxRedialTimes > 0, " of " + _maxRedialTimes.ToString(), "")) & "."
                    PanelRedialing.Visible = True
                    PanelRedialing.Enabled = True
                    PanelRedialing.BringToFront()
                    TimerRedial.Start()
                    GoTo RedialFinished
                End If
            End If

            'we get here either because we exausted our redial attempts or we never were going to try again since more than max redials were required.
JustGiveUp1:
            'fire an event here to for consumers to handle with the error
            RaiseEvent BadConnection(Me, New RDPControlEventArgs_BadConnection(_lastAXConnectionProperties.ServerName, e.discReason, tempErrorDescription))

            'also run _necessary_ connection cleanup procedures here.  This is repeated at the end of the if block.
            DoFinalDisconnectionProcedures()
        Else
            'we arent connecting, we were previously connected

            If e.discReason = 2308 AndAlso Me.CheckBoxAutoReconnect.Checked Then
                Dim tempRDPMiscApplicationSettingsResponse As New RDPControlEventArgs_RequestMiscApplicationSettings
                RaiseEvent RequestMiscApplicationSettings(Me, tempRDPMiscApplicationSettingsResponse)

                'try to reconnect automatically
                SetDisconnectReason(vbCrLf & "Remote session was lost at " & DateTime.Now.ToString() & ".", "Disconnected - Attempting to Reconnect", False)

                'we are configuring our values like we are in a redial situation
                _redialCurrentCount = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.ReconnectionDelay)
                _maxRedialTimes = Convert.ToInt32(tempRDPMiscApplicationSettingsResponse.ReconnectionTimes)
                ' The retry count is not reset in this method, so it carries on from whatever
                ' earlier attempts left behind.
                _redialCurrentRetry += 1
                ' Setting this sends a failure of the coming attempt, which occurs in the
                ' Connecting state, through the reconnect branch above. That branch uses the
                ' reconnection delay and count, and any error code there allows another try.
                _isReconnecting = True
                _isAutoReconnecting = True
                _connectionState = Enums.RDPConnectionState.Disconnected

                ' Example: a delay of 30, retry 1 and max 5 give "Reconnecting in 30 seconds.
                ' Attempt 1 of 5." When max is 0 the " of N" part is omitted.
                LabelRedialCount.Text = "Reconnecting in " & _redialCurrentCount.ToString() & " seconds." & "  Attempt " & _redialCurrentRetry.ToString() & CStr(IIf(_maxRedialTimes > 0, " of " + _maxRedialTimes.ToString(), "")) & "."

                PanelRedialing.Visible = True
                PanelRedialing.Enabled = True
                PanelRedialing.BringToFront()

                TimerRedial.Start()
            Else
                ' Clearing this makes the next failure while connecting use the redial
                ' settings instead of the reconnect settings.
                _isReconnecting = False
                'show the panel and the reason
                SetDisconnectReason("Remote session was closed at " & DateTime.Now.ToString() & "." & vbCrLf & vbCrLf & tempErrorDescription, IIf(IsDisconnectionCodeAnError(e.discReason), "Session Terminated Unexpectedly", "Disconnected"), IsDisconnectionCodeAnError(e.discReason))

                'do the final needed and necessary cleanup for a disconnection
                DoFinalDisconnectionProcedures()
            End If
        End If

' Every path reaches here, including give-up and redial, so the ActiveX control is always shrunk
' and the menus refreshed after a disconnect.
RedialFinished:
        'set the axocntrol boundaries to 0,0,10,10 so that it does not try to capture or guess at what focus to steal from the outside program
        'must do this to rid the flickering empty windows created when the initial screen metrics for connection are different than the final screen metrics were.
        AxMsRdpClientTerminal.Left = 0
        AxMsRdpClientTerminal.Top = 0
        AxMsRdpClientTerminal.Width = 10
        AxMsRdpClientTerminal.Height = 10
        UpdateToolStripAndMenus(True)
    End Sub

    ''' <summary>
    ''' The title must not be Nothing, because Length is read on it. An empty title shows
    ''' "Disconnected". An error resets the blink count and starts TimerErrorBlink. The
    ''' non-error path only recolors the box and leaves the timer and icon as they are.
    ''' </summary>
    Private Sub SetDisconnectReason(ByVal message As String, Optional ByVal title As String = "", Optional ByVal isError As Boolean = False)
        If isError Then
            MultilabelConnectTo.Items("Rect_DisconnectBox").BackColor = Color.MistyRose
            _errorBlinkCount = 0
            MultilabelConnectTo.Items("Image_ErrorIcon").Visible = True

            TimerErrorBlink.Start()
        Else
            MultilabelConnectTo.Items("Rect_DisconnectBox").BackColor = Color.WhiteSmoke
        End If

        If title.Length > 0 Then
            MultilabelConnectTo.Items("Text_ReasonTitle").Text = title
        Else
            MultilabelConnectTo.Items("Text_ReasonTitle").Text = "Disconnected"
        End If

        MultilabelConnectTo.Items("Text_ReasonMessage").Text = message

        ' The message is copied here too, so the redial panel shows the result that caused the
        ' retry.
        LabelRedialLastResult.Text = message
    End Sub

    ''' <summary>
    ''' Requires _lastAXConnectionProperties to be set, because the title data is built from it
    ''' before any branch runs. The method leaves the state as NotConnected with the connect-to
    ''' screen on top.
    ''' </summary>
    Private Sub DoFinalDisconnectionProcedures()   'may be used up here, depending upon the case
        'this will return to the "roost" but assume the rdpCap is still open, so just try to hide the keyboard acceleration stuff
        'get the title bar properties
        Dim tempRDPTitleBarStyle As New RDPControlEventArgs_RequestTitleBarStyles
        Dim tempRDPMiscApplicationSettings As New RDPControlEventArgs_RequestMiscApplicationSettings

        Dim tempTitleData As New RDPProp.TitleXlate.TitleData(_lastAXConnectionProperties.FavoriteName, _lastAXConnectionProperties.ServerName, _lastAXConnectionProperties.UserName, _lastAXConnectionProperties.RDPPort, _lastAXConnectionProperties.AuthenticationLevel)

        PanelCoverAxControl.Enabled = True
        PanelCoverAxControl.Visible = True
        PanelCoverAxControl.BringToFront()
        MultilabelConnectTo.Enabled = True
        MultilabelConnectTo.Visible = True
        MultilabelConnectTo.BringToFront()

        ' The state is set before the menus and title update so that they reflect
        ' NotConnected.
        _connectionState = Enums.RDPConnectionState.Disconnected
        _isPreConnecting = False
        _isAutoReconnecting = False

        UpdateToolStripAndMenus(True)

        StatusBarVisible = True

        'This may be improved once data is more visible on this screen.
        AxMsRdpClientTerminal.Enabled = False

        RaiseEvent RequestMiscApplicationSettings(Me, tempRDPMiscApplicationSettings)

        ' When the consumer asks to close on disconnection, CallClose replaces the title
        ' update, the connect-to screen and the reconnect menu text.
        If tempRDPMiscApplicationSettings.AutomaticallyCloseOnDisconnection Then
            CallClose()
        Else
            RaiseEvent RequestTitleBarStyles(Me, tempRDPTitleBarStyle)
            RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(tempRDPTitleBarStyle.Disconnected, tempTitleData, tempRDPTitleBarStyle.MaxLength)))
            DoConnectTo()
            ' The menu text uses the last attempted server, not whatever the ActiveX control
            ' reports now.
            ReconnectToolStripMenuItem.Text = "&Reconnect to " & _lastAXConnectionProperties.ServerName
        End If
    End Sub

    ''' <summary>
    ''' Hiding stores a height of 0 so that the bar takes no layout space. Showing restores
    ''' _originalStatusBarHeight.
    ''' </summary>
    Public Property StatusBarVisible() As Boolean
        Get
            Return _statusBarVisibility
        End Get
        Set(ByVal value As Boolean)
            If value = True Then
                StatusBarRDP.Visible = True
                _statusBarVisibility = True
                StatusBarRDP.Height = _originalStatusBarHeight
            Else 'status bar visibility set to False
                StatusBarRDP.Visible = False
                _statusBarVisibility = False
                StatusBarRDP.Height = 0
            End If
        End Set
    End Property

#End Region

#Region "Properties"

    Public ReadOnly Property HasEverConnected As Boolean
        Get
            Return _hasEverConnected
        End Get
    End Property

    Public Property DisableMRUUpdating() As Boolean
        Get
            Return _disableMRUUpdating
        End Get
        Set(ByVal value As Boolean)
            _disableMRUUpdating = value
        End Set
    End Property

    Public Property AllowedToScreenCaptureOrChangeDisplayName() As Boolean
        Get
            Return _allowedToScreenCaptureOrChangeDisplayName
        End Get
        Set(ByVal value As Boolean)
            _allowedToScreenCaptureOrChangeDisplayName = value
            ' The menus are refreshed at once because the capture and display name items
            ' depend on this flag.
            UpdateToolStripAndMenus(True)
        End Set
    End Property

    Public ReadOnly Property CurrentConnectionState() As Enums.RDPConnectionState
        Get
            If _isPreConnecting Then Return Enums.RDPConnectionState.Connecting
            Return _connectionState
        End Get
    End Property

    Public ReadOnly Property IsConnected() As Boolean
        Get
            ' Both conditions must hold: the ActiveX control reports a connection and this
            ' control has reached the Connected state. Either one alone returns False.
            Return Not AxMsRdpClientTerminal Is Nothing AndAlso (AxMsRdpClientTerminal.Connected > 0 And _connectionState = Enums.RDPConnectionState.Connected)
        End Get
    End Property

    Public ReadOnly Property IsAutoReconnecting() As Boolean
        Get
            Return _isAutoReconnecting
        End Get
    End Property

    Public ReadOnly Property RDPVersion As RDPProp.Enums.RDPVersionType
        Get
            Return _RDPVersion
        End Get
    End Property

    Public ReadOnly Property RDPVersionString As String
        Get
            Return _RDPVersionString
        End Get
    End Property

    'inline autocomplete (appendprefix) style
    Public Property InlineAutoComplete() As Boolean
        Get
            ' Only SuggestAppend counts as inline, so any other mode set elsewhere reads back
            ' as False.
            Return ComboBoxComputer.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End Get
        Set(ByVal value As Boolean)
            If value Then
                ComboBoxComputer.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            Else
                ComboBoxComputer.AutoCompleteMode = AutoCompleteMode.Suggest
            End If
        End Set
    End Property

    Public ReadOnly Property SaveToFavoritesState() As Boolean
        Get
            Return SaveToFavoritesToolStripMenuItem.Enabled
        End Get
    End Property
    Public ReadOnly Property ReconnectState() As Boolean
        Get
            Return ReconnectToolStripMenuItem.Enabled
        End Get
    End Property
    Public ReadOnly Property DisconnectState() As Boolean
        Get
            Return DisconnectToolStripMenuItem.Enabled
        End Get
    End Property
    Public ReadOnly Property ReconnectStateText() As String
        Get
            Return ReconnectToolStripMenuItem.Text
        End Get
    End Property

    ''' <summary>
    ''' Always True, so consumers may keep this control instead of recreating it.
    ''' </summary>
    Public ReadOnly Property ShouldBeCached As Boolean Implements NorveTec.Protocol.IGenericTerminalProtocol.ShouldBeCached
        Get
            Return True
        End Get
    End Property

    'TERMINAL VISIBILITY
    '-------------------
    'this code takes care of all of the special conditions for terminal visibility
    Public Property TerminalVisibility As Boolean Implements NorveTec.Protocol.IGenericTerminalProtocol.TerminalVisibility
        Get
            Return _terminalVisibility
        End Get
        Set(ByVal value As Boolean)
            ' A Static local in an instance member exists once per control instance and
            ' survives between calls. It is created on the first Set and parks the ActiveX
            ' control while the terminal is hidden.
            Static proxyMDICompatibleAxControlParent As New Control 'this protects the ActiveX control from being destroyed when the MainTerminal's tab control goes out of view and this panel already has a tab on it.
            _terminalVisibility = value
            If value = True Then
                ShowWindow(AxMsRdpClientTerminal.Handle, SW_RESTORE)
                SetAxControlSize()
                ' The control is only moved back when it was parked on the proxy. Docking,
                ' padding and margin are reset so that SetAxControlSize alone decides its
                ' bounds.
                If proxyMDICompatibleAxControlParent.Controls.Contains(AxMsRdpClientTerminal) Then
                    PanelTerminal.SuspendLayout()
                    AxMsRdpClientTerminal.SuspendLayout()
                    proxyMDICompatibleAxControlParent.Controls.Remove(AxMsRdpClientTerminal)
                    PanelTerminal.Controls.Add(AxMsRdpClientTerminal)
                    AxMsRdpClientTerminal.Dock = DockStyle.None
                    AxMsRdpClientTerminal.Padding = New Padding(0)
                    AxMsRdpClientTerminal.Margin = New Padding(0)
                    AxMsRdpClientTerminal.ResumeLayout()
                    PanelTerminal.ResumeLayout()
                End If
                ' When not connected, the ActiveX control is sent behind the connect-to and
                ' cover panels so that they stay visible.
                If IsConnected Then
                    AxMsRdpClientTerminal.BringToFront() 'give focus
                Else
                    AxMsRdpClientTerminal.SendToBack()
                End If
                ' This reapplies the stored height because the hide path only toggled Visible.
                If _statusBarVisibility Then StatusBarVisible = True
            Else
                ' This is the counterpart of the branch above. The control is reparented
                ' before its window is changed, so PanelTerminal never holds it while the
                ' terminal is hidden.
                If PanelTerminal.Controls.Contains(AxMsRdpClientTerminal) Then
                    PanelTerminal.Controls.Remove(AxMsRdpClientTerminal)
                    proxyMDICompatibleAxControlParent.Controls.Add(AxMsRdpClientTerminal)
                End If
                ShowWindow(AxMsRdpClientTerminal.Handle, SW_MINIMIZE)
                ' This hides the bar directly instead of going through StatusBarVisible, so
                ' _statusBarVisibility keeps its value and the bar can be restored when the
                ' terminal is shown again.
                StatusBarRDP.Visible = False
            End If
        End Set
    End Property

    Protected Overridable Function AmIAPropertyEditor() As Boolean Implements NorveTec.Protocol.IGenericTerminalProtocol.AmIAPropertyEditor
        Return False
    End Function

    Protected Overridable Sub OnControlFocusedOrActivated() Implements NorveTec.Protocol.IGenericTerminalProtocol.OnControlFocusedOrActivated
        If Me.IsConnected AndAlso AxMsRdpClientTerminal IsNot Nothing Then
            AxMsRdpClientTerminal.Focus()
        End If
    End Sub

    Protected Overridable Sub OnCloseTabClicked() Implements NorveTec.Protocol.IGenericTerminalProtocol.OnCloseTabClicked
        CallClose()
    End Sub

    Protected Overridable Sub OnConnectButtonClicked() Implements NorveTec.Protocol.IGenericTerminalProtocol.OnConnectButtonClicked
        Try
            TextBoxDisplayName.Text = TextBoxDisplayName.Text.Trim
            ' An empty or whitespace-only display name defaults to the computer text.
            If TextBoxDisplayName.Text = "" Then TextBoxDisplayName.Text = ComboBoxComputer.Text
            SetAXSettingsFromConnectToDialog(False)
            UpdateToolStripAndMenus(True)
            DoConnect(False)
        Catch e As Exception
            ' A failure while preparing the connection is shown as an error on the connect-to
            ' screen. It never reaches the ActiveX disconnect handler, so the title bar and
            ' DisconnectedError state are raised here instead.
            Me.SetDisconnectReason(e.Message, "Error Initializing", True)
            ' This reapplies the minimum scroll size so that the connect-to panel shows
            ' without scrollbars after the failure.
            Me.PanelTerminal.AutoScrollMinSize = New System.Drawing.Size(MinScrollConnectToX, MinScrollConnectToY)

            DoConnectTo()

            Dim tempRDPTitleBarStyle As New RDPControlEventArgs_RequestTitleBarStyles
            Dim tempTitleData As New RDPProp.TitleXlate.TitleData(_lastAXConnectionProperties.FavoriteName, _lastAXConnectionProperties.ServerName, _lastAXConnectionProperties.UserName, _lastAXConnectionProperties.RDPPort, _lastAXConnectionProperties.AuthenticationLevel)
            RaiseEvent RequestTitleBarStyles(Me, tempRDPTitleBarStyle)
            RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(tempRDPTitleBarStyle.Disconnected, tempTitleData, tempRDPTitleBarStyle.MaxLength)))

            RaiseEvent ConnectionStateChanged(Me, New RDPControlEventArgs_ConnectionStateChanged(RDPControlEventArgs_ConnectionStateChanged.RDPConnectionStates.DisconnectedError))
        End Try
    End Sub

#End Region

#Region "Custom EventArgs"

    Protected Overridable Function CheckBoxDrivesAndDevicesEnableOverride() As Boolean
        Return False
    End Function

    Public Delegate Sub AddToMRUServersEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_AddToMRUServers)
    Public Delegate Sub BadConnectionEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_BadConnection)
    Public Delegate Sub CannotInitializeRDPEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_CannotInitializeRDP)
    Public Delegate Sub CloseTabClickedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ConnectionMenuChangedEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_ConnectionMenuChanged)
    Public Delegate Sub ConnectionStateChangedEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_ConnectionStateChanged)
    Public Delegate Sub DoIHaveInputFocusEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_DoIHaveInputFocus)

    Public Structure RDPVersionInfo
        Public RDPVersionClient As RDPProp.Enums.RDPVersionType
        Public RDPVersionString As String
    End Structure

    Public Delegate Sub RequestAppWindowSizeEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestAppWindowSize)
    Public Delegate Sub RequestCurrentMRUListEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestCurrentMRUList)
    Public Delegate Sub RequestMiscApplicationSettingsEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestMiscApplicationSettings)
    Public Delegate Sub RequestTitleBarStylesEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_RequestTitleBarStyles)
    Public Delegate Sub SaveToFavoritesClickedEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_SaveToFavorites)
    Public Delegate Sub ScreenCaptureClickedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub ScreenRegionCaptureClickedEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_RegionSelection)
    Public Delegate Sub SetFocusToMeNowEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub TSGatewayDisableWarningEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub TitleBarChangedEventHandler(ByVal sender As Object, ByVal e As RDPControlEventArgs_TitleBarChanged)

#End Region

End Class

#Region "Exceptions"

Public Class RDPNotRegisteredException
    Inherits Exception
    ''' <summary>
    ''' Both arguments are optional, so a bare New gives the default message with no inner
    ''' exception.
    ''' </summary>
    Public Sub New(Optional ByVal m As String = "RDP ActiveX Control is Not Available", Optional ByVal ex As Exception = Nothing)
        MyBase.New(m, ex)
    End Sub
End Class

Public Class RDPDisconnectionTimeoutException
    Inherits Exception
    ''' <summary>
    ''' This constructor takes no inner exception; only the message can be overridden.
    ''' </summary>
    Public Sub New(Optional ByVal m As String = "The system timed out while waiting for the RDP ActiveX control to properly disconnect and clean up resources.")
        MyBase.New(m)
    End Sub
End Class

#End Region
