' Connects the main window to one clDevice object. The form starts device commands with
' device.RUN, and the device reports back through EventFinish, EventMessage and
' EventChangeStyleProgressBar, whose handlers unlock the panels and refresh the labels. Load
' creates the settings object rw and then the device, and either starts detection or fakes a
' cancelled detection. A successful DetectDevice finish starts ReadAll, and ReadAll's finish can
' start the value stream (ThreadValuesOnOff) when rw.AUTOIZMER is set, so one connect may chain
' three commands. The form also saves and loads configuration files, opens a window on a typed key
' sequence, and enables controls per device capability in InitPanel.
Imports System.Threading.Thread
Imports System.Security.Permissions
Imports Device
Imports Device.clDeviceInfo
Imports RWini


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Properties "

    ''' <summary>
    ''' Declared WithEvents so the handlers marked "Handles device." attach when Load assigns it; it
    ''' stays Nothing until Load runs, and dev holds a second reference to the same object.
    ''' </summary>
    Friend WithEvents device As clDevice


#End Region

#Region " FormMain "

    Private Sub frmMain_FormClosing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While a command is in progress, a running value stream is only told to stop and the
        ' window still closes; any other command cancels the close with a warning. Exit Sub skips
        ' the idle check below.
        If device.IsProgress Then
            If device.ThreadValuesStatus Then
                device.ThreadValuesStatus = False
            Else
                MessageBox.Show(Me, _
                                "Идет обмен информации с устройством!" + vbNewLine + "Программа не может быть закрыта!", _
                                "ДУТ Конфигуратор", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
                e.Cancel = True

            End If
            Exit Sub
        End If

        ' When idle, a stream left running by automatic measurement is switched off before the
        ' form closes; both operands of And are evaluated.
        If device.ThreadValuesStatus And rw.AUTOIZMER Then device.ThreadValuesStatus = False

    End Sub

#End Region



#Region " Ввод пароля "

    'Сброс состояния ввода пароля
    Private Sub frmMain_KeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Escape clears the collected keystrokes so a half-typed sequence does not join with later
        ' input.
        If e.KeyData = Keys.Escape Then password = ""
    End Sub

    ''' <summary>
    ''' Holds the window opened by the key sequence; each new match replaces the reference with a
    ''' fresh window.
    ''' </summary>
    Private WithEvents FirstCalibrovka As frmFirstCalibr

    'Ввод пароля
    Private Sub frmMain_KeyPress(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Debug.Print(e.KeyChar)
        ' Every typed character is appended and matched case-insensitively with Contains, so
        ' leading text is ignored: "abcpassword" also matches. The buffer is cleared on a match,
        ' so the next window needs the whole sequence again.
        password = password + e.KeyChar
        If password.ToUpper.Contains("PASSWORD") Then
            password = ""

            FirstCalibrovka = New frmFirstCalibr(device)
            FirstCalibrovka.Show()

        End If
    End Sub

#End Region

#Region " FormOptions "


    'Загрузка программы
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must come first, because the checkbox, the clDevice constructor and the later steps all
        ' read rw.
        rw = New clRWini


        ' Double buffering plus these paint styles make the form draw to an off-screen buffer,
        ' which reduces flicker on redraw.
        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                 ControlStyles.DoubleBuffer Or _
                 ControlStyles.OptimizedDoubleBuffer Or _
                 ControlStyles.UserPaint, True)
        UpdateStyles()


        ToolStrip2.Visible = True
        tsDatchks.SelectedIndex = 0
        Timer1.Enabled = True
        chkFindFF.Checked = rw.FIND_NOT_FF
        ' The device is created after the toolbar, the sensor list and the timer are set up, and
        ' gets both the form and the settings object.
        device = New clDevice(Me, rw)
        dev = device

        ' The flag is the inverse of the checkbox: FIND_NOT_FF = True checks the box, so SetFindFF
        ' becomes False.
        device.SetFindFF = Not chkFindFF.Checked

        ' Panels stay locked until a detection finishes and device_Finish unlocks them.
        VisiblePanel(False)


        FillUI()

        ' проверка ini файла и значения по умолчанию 
        TabPage3_Enter(Nothing, Nothing)


        ' Set only after the device exists, because the port log is reached through
        ' device.comport.
        device.comport.log.WRITE_LOG = rw.WRITE_LOG

        ' With auto-connect on, detection starts and its finish handler goes on to ReadAll.
        ' Otherwise nop is run and device_Finish is called directly with Cancel, which takes the
        ' not-connected branch: it sets the label and unlocks the panels.
        If rw.CONNECT_TO_START Then

            device.RUN(clDevice.eCMD.DetectDevice, Nothing)
            lblDevice.Text = "Поиск...."
        Else

            device.RUN(clDevice.eCMD.nop, Nothing)
            device_Finish(clDevice.eCMD.DetectDevice, DialogResult.Cancel)

        End If


    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        ' Settings are written back to rw only when the dialog returns OK; most are stored as text
        ' through ToString.
        Dim options As New frmOptions1(rw)
        If options.ShowDialog() = DialogResult.OK Then

            rw.PORT = options.Port.Text
            rw.PARITY = options.Parity.Text
            rw.HANDSHAKE = options.Handshake.Text
            rw.STOPBITS = options.StopBits.Text
            rw.BAUDRATE = options.BaudRate.Text
            rw.DATABITS = options.DataBits.Value.ToString
            rw.AUTO_USB = options.CheckBox1.Checked.ToString

            rw.BAZA_PATH = options.OpenFileDialog1.FileName
            rw.LIM_VALUES = options.chkMinMaxBak.Checked.ToString
            rw.CONNECT_TO_START = options.chkStartDevice.Checked.ToString
            rw.WRITE_LOG = options.chLog.Checked.ToString
            rw.AUTOIZMER = options.chIzm.Checked

            ' Applied to the live port log at once, not only saved in rw.
            device.comport.log.WRITE_LOG = options.chLog.Checked


        End If

        ' Runs whether or not the dialog was confirmed. With AUTOIZMER off, a running stream is
        ' stopped. With it on and no stream running, a full reconnect starts (DetectDevice, then
        ' ReadAll, then the stream).
        If Not device Is Nothing Then

            If rw.AUTOIZMER = False Then
                If device.ThreadValuesStatus Then device.ThreadValuesStatus = False
            Else
                If device.ThreadValuesStatus = False Then Call btnConnectUSB_Click(Nothing, Nothing)

            End If

        End If


        options = Nothing

    End Sub

#End Region

#Region " Device Events "

#Region " Config "
    ''' <summary>
    ''' Locks or unlocks the three containers together; it is called with False before a command and
    ''' with True in the finish branches.
    ''' </summary>
    Private Sub VisiblePanel(ByVal value As Boolean)
        ToolStrip1.Enabled = value
        ClTab1.Enabled = value
        Panel9.Enabled = value
    End Sub

    ''' <summary>
    ''' The device picks the progress bar style while a command runs.
    ''' </summary>
    Private Sub device_ChangeStyleProgressBar(ByVal val As System.Windows.Forms.ProgressBarStyle) Handles device.EventChangeStyleProgressBar
        pbProgress.Style = val
    End Sub
#End Region

#Region " Finish "
    ''' <summary>
    ''' One completion handler for every device command: CMD tells which command ended and Rezult
    ''' gives its outcome. After the Select, the Apply button always follows IsChangeGlobal and the
    ''' form takes focus back.
    ''' </summary>
    Private Sub device_Finish(ByVal CMD As clDevice.eCMD, _
    ByVal Rezult As System.Windows.Forms.DialogResult) Handles device.EventFinish
        Select Case CMD
            Case clDevice.eCMD.DetectDevice '===================================================================================================

                tsInterface.Text = device.GetInterfaceString

                ' On success the port, name, address and protocol version are shown, and ReadAll
                ' starts at once. The panels stay locked and the measurement labels reset to "---"
                ' until ReadAll finishes.
                If Rezult = DialogResult.OK Then
                    lblPort.Text = device.comport.Port.PortName
                    lblDevice.Text = device.DeviceProgram.GetName & " (адрес - " & device.DeviceProgram.ADRESS & ")"
                    tsProtokolV.Text = "v" + device.GetProtocolVersion.ToString

                  
                    ' Kept disabled until InitPanel enables it from the device's function list.
                    ADRESSRADIO_NUD.Enabled = False


                    VisiblePanel(False)
                    device.RUN(clDevice.eCMD.ReadAll, Nothing)

                    lblT.Text = "---"
                    lblSumCap_ue.Text = "---"
                    lblSymCap_l.Text = "---"

                Else
                    lblDevice.Text = "Устройство не подключено"
                    VisiblePanel(True)

                End If

            Case clDevice.eCMD.ReadAll '===================================================================================================

                ' After a read, the stream starts by itself if AUTOIZMER is set and no stream is
                ' running. The stream and connect buttons are then disabled while it runs;
                ' otherwise the stream buttons are enabled.
                If rw.AUTOIZMER And (Not device.ThreadValuesStatus) Then

                    device.RUN(clDevice.eCMD.ThreadValuesOnOff, Nothing)
                    btnStream2.Enabled = False
                    btnStream.Enabled = False
                    btnConnectUSB.Enabled = False

                    firstRequest = False

                Else

                    btnStream2.Enabled = True
                    btnStream.Enabled = True

                End If

                ' Runs before the panels unlock, so the info display is refreshed from both device
                ' objects first.
                device.FillDeviceInfo(device.DeviceDevice, device.DeviceProgram)

                VisiblePanel(True)

                ' Capability controls are set up only for a recognised device type. An exception
                ' here is shown in a box instead of escaping the event handler.
                If device.DeviceProgram.GetTypeDevice <> eDevices.NONE Then
                    Try
                        InitPanel(True)

                        FillUI(False)

                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If

                ' Called after the UI has been filled from the data; the program-side and
                ' device-side objects get the same pair of calls.
                device.DeviceProgram.Reset(False)
                device.DeviceProgram.ResetKoef(False)

                device.DeviceDevice.Reset(False)
                device.DeviceDevice.ResetKoef(False)

            Case clDevice.eCMD.VerifyAll '===================================================================================================

                VisiblePanel(True)

                ' Shown modally with both device objects. It is disposed explicitly because a form
                ' shown with ShowDialog is not disposed when it closes.
                Dim verifyForm As New frmVerify(device.DeviceProgram, device.DeviceDevice)
                verifyForm.ShowDialog()

                verifyForm.Dispose()
                verifyForm = Nothing

            Case clDevice.eCMD.WriteAll, _
                 clDevice.eCMD.WriteDefault '===================================================================================================
                VisiblePanel(True)

                FillUI(False)

                If Rezult <> DialogResult.None Then btnApply.Enabled = False

                ' The label is rebuilt because the written settings may include a new name or
                ' address.
                lblDevice.Text = device.DeviceProgram.GetName & " (адрес - " & device.DeviceProgram.ADRESS & ")"


            Case clDevice.eCMD.WriteDateTime '===================================================================================================

                VisiblePanel(True)


            Case clDevice.eCMD.ClearEE '===================================================================================================

                VisiblePanel(True)


            Case clDevice.eCMD.TrackKoef '===================================================================================================

                VisiblePanel(True)

                ' Capability controls are set up again after the coefficient command when the
                ' device type is known.
                If device.DeviceProgram.GetTypeDevice <> eDevices.NONE Then InitPanel(True)

            Case clDevice.eCMD.Simple '===================================================================================================

                VisiblePanel(True)

                FillUI(False)


                ' err_calibr counts failures across Simple finishes: any result other than OK adds
                ' one. The success text appears only while the count is zero, and this handler
                ' never clears it.
                If Rezult <> DialogResult.OK Then err_calibr += 1

                If err_calibr = 0 Then
                    lblFinish.Text = "Калибровка успешно завершена!"
                Else
                    lblFinish.Text = "Возникли ошибки при записи параметров!"
                End If

            Case clDevice.eCMD.WriteKoefOnly '==========================================================================================================
                VisiblePanel(True)

                If device.DeviceProgram.GetTypeDevice <> eDevices.NONE Then InitPanel(True)

            ' Ends the value stream: measurement labels reset, and the data window is closed and
            ' disposed only if its handle exists and it is not yet disposed. Then the reference is
            ' cleared.
            Case clDevice.eCMD.ThreadValuesOnOff '}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}}
                lblT.Text = "---"
                lblSumCap_ue.Text = "---"
                lblSymCap_l.Text = "---"

                If Not frmDataThread Is Nothing Then
                    If frmDataThread.IsHandleCreated Then
                        If Not frmDataThread.IsDisposed Then
                            With frmDataThread
                                .Close()
                                .Dispose()
                            End With
                            frmDataThread = Nothing
                        End If
                    End If
                End If
                VisiblePanel(True)

                ' For an unknown device type InitPanel is skipped and the main panels and buttons
                ' are unlocked directly.
                If device.DeviceProgram.GetTypeDevice <> eDevices.NONE Then
                    InitPanel(False)
                    FillUI(False)
                Else
                    ToolStrip1.Enabled = True
                    PANEL_MAIN.Enabled = True
                    PANEL_REGISTRATOR.Enabled = True
                    PANEL_SUMMATOR.Enabled = True
                    PANEL_CALIBROVKA.Enabled = True


                    btnRead.Enabled = True
                    btnWrite.Enabled = True
                    btnVerify.Enabled = True
                End If

                ' The status flag is forced off here and both stream buttons go back to their
                ' start text.
                device.ThreadValuesStatus = False

                btnStream.Text = "Включить измерение"
                btnStream2.Text = "Включить измерение"


                btnRead.Enabled = True
                btnWrite.Enabled = True
                btnVerify.Enabled = True
                btnConnectUSB.Enabled = True

            Case clDevice.eCMD.ReadEEtoFile
                VisiblePanel(True)

            Case clDevice.eCMD.SetNewAdress

                VisiblePanel(True)

                lblDevice.Text = device.DeviceProgram.GetName & " (адрес - " & device.DeviceProgram.ADRESS & ")"


            Case clDevice.eCMD.SetRS232Options

                ' The label takes the baud rate and parity text from the lookup arrays abaudrates
                ' and aparity, using the device values as indexes, so those values must lie within
                ' the arrays. Data bits and stop bits are written as fixed 8 and 1.
                RS232_Param_lbl.Text = String.Format("{0},{1},8,1", abaudrates(device.DeviceDevice.RS232_BAUDRATE), aparity(device.DeviceDevice.RS232_PARITY))


                VisiblePanel(True)
        End Select

        ' Runs after every branch and overrides any Apply state set inside it.
        btnApply.Enabled = device.DeviceProgram.IsChangeGlobal

        Me.Focus()

    End Sub


    ''' <summary>
    ''' Progress report from the device: the message text goes to the info label, and count and
    ''' max_value drive the bar.
    ''' </summary>
    Private Sub finddevice_MessageEvent(ByVal str As String, ByVal count As Int32, ByVal max_value As Integer) Handles device.EventMessage


        lblInfo.Text = str

        With pbProgress
            ' Maximum is set before Value because ProgressBar throws when Value is outside
            ' Minimum..Maximum. For example, 40 of 100 after an earlier range of 10 works only in
            ' this order.
            .Maximum = max_value
            .Value = count
        End With


    End Sub

    Private Sub lblLog_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLog.DoubleClick

        ' Opens the current log file, taken from the application folder, with the program the
        ' shell associates with it.
        Process.Start(My.Application.Info.DirectoryPath & "\" & device.comport.log.GetCurentFileNameRW)

    End Sub

    ''' <summary>
    ''' Also called from the options handler with Nothing arguments to reconnect. It clears the port
    ''' label, locks the panels and starts detection.
    ''' </summary>
    Private Sub btnConnectUSB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnectUSB.Click
        lblPort.Text = ""

        lblDevice.Text = "Поиск...."

        VisiblePanel(False)

        device.RUN(clDevice.eCMD.DetectDevice, Nothing)

    End Sub
#End Region


    ''' <summary>сохранение</summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Me.Focus()

        ' The dialog starts in the last folder used for save or open.
        SaveFileDialog1.InitialDirectory = rw.GCF_PATH

        ' FileName holds the last saved or opened name without its folder; when it is empty, a
        ' name is built from the current date and time.
        If FileName = "" Then
            ' The default name comes from the current date and time. '.', ':' and '/' become '-'
            ' because ':' is not allowed in Windows file names and '/' would name a folder.
            ' Example: dd.MM.yyyy_HH:mm:ss becomes dd-MM-yyyy_HH-mm-ss.
            Dim filename1 As String = Now.ToShortDateString & "_" & Now.ToLongTimeString
            filename1 = filename1.Replace(".", "-")
            filename1 = filename1.Replace(":", "-")
            filename1 = filename1.Replace("/", "-")

            SaveFileDialog1.FileName = filename1
        Else
            SaveFileDialog1.FileName = FileName
        End If

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            device.DeviceProgram.SaveConfig(SaveFileDialog1.FileName)
            ' Only the part after the last backslash is kept. The title is cut at its first " ("
            ' and the new name appended, so "Title (old)" becomes "Title (new)".
            FileName = SaveFileDialog1.FileName.Substring(SaveFileDialog1.FileName.LastIndexOf("\") + 1)
            Dim tmp As String = Me.Text
            Dim ss As Integer = tmp.IndexOf(" (")

            If ss <> -1 Then
                tmp = tmp.Substring(0, ss)
                Me.Text = tmp + " (" + FileName + ")"

            Else
                Me.Text = Me.Text + " (" + FileName + ")"
            End If
            ' The folder is stored with its trailing backslash for the next dialog.
            rw.GCF_PATH = SaveFileDialog1.FileName.Substring(0, SaveFileDialog1.FileName.LastIndexOf("\") + 1)

            ' Clears the unsaved-changes flag and disables Save until the data changes again.
            fDataChange = False
            btnSave.Enabled = False
        End If

    End Sub

    ''' <summary>открыть</summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        Me.Focus()

        ' Unsaved changes prompt a save first. Cancelling that save dialog does not stop the open
        ' dialog.
        If fDataChange Then
            If MessageBox.Show("Внимание!!!" & vbNewLine & "Данные были изменены. Сохранить их в файл?", _
                               "Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                btnSave_Click(btnSave, Nothing)
            End If
        End If

        OpenFileDialog1.InitialDirectory = rw.GCF_PATH

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ' If LoadConfig throws, a damaged-file message is shown and the title, folder and
            ' change flag keep their old values.
            Try
                device.DeviceProgram.LoadConfig(OpenFileDialog1.FileName)

                FillUI(False)

                FileName = OpenFileDialog1.FileName.Substring(OpenFileDialog1.FileName.LastIndexOf("\") + 1)

                Dim tmp As String = Me.Text
                Dim ss As Integer = tmp.IndexOf(" (")

                If ss <> -1 Then
                    tmp = tmp.Substring(0, ss)
                    Me.Text = tmp + " (" + FileName + ")"

                Else
                    Me.Text = Me.Text + " (" + FileName + ")"
                End If

                rw.GCF_PATH = OpenFileDialog1.FileName.Substring(0, OpenFileDialog1.FileName.LastIndexOf("\") + 1)

                fDataChange = False
                btnSave.Enabled = False

            Catch ex As Exception
                MessageBox.Show("Файл " & OpenFileDialog1.FileName & _
                                " возможно поврежден и не может быть открыт!", _
                                "Кофигуратор", MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If


    End Sub

#End Region

#Region "Controls functions"

    ''' <summary>
    ''' Enables controls from the device's capability lists (GetFunction, GetMainRegims,
    ''' GetDopRegims) and from protocol version thresholds: above 1 frequency and analog output,
    ''' above 2 interface parameters, above 4 ASCII output, above 6 pull-up, above 8 thermocouple.
    ''' </summary>
    Private Sub InitPanel(Optional ByVal fill_datchik As Boolean = True)

        'ПОказаниям
        If (IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.RS232) > -1, True, False) Or _
            IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Wire1) > -1, True, False) Or _
            IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.RS485) > -1, True, False)) = True Then
            ' The main panel opens when any of RS232, Wire1 or RS485 is present, and the
            ' calibration panel follows it.
            PANEL_MAIN.Enabled = True
        Else
            PANEL_MAIN.Enabled = False
        End If

        PANEL_CALIBROVKA.Enabled = PANEL_MAIN.Enabled

        TARIROVKA_RB.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetMainRegims, eRegimMain.ТАРИРОВКА) > -1, True, False)
        SUMMATOR_RB.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetMainRegims, eRegimMain.СУММАТОР) > -1, True, False)
        REGISTRATOR_CHK.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetDopRegims, eRegimDop.Регистратор) > -1, True, False)

        ADRESSRADIO_NUD.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Радиотрансивер) > -1, True, False)
        '__________определяем что можем подключать подтяжку у импульсного________________
        If device.GetProtocolVersion > 6 Then
            ' Needs both protocol version above 6 and a frequency output: version 6 disables it
            ' even when the output exists.
            R_PULL_UP_CH.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Частотный_Выход) > -1, True, False)
        Else
            R_PULL_UP_CH.Enabled = False
        End If
        '__________Тип датчика: проволочный предаельный или топливный____________________
        If device.DeviceProgram.KOEFTRACK = -1 Then
            ' -1 is not loaded into the numeric box. The box is disabled, the info label shown and
            ' the button text switched; any other value is loaded and the box enabled.
            lblInfoEnable.Visible = True
            KOEFTRACK_nud.Enabled = False
            btnTrackKalibrovka.Text = "Остановить калибровку пройденного пути"


        Else
            KOEFTRACK_nud.Value = device.DeviceProgram.KOEFTRACK
            lblInfoEnable.Visible = False
            KOEFTRACK_nud.Enabled = True
            btnTrackKalibrovka.Text = "Начать калибровку пройденного пути"

        End If

        ' The wire group depends on RS485, and its resistor option follows it, though PCB versions
        ' 8 to 11 later turn the resistor option off.
        WIRE1_GB.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.RS485) > -1, True, False) '_____________подключение проволоки_____________
        WIRE1_REZISTOR_chk.Enabled = WIRE1_GB.Enabled
        '___________настройка интерфейса________________
        If Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.RS232) > -1 Or Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Wire1) > -1 Then

            ' The interface group opens for RS232 or Wire1, and the interval box follows it.
            RS232_GB.Enabled = True
        Else
            RS232_GB.Enabled = False
        End If

        OM_INTERVAL_NUD.Enabled = RS232_GB.Enabled

        ' Disabled by default; it opens only for protocol above 2 with RS232 or Wire1.
        RS232_PARAM_GB.Enabled = False

        If device.GetProtocolVersion > 1 Then
            F_GRB.Enabled = IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Частотный_Выход) > -1, True, False)

            '___________настройка ДАЙАПОЗНОВ показания аналоговых выходов________________
            If IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Аналоговый_Выход_Управляемый) > -1, True, False) Then
                ' A controlled analog output enables both ranges; an uncontrolled one enables only
                ' the first range.
                ANALOG_GRB.Enabled = True
                ANALOG_DIAPAZON1_RB.Enabled = True
                ANALOG_DIAPAZON2_RB.Enabled = True

            ElseIf IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Аналоговый_Выход_Не_Управляемый) > -1, True, False) Then
                ANALOG_GRB.Enabled = True
                ANALOG_DIAPAZON1_RB.Enabled = True
                ANALOG_DIAPAZON2_RB.Enabled = False


            Else

                ANALOG_GRB.Enabled = False
            End If


            '____________________________Параметры интерфейса_______________________________
            If device.GetProtocolVersion > 2 Then
                If IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.RS232) > -1, True, False) Or IIf(Array.IndexOf(device.DeviceProgram.GetFunction, eFunction.Wire1) > -1, True, False) Then
                    RS232_PARAM_GB.Enabled = True

                Else


                    RS232_PARAM_GB.Enabled = False
                End If
            End If

            If device.GetProtocolVersion > 8 Then
                chTermoCouple.Enabled = True
            Else
                chTermoCouple.Enabled = False
            End If

        Else
            ' Protocol 1 or lower disables the frequency and analog groups whatever the function
            ' list says.
            F_GRB.Enabled = False
            ANALOG_GRB.Enabled = False
        End If



        '___________настройка ЕД ИЗМ показания каналов связи ________________
        '===================================================================================================
        If device.GetProtocolVersion > 4 Then
            OM_RB_asc.Enabled = True
        Else
            OM_RB_asc.Enabled = False
        End If

        '___________настройка интерфейса дополнительной связи________________
        ' вкладка сумматор 
        INTERFACE_1WIRE_rb.Enabled = Not IIf(Array.IndexOf(device.DeviceProgram.GetDopRegims, eRegimDop.Регистратор) > -1, True, False)

        ' Runs after the RS485 rule, so V_PCB 10 turns the resistor option off, while 12 keeps the
        ' earlier value.
        Select Case device.DeviceDevice.V_PCB
            Case 8 To 11
                WIRE1_REZISTOR_chk.Enabled = False
        End Select

        '===================================================================================================
        If device.DeviceDevice.PROG_V = -1 Then
            ' -1 shows "???"; any other value shows as three hex digits, so 26 becomes "01A".
            lblProg_v.Text = "???"
        Else
            lblProg_v.Text = device.DeviceDevice.PROG_V.ToString("X3")
        End If

    End Sub

#Region "TabPage Icon"

    'On Off
    Private Sub SetPageExistAndEnable(ByVal sender As clTabPage)
        ' Three tab styles: green icon with regular black text for a present, enabled page; green
        ' icon with gray text for a present, disabled page; grey icon with italic gray text for a
        ' page the device lacks.
        SetTabPageStyle(sender, Me.GreenIcon, New Font(sender.FontVkladka, FontStyle.Regular), Color.Black)
    End Sub

    Private Sub SetPageExistAndDisable(ByVal sender As clTabPage)
        SetTabPageStyle(sender, Me.GreenIcon, New Font(sender.FontVkladka, FontStyle.Regular), Color.Gray)
    End Sub

    Private Sub SetPageNotExist(ByVal sender As clTabPage)
        SetTabPageStyle(sender, Me.GreyIcon, New Font(sender.FontVkladka, FontStyle.Italic), Color.Gray)
    End Sub


#End Region

#End Region


End Class
