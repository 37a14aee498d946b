Imports System.IO.Ports

''' <summary>
''' Starts stubs/sensor_sim.py for a test and opens a serial port on its terminal.
''' </summary>
Public Class Simulator
    Implements IDisposable

    Private ReadOnly proc As Process
    Public ReadOnly PortName As String

    Public Shared ReadOnly Property RepoRoot As String
        Get
            Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
            ' RepoRoot climbs from the base directory until it finds stubs/sensor_sim.py. The
            ' trailing "/" is trimmed so that GetDirectoryName moves up a level instead of just
            ' dropping the slash.
            While Not File.Exists(Path.Combine(dir, "stubs", "sensor_sim.py"))
                dir = Path.GetDirectoryName(dir.TrimEnd("/"c))
            End While
            Return dir
        End Get
    End Property

    Public Sub New(Optional ByVal args As String = "")
        ' Python runs with -u so its output is not buffered and the first line arrives at once.
        Dim psi As New ProcessStartInfo("python3", "-u " & Path.Combine(RepoRoot, "stubs", "sensor_sim.py") & " " & args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        proc = Process.Start(psi)
        ' The constructor blocks until the script prints its first line, which is taken as the
        ' port name.
        PortName = proc.StandardOutput.ReadLine()
    End Sub

    Public Function OpenPort() As SerialPort
        Dim port As New SerialPort(PortName, 9600, Parity.None, 8, StopBits.One)
        port.Open()
        Return port
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The process is killed only if it is still running, and waited for before its handle is
        ' disposed.
        If Not proc.HasExited Then proc.Kill()
        proc.WaitForExit()
        proc.Dispose()
    End Sub
End Class
