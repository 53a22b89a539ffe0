''' <summary>
''' Asks for the ping timeout in milliseconds.
''' </summary>
Public Class SetPingTimeout
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Limits the timeout to 1 to 60000 ms. The form has no other property for the chosen value
    ''' than this Friend field.
    ''' </summary>
    Friend WithEvents NumericUpDown1 As New NumericUpDown With {.Minimum = 1, .Maximum = 60000, .Increment = 100, .Location = New Point(130, 12), .Width = 80}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(54, 44)}
    ''' <summary>
    ''' Both buttons carry a DialogResult, so either one closes the form when it is shown as a
    ''' dialog, with no click handlers.
    ''' </summary>
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Location = New Point(135, 44)}

    Public Sub New(ByVal timeout As Integer)
        Me.Text = "Set Ping Timeout"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(224, 78)
        Me.Controls.Add(New Label With {.Text = "Timeout (ms):", .Location = New Point(12, 14), .AutoSize = True})
        Me.Controls.AddRange(New Control() {NumericUpDown1, OK_Button, Cancel_Button})
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
        ' Setting Value outside Minimum..Maximum throws, so the incoming timeout is clamped first:
        ' 0 becomes 1 and 90000 becomes 60000.
        NumericUpDown1.Value = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, timeout))
    End Sub

End Class
