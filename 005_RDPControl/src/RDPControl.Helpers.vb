' Helper members of the RDP session control report window and status-bar sizes, read device and
' authentication settings from the ActiveX client, and raise events so the host can supply focus
' state, title formats and menu state. Title text is built from the last recorded connection
' properties plus the current connection state. SetConnectionAsNotNew refreshes those properties
' before rebuilding the title. GetRDPDevices records each step in a breadcrumb trail and wraps any
' unexpected failure in an exception that carries that trail.
Imports System.Text
Imports MSTSCLib
Imports AxMSTSCLib

Imports RDPProp.SelectRedirectDevices
Imports RDPProp.Enums
Imports NorveTec.Enums

Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl
    Implements NorveTec.Protocol.IGenericTerminalProtocol

    Public Event RequestAppWindowSize As RequestAppWindowSizeEventHandler
    ''' <summary>
    ''' Raised by IsInputFocusOnThisSession; a handler answers by setting DoIHaveInputFocus on the
    ''' event args it receives.
    ''' </summary>
    Public Event DoIHaveInputFocus As DoIHaveInputFocusEventHandler
    Public Event TSGatewayDisableWarning As TSGatewayDisableWarningEventHandler

    ''' <summary>
    ''' Reads the server and port from fields that must be set before the call, and the server field
    ''' must not be Nothing. An empty server name opens the dialog with no preset target. ShowDialog
    ''' blocks until the modal dialog closes, and the dialog is then disposed.
    ''' </summary>
    Private Sub ThreadRemoteComputerInfoLaunch()
        If (_threadLaunchRemoteComputerInfoServer.Length > 0) Then
            Dim f As New NorveTec.RemoteComputerInfo.RemoteComputerInfoDialog(_threadLaunchRemoteComputerInfoServer, _threadLaunchRemoteComputerInfoPort)
            f.ShowDialog()
            f.Dispose()
        Else
            Dim f As New NorveTec.RemoteComputerInfo.RemoteComputerInfoDialog()
            f.ShowDialog()
            f.Dispose()
        End If
    End Sub

    Public ReadOnly Property IsInputFocusOnThisSession() As Object
        Get
            ' The answer comes from whichever handler fills in the args; with no handler attached,
            ' the property returns whatever a new args object holds by default.
            Dim e As New RDPControlEventArgs_DoIHaveInputFocus
            RaiseEvent DoIHaveInputFocus(Me, e)
            Return e.DoIHaveInputFocus
        End Get
    End Property

    ''' <summary>
    ''' Returning 0 when the bar is hidden lets callers add this value to a height unconditionally.
    ''' </summary>
    Public Function GetStatusBarHeight() As Integer
        If Me.StatusBarVisible Then
            Return Me.StatusBarRDP.Height
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Attempts to retrieve devices present on the system for redirection.
    ''' </summary>
    ''' <returns>An array of devices, or NULL if devices could not be enumerated.</returns>
    Private Function GetRDPDevices() As DeviceInfo()
        ' Every step is appended here so that, if something throws, the wrapped exception shows
        ' how far the method got.
        Dim m_step As New StringBuilder
        m_step.AppendLine("RDPControl.GetRDPDevices: METHOD ENTERED.")
        Try
            Dim devices As New List(Of DeviceInfo)
            m_step.AppendLine("RDPControl.GetRDPDevices: Initialized device collection.")

            Dim idx As Integer = 0
            m_step.AppendLine("RDPControl.GetRDPDevices: Initialized device enumeration count.")


            ' Versions below AX5 return Nothing with no message shown.
            If Me._RDPVersion >= RDPVersionType.AX5 Then
                m_step.AppendLine("RDPControl.GetRDPDevices: AX5 minimum version met.")

                ' Detect device enumerator support.
                Try
                    ' This probe has its own Try, so a failure here shows a message and returns
                    ' Nothing instead of reaching the outer wrapping Catch.
                    If CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection IsNot Nothing Then
                        m_step.AppendLine("RDPControl.GetRDPDevices: Device enumeration detection: Success.")
                    Else
                        m_step.AppendLine("RDPControl.GetRDPDevices: Device enumeration detection: Failure.")
                    End If
                Catch ex As Exception
                    m_step.AppendLine("RDPControl.GetRDPDevices: Device enumeration failure: late-bound property returned exception.")
                    MessageBox.Show("Unable to enumerate devices for redirection. Your system may not support device enumeration or you may not have permission. (Late-bound RDP property returned null reference exception.)", "Device enumeration error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return Nothing
                End Try

                m_step.AppendLine("RDPControl.GetRDPDevices: Device enumeration support detected.")
                ' If the collection is Nothing, the user sees a message and execution falls
                ' through to the final Return Nothing.
                If CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection IsNot Nothing Then

                    ' Refreshes the device list before it is counted, so the count and the indexes
                    ' below match the current system.
                    CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection.RescanDevices(True)
                    m_step.AppendLine("RDPControl.GetRDPDevices: Scanned system for devices (refresh).")

                    ' Inclusive upper bound for the loop: with 3 devices, idx is 2 and n runs 0,
                    ' 1, 2. With 0 devices, idx is -1, the loop body never runs, and an empty
                    ' array is returned rather than Nothing.
                    idx = CInt(CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection.DeviceCount - 1)
                    m_step.AppendLine("RDPControl.GetRDPDevices: Set maximum enumeration value.")

                    For n As Integer = 0 To idx
                        m_step.AppendLine("RDPControl.GetRDPDevices: Beginning device enumeration loop [" & n.ToString & "].")
                        Dim device As New DeviceInfo
                        m_step.AppendLine("RDPControl.GetRDPDevices: Initialized next device collection item [" & n.ToString & "].")
                        ' Each field is fetched again by index; CUInt converts the loop counter to
                        ' the unsigned index that DeviceByIndex expects.
                        device.ID = CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CUInt(n)).DeviceInstanceId
                        m_step.AppendLine("RDPControl.GetRDPDevices: Set item ID [" & n.ToString & "].")
                        device.Name = CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CUInt(n)).FriendlyName
                        m_step.AppendLine("RDPControl.GetRDPDevices: Set item name [" & n.ToString & "].")
                        device.Description = CType(Me.AxMsRdpClientTerminal.GetOCX(), IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CUInt(n)).DeviceDescription
                        m_step.AppendLine("RDPControl.GetRDPDevices: Set item description [" & n.ToString & "].")
                        devices.Add(device)
                        m_step.AppendLine("RDPControl.GetRDPDevices: Adding item to collection [" & n.ToString & "].")

                    Next

                    m_step.AppendLine("RDPControl.GetRDPDevices: Returning device collection.")
                    Return devices.ToArray
                Else
                    m_step.AppendLine("RDPControl.GetRDPDevices: Device collection is NULL.")
                    MessageBox.Show("Unable to enumerate devices on your system.  You may not have permission.", "RD Tabs", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            Else
                m_step.AppendLine("RDPControl.GetRDPDevices: Registered RDP control does not support device enumeration.")
            End If
        Catch ex As Exception
            ' The original error stays available as InnerException; message-box paths above return
            ' without throwing, so they never reach this point.
            Throw New Exception("-- Execution Breadcrumb (See Inner Exception for original error) --" & vbNewLine & m_step.ToString, ex)
        End Try
        ' Reached for versions below AX5 and when the device collection is Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' AuthenticationLevel is compared directly against RDPAuthLevel values, so those enum values
    ''' must match the numeric levels the ActiveX control uses.
    ''' </summary>
    Private Function GetRDPAuthLevel() As RDPProp.Enums.RDPAuthLevel
        If _RDPVersion >= RDPVersionType.AX4 Then

            ' Only these two levels are mapped. Any other value, and any version below AX4,
            ' falls back to RDPAuthLevel.None. AdvancedSettings4 is also read late-bound.
            If AxMsRdpClientTerminal.AdvancedSettings4.AuthenticationLevel = RDPAuthLevel.Attempt Then
                Return RDPAuthLevel.Attempt
            ElseIf AxMsRdpClientTerminal.AdvancedSettings4.AuthenticationLevel = RDPAuthLevel.Require Then
                Return RDPAuthLevel.Require
            End If

        End If

        Return RDPAuthLevel.None

    End Function

    Public Function GetConnectionWindowSize() As Size
        ' Each state takes its size from a different source, and the status-bar height is added in
        ' all three cases. For example, a connected 1024x768 desktop with a 22-pixel visible bar
        ' gives 1024x790.
        If Me.CurrentConnectionState = RDPProp.Enums.RDPConnectionState.Connected Then

            Return New Size(_desktopSize.Width, _desktopSize.Height + GetStatusBarHeight)

        ElseIf Me.CurrentConnectionState = RDPProp.Enums.RDPConnectionState.Connecting Then

            Return New Size(PanelConnecting.Width, PanelConnecting.Height + GetStatusBarHeight)

        Else

            Return New Size(PanelTerminal.AutoScrollMinSize.Width, PanelTerminal.AutoScrollMinSize.Height + GetStatusBarHeight)

        End If

    End Function

    Public Sub RaiseTitleBarChanged()
        ' The event is raised before any parsing so handlers can fill in the per-state format
        ' strings and MaxLength that are used below.
        Dim req As New RDPControlEventArgs_RequestTitleBarStyles
        Dim td As New RDPProp.TitleXlate.TitleData(_lastAXConnectionProperties.FavoriteName, _lastAXConnectionProperties.ServerName, _lastAXConnectionProperties.UserName, _lastAXConnectionProperties.RDPPort, _lastAXConnectionProperties.AuthenticationLevel)
        RaiseEvent RequestTitleBarStyles(Me, req)

        ' The new-connection template takes priority over every connection state.
        If _isNewConnection Then
            RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(req.NewConnection, td, req.MaxLength)))
        Else
            ' Uses the _connectionState field directly; any state other than Connecting or
            ' Connected falls to the Disconnected template.
            If _connectionState = RDPProp.Enums.RDPConnectionState.Connecting Then
                RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(req.Connecting, td, req.MaxLength)))
            ElseIf _connectionState = RDPProp.Enums.RDPConnectionState.Connected Then
                RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(req.Connected, td, req.MaxLength)))
            Else
                RaiseEvent TitleBarChanged(Me, New RDPControlEventArgs_TitleBarChanged(RDPProp.TitleXlate.Parse(req.Disconnected, td, req.MaxLength)))
            End If
        End If

    End Sub

    ''' <summary>
    ''' The flag is cleared and the names are copied before the title is rebuilt, so
    ''' RaiseTitleBarChanged picks a state template and fills it with the current text box values.
    ''' </summary>
    Public Sub SetConnectionAsNotNew()
        _isNewConnection = False

        _lastAXConnectionProperties.FavoriteName = TextBoxDisplayName.Text
        _lastAXConnectionProperties.ServerName = ComboBoxComputer.Text

        RaiseTitleBarChanged()

    End Sub

    Public Sub RaiseConnectionMenuChanged()
        ' Snapshots the enabled state of four menu items and the reconnect item's text, letting
        ' the host mirror this menu in its own UI.
        RaiseEvent ConnectionMenuChanged(Me, New RDPControlEventArgs_ConnectionMenuChanged(Me.SaveToFavoritesToolStripMenuItem.Enabled, Me.ScreenCaptureEntireDesktopToolStripMenuItem.Enabled, Me.ReconnectToolStripMenuItem.Enabled, Me.DisconnectToolStripMenuItem.Enabled, Me.ReconnectToolStripMenuItem.Text))
    End Sub

    Private Sub RemoveSecurityPane()
        ' The security options are disabled rather than hidden, so they stay visible but cannot be
        ' selected.
        Me.RadioButtonSecurityRDP.Enabled = False
        Me.RadioButtonSecurityTLSAttempt.Enabled = False
        Me.RadioButtonSecurityTLSRequried.Enabled = False
    End Sub

    Public Sub UpdateMRU(ByVal MRUList As System.Collections.ArrayList)
        ' A Nothing list or an active _disableMRUUpdating flag leaves the combo box untouched; an
        ' empty list clears it.
        If Not MRUList Is Nothing AndAlso _disableMRUUpdating = False Then
            Me.ComboBoxComputer.Items.Clear()
            ' Each entry is treated as a String, so a list containing any other type would fail
            ' the conversion in this loop.
            For Each serverName As String In MRUList
                Me.ComboBoxComputer.Items.Add(serverName)
            Next
        End If
    End Sub

End Class
