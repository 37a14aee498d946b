' Drives a step-by-step sensor calibration wizard, switches live measurement streaming on and off,
' shows the readings of four sensor channels, and copies calibration-table coefficients into the
' device program. The Start button calls CALIBROVKA(1). Each Next press calls CALIBROVKA again
' with calibrovka_step, which the previous step set. cur_cmd carries the command chosen at one
' step until a later step hands it to GetCmdCalibrovka. During streaming, dev raises EventValues,
' and device_ValuesEvent refreshes the four TARIROVKA controls, the totals and, if it is open,
' frmDataThread. The TARIROVKA ValueChange handlers write capacity and coefficients back into
' dev.DeviceProgram, and btnWrite sends them with WriteKoefOnly.
#Region "Imports"

Imports System.Security.AccessControl

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles dev.EventValues clause below binds to whatever
    ''' object is assigned here; assigning a new object moves the handler to it.
    ''' </summary>
    Private WithEvents dev As Device.clDevice


    ''' <summary>
    ''' One wizard step per call: shows the page for the given step and stores in calibrovka_step
    ''' the step that the next Next press will run. Some branches call this method recursively to
    ''' skip a page. The redraw lock from LockWindowUpdate is released at the end of every call,
    ''' including recursive ones.
    ''' </summary>
    Private Sub CALIBROVKA(ByVal [step] As Integer)
        LockWindowUpdate(Me.Handle)
        Debug.Print("step=" & [step])
        ' Counts every call, recursive ones included, and is reset to 1 only by step 0; the count
        ' is written to the debug output when the call ends.
        cnt_step += 1
        Select Case [step]
            ' Reached when Next is pressed after the finish page, because Case Else sets
            ' calibrovka_step to 0. PnlStart disables Next until Start is pressed again.
            Case 0
                'Пустой контейнер
                PnlStart()
                calibrovka_step = 0
                cnt_step = 1
                err_calibr = 0
                lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Нажмите кнопку «Начать калибровку»"
                lblStep.Text = "ШАГ 1"
            Case 1
                ' Both methods are offered and RB1 (by sensor length) is preselected; step 2 reads
                ' the choice through PnlCheck.
                PnlRb("Калибровать по длине датчика", True, "Калибровать по двум точкам (пустой бак – полный бак)", True, 1)
                calibrovka_step = 2
                ' The handler is called directly with Nothing for sender and e, so it must not
                ' depend on either argument.
                RB1_Click(Nothing, Nothing)
                lblStep.Text = "ШАГ 2"
            Case 2
                ' The length route continues at 5 and the two-point route at 8. Both show the same
                ' page: only the "use current period" option is visible and checked, and chk1 is
                ' shown.
                If PnlCheck() = 1 Then
                    PnlRb("Задать минимальный период", False, "Установить текущий период как минимальный", True, 2, True)
                    calibrovka_step = 5
                    lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     •Рекомендуется полностью погрузить измерительную трубку в измеряемую жидкость, вынуть из жидкости и подождать некоторое время (не менее 10 минут), для того чтобы жидкость полностью вытекла из измерительной трубки. " & Chr(13) & Chr(10) & "     •Если предусматривается дальнейшая обрезка датчика, то установите настройку «Предусматривается обрезка датчика»." & Chr(13) & Chr(10) & "     •Нажмите кнопку «Продолжить»." & Chr(13) & Chr(10) & "Примечание: при установке настройки «Предусматривается обрезка датчика», диапазон выходных данных сужается и смещается вверх. Например, если при настройке  установлен диапазон от 0 до 4095, то после калибровки по длине с установленной настройкой «Предусматривается обрезка датчика», получиться диапазон от 700 до 3600 (ориентировочно) для датчиков с цифровым интерфейсом, а для датчиков с частотным выходом от  700 до 1350Гц."

                Else
                    PnlRb("Задать минимальный период", False, "Установить текущий период как минимальный", True, 2, True)
                    calibrovka_step = 8
                    lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     •Необходимо полностью погрузить измерительную трубку в измеряемую жидкость, вынуть из жидкости и подождать некоторое время (не менее 10 минут), для того чтобы жидкость полностью вытекла из измерительной трубки. " & Chr(13) & Chr(10) & "     •Если предусматривается дальнейшая обрезка датчика, то установите настройку «Предусматривается обрезка датчика»." & Chr(13) & Chr(10) & "     •Нажмите кнопку «Продолжить»." & Chr(13) & Chr(10) & "Примечание: при установке настройки «Предусматривается обрезка датчика», диапазон выходных данных сужается и смещается вверх. Например, если при настройке  установлен диапазон от 0 до 4095, то после калибровки по двум точкам с установленной настройкой «Предусматривается обрезка датчика», получиться диапазон от 700 до 4095 для датчиков с цифровым интерфейсом, а для датчиков с частотным выходом от 700 до 1500Гц."
                End If
                lblStep.Text = "ШАГ 3"

            ' Last input step of the length route. GetCmdCalibrovka receives the minimum-period
            ' command chosen at step 5 (set_tmin or cur_tmin). Only then is cur_cmd overwritten
            ' with set_l, which the finishing case sends.
            Case 4
                GetCmdCalibrovka(cur_cmd)
                ' SENSORLEN must lie within 50..4000, because NumericUpDown throws
                ' ArgumentOutOfRangeException when Value is outside Minimum..Maximum.
                PnlNud("Введите длинну датчика, мм", 50, 4000, dev.DeviceProgram.SENSORLEN(True))
                calibrovka_step = 100
                cur_cmd = eCmd_kalibrovka.set_l
                lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Введите текущую (фактическую) длину измерительной трубки датчика и нажмите кнопку «Продолжить»." & Chr(13) & Chr(10)
                lblStep.Text = "ШАГ 4"
            Case 5
                If PnlCheck() = 2 Then
                    cur_cmd = eCmd_kalibrovka.cur_tmin
                    calibrovka_step = 4
                    ' The recursive call uses the numeric value of cur_tmin as the step number.
                    ' calibrovka_step is set to 4 first, so it stays 4 unless the case that runs
                    ' changes it.
                    CALIBROVKA(cur_cmd)
                Else
                    ' The manual entry is limited to 100000..1000000 and starts at 200000; the
                    ' value stays pending until the next Next press.
                    PnlNud("Задайте минимальный период на выходе измерительного генератора", 100000, 1000000, 200000)
                    calibrovka_step = 4
                    cur_cmd = eCmd_kalibrovka.set_tmin
                    lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Необходимо вручную задать минимальный период частоты на выходе измерительного генератора (при пустом баке)" & Chr(13) & Chr(10)
                End If

            Case 8
                lblStep.Text = "ШАГ 4"
                If PnlCheck() = 2 Then
                    cur_cmd = eCmd_kalibrovka.cur_tmin
                    ' Skips the manual-entry page and runs step 10 at once with cur_tmin pending.
                    CALIBROVKA(10)
                Else
                    PnlNud("Задайте минимальный период на выходе измерительного генератора", 100000, 1000000, 200000)
                    ' The next Next press runs step 10 with set_tmin pending.
                    calibrovka_step = 10
                    cur_cmd = eCmd_kalibrovka.set_tmin
                    lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Необходимо вручную задать минимальный период частоты на выходе измерительного генератора (при пустом баке)" & Chr(13) & Chr(10)
                End If

            Case 10

                ' Sends the minimum-period command chosen at step 8 before asking for the maximum.
                GetCmdCalibrovka(cur_cmd)
                ' obrezka defaults to False, so chk1 is hidden here but keeps whatever Checked
                ' value the user set at step 3.
                PnlRb("Задать максимальный период", False, "Установить текущий период как максимальный", True, 2)
                calibrovka_step = 11
                lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     •Необходимо полностью погрузить измерительную трубку в измеряемую жидкость и подождать некоторое время (не менее чем утроенное «Время измерения»)." & Chr(13) & Chr(10) & "     •" & Chr(9) & "Нажмите кнопку «Продолжить»." & Chr(13) & Chr(10) & Chr(13) & Chr(10) & "Примечание: время которое нужно выждать перед нажатием кнопки  «Продолжить», необходимо для того, чтобы прекратились колебания топлива, и не должно быть меньше, чем утроенное «Время измерения» (см. закладку «Основные параметры»)."


            Case 11

                If PnlCheck() = 2 Then
                    cur_cmd = eCmd_kalibrovka.cur_tmax
                    ' Step 100 falls straight into Case Else, so cur_tmax is sent and the wizard
                    ' finishes within the same click.
                    CALIBROVKA(100)
                Else
                    PnlNud("Задайте максимальный период на выходе измерительного генератора", 100000, 1000000, 200000)
                    ' The next Next press runs Case Else, which sends set_tmax.
                    calibrovka_step = 100
                    cur_cmd = eCmd_kalibrovka.set_tmax
                    lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Необходимо вручную задать максимальный период частоты на выходе измерительного генератора (при полном баке)" & Chr(13) & Chr(10)
                End If
            ' Runs for step 100 and for any unlisted step value. It sends the last pending
            ' command: set_l on the length route, and cur_tmax or set_tmax on the two-point route.
            ' Setting calibrovka_step to 0 makes a further Next press return to the start page.
            Case Else
                lblStep.Text = "ШАГ 5"
                GetCmdCalibrovka(cur_cmd)
                PnlFinish("Калибровка успешно завершена!")
                calibrovka_step = 0
                lblInfoCalibrovka.Text = Chr(13) & Chr(10) & "     Калибровка выполнена." & Chr(13) & Chr(10)
        End Select
        Debug.Print("cnt=" & cnt_step)
        ' Passing 0 re-enables drawing. A recursive call therefore unlocks the window before the
        ' outer call returns.
        LockWindowUpdate(0)
    End Sub

    ''' <summary>
    ''' Fills the radio-button page. number_check 1 checks RB1 and any other value checks RB2. A
    ''' hidden option is also disabled, so it cannot be chosen.
    ''' </summary>
    Private Sub PnlRb(ByVal text1 As String, ByVal enable_text1 As Boolean, ByVal text2 As String, ByVal enable_text2 As Boolean, ByVal number_check As Integer, Optional ByVal obrezka As Boolean = False)
        RB1.Enabled = enable_text1 : RB2.Enabled = enable_text2
        RB1.Visible = enable_text1 : RB2.Visible = enable_text2
        Select Case number_check
            Case 1
                RB1.Checked = True
            Case Else
                RB2.Checked = True
        End Select
        RB1.Text = text1 : RB2.Text = text2
        ' chk1 is shown only when obrezka is True; its Checked state is not changed here.
        chk1.Enabled = obrezka : chk1.Visible = obrezka

        ' Page indices used in this file: 0 start, 1 finish, 2 radio choice, 3 numeric entry.
        KALIBROVKA_PANEL.CurrentItem = 2
    End Sub

    Private Sub PnlNud(ByVal text As String, ByVal min As Single, ByVal max As Single, ByVal val As Single)
        lblnudinfo.Text = text
        ' Minimum, then Maximum, then Value: the value must already lie inside the new range when
        ' it is assigned.
        nud1.Minimum = min
        nud1.Maximum = max
        nud1.Value = val
        KALIBROVKA_PANEL.CurrentItem = 3
    End Sub

    Private Sub PnlStart()
        KALIBROVKA_PANEL.CurrentItem = 0
        ' Next stays disabled until btnCalibrovkaStart enables it again.
        btnNext.Enabled = False
    End Sub
    ''' <summary>
    ''' Returns 2 whenever RB1 is unchecked, including when neither button is checked.
    ''' </summary>
    Private Function PnlCheck() As Integer
        If RB1.Checked Then
            Return 1
        Else
            Return 2
        End If

    End Function
    Private Sub PnlFinish(ByVal text As String)
        KALIBROVKA_PANEL.CurrentItem = 1
    End Sub

    Private Sub btnCalibrovkaStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalibrovkaStart.Click
        ' Each run starts with chk1 cleared. The run begins at step 1 directly, not through step
        ' 0.
        chk1.Checked = False
        CALIBROVKA(1)
        btnNext.Enabled = True
    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' Next only replays the stored step; all branching happens in CALIBROVKA.
        CALIBROVKA(calibrovka_step)
    End Sub

    Private Sub tsDatchks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsDatchks.SelectedIndexChanged
        ' SelectedIndex is -1 when no tab is selected; the page is then left unchanged. Otherwise
        ' the tab index is used directly as the panel page index.
        If tsDatchks.SelectedIndex > -1 Then
            TARIROVKA_PANELS.CurrentItem = tsDatchks.SelectedIndex
        End If

    End Sub

    Private Sub btnStream_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStream.Click, btnStream2.Click
        ' dev.IsProgress selects the branch: when False, streaming is started; when True, it is
        ' stopped.
        If Not dev.IsProgress Then


            ' Zeroes STATUS, LEVEL, CURRENT and TEMP of channels 0..3, so every channel starts
            ' from zero until new values arrive.
            For rst As Integer = 0 To 3
                dev.DeviceProgram.STATUS(rst, False) = 0
                dev.DeviceProgram.LEVEL(rst, False) = 0
                dev.DeviceProgram.CURRENT(rst, False) = 0
                dev.DeviceProgram.TEMP(rst, False) = 0
            Next

            If MessageBox.Show("Показать данные со всех датчиков?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' A new window is created each time Yes is chosen, replacing the previous
                ' frmDataThread reference; Show(Me) makes the main form its owner.
                frmDataThread = New frmThreadData
                With frmDataThread
                    .ADRES0.Text = dev.DeviceProgram.ADRESS(True)
                    .ADRES1.Text = dev.DeviceProgram.ADRESS_OUT_DEVICE(0, True)
                    .ADRES2.Text = dev.DeviceProgram.ADRESS_OUT_DEVICE(1, True)
                    .ADRES3.Text = dev.DeviceProgram.ADRESS_OUT_DEVICE(2, True)
                    .lblCurSumCapLabel.Text = "Текущий суммарный объем по шкале от 0 до " & dev.DeviceDevice.DIAPPAZON_OUT_DATA(True).ToString

                End With

                frmDataThread.Show(Me)
            End If

            ' Streaming starts whether or not the data window was requested.
            dev.RUN(Global.Device.clDevice.eCMD.ThreadValuesOnOff, Nothing)

            btnStream.Text = "Откл. измерение"
            btnStream2.Text = "Откл. измерение"

            ' When AUTOIZMER is false, the toolbar, the panels and the Read/Write/Verify buttons
            ' are disabled while streaming, and firstRequest becomes True; otherwise they stay
            ' enabled and firstRequest is False.
            If Not CBool(rw.AUTOIZMER) Then
                ToolStrip1.Enabled = False
                PANEL_MAIN.Enabled = False
                PANEL_REGISTRATOR.Enabled = False
                PANEL_SUMMATOR.Enabled = False
                PANEL_CALIBROVKA.Enabled = False
                btnRead.Enabled = False
                btnWrite.Enabled = False
                btnVerify.Enabled = False
                firstRequest = True
            Else
                firstRequest = False
            End If
        Else
            dev.ThreadValuesStatus = False
            btnStream.Text = "Включить измерение"
            btnStream2.Text = "Включить измерение"

        End If
    End Sub

    ''' <summary>
    ''' Has no As clause, so the declared return type is Object although a String is returned. Codes
    ''' 0..5 have texts and any other code gets the generic text. shortstring drops the text: code 3
    ''' gives " (код - 3)", leading space included.
    ''' </summary>
    Private Function GetStringMessage(ByVal val As Integer, Optional ByVal shortstring As Boolean = False)

        Dim s As String = ""
        If Not shortstring Then
            Select Case val
                Case 0
                    s = "Датчик не подключен "
                Case 1
                    s = "Датчик исправен "
                Case 2
                    s = "Датчик не откалиброван )"
                Case 3
                    s = "Частота генератора равна 0 (замыкание трубок между собой, в том числе водой) "
                Case 4
                    s = "Период сигнала на выходе измерительного генератора превышает максимальное значение на 10% )"
                Case 5
                    s = "Период сигнала на выходе измерительного генератора ниже минимального значения на 10% "
                Case Else
                    s = "Неопознанная ошибка "
            End Select
        End If
        s = s & String.Format(" (код - {0})", val)

        Return s
    End Function

    ''' <summary>
    ''' Runs on each EventValues. Pushes per-channel level, capacity, current, temperature and
    ''' status into the four TARIROVKA controls, computes the totals, and mirrors everything into
    ''' frmDataThread. Redraw of ClTab1 is locked for the whole update.
    ''' </summary>
    Private Sub device_ValuesEvent() Handles dev.EventValues


        LockWindowUpdate(ClTab1.Handle)
        Dim sum, sum_symbol As Double

        With dev.DeviceProgram
            TARIROVKA0.Freq = .LEVEL(0, True)
            TARIROVKA1.Freq = .LEVEL(1, True)
            TARIROVKA2.Freq = .LEVEL(2, True)
            TARIROVKA3.Freq = .LEVEL(3, True)

            'спустим остатки в таблице
            If CBool(rw.LIM_VALUES) Then
                ' With LIM_VALUES set, each channel's current is clamped into 0..CAPACITY and
                ' written back into DeviceProgram. For example, -3 becomes 0, and 120 becomes 100
                ' when CAPACITY is 100.
                If .CURRENT(0, True) < 0 Then .CURRENT(0, True) = 0
                If .CURRENT(1, True) < 0 Then .CURRENT(1, True) = 0
                If .CURRENT(2, True) < 0 Then .CURRENT(2, True) = 0
                If .CURRENT(3, True) < 0 Then .CURRENT(3, True) = 0

                If .CURRENT(0, True) > dev.DeviceDevice.CAPACITY(0, True) Then .CURRENT(0, True) = dev.DeviceDevice.CAPACITY(0, True)
                If .CURRENT(1, True) > dev.DeviceDevice.CAPACITY(1, True) Then .CURRENT(1, True) = dev.DeviceDevice.CAPACITY(1, True)
                If .CURRENT(2, True) > dev.DeviceDevice.CAPACITY(2, True) Then .CURRENT(2, True) = dev.DeviceDevice.CAPACITY(2, True)
                If .CURRENT(3, True) > dev.DeviceDevice.CAPACITY(3, True) Then .CURRENT(3, True) = dev.DeviceDevice.CAPACITY(3, True)

            End If

            TARIROVKA0.FullBak = dev.DeviceDevice.CAPACITY(0, True)
            TARIROVKA1.FullBak = dev.DeviceDevice.CAPACITY(1, True)
            TARIROVKA2.FullBak = dev.DeviceDevice.CAPACITY(2, True)
            TARIROVKA3.FullBak = dev.DeviceDevice.CAPACITY(3, True)

            ' Bak receives the value after clamping, so the controls never see the raw
            ' out-of-range value.
            TARIROVKA0.Bak = .CURRENT(0, True)
            TARIROVKA1.Bak = .CURRENT(1, True)
            TARIROVKA2.Bak = .CURRENT(2, True)
            TARIROVKA3.Bak = .CURRENT(3, True)


            TARIROVKA0.Temperatura = .TEMP(0, True)
            TARIROVKA1.Temperatura = .TEMP(1, True)
            TARIROVKA2.Temperatura = .TEMP(2, True)
            TARIROVKA3.Temperatura = .TEMP(3, True)

            TARIROVKA0.Message = GetStringMessage(.STATUS(0, True), False)
            TARIROVKA1.Message = GetStringMessage(.STATUS(1, True), False)
            TARIROVKA2.Message = GetStringMessage(.STATUS(2, True), False)
            TARIROVKA3.Message = GetStringMessage(.STATUS(3, True), False)


            For i As Integer = 0 To 3
                ' The test is >= rather than >, so SENSORCOUNT 1 adds channels 0 and 1, and
                ' SENSORCOUNT 0 still adds channel 0.
                If dev.DeviceDevice.SENSORCOUNT(True) >= i Then
                    sum += dev.DeviceDevice.CAPACITY(i, True)
                    sum_symbol += dev.DeviceProgram.CURRENT(i, True)
                End If

            Next

            lblT.Text = .TEMP(0, True)
            ' In the Off or ДУТ mode, only channel 0's raw LEVEL is shown and lblSymCap_l is not
            ' updated.
            If (dev.DeviceDevice.REGIMMAIN(True) = Global.Device.clDeviceInfo.eRegimMain.Отключен) Or (dev.DeviceDevice.REGIMMAIN(True) = Global.Device.clDeviceInfo.eRegimMain.ДУТ) Then
                lblSumCap_ue.Text = .LEVEL(0, True)
            Else
                lblSymCap_l.Text = sum_symbol

                ' Both IIf operands are always evaluated. If neither Сумматор nor Тарировка is in
                ' GetMainRegims, lblSumCap_ue keeps its previous text.
                If (IIf(Array.IndexOf(dev.DeviceProgram.GetMainRegims, Global.Device.clDeviceInfo.eRegimMain.Сумматор) > -1, True, False) Or IIf(Array.IndexOf(dev.DeviceProgram.GetMainRegims, Global.Device.clDeviceInfo.eRegimMain.Тарировка) > -1, True, False)) = True Then
                    If sum > 0 Then
                        ' Scales the total current onto the output range. For example, capacities
                        ' 100+200 and currents 50+100 with range 4095 give 150*4095/300 = 2047.5,
                        ' which Math.Round (round-half-to-even) turns into 2048. A zero sum shows
                        ' "----" instead of dividing by zero.
                        lblSumCap_ue.Text = Math.Round(sum_symbol * dev.DeviceDevice.DIAPPAZON_OUT_DATA(True) / sum, 0)
                    Else
                        lblSumCap_ue.Text = "----"
                    End If
                End If

            End If
        End With


        ' The window is updated only while it exists, has a handle and is not disposed, because
        ' the user may have closed it.
        If frmDataThread IsNot Nothing Then
            If frmDataThread.IsHandleCreated Then
                If Not frmDataThread.IsDisposed Then
                    With frmDataThread
                        ' A status code of 0 (the "not connected" text) greys out that channel's
                        ' whole row.
                        If dev.DeviceProgram.STATUS(0, True) = 0 Then
                            .FULL0.ForeColor = Color.Gray : .TEMP0.ForeColor = Color.Gray : .LEVEL0.ForeColor = Color.Gray : .CURRENT0.ForeColor = Color.Gray : .ADRES0.ForeColor = Color.Gray
                        Else
                            .FULL0.ForeColor = Color.Black : .TEMP0.ForeColor = Color.Black : .LEVEL0.ForeColor = Color.Black : .CURRENT0.ForeColor = Color.Black : .ADRES0.ForeColor = Color.Black
                        End If
                        If dev.DeviceProgram.STATUS(1, True) = 0 Then
                            .FULL1.ForeColor = Color.Gray : .TEMP1.ForeColor = Color.Gray : .LEVEL1.ForeColor = Color.Gray : .CURRENT1.ForeColor = Color.Gray : .ADRES1.ForeColor = Color.Gray
                        Else
                            .FULL1.ForeColor = Color.Black : .TEMP1.ForeColor = Color.Black : .LEVEL1.ForeColor = Color.Black : .CURRENT1.ForeColor = Color.Black : .ADRES1.ForeColor = Color.Black
                        End If
                        If dev.DeviceProgram.STATUS(2, True) = 0 Then
                            .FULL2.ForeColor = Color.Gray : .TEMP2.ForeColor = Color.Gray : .LEVEL2.ForeColor = Color.Gray : .CURRENT2.ForeColor = Color.Gray : .ADRES2.ForeColor = Color.Gray
                        Else
                            .FULL2.ForeColor = Color.Black : .TEMP2.ForeColor = Color.Black : .LEVEL2.ForeColor = Color.Black : .CURRENT2.ForeColor = Color.Black : .ADRES2.ForeColor = Color.Black
                        End If
                        If dev.DeviceProgram.STATUS(3, True) = 0 Then
                            .FULL3.ForeColor = Color.Gray : .TEMP3.ForeColor = Color.Gray : .LEVEL3.ForeColor = Color.Gray : .CURRENT3.ForeColor = Color.Gray : .ADRES3.ForeColor = Color.Gray
                        Else
                            .FULL3.ForeColor = Color.Black : .TEMP3.ForeColor = Color.Black : .LEVEL3.ForeColor = Color.Black : .CURRENT3.ForeColor = Color.Black : .ADRES3.ForeColor = Color.Black
                        End If

                        .TEMP0.Text = dev.DeviceProgram.TEMP(0, True) : .TEMP1.Text = dev.DeviceProgram.TEMP(1, True) : .TEMP2.Text = dev.DeviceProgram.TEMP(2, True) : .TEMP3.Text = dev.DeviceProgram.TEMP(3, True)
                        .LEVEL0.Text = dev.DeviceProgram.LEVEL(0, True) : .LEVEL1.Text = dev.DeviceProgram.LEVEL(1, True) : .LEVEL2.Text = dev.DeviceProgram.LEVEL(2, True) : .LEVEL3.Text = dev.DeviceProgram.LEVEL(3, True)
                        .CURRENT0.Text = dev.DeviceProgram.CURRENT(0, True) : .CURRENT1.Text = dev.DeviceProgram.CURRENT(1, True) : .CURRENT2.Text = dev.DeviceProgram.CURRENT(2, True) : .CURRENT3.Text = dev.DeviceProgram.CURRENT(3, True)
                        .STATUS0.Text = GetStringMessage(dev.DeviceProgram.STATUS(0, True), True) : .STATUS1.Text = GetStringMessage(dev.DeviceProgram.STATUS(1, True), True) : .STATUS2.Text = GetStringMessage(dev.DeviceProgram.STATUS(2, True), True) : .STATUS3.Text = GetStringMessage(dev.DeviceProgram.STATUS(3, True), True)
                        .FULL0.Text = dev.DeviceDevice.CAPACITY(0, True) : .FULL1.Text = dev.DeviceDevice.CAPACITY(1, True) : .FULL2.Text = dev.DeviceDevice.CAPACITY(2, True) : .FULL3.Text = dev.DeviceDevice.CAPACITY(3, True)

                        ' The total is shown in every mode; the scaled total below follows the
                        ' same mode rule as lblSumCap_ue.
                        .FULLALL.Text = sum_symbol

                        If (IIf(Array.IndexOf(dev.DeviceProgram.GetMainRegims, Global.Device.clDeviceInfo.eRegimMain.Сумматор) > -1, True, False) Or IIf(Array.IndexOf(dev.DeviceProgram.GetMainRegims, Global.Device.clDeviceInfo.eRegimMain.Тарировка) > -1, True, False)) = True Then
                            If sum > 0 Then
                                .FULLALL_ye.Text = Math.Round(sum_symbol * dev.DeviceDevice.DIAPPAZON_OUT_DATA(True) / sum, 0)
                            Else
                                .FULLALL_ye.Text = "----"
                            End If
                        End If
                    End With
                End If
            End If
        End If
        ' Drawing is unlocked on every path, whether or not the data window was updated.
        LockWindowUpdate(0)

    End Sub

    Private Sub btnWrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWrite.Click
        ' After confirmation, each of the four tables is recalculated with argument 1 before
        ' WriteKoefOnly runs. VisiblePanel(False) is called before the command is issued.
        If MessageBox.Show("Вы уверены что хотите записать все коэффициенты в устройство?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            TARIROVKA0.CalculateTrendAndKoef(1)
            TARIROVKA1.CalculateTrendAndKoef(1)
            TARIROVKA2.CalculateTrendAndKoef(1)
            TARIROVKA3.CalculateTrendAndKoef(1)
            VisiblePanel(False)

            dev.RUN(Global.Device.clDevice.eCMD.WriteKoefOnly, Nothing)
        End If
    End Sub

    Private Sub TARIROVKA0_ValueChange() Handles TARIROVKA0.ValueChange
        ' Copies this control's full capacity and coefficients into the program copy of channel 0;
        ' the other three ValueChange handlers do the same for channels 1..3.
        dev.DeviceProgram.CAPACITY(0, False) = TARIROVKA0.GetFullCapacity
        Dim koef() As Double = TARIROVKA0.Koef
        ' ReDim Preserve always allocates a new six-element array, truncating or zero-padding.
        ' Koef {a,b,c} becomes {a,b,c,0,0,0}, and Reverse then gives {0,0,0,c,b,a}. Because the
        ' array is new, the reversal does not touch the control's own array.
        ReDim Preserve koef(5)
        System.Array.Reverse(koef)
        For i As Integer = 0 To 5
            dev.DeviceProgram.KOEF0(i, False) = koef(i)
        Next

    End Sub
    Private Sub TARIROVKA1_ValueChange() Handles TARIROVKA1.ValueChange
        dev.DeviceProgram.CAPACITY(1, False) = TARIROVKA1.GetFullCapacity
        Dim koef() As Double = TARIROVKA1.Koef
        ReDim Preserve koef(5)
        System.Array.Reverse(koef)
        For i As Integer = 0 To 5
            dev.DeviceProgram.KOEF1(i, False) = koef(i)
        Next
    End Sub
    Private Sub TARIROVKA2_ValueChange() Handles TARIROVKA2.ValueChange
        dev.DeviceProgram.CAPACITY(2, False) = TARIROVKA2.GetFullCapacity
        Dim koef() As Double = TARIROVKA2.Koef
        ReDim Preserve koef(5)
        System.Array.Reverse(koef)
        For i As Integer = 0 To 5
            dev.DeviceProgram.KOEF2(i, False) = koef(i)
        Next
    End Sub

    ''' <summary>
    ''' One handler serves all four controls: whichever raised the event recalculates itself with
    ''' argument 1.
    ''' </summary>
    Private Sub TARIROVKA_CalculataKoefEvent(ByVal sender As Tarirovka.UserControl1) Handles TARIROVKA0.CalculataKoefEvent, _
        TARIROVKA1.CalculataKoefEvent, TARIROVKA2.CalculataKoefEvent, TARIROVKA3.CalculataKoefEvent
        sender.CalculateTrendAndKoef(1)
    End Sub
    Private Sub TARIROVKA3_ValueChange() Handles TARIROVKA3.ValueChange
        dev.DeviceProgram.CAPACITY(3, False) = TARIROVKA3.GetFullCapacity
        Dim koef() As Double = TARIROVKA3.Koef
        ReDim Preserve koef(5)
        System.Array.Reverse(koef)
        For i As Integer = 0 To 5
            dev.DeviceProgram.KOEF3(i, False) = koef(i)
        Next
    End Sub
    Private Sub tbnVerifyAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVerify.Click, tbnVerifyAll.Click
        ' VisiblePanel(False) is called before VerifyAll is issued, the same order btnWrite uses
        ' before WriteKoefOnly.
        VisiblePanel(False)
        dev.RUN(Global.Device.clDevice.eCMD.VerifyAll, Nothing)
    End Sub

End Class
