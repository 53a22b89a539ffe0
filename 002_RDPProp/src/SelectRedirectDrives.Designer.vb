<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectRedirectDrives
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
        Me.ListViewDrives = New System.Windows.Forms.ListView
        Me.ColumnHeaderCheck = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderDrive = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderType = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeaderVolumeLabel = New System.Windows.Forms.ColumnHeader
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.CheckBoxAllDrives = New System.Windows.Forms.CheckBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TimerPleaseWait = New System.Windows.Forms.Timer(Me.components)
        Me.LinkLabelSelectAll = New System.Windows.Forms.LinkLabel
        Me.LinkLabelSelectNone = New System.Windows.Forms.LinkLabel
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListViewDrives
        '
        Me.ListViewDrives.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewDrives.CheckBoxes = True
        Me.ListViewDrives.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeaderCheck, Me.ColumnHeaderDrive, Me.ColumnHeaderType, Me.ColumnHeaderVolumeLabel})
        Me.ListViewDrives.FullRowSelect = True
        Me.ListViewDrives.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.ListViewDrives.HideSelection = False
        Me.ListViewDrives.Location = New System.Drawing.Point(3, 3)
        Me.ListViewDrives.Margin = New System.Windows.Forms.Padding(0)
        Me.ListViewDrives.Name = "ListViewDrives"
        Me.ListViewDrives.Size = New System.Drawing.Size(456, 175)
        Me.ListViewDrives.TabIndex = 0
        Me.ListViewDrives.UseCompatibleStateImageBehavior = False
        Me.ListViewDrives.View = System.Windows.Forms.View.Details
        '
        'ColumnHeaderCheck
        '
        Me.ColumnHeaderCheck.Text = ""
        Me.ColumnHeaderCheck.Width = 24
        '
        'ColumnHeaderDrive
        '
        Me.ColumnHeaderDrive.Text = "Drive"
        Me.ColumnHeaderDrive.Width = 59
        '
        'ColumnHeaderType
        '
        Me.ColumnHeaderType.Text = "Type"
        Me.ColumnHeaderType.Width = 116
        '
        'ColumnHeaderVolumeLabel
        '
        Me.ColumnHeaderVolumeLabel.Text = "Volume Label"
        Me.ColumnHeaderVolumeLabel.Width = 229
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.LinkLabelSelectNone)
        Me.Panel2.Controls.Add(Me.LinkLabelSelectAll)
        Me.Panel2.Controls.Add(Me.CheckBoxAllDrives)
        Me.Panel2.Controls.Add(Me.ButtonOK)
        Me.Panel2.Controls.Add(Me.ButtonCancel)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 178)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(462, 28)
        Me.Panel2.TabIndex = 1
        '
        'CheckBoxAllDrives
        '
        Me.CheckBoxAllDrives.AutoSize = True
        Me.CheckBoxAllDrives.Location = New System.Drawing.Point(3, 7)
        Me.CheckBoxAllDrives.Name = "CheckBoxAllDrives"
        Me.CheckBoxAllDrives.Size = New System.Drawing.Size(141, 17)
        Me.CheckBoxAllDrives.TabIndex = 0
        Me.CheckBoxAllDrives.Text = "Always redirect all drives"
        Me.CheckBoxAllDrives.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(309, 3)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(74, 23)
        Me.ButtonOK.TabIndex = 3
        Me.ButtonOK.Text = "&OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(385, 3)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(74, 23)
        Me.ButtonCancel.TabIndex = 4
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'TimerPleaseWait
        '
        Me.TimerPleaseWait.Interval = 500
        '
        'LinkLabelSelectAll
        '
        Me.LinkLabelSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelSelectAll.AutoSize = True
        Me.LinkLabelSelectAll.Location = New System.Drawing.Point(180, 8)
        Me.LinkLabelSelectAll.Name = "LinkLabelSelectAll"
        Me.LinkLabelSelectAll.Size = New System.Drawing.Size(51, 13)
        Me.LinkLabelSelectAll.TabIndex = 1
        Me.LinkLabelSelectAll.TabStop = True
        Me.LinkLabelSelectAll.Text = "Select All"
        '
        'LinkLabelSelectNone
        '
        Me.LinkLabelSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelSelectNone.AutoSize = True
        Me.LinkLabelSelectNone.Location = New System.Drawing.Point(237, 8)
        Me.LinkLabelSelectNone.Name = "LinkLabelSelectNone"
        Me.LinkLabelSelectNone.Size = New System.Drawing.Size(66, 13)
        Me.LinkLabelSelectNone.TabIndex = 2
        Me.LinkLabelSelectNone.TabStop = True
        Me.LinkLabelSelectNone.Text = "Select None"
        '
        'SelectRedirectDrives
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(462, 206)
        Me.ControlBox = False
        Me.Controls.Add(Me.ListViewDrives)
        Me.Controls.Add(Me.Panel2)
        Me.MinimumSize = New System.Drawing.Size(435, 150)
        Me.Name = "SelectRedirectDrives"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Drives to Redirect"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListViewDrives As System.Windows.Forms.ListView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ColumnHeaderCheck As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderDrive As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderVolumeLabel As System.Windows.Forms.ColumnHeader
    Friend WithEvents CheckBoxAllDrives As System.Windows.Forms.CheckBox
    Friend WithEvents TimerPleaseWait As System.Windows.Forms.Timer
    Friend WithEvents LinkLabelSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelSelectAll As System.Windows.Forms.LinkLabel

End Class
