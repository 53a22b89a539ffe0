Imports System.Net
Imports System.Reflection

Namespace Global.NorveTec.ErrorReporter

    ''' <summary>
    ''' Shows the report of an unexpected error and, on request, posts it to the error-report URL.
    ''' </summary>
    Public Class SendReportDialog
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' The address the report is posted to; only ButtonSend_Click uses it.
        ''' </summary>
        Private ReadOnly _url As String
        Friend WithEvents TextBoxReport As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .WordWrap = False, .Dock = DockStyle.Fill}
        Friend WithEvents ButtonSend As New Button With {.Text = "&Send Report", .Width = 100, .Dock = DockStyle.Right}
        ''' <summary>
        ''' Its DialogResult closes the dialog with Cancel without any handler, and as the
        ''' CancelButton it also answers Esc.
        ''' </summary>
        Friend WithEvents ButtonClose As New Button With {.Text = "&Don't Send", .Width = 100, .Dock = DockStyle.Right, .DialogResult = DialogResult.Cancel}

        Public Sub New(ByVal url As String, ByVal productName As String, ByVal exception As Exception, ByVal version As Version, ByVal loadedAssemblies As ICollection(Of Assembly), ByVal text As String)
            _url = url
            Me.Text = productName & " - Unexpected Error"
            Me.ClientSize = New Size(520, 360)
            Me.StartPosition = FormStartPosition.CenterScreen
            Dim report As New System.Text.StringBuilder
            report.AppendLine("Product: " & productName & " " & version.ToString)
            ' Nothing compares equal to an empty string here, so a missing text adds no line
            ' either.
            If text <> "" Then report.AppendLine(text)
            ' Exception.ToString includes the type, message, inner exceptions and stack trace.
            report.AppendLine(exception.ToString)
            report.AppendLine()
            report.AppendLine("Loaded assemblies:")
            For Each a As Assembly In loadedAssemblies
                report.AppendLine(a.FullName)
            Next
            TextBoxReport.Text = report.ToString
            Dim buttons As New Panel With {.Dock = DockStyle.Bottom, .Height = 28}
            buttons.Controls.AddRange(New Control() {ButtonSend, ButtonClose})
            ' Docking is laid out from the last added control back to the first. The button panel
            ' therefore takes the bottom and the label the top, and then the Fill text box, added
            ' first, takes what remains.
            Me.Controls.Add(TextBoxReport)
            Me.Controls.Add(New Label With {.Text = productName & " encountered an unexpected error. You can send the report below to its author.", .Dock = DockStyle.Top, .Height = 32})
            Me.Controls.Add(buttons)
            Me.CancelButton = ButtonClose
        End Sub

        Private Sub ButtonSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonSend.Click
            Try
                Using client As New WebClient
                    client.Headers(HttpRequestHeader.ContentType) = "text/plain; charset=utf-8"
                    client.Encoding = System.Text.Encoding.UTF8
                    ' UploadString sends the text as a POST body, encoded as UTF-8 to match the
                    ' declared charset.
                    client.UploadString(_url, TextBoxReport.Text)
                End Using
                ' The dialog closes only after a successful upload.
                Me.DialogResult = DialogResult.OK
            Catch ex As WebException
                ' A failed upload leaves the dialog open, so the user can send again or choose
                ' Don't Send. Only a WebException is caught here.
                MessageBox.Show("Unable to send the error report: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

    End Class

End Namespace
