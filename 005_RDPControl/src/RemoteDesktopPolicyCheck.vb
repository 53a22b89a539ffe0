Imports Microsoft.Win32

''' <summary>
''' Reads the Windows group policy for Remote Desktop connections.
''' </summary>
Public Class RemoteDesktopPolicyCheck

    Private Const TerminalServicesPolicyKey As String = "SOFTWARE\Policies\Microsoft\Windows NT\Terminal Services"

    ''' <summary>
    ''' True when the machine or the user policy sets DisablePasswordSaving to a non-zero value.
    ''' False where there is no such key or no registry at all.
    ''' </summary>
    Public Shared Function DisablePasswordSaving() As Boolean
        For Each root As RegistryKey In New RegistryKey() {Registry.LocalMachine, Registry.CurrentUser}
            Using key As RegistryKey = root.OpenSubKey(TerminalServicesPolicyKey)
                If key IsNot Nothing AndAlso CInt(key.GetValue("DisablePasswordSaving", 0)) <> 0 Then Return True
            End Using
        Next
        Return False
    End Function

End Class
