''' <summary>
''' Asks for a new password twice, such as the one that encrypts an exported .rdtsf file, and
''' accepts it only when both entries match.
''' </summary>
Public Class EnterPasswordx2
    Inherits EnterPassword

    Friend WithEvents LabelConfirm As System.Windows.Forms.Label
    Friend WithEvents TextBoxConfirm As System.Windows.Forms.TextBox

    Public Sub New(ByVal prompt As String)
        MyBase.New(prompt)

        Me.LabelConfirm = New System.Windows.Forms.Label
        Me.LabelConfirm.Name = "LabelConfirm"
        Me.LabelConfirm.AutoSize = True
        Me.LabelConfirm.Location = New System.Drawing.Point(12, 55)
        Me.LabelConfirm.Text = "Enter the password again:"
        Me.TextBoxConfirm = New System.Windows.Forms.TextBox
        Me.TextBoxConfirm.Name = "TextBoxConfirm"
        Me.TextBoxConfirm.Location = New System.Drawing.Point(15, 74)
        ' Takes the size of the base form's password box, so the two fields line up.
        Me.TextBoxConfirm.Size = Me.TextBoxPassword.Size
        Me.TextBoxConfirm.TabIndex = 1
        Me.TextBoxConfirm.UseSystemPasswordChar = True
        Me.Controls.Add(Me.LabelConfirm)
        Me.Controls.Add(Me.TextBoxConfirm)
        ' Enlarges the form so the added label and box fit below the password box.
        Me.ClientSize = New System.Drawing.Size(330, 136)
    End Sub

    ''' <summary>
    ''' There is no Handles clause here: the base class wires its overridable handler to
    ''' ButtonOK.Click, and the call dispatches to this override.
    ''' </summary>
    Protected Overrides Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The comparison is exact, so two empty entries also match and are accepted.
        If Me.TextBoxPassword.Text = Me.TextBoxConfirm.Text Then
            MyBase.ButtonOK_Click(sender, e)
        Else
            MessageBox.Show("The two passwords do not match. Please type them again.", "Password", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' DialogResult stays unset, so the form stays open. Only the confirmation is cleared
            ' and focused for another try.
            Me.TextBoxConfirm.Clear()
            Me.TextBoxConfirm.Focus()
        End If
    End Sub
End Class
