' Handles any exception the application leaves unhandled by opening the error report dialog, which
' gets the settings URL, product name, exception, version and loaded assemblies. If building or
' showing that dialog fails, a message box shows the exception text instead.
Namespace My
    Partial Friend Class MyApplication
        Private Const MsgBox_TitleBar As String = "RD Tabs Remote Computer Information"
        ''' <summary>
        ''' The two trailing line breaks put the exception text appended at 47 in its own paragraph.
        ''' </summary>
        Private Const Message_SendingReportError As String = "RD Tabs Remote Computer Information encountered an unexpected error while attempting to generate or send an error report.If you could report this occurance (and the below exception) to the author through the NorveTec forums, that would help tremendously!  I apologize for this problem.  Thank you." & vbCrLf & vbCrLf

        Public Sub My_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Try
                Dim MyErrorReportDialogInstance As New NorveTec.ErrorReporter.SendReportDialog(My.Settings.ErrorReportURL, My.Application.Info.ProductName, e.Exception, My.Application.Info.Version, My.Application.Info.LoadedAssemblies, "")
                MyErrorReportDialogInstance.ShowDialog()
            Catch exec As Exception
                ' The empty catch means a failing fallback message box is swallowed, so this
                ' handler itself never throws.
                Try
                    MessageBox.Show(Message_SendingReportError & e.Exception.ToString, MsgBox_TitleBar, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Catch
                End Try
            End Try
        End Sub
    End Class
End Namespace
