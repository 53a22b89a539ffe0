<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PageGroupSplitter
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.TabPanelSplitContainerMain = New NorveTec.TabPanel.SplitContainer3DBar
        Me.TabPanelSplitContainerMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabPanelSplitContainerMain
        '
        Me.TabPanelSplitContainerMain.BackColor = System.Drawing.SystemColors.Control
        Me.TabPanelSplitContainerMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabPanelSplitContainerMain.Location = New System.Drawing.Point(0, 0)
        Me.TabPanelSplitContainerMain.Name = "TabPanelSplitContainerMain"
        '
        'TabPanelSplitContainerMain.Panel1
        '
        Me.TabPanelSplitContainerMain.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPanelSplitContainerMain.Panel1MinSize = 0
        '
        'TabPanelSplitContainerMain.Panel2
        '
        Me.TabPanelSplitContainerMain.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPanelSplitContainerMain.Panel2Collapsed = True
        Me.TabPanelSplitContainerMain.Panel2MinSize = 0
        Me.TabPanelSplitContainerMain.Size = New System.Drawing.Size(400, 300)
        Me.TabPanelSplitContainerMain.SplitterDistance = 80
        Me.TabPanelSplitContainerMain.TabIndex = 0
        Me.TabPanelSplitContainerMain.TabStop = False
        '
        'PageGroupSplitter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabPanelSplitContainerMain)
        Me.Name = "PageGroupSplitter"
        Me.Size = New System.Drawing.Size(400, 300)
        Me.TabPanelSplitContainerMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPanelSplitContainerMain As NorveTec.TabPanel.SplitContainer3DBar

End Class
