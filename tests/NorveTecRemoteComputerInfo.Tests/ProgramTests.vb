Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs rdrci.exe as its users start it, in a home folder of its own, and finds its windows
''' with xdotool.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    ''' <summary>
    ''' Each instance gets its own home folder, so settings saved by one run of rdrci never affect
    ''' another test.
    ''' </summary>
    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "rdrci-home-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _processes As New List(Of Process)

    Private Function StartRdrci(ByVal arguments As String) As Process
        ' The assembly runs through mono, with its path quoted so a base directory containing
        ' spaces still works. Shell execution is off so that the environment changes below apply.
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rdrci.exe") & """ " & arguments) With {.UseShellExecute = False}
        ' HOME points at the private folder and XDG_DATA_HOME is dropped, so the user settings
        ' land below _home/.local/share. That is where SavedSetting looks and where R16 plants its
        ' obstacle.
        info.EnvironmentVariables("HOME") = _home
        info.EnvironmentVariables.Remove("XDG_DATA_HOME")
        Dim p As Process = Process.Start(info)
        _processes.Add(p)
        Return p
    End Function

    ''' <summary>Waits for a window whose name matches, then types the keys into it.</summary>
    Private Shared Function WindowShown(ByVal namePattern As String, Optional ByVal keys As String = "") As Boolean
        ' xdotool search --sync blocks until a visible window's name matches the regular
        ' expression; with keys, it then focuses that window and types them. timeout caps the run
        ' at 20 seconds and ends it with a nonzero code, so only a found window with its keys
        ' delivered gives 0.
        Using xdotool As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --onlyvisible --name """ & namePattern & """" & If(keys = "", "", " windowfocus --sync key --window 0 " & keys)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
            xdotool.WaitForExit()
            Return xdotool.ExitCode = 0
        End Using
    End Function

    ''' <summary>A user setting as rdrci has saved it, or Nothing before a whole save.</summary>
    Private Function SavedSetting(ByVal name As String) As String
        Dim config As New Xml.XmlDocument
        Try
            ' The settings file can sit anywhere below the home folder, so all subfolders are
            ' searched.
            config.Load(Directory.GetFiles(_home, "user.config", SearchOption.AllDirectories)(0))
            Return config.SelectSingleNode("//setting[@name='" & name & "']/value").InnerText
        Catch ex As Exception
            ' Any failure returns Nothing: no file yet, a half-written file, or no such setting.
            ' This lets callers poll until a complete save exists.
            Return Nothing
        End Try
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Processes still running at the end are killed so no rdrci window outlives the test. The
        ' home folder is removed last.
        For Each p As Process In _processes
            If Not p.HasExited Then p.Kill()
            p.Dispose()
        Next
        If Directory.Exists(_home) Then Directory.Delete(_home, True)
    End Sub

    <Fact>
    Public Sub R2_HostAndPortScanAtOnceAndBadArgumentsShowTheirError()
        Dim listener As New TcpListener(IPAddress.Loopback, 0)
        listener.Start()
        ' Given a host and a port, rdrci must open its main window at once.
        StartRdrci("127.0.0.1 " & CType(listener.LocalEndpoint, IPEndPoint).Port)
        Assert.True(WindowShown("^Remote Computer Information - "))
        listener.Stop()
        ' A host without a port, or a port that is not a number, must show an Error window and
        ' leave the program running rather than exit.
        For Each arguments As String In {"127.0.0.1", "127.0.0.1 notaport"}
            Dim p As Process = StartRdrci(arguments)
            Assert.True(WindowShown("^Error$"))
            Assert.False(p.HasExited)
            p.Kill()
            p.WaitForExit() 'so Dispose does not kill it again while it is being reaped
        Next
    End Sub

    <Fact>
    Public Sub R15_CloseOrEscapeAfterAScanEndsTheProgramAndRecordsTheExitTime()
        For Each key As String In {"alt+c", "Escape"}
            Dim p As Process = StartRdrci("127.0.0.1 3389")
            ' The test waits for a first complete settings save before it closes the window.
            Assert.True(WaitFor(Function() SavedSetting("DelayNeeded") IsNot Nothing))
            ' The lower bound lies a second before the closing key, which leaves leeway for the
            ' saved stamp.
            Dim closing As DateTime = DateTime.Now.AddSeconds(-1)
            Assert.True(WindowShown("^Remote Computer Information - ", key))
            Assert.True(p.WaitForExit(10000))
            ' The stamp is parsed with the invariant culture and must fall between just before the
            ' key and this assertion.
            Assert.InRange(Date.Parse(SavedSetting("LastExitTimeStamp"), Globalization.CultureInfo.InvariantCulture), closing, DateTime.Now)
        Next
    End Sub

    <Fact>
    Public Sub R16_UnexpectedErrorIsReportedToTheErrorReportURL()
        ' The listener is started and a request awaited before rdrci runs, so the report cannot
        ' arrive before anything is listening.
        Dim http As New HttpListener
        http.Prefixes.Add("http://127.0.0.1:8080/ErrorReport/")
        http.Start()
        Dim request As Task(Of HttpListenerContext) = http.GetContextAsync()
        ' A file where the user settings' folder belongs: saving them at exit fails unexpectedly.
        Directory.CreateDirectory(Path.Combine(_home, ".local", "share"))
        File.WriteAllText(Path.Combine(_home, ".local", "share", "rdrci"), "")
        StartRdrci("127.0.0.1")
        ' Given only a host, rdrci first shows its Error window, which Return dismisses. The
        ' unexpected-error window then sends its report through alt+s.
        Assert.True(WindowShown("^Error$", "Return"))
        Assert.True(WindowShown("^rdrci - Unexpected Error$", "alt+s"))
        Assert.True(request.Wait(20000))
        ' The report body must name the exception raised when saving the settings failed.
        Assert.Contains("System.IO.IOException", New StreamReader(request.Result.Request.InputStream).ReadToEnd())
        http.Stop()
    End Sub

End Class
