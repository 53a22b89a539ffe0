' STAND-IN for the Windows logon (LogonUser and CloseHandle) behind UserToken, which cannot be had
' here. It checks the password against the account's hash in /etc/shadow with the C library's
' crypt(3), and gives the account's Unix uid as the token: Mono's WindowsIdentity(token) takes a
' uid, so impersonating the token switches to that account. IntPtr.Zero means the logon was
' refused (and so, uid 0 cannot be used as alternate credentials).
Imports System.IO
Imports System.Runtime.InteropServices

Public Class UserToken

    Private _token As IntPtr = IntPtr.Zero

    <DllImport("libcrypt.so.1", EntryPoint:="crypt", CharSet:=CharSet.Ansi)>
    Private Shared Function CryptNative(ByVal key As String, ByVal salt As String) As IntPtr
    End Function

    Public Sub New()
    End Sub

    Public Sub New(ByVal username As String, ByVal password As String)
        _token = UserLogon(username, password)
    End Sub

    Public ReadOnly Property Token() As IntPtr
        Get
            Return _token
        End Get
    End Property

    Public Sub Close()
        _token = IntPtr.Zero
    End Sub

    ''' <summary>
    ''' Logs on as DOMAIN\user, user@domain or user; returns the token, or IntPtr.Zero if refused.
    ''' </summary>
    Public Function UserLogon(ByVal username As String, ByVal password As String) As IntPtr
        Dim name As String = username.Substring(username.LastIndexOf("\"c) + 1).Split("@"c)(0)
        Try
            Dim passwdEntry() As String = FindEntry("/etc/passwd", name)
            Dim shadowEntry() As String = FindEntry("/etc/shadow", name)
            If passwdEntry Is Nothing OrElse shadowEntry Is Nothing Then Return IntPtr.Zero
            Dim hash As String = shadowEntry(1)
            ' Locked accounts ("!", "*") and accounts without a password cannot log on.
            If hash = "" OrElse hash.StartsWith("!") OrElse hash.StartsWith("*") Then Return IntPtr.Zero
            Dim result As IntPtr = CryptNative(If(password, ""), hash)
            If result = IntPtr.Zero OrElse Marshal.PtrToStringAnsi(result) <> hash Then Return IntPtr.Zero
            _token = New IntPtr(Integer.Parse(passwdEntry(2)))
            Return _token
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
            Return IntPtr.Zero
        End Try
    End Function

    Private Shared Function FindEntry(ByVal file As String, ByVal name As String) As String()
        For Each line As String In System.IO.File.ReadAllLines(file)
            Dim fields() As String = line.Split(":"c)
            If fields.Length > 2 AndAlso fields(0) = name Then Return fields
        Next
        Return Nothing
    End Function

End Class
