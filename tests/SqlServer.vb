Imports System.Net.Sockets

''' <summary>
''' Starts stubs/sqlserver_sim.py on a free port of 127.0.0.1 for a test, with a new database file.
''' </summary>
Public Class SqlServer
    Implements IDisposable

    Private ReadOnly proc As Process
    Public ReadOnly ConnectionString As String
    ''' <summary>
    ''' Each instance gets a new file name in the temp directory, deleted in Dispose.
    ''' </summary>
    Public ReadOnly DatabasePath As String = Path.Combine(Path.GetTempPath(), "registrator_" & Guid.NewGuid().ToString("N") & ".mdf")

    Public Sub New()
        ' Port 0 lets the system pick a free port. The listener stops at once, so the script can
        ' bind that port.
        Dim probe As New TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        Dim psi As New ProcessStartInfo("python3", "-u " & Path.Combine(Simulator.RepoRoot, "stubs", "sqlserver_sim.py") & " --port " & port)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        proc = Process.Start(psi)
        ' The first line of output is read as the sign that the server is ready, and its text is
        ' ignored.
        proc.StandardOutput.ReadLine()
        ' {0} is left for String.Format with DatabasePath.
        ConnectionString = "Data Source=127.0.0.1," & port & ";AttachDbFilename={0};User ID=sa;Password=sa"
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit()
        proc.Dispose()
        ' The file is deleted after the process has exited.
        If File.Exists(DatabasePath) Then File.Delete(DatabasePath)
    End Sub
End Class
