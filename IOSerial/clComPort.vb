Imports System.IO.Ports

''' <summary>
''' One command exchange with a sensor over a serial port. A frame, both ways, is
''' &amp;H55, address, command, length, data (length bytes), checksum: the low byte of the sum of
''' the bytes from the address to the last data byte. The reply carries the address and the
''' command of the request.
''' </summary>
Public Class clComPort
    Implements IDisposable

    Public Enum eProtokolType
        NONE
        CENTRONIX
        CENTRONIXOM_BINARY
        CENTRONIXOM_ASCII
        Bin_8
    End Enum

    Private Const START As Byte = &H55
    Private Const BROADCAST As Byte = 255

    Private mPort As SerialPort
    Public log As New clLog
    Public ProtokolType As eProtokolType = eProtokolType.NONE
    ''' <summary>
    ''' When set, data that arrives outside SendRec is raised as ReceiveBinThread (a frame) or
    ''' ReceiveComand (a text line).
    ''' </summary>
    Public Property EnableEventReceived As Boolean
        Get
            Return mEnableEventReceived
        End Get
        Set(ByVal value As Boolean)
            mEnableEventReceived = value
            If value And (mReader Is Nothing OrElse Not mReader.IsAlive) Then
                mReader = New Threading.Thread(AddressOf ReadUnsolicited) With {.IsBackground = True}
                mReader.Start()
            End If
        End Set
    End Property
    Private mEnableEventReceived As Boolean = False
    Private mReader As Threading.Thread
    Private mDataString As String = ""
    Private mBusy As Boolean = False

    Public Event SendRec_Finish(ByVal value As Boolean)
    Public Event ReceiveBinThread(ByVal values() As Byte)
    Public Event ReceiveComand(ByVal value As String)

    Public Sub New(ByVal port As SerialPort)
        mPort = port
    End Sub

    Public ReadOnly Property Port As SerialPort
        Get
            Return mPort
        End Get
    End Property

    ''' <summary>
    ''' The last data, as hex bytes separated by spaces.
    ''' </summary>
    Public WriteOnly Property SetDataString As Byte()
        Set(ByVal value As Byte())
            mDataString = BitConverter.ToString(value).Replace("-", " ")
        End Set
    End Property

    Public ReadOnly Property GetDataString As String
        Get
            Return mDataString
        End Get
    End Property

    ''' <summary>
    ''' Sends cmd with data to address and waits up to timeout ms for the reply, tries times; its
    ''' data bytes go to rec. With find_ff, an address that does not answer is tried again as the
    ''' broadcast address 255.
    ''' </summary>
    Public Function SendRec(ByVal address As Byte, ByRef rec() As Byte, ByVal cmd As Byte, ByVal data() As Byte, ByVal timeout As Integer, ByVal tries As Integer, ByVal find_ff As Boolean, ByVal delay_between As Integer) As Boolean
        Dim ok As Boolean = Exchange(address, rec, cmd, data, timeout, tries, delay_between)
        If Not ok And find_ff And address <> BROADCAST Then
            ok = Exchange(BROADCAST, rec, cmd, data, timeout, tries, delay_between)
        End If
        RaiseEvent SendRec_Finish(ok)
        Return ok
    End Function

    ''' <summary>
    ''' The converter's form: command cmd with the sub-command subcmd before its data.
    ''' </summary>
    Public Function SendRec(ByVal address As Byte, ByVal cmd As Byte, ByRef rec() As Byte, ByVal subcmd As Byte, ByVal data() As Byte, ByVal timeout As Integer, ByVal tries As Integer, ByVal delay_between As Integer) As Boolean
        Dim frameData(data.Length) As Byte
        frameData(0) = subcmd
        Array.Copy(data, 0, frameData, 1, data.Length)
        Return SendRec(address, rec, cmd, frameData, timeout, tries, False, delay_between)
    End Function

    Private Function Exchange(ByVal address As Byte, ByRef rec() As Byte, ByVal cmd As Byte, ByVal data() As Byte, ByVal timeout As Integer, ByVal tries As Integer, ByVal delay_between As Integer) As Boolean
        Dim frame() As Byte = MakeFrame(address, cmd, data)
        mBusy = True
        Try
            For i As Integer = 1 To tries
                log.WriteLine("-> " & BitConverter.ToString(frame), True)
                mPort.DiscardInBuffer()
                mPort.Write(frame, 0, frame.Length)
                Dim reply() As Byte = ReadReply(address, cmd, timeout)
                If reply IsNot Nothing Then
                    log.WriteLine("<- " & BitConverter.ToString(reply), True)
                    rec = reply
                    Return True
                End If
                log.WriteLine("<- нет ответа", True)
                Threading.Thread.Sleep(delay_between)
            Next
        Finally
            mBusy = False
        End Try
        Return False
    End Function

    Public Shared Function MakeFrame(ByVal address As Byte, ByVal cmd As Byte, ByVal data() As Byte) As Byte()
        Dim frame(data.Length + 4) As Byte
        frame(0) = START
        frame(1) = address
        frame(2) = cmd
        frame(3) = CByte(data.Length)
        Array.Copy(data, 0, frame, 4, data.Length)
        frame(frame.Length - 1) = Checksum(frame, 1, data.Length + 3)
        Return frame
    End Function

    Private Shared Function Checksum(ByVal buf() As Byte, ByVal offset As Integer, ByVal count As Integer) As Byte
        Dim sum As Integer = 0
        For i As Integer = offset To offset + count - 1
            sum += buf(i)
        Next
        Return CByte(sum And &HFF)
    End Function

    ''' <summary>
    ''' Takes the first whole frame that passes the checksum out of buf and returns its data, with
    ''' its address and command; bytes before it and frames that fail the checksum are dropped.
    ''' Nothing while no whole frame is there.
    ''' </summary>
    Public Shared Function ParseFrame(ByVal buf As List(Of Byte), ByRef address As Byte, ByRef cmd As Byte) As Byte()
        While buf.Count > 0
            If buf(0) <> START Then
                buf.RemoveAt(0)
                Continue While
            End If
            If buf.Count < 5 OrElse buf.Count < buf(3) + 5 Then Return Nothing
            Dim frame() As Byte = buf.GetRange(0, buf(3) + 5).ToArray()
            If Checksum(frame, 1, frame.Length - 2) <> frame(frame.Length - 1) Then
                buf.RemoveAt(0)
                Continue While
            End If
            buf.RemoveRange(0, frame.Length)
            address = frame(1)
            cmd = frame(2)
            Dim data(frame.Length - 6) As Byte
            Array.Copy(frame, 4, data, 0, data.Length)
            Return data
        End While
        Return Nothing
    End Function

    Private Function ReadReply(ByVal address As Byte, ByVal cmd As Byte, ByVal timeout As Integer) As Byte()
        Dim buf As New List(Of Byte)
        Dim until As DateTime = Now.AddMilliseconds(timeout)
        While Now < until
            If mPort.BytesToRead > 0 Then
                Dim chunk(mPort.BytesToRead - 1) As Byte
                Dim n As Integer = mPort.Read(chunk, 0, chunk.Length)
                buf.AddRange(chunk.Take(n))
                Dim a As Byte, c As Byte
                Dim data() As Byte = ParseFrame(buf, a, c)
                While data IsNot Nothing
                    If c = cmd And (a = address Or address = BROADCAST) Then Return data
                    data = ParseFrame(buf, a, c)
                End While
            Else
                Threading.Thread.Sleep(2)
            End If
        End While
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs while EnableEventReceived is set and the port is open: data that arrives between
    ''' exchanges is raised as a frame or as a text line.
    ''' </summary>
    Private Sub ReadUnsolicited()
        Dim buf As New List(Of Byte)
        While mEnableEventReceived AndAlso mPort IsNot Nothing AndAlso mPort.IsOpen
            Try
                If Not mBusy AndAlso mPort.BytesToRead > 0 Then
                    Dim chunk(mPort.BytesToRead - 1) As Byte
                    Dim n As Integer = mPort.Read(chunk, 0, chunk.Length)
                    buf.AddRange(chunk.Take(n))
                    DispatchUnsolicited(buf)
                Else
                    Threading.Thread.Sleep(20)
                End If
            Catch ex As Exception
                Threading.Thread.Sleep(20)
            End Try
        End While
    End Sub

    Private Sub DispatchUnsolicited(ByVal buf As List(Of Byte))
        While buf.Count > 0
            If buf(0) = START Then
                Dim a As Byte, c As Byte
                Dim data() As Byte = ParseFrame(buf, a, c)
                If data Is Nothing Then Return
                ProtokolType = eProtokolType.CENTRONIXOM_BINARY
                SetDataString = data
                RaiseEvent ReceiveBinThread(data)
            Else
                Dim line As String = System.Text.Encoding.ASCII.GetString(buf.ToArray())
                Dim eol As Integer = line.IndexOfAny({ChrW(13), ChrW(10)})
                If eol < 0 Then Return
                buf.RemoveRange(0, eol + 1)
                If eol > 0 Then
                    ProtokolType = eProtokolType.CENTRONIXOM_ASCII
                    mDataString = line.Substring(0, eol)
                    RaiseEvent ReceiveComand(mDataString)
                End If
            End If
        End While
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                mEnableEventReceived = False
                If mPort.IsOpen Then mPort.Close()
                log.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
