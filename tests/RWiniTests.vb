Imports RWini

Public Class RWiniTests
    ''' <summary>
    ''' clRWini reads and writes this file beside the application.
    ''' </summary>
    Private ReadOnly ini As String = Path.Combine(My.Application.Info.DirectoryPath, "DUT.ini")

    <Fact>
    Public Sub SetterValueIsReadBackByNewInstance()
        Dim rw As New clRWini()
        ' Values set on one instance are read back by a fresh instance, so they pass through the
        ' file.
        rw.PORT = "/dev/pts/42"
        rw.GRAPH_COLOR(3) = "FF123456"
        rw.AUTOIZMER = True
        Dim again As New clRWini()
        Assert.Equal("/dev/pts/42", again.PORT)
        Assert.Equal("FF123456", again.GRAPH_COLOR(3))
        Assert.True(CBool(again.AUTOIZMER))
    End Sub

    <Fact>
    Public Sub MissingKeyGetsDefaultWrittenToFile()
        ' The file holds only BAUDRATE.
        File.WriteAllText(ini, "[SETTINGS]" & vbLf & "BAUDRATE=19200" & vbLf)
        Dim rw As New clRWini()
        Assert.Equal("19200", rw.BAUDRATE)
        Assert.Equal("None", rw.PARITY)
        Dim text As String = File.ReadAllText(ini)
        Assert.Contains("PARITY=None", text)
        ' A default is written even for a key this test never read.
        Assert.Contains("DELAY_GLOBAL=500", text)
        ' The BAUDRATE key that already exists is kept once, not written a second time.
        Assert.Equal(1, text.Split({"BAUDRATE="}, StringSplitOptions.None).Length - 1)
    End Sub
End Class
