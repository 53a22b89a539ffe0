Partial Public Class RDPControl
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim RectItemOuterBox As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim RectItemTitleBox As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextItemTitle As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim RectDisconnectBox As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextReasonTitle As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim ImageErrorIcon As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextReasonMessage As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelDisplayName As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelComputer As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelUsername As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelPassword As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelDomain As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelRDPPort As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextWidth As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextHeight As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextShellCommandLine As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextShellWorkingDirectory As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelServer As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelLogonMethod As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelUsernameAdvanced As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelPasswordAdvanced As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim TextLabelDomainAdvanced As NorveTec.LightweightControls.MultilabelItem = New NorveTec.LightweightControls.MultilabelItem
        Dim StatusBarItemState As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemTime As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemResolution As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemSecurity As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemShared As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemDisconnect As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemReconnect As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemCamera As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Dim StatusBarItemAddToFav As NorveTec.LightweightControls.StatusBarItem = New NorveTec.LightweightControls.StatusBarItem
        Me.ContextMenuStripMainMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SaveToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ChangeDisplayNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureEntireDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ScreenCaptureRegionOfDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ScaleDesktopToFitPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ReconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CloseTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelTerminal = New System.Windows.Forms.Panel
        Me.PanelCoverAxControl = New System.Windows.Forms.Panel
        Me.MultilabelConnectTo = New NorveTec.LightweightControls.Multilabel
        Me.TabControlConnectTo = New System.Windows.Forms.TabControl
        Me.TabPageLogon = New System.Windows.Forms.TabPage
        Me.CheckBoxRedial = New System.Windows.Forms.CheckBox
        Me.ButtonSyncNames = New System.Windows.Forms.Button
        Me.ButtonInfo = New System.Windows.Forms.Button
        Me.CheckBoxConnectConsole = New System.Windows.Forms.CheckBox
        Me.NumericUpDownPort = New System.Windows.Forms.NumericUpDown
        Me.TextBoxDomain = New System.Windows.Forms.TextBox
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.TextBoxDisplayName = New System.Windows.Forms.TextBox
        Me.TextBoxUsername = New System.Windows.Forms.TextBox
        Me.ComboBoxComputer = New System.Windows.Forms.ComboBox
        Me.MultilabelLogonPage = New NorveTec.LightweightControls.Multilabel
        Me.TabPageDisplay = New System.Windows.Forms.TabPage
        Me.CheckBoxScaleToFit = New System.Windows.Forms.CheckBox
        Me.CheckBoxHideStatusBar = New System.Windows.Forms.CheckBox
        Me.GroupBoxColorDepth = New System.Windows.Forms.GroupBox
        Me.RadioButton32Bit = New System.Windows.Forms.RadioButton
        Me.RadioButton24Bit = New System.Windows.Forms.RadioButton
        Me.RadioButton16Bit = New System.Windows.Forms.RadioButton
        Me.RadioButton15Bit = New System.Windows.Forms.RadioButton
        Me.RadioButton8Bit = New System.Windows.Forms.RadioButton
        Me.GroupBoxScreenSize = New System.Windows.Forms.GroupBox
        Me.NumericUpDownHeight = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownWidth = New System.Windows.Forms.NumericUpDown
        Me.RadioButtonCustomSize = New System.Windows.Forms.RadioButton
        Me.RadioButtonFitToAppWindow = New System.Windows.Forms.RadioButton
        Me.RadioButtonFitToTabPane = New System.Windows.Forms.RadioButton
        Me.MultilabelDisplay = New NorveTec.LightweightControls.Multilabel
        Me.TabPageResources = New System.Windows.Forms.TabPage
        Me.GroupBoxRedirectLocalResources = New System.Windows.Forms.GroupBox
        Me.ButtonSelectDevices = New System.Windows.Forms.Button
        Me.ButtonSelectDrives = New System.Windows.Forms.Button
        Me.CheckBoxDevices = New System.Windows.Forms.CheckBox
        Me.CheckBoxClipboard = New System.Windows.Forms.CheckBox
        Me.CheckBoxSmartCards = New System.Windows.Forms.CheckBox
        Me.CheckBoxSerialPorts = New System.Windows.Forms.CheckBox
        Me.CheckBoxPrinters = New System.Windows.Forms.CheckBox
        Me.CheckBoxDiskDrives = New System.Windows.Forms.CheckBox
        Me.GroupBoxWindowsKeyCombinations = New System.Windows.Forms.GroupBox
        Me.RadioButtonWindowsKeyLeave = New System.Windows.Forms.RadioButton
        Me.RadioButtonWindowsKeySend = New System.Windows.Forms.RadioButton
        Me.GroupBoxRemoteSound = New System.Windows.Forms.GroupBox
        Me.RadioButtonSoundBring = New System.Windows.Forms.RadioButton
        Me.RadioButtonSoundLeave = New System.Windows.Forms.RadioButton
        Me.RadioButtonSoundDoNotPlay = New System.Windows.Forms.RadioButton
        Me.TabPagePrograms = New System.Windows.Forms.TabPage
        Me.TextBoxProgramFolder = New System.Windows.Forms.TextBox
        Me.TextBoxProgramPath = New System.Windows.Forms.TextBox
        Me.CheckBoxProgramStart = New System.Windows.Forms.CheckBox
        Me.MultilabelShell = New NorveTec.LightweightControls.Multilabel
        Me.TabPageExperience = New System.Windows.Forms.TabPage
        Me.GroupBoxAllow = New System.Windows.Forms.GroupBox
        Me.CheckBoxCacheBitmaps = New System.Windows.Forms.CheckBox
        Me.CheckBoxDesktopBackground = New System.Windows.Forms.CheckBox
        Me.CheckBoxFontSmoothing = New System.Windows.Forms.CheckBox
        Me.CheckBoxDesktopComposition = New System.Windows.Forms.CheckBox
        Me.CheckBoxCursorBlinking = New System.Windows.Forms.CheckBox
        Me.CheckBoxShowContents = New System.Windows.Forms.CheckBox
        Me.CheckBoxCursorShadows = New System.Windows.Forms.CheckBox
        Me.CheckBoxThemes = New System.Windows.Forms.CheckBox
        Me.CheckBoxMenuWindowAnimations = New System.Windows.Forms.CheckBox
        Me.CheckBoxDisableCompression = New System.Windows.Forms.CheckBox
        Me.CheckBoxAutoReconnect = New System.Windows.Forms.CheckBox
        Me.TabPageSecurity = New System.Windows.Forms.TabPage
        Me.CheckBoxEnableNetworkLevelAuthentication = New System.Windows.Forms.CheckBox
        Me.GroupBoxTSGateway = New System.Windows.Forms.GroupBox
        Me.ComboBoxLogonMethod = New System.Windows.Forms.ComboBox
        Me.TextBoxGatewayUsername = New System.Windows.Forms.TextBox
        Me.TextBoxGatewayDomain = New System.Windows.Forms.TextBox
        Me.TextBoxGatewayPassword = New System.Windows.Forms.TextBox
        Me.TextBoxTSGatewayServer = New System.Windows.Forms.TextBox
        Me.CheckBoxBypassTSGateway = New System.Windows.Forms.CheckBox
        Me.CheckBoxAutoDetectTSGateway = New System.Windows.Forms.CheckBox
        Me.CheckBoxUseTSGateway = New System.Windows.Forms.CheckBox
        Me.MultilabelAdvanced = New NorveTec.LightweightControls.Multilabel
        Me.GroupBoxSecurity = New System.Windows.Forms.GroupBox
        Me.RadioButtonSecurityRDP = New System.Windows.Forms.RadioButton
        Me.RadioButtonSecurityTLSRequried = New System.Windows.Forms.RadioButton
        Me.RadioButtonSecurityTLSAttempt = New System.Windows.Forms.RadioButton
        Me.ButtonCloseTab = New System.Windows.Forms.Button
        Me.ButtonConnectToConnect = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.PanelDisconnecting = New System.Windows.Forms.Panel
        Me.LabelDisconnecting = New System.Windows.Forms.Label
        Me.PanelConnecting = New System.Windows.Forms.Panel
        Me.ProgressBarConnecting = New System.Windows.Forms.ProgressBar
        Me.LabelConnecting = New System.Windows.Forms.Label
        Me.ButtonCancelConnection = New System.Windows.Forms.Button
        Me.PanelRedialing = New System.Windows.Forms.Panel
        Me.LabelRedialCount = New System.Windows.Forms.Label
        Me.LabelRedialLastResult = New System.Windows.Forms.Label
        Me.ButtonCancelRedial = New System.Windows.Forms.Button
        Me.TimerConnectToAfterInitialize = New System.Windows.Forms.Timer(Me.components)
        Me.TimerStatusStripUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRedial = New System.Windows.Forms.Timer(Me.components)
        Me.TimerErrorBlink = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStripScreenCapture = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusBarRDP = New NorveTec.LightweightControls.StatusBar
        Me.TimerDisconnect = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripMainMenu.SuspendLayout()
        Me.PanelTerminal.SuspendLayout()
        Me.PanelCoverAxControl.SuspendLayout()
        Me.MultilabelConnectTo.SuspendLayout()
        Me.TabControlConnectTo.SuspendLayout()
        Me.TabPageLogon.SuspendLayout()
        CType(Me.NumericUpDownPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDisplay.SuspendLayout()
        Me.GroupBoxColorDepth.SuspendLayout()
        Me.GroupBoxScreenSize.SuspendLayout()
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageResources.SuspendLayout()
        Me.GroupBoxRedirectLocalResources.SuspendLayout()
        Me.GroupBoxWindowsKeyCombinations.SuspendLayout()
        Me.GroupBoxRemoteSound.SuspendLayout()
        Me.TabPagePrograms.SuspendLayout()
        Me.TabPageExperience.SuspendLayout()
        Me.GroupBoxAllow.SuspendLayout()
        Me.TabPageSecurity.SuspendLayout()
        Me.GroupBoxTSGateway.SuspendLayout()
        Me.GroupBoxSecurity.SuspendLayout()
        Me.PanelDisconnecting.SuspendLayout()
        Me.PanelConnecting.SuspendLayout()
        Me.PanelRedialing.SuspendLayout()
        Me.ContextMenuStripScreenCapture.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStripMainMenu
        '
        Me.ContextMenuStripMainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveToFavoritesToolStripMenuItem, Me.ChangeDisplayNameToolStripMenuItem, Me.ScreenCaptureEntireDesktopToolStripMenuItem, Me.ScreenCaptureRegionOfDesktopToolStripMenuItem, Me.ToolStripSeparator2, Me.ScaleDesktopToFitPaneToolStripMenuItem, Me.ToolStripSeparator1, Me.ReconnectToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.CloseTabToolStripMenuItem})
        Me.ContextMenuStripMainMenu.Name = "ContextMenuStripMainMenu"
        Me.ContextMenuStripMainMenu.Size = New System.Drawing.Size(292, 192)
        '
        'SaveToFavoritesToolStripMenuItem
        '
        Me.SaveToFavoritesToolStripMenuItem.Image = My.Resources.Resources.new_add_favorite
        Me.SaveToFavoritesToolStripMenuItem.Name = "SaveToFavoritesToolStripMenuItem"
        Me.SaveToFavoritesToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.SaveToFavoritesToolStripMenuItem.Text = "&Save to Favorites"
        '
        'ChangeDisplayNameToolStripMenuItem
        '
        Me.ChangeDisplayNameToolStripMenuItem.Image = My.Resources.Resources.Rename
        Me.ChangeDisplayNameToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.ChangeDisplayNameToolStripMenuItem.Name = "ChangeDisplayNameToolStripMenuItem"
        Me.ChangeDisplayNameToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.ChangeDisplayNameToolStripMenuItem.Text = "C&hange Display Name"
        '
        'ScreenCaptureEntireDesktopToolStripMenuItem
        '
        Me.ScreenCaptureEntireDesktopToolStripMenuItem.Image = My.Resources.Resources.camera
        Me.ScreenCaptureEntireDesktopToolStripMenuItem.Name = "ScreenCaptureEntireDesktopToolStripMenuItem"
        Me.ScreenCaptureEntireDesktopToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.ScreenCaptureEntireDesktopToolStripMenuItem.Text = "Screen Capture &Entire Desktop"
        '
        'ScreenCaptureRegionOfDesktopToolStripMenuItem
        '
        Me.ScreenCaptureRegionOfDesktopToolStripMenuItem.Image = My.Resources.Resources.camera_region
        Me.ScreenCaptureRegionOfDesktopToolStripMenuItem.Name = "ScreenCaptureRegionOfDesktopToolStripMenuItem"
        Me.ScreenCaptureRegionOfDesktopToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.ScreenCaptureRegionOfDesktopToolStripMenuItem.Text = "Screen Capture Re&gion of Desktop"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(288, 6)
        '
        'ScaleDesktopToFitPaneToolStripMenuItem
        '
        Me.ScaleDesktopToFitPaneToolStripMenuItem.CheckOnClick = True
        Me.ScaleDesktopToFitPaneToolStripMenuItem.Name = "ScaleDesktopToFitPaneToolStripMenuItem"
        Me.ScaleDesktopToFitPaneToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.ScaleDesktopToFitPaneToolStripMenuItem.Text = "Sc&ale Oversized Desktop to Fit in Tab Pane"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(288, 6)
        '
        'ReconnectToolStripMenuItem
        '
        Me.ReconnectToolStripMenuItem.Image = My.Resources.Resources.new_reconnect
        Me.ReconnectToolStripMenuItem.Name = "ReconnectToolStripMenuItem"
        Me.ReconnectToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.ReconnectToolStripMenuItem.Text = "&Reconnect"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Image = My.Resources.Resources._stop
        Me.DisconnectToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.DisconnectToolStripMenuItem.Text = "&Disconnect"
        '
        'CloseTabToolStripMenuItem
        '
        Me.CloseTabToolStripMenuItem.Image = My.Resources.Resources.CloseTab
        Me.CloseTabToolStripMenuItem.Name = "CloseTabToolStripMenuItem"
        Me.CloseTabToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.CloseTabToolStripMenuItem.Text = "&Close Tab"
        '
        'PanelTerminal
        '
        Me.PanelTerminal.AutoScroll = True
        Me.PanelTerminal.BackColor = System.Drawing.SystemColors.Window
        Me.PanelTerminal.Controls.Add(Me.PanelCoverAxControl)
        Me.PanelTerminal.Controls.Add(Me.PanelDisconnecting)
        Me.PanelTerminal.Controls.Add(Me.PanelConnecting)
        Me.PanelTerminal.Controls.Add(Me.PanelRedialing)
        Me.PanelTerminal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTerminal.Location = New System.Drawing.Point(0, 19)
        Me.PanelTerminal.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelTerminal.Name = "PanelTerminal"
        Me.PanelTerminal.Size = New System.Drawing.Size(580, 381)
        Me.PanelTerminal.TabIndex = 1
        '
        'PanelCoverAxControl
        '
        Me.PanelCoverAxControl.BackColor = System.Drawing.SystemColors.Window
        Me.PanelCoverAxControl.Controls.Add(Me.MultilabelConnectTo)
        Me.PanelCoverAxControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelCoverAxControl.Location = New System.Drawing.Point(0, 0)
        Me.PanelCoverAxControl.Name = "PanelCoverAxControl"
        Me.PanelCoverAxControl.Size = New System.Drawing.Size(580, 381)
        Me.PanelCoverAxControl.TabIndex = 0
        '
        'MultilabelConnectTo
        '
        Me.MultilabelConnectTo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.MultilabelConnectTo.Controls.Add(Me.TabControlConnectTo)
        Me.MultilabelConnectTo.Controls.Add(Me.ButtonCloseTab)
        Me.MultilabelConnectTo.Controls.Add(Me.ButtonConnectToConnect)
        Me.MultilabelConnectTo.Controls.Add(Me.ButtonImport)
        RectItemOuterBox.Align = System.Drawing.ContentAlignment.TopLeft
        RectItemOuterBox.BackColor = System.Drawing.SystemColors.Control
        RectItemOuterBox.DisabledTextColor = System.Drawing.Color.Black
        RectItemOuterBox.Enabled = True
        RectItemOuterBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        RectItemOuterBox.ForeColor = System.Drawing.Color.Black
        RectItemOuterBox.Image = Nothing
        RectItemOuterBox.Location = New System.Drawing.Point(0, 0)
        RectItemOuterBox.Name = "Rect_OuterBox"
        RectItemOuterBox.Size = New System.Drawing.Size(379, 355)
        RectItemOuterBox.Text = ""
        RectItemOuterBox.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Rectangle
        RectItemOuterBox.Visible = True
        RectItemTitleBox.Align = System.Drawing.ContentAlignment.TopLeft
        RectItemTitleBox.BackColor = System.Drawing.Color.LightGray
        RectItemTitleBox.DisabledTextColor = System.Drawing.Color.Black
        RectItemTitleBox.Enabled = True
        RectItemTitleBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        RectItemTitleBox.ForeColor = System.Drawing.Color.Black
        RectItemTitleBox.Image = Nothing
        RectItemTitleBox.Location = New System.Drawing.Point(0, 0)
        RectItemTitleBox.Name = "Rect_TitleBox"
        RectItemTitleBox.Size = New System.Drawing.Size(379, 18)
        RectItemTitleBox.Text = ""
        RectItemTitleBox.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Rectangle
        RectItemTitleBox.Visible = True
        TextItemTitle.Align = System.Drawing.ContentAlignment.MiddleCenter
        TextItemTitle.BackColor = System.Drawing.Color.Transparent
        TextItemTitle.DisabledTextColor = System.Drawing.Color.Black
        TextItemTitle.Enabled = True
        TextItemTitle.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold)
        TextItemTitle.ForeColor = System.Drawing.Color.Black
        TextItemTitle.Image = Nothing
        TextItemTitle.Location = New System.Drawing.Point(0, 0)
        TextItemTitle.Name = "Text_Title"
        TextItemTitle.Size = New System.Drawing.Size(379, 19)
        TextItemTitle.Text = "Remote Desktop Connection Properties"
        TextItemTitle.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextItemTitle.Visible = True
        RectDisconnectBox.Align = System.Drawing.ContentAlignment.TopLeft
        RectDisconnectBox.BackColor = System.Drawing.Color.WhiteSmoke
        RectDisconnectBox.DisabledTextColor = System.Drawing.Color.Black
        RectDisconnectBox.Enabled = True
        RectDisconnectBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        RectDisconnectBox.ForeColor = System.Drawing.Color.Black
        RectDisconnectBox.Image = Nothing
        RectDisconnectBox.Location = New System.Drawing.Point(4, 22)
        RectDisconnectBox.Name = "Rect_DisconnectBox"
        RectDisconnectBox.Size = New System.Drawing.Size(371, 80)
        RectDisconnectBox.Text = ""
        RectDisconnectBox.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Rectangle
        RectDisconnectBox.Visible = True
        TextReasonTitle.Align = System.Drawing.ContentAlignment.MiddleCenter
        TextReasonTitle.BackColor = System.Drawing.Color.Transparent
        TextReasonTitle.DisabledTextColor = System.Drawing.Color.Black
        TextReasonTitle.Enabled = True
        TextReasonTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        TextReasonTitle.ForeColor = System.Drawing.Color.Black
        TextReasonTitle.Image = Nothing
        TextReasonTitle.Location = New System.Drawing.Point(8, 22)
        TextReasonTitle.Name = "Text_ReasonTitle"
        TextReasonTitle.Size = New System.Drawing.Size(367, 20)
        TextReasonTitle.Text = "New Connection"
        TextReasonTitle.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextReasonTitle.Visible = True
        ImageErrorIcon.Align = System.Drawing.ContentAlignment.TopLeft
        ImageErrorIcon.BackColor = System.Drawing.Color.Transparent
        ImageErrorIcon.DisabledTextColor = System.Drawing.Color.Black
        ImageErrorIcon.Enabled = True
        ImageErrorIcon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        ImageErrorIcon.ForeColor = System.Drawing.Color.Black
        ImageErrorIcon.Image = My.Resources.Resources.explorer_exe_Ico66_ico_Ico1
        ImageErrorIcon.Location = New System.Drawing.Point(7, 25)
        ImageErrorIcon.Name = "Image_ErrorIcon"
        ImageErrorIcon.Size = New System.Drawing.Size(16, 16)
        ImageErrorIcon.Text = ""
        ImageErrorIcon.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Image
        ImageErrorIcon.Visible = False
        TextReasonMessage.Align = System.Drawing.ContentAlignment.TopCenter
        TextReasonMessage.BackColor = System.Drawing.Color.Transparent
        TextReasonMessage.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextReasonMessage.Enabled = True
        TextReasonMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextReasonMessage.ForeColor = System.Drawing.SystemColors.WindowText
        TextReasonMessage.Image = Nothing
        TextReasonMessage.Location = New System.Drawing.Point(8, 46)
        TextReasonMessage.Name = "Text_ReasonMessage"
        TextReasonMessage.Size = New System.Drawing.Size(367, 56)
        TextReasonMessage.Text = "This tab has not yet connected to a remote computer."
        TextReasonMessage.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextReasonMessage.Visible = True
        Me.MultilabelConnectTo.Items.Add(RectItemOuterBox)
        Me.MultilabelConnectTo.Items.Add(RectItemTitleBox)
        Me.MultilabelConnectTo.Items.Add(TextItemTitle)
        Me.MultilabelConnectTo.Items.Add(RectDisconnectBox)
        Me.MultilabelConnectTo.Items.Add(TextReasonTitle)
        Me.MultilabelConnectTo.Items.Add(ImageErrorIcon)
        Me.MultilabelConnectTo.Items.Add(TextReasonMessage)
        Me.MultilabelConnectTo.Location = New System.Drawing.Point(100, 12)
        Me.MultilabelConnectTo.Name = "MultilabelConnectTo"
        Me.MultilabelConnectTo.Size = New System.Drawing.Size(380, 356)
        Me.MultilabelConnectTo.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.MultilabelConnectTo.TabIndex = 0
        Me.MultilabelConnectTo.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'TabControlConnectTo
        '
        Me.TabControlConnectTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlConnectTo.Controls.Add(Me.TabPageLogon)
        Me.TabControlConnectTo.Controls.Add(Me.TabPageDisplay)
        Me.TabControlConnectTo.Controls.Add(Me.TabPageResources)
        Me.TabControlConnectTo.Controls.Add(Me.TabPagePrograms)
        Me.TabControlConnectTo.Controls.Add(Me.TabPageExperience)
        Me.TabControlConnectTo.Controls.Add(Me.TabPageSecurity)
        Me.TabControlConnectTo.Location = New System.Drawing.Point(4, 106)
        Me.TabControlConnectTo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TabControlConnectTo.Name = "TabControlConnectTo"
        Me.TabControlConnectTo.SelectedIndex = 0
        Me.TabControlConnectTo.Size = New System.Drawing.Size(372, 218)
        Me.TabControlConnectTo.TabIndex = 0
        '
        'TabPageLogon
        '
        Me.TabPageLogon.Controls.Add(Me.CheckBoxRedial)
        Me.TabPageLogon.Controls.Add(Me.ButtonSyncNames)
        Me.TabPageLogon.Controls.Add(Me.ButtonInfo)
        Me.TabPageLogon.Controls.Add(Me.CheckBoxConnectConsole)
        Me.TabPageLogon.Controls.Add(Me.NumericUpDownPort)
        Me.TabPageLogon.Controls.Add(Me.TextBoxDomain)
        Me.TabPageLogon.Controls.Add(Me.TextBoxPassword)
        Me.TabPageLogon.Controls.Add(Me.TextBoxDisplayName)
        Me.TabPageLogon.Controls.Add(Me.TextBoxUsername)
        Me.TabPageLogon.Controls.Add(Me.ComboBoxComputer)
        Me.TabPageLogon.Controls.Add(Me.MultilabelLogonPage)
        Me.TabPageLogon.Location = New System.Drawing.Point(4, 22)
        Me.TabPageLogon.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.TabPageLogon.Name = "TabPageLogon"
        Me.TabPageLogon.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLogon.Size = New System.Drawing.Size(364, 192)
        Me.TabPageLogon.TabIndex = 0
        Me.TabPageLogon.Text = "Logon"
        Me.TabPageLogon.UseVisualStyleBackColor = True
        '
        'CheckBoxRedial
        '
        Me.CheckBoxRedial.AutoSize = True
        Me.CheckBoxRedial.Location = New System.Drawing.Point(192, 162)
        Me.CheckBoxRedial.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxRedial.Name = "CheckBoxRedial"
        Me.CheckBoxRedial.Size = New System.Drawing.Size(158, 17)
        Me.CheckBoxRedial.TabIndex = 14
        Me.CheckBoxRedial.Text = "Redial on connection failure"
        Me.CheckBoxRedial.UseVisualStyleBackColor = True
        '
        'ButtonSyncNames
        '
        Me.ButtonSyncNames.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSyncNames.Location = New System.Drawing.Point(319, 6)
        Me.ButtonSyncNames.Name = "ButtonSyncNames"
        Me.ButtonSyncNames.Size = New System.Drawing.Size(38, 20)
        Me.ButtonSyncNames.TabIndex = 2
        Me.ButtonSyncNames.Text = "&Sync"
        Me.ToolTipMain.SetToolTip(Me.ButtonSyncNames, "Copy the contents of ""Computer"" into ""Display Name""")
        Me.ButtonSyncNames.UseVisualStyleBackColor = True
        '
        'ButtonInfo
        '
        Me.ButtonInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonInfo.Location = New System.Drawing.Point(319, 32)
        Me.ButtonInfo.Name = "ButtonInfo"
        Me.ButtonInfo.Size = New System.Drawing.Size(38, 21)
        Me.ButtonInfo.TabIndex = 4
        Me.ButtonInfo.Text = "I&nfo"
        Me.ToolTipMain.SetToolTip(Me.ButtonInfo, "Remote Computer Information")
        Me.ButtonInfo.UseVisualStyleBackColor = True
        '
        'CheckBoxConnectConsole
        '
        Me.CheckBoxConnectConsole.AutoSize = True
        Me.CheckBoxConnectConsole.Location = New System.Drawing.Point(192, 140)
        Me.CheckBoxConnectConsole.Name = "CheckBoxConnectConsole"
        Me.CheckBoxConnectConsole.Size = New System.Drawing.Size(162, 17)
        Me.CheckBoxConnectConsole.TabIndex = 13
        Me.CheckBoxConnectConsole.Text = "Use console / admin session"
        Me.CheckBoxConnectConsole.UseVisualStyleBackColor = True
        '
        'NumericUpDownPort
        '
        Me.NumericUpDownPort.Location = New System.Drawing.Point(80, 138)
        Me.NumericUpDownPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDownPort.Name = "NumericUpDownPort"
        Me.NumericUpDownPort.Size = New System.Drawing.Size(91, 20)
        Me.NumericUpDownPort.TabIndex = 12
        Me.NumericUpDownPort.Value = New Decimal(New Integer() {3389, 0, 0, 0})
        '
        'TextBoxDomain
        '
        Me.TextBoxDomain.Location = New System.Drawing.Point(80, 111)
        Me.TextBoxDomain.MaxLength = 16
        Me.TextBoxDomain.Name = "TextBoxDomain"
        Me.TextBoxDomain.Size = New System.Drawing.Size(277, 20)
        Me.TextBoxDomain.TabIndex = 10
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(80, 85)
        Me.TextBoxPassword.MaxLength = 126
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(277, 20)
        Me.TextBoxPassword.TabIndex = 8
        Me.TextBoxPassword.UseSystemPasswordChar = True
        '
        'TextBoxDisplayName
        '
        Me.TextBoxDisplayName.Location = New System.Drawing.Point(80, 6)
        Me.TextBoxDisplayName.MaxLength = 126
        Me.TextBoxDisplayName.Name = "TextBoxDisplayName"
        Me.TextBoxDisplayName.Size = New System.Drawing.Size(233, 20)
        Me.TextBoxDisplayName.TabIndex = 0
        '
        'TextBoxUsername
        '
        Me.TextBoxUsername.Location = New System.Drawing.Point(80, 59)
        Me.TextBoxUsername.MaxLength = 126
        Me.TextBoxUsername.Name = "TextBoxUsername"
        Me.TextBoxUsername.Size = New System.Drawing.Size(277, 20)
        Me.TextBoxUsername.TabIndex = 6
        '
        'ComboBoxComputer
        '
        Me.ComboBoxComputer.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.ComboBoxComputer.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ComboBoxComputer.FormattingEnabled = True
        Me.ComboBoxComputer.Location = New System.Drawing.Point(80, 32)
        Me.ComboBoxComputer.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.ComboBoxComputer.MaxLength = 256
        Me.ComboBoxComputer.Name = "ComboBoxComputer"
        Me.ComboBoxComputer.Size = New System.Drawing.Size(233, 21)
        Me.ComboBoxComputer.TabIndex = 3
        '
        'MultilabelLogonPage
        '
        TextLabelDisplayName.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelDisplayName.BackColor = System.Drawing.Color.Transparent
        TextLabelDisplayName.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelDisplayName.Enabled = True
        TextLabelDisplayName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelDisplayName.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelDisplayName.Image = Nothing
        TextLabelDisplayName.Location = New System.Drawing.Point(6, 9)
        TextLabelDisplayName.Name = ""
        TextLabelDisplayName.Size = New System.Drawing.Size(78, 20)
        TextLabelDisplayName.Text = "Display Name:"
        TextLabelDisplayName.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelDisplayName.Visible = True
        TextLabelComputer.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelComputer.BackColor = System.Drawing.Color.Transparent
        TextLabelComputer.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelComputer.Enabled = True
        TextLabelComputer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelComputer.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelComputer.Image = Nothing
        TextLabelComputer.Location = New System.Drawing.Point(6, 35)
        TextLabelComputer.Name = ""
        TextLabelComputer.Size = New System.Drawing.Size(78, 20)
        TextLabelComputer.Text = "Computer:"
        TextLabelComputer.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelComputer.Visible = True
        TextLabelUsername.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelUsername.BackColor = System.Drawing.Color.Transparent
        TextLabelUsername.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelUsername.Enabled = True
        TextLabelUsername.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelUsername.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelUsername.Image = Nothing
        TextLabelUsername.Location = New System.Drawing.Point(6, 62)
        TextLabelUsername.Name = ""
        TextLabelUsername.Size = New System.Drawing.Size(78, 20)
        TextLabelUsername.Text = "Username:"
        TextLabelUsername.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelUsername.Visible = True
        TextLabelPassword.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelPassword.BackColor = System.Drawing.Color.Transparent
        TextLabelPassword.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelPassword.Enabled = True
        TextLabelPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelPassword.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelPassword.Image = Nothing
        TextLabelPassword.Location = New System.Drawing.Point(6, 88)
        TextLabelPassword.Name = ""
        TextLabelPassword.Size = New System.Drawing.Size(78, 20)
        TextLabelPassword.Text = "Password:"
        TextLabelPassword.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelPassword.Visible = True
        TextLabelDomain.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelDomain.BackColor = System.Drawing.Color.Transparent
        TextLabelDomain.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelDomain.Enabled = True
        TextLabelDomain.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelDomain.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelDomain.Image = Nothing
        TextLabelDomain.Location = New System.Drawing.Point(6, 114)
        TextLabelDomain.Name = ""
        TextLabelDomain.Size = New System.Drawing.Size(78, 20)
        TextLabelDomain.Text = "Domain:"
        TextLabelDomain.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelDomain.Visible = True
        TextLabelRDPPort.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelRDPPort.BackColor = System.Drawing.Color.Transparent
        TextLabelRDPPort.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelRDPPort.Enabled = True
        TextLabelRDPPort.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelRDPPort.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelRDPPort.Image = Nothing
        TextLabelRDPPort.Location = New System.Drawing.Point(6, 140)
        TextLabelRDPPort.Name = ""
        TextLabelRDPPort.Size = New System.Drawing.Size(78, 20)
        TextLabelRDPPort.Text = "RDP Port:"
        TextLabelRDPPort.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelRDPPort.Visible = True
        Me.MultilabelLogonPage.Items.Add(TextLabelDisplayName)
        Me.MultilabelLogonPage.Items.Add(TextLabelComputer)
        Me.MultilabelLogonPage.Items.Add(TextLabelUsername)
        Me.MultilabelLogonPage.Items.Add(TextLabelPassword)
        Me.MultilabelLogonPage.Items.Add(TextLabelDomain)
        Me.MultilabelLogonPage.Items.Add(TextLabelRDPPort)
        Me.MultilabelLogonPage.Location = New System.Drawing.Point(0, 0)
        Me.MultilabelLogonPage.Name = "MultilabelLogonPage"
        Me.MultilabelLogonPage.Size = New System.Drawing.Size(78, 179)
        Me.MultilabelLogonPage.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.MultilabelLogonPage.TabIndex = 1
        Me.MultilabelLogonPage.TabStop = False
        Me.MultilabelLogonPage.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'TabPageDisplay
        '
        Me.TabPageDisplay.Controls.Add(Me.CheckBoxScaleToFit)
        Me.TabPageDisplay.Controls.Add(Me.CheckBoxHideStatusBar)
        Me.TabPageDisplay.Controls.Add(Me.GroupBoxColorDepth)
        Me.TabPageDisplay.Controls.Add(Me.GroupBoxScreenSize)
        Me.TabPageDisplay.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDisplay.Name = "TabPageDisplay"
        Me.TabPageDisplay.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDisplay.Size = New System.Drawing.Size(364, 192)
        Me.TabPageDisplay.TabIndex = 1
        Me.TabPageDisplay.Text = "Display"
        Me.TabPageDisplay.UseVisualStyleBackColor = True
        '
        'CheckBoxScaleToFit
        '
        Me.CheckBoxScaleToFit.AutoSize = True
        Me.CheckBoxScaleToFit.Location = New System.Drawing.Point(3, 151)
        Me.CheckBoxScaleToFit.Name = "CheckBoxScaleToFit"
        Me.CheckBoxScaleToFit.Size = New System.Drawing.Size(353, 17)
        Me.CheckBoxScaleToFit.TabIndex = 2
        Me.CheckBoxScaleToFit.Text = "Scale down oversized desktop to always fit in tab pane (no scrollbars)"
        Me.CheckBoxScaleToFit.UseVisualStyleBackColor = True
        '
        'CheckBoxHideStatusBar
        '
        Me.CheckBoxHideStatusBar.AutoSize = True
        Me.CheckBoxHideStatusBar.Location = New System.Drawing.Point(3, 173)
        Me.CheckBoxHideStatusBar.Name = "CheckBoxHideStatusBar"
        Me.CheckBoxHideStatusBar.Size = New System.Drawing.Size(178, 17)
        Me.CheckBoxHideStatusBar.TabIndex = 3
        Me.CheckBoxHideStatusBar.Text = "Hide status bar while connected"
        Me.CheckBoxHideStatusBar.UseVisualStyleBackColor = True
        '
        'GroupBoxColorDepth
        '
        Me.GroupBoxColorDepth.Controls.Add(Me.RadioButton32Bit)
        Me.GroupBoxColorDepth.Controls.Add(Me.RadioButton24Bit)
        Me.GroupBoxColorDepth.Controls.Add(Me.RadioButton16Bit)
        Me.GroupBoxColorDepth.Controls.Add(Me.RadioButton15Bit)
        Me.GroupBoxColorDepth.Controls.Add(Me.RadioButton8Bit)
        Me.GroupBoxColorDepth.Location = New System.Drawing.Point(184, 3)
        Me.GroupBoxColorDepth.Name = "GroupBoxColorDepth"
        Me.GroupBoxColorDepth.Size = New System.Drawing.Size(173, 142)
        Me.GroupBoxColorDepth.TabIndex = 1
        Me.GroupBoxColorDepth.TabStop = False
        Me.GroupBoxColorDepth.Text = "Color Depth"
        '
        'RadioButton32Bit
        '
        Me.RadioButton32Bit.AutoSize = True
        Me.RadioButton32Bit.Enabled = False
        Me.RadioButton32Bit.Location = New System.Drawing.Point(9, 109)
        Me.RadioButton32Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton32Bit.Name = "RadioButton32Bit"
        Me.RadioButton32Bit.Size = New System.Drawing.Size(135, 17)
        Me.RadioButton32Bit.TabIndex = 4
        Me.RadioButton32Bit.Text = "32 bit (4.3 billion colors)"
        Me.RadioButton32Bit.UseVisualStyleBackColor = True
        '
        'RadioButton24Bit
        '
        Me.RadioButton24Bit.AutoSize = True
        Me.RadioButton24Bit.Checked = True
        Me.RadioButton24Bit.Enabled = False
        Me.RadioButton24Bit.Location = New System.Drawing.Point(9, 86)
        Me.RadioButton24Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton24Bit.Name = "RadioButton24Bit"
        Me.RadioButton24Bit.Size = New System.Drawing.Size(143, 17)
        Me.RadioButton24Bit.TabIndex = 3
        Me.RadioButton24Bit.TabStop = True
        Me.RadioButton24Bit.Text = "24 bit (16.8 million colors)"
        Me.RadioButton24Bit.UseVisualStyleBackColor = True
        '
        'RadioButton16Bit
        '
        Me.RadioButton16Bit.AutoSize = True
        Me.RadioButton16Bit.Location = New System.Drawing.Point(9, 63)
        Me.RadioButton16Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton16Bit.Name = "RadioButton16Bit"
        Me.RadioButton16Bit.Size = New System.Drawing.Size(124, 17)
        Me.RadioButton16Bit.TabIndex = 2
        Me.RadioButton16Bit.Text = "16 bit (65,536 colors)"
        Me.RadioButton16Bit.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.RadioButton16Bit.UseVisualStyleBackColor = True
        '
        'RadioButton15Bit
        '
        Me.RadioButton15Bit.AutoSize = True
        Me.RadioButton15Bit.Location = New System.Drawing.Point(9, 42)
        Me.RadioButton15Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton15Bit.Name = "RadioButton15Bit"
        Me.RadioButton15Bit.Size = New System.Drawing.Size(124, 17)
        Me.RadioButton15Bit.TabIndex = 1
        Me.RadioButton15Bit.Text = "15 bit (32,768 colors)"
        Me.RadioButton15Bit.UseVisualStyleBackColor = True
        '
        'RadioButton8Bit
        '
        Me.RadioButton8Bit.AutoSize = True
        Me.RadioButton8Bit.Location = New System.Drawing.Point(9, 19)
        Me.RadioButton8Bit.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButton8Bit.Name = "RadioButton8Bit"
        Me.RadioButton8Bit.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton8Bit.TabIndex = 0
        Me.RadioButton8Bit.Text = "8 bit (256 colors)"
        Me.RadioButton8Bit.UseVisualStyleBackColor = True
        '
        'GroupBoxScreenSize
        '
        Me.GroupBoxScreenSize.Controls.Add(Me.NumericUpDownHeight)
        Me.GroupBoxScreenSize.Controls.Add(Me.NumericUpDownWidth)
        Me.GroupBoxScreenSize.Controls.Add(Me.RadioButtonCustomSize)
        Me.GroupBoxScreenSize.Controls.Add(Me.RadioButtonFitToAppWindow)
        Me.GroupBoxScreenSize.Controls.Add(Me.RadioButtonFitToTabPane)
        Me.GroupBoxScreenSize.Controls.Add(Me.MultilabelDisplay)
        Me.GroupBoxScreenSize.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxScreenSize.Name = "GroupBoxScreenSize"
        Me.GroupBoxScreenSize.Size = New System.Drawing.Size(175, 142)
        Me.GroupBoxScreenSize.TabIndex = 0
        Me.GroupBoxScreenSize.TabStop = False
        Me.GroupBoxScreenSize.Text = "Screen Size"
        '
        'NumericUpDownHeight
        '
        Me.NumericUpDownHeight.Enabled = False
        Me.NumericUpDownHeight.Location = New System.Drawing.Point(27, 114)
        Me.NumericUpDownHeight.Maximum = New Decimal(New Integer() {MaxScreenY4, 0, 0, 0})
        Me.NumericUpDownHeight.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownHeight.Name = "NumericUpDownHeight"
        Me.NumericUpDownHeight.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDownHeight.TabIndex = 5
        Me.NumericUpDownHeight.Value = New Decimal(New Integer() {768, 0, 0, 0})
        '
        'NumericUpDownWidth
        '
        Me.NumericUpDownWidth.Enabled = False
        Me.NumericUpDownWidth.Location = New System.Drawing.Point(27, 88)
        Me.NumericUpDownWidth.Maximum = New Decimal(New Integer() {MaxScreenX4, 0, 0, 0})
        Me.NumericUpDownWidth.Minimum = New Decimal(New Integer() {200, 0, 0, 0})
        Me.NumericUpDownWidth.Name = "NumericUpDownWidth"
        Me.NumericUpDownWidth.Size = New System.Drawing.Size(76, 20)
        Me.NumericUpDownWidth.TabIndex = 3
        Me.NumericUpDownWidth.Value = New Decimal(New Integer() {1024, 0, 0, 0})
        '
        'RadioButtonCustomSize
        '
        Me.RadioButtonCustomSize.AutoSize = True
        Me.RadioButtonCustomSize.Location = New System.Drawing.Point(9, 65)
        Me.RadioButtonCustomSize.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonCustomSize.Name = "RadioButtonCustomSize"
        Me.RadioButtonCustomSize.Size = New System.Drawing.Size(69, 17)
        Me.RadioButtonCustomSize.TabIndex = 2
        Me.RadioButtonCustomSize.Text = "Custom..."
        Me.RadioButtonCustomSize.UseVisualStyleBackColor = True
        '
        'RadioButtonFitToAppWindow
        '
        Me.RadioButtonFitToAppWindow.AutoSize = True
        Me.RadioButtonFitToAppWindow.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonFitToAppWindow.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonFitToAppWindow.Name = "RadioButtonFitToAppWindow"
        Me.RadioButtonFitToAppWindow.Size = New System.Drawing.Size(141, 17)
        Me.RadioButtonFitToAppWindow.TabIndex = 1
        Me.RadioButtonFitToAppWindow.Text = "Fit to application window"
        Me.RadioButtonFitToAppWindow.UseVisualStyleBackColor = True
        '
        'RadioButtonFitToTabPane
        '
        Me.RadioButtonFitToTabPane.AutoSize = True
        Me.RadioButtonFitToTabPane.Checked = True
        Me.RadioButtonFitToTabPane.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonFitToTabPane.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonFitToTabPane.Name = "RadioButtonFitToTabPane"
        Me.RadioButtonFitToTabPane.Size = New System.Drawing.Size(93, 17)
        Me.RadioButtonFitToTabPane.TabIndex = 0
        Me.RadioButtonFitToTabPane.TabStop = True
        Me.RadioButtonFitToTabPane.Text = "Fit to tab pane"
        Me.RadioButtonFitToTabPane.UseVisualStyleBackColor = True
        '
        'MultilabelDisplay
        '
        TextWidth.Align = System.Drawing.ContentAlignment.TopLeft
        TextWidth.BackColor = System.Drawing.Color.Transparent
        TextWidth.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextWidth.Enabled = True
        TextWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextWidth.ForeColor = System.Drawing.SystemColors.WindowText
        TextWidth.Image = Nothing
        TextWidth.Location = New System.Drawing.Point(0, 0)
        TextWidth.Name = ""
        TextWidth.Size = New System.Drawing.Size(60, 20)
        TextWidth.Text = "Width"
        TextWidth.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextWidth.Visible = True
        TextHeight.Align = System.Drawing.ContentAlignment.TopLeft
        TextHeight.BackColor = System.Drawing.Color.Transparent
        TextHeight.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextHeight.Enabled = True
        TextHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextHeight.ForeColor = System.Drawing.SystemColors.WindowText
        TextHeight.Image = Nothing
        TextHeight.Location = New System.Drawing.Point(0, 26)
        TextHeight.Name = ""
        TextHeight.Size = New System.Drawing.Size(60, 20)
        TextHeight.Text = "Height"
        TextHeight.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextHeight.Visible = True
        Me.MultilabelDisplay.Items.Add(TextWidth)
        Me.MultilabelDisplay.Items.Add(TextHeight)
        Me.MultilabelDisplay.Location = New System.Drawing.Point(109, 90)
        Me.MultilabelDisplay.Name = "MultilabelDisplay"
        Me.MultilabelDisplay.Size = New System.Drawing.Size(60, 46)
        Me.MultilabelDisplay.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.MultilabelDisplay.TabIndex = 7
        Me.MultilabelDisplay.TabStop = False
        Me.MultilabelDisplay.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'TabPageResources
        '
        Me.TabPageResources.Controls.Add(Me.GroupBoxRedirectLocalResources)
        Me.TabPageResources.Controls.Add(Me.GroupBoxWindowsKeyCombinations)
        Me.TabPageResources.Controls.Add(Me.GroupBoxRemoteSound)
        Me.TabPageResources.Location = New System.Drawing.Point(4, 22)
        Me.TabPageResources.Name = "TabPageResources"
        Me.TabPageResources.Size = New System.Drawing.Size(364, 192)
        Me.TabPageResources.TabIndex = 2
        Me.TabPageResources.Text = "Resources"
        Me.TabPageResources.UseVisualStyleBackColor = True
        '
        'GroupBoxRedirectLocalResources
        '
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.ButtonSelectDevices)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.ButtonSelectDrives)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxDevices)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxClipboard)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxSmartCards)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxSerialPorts)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxPrinters)
        Me.GroupBoxRedirectLocalResources.Controls.Add(Me.CheckBoxDiskDrives)
        Me.GroupBoxRedirectLocalResources.Location = New System.Drawing.Point(168, 3)
        Me.GroupBoxRedirectLocalResources.Name = "GroupBoxRedirectLocalResources"
        Me.GroupBoxRedirectLocalResources.Size = New System.Drawing.Size(189, 163)
        Me.GroupBoxRedirectLocalResources.TabIndex = 1
        Me.GroupBoxRedirectLocalResources.TabStop = False
        Me.GroupBoxRedirectLocalResources.Text = "Redirect Local Resources"
        '
        'ButtonSelectDevices
        '
        Me.ButtonSelectDevices.Enabled = False
        Me.ButtonSelectDevices.Location = New System.Drawing.Point(87, 40)
        Me.ButtonSelectDevices.Name = "ButtonSelectDevices"
        Me.ButtonSelectDevices.Size = New System.Drawing.Size(99, 21)
        Me.ButtonSelectDevices.TabIndex = 1
        Me.ButtonSelectDevices.Text = "Select Devices..."
        Me.ButtonSelectDevices.UseVisualStyleBackColor = True
        '
        'ButtonSelectDrives
        '
        Me.ButtonSelectDrives.Enabled = False
        Me.ButtonSelectDrives.Location = New System.Drawing.Point(87, 17)
        Me.ButtonSelectDrives.Name = "ButtonSelectDrives"
        Me.ButtonSelectDrives.Size = New System.Drawing.Size(99, 21)
        Me.ButtonSelectDrives.TabIndex = 1
        Me.ButtonSelectDrives.Text = "Select Drives..."
        Me.ButtonSelectDrives.UseVisualStyleBackColor = True
        '
        'CheckBoxDevices
        '
        Me.CheckBoxDevices.AutoSize = True
        Me.CheckBoxDevices.Enabled = False
        Me.CheckBoxDevices.Location = New System.Drawing.Point(9, 43)
        Me.CheckBoxDevices.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxDevices.Name = "CheckBoxDevices"
        Me.CheckBoxDevices.Size = New System.Drawing.Size(65, 17)
        Me.CheckBoxDevices.TabIndex = 2
        Me.CheckBoxDevices.Text = "Devices"
        Me.CheckBoxDevices.UseVisualStyleBackColor = True
        '
        'CheckBoxClipboard
        '
        Me.CheckBoxClipboard.AutoSize = True
        Me.CheckBoxClipboard.Checked = True
        Me.CheckBoxClipboard.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxClipboard.Enabled = False
        Me.CheckBoxClipboard.Location = New System.Drawing.Point(9, 67)
        Me.CheckBoxClipboard.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxClipboard.Name = "CheckBoxClipboard"
        Me.CheckBoxClipboard.Size = New System.Drawing.Size(70, 17)
        Me.CheckBoxClipboard.TabIndex = 3
        Me.CheckBoxClipboard.Text = "Clipboard"
        Me.CheckBoxClipboard.UseVisualStyleBackColor = True
        '
        'CheckBoxSmartCards
        '
        Me.CheckBoxSmartCards.AutoSize = True
        Me.CheckBoxSmartCards.Location = New System.Drawing.Point(9, 139)
        Me.CheckBoxSmartCards.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxSmartCards.Name = "CheckBoxSmartCards"
        Me.CheckBoxSmartCards.Size = New System.Drawing.Size(82, 17)
        Me.CheckBoxSmartCards.TabIndex = 6
        Me.CheckBoxSmartCards.Text = "Smart cards"
        Me.CheckBoxSmartCards.UseVisualStyleBackColor = True
        '
        'CheckBoxSerialPorts
        '
        Me.CheckBoxSerialPorts.AutoSize = True
        Me.CheckBoxSerialPorts.Location = New System.Drawing.Point(9, 115)
        Me.CheckBoxSerialPorts.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxSerialPorts.Name = "CheckBoxSerialPorts"
        Me.CheckBoxSerialPorts.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxSerialPorts.TabIndex = 5
        Me.CheckBoxSerialPorts.Text = "Serial ports"
        Me.CheckBoxSerialPorts.UseVisualStyleBackColor = True
        '
        'CheckBoxPrinters
        '
        Me.CheckBoxPrinters.AutoSize = True
        Me.CheckBoxPrinters.Location = New System.Drawing.Point(9, 91)
        Me.CheckBoxPrinters.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxPrinters.Name = "CheckBoxPrinters"
        Me.CheckBoxPrinters.Size = New System.Drawing.Size(61, 17)
        Me.CheckBoxPrinters.TabIndex = 4
        Me.CheckBoxPrinters.Text = "Printers"
        Me.CheckBoxPrinters.UseVisualStyleBackColor = True
        '
        'CheckBoxDiskDrives
        '
        Me.CheckBoxDiskDrives.AutoSize = True
        Me.CheckBoxDiskDrives.Location = New System.Drawing.Point(9, 20)
        Me.CheckBoxDiskDrives.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.CheckBoxDiskDrives.Name = "CheckBoxDiskDrives"
        Me.CheckBoxDiskDrives.Size = New System.Drawing.Size(78, 17)
        Me.CheckBoxDiskDrives.TabIndex = 0
        Me.CheckBoxDiskDrives.Text = "Disk drives"
        Me.CheckBoxDiskDrives.UseVisualStyleBackColor = True
        '
        'GroupBoxWindowsKeyCombinations
        '
        Me.GroupBoxWindowsKeyCombinations.Controls.Add(Me.RadioButtonWindowsKeyLeave)
        Me.GroupBoxWindowsKeyCombinations.Controls.Add(Me.RadioButtonWindowsKeySend)
        Me.GroupBoxWindowsKeyCombinations.Location = New System.Drawing.Point(3, 99)
        Me.GroupBoxWindowsKeyCombinations.Name = "GroupBoxWindowsKeyCombinations"
        Me.GroupBoxWindowsKeyCombinations.Size = New System.Drawing.Size(159, 67)
        Me.GroupBoxWindowsKeyCombinations.TabIndex = 2
        Me.GroupBoxWindowsKeyCombinations.TabStop = False
        Me.GroupBoxWindowsKeyCombinations.Text = "Windows Key Combinations"
        '
        'RadioButtonWindowsKeyLeave
        '
        Me.RadioButtonWindowsKeyLeave.AutoSize = True
        Me.RadioButtonWindowsKeyLeave.Checked = True
        Me.RadioButtonWindowsKeyLeave.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonWindowsKeyLeave.Name = "RadioButtonWindowsKeyLeave"
        Me.RadioButtonWindowsKeyLeave.Size = New System.Drawing.Size(136, 17)
        Me.RadioButtonWindowsKeyLeave.TabIndex = 1
        Me.RadioButtonWindowsKeyLeave.TabStop = True
        Me.RadioButtonWindowsKeyLeave.Text = "Leave on this computer"
        Me.RadioButtonWindowsKeyLeave.UseVisualStyleBackColor = True
        '
        'RadioButtonWindowsKeySend
        '
        Me.RadioButtonWindowsKeySend.AutoSize = True
        Me.RadioButtonWindowsKeySend.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonWindowsKeySend.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonWindowsKeySend.Name = "RadioButtonWindowsKeySend"
        Me.RadioButtonWindowsKeySend.Size = New System.Drawing.Size(144, 17)
        Me.RadioButtonWindowsKeySend.TabIndex = 0
        Me.RadioButtonWindowsKeySend.Text = "Send to remote computer"
        Me.RadioButtonWindowsKeySend.UseVisualStyleBackColor = True
        '
        'GroupBoxRemoteSound
        '
        Me.GroupBoxRemoteSound.Controls.Add(Me.RadioButtonSoundBring)
        Me.GroupBoxRemoteSound.Controls.Add(Me.RadioButtonSoundLeave)
        Me.GroupBoxRemoteSound.Controls.Add(Me.RadioButtonSoundDoNotPlay)
        Me.GroupBoxRemoteSound.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxRemoteSound.Name = "GroupBoxRemoteSound"
        Me.GroupBoxRemoteSound.Size = New System.Drawing.Size(159, 90)
        Me.GroupBoxRemoteSound.TabIndex = 0
        Me.GroupBoxRemoteSound.TabStop = False
        Me.GroupBoxRemoteSound.Text = "Remote Sound"
        '
        'RadioButtonSoundBring
        '
        Me.RadioButtonSoundBring.AutoSize = True
        Me.RadioButtonSoundBring.Checked = True
        Me.RadioButtonSoundBring.Location = New System.Drawing.Point(9, 65)
        Me.RadioButtonSoundBring.Name = "RadioButtonSoundBring"
        Me.RadioButtonSoundBring.Size = New System.Drawing.Size(127, 17)
        Me.RadioButtonSoundBring.TabIndex = 2
        Me.RadioButtonSoundBring.TabStop = True
        Me.RadioButtonSoundBring.Text = "Bring to this computer"
        Me.RadioButtonSoundBring.UseVisualStyleBackColor = True
        '
        'RadioButtonSoundLeave
        '
        Me.RadioButtonSoundLeave.AutoSize = True
        Me.RadioButtonSoundLeave.Location = New System.Drawing.Point(9, 42)
        Me.RadioButtonSoundLeave.Name = "RadioButtonSoundLeave"
        Me.RadioButtonSoundLeave.Size = New System.Drawing.Size(149, 17)
        Me.RadioButtonSoundLeave.TabIndex = 1
        Me.RadioButtonSoundLeave.Text = "Leave at remote computer"
        Me.RadioButtonSoundLeave.UseVisualStyleBackColor = True
        '
        'RadioButtonSoundDoNotPlay
        '
        Me.RadioButtonSoundDoNotPlay.AutoSize = True
        Me.RadioButtonSoundDoNotPlay.Location = New System.Drawing.Point(9, 19)
        Me.RadioButtonSoundDoNotPlay.Margin = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.RadioButtonSoundDoNotPlay.Name = "RadioButtonSoundDoNotPlay"
        Me.RadioButtonSoundDoNotPlay.Size = New System.Drawing.Size(79, 17)
        Me.RadioButtonSoundDoNotPlay.TabIndex = 0
        Me.RadioButtonSoundDoNotPlay.Text = "Do not play"
        Me.RadioButtonSoundDoNotPlay.UseVisualStyleBackColor = True
        '
        'TabPagePrograms
        '
        Me.TabPagePrograms.Controls.Add(Me.TextBoxProgramFolder)
        Me.TabPagePrograms.Controls.Add(Me.TextBoxProgramPath)
        Me.TabPagePrograms.Controls.Add(Me.CheckBoxProgramStart)
        Me.TabPagePrograms.Controls.Add(Me.MultilabelShell)
        Me.TabPagePrograms.Location = New System.Drawing.Point(4, 22)
        Me.TabPagePrograms.Name = "TabPagePrograms"
        Me.TabPagePrograms.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPagePrograms.Size = New System.Drawing.Size(364, 192)
        Me.TabPagePrograms.TabIndex = 5
        Me.TabPagePrograms.Text = "Shell"
        Me.TabPagePrograms.UseVisualStyleBackColor = True
        '
        'TextBoxProgramFolder
        '
        Me.TextBoxProgramFolder.Enabled = False
        Me.TextBoxProgramFolder.Location = New System.Drawing.Point(16, 91)
        Me.TextBoxProgramFolder.Name = "TextBoxProgramFolder"
        Me.TextBoxProgramFolder.Size = New System.Drawing.Size(334, 20)
        Me.TextBoxProgramFolder.TabIndex = 4
        '
        'TextBoxProgramPath
        '
        Me.TextBoxProgramPath.Enabled = False
        Me.TextBoxProgramPath.Location = New System.Drawing.Point(16, 46)
        Me.TextBoxProgramPath.Name = "TextBoxProgramPath"
        Me.TextBoxProgramPath.Size = New System.Drawing.Size(334, 20)
        Me.TextBoxProgramPath.TabIndex = 2
        '
        'CheckBoxProgramStart
        '
        Me.CheckBoxProgramStart.AutoSize = True
        Me.CheckBoxProgramStart.Location = New System.Drawing.Point(6, 8)
        Me.CheckBoxProgramStart.Name = "CheckBoxProgramStart"
        Me.CheckBoxProgramStart.Size = New System.Drawing.Size(312, 17)
        Me.CheckBoxProgramStart.TabIndex = 0
        Me.CheckBoxProgramStart.Text = "Use the following alternate shell instead of Windows Explorer"
        Me.CheckBoxProgramStart.UseVisualStyleBackColor = True
        '
        'MultilabelShell
        '
        TextShellCommandLine.Align = System.Drawing.ContentAlignment.TopLeft
        TextShellCommandLine.BackColor = System.Drawing.Color.Transparent
        TextShellCommandLine.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextShellCommandLine.Enabled = False
        TextShellCommandLine.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextShellCommandLine.ForeColor = System.Drawing.SystemColors.WindowText
        TextShellCommandLine.Image = Nothing
        TextShellCommandLine.Location = New System.Drawing.Point(0, 0)
        TextShellCommandLine.Name = ""
        TextShellCommandLine.Size = New System.Drawing.Size(300, 20)
        TextShellCommandLine.Text = "Remote path and file name:"
        TextShellCommandLine.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextShellCommandLine.Visible = True
        TextShellWorkingDirectory.Align = System.Drawing.ContentAlignment.TopLeft
        TextShellWorkingDirectory.BackColor = System.Drawing.Color.Transparent
        TextShellWorkingDirectory.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextShellWorkingDirectory.Enabled = False
        TextShellWorkingDirectory.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextShellWorkingDirectory.ForeColor = System.Drawing.SystemColors.WindowText
        TextShellWorkingDirectory.Image = Nothing
        TextShellWorkingDirectory.Location = New System.Drawing.Point(0, 45)
        TextShellWorkingDirectory.Name = ""
        TextShellWorkingDirectory.Size = New System.Drawing.Size(300, 20)
        TextShellWorkingDirectory.Text = "Start in the following remote folder:"
        TextShellWorkingDirectory.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextShellWorkingDirectory.Visible = True
        Me.MultilabelShell.Items.Add(TextShellCommandLine)
        Me.MultilabelShell.Items.Add(TextShellWorkingDirectory)
        Me.MultilabelShell.Location = New System.Drawing.Point(13, 30)
        Me.MultilabelShell.Name = "MultilabelShell"
        Me.MultilabelShell.Size = New System.Drawing.Size(347, 93)
        Me.MultilabelShell.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.MultilabelShell.TabIndex = 5
        Me.MultilabelShell.TabStop = False
        Me.MultilabelShell.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'TabPageExperience
        '
        Me.TabPageExperience.Controls.Add(Me.GroupBoxAllow)
        Me.TabPageExperience.Controls.Add(Me.CheckBoxDisableCompression)
        Me.TabPageExperience.Controls.Add(Me.CheckBoxAutoReconnect)
        Me.TabPageExperience.Location = New System.Drawing.Point(4, 22)
        Me.TabPageExperience.Name = "TabPageExperience"
        Me.TabPageExperience.Size = New System.Drawing.Size(364, 192)
        Me.TabPageExperience.TabIndex = 3
        Me.TabPageExperience.Text = "Experience"
        Me.TabPageExperience.UseVisualStyleBackColor = True
        '
        'GroupBoxAllow
        '
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxCacheBitmaps)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxDesktopBackground)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxFontSmoothing)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxDesktopComposition)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxCursorBlinking)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxShowContents)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxCursorShadows)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxThemes)
        Me.GroupBoxAllow.Controls.Add(Me.CheckBoxMenuWindowAnimations)
        Me.GroupBoxAllow.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxAllow.Name = "GroupBoxAllow"
        Me.GroupBoxAllow.Size = New System.Drawing.Size(357, 121)
        Me.GroupBoxAllow.TabIndex = 7
        Me.GroupBoxAllow.TabStop = False
        Me.GroupBoxAllow.Text = "Allow The Following:"
        '
        'CheckBoxCacheBitmaps
        '
        Me.CheckBoxCacheBitmaps.AutoSize = True
        Me.CheckBoxCacheBitmaps.Checked = True
        Me.CheckBoxCacheBitmaps.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCacheBitmaps.Location = New System.Drawing.Point(211, 79)
        Me.CheckBoxCacheBitmaps.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxCacheBitmaps.Name = "CheckBoxCacheBitmaps"
        Me.CheckBoxCacheBitmaps.Size = New System.Drawing.Size(99, 17)
        Me.CheckBoxCacheBitmaps.TabIndex = 7
        Me.CheckBoxCacheBitmaps.Text = "Bitmap caching"
        Me.CheckBoxCacheBitmaps.UseVisualStyleBackColor = True
        '
        'CheckBoxDesktopBackground
        '
        Me.CheckBoxDesktopBackground.AutoSize = True
        Me.CheckBoxDesktopBackground.Location = New System.Drawing.Point(9, 19)
        Me.CheckBoxDesktopBackground.Margin = New System.Windows.Forms.Padding(6, 3, 3, 2)
        Me.CheckBoxDesktopBackground.Name = "CheckBoxDesktopBackground"
        Me.CheckBoxDesktopBackground.Size = New System.Drawing.Size(126, 17)
        Me.CheckBoxDesktopBackground.TabIndex = 0
        Me.CheckBoxDesktopBackground.Text = "Desktop background"
        Me.CheckBoxDesktopBackground.UseVisualStyleBackColor = True
        '
        'CheckBoxFontSmoothing
        '
        Me.CheckBoxFontSmoothing.AutoSize = True
        Me.CheckBoxFontSmoothing.Enabled = False
        Me.CheckBoxFontSmoothing.Location = New System.Drawing.Point(211, 39)
        Me.CheckBoxFontSmoothing.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxFontSmoothing.Name = "CheckBoxFontSmoothing"
        Me.CheckBoxFontSmoothing.Size = New System.Drawing.Size(98, 17)
        Me.CheckBoxFontSmoothing.TabIndex = 3
        Me.CheckBoxFontSmoothing.Text = "Font smoothing"
        Me.CheckBoxFontSmoothing.UseVisualStyleBackColor = True
        '
        'CheckBoxDesktopComposition
        '
        Me.CheckBoxDesktopComposition.AutoSize = True
        Me.CheckBoxDesktopComposition.Enabled = False
        Me.CheckBoxDesktopComposition.Location = New System.Drawing.Point(9, 39)
        Me.CheckBoxDesktopComposition.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxDesktopComposition.Name = "CheckBoxDesktopComposition"
        Me.CheckBoxDesktopComposition.Size = New System.Drawing.Size(199, 17)
        Me.CheckBoxDesktopComposition.TabIndex = 2
        Me.CheckBoxDesktopComposition.Text = "Desktop composition (ie, Aero Glass)"
        Me.CheckBoxDesktopComposition.UseVisualStyleBackColor = True
        '
        'CheckBoxCursorBlinking
        '
        Me.CheckBoxCursorBlinking.AutoSize = True
        Me.CheckBoxCursorBlinking.Checked = True
        Me.CheckBoxCursorBlinking.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCursorBlinking.Location = New System.Drawing.Point(9, 79)
        Me.CheckBoxCursorBlinking.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxCursorBlinking.Name = "CheckBoxCursorBlinking"
        Me.CheckBoxCursorBlinking.Size = New System.Drawing.Size(95, 17)
        Me.CheckBoxCursorBlinking.TabIndex = 6
        Me.CheckBoxCursorBlinking.Text = "Blinking cursor"
        Me.CheckBoxCursorBlinking.UseVisualStyleBackColor = True
        '
        'CheckBoxShowContents
        '
        Me.CheckBoxShowContents.AutoSize = True
        Me.CheckBoxShowContents.Location = New System.Drawing.Point(9, 99)
        Me.CheckBoxShowContents.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxShowContents.Name = "CheckBoxShowContents"
        Me.CheckBoxShowContents.Size = New System.Drawing.Size(219, 17)
        Me.CheckBoxShowContents.TabIndex = 8
        Me.CheckBoxShowContents.Text = "Show contents of window while dragging"
        Me.CheckBoxShowContents.UseVisualStyleBackColor = True
        '
        'CheckBoxCursorShadows
        '
        Me.CheckBoxCursorShadows.AutoSize = True
        Me.CheckBoxCursorShadows.Checked = True
        Me.CheckBoxCursorShadows.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCursorShadows.Location = New System.Drawing.Point(211, 19)
        Me.CheckBoxCursorShadows.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxCursorShadows.Name = "CheckBoxCursorShadows"
        Me.CheckBoxCursorShadows.Size = New System.Drawing.Size(137, 17)
        Me.CheckBoxCursorShadows.TabIndex = 1
        Me.CheckBoxCursorShadows.Text = "Shadows under cursors"
        Me.CheckBoxCursorShadows.UseVisualStyleBackColor = True
        '
        'CheckBoxThemes
        '
        Me.CheckBoxThemes.AutoSize = True
        Me.CheckBoxThemes.Location = New System.Drawing.Point(211, 59)
        Me.CheckBoxThemes.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxThemes.Name = "CheckBoxThemes"
        Me.CheckBoxThemes.Size = New System.Drawing.Size(64, 17)
        Me.CheckBoxThemes.TabIndex = 5
        Me.CheckBoxThemes.Text = "Themes"
        Me.CheckBoxThemes.UseVisualStyleBackColor = True
        '
        'CheckBoxMenuWindowAnimations
        '
        Me.CheckBoxMenuWindowAnimations.AutoSize = True
        Me.CheckBoxMenuWindowAnimations.Location = New System.Drawing.Point(9, 59)
        Me.CheckBoxMenuWindowAnimations.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxMenuWindowAnimations.Name = "CheckBoxMenuWindowAnimations"
        Me.CheckBoxMenuWindowAnimations.Size = New System.Drawing.Size(161, 17)
        Me.CheckBoxMenuWindowAnimations.TabIndex = 4
        Me.CheckBoxMenuWindowAnimations.Text = "Menu and window animation"
        Me.CheckBoxMenuWindowAnimations.UseVisualStyleBackColor = True
        '
        'CheckBoxDisableCompression
        '
        Me.CheckBoxDisableCompression.AutoSize = True
        Me.CheckBoxDisableCompression.Location = New System.Drawing.Point(6, 150)
        Me.CheckBoxDisableCompression.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxDisableCompression.Name = "CheckBoxDisableCompression"
        Me.CheckBoxDisableCompression.Size = New System.Drawing.Size(342, 17)
        Me.CheckBoxDisableCompression.TabIndex = 9
        Me.CheckBoxDisableCompression.Text = "Disable Remote Desktop Protocol compression (not recommended)"
        Me.CheckBoxDisableCompression.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoReconnect
        '
        Me.CheckBoxAutoReconnect.AutoSize = True
        Me.CheckBoxAutoReconnect.Location = New System.Drawing.Point(6, 130)
        Me.CheckBoxAutoReconnect.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.CheckBoxAutoReconnect.Name = "CheckBoxAutoReconnect"
        Me.CheckBoxAutoReconnect.Size = New System.Drawing.Size(255, 17)
        Me.CheckBoxAutoReconnect.TabIndex = 8
        Me.CheckBoxAutoReconnect.Text = "Automatically reconnect if connection is dropped"
        Me.CheckBoxAutoReconnect.UseVisualStyleBackColor = True
        '
        'TabPageSecurity
        '
        Me.TabPageSecurity.Controls.Add(Me.CheckBoxEnableNetworkLevelAuthentication)
        Me.TabPageSecurity.Controls.Add(Me.GroupBoxTSGateway)
        Me.TabPageSecurity.Controls.Add(Me.GroupBoxSecurity)
        Me.TabPageSecurity.Location = New System.Drawing.Point(4, 22)
        Me.TabPageSecurity.Name = "TabPageSecurity"
        Me.TabPageSecurity.Size = New System.Drawing.Size(364, 192)
        Me.TabPageSecurity.TabIndex = 4
        Me.TabPageSecurity.Text = "Advanced"
        Me.TabPageSecurity.UseVisualStyleBackColor = True
        '
        'CheckBoxEnableNetworkLevelAuthentication
        '
        Me.CheckBoxEnableNetworkLevelAuthentication.AutoSize = True
        Me.CheckBoxEnableNetworkLevelAuthentication.Enabled = False
        Me.CheckBoxEnableNetworkLevelAuthentication.Location = New System.Drawing.Point(3, 173)
        Me.CheckBoxEnableNetworkLevelAuthentication.Name = "CheckBoxEnableNetworkLevelAuthentication"
        Me.CheckBoxEnableNetworkLevelAuthentication.Size = New System.Drawing.Size(319, 17)
        Me.CheckBoxEnableNetworkLevelAuthentication.TabIndex = 2
        Me.CheckBoxEnableNetworkLevelAuthentication.Text = "Enable Network Level Authentication (Vista/Server 2008 only)"
        Me.CheckBoxEnableNetworkLevelAuthentication.UseVisualStyleBackColor = True
        '
        'GroupBoxTSGateway
        '
        Me.GroupBoxTSGateway.Controls.Add(Me.ComboBoxLogonMethod)
        Me.GroupBoxTSGateway.Controls.Add(Me.TextBoxGatewayUsername)
        Me.GroupBoxTSGateway.Controls.Add(Me.TextBoxGatewayDomain)
        Me.GroupBoxTSGateway.Controls.Add(Me.TextBoxGatewayPassword)
        Me.GroupBoxTSGateway.Controls.Add(Me.TextBoxTSGatewayServer)
        Me.GroupBoxTSGateway.Controls.Add(Me.CheckBoxBypassTSGateway)
        Me.GroupBoxTSGateway.Controls.Add(Me.CheckBoxAutoDetectTSGateway)
        Me.GroupBoxTSGateway.Controls.Add(Me.CheckBoxUseTSGateway)
        Me.GroupBoxTSGateway.Controls.Add(Me.MultilabelAdvanced)
        Me.GroupBoxTSGateway.Enabled = False
        Me.GroupBoxTSGateway.Location = New System.Drawing.Point(3, 44)
        Me.GroupBoxTSGateway.Name = "GroupBoxTSGateway"
        Me.GroupBoxTSGateway.Size = New System.Drawing.Size(357, 127)
        Me.GroupBoxTSGateway.TabIndex = 1
        Me.GroupBoxTSGateway.TabStop = False
        Me.GroupBoxTSGateway.Text = "Terminal Services Gateway"
        '
        'ComboBoxLogonMethod
        '
        Me.ComboBoxLogonMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLogonMethod.Enabled = False
        Me.ComboBoxLogonMethod.FormattingEnabled = True
        Me.ComboBoxLogonMethod.Items.AddRange(New Object() {"Select later", "NTLM", "Smart Card"})
        Me.ComboBoxLogonMethod.Location = New System.Drawing.Point(262, 34)
        Me.ComboBoxLogonMethod.Name = "ComboBoxLogonMethod"
        Me.ComboBoxLogonMethod.Size = New System.Drawing.Size(91, 21)
        Me.ComboBoxLogonMethod.TabIndex = 4
        '
        'TextBoxGatewayUsername
        '
        Me.TextBoxGatewayUsername.Enabled = False
        Me.TextBoxGatewayUsername.Location = New System.Drawing.Point(58, 58)
        Me.TextBoxGatewayUsername.Name = "TextBoxGatewayUsername"
        Me.TextBoxGatewayUsername.Size = New System.Drawing.Size(168, 20)
        Me.TextBoxGatewayUsername.TabIndex = 5
        '
        'TextBoxGatewayDomain
        '
        Me.TextBoxGatewayDomain.Enabled = False
        Me.TextBoxGatewayDomain.Location = New System.Drawing.Point(58, 102)
        Me.TextBoxGatewayDomain.Name = "TextBoxGatewayDomain"
        Me.TextBoxGatewayDomain.Size = New System.Drawing.Size(168, 20)
        Me.TextBoxGatewayDomain.TabIndex = 7
        '
        'TextBoxGatewayPassword
        '
        Me.TextBoxGatewayPassword.Enabled = False
        Me.TextBoxGatewayPassword.Location = New System.Drawing.Point(58, 80)
        Me.TextBoxGatewayPassword.Name = "TextBoxGatewayPassword"
        Me.TextBoxGatewayPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxGatewayPassword.Size = New System.Drawing.Size(168, 20)
        Me.TextBoxGatewayPassword.TabIndex = 6
        Me.TextBoxGatewayPassword.UseSystemPasswordChar = True
        '
        'TextBoxTSGatewayServer
        '
        Me.TextBoxTSGatewayServer.Enabled = False
        Me.TextBoxTSGatewayServer.Location = New System.Drawing.Point(41, 35)
        Me.TextBoxTSGatewayServer.Name = "TextBoxTSGatewayServer"
        Me.TextBoxTSGatewayServer.Size = New System.Drawing.Size(140, 20)
        Me.TextBoxTSGatewayServer.TabIndex = 3
        '
        'CheckBoxBypassTSGateway
        '
        Me.CheckBoxBypassTSGateway.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxBypassTSGateway.Enabled = False
        Me.CheckBoxBypassTSGateway.Location = New System.Drawing.Point(231, 60)
        Me.CheckBoxBypassTSGateway.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxBypassTSGateway.Name = "CheckBoxBypassTSGateway"
        Me.CheckBoxBypassTSGateway.Size = New System.Drawing.Size(122, 56)
        Me.CheckBoxBypassTSGateway.TabIndex = 8
        Me.CheckBoxBypassTSGateway.Text = "Bypass TS Gateway server for local addresses"
        Me.CheckBoxBypassTSGateway.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxBypassTSGateway.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoDetectTSGateway
        '
        Me.CheckBoxAutoDetectTSGateway.AutoSize = True
        Me.CheckBoxAutoDetectTSGateway.Enabled = False
        Me.CheckBoxAutoDetectTSGateway.Location = New System.Drawing.Point(103, 16)
        Me.CheckBoxAutoDetectTSGateway.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxAutoDetectTSGateway.Name = "CheckBoxAutoDetectTSGateway"
        Me.CheckBoxAutoDetectTSGateway.Size = New System.Drawing.Size(176, 17)
        Me.CheckBoxAutoDetectTSGateway.TabIndex = 1
        Me.CheckBoxAutoDetectTSGateway.Text = "Use automatic gateway settings"
        Me.CheckBoxAutoDetectTSGateway.UseVisualStyleBackColor = True
        '
        'CheckBoxUseTSGateway
        '
        Me.CheckBoxUseTSGateway.AutoSize = True
        Me.CheckBoxUseTSGateway.Enabled = False
        Me.CheckBoxUseTSGateway.Location = New System.Drawing.Point(4, 16)
        Me.CheckBoxUseTSGateway.Margin = New System.Windows.Forms.Padding(2)
        Me.CheckBoxUseTSGateway.Name = "CheckBoxUseTSGateway"
        Me.CheckBoxUseTSGateway.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxUseTSGateway.TabIndex = 0
        Me.CheckBoxUseTSGateway.Text = "Use gateway"
        Me.CheckBoxUseTSGateway.UseVisualStyleBackColor = True
        '
        'MultilabelAdvanced
        '
        TextLabelServer.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelServer.BackColor = System.Drawing.Color.Transparent
        TextLabelServer.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelServer.Enabled = False
        TextLabelServer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelServer.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelServer.Image = Nothing
        TextLabelServer.Location = New System.Drawing.Point(0, 0)
        TextLabelServer.Name = ""
        TextLabelServer.Size = New System.Drawing.Size(75, 20)
        TextLabelServer.Text = "Server:"
        TextLabelServer.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelServer.Visible = True
        TextLabelLogonMethod.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelLogonMethod.BackColor = System.Drawing.Color.Transparent
        TextLabelLogonMethod.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelLogonMethod.Enabled = False
        TextLabelLogonMethod.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelLogonMethod.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelLogonMethod.Image = Nothing
        TextLabelLogonMethod.Location = New System.Drawing.Point(184, 0)
        TextLabelLogonMethod.Name = ""
        TextLabelLogonMethod.Size = New System.Drawing.Size(150, 20)
        TextLabelLogonMethod.Text = "Logon method:"
        TextLabelLogonMethod.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelLogonMethod.Visible = True
        TextLabelUsernameAdvanced.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelUsernameAdvanced.BackColor = System.Drawing.Color.Transparent
        TextLabelUsernameAdvanced.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelUsernameAdvanced.Enabled = False
        TextLabelUsernameAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelUsernameAdvanced.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelUsernameAdvanced.Image = Nothing
        TextLabelUsernameAdvanced.Location = New System.Drawing.Point(0, 22)
        TextLabelUsernameAdvanced.Name = ""
        TextLabelUsernameAdvanced.Size = New System.Drawing.Size(75, 20)
        TextLabelUsernameAdvanced.Text = "Username:"
        TextLabelUsernameAdvanced.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelUsernameAdvanced.Visible = True
        TextLabelPasswordAdvanced.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelPasswordAdvanced.BackColor = System.Drawing.Color.Transparent
        TextLabelPasswordAdvanced.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelPasswordAdvanced.Enabled = False
        TextLabelPasswordAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelPasswordAdvanced.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelPasswordAdvanced.Image = Nothing
        TextLabelPasswordAdvanced.Location = New System.Drawing.Point(0, 44)
        TextLabelPasswordAdvanced.Name = ""
        TextLabelPasswordAdvanced.Size = New System.Drawing.Size(75, 20)
        TextLabelPasswordAdvanced.Text = "Password:"
        TextLabelPasswordAdvanced.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelPasswordAdvanced.Visible = True
        TextLabelDomainAdvanced.Align = System.Drawing.ContentAlignment.TopLeft
        TextLabelDomainAdvanced.BackColor = System.Drawing.Color.Transparent
        TextLabelDomainAdvanced.DisabledTextColor = System.Drawing.SystemColors.GrayText
        TextLabelDomainAdvanced.Enabled = False
        TextLabelDomainAdvanced.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        TextLabelDomainAdvanced.ForeColor = System.Drawing.SystemColors.WindowText
        TextLabelDomainAdvanced.Image = Nothing
        TextLabelDomainAdvanced.Location = New System.Drawing.Point(0, 66)
        TextLabelDomainAdvanced.Name = ""
        TextLabelDomainAdvanced.Size = New System.Drawing.Size(75, 20)
        TextLabelDomainAdvanced.Text = "Domain:"
        TextLabelDomainAdvanced.Type = NorveTec.LightweightControls.MultilabelItem.LabelType.Text
        TextLabelDomainAdvanced.Visible = True
        Me.MultilabelAdvanced.Items.Add(TextLabelServer)
        Me.MultilabelAdvanced.Items.Add(TextLabelLogonMethod)
        Me.MultilabelAdvanced.Items.Add(TextLabelUsernameAdvanced)
        Me.MultilabelAdvanced.Items.Add(TextLabelPasswordAdvanced)
        Me.MultilabelAdvanced.Items.Add(TextLabelDomainAdvanced)
        Me.MultilabelAdvanced.Location = New System.Drawing.Point(1, 38)
        Me.MultilabelAdvanced.Name = "MultilabelAdvanced"
        Me.MultilabelAdvanced.Size = New System.Drawing.Size(350, 85)
        Me.MultilabelAdvanced.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.Default
        Me.MultilabelAdvanced.TabIndex = 2
        Me.MultilabelAdvanced.TabStop = False
        Me.MultilabelAdvanced.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'GroupBoxSecurity
        '
        Me.GroupBoxSecurity.Controls.Add(Me.RadioButtonSecurityRDP)
        Me.GroupBoxSecurity.Controls.Add(Me.RadioButtonSecurityTLSRequried)
        Me.GroupBoxSecurity.Controls.Add(Me.RadioButtonSecurityTLSAttempt)
        Me.GroupBoxSecurity.Enabled = False
        Me.GroupBoxSecurity.Location = New System.Drawing.Point(3, 3)
        Me.GroupBoxSecurity.Name = "GroupBoxSecurity"
        Me.GroupBoxSecurity.Size = New System.Drawing.Size(357, 38)
        Me.GroupBoxSecurity.TabIndex = 0
        Me.GroupBoxSecurity.TabStop = False
        Me.GroupBoxSecurity.Text = "Server Security and Authentication"
        '
        'RadioButtonSecurityRDP
        '
        Me.RadioButtonSecurityRDP.AutoSize = True
        Me.RadioButtonSecurityRDP.Enabled = False
        Me.RadioButtonSecurityRDP.Location = New System.Drawing.Point(6, 15)
        Me.RadioButtonSecurityRDP.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonSecurityRDP.Name = "RadioButtonSecurityRDP"
        Me.RadioButtonSecurityRDP.Size = New System.Drawing.Size(112, 17)
        Me.RadioButtonSecurityRDP.TabIndex = 0
        Me.RadioButtonSecurityRDP.Text = "Legacy encryption"
        Me.RadioButtonSecurityRDP.UseVisualStyleBackColor = True
        '
        'RadioButtonSecurityTLSRequried
        '
        Me.RadioButtonSecurityTLSRequried.AutoSize = True
        Me.RadioButtonSecurityTLSRequried.Enabled = False
        Me.RadioButtonSecurityTLSRequried.Location = New System.Drawing.Point(229, 15)
        Me.RadioButtonSecurityTLSRequried.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonSecurityTLSRequried.Name = "RadioButtonSecurityTLSRequried"
        Me.RadioButtonSecurityTLSRequried.Size = New System.Drawing.Size(85, 17)
        Me.RadioButtonSecurityTLSRequried.TabIndex = 2
        Me.RadioButtonSecurityTLSRequried.Text = "Require TLS"
        Me.RadioButtonSecurityTLSRequried.UseVisualStyleBackColor = True
        '
        'RadioButtonSecurityTLSAttempt
        '
        Me.RadioButtonSecurityTLSAttempt.AutoSize = True
        Me.RadioButtonSecurityTLSAttempt.Checked = True
        Me.RadioButtonSecurityTLSAttempt.Enabled = False
        Me.RadioButtonSecurityTLSAttempt.Location = New System.Drawing.Point(132, 15)
        Me.RadioButtonSecurityTLSAttempt.Margin = New System.Windows.Forms.Padding(2)
        Me.RadioButtonSecurityTLSAttempt.Name = "RadioButtonSecurityTLSAttempt"
        Me.RadioButtonSecurityTLSAttempt.Size = New System.Drawing.Size(84, 17)
        Me.RadioButtonSecurityTLSAttempt.TabIndex = 1
        Me.RadioButtonSecurityTLSAttempt.TabStop = True
        Me.RadioButtonSecurityTLSAttempt.Text = "Attempt TLS"
        Me.RadioButtonSecurityTLSAttempt.UseVisualStyleBackColor = True
        '
        'ButtonCloseTab
        '
        Me.ButtonCloseTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCloseTab.Location = New System.Drawing.Point(286, 327)
        Me.ButtonCloseTab.Name = "ButtonCloseTab"
        Me.ButtonCloseTab.Size = New System.Drawing.Size(88, 23)
        Me.ButtonCloseTab.TabIndex = 3
        Me.ButtonCloseTab.Text = "C&lose Tab"
        Me.ButtonCloseTab.UseVisualStyleBackColor = True
        '
        'ButtonConnectToConnect
        '
        Me.ButtonConnectToConnect.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonConnectToConnect.Location = New System.Drawing.Point(193, 327)
        Me.ButtonConnectToConnect.Name = "ButtonConnectToConnect"
        Me.ButtonConnectToConnect.Size = New System.Drawing.Size(88, 23)
        Me.ButtonConnectToConnect.TabIndex = 2
        Me.ButtonConnectToConnect.Text = "C&onnect"
        Me.ButtonConnectToConnect.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonImport.Location = New System.Drawing.Point(4, 327)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(107, 23)
        Me.ButtonImport.TabIndex = 1
        Me.ButtonImport.Text = "&Import RDP File..."
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'PanelDisconnecting
        '
        Me.PanelDisconnecting.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelDisconnecting.BackColor = System.Drawing.Color.Khaki
        Me.PanelDisconnecting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDisconnecting.Controls.Add(Me.LabelDisconnecting)
        Me.PanelDisconnecting.Enabled = False
        Me.PanelDisconnecting.Location = New System.Drawing.Point(210, 170)
        Me.PanelDisconnecting.Name = "PanelDisconnecting"
        Me.PanelDisconnecting.Size = New System.Drawing.Size(160, 40)
        Me.PanelDisconnecting.TabIndex = 0
        Me.PanelDisconnecting.Visible = False
        '
        'LabelDisconnecting
        '
        Me.LabelDisconnecting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelDisconnecting.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelDisconnecting.ForeColor = System.Drawing.Color.Black
        Me.LabelDisconnecting.Location = New System.Drawing.Point(0, 0)
        Me.LabelDisconnecting.Name = "LabelDisconnecting"
        Me.LabelDisconnecting.Size = New System.Drawing.Size(158, 38)
        Me.LabelDisconnecting.TabIndex = 7
        Me.LabelDisconnecting.Text = "Disconnecting..."
        Me.LabelDisconnecting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelConnecting
        '
        Me.PanelConnecting.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelConnecting.BackColor = System.Drawing.Color.AliceBlue
        Me.PanelConnecting.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelConnecting.Controls.Add(Me.ProgressBarConnecting)
        Me.PanelConnecting.Controls.Add(Me.LabelConnecting)
        Me.PanelConnecting.Controls.Add(Me.ButtonCancelConnection)
        Me.PanelConnecting.Location = New System.Drawing.Point(116, 128)
        Me.PanelConnecting.Name = "PanelConnecting"
        Me.PanelConnecting.Size = New System.Drawing.Size(348, 125)
        Me.PanelConnecting.TabIndex = 3
        '
        'ProgressBarConnecting
        '
        Me.ProgressBarConnecting.Location = New System.Drawing.Point(4, 52)
        Me.ProgressBarConnecting.MarqueeAnimationSpeed = 18
        Me.ProgressBarConnecting.Name = "ProgressBarConnecting"
        Me.ProgressBarConnecting.Size = New System.Drawing.Size(338, 22)
        Me.ProgressBarConnecting.Step = 1
        Me.ProgressBarConnecting.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBarConnecting.TabIndex = 1
        '
        'LabelConnecting
        '
        Me.LabelConnecting.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelConnecting.Location = New System.Drawing.Point(3, 1)
        Me.LabelConnecting.Name = "LabelConnecting"
        Me.LabelConnecting.Size = New System.Drawing.Size(340, 43)
        Me.LabelConnecting.TabIndex = 0
        Me.LabelConnecting.Text = "Connecting..."
        Me.LabelConnecting.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonCancelConnection
        '
        Me.ButtonCancelConnection.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancelConnection.Location = New System.Drawing.Point(114, 89)
        Me.ButtonCancelConnection.Name = "ButtonCancelConnection"
        Me.ButtonCancelConnection.Size = New System.Drawing.Size(118, 23)
        Me.ButtonCancelConnection.TabIndex = 2
        Me.ButtonCancelConnection.Text = "Ca&ncel Connection"
        Me.ButtonCancelConnection.UseVisualStyleBackColor = True
        '
        'PanelRedialing
        '
        Me.PanelRedialing.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelRedialing.BackColor = System.Drawing.Color.Bisque
        Me.PanelRedialing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelRedialing.Controls.Add(Me.LabelRedialCount)
        Me.PanelRedialing.Controls.Add(Me.LabelRedialLastResult)
        Me.PanelRedialing.Controls.Add(Me.ButtonCancelRedial)
        Me.PanelRedialing.Location = New System.Drawing.Point(116, 103)
        Me.PanelRedialing.Name = "PanelRedialing"
        Me.PanelRedialing.Size = New System.Drawing.Size(348, 174)
        Me.PanelRedialing.TabIndex = 4
        Me.PanelRedialing.Visible = False
        '
        'LabelRedialCount
        '
        Me.LabelRedialCount.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelRedialCount.Location = New System.Drawing.Point(3, 87)
        Me.LabelRedialCount.Name = "LabelRedialCount"
        Me.LabelRedialCount.Size = New System.Drawing.Size(340, 50)
        Me.LabelRedialCount.TabIndex = 6
        Me.LabelRedialCount.Text = "Redialing..."
        Me.LabelRedialCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelRedialLastResult
        '
        Me.LabelRedialLastResult.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.LabelRedialLastResult.Location = New System.Drawing.Point(3, 7)
        Me.LabelRedialLastResult.Name = "LabelRedialLastResult"
        Me.LabelRedialLastResult.Size = New System.Drawing.Size(340, 75)
        Me.LabelRedialLastResult.TabIndex = 5
        Me.LabelRedialLastResult.Text = "Last Result: "
        Me.LabelRedialLastResult.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ButtonCancelRedial
        '
        Me.ButtonCancelRedial.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonCancelRedial.Location = New System.Drawing.Point(114, 141)
        Me.ButtonCancelRedial.Name = "ButtonCancelRedial"
        Me.ButtonCancelRedial.Size = New System.Drawing.Size(118, 23)
        Me.ButtonCancelRedial.TabIndex = 2
        Me.ButtonCancelRedial.Text = "Ca&ncel"
        Me.ButtonCancelRedial.UseVisualStyleBackColor = True
        '
        'TimerStatusStripUpdate
        '
        Me.TimerStatusStripUpdate.Interval = 500
        '
        'TimerRedial
        '
        Me.TimerRedial.Interval = 1000
        '
        'TimerErrorBlink
        '
        Me.TimerErrorBlink.Interval = 300
        '
        'ContextMenuStripScreenCapture
        '
        Me.ContextMenuStripScreenCapture.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem, Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem})
        Me.ContextMenuStripScreenCapture.Name = "ContextMenuStripScreenCapture"
        Me.ContextMenuStripScreenCapture.Size = New System.Drawing.Size(295, 48)
        '
        'CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem
        '
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Enabled = False
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Image = My.Resources.Resources.camera
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Name = "CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem"
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.CONTEXTScreenCaptureEntireRemoteDesktopToolStripMenuItem.Text = "Screen Capture &Entire Remote Desktop"
        '
        'CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem
        '
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Enabled = False
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Image = My.Resources.Resources.camera_region
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Name = "CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem"
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Size = New System.Drawing.Size(294, 22)
        Me.CONTEXTScreenCaptureRegionOfRemoteDesktopToolStripMenuItem.Text = "Screen Capture Re&gion of Remote Desktop"
        '
        'StatusBarRDP
        '
        Me.StatusBarRDP.Dock = System.Windows.Forms.DockStyle.Top
        Me.StatusBarRDP.ItemPaddingLeft = 1
        Me.StatusBarRDP.ItemPaddingRight = 1
        StatusBarItemState.BackColor = System.Drawing.Color.Transparent
        StatusBarItemState.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemState.DrawnRectangle = New System.Drawing.Rectangle(0, 1, 87, 17)
        StatusBarItemState.Enabled = True
        StatusBarItemState.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemState.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemState.HitRectangle = New System.Drawing.Rectangle(0, 1, 87, 17)
        StatusBarItemState.HotTrack = True
        StatusBarItemState.HotTrackBackColor = System.Drawing.SystemColors.ControlLightLight
        StatusBarItemState.HotTrackForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemState.Image = Nothing
        StatusBarItemState.ImageDark = Nothing
        StatusBarItemState.ImageDisabled = Nothing
        StatusBarItemState.ImageLight = Nothing
        StatusBarItemState.IsMenu = True
        StatusBarItemState.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemState.Menu = Me.ContextMenuStripMainMenu
        StatusBarItemState.MouseDownBackColor = System.Drawing.SystemColors.ControlDark
        StatusBarItemState.Name = "Menu"
        StatusBarItemState.ShowSeperatorBar = True
        StatusBarItemState.Text = "Disconnected"
        StatusBarItemState.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.LeftLabel
        StatusBarItemState.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemState.Visible = True
        StatusBarItemTime.BackColor = System.Drawing.Color.Transparent
        StatusBarItemTime.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemTime.DrawnRectangle = New System.Drawing.Rectangle(88, 1, 34, 17)
        StatusBarItemTime.Enabled = True
        StatusBarItemTime.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemTime.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemTime.HitRectangle = New System.Drawing.Rectangle(88, 1, 34, 17)
        StatusBarItemTime.HotTrack = False
        StatusBarItemTime.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemTime.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemTime.Image = Nothing
        StatusBarItemTime.ImageDark = Nothing
        StatusBarItemTime.ImageDisabled = Nothing
        StatusBarItemTime.ImageLight = Nothing
        StatusBarItemTime.IsMenu = False
        StatusBarItemTime.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemTime.Menu = Nothing
        StatusBarItemTime.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemTime.Name = "Time"
        StatusBarItemTime.ShowSeperatorBar = True
        StatusBarItemTime.Text = "Time:"
        StatusBarItemTime.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.LeftLabel
        StatusBarItemTime.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemTime.Visible = True
        StatusBarItemResolution.BackColor = System.Drawing.Color.Transparent
        StatusBarItemResolution.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemResolution.DrawnRectangle = New System.Drawing.Rectangle(123, 1, 80, 17)
        StatusBarItemResolution.Enabled = True
        StatusBarItemResolution.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemResolution.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemResolution.HitRectangle = New System.Drawing.Rectangle(123, 1, 80, 17)
        StatusBarItemResolution.HotTrack = False
        StatusBarItemResolution.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemResolution.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemResolution.Image = Nothing
        StatusBarItemResolution.ImageDark = Nothing
        StatusBarItemResolution.ImageDisabled = Nothing
        StatusBarItemResolution.ImageLight = Nothing
        StatusBarItemResolution.IsMenu = False
        StatusBarItemResolution.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemResolution.Menu = Nothing
        StatusBarItemResolution.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemResolution.Name = "Resolution"
        StatusBarItemResolution.ShowSeperatorBar = True
        StatusBarItemResolution.Text = "640x480, 16bit"
        StatusBarItemResolution.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.LeftLabel
        StatusBarItemResolution.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemResolution.Visible = True
        StatusBarItemSecurity.BackColor = System.Drawing.Color.Transparent
        StatusBarItemSecurity.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemSecurity.DrawnRectangle = New System.Drawing.Rectangle(204, 1, 50, 17)
        StatusBarItemSecurity.Enabled = True
        StatusBarItemSecurity.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemSecurity.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemSecurity.HitRectangle = New System.Drawing.Rectangle(204, 1, 50, 17)
        StatusBarItemSecurity.HotTrack = False
        StatusBarItemSecurity.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemSecurity.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemSecurity.Image = Nothing
        StatusBarItemSecurity.ImageDark = Nothing
        StatusBarItemSecurity.ImageDisabled = Nothing
        StatusBarItemSecurity.ImageLight = Nothing
        StatusBarItemSecurity.IsMenu = False
        StatusBarItemSecurity.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemSecurity.Menu = Nothing
        StatusBarItemSecurity.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemSecurity.Name = "Security"
        StatusBarItemSecurity.ShowSeperatorBar = True
        StatusBarItemSecurity.Text = "Security: "
        StatusBarItemSecurity.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.LeftLabel
        StatusBarItemSecurity.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemSecurity.Visible = True
        StatusBarItemShared.BackColor = System.Drawing.Color.Transparent
        StatusBarItemShared.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemShared.DrawnRectangle = New System.Drawing.Rectangle(255, 1, 87, 17)
        StatusBarItemShared.Enabled = True
        StatusBarItemShared.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemShared.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemShared.HitRectangle = New System.Drawing.Rectangle(255, 1, 87, 17)
        StatusBarItemShared.HotTrack = False
        StatusBarItemShared.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemShared.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemShared.Image = Nothing
        StatusBarItemShared.ImageDark = Nothing
        StatusBarItemShared.ImageDisabled = Nothing
        StatusBarItemShared.ImageLight = Nothing
        StatusBarItemShared.IsMenu = False
        StatusBarItemShared.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemShared.Menu = Nothing
        StatusBarItemShared.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemShared.Name = "Shared"
        StatusBarItemShared.ShowSeperatorBar = False
        StatusBarItemShared.Text = "Shared: Nothing"
        StatusBarItemShared.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.LeftLabel
        StatusBarItemShared.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemShared.Visible = True
        Me.StatusBarRDP.ItemsLeft.Add(StatusBarItemState)
        Me.StatusBarRDP.ItemsLeft.Add(StatusBarItemTime)
        Me.StatusBarRDP.ItemsLeft.Add(StatusBarItemResolution)
        Me.StatusBarRDP.ItemsLeft.Add(StatusBarItemSecurity)
        Me.StatusBarRDP.ItemsLeft.Add(StatusBarItemShared)
        StatusBarItemDisconnect.BackColor = System.Drawing.Color.Transparent
        StatusBarItemDisconnect.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemDisconnect.DrawnRectangle = New System.Drawing.Rectangle(563, 1, 17, 17)
        StatusBarItemDisconnect.Enabled = False
        StatusBarItemDisconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemDisconnect.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemDisconnect.HitRectangle = New System.Drawing.Rectangle(564, 2, 15, 15)
        StatusBarItemDisconnect.HotTrack = True
        StatusBarItemDisconnect.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemDisconnect.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemDisconnect.Image = My.Resources.Resources._15_button_disconnect
        StatusBarItemDisconnect.ImageDark = My.Resources.Resources._15_button_disconnect_dark
        StatusBarItemDisconnect.ImageDisabled = My.Resources.Resources._15_button_disconnect_grey
        StatusBarItemDisconnect.ImageLight = My.Resources.Resources._15_button_disconnect_light
        StatusBarItemDisconnect.IsMenu = False
        StatusBarItemDisconnect.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemDisconnect.Menu = Nothing
        StatusBarItemDisconnect.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemDisconnect.Name = "Disconnect"
        StatusBarItemDisconnect.ShowSeperatorBar = False
        StatusBarItemDisconnect.Text = ""
        StatusBarItemDisconnect.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.Button
        StatusBarItemDisconnect.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemDisconnect.Visible = True
        StatusBarItemReconnect.BackColor = System.Drawing.Color.Transparent
        StatusBarItemReconnect.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemReconnect.DrawnRectangle = New System.Drawing.Rectangle(546, 1, 17, 17)
        StatusBarItemReconnect.Enabled = False
        StatusBarItemReconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemReconnect.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemReconnect.HitRectangle = New System.Drawing.Rectangle(547, 2, 15, 15)
        StatusBarItemReconnect.HotTrack = True
        StatusBarItemReconnect.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemReconnect.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemReconnect.Image = My.Resources.Resources._15_button_reconnect
        StatusBarItemReconnect.ImageDark = My.Resources.Resources._15_button_reconnect_dark
        StatusBarItemReconnect.ImageDisabled = My.Resources.Resources._15_button_reconnect_grey
        StatusBarItemReconnect.ImageLight = My.Resources.Resources._15_button_reconnect_light
        StatusBarItemReconnect.IsMenu = False
        StatusBarItemReconnect.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemReconnect.Menu = Nothing
        StatusBarItemReconnect.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemReconnect.Name = "Reconnect"
        StatusBarItemReconnect.ShowSeperatorBar = False
        StatusBarItemReconnect.Text = ""
        StatusBarItemReconnect.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.Button
        StatusBarItemReconnect.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemReconnect.Visible = True
        StatusBarItemCamera.BackColor = System.Drawing.Color.Transparent
        StatusBarItemCamera.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemCamera.DrawnRectangle = New System.Drawing.Rectangle(529, 1, 17, 17)
        StatusBarItemCamera.Enabled = False
        StatusBarItemCamera.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemCamera.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemCamera.HitRectangle = New System.Drawing.Rectangle(530, 2, 15, 15)
        StatusBarItemCamera.HotTrack = True
        StatusBarItemCamera.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemCamera.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemCamera.Image = My.Resources.Resources._15_button_camera
        StatusBarItemCamera.ImageDark = My.Resources.Resources._15_button_camera_dark
        StatusBarItemCamera.ImageDisabled = My.Resources.Resources._15_button_camera_grey
        StatusBarItemCamera.ImageLight = My.Resources.Resources._15_button_camera_light
        StatusBarItemCamera.IsMenu = False
        StatusBarItemCamera.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemCamera.Menu = Nothing
        StatusBarItemCamera.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemCamera.Name = "Camera"
        StatusBarItemCamera.ShowSeperatorBar = False
        StatusBarItemCamera.Text = ""
        StatusBarItemCamera.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.Button
        StatusBarItemCamera.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemCamera.Visible = True
        StatusBarItemAddToFav.BackColor = System.Drawing.Color.Transparent
        StatusBarItemAddToFav.DisabledTextColor = System.Drawing.SystemColors.GrayText
        StatusBarItemAddToFav.DrawnRectangle = New System.Drawing.Rectangle(512, 1, 17, 17)
        StatusBarItemAddToFav.Enabled = False
        StatusBarItemAddToFav.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        StatusBarItemAddToFav.ForeColor = System.Drawing.SystemColors.WindowText
        StatusBarItemAddToFav.HitRectangle = New System.Drawing.Rectangle(513, 2, 15, 15)
        StatusBarItemAddToFav.HotTrack = True
        StatusBarItemAddToFav.HotTrackBackColor = System.Drawing.Color.Transparent
        StatusBarItemAddToFav.HotTrackForeColor = System.Drawing.SystemColors.HotTrack
        StatusBarItemAddToFav.Image = My.Resources.Resources._15_button_addtofav
        StatusBarItemAddToFav.ImageDark = My.Resources.Resources._15_button_addtofav_dark
        StatusBarItemAddToFav.ImageDisabled = My.Resources.Resources._15_button_addtofav_grey
        StatusBarItemAddToFav.ImageLight = My.Resources.Resources._15_button_addtofav_light
        StatusBarItemAddToFav.IsMenu = False
        StatusBarItemAddToFav.LastMouseState = NorveTec.LightweightControls.StatusBarItem.MouseState.MouseOutside
        StatusBarItemAddToFav.Menu = Nothing
        StatusBarItemAddToFav.MouseDownBackColor = System.Drawing.Color.Transparent
        StatusBarItemAddToFav.Name = "Favorite"
        StatusBarItemAddToFav.ShowSeperatorBar = True
        StatusBarItemAddToFav.Text = ""
        StatusBarItemAddToFav.Type = NorveTec.LightweightControls.StatusBarItem.StatusItemType.Button
        StatusBarItemAddToFav.VerticalAlignment = NorveTec.LightweightControls.StatusBarItem.VerticalAlign.VAlignCenter
        StatusBarItemAddToFav.Visible = True
        Me.StatusBarRDP.ItemsRight.Add(StatusBarItemDisconnect)
        Me.StatusBarRDP.ItemsRight.Add(StatusBarItemReconnect)
        Me.StatusBarRDP.ItemsRight.Add(StatusBarItemCamera)
        Me.StatusBarRDP.ItemsRight.Add(StatusBarItemAddToFav)
        Me.StatusBarRDP.Location = New System.Drawing.Point(0, 0)
        Me.StatusBarRDP.Name = "StatusBarRDP"
        Me.StatusBarRDP.RightSideOnTop = True
        Me.StatusBarRDP.Size = New System.Drawing.Size(580, 19)
        Me.StatusBarRDP.SpaceBetweenImageAndText = 1
        Me.StatusBarRDP.TabIndex = 1
        Me.StatusBarRDP.TabStop = False
        '
        'RDPControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelTerminal)
        Me.Controls.Add(Me.StatusBarRDP)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "RDPControl"
        Me.Size = New System.Drawing.Size(580, 400)
        Me.ContextMenuStripMainMenu.ResumeLayout(False)
        Me.PanelTerminal.ResumeLayout(False)
        Me.PanelCoverAxControl.ResumeLayout(False)
        Me.MultilabelConnectTo.ResumeLayout(False)
        Me.TabControlConnectTo.ResumeLayout(False)
        Me.TabPageLogon.ResumeLayout(False)
        Me.TabPageLogon.PerformLayout()
        CType(Me.NumericUpDownPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDisplay.ResumeLayout(False)
        Me.TabPageDisplay.PerformLayout()
        Me.GroupBoxColorDepth.ResumeLayout(False)
        Me.GroupBoxColorDepth.PerformLayout()
        Me.GroupBoxScreenSize.ResumeLayout(False)
        Me.GroupBoxScreenSize.PerformLayout()
        CType(Me.NumericUpDownHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageResources.ResumeLayout(False)
        Me.GroupBoxRedirectLocalResources.ResumeLayout(False)
        Me.GroupBoxRedirectLocalResources.PerformLayout()
        Me.GroupBoxWindowsKeyCombinations.ResumeLayout(False)
        Me.GroupBoxWindowsKeyCombinations.PerformLayout()
        Me.GroupBoxRemoteSound.ResumeLayout(False)
        Me.GroupBoxRemoteSound.PerformLayout()
        Me.TabPagePrograms.ResumeLayout(False)
        Me.TabPagePrograms.PerformLayout()
        Me.TabPageExperience.ResumeLayout(False)
        Me.TabPageExperience.PerformLayout()
        Me.GroupBoxAllow.ResumeLayout(False)
        Me.GroupBoxAllow.PerformLayout()
        Me.TabPageSecurity.ResumeLayout(False)
        Me.TabPageSecurity.PerformLayout()
        Me.GroupBoxTSGateway.ResumeLayout(False)
        Me.GroupBoxTSGateway.PerformLayout()
        Me.GroupBoxSecurity.ResumeLayout(False)
        Me.GroupBoxSecurity.PerformLayout()
        Me.PanelDisconnecting.ResumeLayout(False)
        Me.PanelConnecting.ResumeLayout(False)
        Me.PanelRedialing.ResumeLayout(False)
        Me.ContextMenuStripScreenCapture.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
