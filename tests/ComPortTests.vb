Imports IOSerial

Public Class ComPortTests
    <Fact>
    Public Sub SendRecGetsTheSensorReply()
        ' The reply checked below is the three numbers given to the simulator as --type, --proto
        ' and --address, in that order.
        Using sim As New Simulator("--type 7 --proto 4 --address 9"), port = sim.OpenPort(), com As New clComPort(port)
            Dim rec() As Byte = {0}
            Assert.True(com.SendRec(9, rec, 2, New Byte() {0}, 500, 2, False, 10))
            Assert.Equal(New Byte() {7, 4, 9}, rec)
        End Using
    End Sub

    <Fact>
    Public Sub WrongAddressTimesOutAfterEveryTryUnlessBroadcastIsAllowed()
        Using sim As New Simulator("--address 9"), port = sim.OpenPort(), com As New clComPort(port)
            Dim rec() As Byte = {0}
            Dim watch = Stopwatch.StartNew()
            Assert.False(com.SendRec(3, rec, 2, New Byte() {0}, 300, 3, False, 10))
            ' 900 is 300 times 3, the two numbers passed before False, so all three waits have to
            ' run out before SendRec returns False.
            Assert.InRange(watch.ElapsedMilliseconds, 900, 2500)
            Assert.True(com.SendRec(3, rec, 2, New Byte() {0}, 300, 1, True, 10))
            Assert.Equal(9, rec(2))
        End Using
    End Sub

    <Fact>
    Public Sub ChecksumRejectsACorruptedFrame()
        Dim good() As Byte = clComPort.MakeFrame(9, 10, New Byte() {1, 2, 3})
        Dim bad() As Byte = CType(good.Clone(), Byte())
        bad(5) = 7
        Dim a As Byte, c As Byte
        Assert.Null(clComPort.ParseFrame(bad.ToList(), a, c))
        ' With the good frame after the corrupted one, parsing still yields the good payload, so a
        ' frame that fails its check does not end the search.
        Assert.Equal(New Byte() {1, 2, 3}, clComPort.ParseFrame(bad.Concat(good).ToList(), a, c))
    End Sub
End Class
