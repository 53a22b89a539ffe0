' STAND-IN for rdinfoapi, the terminal-server session API of a remote server (open the server, list
' its sessions, send a message, disconnect or log off a session), which cannot be had here. Each
' server's sessions are a table on this machine: the file "<server>.sessions" in the folder of the
' appSettings key "RDInfoSessionTables" (default: <local application data>/rdinfoapi), one
' session a line, tab-separated: name, ID, state (a WTS_CONNECTSTATE_CLASS name), domain, user,
' idle seconds, logon time (ISO 8601), client. A server with no table cannot be queried; sent
' messages are appended to "<server>.messages".
Imports System.IO
Imports System.Configuration
Imports System.Globalization

Namespace Global.rdinfoapi

    Public Class RDInfo

        Public Enum WTS_CONNECTSTATE_CLASS
            WTSActive
            WTSConnected
            WTSConnectQuery
            WTSShadow
            WTSDisconnected
            WTSIdle
            WTSListen
            WTSReset
            WTSDown
            WTSInit
        End Enum

        Public Class SessionInformation
            Public SessionName As String
            Public SessionID As Integer
            ''' <summary>The name of a WTS_CONNECTSTATE_CLASS member.</summary>
            Public State As String
            Public Domain As String
            Public User As String
            Public IdleTime As TimeSpan
            Public LogonTime As DateTime
            Public ClientName As String
        End Class

        Private ReadOnly _server As String
        Private _sessions As List(Of SessionInformation)

        Public Sub New(ByVal server As String)
            _server = server
        End Sub

        Public ReadOnly Property Sessions() As List(Of SessionInformation)
            Get
                Return _sessions
            End Get
        End Property

        Public Shared ReadOnly Property TableFolder() As String
            Get
                Dim folder As String = ConfigurationManager.AppSettings("RDInfoSessionTables")
                If String.IsNullOrEmpty(folder) Then folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "rdinfoapi")
                Return folder
            End Get
        End Property

        Private Function TableFile(ByVal extension As String) As String
            Return Path.Combine(TableFolder, _server.Trim.ToLowerInvariant & extension)
        End Function

        Public Sub QueryServer()
            _sessions = ReadTable()
        End Sub

        Public Sub CloseServer()
        End Sub

        Public Sub SendMessage(ByVal sessionId As Integer, ByVal title As String, ByVal text As String)
            Dim s As SessionInformation = FindSession(ReadTable(), sessionId)
            If s.State <> WTS_CONNECTSTATE_CLASS.WTSActive.ToString AndAlso s.State <> WTS_CONNECTSTATE_CLASS.WTSConnected.ToString Then
                Throw New InvalidOperationException("Session " & sessionId & " has no client to show a message.")
            End If
            File.AppendAllText(TableFile(".messages"), sessionId & vbTab & title & vbTab & text.Replace(vbCrLf, " ").Replace(vbLf, " ") & vbLf)
        End Sub

        Public Sub DisconnectSession(ByVal sessionId As Integer)
            Dim table As List(Of SessionInformation) = ReadTable()
            Dim s As SessionInformation = FindSession(table, sessionId)
            s.State = WTS_CONNECTSTATE_CLASS.WTSDisconnected.ToString
            s.ClientName = ""
            WriteTable(table)
        End Sub

        Public Sub LogoffSession(ByVal sessionId As Integer)
            Dim table As List(Of SessionInformation) = ReadTable()
            table.Remove(FindSession(table, sessionId))
            WriteTable(table)
        End Sub

        Private Shared Function FindSession(ByVal table As List(Of SessionInformation), ByVal sessionId As Integer) As SessionInformation
            Dim s As SessionInformation = table.Find(Function(x) x.SessionID = sessionId)
            If s Is Nothing Then Throw New ArgumentException("No session " & sessionId & " on this server.")
            Return s
        End Function

        Private Function ReadTable() As List(Of SessionInformation)
            Dim table As New List(Of SessionInformation)
            For Each line As String In File.ReadAllLines(TableFile(".sessions"))
                If line.Trim = "" Then Continue For
                Dim f() As String = line.Split(ControlChars.Tab)
                Array.Resize(f, 8)
                Dim s As New SessionInformation With {.SessionName = f(0), .SessionID = Integer.Parse(f(1)), .Domain = If(f(3), ""), .User = If(f(4), ""), .ClientName = If(f(7), "")}
                s.State = [Enum].Parse(GetType(WTS_CONNECTSTATE_CLASS), f(2)).ToString
                If f(5) <> "" Then s.IdleTime = TimeSpan.FromSeconds(Double.Parse(f(5), CultureInfo.InvariantCulture))
                If f(6) <> "" Then s.LogonTime = DateTime.Parse(f(6), CultureInfo.InvariantCulture)
                table.Add(s)
            Next
            Return table
        End Function

        Private Sub WriteTable(ByVal table As List(Of SessionInformation))
            Dim lines As New List(Of String)
            For Each s As SessionInformation In table
                lines.Add(String.Join(vbTab, s.SessionName, s.SessionID, s.State, s.Domain, s.User,
                    If(s.IdleTime = Nothing, "", s.IdleTime.TotalSeconds.ToString(CultureInfo.InvariantCulture)),
                    If(s.LogonTime = Nothing, "", s.LogonTime.ToString("s", CultureInfo.InvariantCulture)), s.ClientName))
            Next
            File.WriteAllLines(TableFile(".sessions"), lines)
        End Sub

    End Class

End Namespace
