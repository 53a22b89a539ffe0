''' <summary>
''' Builds a display title from a template by expanding % codes with values from a TitleData,
''' optionally truncating the result. TitleData carries the connection values, with port 3389 and
''' security None as defaults. SecurityString supplies the text for the security code.
''' </summary>
Public Class TitleXlate

    Public Class TitleData
        Public Sub New()

        End Sub
        Public Sub New(ByVal newDisplayName As String, ByVal newRemoteComputer As String, ByVal newUsername As String, ByVal newPort As Integer, ByVal newSecurity As Enums.RDPAuthLevel)
            DisplayName = newDisplayName
            RemoteComputer = newRemoteComputer
            Username = newUsername
            Port = newPort
            Security = newSecurity

        End Sub
        Public DisplayName As String = ""
        Public RemoteComputer As String = ""
        Public Username As String = ""
        Public Port As Integer = 3389 'default port
        Public Security As Enums.RDPAuthLevel = Enums.RDPAuthLevel.None

    End Class

    ''' <summary>
    ''' Codes are case-insensitive. For example, "%d:%p" with DisplayName "Srv" and Port 3389 gives
    ''' "Srv:3389". A len of 0 or less means no limit.
    ''' </summary>
    Public Shared Function Parse(ByVal s As String, ByVal d As TitleData, ByVal len As Integer) As String
        Dim newTitle As String = ""
        For i As Integer = 0 To s.Length - 1
            If s.Chars(i) = "%"c Then
                If (i + 1) < s.Length Then
                    Select Case Char.ToUpper(s.Chars(i + 1))
                        Case "D"c
                            newTitle &= d.DisplayName

                        Case "R"c
                            newTitle &= d.RemoteComputer

                        Case "U"c
                            newTitle &= d.Username

                        Case "T"c
                            newTitle &= SecurityString(d.Security)

                        Case "P"c
                            newTitle &= d.Port.ToString

                        Case "%"c
                            newTitle &= "%"

                        ' Unknown codes pass through unchanged: "%x" stays "%x".
                        Case Else
                            newTitle &= "%" & s.Chars(i + 1)
                    End Select
                    ' Skips the code character just consumed.
                    i = i + 1
                Else
                    ' A lone % at the end of the template is kept.
                    newTitle &= "%"
                End If
            Else
                newTitle &= s.Chars(i)
            End If
        Next
        If len > 0 Then
            If newTitle.Length > len Then
                ' The result can be len+3 characters long. For example, len 5 turns "ServerName"
                ' into "Serve...".
                newTitle = newTitle.Substring(0, len)
                newTitle &= "..."
            End If
        End If

        Return newTitle
    End Function

    Private Shared Function SecurityString(ByVal sec As Enums.RDPAuthLevel) As String
        ' None and any other unlisted level show as "RDP".
        Select Case sec
            Case Enums.RDPAuthLevel.Require
                Return "TLS"

            Case Enums.RDPAuthLevel.Attempt
                Return "Attempt TLS"

            Case Else
                Return "RDP"

        End Select
    End Function
End Class
