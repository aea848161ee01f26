Imports System.IO

''' <summary>
''' The client started as the README starts it: the launcher its build puts beside
''' NetWatchClient.exe, running it, with a home and temp folder of its own. Waits until the
''' process is found by the name NetWatchClient.
''' </summary>
Public Module ClientProcess
    Public Function Start() As Process
        Dim here As String = Path.GetDirectoryName(GetType(ClientProcess).Assembly.Location)
        ' tests/<project>/bin/<configuration>/net48: the client of the same configuration.
        Dim config As String = Path.GetFileName(Path.GetDirectoryName(here))
        Dim dir As String = Path.GetFullPath(Path.Combine(here, "../../../../../NetWatchClient/src/bin", config, "net48"))
        Dim home As String = Path.Combine(Path.GetTempPath(), "nw-readme-client-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(home)
        Dim psi As New ProcessStartInfo(Path.Combine(dir, "NetWatchClient"), """" & Path.Combine(dir, "NetWatchClient.exe") & """")
        psi.UseShellExecute = False
        psi.EnvironmentVariables("HOME") = home
        psi.EnvironmentVariables("TMPDIR") = home
        Dim p As Process = Process.Start(psi)
        Dim found As Boolean = Ui.WaitFor(Function() Process.GetProcessesByName("NetWatchClient").Any(Function(c) c.Id = p.Id), 10)
        If Not found Then p.Kill()
        Assert.True(found, "The client's process is not named NetWatchClient.")
        Return p
    End Function
End Module
