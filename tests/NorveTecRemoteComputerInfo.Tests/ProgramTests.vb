Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' Runs rdrci.exe as its users start it, in a home folder of its own, and finds its windows
''' with xdotool.
''' </summary>
Public Class ProgramTests
    Implements IDisposable

    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "rdrci-home-" & Guid.NewGuid.ToString("N"))
    Private ReadOnly _processes As New List(Of Process)

    Private Function StartRdrci(ByVal arguments As String) As Process
        Dim info As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "rdrci.exe") & """ " & arguments) With {.UseShellExecute = False}
        info.EnvironmentVariables("HOME") = _home
        info.EnvironmentVariables.Remove("XDG_DATA_HOME")
        Dim p As Process = Process.Start(info)
        _processes.Add(p)
        Return p
    End Function

    ''' <summary>Waits for a window whose name matches.</summary>
    Private Shared Function WindowShown(ByVal namePattern As String) As Boolean
        Using xdotool As Process = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --onlyvisible --name """ & namePattern & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            xdotool.WaitForExit()
            Return xdotool.ExitCode = 0
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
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
        StartRdrci("127.0.0.1 " & CType(listener.LocalEndpoint, IPEndPoint).Port)
        Assert.True(WindowShown("^Remote Computer Information - "))
        listener.Stop()
        For Each arguments As String In {"127.0.0.1", "127.0.0.1 notaport"}
            Dim p As Process = StartRdrci(arguments)
            Assert.True(WindowShown("^Error$"))
            Assert.False(p.HasExited)
            p.Kill()
        Next
    End Sub

End Class
