Imports System.Globalization
Imports System.IO.Ports

''' <summary>
''' The read, write and recorder work of clDevice. Settings are registers of the device: integer
''' registers are read with command 16 [register] and written with 17 [register, Int32]; float
''' registers with 18 [index] and 19 [index, Single] (0..23 the coefficients of the four
''' channels, 24 the track coefficient, 25..28 the capacities). The recorder gives its record
''' count with command 45 and its records with 47 [first As UInt32, count As Byte].
''' </summary>
Partial Public Class clDevice

    ''' <summary>
    ''' Register binds one integer register to the clDeviceInfo property it mirrors: GetValue reads
    ''' the property, SetValue stores into it, and IsChange tells DoWork_WriteAll whether to send
    ''' it. The register's number on the device is not kept here; it is the entry's index in
    ''' Registers, so reordering that list renumbers what is read and written.
    ''' </summary>
    Private Class Register
        Public ReadOnly GetValue As Func(Of clDeviceInfo, Integer)
        Public ReadOnly SetValue As Action(Of clDeviceInfo, Integer)
        Public ReadOnly IsChange As Func(Of clDeviceInfo, Boolean)
        Public Sub New(ByVal getter As Func(Of clDeviceInfo, Integer), ByVal setter As Action(Of clDeviceInfo, Integer), ByVal changed As Func(Of clDeviceInfo, Boolean))
            GetValue = getter
            SetValue = setter
            IsChange = changed
        End Sub
    End Class

    ''' <summary>
    ''' The integer registers, numbered by their place in this list. A register without a change
    ''' flag is read only.
    ''' </summary>
    Private Shared ReadOnly Registers() As Register = {
        New Register(Function(d) d.REGIMMAIN, Sub(d, v) d.REGIMMAIN(False) = v, Function(d) d.IsChangeRegimMain),
        New Register(Function(d) d.REGIMDOP, Sub(d, v) d.REGIMDOP(False) = v, Function(d) d.IsChangeRegimDop),
        New Register(Function(d) d.SENSORCOUNT, Sub(d, v) d.SENSORCOUNT(False) = v, Function(d) d.IsChangeSensorCount),
        New Register(Function(d) d.SENSORLEN, Sub(d, v) d.SENSORLEN(False) = v, Function(d) d.IsChangeSensorLen),
        New Register(Function(d) d.SENSORLEN_ZAVOD, Sub(d, v) d.SENSORLEN_ZAVOD = v, Function(d) False),
        New Register(Function(d) d.ID_ZAVOD, Sub(d, v) d.ID_ZAVOD = v, Function(d) False),
        New Register(Function(d) d.DELTAT, Sub(d, v) d.DELTAT(False) = v, Function(d) d.IsChangeDeltaT),
        New Register(Function(d) d.TIZM, Sub(d, v) d.TIZM(False) = v, Function(d) d.IsChangeTizm),
        New Register(Function(d) d.WIRE1REZISTOR, Sub(d, v) d.WIRE1REZISTOR(False) = v, Function(d) d.IsChange1WireRezistor),
        New Register(Function(d) d.OUTINTERFACE, Sub(d, v) d.OUTINTERFACE(False) = v, Function(d) d.IsChangeOutInterface),
        New Register(Function(d) d.ADRESS_OUT_DEVICE(0), Sub(d, v) d.ADRESS_OUT_DEVICE(0, False) = v, Function(d) d.IsChangeAdressOutDevice),
        New Register(Function(d) d.ADRESS_OUT_DEVICE(1), Sub(d, v) d.ADRESS_OUT_DEVICE(1, False) = v, Function(d) d.IsChangeAdressOutDevice),
        New Register(Function(d) d.ADRESS_OUT_DEVICE(2), Sub(d, v) d.ADRESS_OUT_DEVICE(2, False) = v, Function(d) d.IsChangeAdressOutDevice),
        New Register(Function(d) d.DIAPPAZON_OUT_DATA, Sub(d, v) d.DIAPPAZON_OUT_DATA(False) = v, Function(d) d.IsChangeDiappazonOutData),
        New Register(Function(d) d.CENTRONIX_MD, Sub(d, v) d.CENTRONIX_MD(False) = v, Function(d) d.IsChangeCentronixMD),
        New Register(Function(d) d.CENTRONIX_OM, Sub(d, v) d.CENTRONIX_OM(False) = v, Function(d) d.IsChangeCentronixOM),
        New Register(Function(d) d.CENTRONIX_MD_INTERVAL, Sub(d, v) d.CENTRONIX_MD_INTERVAL(False) = v, Function(d) d.IsChangeCentronixMDInterval),
        New Register(Function(d) d.CENTRONIX_OM_INTERVAL, Sub(d, v) d.CENTRONIX_OM_INTERVAL(False) = v, Function(d) d.IsChangeCentronixOMInterval),
        New Register(Function(d) d.F_OUT_MIN, Sub(d, v) d.F_OUT_MIN(False) = v, Function(d) d.IsChangeFOutMin),
        New Register(Function(d) d.F_OUT_MAX, Sub(d, v) d.F_OUT_MAX(False) = v, Function(d) d.IsChangeFOutMax),
        New Register(Function(d) d.ANALOG_DIAPAZON, Sub(d, v) d.ANALOG_DIAPAZON(False) = v, Function(d) d.IsChangeANALOG_DIAPAZON),
        New Register(Function(d) d.RS232_BAUDRATE, Sub(d, v) d.RS232_BAUDRATE(False) = v, Function(d) d.IsChangeRS232_BAUDRATE),
        New Register(Function(d) d.RS232_PARITY, Sub(d, v) d.RS232_PARITY(False) = v, Function(d) d.IsChangeRS232_PARITY),
        New Register(Function(d) d.R_PULL_UP, Sub(d, v) d.R_PULL_UP(False) = v, Function(d) d.IsChangePullUpR),
        New Register(Function(d) d.TERMOCOUPLE, Sub(d, v) d.TERMOCOUPLE(False) = v, Function(d) d.IsChangeTERMOCOUPLE),
        New Register(Function(d) d.V_PCB, Sub(d, v) d.V_PCB = v, Function(d) False),
        New Register(Function(d) d.PROG_V, Sub(d, v) d.PROG_V = v, Function(d) False),
        New Register(Function(d) d.ADRESSRADIO, Sub(d, v) d.ADRESSRADIO(False) = v, Function(d) d.IsChangeAdressRadio)}

    ''' <summary>
    ''' There are 29 float registers, indices 0..28 as laid out by GetFloat and SetFloat: 24 channel
    ''' coefficients, the track coefficient and four capacities. Both float loops and ReadAll's
    ''' progress total depend on this count.
    ''' </summary>
    Private Const FLOAT_REGISTERS As Integer = 29
    ''' <summary>
    ''' Each record in a command 47 answer is a 16-byte block. Offsets 0..2 hold hour, minute and
    ''' second; 3..5 hold day, month and the year counted from 2000. Then come the level as a Single
    ''' at 6..9, temperature at 10, status at 11 and distance as a UInt32 at 12..15.
    ''' </summary>
    Private Const RECORD_SIZE As Integer = 16

    ''' <summary>
    ''' Each channel owns six consecutive indices, so index 14 gives KOEF2(2) and index 27 gives
    ''' CAPACITY(2). Every value comes back as Double.
    ''' </summary>
    Private Shared Function GetFloat(ByVal d As clDeviceInfo, ByVal idx As Integer) As Double
        Select Case idx
            Case 0 To 5 : Return d.KOEF0(idx)
            Case 6 To 11 : Return d.KOEF1(idx - 6)
            Case 12 To 17 : Return d.KOEF2(idx - 12)
            Case 18 To 23 : Return d.KOEF3(idx - 18)
            Case 24 : Return d.KOEFTRACK
            Case Else : Return d.CAPACITY(idx - 25)
        End Select
    End Function

    ''' <summary>
    ''' Writes use the same index layout as GetFloat, through the False overloads. If the two ever
    ''' differ, ReadAll puts device coefficients into the wrong channel.
    ''' </summary>
    Private Shared Sub SetFloat(ByVal d As clDeviceInfo, ByVal idx As Integer, ByVal value As Double)
        Select Case idx
            Case 0 To 5 : d.KOEF0(idx, False) = value
            Case 6 To 11 : d.KOEF1(idx - 6, False) = value
            Case 12 To 17 : d.KOEF2(idx - 12, False) = value
            Case 18 To 23 : d.KOEF3(idx - 18, False) = value
            Case 24 : d.KOEFTRACK(False) = value
            Case Else : d.CAPACITY(idx - 25, False) = value
        End Select
    End Sub

    ''' <summary>
    ''' Copies what ReadAll fills from source to target, without change flags, so the form shows
    ''' the device.
    ''' </summary>
    Public Sub FillDeviceInfo(ByVal source As clDeviceInfo, ByVal target As clDeviceInfo)
        ' The address comes first, then every integer register, then all 29 floats, so target
        ' receives the full set that ReadAll reads. Read-only registers are copied too, through
        ' their plain setters.
        target.ADRESS(False) = source.ADRESS
        For Each r As Register In Registers
            r.SetValue(target, r.GetValue(source))
        Next
        For idx As Integer = 0 To FLOAT_REGISTERS - 1
            SetFloat(target, idx, GetFloat(source, idx))
        Next
        ' This runs after the coefficient copies, just as ReadAll calls it after its float reads.
        target.ResetKoef(False)
    End Sub

    ''' <summary>
    ''' Ends a piece of work: sensor polling is switched back on where the device can sum, and the
    ''' port is closed unless the stream runs. Returns the failed exchanges.
    ''' </summary>
    Private Function SwitchPollingOn(ByVal adress As Byte) As Integer
        ' err ends as 0 or 1, since the command 25 exchange is the only one here that can fail.
        Dim err As Integer = 0
        'переключить опрос
        If Array.IndexOf(DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) > -1 Then
            Dim rec() As Byte = {0}
            ' Command 25 with the single byte 1 is sent only when Сумматор is among the main modes
            ' DeviceProgram offers. The 100 ms pause follows before the port may be closed.
            If Not comport.SendRec(adress, rec, 25, New Byte() {1}, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then err += 1
            Threading.Thread.Sleep(100)
        End If
        ' The port stays open while ThreadValuesStatus is True, so a running value stream is not
        ' cut off. Otherwise the port is left closed, and each work method reopens it at its
        ' start.
        If ThreadValuesStatus = False Then Me.serial.Close()
        Return err
    End Function

    '---------------------------------------------------
    ' Чтение всех параметров (verify = True: для сверки)
    Private Sub DoWork_ReadAll(ByVal verify As Object)
        ' Runs on a worker thread: it reads the address, then all 28 integer and 29 float
        ' registers into DeviceDevice, switches polling back on and hands the outcome to UIFinish
        ' on the UI thread. A failed exchange is counted in err and skipped, so the register keeps
        ' its previous value in DeviceDevice and the rest are still read.
        comport.log.WriteLine("Чтение параметров", True)
        Dim adress As Byte = CType(DeviceProgram.ADRESS, Byte)
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}
        ' count_all is 28 + 29 + 2 = 59: one for the address step, one per register and one more.
        ' Every closing message reports count_all of count_all.
        Dim count_all As Integer = Registers.Length + FLOAT_REGISTERS + 2
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim cmd As eCMD = eCMD.ReadAll
        ' verify changes only which command UIFinish is told has finished; the reads themselves
        ' are identical.
        If verify IsNot Nothing AndAlso CBool(verify) Then cmd = eCMD.VerifyAll

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Чтение параметров....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                ' Command 2 with data 0 goes to the address held in DeviceProgram.
                If comport.SendRec(adress, rec, 2, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    ' The device answers with its own address, which the rest of the read uses.
                    If rec.Length > 2 Then
                        DeviceDevice.ADRESS(False) = rec(2)
                        adress = rec(2)
                    End If
                Else
                    err += 1
                End If
                For i As Integer = 0 To Registers.Length - 1
                    data = New Byte() {CByte(i)}
                    If comport.SendRec(adress, rec, 16, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        ' The register index goes out as one byte with command 16. The first four
                        ' bytes of the answer become the Int32, in BitConverter's machine byte
                        ' order, and are stored at the index that was requested.
                        Registers(i).SetValue(DeviceDevice, BitConverter.ToInt32(rec, 0))
                        count += 1
                        SubUIMessage("Чтение параметров....", count, count_all)
                    Else
                        err += 1
                    End If
                Next
                For i As Integer = 0 To FLOAT_REGISTERS - 1
                    data = New Byte() {CByte(i)}
                    If comport.SendRec(adress, rec, 18, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        ' The Single taken from the answer widens to Double, and float register i
                        ' lands wherever SetFloat maps it.
                        SetFloat(DeviceDevice, i, BitConverter.ToSingle(rec, 0))
                        count += 1
                        SubUIMessage("Чтение коэффициентов....", count, count_all)
                    Else
                        err += 1
                    End If
                Next
                DeviceDevice.ResetKoef(False)

                ' Polling is switched back on even after failed reads, and a failure there adds to
                ' err as well.
                err += SwitchPollingOn(adress)
                If err = 0 Then
                    MessageBoxRezult = DialogResult.OK
                    SubUIMessage("Чтение успешно завершено.", count_all, count_all)
                Else
                    SubUIMessage("Ошибка чтения параметров.", count_all, count_all)
                End If
            Catch ex As Exception
                ' An exception from anywhere above, including Open, is logged and shown. err grows
                ' by one, so RequestToReconect still sees a failure.
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            ' When no device type is known, nothing is sent and err stays 0.
            SubUIMessage("Ошибка чтения параметров.", count_all, count_all)
        End If

        ' thread is cleared before UIFinish runs. Invoke blocks until UIFinish returns on the UI
        ' thread, and it is skipped when the form has no handle.
        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), cmd, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub

    '---------------------------------------------------
    ' Запись изменённых параметров (WriteDefault: все, включая адрес)
    Private Sub DoWork_WriteAll(ByVal value As Object)
        ' Sends only what DeviceProgram marks as changed. Each value the device accepts is copied
        ' into DeviceDevice at once, so DeviceDevice keeps matching the device even when a later
        ' write fails.
        comport.log.WriteLine("Запись параметров", True)
        Dim adress As Byte = CType(DeviceDevice.ADRESS, Byte)
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}
        ' count_all is a fixed ceiling of 28 + 8 = 36. Unchanged registers are skipped, so
        ' progress jumps to 36 at the end.
        Dim count_all As Integer = Registers.Length + 8
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim cmd As eCMD = eCMD.WriteAll
        ' enable_write_adress makes the run report WriteDefault and allows the address write at
        ' the end.
        If enable_write_adress Then cmd = eCMD.WriteDefault

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                count += 1
                SubUIMessage("Запись параметров....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                For i As Integer = 0 To Registers.Length - 1
                    If Registers(i).IsChange(DeviceProgram) Then
                        ' The payload is five bytes: the register index, then the Int32 in
                        ' BitConverter order. For example, register 6 with value 300 gives 6, 44,
                        ' 1, 0, 0 on a little-endian machine.
                        ReDim data(4)
                        data(0) = CByte(i)
                        Array.Copy(BitConverter.GetBytes(Registers(i).GetValue(DeviceProgram)), 0, data, 1, 4)
                        If comport.SendRec(adress, rec, 17, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                            Registers(i).SetValue(DeviceDevice, Registers(i).GetValue(DeviceProgram))
                            count += 1
                            SubUIMessage("Запись параметров....", count, count_all)
                        Else
                            err += 1
                        End If
                    End If
                Next
                ' Only float register 24 is written directly here, narrowed to Single with command
                ' 19. DeviceDevice receives DeviceProgram's Double value as it stands.
                If DeviceProgram.IsChangeKoefTrack Then
                    data = New Byte(4) {}
                    data(0) = 24
                    Array.Copy(BitConverter.GetBytes(Convert.ToSingle(DeviceProgram.KOEFTRACK)), 0, data, 1, 4)
                    If comport.SendRec(adress, rec, 19, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        DeviceDevice.KOEFTRACK(False) = DeviceProgram.KOEFTRACK
                    Else
                        err += 1
                    End If
                End If
                ' Channel idx is rewritten through DoWork_WriteKoef when its own coefficients
                ' changed, or for all four channels when any capacity changed. err then adds
                ' write_koef_err, read right after each call.
                Dim koefChanged() As Boolean = {DeviceProgram.IsChangeKoef0, DeviceProgram.IsChangeKoef1, DeviceProgram.IsChangeKoef2, DeviceProgram.IsChangeKoef3}
                For idx As Integer = 0 To 3
                    If koefChanged(idx) Or DeviceProgram.IsChangeCapacity Then
                        DoWork_WriteKoef(idx, False)
                        err += write_koef_err
                    End If
                Next
                ' The address goes last because command 13 is sent to the old address, and adress
                ' then switches to the new one. Every earlier command, and SwitchPollingOn
                ' afterwards, must reach the device at the address it answers to at that moment.
                If enable_write_adress And DeviceProgram.IsChangeAdress Then
                    data = New Byte() {CType(DeviceProgram.ADRESS, Byte)}
                    If comport.SendRec(adress, rec, 13, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                        DeviceDevice.ADRESS(False) = DeviceProgram.ADRESS
                        adress = data(0)
                    Else
                        err += 1
                    End If
                End If

                err += SwitchPollingOn(adress)
                If err = 0 Then
                    ' Reset and ResetKoef on DeviceProgram run only when err is 0. After any
                    ' failure they are skipped, so DeviceProgram's IsChange state is left as it
                    ' was, including for registers already written.
                    DeviceProgram.Reset(False)
                    DeviceProgram.ResetKoef(False)
                    MessageBoxRezult = DialogResult.OK
                    SubUIMessage("Запись успешно завершена.", count_all, count_all)
                Else
                    SubUIMessage("Ошибка записи параметров.", count_all, count_all)
                End If
            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка записи параметров.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), cmd, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub

    '---------------------------------------------------
    ' Чтение записей регистратора: value = -1 - в файл, иначе - в базу для автомобиля value
    Private Structure sRecord
        ''' <summary>
        ''' The date is built from the six time bytes of the record. Byte values outside DateTime's
        ''' ranges, such as month 0, throw while decoding and end the read through the Catch.
        ''' </summary>
        Public _Date As DateTime
        Public Level As Single
        ''' <summary>
        ''' Byte 10 is read as a two's-complement signed value, so 250 becomes 250 - 256 = -6.
        ''' </summary>
        Public Temp As Integer
        Public Status As Integer
        ''' <summary>
        ''' The distance is kept as the raw UInt32, unscaled; StoreRecords divides it by 1000 only
        ''' when computing speed.
        ''' </summary>
        Public Dist As UInteger
    End Structure

    ''' <summary>
    ''' Must run on the UI thread, where DoWork_ReadEEdata invokes it, with mParent as owner. A
    ''' cancelled dialog returns Nothing, which leads to the "not saved" message.
    ''' </summary>
    Private Function UIFileName() As String
        Using dlg As New SaveFileDialog With {.Filter = "Данные регистратора (*.txt)|*.txt|Все файлы|*.*", .FileName = "registrator.txt"}
            If dlg.ShowDialog(mParent) = DialogResult.OK Then Return dlg.FileName
        End Using
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the record count, then fetches records in chunks. The records are written to a file
    ''' when value is -1, or stored for the vehicle id value otherwise. Nothing is saved unless
    ''' every exchange succeeded.
    ''' </summary>
    Private Sub DoWork_ReadEEdata(ByVal value As Object)
        comport.log.WriteLine("Чтение данных регистратора", True)
        Dim adress As Byte = CType(DeviceProgram.ADRESS, Byte)
        Dim rec() As Byte = {0}
        Dim data() As Byte = {0}
        ' The value 3 serves only the first progress message; it is then replaced by the device's
        ' record count.
        Dim count_all As Integer = 3
        Dim count As Integer = 0
        Dim err As Integer = 0
        Dim MessageBoxRezult As DialogResult = DialogResult.None
        Dim records As New List(Of sRecord)

        If DeviceProgram.GetTypeDevice() <> clDeviceInfo.eDevices.NONE Then
            Try
                SubUIMessage("Чтение данных регистратора....", count, count_all)
                If Me.serial.IsOpen = False Then Me.serial.Open()
                If comport.SendRec(adress, rec, 45, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) Then
                    ' The first four bytes of the command 45 answer give the record count. A value
                    ' above Int32.MaxValue makes CInt throw into the Catch, and a count of 0 skips
                    ' the loop and passes on an empty list.
                    count_all = CInt(BitConverter.ToUInt32(rec, 0))
                    While records.Count < count_all
                        data = New Byte(4) {}
                        ' Each request starts at the number of records already held and asks for
                        ' at most 15 (240 bytes). For 40 records the requests are start 0 count
                        ' 15, start 15 count 15, then start 30 count 10. Because the start follows
                        ' records.Count, a shorter answer is simply continued where it stopped.
                        Array.Copy(BitConverter.GetBytes(CUInt(records.Count)), 0, data, 0, 4)
                        data(4) = CByte(Math.Min(15, count_all - records.Count))
                        ' An answer shorter than one record ends the loop as a failure. The
                        ' records read so far are then not saved, since err is no longer 0.
                        If Not comport.SendRec(adress, rec, 47, data, _rw.DELAY_GLOBAL, 2, _find_ff, _rw.DELAY_BETEEEN) OrElse rec.Length < RECORD_SIZE Then
                            err += 1
                            Exit While
                        End If
                        ' Only whole 16-byte blocks are decoded; any trailing bytes are ignored.
                        For i As Integer = 0 To rec.Length \ RECORD_SIZE - 1
                            Dim o As Integer = i * RECORD_SIZE
                            Dim r As New sRecord
                            r._Date = New DateTime(2000 + rec(o + 5), rec(o + 4), rec(o + 3), rec(o), rec(o + 1), rec(o + 2))
                            r.Level = BitConverter.ToSingle(rec, o + 6)
                            r.Temp = rec(o + 10)
                            If r.Temp > 127 Then r.Temp -= 256
                            r.Status = rec(o + 11)
                            r.Dist = BitConverter.ToUInt32(rec, o + 12)
                            records.Add(r)
                        Next
                        SubUIMessage("Чтение данных регистратора....", records.Count, count_all)
                    End While
                Else
                    err += 1
                End If

                err += SwitchPollingOn(adress)

                If err = 0 Then
                    If CLng(value) = -1 Then
                        ' The save dialog has to appear on the UI thread, so it is invoked there
                        ' synchronously and the chosen path is returned to this worker thread.
                        Dim path As String = CStr(mParent.Invoke(New Func(Of String)(AddressOf UIFileName)))
                        If path IsNot Nothing Then
                            SaveRecords(path, records)
                            MessageBoxRezult = DialogResult.OK
                        End If
                    Else
                        MessageBoxRezult = StoreRecords(CLng(value), records)
                    End If
                End If
                ' A cancelled file dialog or date selection leaves MessageBoxRezult at None, so
                ' the "not saved" message appears even with err at 0.
                If MessageBoxRezult = DialogResult.OK Then
                    SubUIMessage("Данные регистратора прочитаны: " & records.Count, count_all, count_all)
                Else
                    SubUIMessage("Данные регистратора не сохранены.", count_all, count_all)
                End If
            Catch ex As Exception
                comport.log.WriteLine(ex.Message, True)
                SubUIMessage(ex.Message, count_all, count_all)
                err += 1
            End Try
        Else
            SubUIMessage("Ошибка чтения данных регистратора.", count_all, count_all)
        End If

        thread = Nothing
        If mParent.IsHandleCreated Then
            ' Both destinations are reported to UIFinish as ReadEEtoFile.
            mParent.Invoke(New delegatUIFinish(AddressOf UIFinish), eCMD.ReadEEtoFile, MessageBoxRezult)
        End If
        RequestToReconect(err)
    End Sub

    ''' <summary>
    ''' Overwrites path with a header line and one semicolon-separated line per record.
    ''' InvariantCulture keeps the decimal point of the level as '.', so 12.5 prints as 12.5
    ''' whatever the machine's culture.
    ''' </summary>
    Private Shared Sub SaveRecords(ByVal path As String, ByVal records As List(Of sRecord))
        Using sw As New IO.StreamWriter(path, False)
            sw.WriteLine("Дата;Уровень;Температура;Статус;Путь")
            For Each r As sRecord In records
                sw.WriteLine(String.Format(CultureInfo.InvariantCulture, "{0:dd.MM.yyyy HH:mm:ss};{1};{2};{3};{4}", r._Date, r.Level, r.Temp, r.Status, r.Dist))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Asks which days to keep (frmDataSelect) and stores their records in the VALUES table for the
    ''' vehicle id.
    ''' </summary>
    Private Function StoreRecords(ByVal id As Long, ByVal records As List(Of sRecord)) As DialogResult
        ' One sDates entry is added for each run of records sharing a calendar date, holding that
        ' date and the index of its first record. If the dates later return to an earlier day,
        ' that day gets a second entry.
        Dim days As New ArrayList
        For i As Integer = 0 To records.Count - 1
            If i = 0 OrElse records(i)._Date.Date <> records(i - 1)._Date.Date Then
                days.Add(New sDates With {._Date = records(i)._Date, ._Idx = CUInt(i)})
            End If
        Next
        ' The selection form runs on the UI thread, and its choice is read afterwards from
        ' GetDates. When GetDates is Nothing, nothing is stored and Cancel is returned.
        mParent.Invoke(New delegatUIForm(AddressOf UIFormDateSelect), days)
        If GetDates Is Nothing Then Return DialogResult.Cancel

        ' The connection string is _rw.CONNECTION_STRING with BAZA_PATH substituted for its first
        ' placeholder.
        Using conn As New SqlClient.SqlConnection(String.Format(_rw.CONNECTION_STRING, _rw.BAZA_PATH))
            conn.Open()
            ' One command is prepared and reused for every row: only the parameter values change,
            ' @_GOSNUM is set once, and _SLIV and _ZAPRAVKA are always 0.
            Dim SqlComand As New SqlClient.SqlCommand("INSERT INTO [VALUES] (_GOSNUM, _DATE, _TEMP, _LEVEL, _DIST, _STATUS, _SPEED, _SLIV, _ZAPRAVKA) VALUES (@_GOSNUM, @_DATE, @_TEMP, @_LEVEL, @_DIST, @_STATUS, @_SPEED, 0, 0)", conn)
            SqlComand.Parameters.Add("@_GOSNUM", SqlDbType.BigInt).Value = id
            SqlComand.Parameters.Add("@_DATE", SqlDbType.DateTime)
            SqlComand.Parameters.Add("@_TEMP", SqlDbType.Float)
            SqlComand.Parameters.Add("@_LEVEL", SqlDbType.Float)
            SqlComand.Parameters.Add("@_DIST", SqlDbType.Float)
            SqlComand.Parameters.Add("@_STATUS", SqlDbType.Int)
            SqlComand.Parameters.Add("@_SPEED", SqlDbType.Float)
            For Each day As frmDataSelect.sIndexs In GetDates
                ' day.End is exclusive, so Begin 10 and End 25 store records 10 to 24. When End is
                ' not greater than Begin, the range runs to the last record.
                Dim last As Integer = CInt(day.End) - 1
                If day.End <= day.Begin Then last = records.Count - 1
                For i As Integer = CInt(day.Begin) To last
                    Dim r As sRecord = records(i)
                    Dim speed As Double = 0
                    ' Speed is the Dist change divided by 1000, per hour elapsed since the
                    ' previous record in the full list, even if that record lies outside the
                    ' chosen day. For example, Dist rising by 5000 over 30 minutes gives 5000 /
                    ' 1000 / 0.5 = 10. The very first record, or one whose time did not move
                    ' forward, gets 0, which avoids dividing by zero.
                    If i > 0 AndAlso r._Date > records(i - 1)._Date Then
                        speed = (CDbl(r.Dist) - records(i - 1).Dist) / 1000 / (r._Date - records(i - 1)._Date).TotalHours
                    End If
                    SqlComand.Parameters("@_DATE").Value = r._Date
                    SqlComand.Parameters("@_TEMP").Value = CDbl(r.Temp)
                    SqlComand.Parameters("@_LEVEL").Value = CDbl(r.Level)
                    SqlComand.Parameters("@_DIST").Value = CDbl(r.Dist)
                    SqlComand.Parameters("@_STATUS").Value = r.Status
                    SqlComand.Parameters("@_SPEED").Value = speed
                    ' Each row is a separate insert. An exception here leaves the earlier rows
                    ' stored and propagates to the Catch in DoWork_ReadEEdata.
                    SqlComand.ExecuteNonQuery()
                Next
            Next
            SqlComand.Dispose()
        End Using
        SqlClient.SqlConnection.ClearAllPools()
        Return DialogResult.OK
    End Function

End Class
