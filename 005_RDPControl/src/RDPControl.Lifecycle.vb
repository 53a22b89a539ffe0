' Manages the lifetime of an RDP terminal user control that hosts an ActiveX remote desktop client
' inside PanelTerminal. The constructors chain to a two-argument constructor, then call Reset with
' the tab text and connection properties, and connect only on request. InitAXControl puts the
' client through one initialization pass inside the panel and then takes it out again.
' SuspendTimersAndRDPAndDisconnect and ResumeTimersAndRDP work as a pair: suspend stops the
' timers, covers and disconnects the client, clears the last connection details and detaches the
' client, while resume restarts the status timer and reattaches the client sized to the panel.
Imports System.Runtime.InteropServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Security.Permissions
Imports System.Threading
Imports Microsoft.Win32
Imports MSTSCLib
Imports AxMSTSCLib

Imports RDPProp
Imports awlwlib.Utils
Imports RDPProp.Structures
Imports System.Windows.Forms
Imports NorveTec.Protocol

Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl
    Implements IGenericTerminalProtocol

#Region "RDP Viewer Constructors"

    Public Sub New()
        ' Defaults to the AX6 client type and passes False straight through to the two-argument
        ' constructor.
        Me.New(False, Enums.RDPVersionType.AX6)
    End Sub

    Public Sub New(ByVal newTabText As String, ByVal properties As RDPConnectionProperties, Optional ByVal rdpType As Enums.RDPVersionType = Enums.RDPVersionType.AX6, Optional ByVal connect As Boolean = False)
        ' Reset runs only after the chained constructor returns, and a connection starts only when
        ' connect is True, so by default the control is built with its properties applied but left
        ' unconnected.
        MyClass.New(False, rdpType)
        MyClass.Reset(newTabText, properties)
        If connect Then CallConnect()
    End Sub

#End Region

    Private Sub InitAXControl()
        Try
            Dim resources As New System.ComponentModel.ComponentResourceManager(GetType(RDPControl))
            CType(Me.AxMsRdpClientTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
            ' The client is added to the panel only for the length of this initialization; the
            ' Finally block removes it again even if a step throws.
            PanelTerminal.Controls.Add(Me.AxMsRdpClientTerminal)
            AxMsRdpClientTerminal.Focus()
            ' The stored OcxState from the resources is assigned inside the BeginInit/EndInit
            ' bracket, before the ActiveX control finishes initializing.
            AxMsRdpClientTerminal.OcxState = CType(resources.GetObject("AxMsRdpClientTerminal.OcxState"), System.Windows.Forms.AxHost.State)
            AxMsRdpClientTerminal.Dock = System.Windows.Forms.DockStyle.None
            AxMsRdpClientTerminal.Left = 0
            AxMsRdpClientTerminal.Top = 0
            ' The 10 by 10 size at the top-left is a placeholder; ResumeTimersAndRDP resizes the
            ' client to the panel when it reattaches it.
            AxMsRdpClientTerminal.Width = 10
            AxMsRdpClientTerminal.Height = 10
            AxMsRdpClientTerminal.BringToFront()
            Me.MultilabelConnectTo.BringToFront()
            AxMsRdpClientTerminal.Padding = New Padding(0)
            AxMsRdpClientTerminal.Margin = New Padding(0)
            CType(Me.AxMsRdpClientTerminal, System.ComponentModel.ISupportInitialize).EndInit()

            Try
                'even with auto reconnect and enableautologon disabled, 
                'a dialog box keeps popping up asking me to allow disconnect
                'and hence the only way to get rid of this dialog is to go to manifest and specify
                'to allow background input
                'however this also introduces the following problem
                'when I close a window which has not been connected (or not connected and disconnected)
                'then the window gets diconnected in the background and a random box appear where it was 
                'to fix this, I have to disable the control after it has been initialized
                AxMsRdpClientTerminal.AdvancedSettings.allowBackgroundInput = 1
            Catch
            End Try
            ' Runs whether or not the setting above succeeded, because any failure there is
            ' swallowed.
            AxMsRdpClientTerminal.Enabled = False
            Try
                ' Any exception here is ignored so that initialization carries on.
                AxMsRdpClientTerminal.AdvancedSettings2.EnableAutoReconnect = False
            Catch
            End Try
        Finally
            Try
                ' Errors from the removal itself are ignored, so this method does not throw from
                ' its cleanup.
                PanelTerminal.Controls.Remove(Me.AxMsRdpClientTerminal)
            Catch
            End Try
        End Try
    End Sub

#Region "IGenericProtocol"

    Public Function SuspendProtocolAndGetCacheReference() As Object Implements IGenericTerminalProtocol.SuspendProtocolAndGetCacheReference
        ' Returns the control itself as the object to cache; calling ResumeTimersAndRDP later on
        ' the same instance brings it back.
        Me.SuspendTimersAndRDPAndDisconnect()
        Return Me
    End Function


    Public Function CloseTerminalControl() As Boolean Implements IGenericTerminalProtocol.CloseTerminalControl
        ' Always returns False and does no teardown; Close is what stops the timers and
        ' disconnects.
        Return False
    End Function

    Public Sub SuspendTimersAndRDPAndDisconnect() Implements IGenericTerminalProtocol.SuspendTimersAndRDPAndDisconnect
        Me.TimerConnectToAfterInitialize.Stop()
        Me.TimerStatusStripUpdate.Stop()

        Me.PanelCoverAxControl.BringToFront()
        Me.PanelCoverAxControl.Visible = True

        ' Any Connected value above zero triggers a disconnect. The loop then pumps window
        ' messages until IsConnected reports False, so the disconnect can complete on the UI
        ' thread; if the session never reports that it is disconnected, this call does not return.
        If (Me.AxMsRdpClientTerminal.Connected > 0) Then
            Me.DoDisconnect()
            While (IsConnected())
                System.Windows.Forms.Application.DoEvents()
            End While
        End If

        ' Resets the remembered connection to blank names, port 3389 and no authentication level,
        ' so a resumed control keeps nothing from the previous session.
        Me._lastAXConnectionProperties.FavoriteName = ""
        Me._lastAXConnectionProperties.ServerName = ""
        Me._lastAXConnectionProperties.UserName = ""
        Me._lastAXConnectionProperties.RDPPort = 3389
        Me._lastAXConnectionProperties.AuthenticationLevel = Enums.RDPAuthLevel.None

        Me.ComboBoxComputer.Items.Clear()
        Me.ComboBoxComputer.SelectedText = ""
        Me.ComboBoxComputer.Text = ""

        ' The guard lets suspend run twice without failing on a client that is already detached.
        If (Me.PanelTerminal.Controls.Contains(Me.AxMsRdpClientTerminal)) Then
            Me.PanelTerminal.Controls.Remove(Me.AxMsRdpClientTerminal)
        End If

    End Sub

    Public Sub ResumeTimersAndRDP() Implements IGenericTerminalProtocol.ResumeTimersAndRDP

        ' Only the status strip timer restarts; TimerConnectToAfterInitialize stays stopped.
        Me.TimerStatusStripUpdate.Start()

        Me.PanelCoverAxControl.SendToBack()
        Me.PanelCoverAxControl.Visible = False

        ' Reattaches the client only if suspend detached it, sizing it to the panel's current
        ' width and height, then puts the cover panel and connect label over it so nothing shows
        ' until a new connection.
        If (Not Me.PanelTerminal.Controls.Contains(Me.AxMsRdpClientTerminal)) Then

            CType(Me.AxMsRdpClientTerminal, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.PanelTerminal.Controls.Add(Me.AxMsRdpClientTerminal)
            AxMsRdpClientTerminal.Focus()
            AxMsRdpClientTerminal.Dock = System.Windows.Forms.DockStyle.None
            AxMsRdpClientTerminal.Left = 0
            AxMsRdpClientTerminal.Top = 0
            AxMsRdpClientTerminal.Width = Me.PanelTerminal.Width
            AxMsRdpClientTerminal.Height = Me.PanelTerminal.Height
            AxMsRdpClientTerminal.BringToFront()
            Me.PanelCoverAxControl.BringToFront()

            Me.PanelCoverAxControl.Enabled = True
            Me.PanelCoverAxControl.Visible = True

            Me.MultilabelConnectTo.BringToFront()
            Me.MultilabelConnectTo.Enabled = True
            Me.MultilabelConnectTo.Visible = True

            AxMsRdpClientTerminal.Padding = New Padding(0)
            AxMsRdpClientTerminal.Margin = New Padding(0)
            CType(Me.AxMsRdpClientTerminal, System.ComponentModel.ISupportInitialize).EndInit()

        End If

    End Sub

    ''' <summary>
    ''' Shadows the base Close rather than overriding it, so a call made through a UserControl
    ''' reference runs the base method instead; this one stops both timers and tries a disconnect,
    ''' ignoring any error.
    ''' </summary>
    Public Shadows Sub Close() Implements IGenericTerminalProtocol.Close
        Me.TimerConnectToAfterInitialize.Stop()
        Me.TimerStatusStripUpdate.Stop()

        Try
            AxMsRdpClientTerminal.Disconnect()
        Catch
        End Try
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Each event uses its own delegate type, so a handler must match that delegate's signature.
    ''' </summary>
    Public Event CloseTabClicked As CloseTabClickedEventHandler
    Public Event SetFocusToMeNow As SetFocusToMeNowEventHandler
    Public Event SaveToFavoritesClicked As SaveToFavoritesClickedEventHandler
    Public Event ScreenCaptureClicked As ScreenCaptureClickedEventHandler
    Public Event ScreenRegionCaptureClicked As ScreenRegionCaptureClickedEventHandler
    Public Event AddToMRUServers As AddToMRUServersEventHandler
    Public Event RequestCurrentMRUList As RequestCurrentMRUListEventHandler
    Public Event ConnectionMenuChanged As ConnectionMenuChangedEventHandler
    Public Event CannotInitializeRDP As CannotInitializeRDPEventHandler

#End Region

End Class
