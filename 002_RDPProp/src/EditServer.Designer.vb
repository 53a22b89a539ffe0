<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditServer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabContainerMain = New RDPProp.TabContainer
        Me.TabItemCredentials = New RDPProp.TabItem
        Me.RadioButtonPromptCredentials = New System.Windows.Forms.RadioButton
        Me.RadioButtonUseSavedCredentials = New System.Windows.Forms.RadioButton
        Me.GroupBoxCredentialSource = New System.Windows.Forms.GroupBox
        Me.LabelDomain = New System.Windows.Forms.Label
        Me.TextBoxDomain = New System.Windows.Forms.TextBox
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.TabItemLocalResources = New RDPProp.TabItem
        Me.CheckBoxRedirectPrinters = New System.Windows.Forms.CheckBox
        Me.CheckBoxRedirectDrives = New System.Windows.Forms.CheckBox
        Me.ButtonSelectDrives = New System.Windows.Forms.Button
        Me.TabItemDevices = New RDPProp.TabItem
        Me.RadioButtonAllPlugAndPlay = New System.Windows.Forms.RadioButton
        Me.RadioButtonNoneRequired = New System.Windows.Forms.RadioButton
        Me.TabItemPrograms = New RDPProp.TabItem
        Me.RadioButtonStart = New System.Windows.Forms.RadioButton
        Me.RadioButtonCurrentFolder = New System.Windows.Forms.RadioButton
        Me.TextBoxApplication = New System.Windows.Forms.TextBox
        Me.LabelApplication = New System.Windows.Forms.Label
        Me.TabItemDisplay = New RDPProp.TabItem
        Me.TextBoxTitle = New System.Windows.Forms.TextBox
        Me.CheckBoxAdaptiveStickyScrollbars = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveMenuAnimations = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveFonts = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveDesktopComp = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveDesktopBackground = New System.Windows.Forms.CheckBox
        Me.CheckBoxAdaptiveThemes = New System.Windows.Forms.CheckBox
        Me.TabItemExperience = New RDPProp.TabItem
        Me.CheckBoxEnableBitmapCaching = New System.Windows.Forms.CheckBox
        Me.CheckBoxEnableCompressedBitmaps = New System.Windows.Forms.CheckBox
        Me.TabItemSession = New RDPProp.TabItem
        Me.CheckBoxShowSplashScreen = New System.Windows.Forms.CheckBox
        Me.ComboBoxColorDepth = New System.Windows.Forms.ComboBox
        Me.LabelColorDepth = New System.Windows.Forms.Label
        Me.ComboBoxResolution = New System.Windows.Forms.ComboBox
        Me.LabelResolution = New System.Windows.Forms.Label
        Me.TabContainerMain.SuspendLayout()
        Me.TabItemCredentials.SuspendLayout()
        Me.GroupBoxCredentialSource.SuspendLayout()
        Me.TabItemLocalResources.SuspendLayout()
        Me.TabItemDevices.SuspendLayout()
        Me.TabItemPrograms.SuspendLayout()
        Me.TabItemDisplay.SuspendLayout()
        Me.TabItemExperience.SuspendLayout()
        Me.TabItemSession.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(313, 407)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(394, 407)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'TabContainerMain
        '
        Me.TabContainerMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabContainerMain.Controls.Add(Me.TabItemCredentials)
        Me.TabContainerMain.Controls.Add(Me.TabItemLocalResources)
        Me.TabContainerMain.Controls.Add(Me.TabItemDevices)
        Me.TabContainerMain.Controls.Add(Me.TabItemPrograms)
        Me.TabContainerMain.Controls.Add(Me.TabItemDisplay)
        Me.TabContainerMain.Controls.Add(Me.TabItemExperience)
        Me.TabContainerMain.Controls.Add(Me.TabItemSession)
        Me.TabContainerMain.ItemSize = New System.Drawing.Size(42, 18)
        Me.TabContainerMain.Location = New System.Drawing.Point(8, 8)
        Me.TabContainerMain.Multiline = True
        Me.TabContainerMain.Name = "TabContainerMain"
        Me.TabContainerMain.SelectedIndex = 6
        Me.TabContainerMain.Size = New System.Drawing.Size(463, 393)
        Me.TabContainerMain.TabIndex = 0
        '
        'TabItemCredentials
        '
        Me.TabItemCredentials.Controls.Add(Me.RadioButtonPromptCredentials)
        Me.TabItemCredentials.Controls.Add(Me.RadioButtonUseSavedCredentials)
        Me.TabItemCredentials.Controls.Add(Me.GroupBoxCredentialSource)
        Me.TabItemCredentials.Location = New System.Drawing.Point(22, 4)
        Me.TabItemCredentials.Name = "TabItemCredentials"
        Me.TabItemCredentials.Size = New System.Drawing.Size(437, 385)
        Me.TabItemCredentials.TabIndex = 0
        Me.TabItemCredentials.Text = "Credentials"
        '
        'RadioButtonPromptCredentials
        '
        Me.RadioButtonPromptCredentials.AutoSize = True
        Me.RadioButtonPromptCredentials.Location = New System.Drawing.Point(15, 109)
        Me.RadioButtonPromptCredentials.Name = "RadioButtonPromptCredentials"
        Me.RadioButtonPromptCredentials.Size = New System.Drawing.Size(175, 17)
        Me.RadioButtonPromptCredentials.TabIndex = 5
        Me.RadioButtonPromptCredentials.Text = "Prompt for Credentials on Connect"
        Me.RadioButtonPromptCredentials.UseVisualStyleBackColor = True
        '
        'RadioButtonUseSavedCredentials
        '
        Me.RadioButtonUseSavedCredentials.AutoSize = True
        Me.RadioButtonUseSavedCredentials.Location = New System.Drawing.Point(15, 15)
        Me.RadioButtonUseSavedCredentials.Name = "RadioButtonUseSavedCredentials"
        Me.RadioButtonUseSavedCredentials.Size = New System.Drawing.Size(154, 17)
        Me.RadioButtonUseSavedCredentials.TabIndex = 4
        Me.RadioButtonUseSavedCredentials.Text = "Automatic Logon with these:"
        Me.RadioButtonUseSavedCredentials.UseVisualStyleBackColor = True
        '
        'GroupBoxCredentialSource
        '
        Me.GroupBoxCredentialSource.Controls.Add(Me.LabelDomain)
        Me.GroupBoxCredentialSource.Controls.Add(Me.TextBoxDomain)
        Me.GroupBoxCredentialSource.Controls.Add(Me.TextBoxUserName)
        Me.GroupBoxCredentialSource.Controls.Add(Me.LabelUserName)
        Me.GroupBoxCredentialSource.Controls.Add(Me.TextBoxPassword)
        Me.GroupBoxCredentialSource.Controls.Add(Me.LabelPassword)
        Me.GroupBoxCredentialSource.Location = New System.Drawing.Point(43, 35)
        Me.GroupBoxCredentialSource.Name = "GroupBoxCredentialSource"
        Me.GroupBoxCredentialSource.Size = New System.Drawing.Size(388, 68)
        Me.GroupBoxCredentialSource.TabIndex = 0
        Me.GroupBoxCredentialSource.TabStop = False
        '
        'LabelDomain
        '
        Me.LabelDomain.Location = New System.Drawing.Point(234, 13)
        Me.LabelDomain.Name = "LabelDomain"
        Me.LabelDomain.Size = New System.Drawing.Size(77, 19)
        Me.LabelDomain.TabIndex = 4
        Me.LabelDomain.Text = "Domain:"
        '
        'TextBoxDomain
        '
        Me.TextBoxDomain.Location = New System.Drawing.Point(235, 31)
        Me.TextBoxDomain.Name = "TextBoxDomain"
        Me.TextBoxDomain.Size = New System.Drawing.Size(147, 20)
        Me.TextBoxDomain.TabIndex = 2
        '
        'TextBoxUserName
        '
        Me.TextBoxUserName.Location = New System.Drawing.Point(6, 31)
        Me.TextBoxUserName.Name = "TextBoxUserName"
        Me.TextBoxUserName.Size = New System.Drawing.Size(222, 20)
        Me.TextBoxUserName.TabIndex = 0
        '
        'LabelUserName
        '
        Me.LabelUserName.Location = New System.Drawing.Point(7, 13)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(221, 19)
        Me.LabelUserName.TabIndex = 3
        Me.LabelUserName.Text = "User Name:"
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(6, 22)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.Size = New System.Drawing.Size(376, 20)
        Me.TextBoxPassword.TabIndex = 1
        Me.TextBoxPassword.UseSystemPasswordChar = True
        '
        'LabelPassword
        '
        Me.LabelPassword.Location = New System.Drawing.Point(9, 4)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(221, 22)
        Me.LabelPassword.TabIndex = 5
        Me.LabelPassword.Text = "Password:"
        '
        'TabItemLocalResources
        '
        Me.TabItemLocalResources.Controls.Add(Me.CheckBoxRedirectPrinters)
        Me.TabItemLocalResources.Controls.Add(Me.CheckBoxRedirectDrives)
        Me.TabItemLocalResources.Controls.Add(Me.ButtonSelectDrives)
        Me.TabItemLocalResources.Location = New System.Drawing.Point(22, 4)
        Me.TabItemLocalResources.Name = "TabItemLocalResources"
        Me.TabItemLocalResources.Size = New System.Drawing.Size(437, 385)
        Me.TabItemLocalResources.TabIndex = 6
        Me.TabItemLocalResources.Text = "Local Resources"
        '
        'CheckBoxRedirectPrinters
        '
        Me.CheckBoxRedirectPrinters.AutoSize = True
        Me.CheckBoxRedirectPrinters.Location = New System.Drawing.Point(15, 76)
        Me.CheckBoxRedirectPrinters.Name = "CheckBoxRedirectPrinters"
        Me.CheckBoxRedirectPrinters.Size = New System.Drawing.Size(192, 17)
        Me.CheckBoxRedirectPrinters.TabIndex = 2
        Me.CheckBoxRedirectPrinters.Text = "Redirect Printers and Clipboard Data"
        Me.CheckBoxRedirectPrinters.UseVisualStyleBackColor = True
        '
        'CheckBoxRedirectDrives
        '
        Me.CheckBoxRedirectDrives.AutoSize = True
        Me.CheckBoxRedirectDrives.Location = New System.Drawing.Point(15, 15)
        Me.CheckBoxRedirectDrives.Name = "CheckBoxRedirectDrives"
        Me.CheckBoxRedirectDrives.Size = New System.Drawing.Size(130, 17)
        Me.CheckBoxRedirectDrives.TabIndex = 1
        Me.CheckBoxRedirectDrives.Text = "Redirect Local Drives"
        Me.CheckBoxRedirectDrives.UseVisualStyleBackColor = True
        '
        'ButtonSelectDrives
        '
        Me.ButtonSelectDrives.Location = New System.Drawing.Point(45, 37)
        Me.ButtonSelectDrives.Name = "ButtonSelectDrives"
        Me.ButtonSelectDrives.Size = New System.Drawing.Size(126, 23)
        Me.ButtonSelectDrives.TabIndex = 0
        Me.ButtonSelectDrives.Text = "Select Drives..."
        Me.ButtonSelectDrives.UseVisualStyleBackColor = True
        '
        'TabItemDevices
        '
        Me.TabItemDevices.Controls.Add(Me.RadioButtonAllPlugAndPlay)
        Me.TabItemDevices.Controls.Add(Me.RadioButtonNoneRequired)
        Me.TabItemDevices.Location = New System.Drawing.Point(22, 4)
        Me.TabItemDevices.Name = "TabItemDevices"
        Me.TabItemDevices.Size = New System.Drawing.Size(437, 385)
        Me.TabItemDevices.TabIndex = 5
        Me.TabItemDevices.Text = "Devices"
        '
        'RadioButtonAllPlugAndPlay
        '
        Me.RadioButtonAllPlugAndPlay.AutoSize = True
        Me.RadioButtonAllPlugAndPlay.Location = New System.Drawing.Point(15, 36)
        Me.RadioButtonAllPlugAndPlay.Name = "RadioButtonAllPlugAndPlay"
        Me.RadioButtonAllPlugAndPlay.Size = New System.Drawing.Size(386, 17)
        Me.RadioButtonAllPlugAndPlay.TabIndex = 1
        Me.RadioButtonAllPlugAndPlay.Text = "All plug and play devices that are supported when connected (smart cards, Plug an" & _
            "d Play devices)"
        Me.RadioButtonAllPlugAndPlay.UseVisualStyleBackColor = True
        '
        'RadioButtonNoneRequired
        '
        Me.RadioButtonNoneRequired.AutoSize = True
        Me.RadioButtonNoneRequired.Location = New System.Drawing.Point(15, 13)
        Me.RadioButtonNoneRequired.Name = "RadioButtonNoneRequired"
        Me.RadioButtonNoneRequired.Size = New System.Drawing.Size(105, 17)
        Me.RadioButtonNoneRequired.TabIndex = 0
        Me.RadioButtonNoneRequired.Text = "None Required"
        Me.RadioButtonNoneRequired.UseVisualStyleBackColor = True
        '
        'TabItemPrograms
        '
        Me.TabItemPrograms.Controls.Add(Me.RadioButtonStart)
        Me.TabItemPrograms.Controls.Add(Me.RadioButtonCurrentFolder)
        Me.TabItemPrograms.Controls.Add(Me.TextBoxApplication)
        Me.TabItemPrograms.Controls.Add(Me.LabelApplication)
        Me.TabItemPrograms.Location = New System.Drawing.Point(22, 4)
        Me.TabItemPrograms.Name = "TabItemPrograms"
        Me.TabItemPrograms.Size = New System.Drawing.Size(437, 385)
        Me.TabItemPrograms.TabIndex = 4
        Me.TabItemPrograms.Text = "Programs"
        '
        'RadioButtonStart
        '
        Me.RadioButtonStart.AutoSize = True
        Me.RadioButtonStart.Location = New System.Drawing.Point(17, 38)
        Me.RadioButtonStart.Name = "RadioButtonStart"
        Me.RadioButtonStart.Size = New System.Drawing.Size(49, 17)
        Me.RadioButtonStart.TabIndex = 3
        Me.RadioButtonStart.Text = "Start"
        Me.RadioButtonStart.UseVisualStyleBackColor = True
        '
        'RadioButtonCurrentFolder
        '
        Me.RadioButtonCurrentFolder.AutoSize = True
        Me.RadioButtonCurrentFolder.Location = New System.Drawing.Point(17, 15)
        Me.RadioButtonCurrentFolder.Name = "RadioButtonCurrentFolder"
        Me.RadioButtonCurrentFolder.Size = New System.Drawing.Size(243, 17)
        Me.RadioButtonCurrentFolder.TabIndex = 2
        Me.RadioButtonCurrentFolder.Text = "Always Start the Following Application Upon:"
        Me.RadioButtonCurrentFolder.UseVisualStyleBackColor = True
        '
        'TextBoxApplication
        '
        Me.TextBoxApplication.Location = New System.Drawing.Point(15, 76)
        Me.TextBoxApplication.Name = "TextBoxApplication"
        Me.TextBoxApplication.Size = New System.Drawing.Size(408, 20)
        Me.TextBoxApplication.TabIndex = 1
        '
        'LabelApplication
        '
        Me.LabelApplication.Location = New System.Drawing.Point(15, 57)
        Me.LabelApplication.Name = "LabelApplication"
        Me.LabelApplication.Size = New System.Drawing.Size(257, 16)
        Me.LabelApplication.TabIndex = 0
        Me.LabelApplication.Text = "Program Path and File:"
        '
        'TabItemDisplay
        '
        Me.TabItemDisplay.Controls.Add(Me.TextBoxTitle)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveStickyScrollbars)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveMenuAnimations)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveFonts)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveDesktopComp)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveShowWindowContentsWhileDragging)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveDesktopBackground)
        Me.TabItemDisplay.Controls.Add(Me.CheckBoxAdaptiveThemes)
        Me.TabItemDisplay.Location = New System.Drawing.Point(22, 4)
        Me.TabItemDisplay.Name = "TabItemDisplay"
        Me.TabItemDisplay.Size = New System.Drawing.Size(437, 385)
        Me.TabItemDisplay.TabIndex = 3
        Me.TabItemDisplay.Text = "Display"
        '
        'TextBoxTitle
        '
        Me.TextBoxTitle.Location = New System.Drawing.Point(5, 8)
        Me.TextBoxTitle.Multiline = True
        Me.TextBoxTitle.Name = "TextBoxTitle"
        Me.TextBoxTitle.Size = New System.Drawing.Size(418, 51)
        Me.TextBoxTitle.TabIndex = 8
        '
        'CheckBoxAdaptiveStickyScrollbars
        '
        Me.CheckBoxAdaptiveStickyScrollbars.AutoSize = True
        Me.CheckBoxAdaptiveStickyScrollbars.Enabled = False
        Me.CheckBoxAdaptiveStickyScrollbars.Location = New System.Drawing.Point(29, 258)
        Me.CheckBoxAdaptiveStickyScrollbars.Name = "CheckBoxAdaptiveStickyScrollbars"
        Me.CheckBoxAdaptiveStickyScrollbars.Size = New System.Drawing.Size(307, 17)
        Me.CheckBoxAdaptiveStickyScrollbars.TabIndex = 7
        Me.CheckBoxAdaptiveStickyScrollbars.Text = "Sticky Scrollbars (in non-maximized windows only) (Windows XP Only)"
        Me.CheckBoxAdaptiveStickyScrollbars.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveMenuAnimations
        '
        Me.CheckBoxAdaptiveMenuAnimations.AutoSize = True
        Me.CheckBoxAdaptiveMenuAnimations.Enabled = False
        Me.CheckBoxAdaptiveMenuAnimations.Location = New System.Drawing.Point(29, 235)
        Me.CheckBoxAdaptiveMenuAnimations.Name = "CheckBoxAdaptiveMenuAnimations"
        Me.CheckBoxAdaptiveMenuAnimations.Size = New System.Drawing.Size(106, 17)
        Me.CheckBoxAdaptiveMenuAnimations.TabIndex = 6
        Me.CheckBoxAdaptiveMenuAnimations.Text = "Menu Animation"
        Me.CheckBoxAdaptiveMenuAnimations.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveFonts
        '
        Me.CheckBoxAdaptiveFonts.AutoSize = True
        Me.CheckBoxAdaptiveFonts.Enabled = False
        Me.CheckBoxAdaptiveFonts.Location = New System.Drawing.Point(29, 212)
        Me.CheckBoxAdaptiveFonts.Name = "CheckBoxAdaptiveFonts"
        Me.CheckBoxAdaptiveFonts.Size = New System.Drawing.Size(85, 17)
        Me.CheckBoxAdaptiveFonts.TabIndex = 5
        Me.CheckBoxAdaptiveFonts.Text = "Font smooth"
        Me.CheckBoxAdaptiveFonts.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveDesktopComp
        '
        Me.CheckBoxAdaptiveDesktopComp.AutoSize = True
        Me.CheckBoxAdaptiveDesktopComp.Enabled = False
        Me.CheckBoxAdaptiveDesktopComp.Location = New System.Drawing.Point(29, 190)
        Me.CheckBoxAdaptiveDesktopComp.Name = "CheckBoxAdaptiveDesktopComp"
        Me.CheckBoxAdaptiveDesktopComp.Size = New System.Drawing.Size(113, 17)
        Me.CheckBoxAdaptiveDesktopComp.TabIndex = 4
        Me.CheckBoxAdaptiveDesktopComp.Text = "Desktop Composition"
        Me.CheckBoxAdaptiveDesktopComp.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveShowWindowContentsWhileDragging
        '
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.AutoSize = True
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.Enabled = False
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.Location = New System.Drawing.Point(29, 144)
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.Name = "CheckBoxAdaptiveShowWindowContentsWhileDragging"
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.Size = New System.Drawing.Size(171, 17)
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.TabIndex = 3
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.Text = "Show window Contents while Drag"
        Me.CheckBoxAdaptiveShowWindowContentsWhileDragging.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveDesktopBackground
        '
        Me.CheckBoxAdaptiveDesktopBackground.AutoSize = True
        Me.CheckBoxAdaptiveDesktopBackground.Enabled = False
        Me.CheckBoxAdaptiveDesktopBackground.Location = New System.Drawing.Point(29, 167)
        Me.CheckBoxAdaptiveDesktopBackground.Name = "CheckBoxAdaptiveDesktopBackground"
        Me.CheckBoxAdaptiveDesktopBackground.Size = New System.Drawing.Size(88, 17)
        Me.CheckBoxAdaptiveDesktopBackground.TabIndex = 2
        Me.CheckBoxAdaptiveDesktopBackground.Text = "Background"
        Me.CheckBoxAdaptiveDesktopBackground.UseVisualStyleBackColor = True
        '
        'CheckBoxAdaptiveThemes
        '
        Me.CheckBoxAdaptiveThemes.AutoSize = True
        Me.CheckBoxAdaptiveThemes.Enabled = False
        Me.CheckBoxAdaptiveThemes.Location = New System.Drawing.Point(29, 121)
        Me.CheckBoxAdaptiveThemes.Name = "CheckBoxAdaptiveThemes"
        Me.CheckBoxAdaptiveThemes.Size = New System.Drawing.Size(60, 17)
        Me.CheckBoxAdaptiveThemes.TabIndex = 1
        Me.CheckBoxAdaptiveThemes.Text = "Themes"
        Me.CheckBoxAdaptiveThemes.UseVisualStyleBackColor = True
        '
        'TabItemExperience
        '
        Me.TabItemExperience.Controls.Add(Me.CheckBoxEnableBitmapCaching)
        Me.TabItemExperience.Controls.Add(Me.CheckBoxEnableCompressedBitmaps)
        Me.TabItemExperience.Location = New System.Drawing.Point(22, 4)
        Me.TabItemExperience.Name = "TabItemExperience"
        Me.TabItemExperience.Size = New System.Drawing.Size(437, 385)
        Me.TabItemExperience.TabIndex = 2
        Me.TabItemExperience.Text = "Experience"
        '
        'CheckBoxEnableBitmapCaching
        '
        Me.CheckBoxEnableBitmapCaching.AutoSize = True
        Me.CheckBoxEnableBitmapCaching.Location = New System.Drawing.Point(15, 36)
        Me.CheckBoxEnableBitmapCaching.Name = "CheckBoxEnableBitmapCaching"
        Me.CheckBoxEnableBitmapCaching.Size = New System.Drawing.Size(148, 17)
        Me.CheckBoxEnableBitmapCaching.TabIndex = 1
        Me.CheckBoxEnableBitmapCaching.Text = "Enable Bitmap Caching"
        Me.CheckBoxEnableBitmapCaching.UseVisualStyleBackColor = True
        '
        'CheckBoxEnableCompressedBitmaps
        '
        Me.CheckBoxEnableCompressedBitmaps.AutoSize = True
        Me.CheckBoxEnableCompressedBitmaps.Location = New System.Drawing.Point(15, 13)
        Me.CheckBoxEnableCompressedBitmaps.Name = "CheckBoxEnableCompressedBitmaps"
        Me.CheckBoxEnableCompressedBitmaps.Size = New System.Drawing.Size(173, 17)
        Me.CheckBoxEnableCompressedBitmaps.TabIndex = 0
        Me.CheckBoxEnableCompressedBitmaps.Text = "Enable Compressed Bitmaps"
        Me.CheckBoxEnableCompressedBitmaps.UseVisualStyleBackColor = True
        '
        'TabItemSession
        '
        Me.TabItemSession.Controls.Add(Me.CheckBoxShowSplashScreen)
        Me.TabItemSession.Controls.Add(Me.ComboBoxColorDepth)
        Me.TabItemSession.Controls.Add(Me.LabelColorDepth)
        Me.TabItemSession.Controls.Add(Me.ComboBoxResolution)
        Me.TabItemSession.Controls.Add(Me.LabelResolution)
        Me.TabItemSession.Location = New System.Drawing.Point(22, 4)
        Me.TabItemSession.Name = "TabItemSession"
        Me.TabItemSession.Size = New System.Drawing.Size(437, 385)
        Me.TabItemSession.TabIndex = 1
        Me.TabItemSession.Text = "Session"
        '
        'CheckBoxShowSplashScreen
        '
        Me.CheckBoxShowSplashScreen.AutoSize = True
        Me.CheckBoxShowSplashScreen.Location = New System.Drawing.Point(17, 132)
        Me.CheckBoxShowSplashScreen.Name = "CheckBoxShowSplashScreen"
        Me.CheckBoxShowSplashScreen.Size = New System.Drawing.Size(134, 17)
        Me.CheckBoxShowSplashScreen.TabIndex = 4
        Me.CheckBoxShowSplashScreen.Text = "Show Splash Screen"
        Me.CheckBoxShowSplashScreen.UseVisualStyleBackColor = True
        '
        'ComboBoxColorDepth
        '
        Me.ComboBoxColorDepth.FormattingEnabled = True
        Me.ComboBoxColorDepth.Items.AddRange(New Object() {"0", "8", "15", "16", "32"})
        Me.ComboBoxColorDepth.Location = New System.Drawing.Point(216, 32)
        Me.ComboBoxColorDepth.Name = "ComboBoxColorDepth"
        Me.ComboBoxColorDepth.Size = New System.Drawing.Size(197, 21)
        Me.ComboBoxColorDepth.TabIndex = 3
        '
        'LabelColorDepth
        '
        Me.LabelColorDepth.AutoSize = True
        Me.LabelColorDepth.Location = New System.Drawing.Point(16, 39)
        Me.LabelColorDepth.Name = "LabelColorDepth"
        Me.LabelColorDepth.Size = New System.Drawing.Size(111, 13)
        Me.LabelColorDepth.TabIndex = 2
        Me.LabelColorDepth.Text = "Color Depth [C]olors:"
        '
        'ComboBoxResolution
        '
        Me.ComboBoxResolution.FormattingEnabled = True
        Me.ComboBoxResolution.Items.AddRange(New Object() {"Full Screen", "640x480", "800x600", "1024x768", "1280x1024", "1600x1200"})
        Me.ComboBoxResolution.Location = New System.Drawing.Point(216, 5)
        Me.ComboBoxResolution.Name = "ComboBoxResolution"
        Me.ComboBoxResolution.Size = New System.Drawing.Size(197, 21)
        Me.ComboBoxResolution.TabIndex = 1
        '
        'LabelResolution
        '
        Me.LabelResolution.AutoSize = True
        Me.LabelResolution.Location = New System.Drawing.Point(16, 13)
        Me.LabelResolution.Name = "LabelResolution"
        Me.LabelResolution.Size = New System.Drawing.Size(85, 13)
        Me.LabelResolution.TabIndex = 0
        Me.LabelResolution.Text = "&Resolution: W x H"
        '
        'EditServer
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(479, 437)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TabContainerMain)
        Me.MinimumSize = New System.Drawing.Size(487, 442)
        Me.Name = "EditServer"
        Me.Text = "EditServer"
        Me.TabContainerMain.ResumeLayout(False)
        Me.TabItemCredentials.ResumeLayout(False)
        Me.TabItemCredentials.PerformLayout()
        Me.GroupBoxCredentialSource.ResumeLayout(False)
        Me.GroupBoxCredentialSource.PerformLayout()
        Me.TabItemLocalResources.ResumeLayout(False)
        Me.TabItemLocalResources.PerformLayout()
        Me.TabItemDevices.ResumeLayout(False)
        Me.TabItemDevices.PerformLayout()
        Me.TabItemPrograms.ResumeLayout(False)
        Me.TabItemPrograms.PerformLayout()
        Me.TabItemDisplay.ResumeLayout(False)
        Me.TabItemDisplay.PerformLayout()
        Me.TabItemExperience.ResumeLayout(False)
        Me.TabItemExperience.PerformLayout()
        Me.TabItemSession.ResumeLayout(False)
        Me.TabItemSession.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ButtonOK As System.Windows.Forms.Button
    Private WithEvents ButtonCancel As System.Windows.Forms.Button
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabContainerMain As RDPProp.TabContainer
    Friend WithEvents TabItemCredentials As RDPProp.TabItem
    Friend WithEvents RadioButtonPromptCredentials As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUseSavedCredentials As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxCredentialSource As System.Windows.Forms.GroupBox
    Friend WithEvents LabelDomain As System.Windows.Forms.Label
    Friend WithEvents TextBoxDomain As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents TabItemPrograms As RDPProp.TabItem
    Friend WithEvents RadioButtonStart As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCurrentFolder As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxApplication As System.Windows.Forms.TextBox
    Friend WithEvents LabelApplication As System.Windows.Forms.Label
    Friend WithEvents TabItemDisplay As RDPProp.TabItem
    Friend WithEvents CheckBoxAdaptiveThemes As System.Windows.Forms.CheckBox
    Friend WithEvents TabItemExperience As RDPProp.TabItem
    Friend WithEvents CheckBoxEnableBitmapCaching As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEnableCompressedBitmaps As System.Windows.Forms.CheckBox
    Friend WithEvents TabItemSession As RDPProp.TabItem
    Friend WithEvents CheckBoxShowSplashScreen As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxColorDepth As System.Windows.Forms.ComboBox
    Friend WithEvents LabelColorDepth As System.Windows.Forms.Label
    Friend WithEvents ComboBoxResolution As System.Windows.Forms.ComboBox
    Friend WithEvents LabelResolution As System.Windows.Forms.Label
    Friend WithEvents TabItemDevices As RDPProp.TabItem
    Friend WithEvents RadioButtonAllPlugAndPlay As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNoneRequired As System.Windows.Forms.RadioButton
    Friend WithEvents TabItemLocalResources As RDPProp.TabItem
    Friend WithEvents CheckBoxRedirectPrinters As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRedirectDrives As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonSelectDrives As System.Windows.Forms.Button
    Friend WithEvents TextBoxTitle As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxAdaptiveDesktopComp As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdaptiveShowWindowContentsWhileDragging As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdaptiveDesktopBackground As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdaptiveFonts As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdaptiveMenuAnimations As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAdaptiveStickyScrollbars As System.Windows.Forms.CheckBox
End Class
