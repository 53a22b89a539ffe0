' Converts between the Connect To dialog's controls and RDPProp.RDPConnectionProperties in both
' directions, classifies and describes disconnection codes, positions the RDP ActiveX terminal
' inside its panel, and keeps dialog controls enabled or disabled to match related choices.
' SetConnectToDialogFromProperties loads a profile into the controls, clamping desktop size by
' RDPVersion. GetPropertiesFromConnectToDialog later reads the controls back into a new properties
' object. The fields _selectedRedirectDrives and _selectedRedirectDevices carry the redirect lists
' between those two calls. _connectionState, _isPreConnecting and _isCancelling are shared with
' the rest of the class's connection code, and the CheckedChanged handlers here also run whenever
' loading a profile changes a checkbox.
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Threading
Imports gpi.Interop.User32
Imports gpi.Interop.Kernel32
Imports gpi.Interop.Comdlg32
Imports gpi.Interop.GDI32
Imports NorveTec.Protocol
Imports AxMSTSCLib


Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    '''   Builds the connection properties from the Connect To dialog
    ''' </summary>
    ''' <param name="oldp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetPropertiesFromConnectToDialog(Optional ByVal oldp As RDPProp.RDPConnectionProperties = Nothing) As RDPProp.RDPConnectionProperties
        Dim rp As RDPProp.RDPConnectionProperties
        ' Fields not assigned below keep what the constructor set from oldp, or the defaults when
        ' oldp is Nothing.
        If oldp IsNot Nothing Then
            rp = New RDPProp.RDPConnectionProperties(oldp)
        Else
            rp = New RDPProp.RDPConnectionProperties
        End If

        ' CInt rounds the spinner's Decimal value; the port is not range-checked here beyond what
        ' the spinner's own Minimum and Maximum enforce.
        rp.RDPPort = CInt(NumericUpDownPort.Value)
        rp.ConnectToConsole = CheckBoxConnectConsole.Checked
        rp.FavoriteName = TextBoxDisplayName.Text
        rp.ServerName = ComboBoxComputer.Text
        rp.UserName = TextBoxUsername.Text
        ' The password is handed to SetPassword instead of a plain property. The load path reads
        ' it back through GetDecryptedPassword, so the stored form differs from the typed text.
        rp.SetPassword(TextBoxPassword.Text)
        rp.DomainName = TextBoxDomain.Text
        ' Only a lower bound is enforced on this path: a spinner value below MinScreenX is
        ' replaced by MinScreenX, and larger values pass through unchanged. The per-version
        ' maximums are applied only when a profile is loaded.
        If CInt(NumericUpDownWidth.Value) >= MinScreenX Then
            rp.DesktopWidth = CInt(NumericUpDownWidth.Value)
        Else
            rp.DesktopWidth = MinScreenX
        End If
        If CInt(NumericUpDownHeight.Value) >= MinScreenY Then
            rp.DesktopHeight = CInt(NumericUpDownHeight.Value)
        Else
            rp.DesktopHeight = MinScreenY
        End If
        ' Any state other than Custom or FitAppWindow, which includes the FitToTabPane radio, maps
        ' to RDPAutomatic. The load path maps every mode except Custom and FitAppWindow back to
        ' FitToTabPane, so the round trip is stable.
        If RadioButtonCustomSize.Checked Then
            rp.DesktopDisplayMode = RDPProp.Enums.DisplayMode.Custom
        ElseIf RadioButtonFitToAppWindow.Checked Then
            rp.DesktopDisplayMode = RDPProp.Enums.DisplayMode.FitAppWindow
        Else
            rp.DesktopDisplayMode = RDPProp.Enums.DisplayMode.RDPAutomatic
        End If
        ' 16-bit is the fallback, so the 16-bit radio (or no radio checked at all) yields
        ' SixteenBit.
        If RadioButton8Bit.Checked Then
            rp.BitDepth = RDPProp.Enums.RDPColorDepth.EightBit
        ElseIf RadioButton15Bit.Checked Then
            rp.BitDepth = RDPProp.Enums.RDPColorDepth.FifteenBit
        ElseIf RadioButton24Bit.Checked Then
            rp.BitDepth = RDPProp.Enums.RDPColorDepth.TwentyFourBit
        ElseIf RadioButton32Bit.Checked Then
            rp.BitDepth = RDPProp.Enums.RDPColorDepth.ThirtyTwoBit
        Else
            rp.BitDepth = RDPProp.Enums.RDPColorDepth.SixteenBit
        End If
        rp.ScaleDesktopToFit = CheckBoxScaleToFit.Checked
        rp.HideStatusBar = CheckBoxHideStatusBar.Checked
        rp.DisableCompression = CheckBoxDisableCompression.Checked
        rp.AutoRedial = CheckBoxRedial.Checked
        rp.AutoReconnect = CheckBoxAutoReconnect.Checked
        rp.StartProgramAfterLogon = CheckBoxProgramStart.Checked
        rp.StartProgramPath = TextBoxProgramPath.Text
        rp.StartProgramWorkingFolder = TextBoxProgramFolder.Text

        ' The "do not play" radio is not tested directly; it is reached as the fallback, so any
        ' unrecognised radio state disables sound.
        If RadioButtonSoundBring.Checked Then
            rp.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.RedirectToClient
        ElseIf RadioButtonSoundLeave.Checked Then
            rp.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayAtRemote
        Else
            rp.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.DisableSound
        End If
        ' Only the "send" radio maps to AlwaysRemote; every other state, including the "leave"
        ' radio, becomes OnlyLocal.
        If RadioButtonWindowsKeySend.Checked Then
            rp.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.AlwaysRemote
        Else
            rp.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.OnlyLocal
        End If
        rp.ResourceDrives = CheckBoxDiskDrives.Checked
        rp.ResourceDevices = CheckBoxDevices.Checked
        rp.ResourceClipboard = CheckBoxClipboard.Checked
        rp.ResourcePrinters = CheckBoxPrinters.Checked
        rp.ResourceSerialPorts = CheckBoxSerialPorts.Checked
        rp.ResourceSmartCards = CheckBoxSmartCards.Checked
        ' These lists are taken from the fields filled by SetConnectToDialogFromProperties, not
        ' from any control, so they hold whatever the fields contain at this moment.
        rp.ResourceDrivesList = _selectedRedirectDrives
        rp.ResourceDevicesList = _selectedRedirectDevices
        rp.DisplayDesktopBackground = CheckBoxDesktopBackground.Checked
        rp.DisplayContentsWhileDragging = CheckBoxShowContents.Checked
        rp.DisplayMenuWindowAnimations = CheckBoxMenuWindowAnimations.Checked
        rp.DisplayThemes = CheckBoxThemes.Checked
        rp.DisplayCursorShadows = CheckBoxCursorShadows.Checked
        rp.DisplayCursorBlinking = CheckBoxCursorBlinking.Checked
        rp.CacheBitmaps = CheckBoxCacheBitmaps.Checked
        rp.DisplayDesktopComposition = CheckBoxDesktopComposition.Checked
        rp.DisplayFontSmoothing = CheckBoxFontSmoothing.Checked

        ' The RDP security radio is the fallback and becomes RDPAuthLevel.None. Before AX4 the
        ' load path always selects that radio, so older versions always produce None here.
        If RadioButtonSecurityTLSAttempt.Checked Then
            rp.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Attempt
        ElseIf RadioButtonSecurityTLSRequried.Checked Then
            rp.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Require
        Else
            rp.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.None
        End If

        rp.NetworkLevelAuthentication = CheckBoxEnableNetworkLevelAuthentication.Checked

        ' TS Gateway Options
        rp.TSGatewayEnabled = CheckBoxUseTSGateway.Checked
        rp.TSGatewayAutoDetect = CheckBoxAutoDetectTSGateway.Checked
        rp.TSGatewayServer = TextBoxTSGatewayServer.Text
        rp.TSGatewayBypassForLocal = CheckBoxBypassTSGateway.Checked
        rp.TSGatewayUsername = TextBoxGatewayUsername.Text
        rp.SetTSGatewayPassword(TextBoxGatewayPassword.Text)
        rp.TSGatewayDomain = TextBoxGatewayDomain.Text
        ' SelectedItem is dereferenced without a Nothing check, so an item must be selected;
        ' SetConnectToDialogFromProperties guarantees this by setting index 0. The match is
        ' case-insensitive, so "Smart Card" and "SMART CARD" both select SmartCard, and any other
        ' text becomes SelectLater.
        If ComboBoxLogonMethod.SelectedItem.ToString.ToUpper = "NTLM" Then
            rp.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.NTLM ' TSGatewayLogonMethod.Password = 0, TSGatewayLogonMethod.NTLM = 1, TSGatewayLogonMethod.SmartCard = 2
        ElseIf ComboBoxLogonMethod.SelectedItem.ToString.ToUpper = "SMART CARD" Then
            rp.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.SmartCard
        Else
            rp.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.SelectLater
        End If


        ' Returns a fresh object on every call; oldp is only read through the copy constructor and
        ' is not modified here.
        Return rp
    End Function

    ''' <summary>
    '''   Prints the properties into the connectto dialog box
    ''' </summary>
    ''' <param name="prop"></param>
    ''' <remarks></remarks>
    Protected Sub SetConnectToDialogFromProperties(ByVal prop As RDPProp.RDPConnectionProperties)
        ' the actual property->control code
        NumericUpDownPort.Value = CDec(prop.RDPPort)
        ' Each Checked assignment that changes a value raises that checkbox's CheckedChanged
        ' handler. Loading a profile therefore also updates the enabled state of dependent
        ' controls such as the program path boxes and the select-drives/devices buttons.
        CheckBoxConnectConsole.Checked = prop.ConnectToConsole
        ComboBoxComputer.Text = prop.ServerName
        TextBoxDisplayName.Text = prop.FavoriteName
        TextBoxUsername.Text = prop.UserName
        TextBoxDomain.Text = prop.DomainName
        ' The stored password is decrypted into the text box; GetPropertiesFromConnectToDialog
        ' re-stores it via SetPassword.
        TextBoxPassword.Text = prop.GetDecryptedPassword
        ' These clamps write into prop itself, so the caller's object leaves this method with its
        ' size forced into range. The minimums are applied first, then the maximum for the active
        ' RDPVersion. For example, on AX5 or later a height above MaxScreenY5 becomes MaxScreenY5;
        ' before AX5 the smaller set of MaxScreenX4/MaxScreenY4 is used instead.
        If prop.DesktopHeight < MinScreenY Then
            prop.DesktopHeight = MinScreenY
        End If
        If prop.DesktopWidth < MinScreenX Then
            prop.DesktopWidth = MinScreenX
        End If
        If RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 AndAlso prop.DesktopHeight > MaxScreenY5 Then
            prop.DesktopHeight = MaxScreenY5
        End If
        If RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 AndAlso prop.DesktopWidth > MaxScreenX5 Then
            prop.DesktopWidth = MaxScreenX5
        End If
        If RDPVersion < RDPProp.Enums.RDPVersionType.AX5 AndAlso prop.DesktopHeight > MaxScreenY4 Then
            prop.DesktopHeight = MaxScreenY4
        End If
        If RDPVersion < RDPProp.Enums.RDPVersionType.AX5 AndAlso prop.DesktopWidth > MaxScreenX4 Then
            prop.DesktopWidth = MaxScreenX4
        End If
        ' NumericUpDown.Value throws ArgumentOutOfRangeException when the value lies outside the
        ' spinner's Minimum–Maximum. Any value the spinner rejects is therefore shown as its
        ' Maximum rather than aborting the load.
        Try
            NumericUpDownHeight.Value = CDec(prop.DesktopHeight)
        Catch e As ArgumentOutOfRangeException
            NumericUpDownHeight.Value = NumericUpDownHeight.Maximum
        End Try

        Try
            NumericUpDownWidth.Value = CDec(prop.DesktopWidth)
        Catch e As ArgumentOutOfRangeException
            NumericUpDownWidth.Value = NumericUpDownWidth.Maximum
        End Try

        ' All three radios are set explicitly rather than relying on group exclusivity. Any mode
        ' other than Custom or FitAppWindow, such as RDPAutomatic, selects FitToTabPane.
        If prop.DesktopDisplayMode = RDPProp.Enums.DisplayMode.Custom Then
            RadioButtonCustomSize.Checked = True : RadioButtonFitToAppWindow.Checked = False : RadioButtonFitToTabPane.Checked = False
        ElseIf prop.DesktopDisplayMode = RDPProp.Enums.DisplayMode.FitAppWindow Then
            RadioButtonCustomSize.Checked = False : RadioButtonFitToAppWindow.Checked = True : RadioButtonFitToTabPane.Checked = False
        Else
            RadioButtonCustomSize.Checked = False : RadioButtonFitToAppWindow.Checked = False : RadioButtonFitToTabPane.Checked = True
        End If
        ' Depths are offered only when the active control version supports them: 24-bit needs
        ' _RDPVersion of at least AX2, and 32-bit needs at least AX5. For example, a profile saved
        ' with ThirtyTwoBit but loaded on an older control falls to the final branch and shows
        ' 16-bit. `And` evaluates both sides, which is harmless here because both are plain
        ' comparisons.
        If prop.BitDepth = RDPProp.Enums.RDPColorDepth.EightBit Then
            RadioButton8Bit.Checked = True : RadioButton15Bit.Checked = False : RadioButton16Bit.Checked = False : RadioButton24Bit.Checked = False : RadioButton32Bit.Checked = False
        ElseIf prop.BitDepth = RDPProp.Enums.RDPColorDepth.FifteenBit Then
            RadioButton8Bit.Checked = False : RadioButton15Bit.Checked = True : RadioButton16Bit.Checked = False : RadioButton24Bit.Checked = False : RadioButton32Bit.Checked = False
        ElseIf prop.BitDepth = RDPProp.Enums.RDPColorDepth.TwentyFourBit And _RDPVersion >= RDPProp.Enums.RDPVersionType.AX2 Then
            RadioButton8Bit.Checked = False : RadioButton15Bit.Checked = False : RadioButton16Bit.Checked = False : RadioButton24Bit.Checked = True : RadioButton32Bit.Checked = False
        ElseIf prop.BitDepth = RDPProp.Enums.RDPColorDepth.ThirtyTwoBit And _RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 Then
            RadioButton8Bit.Checked = False : RadioButton15Bit.Checked = False : RadioButton16Bit.Checked = False : RadioButton24Bit.Checked = False : RadioButton32Bit.Checked = True
        Else
            RadioButton8Bit.Checked = False : RadioButton15Bit.Checked = False : RadioButton16Bit.Checked = True : RadioButton24Bit.Checked = False : RadioButton32Bit.Checked = False
        End If
        CheckBoxScaleToFit.Checked = prop.ScaleDesktopToFit
        CheckBoxHideStatusBar.Checked = prop.HideStatusBar
        CheckBoxDisableCompression.Checked = prop.DisableCompression
        CheckBoxRedial.Checked = prop.AutoRedial
        CheckBoxAutoReconnect.Checked = prop.AutoReconnect
        CheckBoxProgramStart.Checked = prop.StartProgramAfterLogon
        TextBoxProgramPath.Text = prop.StartProgramPath
        TextBoxProgramFolder.Text = prop.StartProgramWorkingFolder
        ' Any value other than PlayAtRemote or RedirectToClient selects "do not play", matching
        ' the fallback in GetPropertiesFromConnectToDialog.
        If prop.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.PlayAtRemote Then
            RadioButtonSoundDoNotPlay.Checked = False : RadioButtonSoundBring.Checked = False : RadioButtonSoundLeave.Checked = True
        ElseIf prop.AudioRedirectionMode = RDPProp.Enums.RDPAudioRedirection.RedirectToClient Then
            RadioButtonSoundDoNotPlay.Checked = False : RadioButtonSoundBring.Checked = True : RadioButtonSoundLeave.Checked = False
        Else
            RadioButtonSoundDoNotPlay.Checked = True : RadioButtonSoundBring.Checked = False : RadioButtonSoundLeave.Checked = False
        End If
        ' Only AlwaysRemote checks "send". Every other hook mode shows "leave", which reads back
        ' as OnlyLocal.
        If prop.KeyboardHookMode = RDPProp.Enums.RDPKeyboardHookMode.AlwaysRemote Then
            RadioButtonWindowsKeySend.Checked = True : RadioButtonWindowsKeyLeave.Checked = False
        Else
            RadioButtonWindowsKeySend.Checked = False : RadioButtonWindowsKeyLeave.Checked = True
        End If
        CheckBoxDiskDrives.Checked = prop.ResourceDrives
        CheckBoxDevices.Checked = prop.ResourceDevices
        CheckBoxPrinters.Checked = prop.ResourcePrinters
        CheckBoxSerialPorts.Checked = prop.ResourceSerialPorts
        CheckBoxSmartCards.Checked = prop.ResourceSmartCards
        ' This reference is stored as given and is written back unchanged into the returned
        ' properties by GetPropertiesFromConnectToDialog.
        _selectedRedirectDrives = prop.ResourceDrivesList
        ' A copy: picking devices here must not change the profile handed in.
        _selectedRedirectDevices = New Collections.Specialized.StringCollection
        ' A Nothing device list leaves the new collection empty instead of failing. Cast(Of
        ' String) is needed because StringCollection is not generic.
        If prop.ResourceDevicesList IsNot Nothing Then _selectedRedirectDevices.AddRange(prop.ResourceDevicesList.Cast(Of String).ToArray)
        ' Before AX5 the clipboard box is forced on whatever the profile says, so saving from the
        ' dialog on such a version always stores ResourceClipboard as True.
        If RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 Then
            CheckBoxClipboard.Checked = prop.ResourceClipboard
        Else
            CheckBoxClipboard.Checked = True
        End If
        CheckBoxDesktopBackground.Checked = prop.DisplayDesktopBackground
        CheckBoxShowContents.Checked = prop.DisplayContentsWhileDragging
        CheckBoxMenuWindowAnimations.Checked = prop.DisplayMenuWindowAnimations
        CheckBoxThemes.Checked = prop.DisplayThemes
        CheckBoxCursorShadows.Checked = prop.DisplayCursorShadows
        CheckBoxCursorBlinking.Checked = prop.DisplayCursorBlinking
        CheckBoxCacheBitmaps.Checked = prop.CacheBitmaps
        CheckBoxFontSmoothing.Checked = prop.DisplayFontSmoothing
        CheckBoxDesktopComposition.Checked = prop.DisplayDesktopComposition

        ' standard security type options in RDP4/5/6
        If _RDPVersion >= RDPProp.Enums.RDPVersionType.AX4 Then
            ' Three levels map onto three radios. Require and None have their own radios, and
            ' every other level, including Attempt, selects the TLS-attempt radio.
            If prop.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.Require Then
                RadioButtonSecurityTLSRequried.Checked = True
                RadioButtonSecurityTLSAttempt.Checked = False
                RadioButtonSecurityRDP.Checked = False
            ElseIf prop.AuthenticationLevel = RDPProp.Enums.RDPAuthLevel.None Then
                RadioButtonSecurityTLSRequried.Checked = False
                RadioButtonSecurityTLSAttempt.Checked = False
                RadioButtonSecurityRDP.Checked = True
            Else
                RadioButtonSecurityTLSRequried.Checked = False
                RadioButtonSecurityTLSAttempt.Checked = True
                RadioButtonSecurityRDP.Checked = False
            End If
        Else
            ' Below AX4 only RDP security is shown, regardless of the stored AuthenticationLevel.
            RadioButtonSecurityTLSRequried.Checked = False
            RadioButtonSecurityTLSAttempt.Checked = False
            RadioButtonSecurityRDP.Checked = True
        End If

        ' Terminal Services Gateway options
        CheckBoxUseTSGateway.Checked = prop.TSGatewayEnabled
        ' These checkbox assignments, and the ComboBoxLogonMethod changes below, can raise
        ' CheckBoxes_And_ComboBoxes_TSGateway_Changed. That handler recomputes which gateway
        ' fields are enabled from the newly loaded values.
        CheckBoxAutoDetectTSGateway.Checked = prop.TSGatewayAutoDetect
        TextBoxTSGatewayServer.Text = prop.TSGatewayServer
        CheckBoxBypassTSGateway.Checked = prop.TSGatewayBypassForLocal
        TextBoxGatewayUsername.Text = prop.TSGatewayUsername
        ' Decrypted for display; GetPropertiesFromConnectToDialog stores it again through
        ' SetTSGatewayPassword.
        TextBoxGatewayPassword.Text = prop.GetDecryptedTSGatewayPassword
        TextBoxGatewayDomain.Text = prop.TSGatewayDomain
        ' Index 0 is selected first so that SelectedItem is never Nothing when
        ' GetPropertiesFromConnectToDialog reads it. It also acts as the shown choice for any
        ' method other than NTLM or SmartCard, and when no item's text matches.
        ComboBoxLogonMethod.SelectedIndex = 0
        If prop.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.NTLM Then ' TSGatewayLogonMethod.Password = 0, TSGatewayLogonMethod.NTLM = 1, TSGatewayLogonMethod.SmartCard = 2
            ' Items are found by their text, compared case-insensitively, not by position. The
            ' loop keeps the last matching item if several match.
            For Each it In ComboBoxLogonMethod.Items
                If it.ToString.ToUpper = "NTLM" Then
                    ComboBoxLogonMethod.SelectedItem = it
                End If
            Next
        ElseIf prop.TSGatewayLogonAuthMethod = RDPProp.Enums.TSGatewayLogonMethod.SmartCard Then
            For Each it In ComboBoxLogonMethod.Items
                If it.ToString.ToUpper = "SMART CARD" Then
                    ComboBoxLogonMethod.SelectedItem = it
                End If
            Next
        End If

        ' Experimental RDP6 Options
        CheckBoxEnableNetworkLevelAuthentication.Checked = prop.NetworkLevelAuthentication
    End Sub

    ''' <summary>
    ''' Returns False only for the eleven listed codes and True for every other value, including 0
    ''' and any unknown code. By DisconnectionErrorCodeToString's texts, most of these are user or
    ''' remote disconnects or cancellations, plus some TLS and smart-card conditions. For example, 2
    ''' (remote disconnect) returns False, while 264 (timed out) returns True.
    ''' </summary>
    Private Function IsDisconnectionCodeAnError(ByVal err As Integer) As Boolean
        Select Case err
            Case 1, 2, 3, 263, 266, 522, _
            1033, 1289, 2824, 7943, 50331677
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Blocks redial only for the four listed codes, each of which DisconnectionErrorCodeToString
    ''' describes as a cancellation by the user. Every other code, including 1 and any unknown
    ''' value, permits redial. For example, 7943 returns False and 2308 (network loss) returns True.
    ''' </summary>
    Private Function IsDisconnectionCodeAllowingRedial(ByVal err As Integer) As Boolean
        Select Case err
            Case 263, 1289, 7943, 50331677
                Return False
            Case Else
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Maps a code to a fixed message. Several codes share a message: 262, 518 and 774 all read
    ''' "Out of memory.", and 260 and 1288 both describe a DNS failure. controlErrMsg is used only
    ''' for unknown codes.
    ''' </summary>
    Private Function DisconnectionErrorCodeToString(ByVal err As Integer, Optional ByVal controlErrMsg As String = "") As String
        ' compare the error code to the list of documented disconnect constants
        Select Case err
            Case 0 : Return "No additional information is available."
            Case 1 : Return "Session was disconnected/cancelled by user."
            Case 2 : Return "Session was disconnected remotely by user or computer."
            Case 3 : Return "Session was disconnected by remote computer."
            Case 260 : Return "Unable to resolve remote host name to an IP address (DNS look-up failure)."
            Case 262 : Return "Out of memory."
            Case 263 : Return "Session was disconnected by user because TLS is required or user did not want to proceed after certificate warning."
            Case 264 : Return "Connection timed out."
            Case 266 : Return "Unable to retrieve Smart Card credentials because the Smart Card service is not running."
            Case 516 : Return "Unable to communicate with remote server (possible reasons: not a Microsoft terminal server, wrong RDP port, firewall interference, temporary network problems, RDP version incompatibility, or TLS not supported by the remote server)."
            Case 519 : Return "Unable to authenticate using Network Level Authentication."
            Case 518 : Return "Out of memory."
            Case 520 : Return "Remote server is not available or does not exist."
            Case 522 : Return "Unable to retrieve Smart Card credentials because no smart card reader was detected."
            Case 772 : Return "WinSock ""send"" call failure."
            Case 774 : Return "Out of memory."
            Case 776 : Return "Invalid IP address specified."
            Case 1028 : Return "WinSock ""recv"" call failure."
            Case 1030 : Return "Invalid security data."
            Case 1032 : Return "Internal error."
            Case 1033 : Return "The remote computer requires that TLS authentication be enabled to connect."
            Case 1286 : Return "Invalid encryption method specified."
            Case 1288 : Return "Unable to resolve remote host name to an IP address (DNS look-up failed)."
            Case 1289 : Return "User cancelled connection to server which did not support TLS"
            Case 1540 : Return """GetHostByName"" call failed."
            Case 1542 : Return "Invalid server security data."
            Case 1544 : Return "Internal timer error."
            Case 1796 : Return "Time-out occurred."
            Case 1798 : Return "Failed to unpack server certificate."
            Case 1800 : Return "You are already connected to the console of this computer. A new console session cannot be established."
            Case 2052 : Return "Specified IP address is bad or invalid."
            Case 2056 : Return "Internal security error."
            Case 2308 : Return "Connection was lost due to network problems."
            Case 2310 : Return "Internal security error."
            Case 2312 : Return "Licensing time-out."
            Case 2566 : Return "Internal security error."
            Case 2822 : Return "Encryption error."
            Case 2824 : Return "Session was disconnected by remote computer."
            Case 2825 : Return "The remote computer requires Network Level Authentication (NLA) in order to connect.  To enable NLA in RD Tabs, go to the ""Advanced"" tab in the Remote Desktop Connection Properties."
            Case 3078 : Return "Decryption error."
            Case 7943 : Return "User cancelled Network Level Authentication credentials request."

            ' TS Gateway Specific Errors
            Case 50331654 : Return "The selected Terminal Services Gateway server has a ""subject name mismatch"" certificate error (you may need to use a different name for this server or use the server's FQDN)."
            Case 50331656 : Return "Unable to connect to Terminal Services Gateway server.  The Gateway server name may be invalid."
            Case 50331660 : Return "Unable to connect to Terminal Services Gateway server (possible reasons: not a Microsoft Terminal Services Gateway server, firewall interference, temporary network problems, DNS resolution failure, or incorrectly typed)."
            Case 50331661 : Return "Unable to connect to Terminal Services Gateway server (possible reasons: not a Microsoft Terminal Services Gateway server, firewall interference, temporary network problems, DNS resolution failure, or incorrectly typed)."
            Case 50331677 : Return "User cancelled the connection at the Terminal Services Gateway authentication prompt."

            ' The control's own message is appended with a " - " separator only when it is
            ' non-empty. For example, code 99999 with controlErrMsg "x" yields "Unknown
            ' disconnection code: 99999 - x" followed by the report request, while an empty
            ' controlErrMsg omits the middle part.
            Case Else : Return "Unknown disconnection code: " & err.ToString & CStr(IIf(controlErrMsg <> "", " - " & controlErrMsg, "")) & " - Please report this to the RD Tabs developer."
        End Select
    End Function

    ''' <summary>
    '''   Notifies that the control has been focused or activated
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub FocusToTerminalOrConnectionProperties()
        ' Does nothing itself; the public name exists to let callers outside the class raise
        ' OnControlFocusedOrActivated.
        OnControlFocusedOrActivated()
    End Sub

    ''' <summary>
    '''   Sets the size of the Axcontrol 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetAxControlSize()
        ' During connecting and pre-connecting, as well as once connected, scrolling is switched
        ' off and the terminal is fitted to the panel. Each axis is handled independently: if the
        ' panel is larger than the remote desktop, the terminal takes the desktop size and is
        ' centred; otherwise it fills the panel from 0.
        If _connectionState = RDPProp.Enums.RDPConnectionState.Connected OrElse _connectionState = RDPProp.Enums.RDPConnectionState.Connecting OrElse _isPreConnecting Then
            PanelTerminal.AutoScrollMinSize = New Size(0, 0)
            PanelTerminal.AutoScroll = False
            If PanelTerminal.Width > _desktopSize.Width Then
                AxMsRdpClientTerminal.Width = _desktopSize.Width
                ' For example, a 1000-pixel panel with an 800-pixel desktop gives Width 800 and
                ' Left (1000-800)/2 = 100. `/` yields a Double that is converted on assignment, so
                ' an odd gap such as 201 gives 100.5, which VB's conversion rounds to 100.
                AxMsRdpClientTerminal.Left = (PanelTerminal.Width - _desktopSize.Width) / 2
            Else
                AxMsRdpClientTerminal.Width = PanelTerminal.Width
                AxMsRdpClientTerminal.Left = 0
            End If
            If PanelTerminal.Height > _desktopSize.Height Then
                AxMsRdpClientTerminal.Height = _desktopSize.Height
                AxMsRdpClientTerminal.Top = (PanelTerminal.Height - _desktopSize.Height) / 2
            Else
                AxMsRdpClientTerminal.Height = PanelTerminal.Height
                AxMsRdpClientTerminal.Top = 0
            End If
        Else
            ' With no session in progress, the terminal shrinks to a 10×10 box at the origin
            ' instead of being hidden.
            AxMsRdpClientTerminal.Width = 10
            AxMsRdpClientTerminal.Height = 10
            AxMsRdpClientTerminal.Left = 0
            AxMsRdpClientTerminal.Top = 0
        End If
    End Sub

    ''' <summary>
    ''' The shell items and both program text boxes are enabled only while "start program" is
    ''' checked. This also fires when SetConnectToDialogFromProperties changes the box.
    ''' </summary>
    Private Sub CheckBoxProgramStart_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxProgramStart.CheckedChanged
        For Each i As NorveTec.LightweightControls.MultilabelItem In MultilabelShell.Items
            i.Enabled = CheckBoxProgramStart.Checked
        Next
        TextBoxProgramFolder.Enabled = CheckBoxProgramStart.Checked
        TextBoxProgramPath.Enabled = CheckBoxProgramStart.Checked
    End Sub

    ''' <summary>
    ''' Recomputes all gateway-related enabled states from scratch on any gateway checkbox or
    ''' logon-method change, so the event order does not matter. The server, method, bypass and
    ''' MultilabelAdvanced items need the gateway on and auto-detect off; the credential boxes
    ''' additionally need a non-smart-card method. For example, with the gateway on, auto-detect off
    ''' and "Smart Card" chosen, the server box is enabled but username, password and domain are
    ''' disabled.
    ''' </summary>
    Protected Overridable Sub CheckBoxes_And_ComboBoxes_TSGateway_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAutoDetectTSGateway.CheckedChanged, CheckBoxUseTSGateway.CheckedChanged, CheckBoxBypassTSGateway.CheckedChanged, ComboBoxLogonMethod.SelectedIndexChanged
        Dim smartcardlogon As Boolean = False
        For Each i As NorveTec.LightweightControls.MultilabelItem In MultilabelAdvanced.Items
            i.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked
        Next
        ' SelectedItem can be Nothing while the combo box is being filled, so it is checked before
        ' ToString.
        If ComboBoxLogonMethod.SelectedItem IsNot Nothing AndAlso ComboBoxLogonMethod.SelectedItem.ToString.ToUpper = "SMART CARD" Then smartcardlogon = True
        CheckBoxAutoDetectTSGateway.Enabled = CheckBoxUseTSGateway.Checked
        TextBoxTSGatewayServer.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked
        ComboBoxLogonMethod.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked
        TextBoxGatewayUsername.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked And Not smartcardlogon
        TextBoxGatewayPassword.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked And Not smartcardlogon
        TextBoxGatewayDomain.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked And Not smartcardlogon
        CheckBoxBypassTSGateway.Enabled = CheckBoxUseTSGateway.Checked And Not CheckBoxAutoDetectTSGateway.Checked
    End Sub

    Private Sub CheckBoxDevices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDevices.CheckedChanged
        ' The select button needs both an AX5 or later control and the box checked; on older
        ' versions it stays disabled even when devices are redirected.
        If RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 Then
            ButtonSelectDevices.Enabled = CheckBoxDevices.Checked
        Else
            ButtonSelectDevices.Enabled = False
        End If
    End Sub

    Private Sub CheckBoxDiskDrives_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDiskDrives.CheckedChanged
        ' Same rule as for devices: drive selection is offered only on AX5 or later with the
        ' drives box checked.
        If RDPVersion >= RDPProp.Enums.RDPVersionType.AX5 Then
            ButtonSelectDrives.Enabled = CheckBoxDiskDrives.Checked
        Else
            ButtonSelectDrives.Enabled = False
        End If
    End Sub

    Private Sub ButtonCancelConnection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancelConnection.Click
        ' Acts only while connecting, and _isCancelling makes repeated clicks during the cancel a
        ' no-op.
        If CurrentConnectionState = RDPProp.Enums.RDPConnectionState.Connecting AndAlso Not _isCancelling Then
            ' If _connectionState is still Disconnected, the click arrived during the pre-connect
            ' phase. Clearing _isPreConnecting here also makes SetAxControlSize treat the control
            ' as idle.
            If _connectionState = RDPProp.Enums.RDPConnectionState.Disconnected Then _isPreConnecting = False
            _isCancelling = True
            ConnectingAnimationCancel()
            DoDisconnect()
        End If
    End Sub

    Private Sub ButtonCancelRedial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancelRedial.Click
        ' The timer is stopped first so that no redial attempt fires while the panel is being torn
        ' down.
        TimerRedial.Stop()
        PanelRedialing.Visible = False
        PanelRedialing.Enabled = False
        PanelRedialing.SendToBack()
        ' The reason is recorded before DoFinalDisconnectionProcedures runs. The error icon and
        ' its blink timer are cleared so a user cancel is not shown as an error.
        SetDisconnectReason("Redial cancelled by user", "", False)
        MultilabelConnectTo.Items("Image_ErrorIcon").Visible = False
        TimerErrorBlink.Stop()
        DoFinalDisconnectionProcedures()
    End Sub

End Class
