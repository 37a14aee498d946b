Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Windows.Forms
Imports Device

''' <summary>
''' The jobs of DUT, each through frmMain as the program runs it, against the sensor simulator.
''' </summary>
Public Class DutTests
    ''' <summary>
    ''' Drives a real frmMain against a Simulator: the settings are written first, the form is
    ''' hosted by UiHost, and finished device commands are collected so that tests can wait on them
    ''' in order.
    ''' </summary>
    Private Class Rig
        Implements IDisposable
        Public ReadOnly Sim As Simulator
        Public ReadOnly Host As UiHost
        Public ReadOnly Main As DUT.frmMain
        ''' <summary>
        ''' Only the command of each finish is kept; results are not checked here, unlike in
        ''' DeviceTests.
        ''' </summary>
        Private ReadOnly finishes As New BlockingCollection(Of clDevice.eCMD)

        ''' <summary>
        ''' DUT started with its settings naming the simulator's terminal; connect: at start.
        ''' </summary>
        Public Sub New(Optional ByVal args As String = "", Optional ByVal connect As Boolean = True, Optional ByVal configure As Action(Of RWini.clRWini) = Nothing)
            Sim = New Simulator(args)
            Dim rw As New RWini.clRWini()
            rw.PORT = Sim.PortName
            rw.BAUDRATE = "9600"
            ' connect is stored in its string form, so CONNECT_TO_START decides whether the form
            ' searches at start.
            rw.CONNECT_TO_START = connect.ToString
            rw.AUTOIZMER = "False"
            rw.WRITE_LOG = "False"
            rw.FIND_NOT_FF = "False"
            rw.LIM_VALUES = "False"
            ' The database path defaults to registrator.mdf beside the test binary; configure can
            ' replace it.
            rw.BAZA_PATH = My.Application.Info.DirectoryPath & "\registrator.mdf"
            ' configure runs after all the defaults, so it can override any of them, PORT
            ' included.
            If configure IsNot Nothing Then configure(rw)
            ' The settings are in place before the form is created, so frmMain starts with them.
            Host = New UiHost(Function() New DUT.frmMain())
            Main = CType(Host.Form, DUT.frmMain)
            ' The handler is attached once the form exists; a connect at start is awaited only
            ' afterwards, in Connected.
            AddHandler Main.device.EventFinish, Sub(c, r) finishes.Add(c)
            If connect Then Connected()
        End Sub

        ''' <summary>
        ''' Waits until the search and the chained read have filled the form.
        ''' </summary>
        Public Sub Connected()
            ' Connecting counts as done once the ID label shows 1001 and the toolbar is enabled
            ' again; the limit passed is 60.
            Host.WaitFor(Function() Main.ID_lbl_.Text = "1001" AndAlso Main.ToolStrip1.Enabled, 60, "connect and read")
        End Sub

        ''' <summary>
        ''' Runs the form's handler of a control, as its click does.
        ''' </summary>
        Public Sub Click(ByVal handler As String)
            ' Handlers are private instance methods looked up by name; a wrong name gives Nothing
            ' and fails on the next line.
            Dim m As MethodInfo = GetType(DUT.frmMain).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance)
            ' Event handlers get a Nothing sender and EventArgs.Empty, and parameterless methods
            ' get no arguments.
            Dim args() As Object = If(m.GetParameters().Length = 0, New Object() {}, New Object() {Nothing, EventArgs.Empty})
            ' BeginInvoke returns at once, so a handler that shows a modal dialog does not block
            ' the test, which then answers it with AnswerDialog or AnswerFileDialog.
            Host.Form.BeginInvoke(Sub() m.Invoke(Main, args))
        End Sub

        ''' <summary>
        ''' Chooses the calibration mode and ticks the recorder, as their clicks do.
        ''' </summary>
        Public Sub RecorderMode()
            Host.Invoke(Sub()
                            ' PerformClick runs the radio button's click handling, but setting
                            ' Checked does not raise Click, so REGISTRATOR_CHK_Click is run
                            ' separately afterwards.
                            Main.TARIROVKA_RB.PerformClick()
                            Main.REGISTRATOR_CHK.Checked = True
                        End Sub)
            Click("REGISTRATOR_CHK_Click")
        End Sub

        ''' <summary>
        ''' Gives the device a new address through btnADRESS_CHANGE's dialog and waits for the write.
        ''' </summary>
        Public Sub ChangeAddress(ByVal address As Integer)
            Click("btnADRESS_CHANGE_Click")
            ' The dialog is found by its type; the new address goes into ADRESS and the accept
            ' button confirms it.
            Host.AnswerDialog(Of DUT.Dialog1)(Sub(f)
                                                  f.ADRESS.Value = address
                                                  f.AcceptButton.PerformClick()
                                              End Sub)
            Finished(clDevice.eCMD.SetNewAdress)
        End Sub

        ''' <summary>
        ''' Waits for the device command cmd to finish.
        ''' </summary>
        Public Sub Finished(ByVal cmd As clDevice.eCMD)
            Dim done As clDevice.eCMD
            ' Finishes of other commands, such as the read chained after a connect, are taken and
            ' dropped until cmd arrives; each wait lasts up to 60000 ms.
            Do
                Assert.True(finishes.TryTake(done, 60000), "no finish for " & cmd.ToString)
            Loop Until done = cmd
            ' The finish event can come before the device is idle, so the next step waits for idle
            ' as well.
            Host.WaitFor(Function() Not Main.device.IsProgress, 30, "idle")
        End Sub

        ''' <summary>
        ''' Answers the message box with the caption by its button (Mono names them in English).
        ''' </summary>
        Public Sub Answer(ByVal caption As String, ByVal result As DialogResult)
            ' The button is matched by the enum's name, so DialogResult.Yes looks for a button
            ' reading Yes.
            Host.AnswerDialog(Of Form)(Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = result.ToString()).PerformClick(), caption)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Main.device.ThreadValuesStatus = False
            ' The idle result is kept and asserted only after the simulator is disposed, so the
            ' simulator is released even when the device is still busy.
            Dim idle As Boolean = Host.Close(Function() Not Main.device.IsProgress)
            Sim.Dispose()
            Assert.True(idle, "waited for idle")
        End Sub
    End Class

    <Fact>
    Public Sub StartsNotConnectedAndOptionsSurviveARestart()
        ' Without connect, the form must show its not-connected text and no search is awaited.
        Using rig As New Rig(connect:=False)
            Assert.Equal("Устройство не подключено", rig.Main.lblDevice.Text)
            rig.Click("btnOptions_Click")
            ' The options dialog sets 19200 baud, turns auto-measure on and the log off, and saves
            ' them with OK.
            rig.Host.AnswerDialog(Of DUT.frmOptions1)(Sub(f)
                                                          f.BaudRate.Text = "19200"
                                                          f.chIzm.Checked = True
                                                          f.chLog.Checked = False
                                                          f.btnOk.PerformClick()
                                                      End Sub)
            ' Auto-measure connects at once: the search ends, found or not.
            rig.Finished(clDevice.eCMD.DetectDevice)
        End Using
        ' A fresh clRWini, made after the form has closed, reads the saved values as the next
        ' start would.
        Dim again As New RWini.clRWini()
        Assert.Equal("19200", again.BAUDRATE)
        Assert.True(CBool(again.AUTOIZMER))
        Assert.False(CBool(again.WRITE_LOG))
    End Sub

    <Fact>
    Public Sub ConnectReadsTheDeviceIntoTheForm()
        Using rig As New Rig("--type 5 --proto 3 --address 1")
            Assert.Contains("Вектор-Р232", rig.Main.lblDevice.Text)
            Assert.Equal("v3", rig.Main.tsProtokolV.Text)
            ' The sensor length of 500 and the 9600,n,8,1 serial label are what the form shows
            ' after the read chained to the connect.
            Assert.Equal(500D, rig.Main.SENSORLEN_nud.Value)
            Assert.Equal("9600,n,8,1", rig.Main.RS232_Param_lbl.Text)
            ' The simulator's LLS interval is 1, the designer's 5.
            Assert.Equal(1D, rig.Main.OM_INTERVAL_NUD.Value)
        End Using
    End Sub

    <Fact>
    Public Sub TwoAnalogOutputsAreOfferedAfterADeviceWithOne()
        ' A unique temp path serves as the link that both simulators join; the rig's PORT is
        ' pointed at it through configure, which runs after PORT is first set.
        Dim link As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Using rig As New Rig("--type 9 --link " & link, configure:=Sub(rw) rw.PORT = link), second As New Simulator("--type 10 --link " & link)
            ' With the first device, of type 9, the second analog range is disabled; reconnecting
            ' finds the type 10 device, which enables it.
            Assert.False(rig.Main.ANALOG_DIAPAZON2_RB.Enabled)
            rig.Click("btnConnectUSB_Click")
            rig.Host.WaitFor(Function() rig.Main.lblDevice.Text.Contains("Ta10w") AndAlso rig.Main.ToolStrip1.Enabled, 60, "second device read")
            Assert.True(rig.Main.ANALOG_DIAPAZON2_RB.Enabled)
        End Using
        ' The link file is deleted only after the Using has disposed both simulators.
        IO.File.Delete(link)
    End Sub

    <Fact>
    Public Sub ConverterDialogChoosesTheInterface()
        ' With the usb1wire converter, the connect button asks for the interface in
        ' frmConfigConvertor; choosing 1-Wire must show up in tsInterface once the read is done.
        Using rig As New Rig("--converter usb1wire", connect:=False)
            rig.Click("btnConnectUSB_Click")
            rig.Host.AnswerDialog(Of Device.frmConfigConvertor)(Sub(f)
                                                                     Assert.Equal("USB-1 wire", f.lblType.Text)
                                                                     f.rb1_Wire.Checked = True
                                                                     f.btnOk.PerformClick()
                                                                 End Sub)
            rig.Connected()
            Assert.Equal("1-Wire", rig.Main.tsInterface.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AppliedSettingIsReadBackAndVerifyFindsNoDifference()
        Using rig As New Rig()
            rig.Host.Invoke(Sub() rig.Main.DELTAT_nud.Value = 33)
            ' RecorderMode is what enables btnApply, as the next assert checks.
            rig.RecorderMode()
            Assert.True(rig.Main.btnApply.Enabled)
            rig.Click("btnApply_Click")
            rig.Finished(clDevice.eCMD.WriteAll)
            ' The recorder panel must still be enabled after the write.
            Assert.True(rig.Main.PANEL_REGISTRATOR.Enabled, "recorder panel after the write")
            rig.Click("tbnVerifyAll_Click")
            ' The verify window must report no differences after the write.
            rig.Host.AnswerDialog(Of DUT.frmVerify)(Sub(f)
                                                        Assert.Equal(0, f.Differences)
                                                        f.Close()
                                                    End Sub)
            rig.Finished(clDevice.eCMD.VerifyAll)
            Assert.Equal(33, rig.Main.device.DeviceDevice.DELTAT)
        End Using
    End Sub

    <Fact>
    Public Sub SavedConfigurationOpensAgain()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".gcf")
        Using rig As New Rig()
            ' TIZM 45 and the recorder mode are saved, then replaced by TIZM 21 and the none mode,
            ' so opening the file must bring both back.
            rig.Host.Invoke(Sub() rig.Main.TIZM_nud.Value = 45)
            rig.RecorderMode()
            rig.Click("btnSave_Click")
            ' The dialog is answered straight from this thread, because Click only posted the
            ' handler.
            rig.Host.AnswerFileDialog("Save As", file, "Save")
            rig.Host.WaitFor(Function() IO.File.Exists(file), 30, "saved file")
            rig.Host.Invoke(Sub()
                                rig.Main.TIZM_nud.Value = 21
                                rig.Main.NONE_RB.PerformClick()
                            End Sub)
            rig.Click("btnOpen_Click")
            rig.Host.AnswerFileDialog("Open", file, "Open")
            rig.Host.WaitFor(Function() rig.Main.TIZM_nud.Value = 45, 30, "opened configuration")
            ' The recorder mode of the file comes back after the "none" mode.
            Assert.True(rig.Main.PANEL_REGISTRATOR.Enabled, "recorder panel after opening")
        End Using
    End Sub

    <Fact>
    Public Sub StreamShowsReadingsOnTheFormAndInTheDataWindow()
        Using rig As New Rig()
            rig.Click("btnStream_Click")
            rig.Answer("ДУТ Конфигуратор", DialogResult.Yes)
            ' Answering Yes opens frmThreadData; the wait ends once the form's temperature label
            ' and the data window's first level both hold a reading other than --- and 0.
            rig.Host.WaitFor(Function() rig.Main.lblT.Text <> "---" AndAlso Application.OpenForms.OfType(Of DUT.frmThreadData)().Any(Function(f) f.LEVEL0.Text <> "---" AndAlso f.LEVEL0.Text <> "0"), 30, "stream values")
            Dim level As Integer = CInt(Application.OpenForms.OfType(Of DUT.frmThreadData)().First().LEVEL0.Text)
            ' The streamed level must lie between 200 and 800.
            Assert.InRange(level, 200, 800)
        End Using
    End Sub

    <Fact>
    Public Sub TwoPointCalibrationSendsItsCommands()
        Using rig As New Rig()
            ' The wizard starts here; each pass waits until Next is usable and the device is idle,
            ' then clicks it.
            rig.Click("btnCalibrovkaStart_Click")
            For i As Integer = 1 To 8
                rig.Host.WaitFor(Function() rig.Main.btnNext.Enabled AndAlso rig.Main.ToolStrip1.Enabled AndAlso Not rig.Main.device.IsProgress, 30, "wizard step")
                ' The loop stops when the step label reads ШАГ 5 or after 8 clicks; either way,
                ' the finish text decides the test.
                If rig.Main.lblStep.Text = "ШАГ 5" Then Exit For
                rig.Click("btnNext_Click")
                ' The pause lets a click take effect before the next wait checks the controls
                ' again.
                Threading.Thread.Sleep(300)
            Next
            rig.Host.WaitFor(Function() rig.Main.lblFinish.Text = "Калибровка успешно завершена!", 30, "wizard finish")
        End Using
    End Sub

    <Fact>
    Public Sub AddressAndRs232ParametersAreWritten()
        Using rig As New Rig()
            rig.ChangeAddress(9)
            ' ChangeAddress has already waited for SetNewAdress, so the device copy holds 9 right
            ' away.
            Assert.Equal(9, rig.Main.device.DeviceDevice.ADRESS)
            rig.Click("btnSetParamRS232_Click")
            rig.Host.AnswerDialog(Of DUT.frmRS23_parametrs)(Sub(f)
                                                                ' BaudRate index 7 and Parity index 1 show as 38400
                                                                ' and e on the label, and the read-back stores the
                                                                ' baud rate as that same index, 7.
                                                                f.BaudRate.SelectedIndex = 7
                                                                f.Parity.SelectedIndex = 1
                                                                f.btnOk.PerformClick()
                                                            End Sub)
            rig.Finished(clDevice.eCMD.SetRS232Options)
            Assert.Equal("38400,e,8,1", rig.Main.RS232_Param_lbl.Text)
            ' RUN is called directly from the test thread here, not through a form handler.
            rig.Main.device.RUN(clDevice.eCMD.ReadAll)
            rig.Finished(clDevice.eCMD.ReadAll)
            Assert.Equal(9, rig.Main.device.DeviceDevice.ADRESS)
            Assert.Equal(7, rig.Main.device.DeviceDevice.RS232_BAUDRATE)
        End Using
    End Sub

    <Fact>
    Public Sub AddressChangeTurnsPollingBackOnAtTheNewAddress()
        Using rig As New Rig("--type 7")
            ' Found through the broadcast address, then only its own address is asked.
            rig.Host.Invoke(Sub() rig.Main.chkFindFF.Checked = True)
            rig.Click("chkFindFF_Click")
            rig.ChangeAddress(9)
            ' The info label must carry the success text of the address write.
            Assert.Equal("Запись нового адреса успешно завершена!", rig.Main.lblInfo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RecorderClockMemoryAndReadToFile()
        ' One file is used for both reads; it is deleted between them so that the second read
        ' writes a fresh file.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Using rig As New Rig("--type 5")
            rig.Click("btnSetTime_Click")
            rig.Finished(clDevice.eCMD.WriteDateTime)
            rig.Click("btnReadData_Click")
            rig.Host.AnswerFileDialog("Save As", file, "Save")
            rig.Finished(clDevice.eCMD.ReadEEtoFile)
            ' A full memory reads out to 37 lines; after ClearEE, the same read writes only one
            ' line.
            Assert.Equal(37, IO.File.ReadAllLines(file).Length)
            rig.Click("btnClearEE_Click")
            rig.Finished(clDevice.eCMD.ClearEE)
            IO.File.Delete(file)
            rig.Click("btnReadData_Click")
            rig.Host.AnswerFileDialog("Save As", file, "Save")
            rig.Finished(clDevice.eCMD.ReadEEtoFile)
            Assert.Single(IO.File.ReadAllLines(file))
        End Using
    End Sub

    <Fact>
    Public Sub ServiceWindowSendsACommandAndShowsTheReply()
        Using rig As New Rig("--type 5 --proto 3")
            rig.Host.Invoke(Sub()
                                ' Typed one key at a time into the private KeyPress handler on the
                                ' form's thread, xpassword opens the frmFirstCalibr window that is
                                ' answered below.
                                For Each c As Char In "xpassword"
                                    rig.Main.GetType().GetMethod("frmMain_KeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(rig.Main, New Object() {Nothing, New KeyPressEventArgs(c)})
                                Next
                            End Sub)
            rig.Host.AnswerDialog(Of DUT.frmFirstCalibr)(Sub(f)
                                                             ' Command 2 is sent; the reply 05 03 01 follows the
                                                             ' pattern of ComPortTests, where --type 7 --proto 4
                                                             ' --address 9 answered 7, 4, 9.
                                                             f.CMD.Value = 2
                                                             f.btnSend.PerformClick()
                                                         End Sub)
            rig.Finished(clDevice.eCMD.Simple)
            rig.Host.WaitFor(Function() Application.OpenForms.OfType(Of DUT.frmFirstCalibr)().First().REPLY.Text = "05 03 01", 10, "reply")
        End Using
    End Sub
    <Fact>
    Public Sub CalibrationTablesAreSavedOpenedAndWritten()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
        Using rig As New Rig()
            rig.Host.Invoke(Sub()
                                ' ConvertToTable reads tab-separated lines of three values;
                                ' TARIROVKA0 gets three rows, and TARIROVKA1 gets one row with its
                                ' rb_sliv option.
                                rig.Main.TARIROVKA0.Val = rig.Main.ConvertToTable("1" & vbTab & "100" & vbTab & "10" & vbCrLf & "2" & vbTab & "200" & vbTab & "10" & vbCrLf & "3" & vbTab & "300" & vbTab & "10" & vbCrLf)
                                rig.Main.TARIROVKA1.rb_sliv.Checked = True
                                rig.Main.TARIROVKA1.Val = rig.Main.ConvertToTable("1" & vbTab & "50" & vbTab & "5" & vbCrLf)
                            End Sub)
            rig.Click("tsSaveDataTable_Click")
            rig.Host.AnswerFileDialog("Save As", file, "Save")
            rig.Host.WaitFor(Function() IO.File.Exists(file), 30, "table file")
            rig.Host.Invoke(Sub()
                                ' TARIROVKA0 is emptied and TARIROVKA1 is switched to its other
                                ' option, so opening must restore both from the file.
                                rig.Main.TARIROVKA0.Val = New DUT.Tarirovka.DataSet1.tblDataDataTable
                                rig.Main.TARIROVKA1.rb_zalivki.Checked = True
                            End Sub)
            rig.Click("tsOpenDataTable_Click")
            rig.Host.AnswerFileDialog("Открыть сохраненные данные ", file, "Open")
            rig.Host.WaitFor(Function() rig.Main.TARIROVKA0.Val.Rows.Count = 3 AndAlso rig.Main.TARIROVKA1.rb_sliv.Checked, 30, "tables opened")
            ' The second value of each line comes back as Freq, so row 1 holds 200.
            Assert.Equal(200.0, CType(rig.Main.TARIROVKA0.Val.Rows(1), DUT.Tarirovka.DataSet1.tblDataRow).Freq)
            ' TARIROVKA2 held nothing when saved and stays empty.
            Assert.Equal(0, rig.Main.TARIROVKA2.Val.Rows.Count)

            ' Coefficients for table 0 are calculated before its write event runs; Yes confirms
            ' the write, and WriteKoefOnly must finish.
            rig.Host.Invoke(Sub() rig.Main.TARIROVKA0.CalculateTrendAndKoef(1))
            rig.Click("TARIROVKA0_WriteEvent")
            rig.Answer("ДУТ Конфигуратор", DialogResult.Yes)
            rig.Finished(clDevice.eCMD.WriteKoefOnly)
            rig.Main.device.RUN(clDevice.eCMD.ReadAll)
            rig.Finished(clDevice.eCMD.ReadAll)
            ' KOEF0(4) is the same 0.1 that DeviceTests reads straight after detection.
            Assert.Equal(0.1, rig.Main.device.DeviceDevice.KOEF0(4), 5)
            Assert.Equal(30.0, rig.Main.device.DeviceDevice.CAPACITY(0), 5)
        End Using
    End Sub

    <Fact>
    Public Sub RecorderReadIntoTheDatabaseForANewVehicle()
        ' Using disposes in reverse order, so the rig closes before the database goes.
        Using db As New SqlServer(), rig As New Rig("--type 5", configure:=Sub(rw)
                                                                             rw.BAZA_PATH = db.DatabasePath
                                                                             rw.CONNECTION_STRING = db.ConnectionString
                                                                         End Sub)
            rig.Click("btnReadDataToBaza_Click")
            ' The add button on frmOptionSave opens frmGosNum, where a row for device 1001 is
            ' added to the bound table.
            rig.Host.AnswerDialog(Of DUT.frmOptionSave)(Sub(f) f.btnAddAvto.PerformClick())
            rig.Host.AnswerDialog(Of DUT.frmGosNum)(Sub(f)
                                                        CType(f.GOSNUMBindingSource.DataSource, DUT.DataSet1.GOSNUMDataTable).AddGOSNUMRow("К001РА", 1001)
                                                        f.btnOk.PerformClick()
                                                    End Sub)
            ' A GOSNUM row in the Unchanged state shows that the new vehicle was written to the
            ' database, so OK is pressed only after that.
            rig.Host.WaitFor(Function() Application.OpenForms.OfType(Of DUT.frmOptionSave)().Single().RegistratorDataSet.GOSNUM.Rows.Cast(Of DataRow)().Any(Function(r) r.RowState = DataRowState.Unchanged), 30, "vehicle saved")
            rig.Host.AnswerDialog(Of DUT.frmOptionSave)(Sub(f) f.btnOk.PerformClick())
            rig.Host.AnswerDialog(Of Device.frmDataSelect)(Sub(f) f.btnOk.PerformClick())
            ' The read ends with a ReadEEtoFile finish even though the records go to the database.
            rig.Finished(clDevice.eCMD.ReadEEtoFile)
            Dim sql As New DUTMonitor.clSQL(db.DatabasePath, db.ConnectionString)
            sql.FillGosNum()
            Assert.Equal("К001РА", sql.GOSNUM(0)._GOSNUM)
            Dim today As Date = Date.Today
            ' The readings are expected under today's date, and 12 of them within the day.
            Assert.Contains(today.Day, sql.SelectDayFromDB(sql.GOSNUM(0).ID, today.Year, today.Month))
            sql.FillValues(CInt(sql.GOSNUM(0).ID), today.AddSeconds(-1), today.AddDays(1))
            Assert.Equal(12, sql.VALUES.Count)
        End Using
    End Sub

    <Fact>
    Public Sub TrackCalibrationAsksForTheDistance()
        Using rig As New Rig("--type 5")
            ' The first click starts track calibration: KOEFTRACK becomes -1 and the button's text
            ' switches.
            rig.Click("btnTrackKalibrovka_Click")
            rig.Finished(clDevice.eCMD.TrackKoef)
            Assert.Equal(-1.0, rig.Main.device.DeviceProgram.KOEFTRACK)
            Assert.Equal("Остановить калибровку пройденного пути", rig.Main.btnTrackKalibrovka.Text)
            ' The second click stops it and asks for the distance in frmDist, where 1000 is
            ' entered.
            rig.Click("btnTrackKalibrovka_Click")
            rig.Host.AnswerDialog(Of Device.frmDist)(Sub(f)
                                                         ' Shown on the main form's thread, not the device's.
                                                         Assert.False(rig.Main.InvokeRequired)
                                                         f.DISTANTION.Value = 1000
                                                         f.btnOk.PerformClick()
                                                     End Sub)
            rig.Finished(clDevice.eCMD.TrackKoef)
            ' The finished calibration leaves a positive KOEFTRACK, shown in KOEFTRACK_nud, and
            ' the button returns to its start text.
            Assert.True(rig.Main.device.DeviceProgram.KOEFTRACK > 0)
            Assert.Equal(CDec(rig.Main.device.DeviceProgram.KOEFTRACK), rig.Main.KOEFTRACK_nud.Value)
            Assert.Equal("Начать калибровку пройденного пути", rig.Main.btnTrackKalibrovka.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ExcelReportIsMadeFromTheTemplate()
        Using rig As New Rig(connect:=False)
            ' Workbooks.Add in Excel.vb names the copy after the template plus the first free
            ' number from 1, so a template ExcelTemplate1.xls gives ExcelTemplate11.xls. A
            ' leftover copy is deleted first; otherwise the new copy would be numbered 12 and the
            ' wait would see the old file.
            Dim book As String = Path.Combine(My.Application.Info.DirectoryPath, "ExcelTemplate11.xls")
            If IO.File.Exists(book) Then IO.File.Delete(book)
            rig.Click("btnExcel_Click")
            rig.Host.WaitFor(Function() IO.File.Exists(book), 30, "workbook")
            IO.File.Delete(book)
        End Using
    End Sub

    <Fact>
    Public Sub AboutHelpAndFindFF()
        Using rig As New Rig("--type 7")
            rig.Click("btnDeviceInfo_Click")
            rig.Host.AnswerDialog(Of DUT.frmAbout)(Sub(f)
                                                       ' The texts of the about window's controls are
                                                       ' joined and must name the type 7 device.
                                                       Assert.Contains("Вектор-Р485", String.Join(" ", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                                       f.Close()
                                                   End Sub)
            rig.Click("btnHelp_Click")
            ' Help must turn on the tooltips of both the main form and TARIROVKA0.
            rig.Host.WaitFor(Function() rig.Main.ToolTip1.Active AndAlso rig.Main.TARIROVKA0.ToolTip1.Active, 10, "help tips")
            rig.Host.Invoke(Sub() rig.Main.chkFindFF.Checked = True)
            rig.Click("chkFindFF_Click")
            ' The checkbox handler must store the setting; a fresh clRWini reads it back.
            rig.Host.WaitFor(Function() CBool(New RWini.clRWini().FIND_NOT_FF), 10, "find-FF setting")
        End Using
    End Sub

    <Fact>
    Public Sub GraphWindowDrawsTheStream()
        Using rig As New Rig()
            rig.Click("btnStream_Click")
            ' This time the question is answered No, and the graph window is opened from the
            ' toolbar.
            rig.Answer("ДУТ Конфигуратор", DialogResult.No)
            rig.Click("tsGraph_Click")
            ' Waits for any open frmGraph to hold a curve of more than two points.
            rig.Host.WaitFor(Function() Application.OpenForms.OfType(Of DUT.frmGraph)().Any(Function(g) Curves(g).Any(Function(c) c.Points.Count > 2)), 30, "graph curves")
            ' Closed, the graph takes no more readings from the stream that goes on.
            Dim graph As DUT.frmGraph = rig.Host.Invoke(Function() Application.OpenForms.OfType(Of DUT.frmGraph)().First())
            Dim curve As ZedGraph.CurveItem = rig.Host.Invoke(Function() Curves(graph).First(Function(c) c.Points.Count > 2))
            rig.Host.Invoke(Sub() graph.Close())
            ' The point count is taken after closing, and 3 s later it must not have grown.
            Dim count As Integer = rig.Host.Invoke(Function() curve.Points.Count)
            Threading.Thread.Sleep(3000)
            Assert.Equal(count, rig.Host.Invoke(Function() curve.Points.Count))
        End Using
    End Sub

    <Fact>
    Public Sub TabHeaderPaintsOnlyInsideItsBounds()
        ' Runs on a UI thread with a 200 by 700 tab and a white bitmap of the same size.
        UiHost.OnUiThread(Sub()
                              Using tab As New DUT.clTab With {.Size = New Drawing.Size(200, 700)}, image As New Drawing.Bitmap(200, 700), g As Drawing.Graphics = Drawing.Graphics.FromImage(image)
                                  tab.TabPages.Add(New DUT.clTabPage With {.Text = "A"})
                                  g.Clear(Drawing.Color.White)
                                  Dim header As New Drawing.Rectangle(0, 0, 160, 50)
                                  ' OnDrawItem is protected, so it is called through reflection
                                  ' with a header rectangle 160 wide and 50 high.
                                  GetType(DUT.clTab).GetMethod("OnDrawItem", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tab, New Object() {New DrawItemEventArgs(g, tab.Font, header, 0, DrawItemState.None)})
                                  ' Every second pixel from y 50, the header's bottom, down to 699
                                  ' must still be white.
                                  For y As Integer = header.Bottom To image.Height - 1 Step 2
                                      For x As Integer = 0 To image.Width - 1 Step 2
                                          Assert.Equal(Drawing.Color.White.ToArgb(), image.GetPixel(x, y).ToArgb())
                                      Next
                                  Next
                              End Using
                          End Sub)
    End Sub

    ''' <summary>
    ''' Recurses through the control tree: a ZedGraphControl yields its curves and any other control
    ''' yields those of its children, so a form without graphs yields none.
    ''' </summary>
    Private Shared Function Curves(ByVal form As Control) As IEnumerable(Of ZedGraph.CurveItem)
        Dim zg As ZedGraph.ZedGraphControl = TryCast(form, ZedGraph.ZedGraphControl)
        If zg IsNot Nothing Then Return zg.GraphPane.CurveList
        Return form.Controls.Cast(Of Control).SelectMany(Function(c) Curves(c))
    End Function
End Class
