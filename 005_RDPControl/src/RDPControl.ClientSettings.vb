Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports MSTSCLib
Imports AxMSTSCLib
Imports NorveTec.Protocol
Imports NorveTec.Controls
Imports System.IO
Imports RDPProp
Imports RDPProp.IG
Imports NorveTec.Protocol.RDP

Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl

    Implements IGenericTerminalProtocol
#Region "Private Functions"
    ''' <summary>
    ''' Copies the dialog's settings onto the ActiveX control. With reset the server name is
    ''' cleared and no server or gateway validation runs. Otherwise a blank server or gateway
    ''' name throws after the server has been cleared. The NLA credential rules can throw
    ''' partway through, leaving the earlier settings already applied.
    ''' </summary>
    Private Sub SetAXSettingsFromConnectToDialog(Optional ByVal reset As Boolean = False)

        Dim displayMode As Enums.DisplayMode
        Dim screenWidth, screenHeight, screenDepth As Integer
        ' Collects the performance bits, which are written to PerformanceFlags once after the
        ' version-specific and common experience options have been added.
        Dim performanceFlags As Integer = 0

        ''Set the last used AX settings using the dialog settings
        _lastAXConnectionProperties = Me.GetPropertiesFromConnectToDialog(Nothing)

        'General - Server - Port
        AxMsRdpClientTerminal.AdvancedSettings2.RDPPort = Me.NumericUpDownPort.Value()

        'General - Server - Connect to console
        If Not RDPVersion >= Enums.RDPVersionType.AX6 Then
            ' Earlier versions only expose the console switch. From this version on, the same
            ' checkbox drives ConnectToAdministerServer.
            AxMsRdpClientTerminal.AdvancedSettings2.ConnectToServerConsole = CheckBoxConnectConsole.Checked()
        Else
            AxMsRdpClientTerminal.AdvancedSettings7.ConnectToAdministerServer = CheckBoxConnectConsole.Checked()
        End If

        'General - Logon settings
        AxMsRdpClientTerminal.UserName = Me.TextBoxUsername.Text
        AxMsRdpClientTerminal.Domain = Me.TextBoxDomain.Text
        _password = Me.TextBoxPassword.Text
        ' An empty password resets the stored one instead of assigning an empty string.
        If _password.Length > 0 Then
            AxMsRdpClientTerminal.AdvancedSettings.ClearTextPassword = _password
        Else
            CType(AxMsRdpClientTerminal.GetOcx(), MSTSCLib.IMsTscNonScriptable).ResetPassword()
        End If

        'Display - Size - Width
        'Screen components will be setup in the load of the form
        If Me.RadioButtonCustomSize.Checked Then
            displayMode = Enums.DisplayMode.Custom
            screenWidth = Convert.ToInt32(Me.NumericUpDownWidth.Value)
            screenHeight = Convert.ToInt32(Me.NumericUpDownHeight.Value)
            SetAXScreenSizeSettings(displayMode, screenWidth, screenHeight)
        ElseIf Me.RadioButtonFitToAppWindow.Checked Then
            displayMode = Enums.DisplayMode.FitAppWindow
            ' Only custom size passes a width and height. The other modes pass 0, 0.
            SetAXScreenSizeSettings(displayMode, 0, 0)
        Else
            displayMode = Enums.DisplayMode.RDPAutomatic
            SetAXScreenSizeSettings(displayMode, 0, 0)
        End If

        'Display - Scale to fit
        AxMsRdpClientTerminal.AdvancedSettings2.SmartSizing = CheckBoxScaleToFit.Checked

        'Display - Colors
        If Me.RadioButton8Bit.Checked Then 'do not need to test for at least RDP 2, all versions before were less than 256 colors
            AxMsRdpClientTerminal.ColorDepth = Enums.RDPColorDepth.EightBit
        ElseIf Me.RadioButton15Bit.Checked Then 'do not need to test for at least RDP 2, all versions before were less than 256 colors
            AxMsRdpClientTerminal.ColorDepth = Enums.RDPColorDepth.FifteenBit
        ElseIf Me.RadioButton24Bit.Checked AndAlso _RDPVersion >= Enums.RDPVersionType.AX2 Then
            AxMsRdpClientTerminal.ColorDepth = Enums.RDPColorDepth.TwentyFourBit
        ElseIf Me.RadioButton32Bit.Checked AndAlso _RDPVersion >= Enums.RDPVersionType.AX5 Then
            AxMsRdpClientTerminal.ColorDepth = Enums.RDPColorDepth.ThirtyTwoBit
        Else
            AxMsRdpClientTerminal.ColorDepth = Enums.RDPColorDepth.SixteenBit
        End If

        'Fix autoscroll problems (when scrollbars first appear)
        Me.PanelTerminal.AutoScrollMinSize = New Size(0, 0)
        ' Reset before connecting so scrollbars from a previous size do not remain.
        Me.PanelTerminal.AutoScroll = False

        'Programs - Start program
        If CheckBoxProgramStart.Checked Then
            AxMsRdpClientTerminal.SecuredSettings.StartProgram = Me.TextBoxProgramPath.Text
            AxMsRdpClientTerminal.SecuredSettings.WorkDir = Me.TextBoxProgramFolder.Text
        Else
            ' Cleared explicitly so a start program from a previous connection is not reused.
            AxMsRdpClientTerminal.SecuredSettings.StartProgram = ""
            AxMsRdpClientTerminal.SecuredSettings.WorkDir = ""
        End If

        'Local Resources - Remote Audio
        If Me.RadioButtonSoundDoNotPlay.Checked Then
            AxMsRdpClientTerminal.SecuredSettings2.AudioRedirectionMode = Enums.RDPAudioRedirection.DisableSound
        ElseIf Me.RadioButtonSoundBring.Checked Then
            AxMsRdpClientTerminal.SecuredSettings2.AudioRedirectionMode = Enums.RDPAudioRedirection.RedirectToClient
        ElseIf Me.RadioButtonSoundLeave.Checked Then
            AxMsRdpClientTerminal.SecuredSettings2.AudioRedirectionMode = Enums.RDPAudioRedirection.PlayAtRemote
        End If


        'Local Resources - Keyboard - Windows Key
        'Depends if windows key enabled

        If Me.RadioButtonWindowsKeySend.Checked Then
            AxMsRdpClientTerminal.SecuredSettings2.KeyboardHookMode = Enums.RDPKeyboardHookMode.Remote_FullScreenOnly
        Else
            AxMsRdpClientTerminal.SecuredSettings2.KeyboardHookMode = Enums.RDPKeyboardHookMode.OnlyLocal
        End If

        'Local Resources - Local Devices and Resources - Disk Drives
        'Local Resources - Local Devices and Resources - Printers
        'Local Resources - Local Devices and Resources - Serial Ports
        'Local Resources - Local Devices and Resources - Smart Cards
        AxMsRdpClientTerminal.AdvancedSettings2.RedirectDrives = Me.CheckBoxDiskDrives.Checked
        AxMsRdpClientTerminal.AdvancedSettings2.RedirectPrinters = Me.CheckBoxPrinters.Checked
        AxMsRdpClientTerminal.AdvancedSettings2.RedirectPorts = Me.CheckBoxSerialPorts.Checked
        AxMsRdpClientTerminal.AdvancedSettings2.RedirectSmartCards = Me.CheckBoxSmartCards.Checked

        'Local Resources - Local Devices and Resources - plug and play devices
        'Experience - Remote desktop composition
        'Experience - Font smoothing
        _areDevicesRedirected = False 'Must be set to false here so it can be potentially set to true in the next section of code
        ' Clipboard, NLA, per-drive and per-device redirection, font smoothing and composition
        ' are applied only from RDP5. Below it, _areDevicesRedirected stays False and the
        ' drive and device collections are left as they are.
        If RDPVersion >= Enums.RDPVersionType.AX5 Then

            AxMsRdpClientTerminal.AdvancedSettings6.PublicMode = True

            'Security
            'Negotiate server authentication should be affected by this setting
            If Me.CheckBoxEnableNetworkLevelAuthentication.Checked Then
                ' Credentials must be all blank (single sign on) or include both a username
                ' and a password. These throws happen before CredSSP, drives and the server
                ' are set, so no connection is started with a half-applied configuration.
                If _password.Length <= 0 Then
                    If Me.TextBoxUsername.Text.Length > 0 OrElse Me.TextBoxDomain.Text.Length > 0 Then
                        'If no password is specified along with username or domain, throw an error
                        Throw New Exception("When Network Level Authentication is enabled, the password field cannot be left blank when a username or domain is specified.  If username, password, and domain are all blank, the current logged on user's credentials will attempt to be passed to the remote session (Single Sign On).")
                    End If
                End If

                ' A password with a blank username is rejected, even when the domain is filled
                ' in.
                If _password.Length > 0 AndAlso Me.TextBoxUsername.Text.Length <= 0 Then
                    Throw New Exception("When Network Level Authentication is enabled, the username field cannot be left blank when a password is specified.  If username, password, and domain are all blank, the current logged on user's credentials will attempt to be passed to the remote session (Single Sign On).")
                End If

                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).EnableCredSspSupport = True
            Else
                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).EnableCredSspSupport = False
            End If

            'Local Resources - Clipboard
            AxMsRdpClientTerminal.AdvancedSettings6.RedirectClipboard = Me.CheckBoxClipboard.Checked

            If Me.CheckBoxDiskDrives.Checked Then

                ' Rescanning first makes the collection reflect the drives present now before
                ' it is indexed by position.
                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.RescanDrives(True)

                Dim rdpcontrolDrives As MSTSCLib.IMsRdpDriveCollection
                Dim computerDrives As System.Collections.ObjectModel.ReadOnlyCollection(Of System.IO.DriveInfo)
                Dim computerDrivesAlphabet As New List(Of Char)
                Dim computerDriveIndex, driveLetterIndex As Integer
                Dim driveLetterAsciiLetter As Char
                Dim driveLetter As String
                Dim driveLetterMatch As String
                ' True means index i of the control's drive collection holds the same letter
                ' as index i of the local drive list, so computerDrivesAlphabet(i) can be read
                ' directly in the loop below. It stays True when "*" is selected because the
                ' per-letter lookup is then skipped.
                Dim driveSortOrderMatch As Boolean = True

                'Get the drives for the control
                rdpcontrolDrives = CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection

                'Check if all drives are to be redirected
                If Not _selectedRedirectDrives.Contains("*") Then

                    'Set the drive sort order to be checked
                    computerDrives = My.Computer.FileSystem.Drives

                    'Check if the two collections have variance in counts of drives
                    If computerDrives.Count = rdpcontrolDrives.DriveCount Then
                        'Check if the drive letters of both collections match
                        For computerDriveIndex = 0 To computerDrives.Count - 1
                            ' DriveInfo.Name has the form "C:\", so the colon is at index 1
                            ' and the letter before it gives a match string of "C:".
                            driveLetter = computerDrives(computerDriveIndex).Name.ToUpper
                            driveLetterIndex = driveLetter.LastIndexOf(":"c)
                            'Ensure that the alphabetic letter of the drive can be identified
                            If driveLetterIndex >= 1 Then
                                'Get the drive letter (without the colon)
                                driveLetterAsciiLetter = Char.ToUpper(driveLetter.Chars(driveLetterIndex - 1))
                                driveLetterMatch = driveLetterAsciiLetter & ":"
                                'If the two collections do not match in order, do not use IndexOf to set redirect drives
                                If rdpcontrolDrives.DriveByIndex(CType(computerDriveIndex, UInt32)).Name.ToUpper.Contains(driveLetterMatch) Then
                                    'If the computer drive matches the same index as the rdpcontrol drive, add the ascii letter to the array
                                    computerDrivesAlphabet.Add(driveLetterAsciiLetter)
                                Else
                                    driveSortOrderMatch = False
                                    Exit For
                                End If
                            Else
                                driveSortOrderMatch = False
                                Exit For
                            End If
                        Next
                    Else
                        'If the counts do not match between the two drive collections, the use IndexOf to set redirect drives
                        driveSortOrderMatch = False
                    End If

                End If

                ' Each drive is set one of three ways. "*" redirects every drive. A matching
                ' order uses the letter collected above. Otherwise the letter is parsed from
                ' the control's own drive name. Every drive is given an explicit state, so
                ' nothing from an earlier connection survives.
                For driveCounter As Integer = 0 To CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveCount - 1 'Use the zero based index here and 2 lines below!
                    'Set the drive redirection state for the drive correctly
                    If _selectedRedirectDrives.Contains("*") Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = True
                    ElseIf driveSortOrderMatch Then
                        'If the two collections match, use that for the index letters
                        If _selectedRedirectDrives.ToUpper.Contains(computerDrivesAlphabet(driveCounter)) Then
                            CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = True
                        Else
                            CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = False
                        End If
                    Else
                        'IndexOf approach

                        driveLetter = CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).Name
                        driveLetterAsciiLetter = ""
                        driveLetterIndex = 0

                        ' A name of zero or one character yields no letter, so that drive is
                        ' never redirected.
                        If driveLetter.Length > 1 Then
                            driveLetterIndex = driveLetter.LastIndexOf(":"c)
                            ' A name with no colon, or with the colon first, falls back to its
                            ' first character as the letter.
                            If driveLetterIndex >= 1 Then
                                driveLetterAsciiLetter = Char.ToUpper(driveLetter.Chars(driveLetterIndex - 1))
                            Else
                                driveLetterAsciiLetter = Char.ToUpper(driveLetter.Chars(0))
                            End If

                            ' The selection string is compared in upper case, so "ce" and "CE"
                            ' both redirect C and E.
                            If _selectedRedirectDrives.ToUpper.Contains(driveLetterAsciiLetter) Then
                                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = True
                            Else
                                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = False
                            End If
                        Else
                            CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = False
                        End If
                    End If
                Next


                'Now check if the drive redirection should be dynamic
                If _selectedRedirectDrives.Contains("*") _
                OrElse _selectedRedirectDrives.Contains("%") Then
                    ' "*" (all) or "%" in the selection also redirects drives that are
                    ' attached after the session starts.
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDrives = True
                Else
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDrives = False
                End If
            Else
                'Ensure that every drive has its redirection set to false
                For driveCounter As Integer = 0 To CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveCount - 1 'Use the zero based index here and 2 lines below!
                    'Set the drive redirection state for the drive correctly
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DriveCollection.DriveByIndex(CType(driveCounter, UInt32)).RedirectionState = False
                Next
                'Turn of dynamic disk redirection
                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDrives = False
            End If

            'Local Resources - Local Devices and Resources - Plug and play devices
            If Me.CheckBoxDevices.Checked Then
                ' The device collection can be Nothing, in which case only the dynamic-device
                ' setting below is applied.
                If CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection IsNot Nothing Then
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.RescanDevices(True)
                    For deviceCounter As Integer = 0 To CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceCount - 1
                        ' Each device is cleared before it is tested. A device whose instance
                        ' id matches none of the selected ids ends unredirected. The
                        ' comparison ignores case and surrounding spaces.
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CType(deviceCounter, UInt32)).RedirectionState = False
                        ' An empty selection means every device is redirected.
                        If _selectedRedirectDevices.Count <= 0 Then
                            CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CType(deviceCounter, UInt32)).RedirectionState = True
                            _areDevicesRedirected = True
                        Else
                            For Each deviceInstance As String In _selectedRedirectDevices
                                If CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CType(deviceCounter, UInt32)).DeviceInstanceId.Trim.ToLower = deviceInstance.Trim.ToLower Then
                                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CType(deviceCounter, UInt32)).RedirectionState = True
                                    _areDevicesRedirected = True
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If

                'This is set here to deal with a bug.  
                'Setting it to false disables the dynamic redirection of devices
                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDevices = False

                ' Dynamic device redirection is switched off first and switched back on only
                ' for an empty selection or a "----" entry. Any other selection therefore ends
                ' with it off.
                If Me._selectedRedirectDevices.Count <= 0 Then
                    'If there are no selected devices specified, then simply set that all devices are to be redirected
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDevices = True
                    _areDevicesRedirected = True
                Else
                    'Check if all devices are to be redirected (a string with four dashes '----')
                    For Each device As String In Me._selectedRedirectDevices
                        ' A "----" entry is the dialog's Dynamic row: devices plugged in later.
                        If device = "----" Then
                            CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDevices = True
                            _areDevicesRedirected = True
                            Exit For
                        End If
                    Next
                End If
            Else
                'Ensure that every device has its redirection set to false
                If CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection IsNot Nothing Then
                    For deviceCounter As Integer = 0 To CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceCount - 1
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).DeviceCollection.DeviceByIndex(CType(deviceCounter, UInt32)).RedirectionState = False
                    Next
                End If

                'This is set here to exploit a bug.  
                'Setting it to false disables the dynamic redirection of devices
                CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClientNonScriptable3).RedirectDynamicDevices = False
            End If


            'Experience - Font smoothing
            If CheckBoxFontSmoothing.Checked Then
                ' Font smoothing and composition set a bit when checked, unlike the bits
                ' further down, which are set when a feature is unchecked. They are only
                ' reachable for RDP5 and later. For example, font smoothing on with background
                ' and themes off gives &H80 Or &H1 Or &H8 = &H89.
                performanceFlags = performanceFlags Or &H80 'The official control does not have a flag for Font Smoothing
            End If

            'Experience - Desktop composition
            If CheckBoxDesktopComposition.Checked Then
                performanceFlags = performanceFlags Or &H100 'The official control does not have a flag for desktop composition
            End If

        End If

        'Advanced tab
        'Connect from anywhere
        'The default properties already have been set above corresponding to version
        If Me.RDPVersion >= Enums.RDPVersionType.AX6 Then
            ' When the control reports no gateway support, none of the gateway settings are
            ' touched.
            If AxMsRdpClientTerminal.TransportSettings2.GatewayIsSupported > 0 Then
                If Me.CheckBoxUseTSGateway.Checked() Then
                    If Me.CheckBoxBypassTSGateway.Checked() Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsageMethod = 2 'TSC_PROXY_MODE_DETECT
                    Else
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsageMethod = 1 'TSC_PROXY_MODE_DIRECT
                    End If
                    ' Defaults before the logon method is applied. Sharing 0 keeps the gateway
                    ' credentials separate from the session credentials.
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayCredSharing = 0 'Separate gateway credentials
                    CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayCredsSource = 4 'TSC_PROXY_CRED_TYPE_ANY

                    'If user username blank or both are blank, then use windows logged on user credentials
                    'However, the credentials need to be saved for when AD authentication is changed back to NTLM
                    If Me.TextBoxGatewayUsername.Text.Trim.Length > 0 Then
                        ' Blank gateway fields are not written, so whatever the control
                        ' already holds for them is left in place.
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsername = Me.TextBoxGatewayUsername.Text.Trim()
                    End If

                    'If user password blank or both are blank, then use windows logged on user credentials
                    'However, the credentials need to be saved for when AD authentication is changed back to NTLM
                    If Me.TextBoxGatewayPassword.Text.Length > 0 Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayPassword = Me.TextBoxGatewayPassword.Text
                    End If

                    'If user domain is blank then do not set.  There is some sort of internal check that does not
                    'allow the passing of a blank domain
                    If Me.TextBoxGatewayDomain.Text.Trim.Length > 0 Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayDomain = Me.TextBoxGatewayDomain.Text.Trim()
                    End If

                    ' ComboBoxLogonMethod must have a selected item here. Its text decides the
                    ' credential source and overrides the default of 4 set above.
                    If Me.ComboBoxLogonMethod.SelectedItem.ToString.ToUpper = "NTLM" Then 'Authentication mode is NTLM
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayCredsSource = 0 'TSC_PROXY_CRED_TYPE_USERPASS
                    ElseIf Me.ComboBoxLogonMethod.SelectedItem.ToString.ToUpper = "SMART CARD" Then 'Authentication mode is Smart Card
                        ' Smart card logon blanks the username, password and domain that may
                        ' have been written just above.
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsername = ""
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayPassword = ""
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayDomain = ""
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayCredsSource = 1 'TSC_PROXY_CRED_TYPE_SMARTCARD
                    Else 'Authentication mode is detect automatically
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayCredsSource = 4 'TSC_PROXY_CRED_TYPE_ANY
                    End If


                    If Me.CheckBoxAutoDetectTSGateway.Checked Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayProfileUsageMethod = 0 'TSC_PROXY_PROFILE_MODE_AUTO_DETECT
                    Else
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayProfileUsageMethod = 1 'TSC_PROXY_PROFILE_MODE_MANUAL
                    End If
                Else 'No gateway specified
                    ' Without a gateway, a checked bypass box still selects a detecting mode
                    ' (4) rather than direct (0).
                    If Me.CheckBoxBypassTSGateway.Checked Then
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsageMethod = 4 'TSC_PROXY_MODE_NONE_DETECT
                    Else
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayUsageMethod = 0 'TSC_PROXY_MODE_NONE_DIRECT
                    End If
                End If
            End If
        End If

        'Experience - Desktop background
        'Experience - show contents of window while dragging
        'Experience - menu animation
        'Experience - theme
        If Me.CheckBoxDesktopBackground.Checked = False Then
            ' These bits turn features off, so each is set when its box is cleared.
            performanceFlags = performanceFlags Or &H1
        End If
        If Me.CheckBoxShowContents.Checked = False Then
            performanceFlags = performanceFlags Or &H2
        End If
        If Me.CheckBoxMenuWindowAnimations.Checked = False Then
            performanceFlags = performanceFlags Or &H4
        End If
        If Me.CheckBoxThemes.Checked = False Then
            performanceFlags = performanceFlags Or &H8
        End If

        'Experience - cursor shadow
        'Experience - cursor blink
        If Me.CheckBoxCursorShadows.Checked = False Then
            performanceFlags = performanceFlags Or &H20
        End If
        If Me.CheckBoxCursorBlinking.Checked = False Then
            performanceFlags = performanceFlags Or &H40
        End If
        'Experience - Redirect Bitmap Cache
        AxMsRdpClientTerminal.AdvancedSettings2.BitmapPersistence = CheckBoxCacheBitmaps.Checked()
        'Must come after the font smoothing and desktop composition logic above
        AxMsRdpClientTerminal.AdvancedSettings2.PerformanceFlags = performanceFlags

        AxMsRdpClientTerminal.AdvancedSettings2.EnableAutoReconnect = False
        ' Compression comes from the properties snapshot taken at the start, not from a dialog
        ' control.
        AxMsRdpClientTerminal.AdvancedSettings2.Compress = Not _lastAXConnectionProperties.DisableCompression

        'Security - Authentication level
        'Before RDP 4 (Windows 2000 and below and Windows XP w/o service pack 1), authentication level cannot be modified
        If Me._RDPVersion >= Enums.RDPVersionType.AX4 Then
            ' AttemptTLS and RequireTLS come from their radio buttons. Any other choice means
            ' no server authentication is required.
            If Me.RadioButtonSecurityTLSAttempt.Checked Then
                AxMsRdpClientTerminal.AdvancedSettings4.AuthenticationLevel = Enums.RDPAuthLevel.Attempt
            ElseIf Me.RadioButtonSecurityTLSRequried.Checked Then
                AxMsRdpClientTerminal.AdvancedSettings4.AuthenticationLevel = Enums.RDPAuthLevel.Require
            Else
                AxMsRdpClientTerminal.AdvancedSettings4.AuthenticationLevel = Enums.RDPAuthLevel.None
            End If
        End If


        ' Reset leaves every other setting applied and only clears the server name and menu
        ' state.
        If reset Then
            _lastAXConnectionProperties.ServerName = ""
            AxMsRdpClientTerminal.Server = ""
            Me.ReconnectToolStripMenuItem.Text = "&Reconnect"
            UpdateToolStripAndMenus(True)
        Else

            Try
                ' A blank name is raised so that it shares the catch below. The catch clears
                ' the server, resets the menu and rethrows with a user-facing message,
                ' discarding the original exception.
                If Me.ComboBoxComputer.Text.Trim = "" Then
                    Throw New Exception
                End If
                AxMsRdpClientTerminal.Server = Me.ComboBoxComputer.Text.Trim 'We are forcing reconnection here by changing the server property
                _lastAXConnectionProperties.ServerName = Me.ComboBoxComputer.Text.Trim
            Catch ex As Exception
                AxMsRdpClientTerminal.Server = ""
                _lastAXConnectionProperties.ServerName = ""
                Me.ReconnectToolStripMenuItem.Text = "&Reconnect"
                UpdateToolStripAndMenus(True)
                Throw New Exception("Remote server name or IP address is invalid.")
            End Try

            ' The gateway host is set after the server. An invalid gateway therefore clears
            ' the server just assigned, so the caller never sees a server without a usable
            ' gateway.
            If Me.RDPVersion >= Enums.RDPVersionType.AX6 Then
                If Me.CheckBoxUseTSGateway.Checked() Then
                    Try
                        ' With autodetect the hostname may be blank. The trimmed text is still
                        ' written, so an empty value replaces any earlier one.
                        If Me.CheckBoxAutoDetectTSGateway.Checked Then
                            'Leave the gateway alone - autodetect
                        Else
                            If Me.TextBoxTSGatewayServer.Text.Trim = "" Then
                                Throw New Exception
                            End If
                        End If
                        CType(AxMsRdpClientTerminal.GetOCX(), MSTSCLib.IMsRdpClient6).TransportSettings2.GatewayHostname = Me.TextBoxTSGatewayServer.Text.Trim()
                    Catch ex As Exception
                        AxMsRdpClientTerminal.Server = ""
                        _lastAXConnectionProperties.ServerName = ""
                        Me.ReconnectToolStripMenuItem.Text = "&Reconnect"
                        UpdateToolStripAndMenus(True)
                        Throw New Exception("Terminal Services Gateway server name is invalid.")
                    End Try
                End If

            End If

        End If

    End Sub


#End Region

End Class
