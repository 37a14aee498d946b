' Drives a measuring device over a serial port from a Windows Forms program. Each operation runs
' as a DoWork_ method on its own thread, started by RUN: detection, address and interface writes,
' memory clear, clock set, path calibration, coefficient writes and live-value streaming. Workers
' exchange frames only through comport.SendRec and report progress through the SubUI* helpers,
' which Invoke onto the parent form and raise the public Event* events. DeviceProgram holds the
' values the program shows and wants written, and DeviceDevice receives each value once the device
' acknowledges it. While streaming is on, RUN only queues the command in key_wait for the
' streaming loop to run between polls.
Imports System.IO.Ports
Imports System.Collections
Imports System.Data.SqlClient
Imports IOSerial

Partial Public Class clDevice
    Implements IDisposable
    ''' <summary>
    ''' Signature used to marshal UIMessageBox onto the thread that owns the first open form.
    ''' </summary>
    Private Delegate Sub delegatUIMessageBox(ByVal Text As String, ByVal Title As String, ByVal Buttons As System.Windows.Forms.MessageBoxButtons, ByVal Icon As System.Windows.Forms.MessageBoxIcon)
    ''' <summary>
    ''' Holds the answer from the last box shown through SubUIMessageBox; RequestToReconect reads it
    ''' right after that call returns.
    ''' </summary>
    Public _MessageBoxRezult As DialogResult
    Private Sub UIMessageBox(ByVal Text As String, ByVal Title As String, ByVal Buttons As System.Windows.Forms.MessageBoxButtons, ByVal Icon As System.Windows.Forms.MessageBoxIcon)
        _MessageBoxRezult = System.Windows.Forms.MessageBox.Show(Text, Title, Buttons, Icon)
    End Sub

    ''' <summary>
    ''' Control.Invoke is synchronous, so _MessageBoxRezult already holds the user's answer when
    ''' this returns. The preset No means any failure reads as No: no open form, handle not yet
    ''' created, a disposed form or an exception inside Invoke. In each of those cases
    ''' RequestToReconect takes no action.
    ''' </summary>
    Private Sub SubUIMessageBox(ByVal Text As String, ByVal Title As String, ByVal Buttons As System.Windows.Forms.MessageBoxButtons, ByVal Icon As System.Windows.Forms.MessageBoxIcon)
        _MessageBoxRezult = DialogResult.No
        Try
            ' Item(0) throws when no form is open; the outer Catch turns that into a beep.
            If Application.OpenForms.Item(0).IsHandleCreated Then
                If Application.OpenForms.Item(0).IsDisposed = False Then
                    Try

                        Application.OpenForms.Item(0).Invoke(New delegatUIMessageBox(AddressOf UIMessageBox), Text, Title, Buttons, Icon)
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            ' Errors here are only signalled by a beep; the caller still sees the preset No.
            Beep()
        End Try
    End Sub
#Region "Convertor"
    ''' <summary>
    ''' Built once in the constructor over comport and the parent form; DoWork_DetectingDevice calls
    ''' its FindConvertor on every open attempt.
    ''' </summary>
    Private converter As clConvertor
    ''' <summary>
    ''' Set during detection: Err makes that attempt skip the device handshake, and None is turned
    ''' into RS232 once the device has answered. DoWork_ThreadValuesOnOff compares it with
    ''' DeviceDevice.OUTINTERFACE to choose how values are streamed.
    ''' </summary>
    Public OutInterface As clConvertor.clDeviceConvertor.eInterface
    ''' <summary>
    ''' Raised by UIProgressBarStyle with the style passed to it as an object.
    ''' </summary>
    Public Event EventChangeStyleProgressBar(ByVal val As System.Windows.Forms.ProgressBarStyle)
#End Region
#Region "Buffer для сохранения изьятий"
    ''' <summary>
    ''' Receives the selection made in frmDataSelect by UIFormDateSelect, and is Nothing while that
    ''' dialog is open.
    ''' </summary>
    Private GetDates() As frmDataSelect.sIndexs
#End Region
    ''' <summary>
    ''' Port settings come from the ini object. Parity, StopBits and Handshake are parsed by member
    ''' name with Enum.Parse, so the ini strings must name members such as None or One, or the
    ''' constructor throws. comport must wrap serial before converter is built on comport.
    ''' </summary>
    Public Sub New(ByVal parent As Windows.Forms.Form, ByVal rw As RWini.clRWini)
        _rw = rw
        mParent = parent

        serial = New SerialPort
        ' The read buffer size is set while the port is still closed, before any Open call.
        serial.ReadBufferSize = 32000
        With serial
            .PortName = _rw.PORT 'умолчание
            .BaudRate = _rw.BAUDRATE
            .DataBits = _rw.DATABITS
            .Parity = [Enum].Parse(GetType(Parity), _rw.PARITY)
            .StopBits = [Enum].Parse(GetType(StopBits), _rw.STOPBITS)
            .Handshake = [Enum].Parse(GetType(Handshake), _rw.HANDSHAKE)
        End With
        ' Both start as empty device descriptions and are replaced by DoWork_CmdsDetect once a
        ' device answers.
        DeviceProgram = New clDeviceInfo()
        DeviceDevice = New clDeviceInfo()
        comport = New IOSerial.clComPort(Me.serial)
        converter = New clConvertor(Me.comport, Me.mParent)
    End Sub

#Region "Без обработки прерывания"
    ''' <summary>
    ''' Parses a binary block of per-sensor records into slots 0.. of DeviceProgram. Runs both when
    ''' comport raises ReceiveBinThread and when the streaming loop calls it directly with a command
    ''' 20 reply. The record size, 8 or 10 bytes, is chosen from the block length alone.
    ''' </summary>
    Private Sub comport_ReceiveBinThread(ByVal values() As Byte) Handles comport.ReceiveBinThread
        Dim counter As Integer
        Dim i As Integer

        ' i receives Length mod 10: a 32-byte block leaves 2 and is read as four 8-byte records,
        ' while a 40-byte block leaves 0 and is read as four 10-byte records.
        Math.DivRem(values.Length, 10, i)
        If i > 0 Then
            'непонятно какой протокол 8 или 10
            counter = values.Length / 8

            ' In the 8-byte layout, byte +0 is status, Int16 at +1 is current in tenths, Int16 at
            ' +5 is level and +7 is a signed temperature; bytes +3 and +4 are not read.
            For i = 0 To counter - 1
                DeviceProgram.STATUS(i, False) = values(i * 8)
                ' BitConverter uses the machine byte order, so on little-endian hosts bytes
                ' 0xD2,0x04 give 1234 and CURRENT becomes 123.4.
                DeviceProgram.CURRENT(i, False) = BitConverter.ToInt16(values, i * 8 + 1) / 10
                DeviceProgram.LEVEL(i, False) = BitConverter.ToInt16(values, i * 8 + 5)
                Dim val As Integer = CType(values(i * 8 + 7), Integer)
                ' Reinterprets the byte as two's complement, so 200 becomes -56 and 127 stays 127.
                If val > 127 Then val -= 256
                DeviceProgram.TEMP(i, False) = val
            Next
        Else
            ' In the 10-byte layout, current is a 24-bit unsigned value at +1..+3, level an Int16
            ' at +7 and temperature a signed byte at +9; bytes +4..+6 are not read.
            counter = values.Length / 10
            Dim value As Integer
            For i = 0 To counter - 1
                DeviceProgram.STATUS(i, False) = values(i * 10)
                ' The value is assembled little-endian by hand: bytes 0x10, 0x27, 0x00 give 10000,
                ' and CURRENT becomes 1000.0 after the division by 10.
                value = values(i * 10 + 1) 'младший
                value = value + (CInt(values(i * 10 + 2)) << 8) 'приставной
                value = value + (CInt(values(i * 10 + 3)) << 16)

                DeviceProgram.CURRENT(i, False) = value / 10
                DeviceProgram.LEVEL(i, False) = BitConverter.ToInt16(values, i * 10 + 7)
                Dim val As Integer = CType(values(i * 10 + 9), Integer)
                If val > 127 Then val -= 256
                DeviceProgram.TEMP(i, False) = val
            Next
        End If
        ' LITRE is the sum of the four current slots whatever the record count, so slots absent
        ' from a short block keep their older values in the total.
        DeviceProgram.LITRE(False) = DeviceProgram.CURRENT(0) + DeviceProgram.CURRENT(1) + DeviceProgram.CURRENT(2) + DeviceProgram.CURRENT(3)
        ' Raises EventValues on the UI thread so displays refresh after every parsed block.
        SubUIValuesSend()
    End Sub

    ''' <summary>
    ''' Parses the text form of the same readings. For example, "XXX[120,5][1,12.5,300,21]" becomes
    ''' the tokens "120,5", "1,12.5,300,21" and an empty token. That sets LITRE to 120, then slot 1
    ''' to status 1, current 12.5, level 300 and temperature 21.
    ''' </summary>
    Private Sub comport_ReceiveComand(ByVal value As String) Handles comport.ReceiveComand
        Dim values() As String
        Dim i As Integer
        Dim provider As System.Globalization.NumberFormatInfo
        Dim ch As String
        Dim v() As String
        Try
            ' Drops a three-character prefix; a shorter string throws and ends up in the Catch
            ' below.
            value = value.Remove(0, 3)
            value = value.Replace("[", "")
            value = value.Replace("]", " ")
            ' Each "]" becomes a space, so a trailing "]" yields an empty last token with no
            ' commas, which the Select ignores.
            values = value.Split(" ")

            provider = New System.Globalization.NumberFormatInfo()
            ' Fixes "." as the decimal separator so current and temperature parse the same under
            ' any regional settings.
            provider.NumberDecimalSeparator = "."

            i = 0
            For Each ch In values
                v = ch.Split(",")
                ' The upper bound is the comma count: one comma means litres and address, three
                ' commas mean a full sensor record, and other counts are ignored.
                Select Case v.GetUpperBound(0)
                    Case 0  'статус
                    Case 1  'литры и адрес
                        DeviceProgram.LITRE(False) = CInt(v(0))
                    Case 2
                    Case 3
                        ' A four-field token fills slot i in the order status, current, level,
                        ' temperature.
                        DeviceProgram.STATUS(i, False) = v(0)
                        DeviceProgram.CURRENT(i, False) = Convert.ToSingle(v(1), provider)
                        DeviceProgram.LEVEL(i, False) = v(2)
                        DeviceProgram.TEMP(i, False) = Convert.ToSingle(v(3), provider)

                End Select

                ' i advances on every token, including ignored ones, so a record's slot is its
                ' token position; in the example above the first sensor record lands in slot 1.
                i += 1
            Next
            SubUIValuesSend()
        Catch ex As Exception
            ' Parse errors only reach the debug output; fields set before the failing token keep
            ' their new values and no EventValues is raised.
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

#End Region
    Private WithEvents serial As SerialPort
    ''' <summary>
    ''' Declared WithEvents, so assigning a new clDeviceInfo in DoWork_CmdsDetect moves the
    ''' ValueChanged handler to the new object automatically.
    ''' </summary>
    Public WithEvents DeviceProgram As clDeviceInfo
    ''' <summary>
    ''' Mirror of the device side: the write workers copy a value here only after its command
    ''' succeeds, and streaming takes its conversion coefficients from here.
    ''' </summary>
    Public DeviceDevice As clDeviceInfo
    Public Const AdressZero As Integer = 255 '0xff
    ''' <summary>
    ''' Passed as the same SendRec argument by every command exchange, except the streaming polls
    ''' with command 10, which pass False; SetFindFF changes it for later exchanges.
    ''' </summary>
    Private _find_ff As Boolean = True
    Public WriteOnly Property SetFindFF() As Boolean
        Set(ByVal value As Boolean)
            _find_ff = value
        End Set
    End Property
    ''' <summary>
    ''' Reset to 0 at the start of each handshake and set from the second byte of the command 2
    ''' reply when that reply is longer than one byte.
    ''' </summary>
    Private _GetProtocolVersion As Integer = 0
    Public ReadOnly Property GetProtocolVersion As Integer
        Get
            Return _GetProtocolVersion
        End Get
    End Property
    '--------------------------------------------------
    Private Function DoWork_CmdsDetect() As Boolean
        ' Handshake with the device at DeviceProgram.ADRESS over the already opened port. It
        ' returns True only if commands 25, 53 and 2 all succeed in turn, plus command 43 when the
        ' port runs at 115200 baud. On success both device descriptions are rebuilt from the first
        ' reply byte of command 2.
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        adress = CType(DeviceProgram.ADRESS, Byte)
        Dim i As Integer
        _GetProtocolVersion = 0
        comport.log.WriteLine("Поиск датчика", True)
        ' With USE_RUD set, command 25 is first sent 21 times with fixed timing arguments, and
        ' every result is ignored.
        If _rw.USE_RUD = True Then
            For i = 0 To 20
                comport.SendRec(adress, rec, 25, data, 100, 3, _find_ff, 1)
            Next
        End If
        ' This first command 25 result is ignored; the identical second one must succeed before
        ' the chain continues.
        comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN)
        If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
            If comport.SendRec(adress, rec, 53, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                If comport.SendRec(adress, rec, 2, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    ' rec now holds the command 2 reply, whose first byte seeds both the program
                    ' and device descriptions.
                    DeviceProgram = New clDeviceInfo(adress, rec(0))
                    DeviceDevice = New clDeviceInfo(adress, rec(0))

                    If rec.Length > 1 Then
                        _GetProtocolVersion = rec(1)
                    End If

                    comport.log.WriteLine("connect", True)
                    ' Only at 115200 baud does the handshake wait one second and require command
                    ' 43 as well, followed by a 100 ms pause before reporting success.
                    If comport.Port.BaudRate = 115200 Then
                        Threading.Thread.Sleep(1000)
                        If comport.SendRec(adress, rec, 43, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            Threading.Thread.Sleep(100)
                            Return True
                        End If
                    Else
                        Return True
                    End If
                End If
            End If
        End If

        Return False
    End Function
    '---------------------------------------------------
    Public ReadOnly Property GetInterfaceString() As String
        Get
            ' Maps the detected interface to a display label; Err and any unlisted value give
            ' "???".
            Select Case OutInterface
                Case clConvertor.clDeviceConvertor.eInterface.None
                    Return "----"
                Case clConvertor.clDeviceConvertor.eInterface.Radio
                    Return "Радио"
                Case clConvertor.clDeviceConvertor.eInterface.RS232
                    Return "RS-232(485)"
                Case clConvertor.clDeviceConvertor.eInterface.Wire1
                    Return ("1-Wire")
            End Select
            Return "???"
        End Get
    End Property
    '---------------------------------------------------
    Private Sub DoWork_DetectingDevice()
        ' Tries each candidate port at the configured baud rate and then at 115200. It stops at
        ' the first port where a converter check and DoWork_CmdsDetect succeed, then reports the
        ' outcome through EventFinish.
        Dim br As Integer
        Dim counter As Integer = 0
        Dim countall As Integer
        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim ports() As String
        Dim port As String
        Dim i As Integer

        ' With AUTO_USB every port name the system reports is tried; otherwise only the configured
        ' port is tried.
        If _rw.AUTO_USB = True Then
            ports = IO.Ports.SerialPort.GetPortNames()
        Else
            ReDim ports(0)
            ports(0) = _rw.PORT
        End If

        ' countall and counter drive the progress display, for example "COM3" shown as 2 of 3.
        countall = ports.Length
        ' Saves the starting baud rate so a port that did not answer can be put back to it after
        ' its two attempts.
        br = Me.serial.BaudRate
        For Each port In ports
            Debug.Print(port)
            counter += 1
            comport.log.WriteLine(port, True)
            Try
                ' SerialPort refuses a PortName change while open, so the port is closed before
                ' the name is switched.
                If Me.serial.IsOpen = True Then Me.serial.Close()
                SubUIMessage(port, counter, countall)
                comport.Port.PortName = port
                If Me.serial.IsOpen = False Then

                    'перебор бодрейтов
                    'если поменять бодрейт на висячем порту, то выдаст ошибку
                    'при работающем порту - не выдает
                    Me.serial.PortName = port

                    i = 0
                    ' Pass 0 uses the baud rate applied by RUN from the ini settings; pass 1
                    ' switches to 115200 before opening.
                    While i < 2
                        If i = 1 Then
                            Me.serial.BaudRate = 115200
                        End If

                        Me.serial.Open()

                        ' The converter check runs on the freshly opened port, and an Err result
                        ' skips the handshake for this pass.
                        OutInterface = converter.FindConvertor

                        If OutInterface <> clConvertor.clDeviceConvertor.eInterface.Err Then
                            If DoWork_CmdsDetect() Then
                                If OutInterface = clConvertor.clDeviceConvertor.eInterface.None Then OutInterface = clConvertor.clDeviceConvertor.eInterface.RS232
                                MessageBoxRezult = DialogResult.OK
                                Me.serial.Close()
                                ' Exit For leaves the loop over ports, not just the While, and
                                ' skips the baud restore below, so the port keeps the rate that
                                ' worked.
                                Exit For
                            End If
                        End If
                        Me.serial.Close()
                        i += 1
                    End While

                    ' Reached only when neither pass found the device on this port.
                    Me.serial.BaudRate = br
                End If
            Catch ex As Exception
                ' A failure on one port is logged and shown, and the search moves on to the next
                ' port.
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(port + " - " + ex.Message, counter, countall)
            End Try
        Next
        ' Cleared before EventFinish is raised, so IsProgress is False and RUN accepts a new
        ' command from inside the finish handler.
        thread = Nothing
        If mParent.IsHandleCreated Then
            ' Invoke blocks this worker until the finish handlers return; when the form has no
            ' handle, no EventFinish is raised at all.
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.DetectDevice, MessageBoxRezult)
        End If
    End Sub

    '----------------------------------------------------
    ' запись параметров rs232
    Private Sub DoWork_SetParamRS232()
        ' Sends the RS232 baud and parity codes held in DeviceProgram with command 71. When the
        ' device has the Сумматор mode, the port is then reopened at those settings and command 25
        ' is sent with data 1. Three progress steps are shown.
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        ' Addressed to DeviceDevice.ADRESS, the address the device currently answers to.
        adress = CType(DeviceDevice.ADRESS, Byte)
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись настроек....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                ReDim data(1)
                ' Both fields are sent as codes, not raw values; the table below maps baud code 5
                ' to 9600 and code 9 to 115200.
                data(0) = CType(DeviceProgram.RS232_BAUDRATE, Byte)
                data(1) = CType(DeviceProgram.RS232_PARITY, Byte)
                If comport.SendRec(adress, rec, 71, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    count += 1
                    ' The device mirror takes the new settings only after command 71 is
                    ' acknowledged.
                    DeviceDevice.RS232_BAUDRATE() = DeviceProgram.RS232_BAUDRATE
                    DeviceDevice.RS232_PARITY() = DeviceProgram.RS232_PARITY
                Else
                    err += 1
                End If
                ' Closed before the local port settings are changed to match the device; it is
                ' reopened with the new settings further down.
                Me.serial.Close()
                If err = 0 Then
                    'переключить опрос
                    If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                        ReDim data(0)
                        data(0) = 1
                        ' Codes outside 0..9 leave the local baud rate unchanged, and parity codes
                        ' outside 0..2 leave parity unchanged.
                        Select Case DeviceProgram.RS232_BAUDRATE
                            Case 0 : Me.serial.BaudRate = 300
                            Case 1 : Me.serial.BaudRate = 600
                            Case 2 : Me.serial.BaudRate = 1200
                            Case 3 : Me.serial.BaudRate = 2400
                            Case 4 : Me.serial.BaudRate = 4800
                            Case 5 : Me.serial.BaudRate = 9600
                            Case 6 : Me.serial.BaudRate = 19200
                            Case 7 : Me.serial.BaudRate = 38400
                            Case 8 : Me.serial.BaudRate = 57600
                            Case 9 : Me.serial.BaudRate = 115200
                        End Select
                        Select Case DeviceProgram.RS232_PARITY
                            Case 0 : Me.serial.Parity = Parity.None
                            Case 1 : Me.serial.Parity = Parity.Even
                            Case 2 : Me.serial.Parity = Parity.Odd
                        End Select
                        Me.serial.Open()
                        ' The command 25 exchange already runs at the new baud rate and parity, so
                        ' it also checks that the device switched.
                        If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            count += 1
                            SubUIMessage("Включить опрос датчиков....", count, count_all)
                        Else
                            err += 1
                        End If
                        Threading.Thread.Sleep(100)
                        ' The port stays open only while streaming is active.
                        If ThreadValuesStatus = False Then Me.serial.Close()
                    End If
                End If
                ' Any failed exchange leaves the result at None, which the finish handlers receive
                ' instead of OK.
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                    SubUIMessage("Запись настроек интерфейса успешно завершена!", count_all, count_all)
                Else
                    SubUIMessage("Ошибка записи параметров!", count_all, count_all)
                End If
            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try

        Else
            SubUIMessage("Ошибка записи адреса.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.SetRS232Options, MessageBoxRezult)
        End If
        ' Runs after EventFinish, so a reconnect offered here can start a new detection through
        ' RUN.
        RequestToReconect(err)
    End Sub

    '---------------------------------------------------
    Private Sub DoWork_SetNewAdress()
        ' Writes the address held in DeviceProgram.ADRESS with command 13, sent to the old address
        ' in DeviceDevice.ADRESS. On success the mirror takes the new address. Three progress
        ' steps are shown.
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        adress = CType(DeviceDevice.ADRESS, Byte)

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись нового адреса устройства....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                ReDim data(0)
                ' The one data byte is the new address; the frame itself still goes to the old
                ' one.
                data(0) = CType(DeviceProgram.ADRESS, Byte) 'новый адрес
                If comport.SendRec(adress, rec, 13, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    count += 1
                    DeviceDevice.ADRESS() = DeviceProgram.ADRESS
                    SubUIMessage("Запись нового адреса устройства....", count, count_all)
                Else
                    err += 1
                End If
                'переключить опрос
                ' Sent to DeviceDevice.ADRESS, which holds the new address once it is acknowledged.
                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                    ReDim data(0)
                    data(0) = 1

                    If comport.SendRec(CType(DeviceDevice.ADRESS, Byte), rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        count += 1
                        SubUIMessage("Включить опрос датчиков....", count, count_all)
                    Else
                        err += 1
                    End If
                    Threading.Thread.Sleep(100)

                End If
                ' The port stays open only while streaming is active.
                If ThreadValuesStatus = False Then Me.serial.Close()
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                    SubUIMessage("Запись нового адреса успешно завершена!", count_all, count_all)
                Else
                    SubUIMessage("Ошибка записи адреса.", count_all, count_all)
                End If
            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try

        Else
            SubUIMessage("Ошибка записи адреса.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.SetNewAdress, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub

    ''' <summary>
    ''' Clears device memory with command 41 and data 0, then sends command 25 with data 1 when the
    ''' device has the Сумматор mode. Errors from either step count toward the reconnect question.
    ''' </summary>
    Private Sub DoWork_ClearEE()
        comport.log.WriteLine("Очистка памяти ЕЕ", True)

        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        ' Unlike the address and interface writes, the target here is DeviceProgram.ADRESS.
        adress = CType(DeviceProgram.ADRESS, Byte)
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Очистка памяти....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                ' Command 41 is sent once for each Регистратор entry in the extra-mode list; with
                ' no such entry, no memory command is sent.
                For Each d As clDeviceInfo.eRegimDop In DeviceProgram.GetDopRegims
                    If d = clDeviceInfo.eRegimDop.Регистратор Then
                        ReDim data(0)
                        data(0) = 0
                        If comport.SendRec(adress, rec, 41, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            count += 1
                            SubUIMessage("Память стерта.", count_all, count_all)
                        Else
                            err += 1
                        End If
                    End If
                Next

                'переключить опрос
                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                    ReDim data(0)
                    data(0) = 1

                    If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        count += 1
                        SubUIMessage("Включить опрос датчиков....", count, count_all)
                    Else
                        err += 1
                    End If
                    System.Threading.Thread.Sleep(1)
                End If
                ' The port stays open only while streaming is active.
                If ThreadValuesStatus = False Then Me.serial.Close()
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка очистки памяти.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка очистки памяти.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.ClearEE, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub
    '--------------------------------------------------
    Private Sub RequestToReconect(ByVal errcnt As Integer)
        ' With at least one failed exchange, the user is asked on the UI thread whether to
        ' reconnect. On Yes, EventRequestToConnect is raised and a fresh detection is requested.
        If errcnt > 0 Then
            SubUIMessageBox("Устройство не ответило на запрос один или более раз! Подключить устройство заново?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If _MessageBoxRezult = DialogResult.Yes Then
                SubUIEventRequestToConnect()
                ' RUN starts detection only if no worker is held and streaming is off; while
                ' streaming, it only queues the key.
                RUN(clDevice.eCMD.DetectDevice)
            End If
        End If
    End Sub
    'Запись даты - времени
    Private Sub DoWork_WriteDateTime()
        ' Sets the device clock from the PC clock with command 29 for each Регистратор entry, then
        ' sends command 25 with data 1 when the device has the Сумматор mode.
        comport.log.WriteLine("Запись даты времени", True)
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        adress = CType(DeviceProgram.ADRESS, Byte)
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись текущего времени....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()

                For Each d As clDeviceInfo.eRegimDop In DeviceProgram.GetDopRegims
                    If d = clDeviceInfo.eRegimDop.Регистратор Then

                        ' Six bytes in the order hour, minute, second, day, month and year; Now is
                        ' read separately for each field.
                        ReDim data(5)
                        data(0) = Now.Hour
                        data(1) = Now.Minute
                        data(2) = Now.Second
                        data(3) = Now.Day
                        data(4) = Now.Month
                        ' The year is sent as an offset from 2000 to fit one byte.
                        data(5) = Now.Year - 2000

                        If comport.SendRec(adress, rec, 29, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            count += 1
                            SubUIMessage("Время синхронизированно.", count_all, count_all)
                        Else
                            err += 1
                        End If
                    End If
                Next


                'переключить опрос
                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                    ReDim data(0)
                    data(0) = 1

                    If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        count += 1
                        SubUIMessage("Включить опрос датчиков....", count, count_all)
                    Else
                        err += 1
                    End If
                    Threading.Thread.Sleep(100)

                End If
                ' Unlike most other workers, this one closes the port without checking
                ' ThreadValuesStatus.
                Me.serial.Close()


                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка записи времени.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка записи времени.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.WriteDateTime, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub

    ''' <summary>
    ''' Signature for marshalling UIFormDateSelect to the UI thread with one object argument.
    ''' </summary>
    Private Delegate Sub delegatUIForm(ByVal obj As Object)
    ''' <summary>
    ''' Shows frmDataSelect modally over the parent for the ArrayList passed as obj, then copies its
    ''' values into GetDates. A non-ArrayList argument throws at the cast.
    ''' </summary>
    Private Sub UIFormDateSelect(ByVal obj As Object)
        If GetDates IsNot Nothing Then ReDim GetDates(0)
        GetDates = Nothing
        Dim form As New frmDataSelect(CType(obj, ArrayList))
        ' ShowDialog blocks until the dialog closes, so values is read only after the user has
        ' finished.
        form.ShowDialog(mParent)
        GetDates = form.values
        form.Dispose()
        form = Nothing
    End Sub
    'Удаление значений из базы
    Public Event EventValueChanged(ByVal val As Boolean)
    ''' <summary>
    ''' Forwards every ValueChanged of the current DeviceProgram object as EventValueChanged.
    ''' </summary>
    Private Sub DeviceInfo_ValueChanged(ByVal val As Boolean) Handles DeviceProgram.ValueChanged
        RaiseEvent EventValueChanged(val)
    End Sub
    ''' <summary>
    ''' obj must hold a ProgressBarStyle value, or the cast throws.
    ''' </summary>
    Private Sub UIProgressBarStyle(ByVal obj As Object)
        RaiseEvent EventChangeStyleProgressBar(CType(obj, ProgressBarStyle))
    End Sub
    ''' <summary>
    ''' Deletes stored readings for one id within a time window and returns the number of rows
    ''' removed. If opening or executing fails, the cleanup in Finally still runs and the exception
    ''' reaches the caller.
    ''' </summary>
    Public Function DelValues(ByVal id As Integer, ByVal begin As DateTime, ByVal [end] As DateTime) As Integer
        Dim cnt As Integer

        ' Attaches the file at BAZA_PATH through the CONNECTION_STRING setting (by default a local
        ' SQL Server Express user instance under Windows authentication).
        Dim conn As New System.Data.SqlClient.SqlConnection(String.Format(_rw.CONNECTION_STRING, _rw.BAZA_PATH))
        ' Both bounds are exclusive: rows stamped exactly at begin or at end are kept.
        Dim SqlComand As New System.Data.SqlClient.SqlCommand("DELETE FROM [VALUES] WHERE (_GOSNUM=@_GOSNUM AND (_DATE>@_DATE1 AND _DATE<@_DATE2))", conn)
        ' The id is sent as a BigInt parameter and the bounds as DateTime parameters, so no value
        ' is placed into the SQL text.
        SqlComand.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        SqlComand.Parameters.Add("@_DATE1", SqlDbType.DateTime)
        SqlComand.Parameters.Add("@_DATE2", SqlDbType.DateTime)
        SqlComand.Parameters("@_GOSNUM").Value = id
        SqlComand.Parameters("@_DATE1").Value = begin
        SqlComand.Parameters("@_DATE2").Value = [end]
        Try
            conn.Open()
            ' ExecuteNonQuery returns the affected row count for a DELETE, so 0 means nothing
            ' matched.
            cnt = SqlComand.ExecuteNonQuery()
        Finally
            conn.Close()
            ' Empties all connection pools, so no pooled connection keeps the attached database
            ' file open after return, also when the delete failed.
            SqlConnection.ClearAllPools()
            ' Disposal follows the pool clearing, so each connection object is released only after
            ' every pool has been emptied.
            conn.Dispose()
            conn = Nothing
            SqlComand.Dispose()
            SqlComand = Nothing
        End Try
        Return cnt
    End Function
    '------------------------------------------------

#Region "Простая команда"
    ''' <summary>
    ''' Command byte stored by SetCommand and read when DoWork_SimpleCmd starts.
    ''' </summary>
    Dim _simple_cmd As Byte
    Dim _simple_data() As Byte
    ''' <summary>
    ''' Stores the caller's array reference, not a copy, so changes to that array before the worker
    ''' sends it are what gets sent.
    ''' </summary>
    Public Sub SetCommand(ByVal cmd As Byte, ByVal data() As Byte)
        _simple_cmd = cmd
        _simple_data = data
    End Sub
    ''' <summary>
    ''' Reply of the last DoWork_SimpleCmd exchange that succeeded; a failed exchange leaves the
    ''' previous reply in place.
    ''' </summary>
    Dim _rec_cmd() As Byte = {0}
    ReadOnly Property RecCommand() As Byte()
        Get
            Return _rec_cmd
        End Get
    End Property
    ''' <summary>
    ''' Sends the command and data set by SetCommand to DeviceProgram.ADRESS and keeps the reply for
    ''' RecCommand. It then sends command 25 with data 1 when the device has the Сумматор mode. It
    ''' runs from RUN with Simple, and from the streaming loop when that key is queued.
    ''' </summary>
    Private Sub DoWork_SimpleCmd()
        comport.log.WriteLine("Произвольная команда", True)
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte
        Dim cmd As Byte


        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        data = _simple_data

        adress = CType(DeviceProgram.ADRESS, Byte)
        cmd = _simple_cmd
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                ' The command byte is appended as a decimal number, so command 19 shows as "19".
                SubUIMessage("Запись команды - " & _simple_cmd, count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()

                If comport.SendRec(adress, rec, cmd, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    ' Only a successful exchange replaces the reply exposed by RecCommand.
                    _rec_cmd = rec
                    SubUIMessage("OK.", count_all, count_all)

                Else
                    err += 1
                End If


                'переключить опрос
                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                    ' ReDim without Preserve allocates a new array, so the array given to
                    ' SetCommand is not overwritten by the command 25 data.
                    ReDim data(0)
                    data(0) = 1

                    If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    Else
                        err += 1
                    End If
                    Threading.Thread.Sleep(100)

                End If
                If ThreadValuesStatus = False Then Me.serial.Close()
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка записи команды.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка записи команды.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.Simple, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub
#End Region

#Region "Калибровка пройденного пути"
    ''' <summary>
    ''' Toggles path calibration according to DeviceProgram.KOEFTRACK. When it is -1, calibration is
    ''' stopped and the travelled distance is entered and written; the device coefficient is then
    ''' read back into KOEFTRACK. Otherwise calibration is started and KOEFTRACK is set to -1. Each
    ''' exchange runs only for Регистратор entries in the extra-mode list.
    ''' </summary>
    Private Sub DoWork_TrackKalibrovka()
        comport.log.WriteLine("Калибровка пройденного пути", True)
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        adress = CType(DeviceProgram.ADRESS, Byte)
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                ' -1 marks a calibration that this program started, set at the start step below.
                If DeviceProgram.KOEFTRACK = -1 Then
                    ' The stop path has four progress steps instead of three.
                    count_all = 4
                    count += 1
                    SubUIMessage("Остановить калибровку....", count, count_all)
                    If Me.serial.IsOpen = False Then Me.serial.Open()
                    For Each d As clDeviceInfo.eRegimDop In DeviceProgram.GetDopRegims
                        If d = clDeviceInfo.eRegimDop.Регистратор Then
                            ' Command 35 stops calibration; its data is the one-byte array
                            ' declared above.
                            If comport.SendRec(adress, rec, 35, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                                count += 1
                                SubUIMessage("Калибровка остановлена.", count_all, count_all)
                            Else
                                err += 1
                            End If

                            'Здесь ввести ввод пройденного пути
                            Dim klb As frmDist = Nothing
                            ' The dialog is made, shown and disposed on the main form's thread: under
                            ' Mono the caret and libgdiplus's text layout serve every window, and a
                            ' dialog on this worker thread raced the main form's painting over them
                            ' (crashes in XDrawLine, corrupted GLib lists).
                            mParent.Invoke(New MethodInvoker(Sub()
                                                                 klb = New frmDist
                                                                 klb.ShowDialog()
                                                             End Sub))
                            SubUIMessage("Запись пройденного пути....", count, count_all)
                            ' The entered distance is converted to UInt32, which rounds to the
                            ' nearest whole number and throws for negative values, and is sent as
                            ' four bytes in machine byte order with command 37.
                            data = BitConverter.GetBytes(Convert.ToUInt32(klb.DISTANTION.Value))
                            If comport.SendRec(adress, rec, 37, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                                count += 1
                                SubUIMessage("Пройденнй  путь записан.", count_all, count_all)
                            Else
                                err += 1
                            End If
                            ' The dialog is disposed on the UI thread as well, only after its
                            ' distance has been read.
                            mParent.Invoke(New MethodInvoker(AddressOf klb.Dispose))
                            klb = Nothing
                            'чтение коэффициента
                            SubUIMessage("Чтение коэффициента пройденного пути....", count, count_all)
                            ReDim data(0)
                            data(0) = 0
                            ' Command 26 with data 0 reads the coefficient back; its first four
                            ' reply bytes are taken as a Single.
                            If comport.SendRec(adress, rec, 26, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                                count += 1
                                SubUIMessage("Калибровка завершена.", count, count_all)
                                DeviceProgram.KOEFTRACK(False) = BitConverter.ToSingle(rec, 0)
                            Else
                                err += 1
                            End If
                        End If
                    Next


                    'переключить опрос
                    If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                        ReDim data(0)
                        data(0) = 1

                        If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            count += 1
                            SubUIMessage("Включить опрос датчиков....", count, count_all)
                        Else
                            err += 1
                        End If
                        System.Threading.Thread.Sleep(1)
                    End If
                    If ThreadValuesStatus = False Then Me.serial.Close()
                Else
                    count += 1
                    SubUIMessage("Начать калибовку....", count, count_all)
                    If Me.serial.IsOpen = False Then Me.serial.Open()

                    For Each d As clDeviceInfo.eRegimDop In DeviceProgram.GetDopRegims
                        If d = clDeviceInfo.eRegimDop.Регистратор Then
                            ' Command 33 starts calibration; only after it succeeds is KOEFTRACK
                            ' set to -1, so the next run takes the stop path.
                            If comport.SendRec(adress, rec, 33, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                                count += 1
                                SubUIMessage("Калибровка начата.", count_all, count_all)
                                DeviceProgram.KOEFTRACK(False) = -1
                            Else
                                err += 1
                            End If
                        End If
                    Next

                    'переключить опрос
                    If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

                        ReDim data(0)
                        data(0) = 1

                        If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            count += 1
                            SubUIMessage("Включить опрос датчиков....", count, count_all)
                        Else
                            err += 1
                        End If
                        System.Threading.Thread.Sleep(1)
                    End If
                    ' In both paths the port stays open only while streaming is active.
                    If ThreadValuesStatus = False Then Me.serial.Close()
                End If


                ' The result is OK only when every exchange in the chosen path succeeded.
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка включения/отключения калибровки пройденного пути!", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка включения/отключения калибровки пройденного пути!", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.TrackKoef, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub
#End Region
#Region "Thread передачи значений"
    ''' <summary>
    ''' True while DoWork_ThreadValuesOnOff is looping; the workers check it to decide whether to
    ''' leave the port open.
    ''' </summary>
    Dim _ThreadValuesStatus As Boolean = False
    ''' <summary>
    ''' Setting this to False ends the streaming loop after its current pass, and that is how
    ''' streaming is stopped; RUN with ThreadValuesOnOff only queues a key that the loop ignores.
    ''' </summary>
    Public Property ThreadValuesStatus() As Boolean
        Get
            Return _ThreadValuesStatus
        End Get
        Set(ByVal value As Boolean)
            _ThreadValuesStatus = value
        End Set
    End Property
    ''' <summary>
    ''' Streams live values until ThreadValuesStatus turns False. If the detected interface matches
    ''' the device's configured output, the program polls each address itself with command 10.
    ''' Otherwise it switches the device's sensor polling on and pulls blocks with command 20.
    ''' Between passes it runs any command queued in key_wait.
    ''' </summary>
    Private Sub DoWork_ThreadValuesOnOff()
        comport.log.WriteLine("Поток данных", True)
        Dim adress As Byte
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}

        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None

        adress = CType(DeviceProgram.ADRESS, Byte)
        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Включение потока передачи данных", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()

                ' 1-Wire on both sides, or RS232 on both sides, selects self-polling; any other
                ' pairing uses the device's command 20 blocks.
                If (OutInterface = clConvertor.clDeviceConvertor.eInterface.Wire1 And DeviceDevice.OUTINTERFACE = clDeviceInfo.eOutInterface.OUT_1WIRE) Or _
                    (OutInterface = clConvertor.clDeviceConvertor.eInterface.RS232 And DeviceDevice.OUTINTERFACE = clDeviceInfo.eOutInterface.RS232) Then

                    SubUIMessage("Поток передачи данных включен!", count_all, count_all)
                    _ThreadValuesStatus = True
                    While _ThreadValuesStatus
                        adress = CType(DeviceProgram.ADRESS, Byte)
                        ' Main-device poll: command 10 uses the shorter DELAY setting, four as the
                        ' next argument and False in place of _find_ff.
                        If comport.SendRec(adress, rec, 10, data, _rw.DELAY, 4, False, _rw.DELAY_BETEEEN) Then
                            'вместо запроса режима, пробуем запрос оперативных занчений
                            comport.SetDataString = rec
                            With DeviceProgram
                                ' A zero status byte produces an audible beep but is still stored.
                                If rec(0) = 0 Then
                                    Beep()
                                End If

                                .STATUS(0, False) = rec(0)
                                ' The reply holds status at 0, a raw Int16 level at 1..2 and a
                                ' signed temperature at 3.
                                .LEVEL(0, False) = BitConverter.ToInt16(rec, 1)
                                Dim litr As Double = .LEVEL(0, False)

                                ' The level is converted to current through a fifth-degree
                                ' polynomial with the DeviceDevice.KOEF0 coefficients, highest
                                ' power first. With coefficients 0,0,0,0,0.5,2 a level of 100
                                ' gives 52.
                                Dim linear As Double = ((DeviceDevice.KOEF0(0)) * (litr ^ 5)) + _
                                    ((DeviceDevice.KOEF0(1)) * (litr ^ 4)) + _
                                    ((DeviceDevice.KOEF0(2)) * (litr ^ 3)) + _
                                    ((DeviceDevice.KOEF0(3)) * (litr ^ 2)) + _
                                    ((DeviceDevice.KOEF0(4)) * (litr ^ 1)) + _
                                     (DeviceDevice.KOEF0(5))

                                ' Rounded to one decimal, so 52.04 is stored as 52.0.
                                DeviceProgram.CURRENT(0, False) = Math.Round(linear, 1)
                                Dim val As Integer = CType(rec(3), Integer)
                                If val > 127 Then val -= 256
                                .TEMP(0, False) = val
                                Debug.Print("устройство адрес - " & adress)
                            End With
                        Else
                            ' No answer from the main device ends the loop after this pass, but
                            ' the rest of the pass still runs.
                            SubUIMessage("Нет ответа от устройства адрес-" & adress & "!", count, count_all)
                            err += 1
                            _ThreadValuesStatus = False
                        End If

                        System.Threading.Thread.Sleep(CType(_rw.DELAY, Integer))

                        ' Addresses listed in ADRESS_OUT_DEVICE are polled only when the main mode
                        ' is Сумматор, and their readings fill slots 1 onward.
                        If DeviceProgram.SENSORCOUNT > 0 And DeviceProgram.REGIMMAIN = clDeviceInfo.eRegimMain.Сумматор Then
                            For i As Integer = 0 To DeviceProgram.SENSORCOUNT - 1
                                adress = CType(DeviceProgram.ADRESS_OUT_DEVICE(i), Byte)
                                SubUIMessage("Опрос адрес-" & adress, count, count_all)

                                If comport.SendRec(adress, rec, 10, data, _rw.DELAY, 2, False, _rw.DELAY_BETEEEN) Then
                                    With DeviceProgram
                                        .STATUS(i + 1, False) = rec(0)
                                        .LEVEL(i + 1, False) = BitConverter.ToInt16(rec, 1)
                                        Dim litr As Double = .LEVEL(i + 1, False)
                                        Dim linear As Double = 0
                                        ' Sensors 0, 1 and 2 use KOEF1, KOEF2 and KOEF3; for any
                                        ' higher index, linear stays 0 and the stored current is
                                        ' 0.
                                        Select Case i
                                            Case 0
                                                linear = ((DeviceDevice.KOEF1(0)) * (litr ^ 5)) + _
                                                    ((DeviceDevice.KOEF1(1)) * (litr ^ 4)) + _
                                                    ((DeviceDevice.KOEF1(2)) * (litr ^ 3)) + _
                                                    ((DeviceDevice.KOEF1(3)) * (litr ^ 2)) + _
                                                    ((DeviceDevice.KOEF1(4)) * (litr ^ 1)) + _
                                                     (DeviceDevice.KOEF1(5))
                                            Case 1
                                                linear = ((DeviceDevice.KOEF2(0)) * (litr ^ 5)) + _
                                                  ((DeviceDevice.KOEF2(1)) * (litr ^ 4)) + _
                                                  ((DeviceDevice.KOEF2(2)) * (litr ^ 3)) + _
                                                  ((DeviceDevice.KOEF2(3)) * (litr ^ 2)) + _
                                                  ((DeviceDevice.KOEF2(4)) * (litr ^ 1)) + _
                                                   (DeviceDevice.KOEF2(5))
                                            Case 2
                                                linear = ((DeviceDevice.KOEF3(0)) * (litr ^ 5)) + _
                                                  ((DeviceDevice.KOEF3(1)) * (litr ^ 4)) + _
                                                  ((DeviceDevice.KOEF3(2)) * (litr ^ 3)) + _
                                                  ((DeviceDevice.KOEF3(3)) * (litr ^ 2)) + _
                                                  ((DeviceDevice.KOEF3(4)) * (litr ^ 1)) + _
                                                   (DeviceDevice.KOEF3(5))
                                        End Select
                                        .CURRENT(i + 1, False) = Math.Round(linear, 1)
                                        Dim val As Integer = CType(rec(3), Integer)
                                        If val > 127 Then val -= 256
                                        .TEMP(i + 1, False) = val

                                        Debug.Print("устройство адрес - " & adress)
                                    End With
                                    Threading.Thread.Sleep(CType(_rw.DELAY, Integer))
                                Else
                                    ' A silent slave address zeroes its slot but does not count as
                                    ' an error or stop streaming.
                                    SubUIMessage("Нет ответа от устройства адрес-" & adress & "!", count, count_all)
                                    With DeviceProgram
                                        .STATUS(i + 1, False) = 0
                                        .LEVEL(i + 1, False) = 0
                                        .CURRENT(i + 1, False) = 0
                                        .TEMP(i + 1, False) = 0
                                    End With
                                End If
                            Next
                        End If
                        ' The total is recomputed from all four slots after every pass.
                        DeviceProgram.LITRE(False) = DeviceProgram.CURRENT(0) + DeviceProgram.CURRENT(1) + DeviceProgram.CURRENT(2) + DeviceProgram.CURRENT(3)

                        ' The protocol type is set to Bin_8 before the values event is raised on
                        ' each pass.
                        comport.ProtokolType = clComPort.eProtokolType.Bin_8
                        SubUIValuesSend()
                        ' A queued command runs here on the streaming thread. Each worker reached
                        ' here ends by raising EventFinish, which resets key_wait to nop, so the
                        ' command runs once. Keys with an empty Case run nothing and are not
                        ' cleared here.
                        Select Case key_wait
                            Case eCMD.nop
                            Case eCMD.ReadAll : DoWork_ReadAll(False)
                            Case eCMD.VerifyAll : DoWork_ReadAll(True)
                            Case eCMD.WriteAll : DoWork_WriteAll(False)
                            Case eCMD.DetectDevice
                            Case eCMD.ReadEEtoFile

                            Case eCMD.ClearEE
                            Case eCMD.Simple : DoWork_SimpleCmd()
                            Case eCMD.ThreadValuesOnOff
                            Case eCMD.TrackKoef : DoWork_TrackKalibrovka()

                            Case eCMD.WriteKoefOnly
                                If value_wait Is Nothing Then
                                    DoWork_WriteAllKoef()
                                Else
                                    DoWork_WriteOneKoef(value_wait)
                                End If

                            Case eCMD.SetRS232Options : DoWork_SetParamRS232()
                            Case eCMD.SetNewAdress : DoWork_SetNewAdress()
                            Case eCMD.WriteDefault
                        End Select
                        ' A queued worker may have closed the port, so it is reopened before the
                        ' next poll.
                        If Me.serial.IsOpen = False Then Me.serial.Open()
                        System.Threading.Thread.Sleep(CType(_rw.DELAY, Integer))

                    End While

                    SubUIMessage("Поток передачи данных выключен.", count_all, count_all)
                Else
                    ' Device-side streaming: command 25 with data 1 first, then command 20 with
                    ' data 0 on each pass.
                    ReDim data(0)
                    data(0) = 1
                    count_all = 4
                    count += 1
                    ' If the first command 25 is not acknowledged, the loop is skipped and an
                    ' error is counted.
                    If comport.SendRec(adress, rec, 25, data, _rw.DELAY, 3, _find_ff, _rw.DELAY_BETEEEN) Then
                        SubUIMessage("Включен опрос датчиков!", count, count_all)

                        data(0) = 0
                        _ThreadValuesStatus = True
                        count += 1
                        While _ThreadValuesStatus

                            Select Case key_wait
                                Case eCMD.nop
                                Case eCMD.ReadAll : DoWork_ReadAll(False)
                                Case eCMD.VerifyAll : DoWork_ReadAll(True)
                                Case eCMD.WriteAll : DoWork_WriteAll(False)

                                Case eCMD.DetectDevice
                                Case eCMD.ReadEEtoFile

                                Case eCMD.ClearEE
                                Case eCMD.Simple : DoWork_SimpleCmd()

                                Case eCMD.ThreadValuesOnOff
                                Case eCMD.TrackKoef : DoWork_TrackKalibrovka()

                                Case eCMD.WriteKoefOnly
                                    If value_wait Is Nothing Then
                                        DoWork_WriteAllKoef()
                                    Else
                                        DoWork_WriteOneKoef(value_wait)
                                    End If

                                Case eCMD.SetRS232Options : DoWork_SetParamRS232()
                                Case eCMD.SetNewAdress : DoWork_SetNewAdress()
                                Case eCMD.WriteDefault
                            End Select

                            If Me.serial.IsOpen = False Then Me.serial.Open()
                            System.Threading.Thread.Sleep(CType(_rw.DELAY, Integer))
                            ' Each command 20 reply is fed through comport_ReceiveBinThread, so
                            ' its length decides between the 8- and 10-byte layouts.
                            If comport.SendRec(adress, rec, 20, data, _rw.DELAY, 3, _find_ff, _rw.DELAY_BETEEEN) Then
                                SubUIMessage("Включен поток передачи данных!", count, count_all)

                                comport.ProtokolType = clComPort.eProtokolType.Bin_8
                                comport.SetDataString = rec
                                comport_ReceiveBinThread(rec)
                            Else
                                SubUIMessage("Поток передачи данных не включен!", count, count_all)
                                err += 1
                                _ThreadValuesStatus = False
                            End If
                        End While

                    Else
                        SubUIMessage("Поток передачи данных не включен!", count_all, count_all)
                        err += 1
                    End If
                    'воключем прос датчиков
                    data(0) = 1
                    count += 1
                    ' After the loop, command 25 is sent again with data 1 before the port is
                    ' closed.
                    If comport.SendRec(adress, rec, 25, data, _rw.DELAY, 3, _find_ff, _rw.DELAY_BETEEEN) Then
                        count += 1
                        SubUIMessage("Выключен опрос датчиков!", count, count_all)
                    Else
                        SubUIMessage("Поток передачи данных не выключен!", count, count_all)
                        err += 1
                    End If

                End If
                count += 1
                ' The port is always closed when streaming ends, in both branches.
                Me.serial.Close()
                SubUIMessage("Поток передачи данных выключен.", count_all, count_all)
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка записи команды.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else

            SubUIMessage("Ошибка записи команды.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.ThreadValuesOnOff, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub
#End Region
#Region "Write коэффициентов --"

    ''' <summary>
    ''' Error count of the last DoWork_WriteKoef call, read by its callers right after each call.
    ''' </summary>
    Private write_koef_err As Integer

    ''' <summary>
    ''' Writes the coefficients of one channel, whose number 0..3 arrives boxed in idx. It then
    ''' resets the pending-change state of DeviceProgram and raises EventFinish with WriteKoefOnly.
    ''' </summary>
    Private Sub DoWork_WriteOneKoef(ByVal idx As Object)
        comport.log.WriteLine("Запись коэффициентов", True)
        Debug.Print("write koef")

        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim count_all As Integer = 11
        Dim count As Integer = 0

        Dim err As Integer = 0

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись коэффициентов....", count, count_all)

                If Me.serial.IsOpen = False Then Me.serial.Open()
                ' DoWork_WriteKoef reports its failures through write_koef_err, not through a
                ' return value.
                DoWork_WriteKoef(idx)
                err += write_koef_err


                If ThreadValuesStatus = False Then Me.serial.Close()
                If err = 0 Then
                    SubUIMessage("Запись успешно завершена.", count_all, count_all)
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка записи коэффициентов.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try

        Else
            SubUIMessage("Ошибка записи коэффициентов.", count_all, count_all)
        End If
        ' ResetKoef runs whether or not the writes succeeded.
        DeviceProgram.ResetKoef(False)
        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.WriteKoefOnly, MessageBoxRezult)
        End If

        RequestToReconect(err)
    End Sub


    ''' <summary>
    ''' Writes every channel the device has: channels 1 to 3 when it has the Сумматор mode, then
    ''' channel 0 when it has the Тарировка mode. A device with neither mode gets no coefficient
    ''' write.
    ''' </summary>
    Private Sub DoWork_WriteAllKoef()
        comport.log.WriteLine("Запись коэффициентов", True)
        Debug.Print("write koef")

        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim count_all As Integer = 30
        Dim count As Integer = 0

        Dim err As Integer = 0

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись коэффициентов....", count, count_all)

                If Me.serial.IsOpen = False Then Me.serial.Open()
                'выключаем опрос

                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then
                    ' Channels 1 and 2 pass False, so polling stays off between them. Polling is
                    ' switched back on by the channel 0 write where the device has the Тарировка
                    ' mode, and by the channel 3 write where it has not.
                    DoWork_WriteKoef(1, False)
                    err += write_koef_err

                    DoWork_WriteKoef(2, False)
                    err += write_koef_err

                    DoWork_WriteKoef(3, Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Тарировка) = -1)
                    err += write_koef_err
                End If
                ' Channel 0 uses the default send_pros of True.
                If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Тарировка) > -1 Then
                    DoWork_WriteKoef(0)
                    err += write_koef_err
                End If


                If ThreadValuesStatus = False Then Me.serial.Close()
                If err = 0 Then
                    SubUIMessage("Запись успешно завершена.", count_all, count_all)
                    MessageBoxRezult = DialogResult.OK
                Else
                    SubUIMessage("Ошибка записи коэффициентов.", count_all, count_all)
                End If

            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try

        Else
            SubUIMessage("Ошибка записи коэффициентов.", count_all, count_all)
        End If
        DeviceProgram.ResetKoef(False)
        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.WriteKoefOnly, MessageBoxRezult)
        End If

        RequestToReconect(err)
    End Sub
    'Запись коэффициентов
    Private Sub DoWork_WriteKoef(ByVal idx As Object, Optional ByVal send_pros As Boolean = True)
        ' Writes one channel's six polynomial coefficients and its capacity with command 19. Each
        ' data block is an index byte followed by a 4-byte Single. For a device with the Сумматор
        ' mode, command 25 is sent with data 0 before the writes and with data 1 after them, the
        ' second only when send_pros is True.
        Dim adress As Byte = CType(DeviceProgram.ADRESS, Byte)
        Dim err As Integer = 0
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}
        Dim _idx As Integer
        ' delay_count of 8 covers the switch-off step, six coefficients and the capacity.
        Dim delay_count As Integer = 8
        Dim delay As Integer = 0
        'переключить опрос
        If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then

            ReDim data(0)
            data(0) = 0

            If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                delay += 1
                SubUIMessage("Выключить опрос датчиков....", delay, delay_count)
            Else
                err += 1
            End If
        End If

        'запись коэффициентов

        ReDim data(4)
        ' Coefficient indexes run 0-5, 6-11, 12-17 and 18-23 for channels 0 to 3; channel 2, for
        ' example, sends 12..17 from KOEF2(0..5). A channel outside 0..3 sends no coefficients but
        ' still goes through both command 25 steps.
        Select Case CType(idx, Integer)
            Case 0
                For _idx = 0 To 5
                    data(0) = CType(_idx, Byte)
                    Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.KOEF0(_idx))), 0, data, 1, 4)

                    If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        delay += 1
                        SubUIMessage("Запись коэффициентов....", delay, delay_count)
                        ' The mirror takes each coefficient only after its own write succeeds, so
                        ' a partial failure leaves the mirror partly updated.
                        DeviceDevice.KOEF0(_idx) = DeviceProgram.KOEF0(_idx)
                    Else
                        err += 1
                    End If
                Next
                ' Capacities use indexes 25 to 28 for channels 0 to 3, after the coefficients.
                data(0) = 25
                Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.CAPACITY(0))), 0, data, 1, 4)
                If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    delay += 1
                    SubUIMessage("Запись коэффициентов....", delay, delay_count)
                    'Тарировка
                    DeviceDevice.CAPACITY(0) = DeviceProgram.CAPACITY(0)
                Else
                    err += 1
                End If

            Case 1
                For _idx = 6 To 11
                    data(0) = CType(_idx, Byte)
                    Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.KOEF1(_idx - 6))), 0, data, 1, 4)
                    If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        delay += 1
                        SubUIMessage("Запись коэффициентов....", delay, delay_count)
                        DeviceDevice.KOEF1(_idx - 6) = DeviceProgram.KOEF1(_idx - 6)
                    Else
                        err += 1
                    End If
                Next
                data(0) = 26
                Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.CAPACITY(1))), 0, data, 1, 4)
                If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    delay += 1
                    SubUIMessage("Запись коэффициентов....", delay, delay_count)
                    'Тарировка
                    DeviceDevice.CAPACITY(1) = DeviceProgram.CAPACITY(1)
                Else
                    err += 1
                End If

            Case 2
                For _idx = 12 To 17
                    data(0) = CType(_idx, Byte)
                    Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.KOEF2(_idx - 12))), 0, data, 1, 4)
                    If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        delay += 1
                        SubUIMessage("Запись коэффициентов....", delay, delay_count)
                        DeviceDevice.KOEF2(_idx - 12) = DeviceProgram.KOEF2(_idx - 12)
                    Else
                        err += 1
                    End If
                Next
                data(0) = 27
                Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.CAPACITY(2))), 0, data, 1, 4)
                If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    delay += 1
                    SubUIMessage("Запись коэффициентов....", delay, delay_count)
                    'Тарировка
                    DeviceDevice.CAPACITY(2) = DeviceProgram.CAPACITY(2)
                Else
                    err += 1
                End If

            Case 3
                For _idx = 18 To 23
                    data(0) = CType(_idx, Byte)
                    Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.KOEF3(_idx - 18))), 0, data, 1, 4)
                    If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        delay += 1
                        SubUIMessage("Запись коэффициентов....", delay, delay_count)
                        DeviceDevice.KOEF3(_idx - 18) = DeviceProgram.KOEF3(_idx - 18)
                    Else
                        err += 1
                    End If
                Next
                data(0) = 28
                Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.CAPACITY(3))), 0, data, 1, 4)
                If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    delay += 1
                    SubUIMessage("Запись коэффициентов....", delay, delay_count)
                    'Тарировка
                    DeviceDevice.CAPACITY(3) = DeviceProgram.CAPACITY(3)
                Else
                    err += 1
                End If

        End Select

        'переключить опрос
        If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then
            If send_pros = True Then
                ReDim data(0)
                data(0) = 1

                If comport.SendRec(adress, rec, 25, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    delay += 1
                    SubUIMessage("Включить опрос датчиков....", delay, delay_count)
                Else
                    err += 1
                End If
            End If
        End If

        ' Only the count of the latest call is kept, so callers must add it up after each call.
        write_koef_err = err
    End Sub
#End Region
    ''' <summary>
    ''' True while a worker thread reference is held; workers clear it just before raising
    ''' EventFinish.
    ''' </summary>
    ReadOnly Property IsProgress As Boolean
        Get
            If thread Is Nothing Then Return False
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Starts the worker for key when no worker is held and streaming is off. While streaming, it
    ''' queues key and value for the streaming loop; otherwise, while another worker runs, the
    ''' request is dropped.
    ''' </summary>
    Public Sub RUN(ByVal key As eCMD, Optional ByVal value As Object = Nothing)
        Dim i As Integer

        If (thread Is Nothing) And (ThreadValuesStatus = False) Then

            For i = 0 To 3

                ' Clears all four sensor slots so old readings are not shown under the new
                ' operation.
                DeviceProgram.STATUS(i, False) = 0
                DeviceProgram.LEVEL(i, False) = 0
                DeviceProgram.CURRENT(i, False) = 0
                DeviceProgram.TEMP(i, False) = 0
            Next

            ' Reapplies the ini port settings before every new operation, undoing baud or parity
            ' changes left by detection or an RS232 write.
            With serial
                .BaudRate = _rw.BAUDRATE
                .DataBits = _rw.DATABITS
                .Parity = [Enum].Parse(GetType(Parity), _rw.PARITY)
                .StopBits = [Enum].Parse(GetType(StopBits), _rw.STOPBITS)
                .Handshake = [Enum].Parse(GetType(Handshake), _rw.HANDSHAKE)
            End With
            Select Case key
                Case eCMD.DetectDevice 'поиск устройства
                    thread = New Threading.Thread(AddressOf DoWork_DetectingDevice)
                    thread.Start()
                Case eCMD.ReadAll
                    thread = New Threading.Thread(AddressOf DoWork_ReadAll)
                    thread.Start()
                Case eCMD.VerifyAll
                    thread = New Threading.Thread(AddressOf DoWork_ReadAll)
                    ' VerifyAll runs the same read worker as ReadAll, with True passed as its
                    ' argument.
                    thread.Start(True)
                Case eCMD.WriteAll, eCMD.WriteDefault 'запись регистров и коэф
                    thread = New Threading.Thread(AddressOf DoWork_WriteAll)
                    If key = clDevice.eCMD.WriteDefault Then
                        ' enable_write_adress is True only for WriteDefault and False for
                        ' WriteAll.
                        enable_write_adress = True
                    Else
                        enable_write_adress = False
                    End If
                    ' A Nothing value starts the write worker without an argument.
                    If value Is Nothing Then
                        thread.Start()
                    Else
                        thread.Start(value)
                    End If
                Case eCMD.ClearEE
                    thread = New Threading.Thread(AddressOf DoWork_ClearEE)
                    thread.Start()
                Case eCMD.WriteDateTime
                    thread = New Threading.Thread(AddressOf DoWork_WriteDateTime)
                    thread.Start()
                Case eCMD.ReadEEtoFile
                    thread = New Threading.Thread(AddressOf DoWork_ReadEEdata)
                    ' ReadEEtoFile, TrackKoef and SetRS232Options run on single-threaded apartment
                    ' threads; streaming explicitly uses a multithreaded apartment.
                    thread.SetApartmentState(System.Threading.ApartmentState.STA)
                    thread.Start(value)
                Case eCMD.Simple
                    thread = New Threading.Thread(AddressOf DoWork_SimpleCmd)
                    thread.Start()
                Case eCMD.ThreadValuesOnOff
                    thread = New Threading.Thread(AddressOf DoWork_ThreadValuesOnOff)
                    thread.SetApartmentState(System.Threading.ApartmentState.MTA)
                    thread.Start()
                Case eCMD.TrackKoef
                    thread = New Threading.Thread(AddressOf DoWork_TrackKalibrovka)
                    thread.SetApartmentState(System.Threading.ApartmentState.STA)
                    thread.Start()
                Case eCMD.WriteKoefOnly 'запись коэф тока
                    ' Without a value every channel is written; with a value only that channel is
                    ' written.
                    If value Is Nothing Then
                        thread = New Threading.Thread(AddressOf DoWork_WriteAllKoef)
                        thread.Start()
                    Else
                        thread = New Threading.Thread(AddressOf DoWork_WriteOneKoef)
                        thread.Start(value)
                    End If

                Case eCMD.SetRS232Options 'запись парметров 232
                    thread = New Threading.Thread(AddressOf DoWork_SetParamRS232)
                    thread.SetApartmentState(System.Threading.ApartmentState.STA)
                    thread.Start()
                Case eCMD.SetNewAdress
                    thread = New Threading.Thread(AddressOf DoWork_SetNewAdress)
                    thread.Start()
                ' nop starts no thread, so IsProgress stays False.
                Case eCMD.nop

            End Select
        Else
            If ThreadValuesStatus = True Then

                ' The value goes first: the streaming loop reads it once it sees the command.
                value_wait = value
                key_wait = key
            End If
        End If
    End Sub

    ''' <summary>
    ''' Command waiting for the streaming loop; it is reset to nop by clDevice_EventFinish.
    ''' </summary>
    Private key_wait As eCMD = eCMD.nop
    ''' <summary>
    ''' Argument for the waiting command, for example the channel number for WriteKoefOnly.
    ''' </summary>
    Private value_wait As Object = Nothing
    ''' <summary>
    ''' Values count from 0: DetectDevice is 0, SetRS232Options is 12 and nop is 14.
    ''' </summary>
    Public Enum eCMD
        DetectDevice = 0
        ReadAll
        WriteAll
        VerifyAll
        ClearEE
        WriteDateTime
        ReadEEtoFile
        Simple
        ThreadValuesOnOff
        TrackKoef
        WriteKoefOnly
        SetNewAdress
        SetRS232Options
        WriteDefault
        nop
    End Enum
    Public Structure sDates
        Public _Date As DateTime
        Public _Idx As UInteger
    End Structure
    ''' <summary>
    ''' Set by RUN for each write request, and True only for WriteDefault.
    ''' </summary>
    Private enable_write_adress As Boolean = False

    ''' <summary>
    ''' Non-Nothing while a worker started by RUN is running; workers clear it themselves before
    ''' finishing.
    ''' </summary>
    Private thread As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Form used as the Invoke target for every UI callback and as owner of the date selection
    ''' dialog.
    ''' </summary>
    Private mParent As Windows.Forms.Form
    Public _rw As RWini.clRWini
    '---------------------------------------------------
    Public WithEvents comport As IOSerial.clComPort
    Public Event EventFinish(ByVal CMD As eCMD, ByVal Rezult As DialogResult)
    ''' <summary>
    ''' Runs on the UI thread through Invoke from the workers, so EventFinish handlers may touch
    ''' controls.
    ''' </summary>
    Private Sub UIFinish(ByVal CMD As eCMD, ByVal Rezult As DialogResult)
        RaiseEvent EventFinish(CMD, Rezult)
    End Sub
    Private Delegate Sub delegatUIFinish(ByVal CMD As eCMD, ByVal Rezult As DialogResult)
    Public Event EventRequestToConnect()
    Private Sub UIEventRequestToConnect()
        RaiseEvent EventRequestToConnect()
    End Sub
    ''' <summary>
    ''' Marshals EventRequestToConnect to the parent form's thread and waits for its handlers. It
    ''' does nothing when the form has no handle or is disposed, and any exception is swallowed or
    ''' answered with a beep.
    ''' </summary>
    Private Sub SubUIEventRequestToConnect()
        Try

            If mParent.IsHandleCreated Then
                If mParent.IsDisposed = False Then
                    Try
                        mParent.Invoke(New delegatUIEventRequestToConnect(AddressOf UIEventRequestToConnect))
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    Private Delegate Sub delegatUIEventRequestToConnect()
    Public Event EventMessage(ByVal str As String, ByVal count As Integer, ByVal max_value As Integer)
    Private Sub UIMessage(ByVal str As String, ByVal count As Integer, ByVal max_value As Integer)
        RaiseEvent EventMessage(str, count, max_value)
    End Sub
    ''' <summary>
    ''' Progress reporting used by every worker: str is the text, count the current step and
    ''' max_value the total. For example, 2 and 3 mean the second of three steps.
    ''' </summary>
    Private Sub SubUIMessage(ByVal val As String, ByVal count As Integer, ByVal max_value As Integer)
        Try

            If mParent.IsHandleCreated Then
                If mParent.IsDisposed = False Then
                    Try
                        mParent.Invoke(New delegatUIMessage(AddressOf UIMessage), val, count, max_value)
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    Private Delegate Sub delegatUIMessage(ByVal str As String, ByVal count As Integer, ByVal max_value As Integer)
    Public Event EventValues()
    Private Sub UIValuesEvent()
        RaiseEvent EventValues()
    End Sub
    ''' <summary>
    ''' Raises EventValues on the UI thread; like the other helpers, it skips a form without a
    ''' handle or a disposed form and swallows errors.
    ''' </summary>
    Private Sub SubUIValuesSend()

        Try


            If mParent.IsHandleCreated Then
                If mParent.IsDisposed = False Then
                    Try
                        mParent.Invoke(New delegatUIValuesEvent(AddressOf UIValuesEvent))
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    Private Delegate Sub delegatUIValuesEvent()
    'событие окончания транзакции
    Public Event EventSendRec_Finish(ByVal value As Boolean)
    Private Sub UIEventSendRec_Finish(ByVal value As Boolean)
        RaiseEvent EventSendRec_Finish(value)
    End Sub
    ''' <summary>
    ''' Forwards the end of each comport exchange to the UI as EventSendRec_Finish, with the success
    ''' flag from comport.
    ''' </summary>
    Private Sub comport_SendRec_Finish(ByVal value As Boolean) Handles comport.SendRec_Finish
        SubUISendRec_Finish(value)
    End Sub
    Private Sub SubUISendRec_Finish(ByVal value As Boolean)

        Try


            If mParent.IsHandleCreated Then
                If mParent.IsDisposed = False Then
                    Try
                        mParent.Invoke(New delegatUIEventSendRec_Finish(AddressOf UIEventSendRec_Finish), value)
                    Catch ex As Exception
                    End Try
                End If
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub
    Private Delegate Sub delegatUIEventSendRec_Finish(ByVal value As Boolean)
    '--------------------------------------------------
#Region "Комманды RS232 после подтверждения"

    ''' <summary>
    ''' Formats val as uppercase hex exactly len digits wide. Extra leading digits are cut and short
    ''' results are zero-padded: 300 gives "2C", 5 gives "05", and -1 gives "FF" from "FFFFFFFF".
    ''' </summary>
    Public Function dtohc(ByVal val As Integer, Optional ByVal len As Integer = 2) As String
        Dim str As String = val.ToString("X")
        If str.Length > len Then
            str = str.Substring(str.Length - len)
        ElseIf str.Length < len Then
            str = str.PadLeft(len, "0")
        End If
        Return str
    End Function
#End Region
    '--------------------------------------------------

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes comport before the serial port it wraps; later calls do nothing because
        ' disposedValue is already True.
        If Not Me.disposedValue Then
            If disposing Then
            End If

            comport.Dispose()

            comport = Nothing
            serial.Dispose()
            serial = Nothing

        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Dispose(True) releases comport and the port, and SuppressFinalize keeps the finalization
        ' queue from running cleanup again.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
    ''' <summary>
    ''' Every finish, whether queued or started directly, returns key_wait to nop, so the streaming
    ''' loop does not repeat a queued command.
    ''' </summary>
    Private Sub clDevice_EventFinish(ByVal CMD As clDevice.eCMD, ByVal Rezult As System.Windows.Forms.DialogResult) Handles Me.EventFinish
        key_wait = eCMD.nop
    End Sub
End Class
