<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageGroup
    Inherits System.Windows.Forms.UserControl

    'Override "Dispose" to make sure that VS design-time objects get cleaned up. Otherwise, this app may refuse to close immed after VS is shut down
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelContent = New System.Windows.Forms.Panel()
        Me.ContextMenuStripIcon = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SendTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToTherightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToTheleftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.DetachFloatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllTabsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.PanelTabs = New NorveTec.TabPanel.PageGroupTopPanel()
        Me.TimerScrollLeft = New System.Windows.Forms.Timer(Me.components)
        Me.TimerScrollRight = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRepaintTabsNextTick = New System.Windows.Forms.Timer(Me.components)
        Me.TimerRepaintTabsAfterDelay = New System.Windows.Forms.Timer(Me.components)
        Me.TimerLoadingAnimation = New System.Windows.Forms.Timer(Me.components)
        Me.TimerResetScrollOffset = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStripAdd = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewTabToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToTherightToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToTheleftToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BelowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.NewDetachedFloatingTabToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseAllTabsInThisPaneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStripIcon.SuspendLayout()
        Me.PanelTop.SuspendLayout()
        Me.ContextMenuStripAdd.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelContent
        '
        Me.PanelContent.BackColor = System.Drawing.SystemColors.Control
        Me.PanelContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelContent.Location = New System.Drawing.Point(0, 24)
        Me.PanelContent.Name = "PanelContent"
        Me.PanelContent.Size = New System.Drawing.Size(500, 276)
        Me.PanelContent.TabIndex = 1
        '
        'ContextMenuStripIcon
        '
        Me.ContextMenuStripIcon.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SendTabToolStripMenuItem, Me.ToolStripSeparator1, Me.NewTabToolStripMenuItem, Me.ToolStripSeparator2, Me.CloseTabToolStripMenuItem, Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem, Me.CloseAllTabsToolStripMenuItem})
        Me.ContextMenuStripIcon.Name = "ContextMenuStripRightClick"
        Me.ContextMenuStripIcon.Size = New System.Drawing.Size(334, 126)
        '
        'SendTabToolStripMenuItem
        '
        Me.SendTabToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToTherightToolStripMenuItem, Me.ToTheleftToolStripMenuItem, Me.AboveToolStripMenuItem, Me.BelowToolStripMenuItem, Me.ToolStripSeparator5, Me.DetachFloatToolStripMenuItem})
        Me.SendTabToolStripMenuItem.Name = "SendTabToolStripMenuItem"
        Me.SendTabToolStripMenuItem.Size = New System.Drawing.Size(333, 22)
        Me.SendTabToolStripMenuItem.Text = "&Send Tab"
        '
        'ToTherightToolStripMenuItem
        '
        Me.ToTherightToolStripMenuItem.Name = "ToTherightToolStripMenuItem"
        Me.ToTherightToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ToTherightToolStripMenuItem.Text = "New Pane to the &Right"
        '
        'ToTheleftToolStripMenuItem
        '
        Me.ToTheleftToolStripMenuItem.Name = "ToTheleftToolStripMenuItem"
        Me.ToTheleftToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.ToTheleftToolStripMenuItem.Text = "New Pane to the &Left"
        '
        'AboveToolStripMenuItem
        '
        Me.AboveToolStripMenuItem.Name = "AboveToolStripMenuItem"
        Me.AboveToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.AboveToolStripMenuItem.Text = "New Pane &Above"
        '
        'BelowToolStripMenuItem
        '
        Me.BelowToolStripMenuItem.Name = "BelowToolStripMenuItem"
        Me.BelowToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.BelowToolStripMenuItem.Text = "New Pane &Below"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(187, 6)
        '
        'DetachFloatToolStripMenuItem
        '
        Me.DetachFloatToolStripMenuItem.Name = "DetachFloatToolStripMenuItem"
        Me.DetachFloatToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.DetachFloatToolStripMenuItem.Text = "&Detach (Float)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(330, 6)
        '
        'NewTabToolStripMenuItem
        '
        Me.NewTabToolStripMenuItem.Name = "NewTabToolStripMenuItem"
        Me.NewTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewTabToolStripMenuItem.Size = New System.Drawing.Size(333, 22)
        Me.NewTabToolStripMenuItem.Text = "&New Tab in This Pane"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(330, 6)
        '
        'CloseTabToolStripMenuItem
        '
        Me.CloseTabToolStripMenuItem.Name = "CloseTabToolStripMenuItem"
        Me.CloseTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.CloseTabToolStripMenuItem.Size = New System.Drawing.Size(333, 22)
        Me.CloseTabToolStripMenuItem.Text = "&Close Tab"
        '
        'CloseAllOtherTabsExceptThisTabToolStripMenuItem
        '
        Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem.Name = "CloseAllOtherTabsExceptThisTabToolStripMenuItem"
        Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem.Size = New System.Drawing.Size(333, 22)
        Me.CloseAllOtherTabsExceptThisTabToolStripMenuItem.Text = "Cl&ose All Tabs in This Pane Except This Tab"
        '
        'CloseAllTabsToolStripMenuItem
        '
        Me.CloseAllTabsToolStripMenuItem.Name = "CloseAllTabsToolStripMenuItem"
        Me.CloseAllTabsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.CloseAllTabsToolStripMenuItem.Size = New System.Drawing.Size(333, 22)
        Me.CloseAllTabsToolStripMenuItem.Text = "Close &All Tabs in This Pane"
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.PanelTabs)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(500, 24)
        Me.PanelTop.TabIndex = 1
        '
        'PanelTabs
        '
        Me.PanelTabs.AllowDrop = True
        Me.PanelTabs.BackColor = System.Drawing.SystemColors.Control
        Me.PanelTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTabs.Location = New System.Drawing.Point(0, 0)
        Me.PanelTabs.Name = "PanelTabs"
        Me.PanelTabs.Size = New System.Drawing.Size(500, 24)
        Me.PanelTabs.TabIndex = 0
        '
        'TimerScrollLeft
        '
        Me.TimerScrollLeft.Interval = 250
        '
        'TimerScrollRight
        '
        Me.TimerScrollRight.Interval = 250
        '
        'TimerRepaintTabsNextTick
        '
        Me.TimerRepaintTabsNextTick.Interval = 1
        '
        'TimerRepaintTabsAfterDelay
        '
        Me.TimerRepaintTabsAfterDelay.Interval = 250
        '
        'TimerLoadingAnimation
        '
        Me.TimerLoadingAnimation.Interval = 20
        '
        'TimerResetScrollOffset
        '
        Me.TimerResetScrollOffset.Interval = 1
        '
        'ContextMenuStripAdd
        '
        Me.ContextMenuStripAdd.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewTabToolStripMenuItem1, Me.ToolStripSeparator3, Me.ToTherightToolStripMenuItem1, Me.ToTheleftToolStripMenuItem1, Me.AboveToolStripMenuItem1, Me.BelowToolStripMenuItem1, Me.ToolStripSeparator4, Me.NewDetachedFloatingTabToolStripMenuItem, Me.ToolStripSeparator6, Me.CloseAllTabsInThisPaneToolStripMenuItem})
        Me.ContextMenuStripAdd.Name = "ContextMenuStripAdd"
        Me.ContextMenuStripAdd.Size = New System.Drawing.Size(322, 176)
        '
        'NewTabToolStripMenuItem1
        '
        Me.NewTabToolStripMenuItem1.Name = "NewTabToolStripMenuItem1"
        Me.NewTabToolStripMenuItem1.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewTabToolStripMenuItem1.Size = New System.Drawing.Size(321, 22)
        Me.NewTabToolStripMenuItem1.Text = "&New Tab in This Pane"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(318, 6)
        '
        'ToTherightToolStripMenuItem1
        '
        Me.ToTherightToolStripMenuItem1.Name = "ToTherightToolStripMenuItem1"
        Me.ToTherightToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
        Me.ToTherightToolStripMenuItem1.Size = New System.Drawing.Size(321, 22)
        Me.ToTherightToolStripMenuItem1.Text = "New Tab in New Pane to the &Right"
        '
        'ToTheleftToolStripMenuItem1
        '
        Me.ToTheleftToolStripMenuItem1.Name = "ToTheleftToolStripMenuItem1"
        Me.ToTheleftToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D2), System.Windows.Forms.Keys)
        Me.ToTheleftToolStripMenuItem1.Size = New System.Drawing.Size(321, 22)
        Me.ToTheleftToolStripMenuItem1.Text = "New Tab in New Pane to the &Left"
        '
        'AboveToolStripMenuItem1
        '
        Me.AboveToolStripMenuItem1.Name = "AboveToolStripMenuItem1"
        Me.AboveToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D3), System.Windows.Forms.Keys)
        Me.AboveToolStripMenuItem1.Size = New System.Drawing.Size(321, 22)
        Me.AboveToolStripMenuItem1.Text = "New Tab in New Pane &Above"
        '
        'BelowToolStripMenuItem1
        '
        Me.BelowToolStripMenuItem1.Name = "BelowToolStripMenuItem1"
        Me.BelowToolStripMenuItem1.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D4), System.Windows.Forms.Keys)
        Me.BelowToolStripMenuItem1.Size = New System.Drawing.Size(321, 22)
        Me.BelowToolStripMenuItem1.Text = "New Tab in New Pane &Below"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(318, 6)
        '
        'NewDetachedFloatingTabToolStripMenuItem
        '
        Me.NewDetachedFloatingTabToolStripMenuItem.Name = "NewDetachedFloatingTabToolStripMenuItem"
        Me.NewDetachedFloatingTabToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.D0), System.Windows.Forms.Keys)
        Me.NewDetachedFloatingTabToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.NewDetachedFloatingTabToolStripMenuItem.Text = "New &Detached (Floating) Tab"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(318, 6)
        '
        'CloseAllTabsInThisPaneToolStripMenuItem
        '
        Me.CloseAllTabsInThisPaneToolStripMenuItem.Name = "CloseAllTabsInThisPaneToolStripMenuItem"
        Me.CloseAllTabsInThisPaneToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.F6), System.Windows.Forms.Keys)
        Me.CloseAllTabsInThisPaneToolStripMenuItem.Size = New System.Drawing.Size(321, 22)
        Me.CloseAllTabsInThisPaneToolStripMenuItem.Text = "Close &All Tabs in This Pane"
        '
        'PageGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelContent)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "PageGroup"
        Me.Size = New System.Drawing.Size(500, 300)
        Me.ContextMenuStripIcon.ResumeLayout(False)
        Me.PanelTop.ResumeLayout(False)
        Me.ContextMenuStripAdd.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTabs As NorveTec.TabPanel.PageGroupTopPanel
    Friend WithEvents PanelContent As System.Windows.Forms.Panel
    Friend WithEvents CloseTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllOtherTabsExceptThisTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseAllTabsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NewTabToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents SendTabToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TimerScrollLeft As Timer
    Friend WithEvents TimerScrollRight As Timer
    Friend WithEvents DetachFloatToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToTherightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToTheleftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimerRepaintTabsNextTick As System.Windows.Forms.Timer
    Friend WithEvents TimerRepaintTabsAfterDelay As System.Windows.Forms.Timer
    Friend WithEvents TimerLoadingAnimation As System.Windows.Forms.Timer
    Friend WithEvents TimerResetScrollOffset As Timer
    Friend WithEvents NewTabToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AboveToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToTherightToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToTheleftToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents BelowToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents CloseAllTabsInThisPaneToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewDetachedFloatingTabToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ContextMenuStripIcon As ContextMenuStrip
    Friend WithEvents ContextMenuStripAdd As ContextMenuStrip
End Class
