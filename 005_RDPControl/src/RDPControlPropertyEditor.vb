' Turns the RDP connection control into a settings editor. The constructor hides the live-session
' pieces and relabels Connect and Close as Save and Cancel, and the two button overrides raise
' SaveButtonClicked and CancelButtonClicked instead of connecting or closing. A caller loads
' values with SetProperties, limits which settings may be edited with
' DisableAvailableUIChoicesFromPropertiesMask, and on Save reads them back with GetProperties,
' passing the same original properties and mask. The mask is itself an RDPConnectionProperties
' whose fields act as switches: a True flag, a nonzero port, a non-empty string or an enum other
' than its NotSpecified value marks a setting as editable.
Imports RDPProp
Imports NorveTec

Public Class RDPControlPropertyEditor : Inherits RDPControl

    ''' <summary>
    ''' Passes True and an unspecified RDP version to the base constructor; the rest of the
    ''' constructor only hides, moves and relabels controls.
    ''' </summary>
    Public Sub New()
        MyBase.New(True, RDPProp.Enums.RDPVersionType.RDPVersionNotSpecified)

        Me.PanelCoverAxControl.BackColor = System.Drawing.SystemColors.Control

        ' make the status bar dissapear
        Me.StatusBarRDP.Height = 0
        ' Undocking the bar as well as zeroing its height keeps the hidden bar from reserving
        ' space at the bottom of the docked layout.
        Me.StatusBarRDP.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusBarRDP.SendToBack()
        Me.StatusBarRDP.Visible = False
        Me.StatusBarRDP.Enabled = False


        ' RDPControlPropertyEditor items
        Me.MultilabelConnectTo.Items("Image_ErrorIcon").Visible = False
        Me.MultilabelConnectTo.Items("Rect_OuterBox").Visible = False
        Me.MultilabelConnectTo.Items("Rect_TitleBox").Visible = False
        Me.MultilabelConnectTo.Items("Rect_DisconnectBox").Visible = False
        Me.MultilabelConnectTo.Items("Text_Title").Visible = False
        Me.MultilabelConnectTo.Items("Text_ReasonTitle").Visible = False
        Me.MultilabelConnectTo.Items("Text_ReasonMessage").Visible = False
        ' Sized to hold the tab control, a 4-pixel gap above and below the button row, and the
        ' buttons: with a 300-pixel tab control and 23-pixel buttons this gives 300 + 8 + 23 =
        ' 331.
        Me.MultilabelConnectTo.Height = Me.TabControlConnectTo.Height + 8 + Me.ButtonCloseTab.Height
        Me.PanelTerminal.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.MultilabelConnectTo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MultilabelConnectTo.BorderStyle = BorderStyle.None
        Me.MultilabelConnectTo.Top = 0
        Me.TabControlConnectTo.Top = 0
        ' The tab control now sits at Top 0, so its Bottom equals its height. All three buttons
        ' therefore share one row 4 pixels below it, e.g. from 304 to 327 in the 331-pixel label.
        Me.ButtonImport.Top = Me.TabControlConnectTo.Bottom + 4
        Me.ButtonConnectToConnect.Top = Me.TabControlConnectTo.Bottom + 4

        Me.ButtonCloseTab.Top = Me.TabControlConnectTo.Bottom + 4

        ' Only the captions change here; the click handling behind these buttons is replaced by
        ' the overrides further down.
        Me.ButtonConnectToConnect.Text = "&Save"
        Me.ButtonCloseTab.Text = "&Cancel"


        ' this is a workaround because I import greater than 1024 values sometimes
        Me.NumericUpDownWidth.Maximum = MaxScreenX5
        Me.NumericUpDownHeight.Maximum = MaxScreenY5

        ' The connecting panel is disabled and hidden while the connect-to label is forced visible
        ' and brought to the front, so the settings form is what shows.
        Me.PanelConnecting.Enabled = False
        Me.PanelConnecting.Visible = False

        Me.MultilabelConnectTo.Enabled = True
        Me.MultilabelConnectTo.Visible = True
        Me.MultilabelConnectTo.BringToFront()


    End Sub

    ''' <summary>
    ''' Always returns True, so any check made through this method treats the instance as an editor.
    ''' </summary>
    Protected Overrides Function AmIAPropertyEditor() As Boolean
        Return True
    End Function

    ' we need to override these methods as not to instantiate the property editor
    ' which in turn instantiates it's own property editor... so on and so forth
    Protected Overrides Sub OnControlFocusedOrActivated()
        ' Do Nothing
    End Sub

    ''' <summary>
    ''' Replaces the base Close handling entirely: none of the base method runs, and only
    ''' CancelButtonClicked is raised for the owner to act on.
    ''' </summary>
    Protected Overrides Sub OnCloseTabClicked()
        RaiseEvent CancelButtonClicked(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Likewise replaces the connect action: this method attempts no connection and only raises
    ''' SaveButtonClicked, after which the owner can read the edited values with GetProperties.
    ''' </summary>
    Protected Overrides Sub OnConnectButtonClicked()
        RaiseEvent SaveButtonClicked(Me, System.EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Enables each control only when its mask field is set and never touches the control's value,
    ''' so a disabled setting still shows what was loaded. Dependent controls, such as the size
    ''' boxes, drive picker and program path, combine their parent's Checked and Enabled states.
    ''' They must therefore stay after the parent lines set just above. They also read Checked as it
    ''' stands, so call this after the dialog has been filled.
    ''' </summary>
    Public Sub DisableAvailableUIChoicesFromPropertiesMask(ByVal mask As RDPProp.RDPConnectionProperties)

        ' Connect To tab
        Me.NumericUpDownPort.Enabled = (mask.RDPPort <> 0)
        Me.CheckBoxConnectConsole.Enabled = mask.ConnectToConsole
        ' VB compares a string with Nothing as if Nothing were the empty string, so a mask
        ' ServerName of Nothing or "" disables the box and the info button; any other text enables
        ' them.
        Me.ComboBoxComputer.Enabled = (mask.ServerName <> Nothing)
        Me.ButtonInfo.Enabled = (mask.ServerName <> Nothing)
        Me.TextBoxDisplayName.Enabled = (mask.FavoriteName <> Nothing)
        Me.ButtonSyncNames.Enabled = (mask.FavoriteName <> Nothing)
        Me.TextBoxUsername.Enabled = (mask.UserName <> Nothing)
        ' Passwords are gated by the Boolean PasswordMask, not by a string test like the
        ' neighbouring fields.
        Me.TextBoxPassword.Enabled = mask.PasswordMask
        Me.TextBoxDomain.Enabled = (mask.DomainName <> Nothing)


        ' Window Size
        Me.RadioButtonFitToAppWindow.Enabled = (mask.DesktopDisplayMode <> Enums.DisplayMode.DisplayNotSpecified)
        Me.RadioButtonFitToTabPane.Enabled = (mask.DesktopDisplayMode <> Enums.DisplayMode.DisplayNotSpecified)
        Me.RadioButtonCustomSize.Enabled = (mask.DesktopDisplayMode <> Enums.DisplayMode.DisplayNotSpecified)
        Me.NumericUpDownWidth.Enabled = (Me.RadioButtonCustomSize.Checked And Me.RadioButtonCustomSize.Enabled)
        Me.NumericUpDownHeight.Enabled = (Me.RadioButtonCustomSize.Checked And Me.RadioButtonCustomSize.Enabled)

        ' Window Color Depth
        Me.RadioButton8Bit.Enabled = (mask.BitDepth <> Enums.RDPColorDepth.ColorDepthNotSpecified)
        Me.RadioButton15Bit.Enabled = (mask.BitDepth <> Enums.RDPColorDepth.ColorDepthNotSpecified)
        Me.RadioButton16Bit.Enabled = (mask.BitDepth <> Enums.RDPColorDepth.ColorDepthNotSpecified)
        Me.RadioButton24Bit.Enabled = (mask.BitDepth <> Enums.RDPColorDepth.ColorDepthNotSpecified)
        Me.RadioButton32Bit.Enabled = (mask.BitDepth <> Enums.RDPColorDepth.ColorDepthNotSpecified)

        ' Window Options
        Me.CheckBoxScaleToFit.Enabled = mask.ScaleDesktopToFit
        Me.CheckBoxHideStatusBar.Enabled = mask.HideStatusBar

        ' Sound
        Me.RadioButtonSoundDoNotPlay.Enabled = (mask.AudioRedirectionMode <> Enums.RDPAudioRedirection.AudioRedirectionNotSpecified)
        Me.RadioButtonSoundLeave.Enabled = (mask.AudioRedirectionMode <> Enums.RDPAudioRedirection.AudioRedirectionNotSpecified)
        Me.RadioButtonSoundBring.Enabled = (mask.AudioRedirectionMode <> Enums.RDPAudioRedirection.AudioRedirectionNotSpecified)

        ' Keyboard
        Me.RadioButtonWindowsKeySend.Enabled = (mask.KeyboardHookMode <> Enums.RDPKeyboardHookMode.HookModeNotSpecified)
        Me.RadioButtonWindowsKeyLeave.Enabled = (mask.KeyboardHookMode <> Enums.RDPKeyboardHookMode.HookModeNotSpecified)

        ' Local Resources
        Me.CheckBoxDiskDrives.Enabled = mask.ResourceDrives
        Me.ButtonSelectDrives.Enabled = (Me.CheckBoxDiskDrives.Checked And Me.CheckBoxDiskDrives.Enabled)

        Me.CheckBoxDevices.Enabled = mask.ResourceDevices
        Me.ButtonSelectDevices.Enabled = (Me.CheckBoxDevices.Checked And Me.CheckBoxDevices.Enabled)

        Me.CheckBoxClipboard.Enabled = mask.ResourceClipboard
        Me.CheckBoxPrinters.Enabled = mask.ResourcePrinters
        Me.CheckBoxSerialPorts.Enabled = mask.ResourceSerialPorts
        Me.CheckBoxSmartCards.Enabled = mask.ResourceSmartCards

        ' Program
        Me.CheckBoxProgramStart.Enabled = mask.StartProgramAfterLogon
        Me.TextBoxProgramPath.Enabled = (Me.CheckBoxProgramStart.Checked And Me.CheckBoxProgramStart.Enabled)
        ' Every item of the shell label follows the same rule as the program path, so the whole
        ' start-program group switches as one.
        For Each mi As NorveTec.LightweightControls.MultilabelItem In Me.MultilabelShell.Items
            mi.Enabled = (Me.CheckBoxProgramStart.Checked And Me.CheckBoxProgramStart.Enabled)
        Next
        Me.TextBoxProgramFolder.Enabled = (Me.CheckBoxProgramStart.Checked And Me.CheckBoxProgramStart.Enabled)

        ' Experience
        Me.CheckBoxDesktopBackground.Enabled = mask.DisplayDesktopBackground
        Me.CheckBoxCursorShadows.Enabled = mask.DisplayCursorShadows
        Me.CheckBoxDesktopComposition.Enabled = mask.DisplayDesktopComposition
        Me.CheckBoxMenuWindowAnimations.Enabled = mask.DisplayMenuWindowAnimations
        Me.CheckBoxThemes.Enabled = mask.DisplayThemes
        Me.CheckBoxCursorBlinking.Enabled = mask.DisplayCursorBlinking
        Me.CheckBoxShowContents.Enabled = mask.DisplayContentsWhileDragging
        Me.CheckBoxFontSmoothing.Enabled = mask.DisplayFontSmoothing
        Me.CheckBoxCacheBitmaps.Enabled = mask.CacheBitmaps

        ' Advanced
        Me.CheckBoxAutoReconnect.Enabled = mask.AutoReconnect
        Me.CheckBoxRedial.Enabled = mask.AutoRedial

        ' Security
        Me.GroupBoxSecurity.Enabled = True
        Me.RadioButtonSecurityRDP.Enabled = (mask.AuthenticationLevel <> Enums.RDPAuthLevel.RDPAuthNotSpecified)
        Me.RadioButtonSecurityTLSAttempt.Enabled = (mask.AuthenticationLevel <> Enums.RDPAuthLevel.RDPAuthNotSpecified)
        Me.RadioButtonSecurityTLSRequried.Enabled = (mask.AuthenticationLevel <> Enums.RDPAuthLevel.RDPAuthNotSpecified)

        Me.CheckBoxDisableCompression.Enabled = mask.DisableCompression
        Me.CheckBoxEnableNetworkLevelAuthentication.Enabled = mask.NetworkLevelAuthentication

        ' TS Gateway
        Me.GroupBoxTSGateway.Enabled = True
        Me.CheckBoxUseTSGateway.Enabled = mask.TSGatewayEnabled
        Me.CheckBoxAutoDetectTSGateway.Enabled = mask.TSGatewayAutoDetect
        Me.TextBoxTSGatewayServer.Enabled = (mask.TSGatewayServer <> Nothing)
        Me.ComboBoxLogonMethod.Enabled = (mask.TSGatewayLogonAuthMethod <> Enums.TSGatewayLogonMethod.TSGatewayLogonNotSpecified)
        Me.TextBoxGatewayUsername.Enabled = (mask.TSGatewayUsername <> Nothing)
        Me.TextBoxGatewayPassword.Enabled = mask.TSGatewayPasswordMask
        Me.TextBoxGatewayDomain.Enabled = (mask.TSGatewayDomain <> Nothing)
        Me.CheckBoxBypassTSGateway.Enabled = mask.TSGatewayBypassForLocal

        ' Advanced label items are enabled without consulting the mask.
        For Each mi_advanced As NorveTec.LightweightControls.MultilabelItem In Me.MultilabelAdvanced.Items
            mi_advanced.Enabled = True
        Next

        ' Re-runs the gateway change handler last, after every flag above is set. With
        ' OverrideTSGatewayCheckingBehavior True this call does nothing, so the mask-based gateway
        ' states above stand as set.
        Me.CheckBoxes_And_ComboBoxes_TSGateway_Changed(Me, System.EventArgs.Empty)

    End Sub

    ''' <summary>
    ''' Shows a readable notice in the password box instead of masked characters. Blanking saved
    ''' passwords is decided by the policy check in GetProperties, not by this text.
    ''' </summary>
    Public Sub PasswordSavingIsDisabledNotification()
        Me.TextBoxPassword.UseSystemPasswordChar = False
        Me.TextBoxPassword.PasswordChar = ""
        Me.TextBoxPassword.Text = "Password saving is currently disabled"
    End Sub

    ''' <summary>
    ''' When True, the gateway change handler below skips its base logic, including the call made at
    ''' the end of DisableAvailableUIChoicesFromPropertiesMask; defaults to False.
    ''' </summary>
    Private _overrideTSGatewayCheckingBehavior As Boolean = False
    Public Property OverrideTSGatewayCheckingBehavior() As Boolean
        Get
            Return Me._overrideTSGatewayCheckingBehavior
        End Get
        Set(ByVal value As Boolean)
            Me._overrideTSGatewayCheckingBehavior = value
        End Set
    End Property


    ''' <summary>
    ''' Forwards to the base handler only while the override flag is False; otherwise the event is
    ''' swallowed.
    ''' </summary>
    Protected Overrides Sub CheckBoxes_And_ComboBoxes_TSGateway_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Me._overrideTSGatewayCheckingBehavior = False Then
            MyBase.CheckBoxes_And_ComboBoxes_TSGateway_Changed(sender, e)
        End If

    End Sub

    Protected Overrides Function CheckBoxDrivesAndDevicesEnableOverride() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Fills the dialog from prop through the base helper; call it before the mask method, which
    ''' reads the resulting Checked states.
    ''' </summary>
    Public Sub SetProperties(ByVal prop As RDPProp.RDPConnectionProperties)
        Me.SetConnectToDialogFromProperties(prop)
    End Sub

    ''' <summary>
    ''' Builds the result field by field. newProps starts as what the base dialog reader returns for
    ''' oldp, and each setting then keeps the dialog value only when its mask field is set,
    ''' otherwise falling back to oldp. For example, with mask.RDPPort = 0, a port typed as 3390 is
    ''' dropped and oldp's port is returned. The tests mirror
    ''' DisableAvailableUIChoicesFromPropertiesMask, so pass the same mask to both; otherwise a
    ''' setting that looked editable may be silently reverted.
    ''' </summary>
    Public Function GetProperties(ByVal oldp As RDPProp.RDPConnectionProperties, ByVal mask As RDPProp.RDPConnectionProperties) As RDPProp.RDPConnectionProperties
        Dim newProps As RDPProp.RDPConnectionProperties
        newProps = Me.GetPropertiesFromConnectToDialog(oldp)

        ' Connect To tab
        newProps.RDPPort = IIf(mask.RDPPort <> 0, newProps.RDPPort, oldp.RDPPort)
        newProps.ConnectToConsole = IIf(mask.ConnectToConsole, newProps.ConnectToConsole, oldp.ConnectToConsole)
        newProps.ServerName = IIf(mask.ServerName <> Nothing, newProps.ServerName, oldp.ServerName)
        newProps.FavoriteName = IIf(mask.FavoriteName <> Nothing, newProps.FavoriteName, oldp.FavoriteName)
        newProps.UserName = IIf(mask.UserName <> Nothing, newProps.UserName, oldp.UserName)

        ' Policy wins over the mask: when saving is disabled both passwords are blanked, even
        ' where the mask would keep oldp's. Otherwise each password is read as decrypted text and
        ' passed back through its setter.
        If RemoteDesktopPolicyCheck.DisablePasswordSaving() = True Then
            newProps.SetPassword("")
            newProps.SetTSGatewayPassword("")
        Else
            newProps.SetPassword(IIf(mask.PasswordMask, newProps.GetDecryptedPassword, oldp.GetDecryptedPassword))
            newProps.SetTSGatewayPassword(IIf(mask.TSGatewayPasswordMask, newProps.GetDecryptedTSGatewayPassword, oldp.GetDecryptedTSGatewayPassword))
        End If

        newProps.DomainName = IIf(mask.DomainName <> Nothing, newProps.DomainName, oldp.DomainName)
        newProps.DesktopDisplayMode = IIf(mask.DesktopDisplayMode <> RDPProp.Enums.DisplayMode.DisplayNotSpecified, newProps.DesktopDisplayMode, oldp.DesktopDisplayMode)
        ' Height and width have no mask fields of their own and follow DesktopDisplayMode, so the
        ' display mode and the custom size always change together.
        newProps.DesktopHeight = IIf(mask.DesktopDisplayMode <> RDPProp.Enums.DisplayMode.DisplayNotSpecified, newProps.DesktopHeight, oldp.DesktopHeight)
        newProps.DesktopWidth = IIf(mask.DesktopDisplayMode <> RDPProp.Enums.DisplayMode.DisplayNotSpecified, newProps.DesktopWidth, oldp.DesktopWidth)

        newProps.BitDepth = IIf(mask.BitDepth <> RDPProp.Enums.RDPColorDepth.ColorDepthNotSpecified, newProps.BitDepth, oldp.BitDepth)
        newProps.ScaleDesktopToFit = IIf(mask.ScaleDesktopToFit, newProps.ScaleDesktopToFit, oldp.ScaleDesktopToFit)
        newProps.HideStatusBar = IIf(mask.HideStatusBar, newProps.HideStatusBar, oldp.HideStatusBar)
        newProps.AudioRedirectionMode = IIf(mask.AudioRedirectionMode <> RDPProp.Enums.RDPAudioRedirection.AudioRedirectionNotSpecified, newProps.AudioRedirectionMode, oldp.AudioRedirectionMode)
        newProps.KeyboardHookMode = IIf(mask.KeyboardHookMode <> RDPProp.Enums.RDPKeyboardHookMode.HookModeNotSpecified, newProps.KeyboardHookMode, oldp.KeyboardHookMode)
        newProps.ResourceDrives = IIf(mask.ResourceDrives, newProps.ResourceDrives, oldp.ResourceDrives)
        ' Each list travels with its on/off flag, so drives chosen in the dialog are kept only
        ' when ResourceDrives is editable; devices follow the same pairing.
        newProps.ResourceDrivesList = IIf(mask.ResourceDrives, newProps.ResourceDrivesList, oldp.ResourceDrivesList)
        newProps.ResourceDevices = IIf(mask.ResourceDevices, newProps.ResourceDevices, oldp.ResourceDevices)
        newProps.ResourceDevicesList = IIf(mask.ResourceDevices, newProps.ResourceDevicesList, oldp.ResourceDevicesList)

        newProps.ResourceClipboard = IIf(mask.ResourceClipboard, newProps.ResourceClipboard, oldp.ResourceClipboard)
        newProps.ResourcePrinters = IIf(mask.ResourcePrinters, newProps.ResourcePrinters, oldp.ResourcePrinters)
        newProps.ResourceSerialPorts = IIf(mask.ResourceSerialPorts, newProps.ResourceSerialPorts, oldp.ResourceSerialPorts)
        newProps.ResourceSmartCards = IIf(mask.ResourceSmartCards, newProps.ResourceSmartCards, oldp.ResourceSmartCards)
        newProps.StartProgramAfterLogon = IIf(mask.StartProgramAfterLogon, newProps.StartProgramAfterLogon, oldp.StartProgramAfterLogon)
        ' Path and working folder are gated by the StartProgramAfterLogon flag, matching how the
        ' mask method enables those boxes.
        newProps.StartProgramPath = IIf(mask.StartProgramAfterLogon, newProps.StartProgramPath, oldp.StartProgramPath)
        newProps.StartProgramWorkingFolder = IIf(mask.StartProgramAfterLogon, newProps.StartProgramWorkingFolder, oldp.StartProgramWorkingFolder)
        newProps.DisplayDesktopBackground = IIf(mask.DisplayDesktopBackground, newProps.DisplayDesktopBackground, oldp.DisplayDesktopBackground)
        newProps.DisplayCursorShadows = IIf(mask.DisplayCursorShadows, newProps.DisplayCursorShadows, oldp.DisplayCursorShadows)
        newProps.DisplayDesktopComposition = IIf(mask.DisplayDesktopComposition, newProps.DisplayDesktopComposition, oldp.DisplayDesktopComposition)
        newProps.DisplayMenuWindowAnimations = IIf(mask.DisplayMenuWindowAnimations, newProps.DisplayMenuWindowAnimations, oldp.DisplayMenuWindowAnimations)
        newProps.DisplayThemes = IIf(mask.DisplayThemes, newProps.DisplayThemes, oldp.DisplayThemes)
        newProps.DisplayCursorBlinking = IIf(mask.DisplayCursorBlinking, newProps.DisplayCursorBlinking, oldp.DisplayCursorBlinking)
        newProps.DisplayContentsWhileDragging = IIf(mask.DisplayContentsWhileDragging, newProps.DisplayContentsWhileDragging, oldp.DisplayContentsWhileDragging)
        newProps.DisplayFontSmoothing = IIf(mask.DisplayFontSmoothing, newProps.DisplayFontSmoothing, oldp.DisplayFontSmoothing)
        newProps.CacheBitmaps = IIf(mask.CacheBitmaps, newProps.CacheBitmaps, oldp.CacheBitmaps)
        newProps.AutoReconnect = IIf(mask.AutoReconnect, newProps.AutoReconnect, oldp.AutoReconnect)
        newProps.AutoRedial = IIf(mask.AutoRedial, newProps.AutoRedial, oldp.AutoRedial)
        newProps.AuthenticationLevel = IIf(mask.AuthenticationLevel <> Enums.RDPAuthLevel.RDPAuthNotSpecified, newProps.AuthenticationLevel, oldp.AuthenticationLevel)
        newProps.TSGatewayEnabled = IIf(mask.TSGatewayEnabled, newProps.TSGatewayEnabled, oldp.TSGatewayEnabled)
        newProps.TSGatewayAutoDetect = IIf(mask.TSGatewayAutoDetect, newProps.TSGatewayAutoDetect, oldp.TSGatewayAutoDetect)
        ' Gateway server, username and domain use the string rule, while the gateway password was
        ' already settled in the policy block above.
        newProps.TSGatewayServer = IIf(mask.TSGatewayServer <> Nothing, newProps.TSGatewayServer, oldp.TSGatewayServer)
        newProps.TSGatewayLogonAuthMethod = IIf(mask.TSGatewayLogonAuthMethod <> Enums.TSGatewayLogonMethod.TSGatewayLogonNotSpecified, newProps.TSGatewayLogonAuthMethod, oldp.TSGatewayLogonAuthMethod)
        newProps.TSGatewayUsername = IIf(mask.TSGatewayUsername <> Nothing, newProps.TSGatewayUsername, oldp.TSGatewayUsername)
        newProps.TSGatewayDomain = IIf(mask.TSGatewayDomain <> Nothing, newProps.TSGatewayDomain, oldp.TSGatewayDomain)
        newProps.TSGatewayBypassForLocal = IIf(mask.TSGatewayBypassForLocal, newProps.TSGatewayBypassForLocal, oldp.TSGatewayBypassForLocal)

        newProps.DisableCompression = IIf(mask.DisableCompression, newProps.DisableCompression, oldp.DisableCompression)
        newProps.NetworkLevelAuthentication = IIf(mask.NetworkLevelAuthentication, newProps.NetworkLevelAuthentication, oldp.NetworkLevelAuthentication)


        Return newProps
    End Function

    ''' <summary>
    ''' Raised in place of closing and connecting. Both carry EventArgs.Empty, so handlers read the
    ''' edited values through GetProperties rather than from the arguments.
    ''' </summary>
    Public Event CancelButtonClicked(ByVal sender As Object, ByVal e As EventArgs)
    Public Event SaveButtonClicked(ByVal sender As Object, ByVal e As EventArgs)

End Class
