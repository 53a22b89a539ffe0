<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportFavorites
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportFavorites))
        Me.ListViewFavorites = New System.Windows.Forms.ListView
        Me.ColumnDisplayName = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnFolder = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnEncodedFolder = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.TextBoxImportFile = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonImport = New System.Windows.Forms.Button
        Me.LinkLabelSelectAll = New System.Windows.Forms.LinkLabel
        Me.LinkLabelSelectNone = New System.Windows.Forms.LinkLabel
        Me.OpenFileDialogImport = New System.Windows.Forms.OpenFileDialog
        Me.RadioButtonIgnore = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.RadioButtonOverwrite = New System.Windows.Forms.RadioButton
        Me.RadioButtonPrompt = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'ListViewFavorites
        '
        Me.ListViewFavorites.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListViewFavorites.CheckBoxes = True
        Me.ListViewFavorites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnDisplayName, Me.ColumnFolder, Me.ColumnEncodedFolder})
        Me.ListViewFavorites.Location = New System.Drawing.Point(12, 68)
        Me.ListViewFavorites.Name = "ListViewFavorites"
        Me.ListViewFavorites.Size = New System.Drawing.Size(493, 220)
        Me.ListViewFavorites.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.ListViewFavorites.TabIndex = 7
        Me.ListViewFavorites.UseCompatibleStateImageBehavior = False
        Me.ListViewFavorites.View = System.Windows.Forms.View.Details
        '
        'ColumnDisplayName
        '
        Me.ColumnDisplayName.Text = "Display Name"
        Me.ColumnDisplayName.Width = 190
        '
        'ColumnFolder
        '
        Me.ColumnFolder.Text = "Favorite Folder"
        Me.ColumnFolder.Width = 277
        '
        'ColumnEncodedFolder
        '
        Me.ColumnEncodedFolder.Text = "Encoded Folder Path"
        Me.ColumnEncodedFolder.Width = 0
        '
        'TextBoxImportFile
        '
        Me.TextBoxImportFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxImportFile.Location = New System.Drawing.Point(12, 25)
        Me.TextBoxImportFile.Name = "TextBoxImportFile"
        Me.TextBoxImportFile.ReadOnly = True
        Me.TextBoxImportFile.Size = New System.Drawing.Size(493, 20)
        Me.TextBoxImportFile.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(125, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Importing favorites from..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select favorites to import..."
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(430, 336)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 1
        Me.ButtonCancel.Text = "&Cancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonImport
        '
        Me.ButtonImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonImport.Location = New System.Drawing.Point(349, 336)
        Me.ButtonImport.Name = "ButtonImport"
        Me.ButtonImport.Size = New System.Drawing.Size(75, 23)
        Me.ButtonImport.TabIndex = 0
        Me.ButtonImport.Text = "&Import"
        Me.ButtonImport.UseVisualStyleBackColor = True
        '
        'LinkLabelSelectAll
        '
        Me.LinkLabelSelectAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelSelectAll.AutoSize = True
        Me.LinkLabelSelectAll.Location = New System.Drawing.Point(382, 52)
        Me.LinkLabelSelectAll.Name = "LinkLabelSelectAll"
        Me.LinkLabelSelectAll.Size = New System.Drawing.Size(51, 13)
        Me.LinkLabelSelectAll.TabIndex = 5
        Me.LinkLabelSelectAll.TabStop = True
        Me.LinkLabelSelectAll.Text = "Select All"
        '
        'LinkLabelSelectNone
        '
        Me.LinkLabelSelectNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabelSelectNone.AutoSize = True
        Me.LinkLabelSelectNone.Location = New System.Drawing.Point(439, 52)
        Me.LinkLabelSelectNone.Name = "LinkLabelSelectNone"
        Me.LinkLabelSelectNone.Size = New System.Drawing.Size(66, 13)
        Me.LinkLabelSelectNone.TabIndex = 6
        Me.LinkLabelSelectNone.TabStop = True
        Me.LinkLabelSelectNone.Text = "Select None"
        '
        'OpenFileDialogImport
        '
        Me.OpenFileDialogImport.DefaultExt = "rdtsf"
        Me.OpenFileDialogImport.Filter = resources.GetString("OpenFileDialogImport.Filter")
        '
        'RadioButtonIgnore
        '
        Me.RadioButtonIgnore.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonIgnore.AutoSize = True
        Me.RadioButtonIgnore.Checked = True
        Me.RadioButtonIgnore.Location = New System.Drawing.Point(21, 307)
        Me.RadioButtonIgnore.Margin = New System.Windows.Forms.Padding(10, 1, 0, 1)
        Me.RadioButtonIgnore.Name = "RadioButtonIgnore"
        Me.RadioButtonIgnore.Size = New System.Drawing.Size(134, 17)
        Me.RadioButtonIgnore.TabIndex = 9
        Me.RadioButtonIgnore.TabStop = True
        Me.RadioButtonIgnore.Text = "Ignore the new favorite"
        Me.RadioButtonIgnore.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 291)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(264, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "If an imported favorite's name and folder are identical..."
        '
        'RadioButtonOverwrite
        '
        Me.RadioButtonOverwrite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonOverwrite.AutoSize = True
        Me.RadioButtonOverwrite.Location = New System.Drawing.Point(21, 324)
        Me.RadioButtonOverwrite.Margin = New System.Windows.Forms.Padding(10, 1, 0, 1)
        Me.RadioButtonOverwrite.Name = "RadioButtonOverwrite"
        Me.RadioButtonOverwrite.Size = New System.Drawing.Size(143, 17)
        Me.RadioButtonOverwrite.TabIndex = 10
        Me.RadioButtonOverwrite.TabStop = True
        Me.RadioButtonOverwrite.Text = "Overwrite the old favorite"
        Me.RadioButtonOverwrite.UseVisualStyleBackColor = True
        '
        'RadioButtonPrompt
        '
        Me.RadioButtonPrompt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RadioButtonPrompt.AutoSize = True
        Me.RadioButtonPrompt.Location = New System.Drawing.Point(21, 341)
        Me.RadioButtonPrompt.Margin = New System.Windows.Forms.Padding(10, 1, 0, 1)
        Me.RadioButtonPrompt.Name = "RadioButtonPrompt"
        Me.RadioButtonPrompt.Size = New System.Drawing.Size(107, 17)
        Me.RadioButtonPrompt.TabIndex = 11
        Me.RadioButtonPrompt.TabStop = True
        Me.RadioButtonPrompt.Text = "Prompt each time"
        Me.RadioButtonPrompt.UseVisualStyleBackColor = True
        '
        'ImportFavorites
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(517, 368)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.RadioButtonPrompt)
        Me.Controls.Add(Me.RadioButtonOverwrite)
        Me.Controls.Add(Me.RadioButtonIgnore)
        Me.Controls.Add(Me.LinkLabelSelectNone)
        Me.Controls.Add(Me.LinkLabelSelectAll)
        Me.Controls.Add(Me.ButtonImport)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxImportFile)
        Me.Controls.Add(Me.ListViewFavorites)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(425, 250)
        Me.Name = "ImportFavorites"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Favorites..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListViewFavorites As System.Windows.Forms.ListView
    Friend WithEvents TextBoxImportFile As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonImport As System.Windows.Forms.Button
    Friend WithEvents ColumnDisplayName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents LinkLabelSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabelSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents ColumnEncodedFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialogImport As System.Windows.Forms.OpenFileDialog
    Friend WithEvents RadioButtonIgnore As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonOverwrite As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPrompt As System.Windows.Forms.RadioButton
End Class
