<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteComputerInfoControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteComputerInfoControl))
        Me.ListViewTSEnumeration = New System.Windows.Forms.ListView()
        Me.ColumnSession = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnState = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnIdle = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnLogonTime = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnClientComputer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStripListView = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SendMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBoxPing = New System.Windows.Forms.GroupBox()
        Me.LinkLabelSetTimeout = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelSuccessfulPings = New System.Windows.Forms.Label()
        Me.LabelPacketLoss = New System.Windows.Forms.Label()
        Me.LabelLastResponseTime = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelPort = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LabelServerDNSName = New System.Windows.Forms.Label()
        Me.LabelServerIPAddress = New System.Windows.Forms.Label()
        Me.LabelServerPortStatus = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PanelScanning = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonLogoff = New System.Windows.Forms.Button()
        Me.ButtonDisconnect = New System.Windows.Forms.Button()
        Me.ButtonSendMessage = New System.Windows.Forms.Button()
        Me.PanelError = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TimerSetFocus = New System.Windows.Forms.Timer(Me.components)
        Me.PanelVistaUAC = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelVistaMask = New System.Windows.Forms.Label()
        Me.LinkLabelUACElevate = New System.Windows.Forms.LinkLabel()
        Me.ContextMenuStripListView.SuspendLayout()
        Me.GroupBoxPing.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.PanelScanning.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.PanelError.SuspendLayout()
        Me.PanelVistaUAC.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListViewTSEnumeration
        '
        Me.ListViewTSEnumeration.AllowColumnReorder = True
        Me.ListViewTSEnumeration.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnSession, Me.ColumnID, Me.ColumnState, Me.ColumnUser, Me.ColumnIdle, Me.ColumnLogonTime, Me.ColumnClientComputer})
        Me.ListViewTSEnumeration.ContextMenuStrip = Me.ContextMenuStripListView
        Me.ListViewTSEnumeration.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListViewTSEnumeration.FullRowSelect = True
        Me.ListViewTSEnumeration.HideSelection = False
        Me.ListViewTSEnumeration.Location = New System.Drawing.Point(3, 16)
        Me.ListViewTSEnumeration.MultiSelect = False
        Me.ListViewTSEnumeration.Name = "ListViewTSEnumeration"
        Me.ListViewTSEnumeration.ShowGroups = False
        Me.ListViewTSEnumeration.Size = New System.Drawing.Size(658, 224)
        Me.ListViewTSEnumeration.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewTSEnumeration.TabIndex = 0
        Me.ListViewTSEnumeration.UseCompatibleStateImageBehavior = False
        Me.ListViewTSEnumeration.View = System.Windows.Forms.View.Details
        '
        'ColumnSession
        '
        Me.ColumnSession.Text = "Session"
        Me.ColumnSession.Width = 80
        '
        'ColumnID
        '
        Me.ColumnID.Text = "ID"
        Me.ColumnID.Width = 52
        '
        'ColumnState
        '
        Me.ColumnState.Text = "State"
        Me.ColumnState.Width = 85
        '
        'ColumnUser
        '
        Me.ColumnUser.Text = "User"
        Me.ColumnUser.Width = 100
        '
        'ColumnIdle
        '
        Me.ColumnIdle.Text = "Idle / Disconnected"
        Me.ColumnIdle.Width = 92
        '
        'ColumnLogonTime
        '
        Me.ColumnLogonTime.Text = "Logon Time"
        Me.ColumnLogonTime.Width = 122
        '
        'ColumnClientComputer
        '
        Me.ColumnClientComputer.Text = "Client Computer"
        Me.ColumnClientComputer.Width = 95
        '
        'ContextMenuStripListView
        '
        Me.ContextMenuStripListView.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendMessageToolStripMenuItem, Me.DisconnectToolStripMenuItem, Me.LogOffToolStripMenuItem, Me.ToolStripSeparator1, Me.RefreshToolStripMenuItem})
        Me.ContextMenuStripListView.Name = "ContextMenuStripListView"
        Me.ContextMenuStripListView.Size = New System.Drawing.Size(149, 98)
        '
        'SendMessageToolStripMenuItem
        '
        Me.SendMessageToolStripMenuItem.Enabled = False
        Me.SendMessageToolStripMenuItem.Name = "SendMessageToolStripMenuItem"
        Me.SendMessageToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.SendMessageToolStripMenuItem.Text = "Send &Message"
        '
        'DisconnectToolStripMenuItem
        '
        Me.DisconnectToolStripMenuItem.Enabled = False
        Me.DisconnectToolStripMenuItem.Name = "DisconnectToolStripMenuItem"
        Me.DisconnectToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.DisconnectToolStripMenuItem.Text = "&Disconnect"
        '
        'LogOffToolStripMenuItem
        '
        Me.LogOffToolStripMenuItem.Enabled = False
        Me.LogOffToolStripMenuItem.Name = "LogOffToolStripMenuItem"
        Me.LogOffToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.LogOffToolStripMenuItem.Text = "&Log off"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(145, 6)
        '
        'RefreshToolStripMenuItem
        '
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        Me.RefreshToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.RefreshToolStripMenuItem.Text = "&Refresh"
        '
        'GroupBoxPing
        '
        Me.GroupBoxPing.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxPing.Controls.Add(Me.LinkLabelSetTimeout)
        Me.GroupBoxPing.Controls.Add(Me.Label3)
        Me.GroupBoxPing.Controls.Add(Me.Label2)
        Me.GroupBoxPing.Controls.Add(Me.Label1)
        Me.GroupBoxPing.Controls.Add(Me.LabelSuccessfulPings)
        Me.GroupBoxPing.Controls.Add(Me.LabelPacketLoss)
        Me.GroupBoxPing.Controls.Add(Me.LabelLastResponseTime)
        Me.GroupBoxPing.Location = New System.Drawing.Point(488, 3)
        Me.GroupBoxPing.Name = "GroupBoxPing"
        Me.GroupBoxPing.Size = New System.Drawing.Size(179, 75)
        Me.GroupBoxPing.TabIndex = 1
        Me.GroupBoxPing.TabStop = False
        Me.GroupBoxPing.Text = "Ping"
        '
        'LinkLabelSetTimeout
        '
        Me.LinkLabelSetTimeout.AutoSize = True
        Me.LinkLabelSetTimeout.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.7!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelSetTimeout.Location = New System.Drawing.Point(118, 0)
        Me.LinkLabelSetTimeout.Name = "LinkLabelSetTimeout"
        Me.LinkLabelSetTimeout.Size = New System.Drawing.Size(54, 12)
        Me.LinkLabelSetTimeout.TabIndex = 1
        Me.LinkLabelSetTimeout.TabStop = True
        Me.LinkLabelSetTimeout.Text = "Set Timeout"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 54)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Success: "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 35)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Packet Loss: "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Last Response Time: "
        '
        'LabelSuccessfulPings
        '
        Me.LabelSuccessfulPings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelSuccessfulPings.Location = New System.Drawing.Point(58, 54)
        Me.LabelSuccessfulPings.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelSuccessfulPings.Name = "LabelSuccessfulPings"
        Me.LabelSuccessfulPings.Size = New System.Drawing.Size(115, 13)
        Me.LabelSuccessfulPings.TabIndex = 0
        Me.LabelSuccessfulPings.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelPacketLoss
        '
        Me.LabelPacketLoss.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelPacketLoss.Location = New System.Drawing.Point(74, 35)
        Me.LabelPacketLoss.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelPacketLoss.Name = "LabelPacketLoss"
        Me.LabelPacketLoss.Size = New System.Drawing.Size(99, 13)
        Me.LabelPacketLoss.TabIndex = 0
        Me.LabelPacketLoss.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LabelLastResponseTime
        '
        Me.LabelLastResponseTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelLastResponseTime.Location = New System.Drawing.Point(113, 16)
        Me.LabelLastResponseTime.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelLastResponseTime.Name = "LabelLastResponseTime"
        Me.LabelLastResponseTime.Size = New System.Drawing.Size(60, 13)
        Me.LabelLastResponseTime.TabIndex = 0
        Me.LabelLastResponseTime.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LabelPort)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.LabelServerDNSName)
        Me.GroupBox1.Controls.Add(Me.LabelServerIPAddress)
        Me.GroupBox1.Controls.Add(Me.LabelServerPortStatus)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(479, 75)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Network Information"
        '
        'LabelPort
        '
        Me.LabelPort.AutoSize = True
        Me.LabelPort.Location = New System.Drawing.Point(6, 54)
        Me.LabelPort.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(62, 13)
        Me.LabelPort.TabIndex = 0
        Me.LabelPort.Text = "Port Status:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 35)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "IP Address:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 16)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Name (DNS):"
        '
        'LabelServerDNSName
        '
        Me.LabelServerDNSName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelServerDNSName.Location = New System.Drawing.Point(100, 16)
        Me.LabelServerDNSName.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelServerDNSName.Name = "LabelServerDNSName"
        Me.LabelServerDNSName.Size = New System.Drawing.Size(373, 13)
        Me.LabelServerDNSName.TabIndex = 0
        '
        'LabelServerIPAddress
        '
        Me.LabelServerIPAddress.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelServerIPAddress.Location = New System.Drawing.Point(100, 35)
        Me.LabelServerIPAddress.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelServerIPAddress.Name = "LabelServerIPAddress"
        Me.LabelServerIPAddress.Size = New System.Drawing.Size(373, 13)
        Me.LabelServerIPAddress.TabIndex = 0
        '
        'LabelServerPortStatus
        '
        Me.LabelServerPortStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabelServerPortStatus.Location = New System.Drawing.Point(100, 54)
        Me.LabelServerPortStatus.Margin = New System.Windows.Forms.Padding(3)
        Me.LabelServerPortStatus.Name = "LabelServerPortStatus"
        Me.LabelServerPortStatus.Size = New System.Drawing.Size(373, 13)
        Me.LabelServerPortStatus.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.ListViewTSEnumeration)
        Me.GroupBox2.Controls.Add(Me.PanelScanning)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.PanelError)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 80)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(664, 267)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Remote Desktop Sessions"
        '
        'PanelScanning
        '
        Me.PanelScanning.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelScanning.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PanelScanning.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelScanning.Controls.Add(Me.Label9)
        Me.PanelScanning.Location = New System.Drawing.Point(234, 126)
        Me.PanelScanning.Name = "PanelScanning"
        Me.PanelScanning.Size = New System.Drawing.Size(196, 33)
        Me.PanelScanning.TabIndex = 3
        Me.PanelScanning.Visible = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(194, 31)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Scanning... Please wait."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ButtonRefresh)
        Me.Panel1.Controls.Add(Me.ButtonLogoff)
        Me.Panel1.Controls.Add(Me.ButtonDisconnect)
        Me.Panel1.Controls.Add(Me.ButtonSendMessage)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 240)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(658, 24)
        Me.Panel1.TabIndex = 4
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ButtonRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonRefresh.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonRefresh.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonRefresh.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonRefresh.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRefresh.Location = New System.Drawing.Point(559, 2)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(99, 22)
        Me.ButtonRefresh.TabIndex = 3
        Me.ButtonRefresh.Text = "&Refresh (F5)"
        Me.ButtonRefresh.UseVisualStyleBackColor = False
        '
        'ButtonLogoff
        '
        Me.ButtonLogoff.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonLogoff.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonLogoff.Enabled = False
        Me.ButtonLogoff.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonLogoff.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonLogoff.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonLogoff.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonLogoff.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLogoff.Location = New System.Drawing.Point(210, 2)
        Me.ButtonLogoff.Name = "ButtonLogoff"
        Me.ButtonLogoff.Size = New System.Drawing.Size(99, 22)
        Me.ButtonLogoff.TabIndex = 2
        Me.ButtonLogoff.Text = "&Log off"
        Me.ButtonLogoff.UseVisualStyleBackColor = False
        '
        'ButtonDisconnect
        '
        Me.ButtonDisconnect.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonDisconnect.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonDisconnect.Enabled = False
        Me.ButtonDisconnect.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonDisconnect.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonDisconnect.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonDisconnect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonDisconnect.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonDisconnect.Location = New System.Drawing.Point(105, 2)
        Me.ButtonDisconnect.Name = "ButtonDisconnect"
        Me.ButtonDisconnect.Size = New System.Drawing.Size(99, 22)
        Me.ButtonDisconnect.TabIndex = 1
        Me.ButtonDisconnect.Text = "&Disconnect"
        Me.ButtonDisconnect.UseVisualStyleBackColor = False
        '
        'ButtonSendMessage
        '
        Me.ButtonSendMessage.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ButtonSendMessage.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonSendMessage.Enabled = False
        Me.ButtonSendMessage.FlatAppearance.BorderColor = System.Drawing.SystemColors.ControlDark
        Me.ButtonSendMessage.FlatAppearance.MouseDownBackColor = System.Drawing.SystemColors.Control
        Me.ButtonSendMessage.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ButtonSendMessage.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonSendMessage.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonSendMessage.Location = New System.Drawing.Point(0, 2)
        Me.ButtonSendMessage.Name = "ButtonSendMessage"
        Me.ButtonSendMessage.Size = New System.Drawing.Size(99, 22)
        Me.ButtonSendMessage.TabIndex = 0
        Me.ButtonSendMessage.Text = "Send &Message"
        Me.ButtonSendMessage.UseVisualStyleBackColor = False
        '
        'PanelError
        '
        Me.PanelError.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelError.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.PanelError.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelError.Controls.Add(Me.Label7)
        Me.PanelError.Controls.Add(Me.LinkLabel1)
        Me.PanelError.Controls.Add(Me.Label8)
        Me.PanelError.Location = New System.Drawing.Point(153, 92)
        Me.PanelError.Name = "PanelError"
        Me.PanelError.Size = New System.Drawing.Size(359, 97)
        Me.PanelError.TabIndex = 2
        Me.PanelError.Visible = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Location = New System.Drawing.Point(0, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(357, 55)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = resources.GetString("Label7.Text")
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel1.Location = New System.Drawing.Point(0, 75)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(357, 20)
        Me.LinkLabel1.TabIndex = 2
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click here to specify alternate credentials"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(357, 20)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "Cannot retrieve remote desktop session information."
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TimerSetFocus
        '
        Me.TimerSetFocus.Enabled = True
        Me.TimerSetFocus.Interval = 1
        '
        'PanelVistaUAC
        '
        Me.PanelVistaUAC.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PanelVistaUAC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelVistaUAC.Controls.Add(Me.PictureBox1)
        Me.PanelVistaUAC.Controls.Add(Me.LabelVistaMask)
        Me.PanelVistaUAC.Controls.Add(Me.LinkLabelUACElevate)
        Me.PanelVistaUAC.Location = New System.Drawing.Point(158, 178)
        Me.PanelVistaUAC.Name = "PanelVistaUAC"
        Me.PanelVistaUAC.Size = New System.Drawing.Size(354, 85)
        Me.PanelVistaUAC.TabIndex = 100
        Me.PanelVistaUAC.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(36, 45)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'LabelVistaMask
        '
        Me.LabelVistaMask.Location = New System.Drawing.Point(46, 1)
        Me.LabelVistaMask.Name = "LabelVistaMask"
        Me.LabelVistaMask.Size = New System.Drawing.Size(303, 63)
        Me.LabelVistaMask.TabIndex = 0
        Me.LabelVistaMask.Text = resources.GetString("LabelVistaMask.Text")
        Me.LabelVistaMask.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LinkLabelUACElevate
        '
        Me.LinkLabelUACElevate.Location = New System.Drawing.Point(46, 64)
        Me.LinkLabelUACElevate.Name = "LinkLabelUACElevate"
        Me.LinkLabelUACElevate.Size = New System.Drawing.Size(303, 18)
        Me.LinkLabelUACElevate.TabIndex = 2
        Me.LinkLabelUACElevate.TabStop = True
        Me.LinkLabelUACElevate.Text = "Click here to elevate to an administrator account"
        Me.LinkLabelUACElevate.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'RemoteComputerInfoControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBoxPing)
        Me.Controls.Add(Me.PanelVistaUAC)
        Me.MinimumSize = New System.Drawing.Size(400, 200)
        Me.Name = "RemoteComputerInfoControl"
        Me.Size = New System.Drawing.Size(670, 350)
        Me.ContextMenuStripListView.ResumeLayout(False)
        Me.GroupBoxPing.ResumeLayout(False)
        Me.GroupBoxPing.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.PanelScanning.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.PanelError.ResumeLayout(False)
        Me.PanelVistaUAC.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListViewTSEnumeration As System.Windows.Forms.ListView
    Friend WithEvents ColumnSession As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnID As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnState As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBoxPing As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelLastResponseTime As System.Windows.Forms.Label
    Friend WithEvents LabelSuccessfulPings As System.Windows.Forms.Label
    Friend WithEvents LabelPacketLoss As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents LabelServerDNSName As System.Windows.Forms.Label
    Friend WithEvents LabelServerIPAddress As System.Windows.Forms.Label
    Friend WithEvents LabelServerPortStatus As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PanelError As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PanelScanning As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ColumnUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnClientComputer As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnIdle As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnLogonTime As System.Windows.Forms.ColumnHeader
    Friend WithEvents TimerSetFocus As System.Windows.Forms.Timer
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonSendMessage As System.Windows.Forms.Button
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents ButtonLogoff As System.Windows.Forms.Button
    Friend WithEvents ButtonDisconnect As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripListView As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SendMessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DisconnectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LogOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkLabelSetTimeout As System.Windows.Forms.LinkLabel
    Friend WithEvents PanelVistaUAC As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelVistaMask As System.Windows.Forms.Label
    Friend WithEvents LinkLabelUACElevate As System.Windows.Forms.LinkLabel

End Class
