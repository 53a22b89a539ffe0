<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportCSV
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportCSV))
        Me.ListViewImport = New System.Windows.Forms.ListView()
        Me.DisplayName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Computer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Port = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Username = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Password = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Domain = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ConnectToConsole = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Security = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.NLA = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ListViewImport
        '
        Me.ListViewImport.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewImport.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.DisplayName, Me.Computer, Me.Port, Me.Username, Me.Password, Me.Domain, Me.ConnectToConsole, Me.Security, Me.NLA})
        Me.ListViewImport.Location = New System.Drawing.Point(12, 105)
        Me.ListViewImport.Name = "ListViewImport"
        Me.ListViewImport.Size = New System.Drawing.Size(598, 247)
        Me.ListViewImport.TabIndex = 0
        Me.ListViewImport.UseCompatibleStateImageBehavior = False
        Me.ListViewImport.View = System.Windows.Forms.View.Details
        '
        'DisplayName
        '
        Me.DisplayName.Text = "Display Name"
        Me.DisplayName.Width = 100
        '
        'Computer
        '
        Me.Computer.Text = "Computer"
        Me.Computer.Width = 80
        '
        'Port
        '
        Me.Port.Text = "Port"
        Me.Port.Width = 46
        '
        'Username
        '
        Me.Username.Text = "Username"
        Me.Username.Width = 70
        '
        'Password
        '
        Me.Password.Text = "Password"
        Me.Password.Width = 70
        '
        'Domain
        '
        Me.Domain.Text = "Domain"
        Me.Domain.Width = 58
        '
        'ConnectToConsole
        '
        Me.ConnectToConsole.Text = "Console"
        Me.ConnectToConsole.Width = 54
        '
        'Security
        '
        Me.Security.Text = "Security"
        Me.Security.Width = 62
        '
        'NLA
        '
        Me.NLA.Text = "NLA"
        Me.NLA.Width = 46
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(518, 358)
        Me.ButtonCancel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(92, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(420, 358)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(92, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "&Next"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(598, 93)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'ImportCSV
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(622, 391)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ListViewImport)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(500, 200)
        Me.Name = "ImportCSV"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Comma Separated Value (CSV) Favorites Import"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListViewImport As System.Windows.Forms.ListView
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DisplayName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Computer As System.Windows.Forms.ColumnHeader
    Friend WithEvents Port As System.Windows.Forms.ColumnHeader
    Friend WithEvents Username As System.Windows.Forms.ColumnHeader
    Friend WithEvents Password As System.Windows.Forms.ColumnHeader
    Friend WithEvents Domain As System.Windows.Forms.ColumnHeader
    Friend WithEvents ConnectToConsole As System.Windows.Forms.ColumnHeader
    Friend WithEvents Security As System.Windows.Forms.ColumnHeader
    Friend WithEvents NLA As System.Windows.Forms.ColumnHeader
End Class
