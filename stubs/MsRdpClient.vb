' STAND-IN for the Microsoft remote-desktop ActiveX client (AxMSTSCLib's control and the MSTSCLib
' interfaces RDPControl casts it to), which cannot be had here, and which Mono could not give a
' window as an AxHost anyway. A plain Control with only the members RDPControl uses: Connect opens
' a TCP connection to Server on AdvancedSettings2.RDPPort; once it is open the client reports
' connected and paints a plain surface naming the server and the desktop size. A connection that
' cannot be made, one that the server closes, and Disconnect end with the disconnect reason the
' real client gives for that case (260 name not found, 264 time-out, 516 refused or unreachable,
' 2308 closed by the far end, 1 disconnected here). It has no gateway transport
' (GatewayIsSupported is 0). Events are raised on the thread that created the control.
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Sockets
Imports System.Threading

Namespace Global.MSTSCLib

    Public Interface IMsTscNonScriptable
        Sub ResetPassword()
    End Interface

    Public Interface IMsRdpClientNonScriptable3
        Inherits IMsTscNonScriptable
        ReadOnly Property DriveCollection() As IMsRdpDriveCollection
        ReadOnly Property DeviceCollection() As RdpDeviceCollection
        Property EnableCredSspSupport() As Boolean
        Property RedirectDynamicDrives() As Boolean
        Property RedirectDynamicDevices() As Boolean
    End Interface

    Public Interface IMsRdpClient6
        ReadOnly Property TransportSettings2() As RdpTransportSettings
    End Interface

    Public Interface IMsRdpDriveCollection
        Sub RescanDrives(ByVal invalidateCache As Boolean)
        ReadOnly Property DriveCount() As UInteger
        ReadOnly Property DriveByIndex(ByVal index As UInteger) As RdpResource
    End Interface

    ''' <summary>A local drive or device that may be redirected to the session.</summary>
    Public Class RdpResource
        Public Property Name() As String = ""
        Public Property DeviceInstanceId() As String = ""
        Public Property FriendlyName() As String = ""
        Public Property DeviceDescription() As String = ""
        Public Property RedirectionState() As Boolean
    End Class

    ''' <summary>The drives of this machine.</summary>
    Public Class RdpDriveCollection
        Implements IMsRdpDriveCollection
        Private _drives As New List(Of RdpResource)

        Public Sub RescanDrives(ByVal invalidateCache As Boolean) Implements IMsRdpDriveCollection.RescanDrives
            _drives = DriveInfo.GetDrives().Select(Function(d) New RdpResource With {.Name = d.Name}).ToList
        End Sub

        Public ReadOnly Property DriveCount() As UInteger Implements IMsRdpDriveCollection.DriveCount
            Get
                Return CUInt(_drives.Count)
            End Get
        End Property

        Public ReadOnly Property DriveByIndex(ByVal index As UInteger) As RdpResource Implements IMsRdpDriveCollection.DriveByIndex
            Get
                Return _drives(CInt(index))
            End Get
        End Property
    End Class

    ''' <summary>The USB devices of this machine, as Linux lists them under /sys/bus/usb/devices.</summary>
    Public Class RdpDeviceCollection
        Private _devices As New List(Of RdpResource)

        Public Sub RescanDevices(ByVal invalidateCache As Boolean)
            _devices.Clear()
            Dim root As String = "/sys/bus/usb/devices"
            If Not Directory.Exists(root) Then Return
            For Each d As String In Directory.GetDirectories(root)
                If Not File.Exists(Path.Combine(d, "product")) Then Continue For
                Dim maker As String = Path.Combine(d, "manufacturer")
                _devices.Add(New RdpResource With {.DeviceInstanceId = "USB\" & Path.GetFileName(d),
                    .FriendlyName = File.ReadAllText(Path.Combine(d, "product")).Trim,
                    .DeviceDescription = If(File.Exists(maker), File.ReadAllText(maker).Trim, "")})
            Next
        End Sub

        Public ReadOnly Property DeviceCount() As UInteger
            Get
                Return CUInt(_devices.Count)
            End Get
        End Property

        Public ReadOnly Property DeviceByIndex(ByVal index As UInteger) As RdpResource
            Get
                Return _devices(CInt(index))
            End Get
        End Property
    End Class

    ''' <summary>AdvancedSettings to AdvancedSettings7 of the client: one object, as the real versions extend one another.</summary>
    Public Class RdpAdvancedSettings
        ''' <summary>
        ''' In this stub these settings are only stored: apart from RDPPort, which Connect reads,
        ''' and ClearTextPassword, which ResetPassword clears, none changes how the control connects
        ''' or paints, unlike in the real client, where they shape the session.
        ''' </summary>
        Public Property allowBackgroundInput() As Integer
        Public Property ClearTextPassword() As String = ""
        Public Property EnableAutoReconnect() As Boolean
        Public Property RDPPort() As Integer = 3389
        Public Property ConnectToServerConsole() As Boolean
        Public Property ConnectToAdministerServer() As Boolean
        Public Property SmartSizing() As Boolean
        Public Property RedirectDrives() As Boolean
        Public Property RedirectPrinters() As Boolean
        Public Property RedirectPorts() As Boolean
        Public Property RedirectSmartCards() As Boolean
        Public Property RedirectClipboard() As Boolean
        Public Property BitmapPersistence() As Boolean
        Public Property PerformanceFlags() As Integer
        Public Property Compress() As Boolean
        Public Property AuthenticationLevel() As Integer
        Public Property PublicMode() As Boolean
    End Class

    ''' <summary>
    ''' Also only stored here; no start program, working folder, audio or keyboard mode reaches any
    ''' connection.
    ''' </summary>
    Public Class RdpSecuredSettings
        Public Property StartProgram() As String = ""
        Public Property WorkDir() As String = ""
        Public Property AudioRedirectionMode() As Integer
        Public Property KeyboardHookMode() As Integer
    End Class

    Public Class RdpTransportSettings
        Public ReadOnly Property GatewayIsSupported() As Integer = 0
        Public Property GatewayHostname() As String = ""
        Public Property GatewayUsageMethod() As Integer
        Public Property GatewayProfileUsageMethod() As Integer
        Public Property GatewayCredsSource() As Integer
        Public Property GatewayCredSharing() As Integer
        Public Property GatewayUsername() As String = ""
        Public Property GatewayPassword() As String = ""
        Public Property GatewayDomain() As String = ""
    End Class

End Namespace

Namespace Global.AxMSTSCLib

    Public Class IMsTscAxEvents_OnDisconnectedEvent
        Public discReason As Integer
        Public Sub New(ByVal discReason As Integer)
            Me.discReason = discReason
        End Sub
    End Class

    Public Class IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent
        Public width As Integer
        Public height As Integer
    End Class

    Public Class IMsTscAxEvents_OnWarningEvent
        Public warningCode As Integer
    End Class

    Public Class IMsTscAxEvents_OnFatalErrorEvent
        Public errorCode As Integer
    End Class

    Public Class AxMsRdpClient
        Inherits Control
        Implements ISupportInitialize, MSTSCLib.IMsRdpClientNonScriptable3, MSTSCLib.IMsRdpClient6

        Public Const ConnectTimeoutSeconds As Integer = 20

        Public Event OnConnecting As EventHandler
        Public Event OnConnected As EventHandler
        Public Event OnDisconnected(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnDisconnectedEvent)
        ''' <summary>
        ''' OnAuthenticationWarningDisplayed, OnRemoteDesktopSizeChange, OnWarning and OnFatalError
        ''' are declared but never raised in this stub, unlike the real client, which raises them
        ''' when it shows an authentication warning, when the remote desktop is resized, and on
        ''' warnings and fatal errors.
        ''' </summary>
        Public Event OnAuthenticationWarningDisplayed As EventHandler
        Public Event OnRemoteDesktopSizeChange(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnRemoteDesktopSizeChangeEvent)
        Public Event OnWarning(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnWarningEvent)
        Public Event OnFatalError(ByVal sender As Object, ByVal e As IMsTscAxEvents_OnFatalErrorEvent)

        Public ReadOnly AdvancedSettings As New MSTSCLib.RdpAdvancedSettings
        Public ReadOnly AdvancedSettings2 As MSTSCLib.RdpAdvancedSettings = AdvancedSettings
        Public ReadOnly AdvancedSettings4 As MSTSCLib.RdpAdvancedSettings = AdvancedSettings
        Public ReadOnly AdvancedSettings6 As MSTSCLib.RdpAdvancedSettings = AdvancedSettings
        Public ReadOnly AdvancedSettings7 As MSTSCLib.RdpAdvancedSettings = AdvancedSettings
        Public ReadOnly SecuredSettings As New MSTSCLib.RdpSecuredSettings
        Public ReadOnly SecuredSettings2 As MSTSCLib.RdpSecuredSettings = SecuredSettings

        Public Property Server() As String = ""
        Public Property UserName() As String = ""
        Public Property Domain() As String = ""
        Public Property ColorDepth() As Integer = 16
        Public Property DesktopWidth() As Integer = 800
        Public Property DesktopHeight() As Integer = 600
        Public Property ConnectingText() As String = ""
        Public Property DisconnectedText() As String = ""
        Public Property OcxState() As AxHost.State
        Public Property EnableCredSspSupport() As Boolean Implements MSTSCLib.IMsRdpClientNonScriptable3.EnableCredSspSupport
        Public Property RedirectDynamicDrives() As Boolean Implements MSTSCLib.IMsRdpClientNonScriptable3.RedirectDynamicDrives
        Public Property RedirectDynamicDevices() As Boolean Implements MSTSCLib.IMsRdpClientNonScriptable3.RedirectDynamicDevices
        Public ReadOnly Property TransportSettings2() As New MSTSCLib.RdpTransportSettings Implements MSTSCLib.IMsRdpClient6.TransportSettings2
        Public ReadOnly Property DriveCollection() As MSTSCLib.IMsRdpDriveCollection = New MSTSCLib.RdpDriveCollection Implements MSTSCLib.IMsRdpClientNonScriptable3.DriveCollection
        Public ReadOnly Property DeviceCollection() As New MSTSCLib.RdpDeviceCollection Implements MSTSCLib.IMsRdpClientNonScriptable3.DeviceCollection

        ' Never parented, so its window, and the thread the events are raised on, stay put.
        Private ReadOnly _ui As New Control
        Private _client As TcpClient
        Private _attempt As Integer
        Private _connected As Short
        Private _lastError As String = ""

        Public Sub New()
            Dim h As IntPtr = _ui.Handle
            BackColor = Color.Black
            ForeColor = Color.White
            DriveCollection.RescanDrives(True)
            DeviceCollection.RescanDevices(True)
        End Sub

        ''' <summary>0 not connected, 1 connected, 2 connecting.</summary>
        Public ReadOnly Property Connected() As Short
            Get
                Return _connected
            End Get
        End Property

        ''' <summary>
        ''' Returns the control itself in this stub, whereas AxHost.GetOcx returns the underlying
        ''' ActiveX object.
        ''' </summary>
        Public Function GetOcx() As Object
            Return Me
        End Function

        ''' <summary>The system's own words for why the last connection ended.</summary>
        Public Function GetErrorDescription(ByVal disconnectReason As UInteger, ByVal extendedDisconnectReason As UInteger) As String
            Return _lastError
        End Function

        Public Sub ResetPassword() Implements MSTSCLib.IMsTscNonScriptable.ResetPassword
            AdvancedSettings.ClearTextPassword = ""
        End Sub

        Public Sub Connect()
            If Server.Trim = "" Then Throw New InvalidOperationException("No server to connect to.")
            If _connected <> 0 Then Return
            _attempt += 1
            Dim attempt As Integer = _attempt, host As String = Server.Trim, port As Integer = AdvancedSettings.RDPPort
            Dim client As New TcpClient
            _client = client
            _connected = 2
            _lastError = ""
            Invalidate()
            Post(attempt, Sub() RaiseEvent OnConnecting(Me, EventArgs.Empty))
            Dim t As New Thread(Sub() Run(attempt, client, host, port))
            t.IsBackground = True
            t.Start()
        End Sub

        ''' <summary>Ends the connection here; OnDisconnected follows, as from the real client.</summary>
        Public Sub Disconnect()
            If _connected = 0 Then Return
            _attempt += 1
            _client.Close()
            Post(_attempt, Sub() Ended(1, ""))
        End Sub

        ' The worker: connect, then wait until the far end closes.
        Private Sub Run(ByVal attempt As Integer, ByVal client As TcpClient, ByVal host As String, ByVal port As Integer)
            Try
                Dim r As IAsyncResult = client.BeginConnect(host, port, Nothing, Nothing)
                If Not r.AsyncWaitHandle.WaitOne(ConnectTimeoutSeconds * 1000) Then Throw New SocketException(SocketError.TimedOut)
                client.EndConnect(r)
            Catch ex As Exception
                client.Close()
                Dim code As Integer = 516
                Dim se As SocketException = TryCast(ex, SocketException)
                If se IsNot Nothing Then
                    Select Case se.SocketErrorCode
                        Case SocketError.HostNotFound, SocketError.NoData, SocketError.TryAgain : code = 260
                        Case SocketError.TimedOut : code = 264
                    End Select
                End If
                Post(attempt, Sub() Ended(code, ex.Message))
                Return
            End Try
            Post(attempt, Sub()
                              _connected = 1
                              Invalidate()
                              RaiseEvent OnConnected(Me, EventArgs.Empty)
                          End Sub)
            Dim reason As String = "The remote computer closed the connection."
            Try
                Dim buffer(1023) As Byte
                Do While client.GetStream.Read(buffer, 0, buffer.Length) > 0
                Loop
            Catch ex As Exception
                reason = ex.Message
            End Try
            Post(attempt, Sub() Ended(2308, reason))
        End Sub

        Private Sub Ended(ByVal code As Integer, ByVal reason As String)
            _client.Close()
            _connected = 0
            _lastError = reason
            Invalidate()
            RaiseEvent OnDisconnected(Me, New IMsTscAxEvents_OnDisconnectedEvent(code))
        End Sub

        ' Runs the action on the creating thread, unless a later Connect or Disconnect has
        ' overtaken the attempt it belongs to.
        Private Sub Post(ByVal attempt As Integer, ByVal action As Action)
            Try
                _ui.BeginInvoke(New Action(Sub() If attempt = _attempt Then action()))
            Catch ex As Exception When TypeOf ex Is ObjectDisposedException OrElse TypeOf ex Is InvalidOperationException
            End Try
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim text As String = If(_connected = 2, ConnectingText, DisconnectedText)
            If _connected = 1 Then
                e.Graphics.Clear(Color.SteelBlue)
                text = "Remote desktop of " & Server & vbCrLf & DesktopWidth & " x " & DesktopHeight & ", " & ColorDepth & " bit"
            End If
            TextRenderer.DrawText(e.Graphics, text, Font, ClientRectangle, ForeColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

        ''' <summary>
        ''' Empty in this stub, whereas AxHost's BeginInit and EndInit bracket setup, with EndInit
        ''' completing the creation of the ActiveX control.
        ''' </summary>
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then
                _attempt += 1
                If _client IsNot Nothing Then _client.Close()
                _ui.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
