<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteComputerInfoDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RemoteComputerInfoDialog))
        Me.PanelTop = New System.Windows.Forms.Panel
        Me.RemoteComputerInfoControl1 = New NorveTec.RemoteComputerInfo.RemoteComputerInfoControl
        Me.PanelBottom = New System.Windows.Forms.Panel
        Me.ButtonScanNewComputer = New System.Windows.Forms.Button
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.TimerGetComputerInfo = New System.Windows.Forms.Timer(Me.components)
        Me.PanelTop.SuspendLayout()
        Me.PanelBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.RemoteComputerInfoControl1)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(672, 304)
        Me.PanelTop.TabIndex = 1
        '
        'RemoteComputerInfoControl1
        '
        Me.RemoteComputerInfoControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RemoteComputerInfoControl1.Location = New System.Drawing.Point(0, 0)
        Me.RemoteComputerInfoControl1.MinimumSize = New System.Drawing.Size(400, 230)
        Me.RemoteComputerInfoControl1.Name = "RemoteComputerInfoControl1"
        Me.RemoteComputerInfoControl1.Password = ""
        Me.RemoteComputerInfoControl1.Size = New System.Drawing.Size(672, 304)
        Me.RemoteComputerInfoControl1.TabIndex = 0
        Me.RemoteComputerInfoControl1.Username = ""
        '
        'PanelBottom
        '
        Me.PanelBottom.Controls.Add(Me.ButtonScanNewComputer)
        Me.PanelBottom.Controls.Add(Me.ButtonClose)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 304)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(672, 27)
        Me.PanelBottom.TabIndex = 2
        '
        'ButtonScanNewComputer
        '
        Me.ButtonScanNewComputer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ButtonScanNewComputer.Location = New System.Drawing.Point(3, 1)
        Me.ButtonScanNewComputer.Name = "ButtonScanNewComputer"
        Me.ButtonScanNewComputer.Size = New System.Drawing.Size(122, 23)
        Me.ButtonScanNewComputer.TabIndex = 0
        Me.ButtonScanNewComputer.Text = "&Scan New Computer"
        Me.ButtonScanNewComputer.UseVisualStyleBackColor = True
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonClose.Location = New System.Drawing.Point(585, 1)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(84, 23)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "&Close"
        Me.ButtonClose.UseVisualStyleBackColor = True
        '
        'TimerGetComputerInfo
        '
        Me.TimerGetComputerInfo.Interval = 1
        '
        'RemoteComputerInfoDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonClose
        Me.ClientSize = New System.Drawing.Size(672, 331)
        Me.Controls.Add(Me.PanelTop)
        Me.Controls.Add(Me.PanelBottom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(480, 360)
        Me.Name = "RemoteComputerInfoDialog"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remote Computer Information - RD Tabs"
        Me.PanelTop.ResumeLayout(False)
        Me.PanelBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents RemoteComputerInfoControl1 As NorveTec.RemoteComputerInfo.RemoteComputerInfoControl
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents ButtonScanNewComputer As System.Windows.Forms.Button
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TimerGetComputerInfo As System.Windows.Forms.Timer
End Class
