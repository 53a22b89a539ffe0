Imports Microsoft.Win32
Imports System.Security.Principal

Namespace Global.NorveTec.Vista

    ''' <summary>
    ''' Detects Windows Vista or later and the state of its User Account Control. On any other
    ''' system there is no UAC: IsUACEnabled and IsElevated are False.
    ''' </summary>
    Public Class DetectUAC

        Public Shared Function IsVista() As Boolean
            Return Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Environment.OSVersion.Version.Major >= 6
        End Function

        ''' <summary>
        ''' UAC is on when the EnableLUA policy of the local machine is not 0.
        ''' </summary>
        Public Shared Function IsUACEnabled() As Boolean
            If Not IsVista() Then Return False
            Try
                Using key As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Policies\System")
                    Return key IsNot Nothing AndAlso CInt(key.GetValue("EnableLUA", 0)) <> 0
                End Using
            Catch ex As Exception
                Throw New UACDetectException("Unable to read the User Account Control setting.", ex)
            End Try
        End Function

        ''' <summary>
        ''' With UAC on, only an elevated process holds the Administrators group in its token.
        ''' </summary>
        Public Shared Function IsElevated() As Boolean
            If Not IsUACEnabled() Then Return False
            Try
                Return New WindowsPrincipal(WindowsIdentity.GetCurrent()).IsInRole(WindowsBuiltInRole.Administrator)
            Catch ex As Exception
                Throw New UACDetectException("Unable to read the elevation of this process.", ex)
            End Try
        End Function

    End Class

    Public Class UACDetectException
        Inherits Exception

        Public Sub New(ByVal message As String, ByVal inner As Exception)
            MyBase.New(message, inner)
        End Sub
    End Class

End Namespace
