<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelTitle = New System.Windows.Forms.Label
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.LabelCopyright = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelUser = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelOrg = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.LinkLabelHomePage = New System.Windows.Forms.LinkLabel
        Me.Label5 = New System.Windows.Forms.Label
        Me.LinkLabelHomePage2 = New System.Windows.Forms.LinkLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.ListBoxCredits = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 136)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(135, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Remote Desktop Connection"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(42, 149)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Title Property Tool"
        '
        'LabelTitle
        '
        Me.LabelTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.Location = New System.Drawing.Point(243, 20)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(268, 23)
        Me.LabelTitle.TabIndex = 3
        Me.LabelTitle.Text = "Remote Desktop Connection"
        '
        'LabelVersion
        '
        Me.LabelVersion.Location = New System.Drawing.Point(247, 47)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(205, 17)
        Me.LabelVersion.TabIndex = 4
        Me.LabelVersion.Text = "Version 1.0.0.0"
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Location = New System.Drawing.Point(247, 159)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(245, 16)
        Me.LabelCopyright.TabIndex = 5
        Me.LabelCopyright.Text = "Copyright (C) 2007 Alex Sample"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(424, 212)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.TabIndex = 6
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 82)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(491, 124)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.LabelUser)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.LabelOrg)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(483, 98)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Registration"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(6, 27)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 19)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Registered to User:"
        '
        'LabelUser
        '
        Me.LabelUser.Location = New System.Drawing.Point(138, 27)
        Me.LabelUser.Name = "LabelUser"
        Me.LabelUser.Size = New System.Drawing.Size(213, 19)
        Me.LabelUser.TabIndex = 2
        Me.LabelUser.Text = "License not d"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(126, 19)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Registered to Org:"
        '
        'LabelOrg
        '
        Me.LabelOrg.Location = New System.Drawing.Point(138, 8)
        Me.LabelOrg.Name = "LabelOrg"
        Me.LabelOrg.Size = New System.Drawing.Size(213, 19)
        Me.LabelOrg.TabIndex = 0
        Me.LabelOrg.Text = "Individual User"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LinkLabelHomePage)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.LinkLabelHomePage2)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.ListBoxCredits)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(483, 98)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Credits"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LinkLabelHomePage
        '
        Me.LinkLabelHomePage.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelHomePage.Location = New System.Drawing.Point(356, 5)
        Me.LinkLabelHomePage.Name = "LinkLabelHomePage"
        Me.LinkLabelHomePage.Size = New System.Drawing.Size(121, 14)
        Me.LinkLabelHomePage.TabIndex = 5
        Me.LinkLabelHomePage.TabStop = True
        Me.LinkLabelHomePage.Text = "www.homepage.example"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(287, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Home Page:"
        '
        'LinkLabelHomePage2
        '
        Me.LinkLabelHomePage2.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.LinkLabelHomePage2.AutoSize = True
        Me.LinkLabelHomePage2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelHomePage2.Location = New System.Drawing.Point(220, 21)
        Me.LinkLabelHomePage2.Name = "LinkLabelHomePage2"
        Me.LinkLabelHomePage2.Size = New System.Drawing.Size(187, 13)
        Me.LinkLabelHomePage2.TabIndex = 3
        Me.LinkLabelHomePage2.TabStop = True
        Me.LinkLabelHomePage2.Text = "www.homepage.example/projects"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(115, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "See Our Home Page:"
        '
        'ListBoxCredits
        '
        Me.ListBoxCredits.FormattingEnabled = True
        Me.ListBoxCredits.Location = New System.Drawing.Point(117, 40)
        Me.ListBoxCredits.Name = "ListBoxCredits"
        Me.ListBoxCredits.Size = New System.Drawing.Size(360, 43)
        Me.ListBoxCredits.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(90, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(328, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Remote Desktop Connection Title Property Tool was inspired by:"
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 15000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.ReshowDelay = 100
        '
        'About
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(507, 245)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "About"
        Me.Text = "About..."
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Label1 As System.Windows.Forms.Label
    Private WithEvents Label2 As System.Windows.Forms.Label
    Private WithEvents LabelTitle As System.Windows.Forms.Label
    Private WithEvents LabelVersion As System.Windows.Forms.Label
    Private WithEvents LabelCopyright As System.Windows.Forms.Label
    Private WithEvents ButtonOK As System.Windows.Forms.Button
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Private WithEvents TabPage1 As System.Windows.Forms.TabPage
    Private WithEvents Label4 As System.Windows.Forms.Label
    Private WithEvents LabelUser As System.Windows.Forms.Label
    Private WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents LabelOrg As System.Windows.Forms.Label
    Private WithEvents TabPage2 As System.Windows.Forms.TabPage
    Private WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents LinkLabelHomePage As System.Windows.Forms.LinkLabel
    Private WithEvents Label5 As System.Windows.Forms.Label
    Private WithEvents LinkLabelHomePage2 As System.Windows.Forms.LinkLabel
    Private WithEvents Label7 As System.Windows.Forms.Label
    Private WithEvents ListBoxCredits As System.Windows.Forms.ListBox
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip

End Class
