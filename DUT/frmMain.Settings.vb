' Binds a connected device's settings to this configuration form and writes the user's edits back.
' FillUI reads device.DeviceProgram and device.DeviceDevice, then shows or hides tab pages and
' fills the numeric fields, radio buttons, checkboxes and labels. Each control's event handler
' writes its new value back into DeviceProgram through indexed property setters. Buttons call
' VisiblePanel(False) and then start a device command with device.RUN. Tab captions switch between
' regular black (active) and italic gray (inactive) through shared helpers that repaint the parent
' only when the look actually changes. Device events drive a status indicator whose state is kept
' in its Tag.
Imports System.Runtime.CompilerServices
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Xml.Serialization
Imports System.Drawing.Design
Imports Device
Imports System.Drawing


Partial Public Class frmMain
  Inherits System.Windows.Forms.Form

#Region "Track Bar"

#Region "Private Function"
  ''' <summary>
  ''' Despite the name, this returns True when the fonts differ in any checked property, and False
  ''' only when all of them match. For example, bold Arial 9 against regular Arial 9 fails the first
  ''' test and returns True.
  ''' </summary>
  Private Function FontCompare(ByVal Font1 As Font, ByVal Font2 As Font) As Boolean
    If Font1.Bold <> Font2.Bold Then
      Return True
    End If
    If Font1.FontFamily.Name <> Font2.FontFamily.Name Then
      Return True
    End If
    If Font1.Height <> Font2.Height Then
      Return True
    End If
    If Font1.Italic <> Font2.Italic Then
      Return True
    End If
    If Font1.Name <> Font2.Name Then
      Return True
    End If
    If Font1.Size <> Font2.Size Then
      Return True
    End If
    If Font1.Style <> Font2.Style Then
      Return True
    End If
    Return False
  End Function

#End Region

#Region "Public Subs"
  ''' <summary>
  ''' Sets the tab caption to regular black and repaints only when the caption looked different. The
  ''' old font is compared with the target before it is replaced.
  ''' </summary>
  Private Sub SetFonStyleEnable(ByVal sender As clTabPage)
    Dim taskFont As Boolean = False
    taskFont = FontCompare(sender.FontVkladka, New Font(sender.FontVkladka, FontStyle.Regular))


    ' FontCompare checks only the font, so a color change must raise the repaint flag separately.
    If sender.FontVkladkaForeColor <> Color.Black Then
      taskFont = True
    End If
    sender.FontVkladka = New Font(sender.FontVkladka, FontStyle.Regular)
    sender.FontVkladkaForeColor = Color.Black


    If taskFont = True Then
      ' The parent control is invalidated so it redraws the changed caption.
      sender.Parent.Invalidate()
    End If

  End Sub

  ''' <summary>
  ''' Mirror of SetFonStyleEnable that marks a tab as inactive with an italic gray caption.
  ''' </summary>
  Private Sub SetFonStyleDisable(ByVal sender As clTabPage)
    Dim taskFont As Boolean = False
    taskFont = FontCompare(sender.FontVkladka, New Font(sender.FontVkladka, FontStyle.Italic))

    If sender.FontVkladkaForeColor <> Color.Gray Then
      taskFont = True
    End If
    sender.FontVkladka = New Font(sender.FontVkladka, FontStyle.Italic)
    sender.FontVkladkaForeColor = Color.Gray

    If taskFont = True Then
      sender.Parent.Invalidate()
    End If
  End Sub

  ''' <summary>
  ''' Applies an arbitrary icon, font and color to a tab caption. Only font and color changes
  ''' trigger the repaint; a new icon alone does not invalidate the parent.
  ''' </summary>
  Private Sub SetTabPageStyle(ByVal sender As clTabPage, ByVal ico As System.Drawing.Icon, ByVal font As System.Drawing.Font, ByVal forecolor As System.Drawing.Color)
    Dim taskFont As Boolean = False
    taskFont = FontCompare(sender.FontVkladka, font)

    If sender.FontVkladkaForeColor <> forecolor Then
      taskFont = True
    End If
    sender.IconVkladka = ico
    sender.FontVkladka = font
    sender.FontVkladkaForeColor = forecolor

    If taskFont = True Then
      sender.Parent.Invalidate()
    End If
  End Sub
  ''' <summary>
  ''' Loads every settings control from the device. When PanelEnable is True, the enabled state of
  ''' the mode panels is left untouched. The whole body is inside Try, so the first exception stops
  ''' filling and leaves the remaining controls with their old values. For example, a numeric value
  ''' outside a control's Minimum..Maximum throws and ends up at the message box.
  ''' </summary>
  Public Sub FillUI(Optional ByVal PanelEnable As Boolean = False)

    Try
      Dim Str As String
      ' Array.IndexOf returns -1 when the mode is missing, so "-1 <" means the device supports the
      ' mode and its pages should be shown.
      If -1 < Array.IndexOf(device.DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.ДУТ) Then
        SetPageExistAndEnable(tpMain)
        SetPageExistAndEnable(tpCalibrovka)
      Else
        SetPageNotExist(tpMain)
        SetPageNotExist(tpCalibrovka)
      End If
      If -1 < Array.IndexOf(device.DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Тарировка) Then
        SetPageExistAndEnable(tpTarirovka)
      Else
        SetPageNotExist(tpTarirovka)
      End If

      If -1 < Array.IndexOf(device.DeviceProgram.GetMainRegims, clDeviceInfo.eRegimMain.Сумматор) Then
        SetPageExistAndEnable(tpSummator)
      Else
        SetPageNotExist(tpSummator)
      End If

      If -1 < Array.IndexOf(device.DeviceProgram.GetDopRegims, clDeviceInfo.eRegimDop.Регистратор) Then
        SetPageExistAndEnable(tpRegistrator)
      Else
        SetPageNotExist(tpRegistrator)
      End If


      ' Setting a NumericUpDown's Value to a different number raises ValueChanged. The handlers
      ' below then write each loaded value straight back into DeviceProgram while the form is
      ' filled.
      With device.DeviceProgram

        ID_lbl_.Text = .ID_ZAVOD
        ADRESS_NUD.Value = .ADRESS()
        ADRESSRADIO_NUD.Value = .ADRESSRADIO

        SENSORLEN_nud.Value = .SENSORLEN

        SENSORLEN_ZAVOD_lbl.Text = .SENSORLEN_ZAVOD

        ' This assignment already runs SENSORCOUNT_Click when the value changes. The Select below
        ' repeats the enabling so it also applies when the value is unchanged.
        SENSORCOUNT_nud.Value = .SENSORCOUNT()
        TIZM_nud.Value = .TIZM

        ' Any nonzero value checks the box; only 0 clears it.
        If .WIRE1REZISTOR = 0 Then
          WIRE1_REZISTOR_chk.Checked = False
        Else

          WIRE1_REZISTOR_chk.Checked = True
        End If

        If .R_PULL_UP = 0 Then
          R_PULL_UP_CH.Checked = False
        Else
          R_PULL_UP_CH.Checked = True
        End If

        ' Enables only as many output-address fields as there are sensors. For example, 2 enables
        ' OUT1 and OUT2 and disables OUT3; any value outside 0..3 disables all three.
        Select Case device.DeviceProgram.SENSORCOUNT

          Case 0

            ADRESS_OUT1_nud.Enabled = False
            ADRESS_OUT2_nud.Enabled = False
            ADRESS_OUT3_nud.Enabled = False

          Case 1

            ADRESS_OUT1_nud.Enabled = True
            ADRESS_OUT2_nud.Enabled = False
            ADRESS_OUT3_nud.Enabled = False

          Case 2

            ADRESS_OUT1_nud.Enabled = True
            ADRESS_OUT2_nud.Enabled = True
            ADRESS_OUT3_nud.Enabled = False

          Case 3

            ADRESS_OUT1_nud.Enabled = True
            ADRESS_OUT2_nud.Enabled = True
            ADRESS_OUT3_nud.Enabled = True

          Case Else
            ADRESS_OUT1_nud.Enabled = False
            ADRESS_OUT2_nud.Enabled = False
            ADRESS_OUT3_nud.Enabled = False
        End Select

        ' All three addresses are loaded even when their fields are disabled.
        ADRESS_OUT1_nud.Value = .ADRESS_OUT_DEVICE(0)
        ADRESS_OUT2_nud.Value = .ADRESS_OUT_DEVICE(1)
        ADRESS_OUT3_nud.Value = .ADRESS_OUT_DEVICE(2)

        ' The RS232 enum value selects the radio button named RS485. Radio selects nothing, and
        ' any other value leaves the radio buttons as they were.
        Select Case .OUTINTERFACE
          Case clDeviceInfo.eOutInterface.RS232
            INTERFACE_RS485_rb.Checked = True
          Case clDeviceInfo.eOutInterface.Radio
          Case clDeviceInfo.eOutInterface.OUT_1WIRE
            INTERFACE_1WIRE_rb.Checked = True
        End Select

        ' The value -1 leaves the control showing its previous value.
        If .KOEFTRACK = -1 Then
        Else
          KOEFTRACK_nud.Value = .KOEFTRACK
        End If

        ' The recorder checkbox follows the device's extra modes; the "none" mode below turns it off.
        REGISTRATOR_CHK.Enabled = IIf(-1 < Array.IndexOf(.GetDopRegims, clDeviceInfo.eRegimDop.Регистратор), True, False)
        ' Summator activates both the calibration-table and summator tabs. Tarirovka activates
        ' only the calibration-table tab. Any other mode is treated as "none" and disables the
        ' recorder checkbox.
        Select Case .REGIMMAIN
          Case clDeviceInfo.eRegimMain.Сумматор
            SUMMATOR_RB.Checked = True
            lblRPInfo.Text = txtSummator
            SetFonStyleEnable(tpTarirovka)
            SetFonStyleEnable(tpSummator)
          Case clDeviceInfo.eRegimMain.Тарировка
            TARIROVKA_RB.Checked = True
            lblRPInfo.Text = txtTarirovka
            SetFonStyleEnable(tpTarirovka)
            SetFonStyleDisable(tpSummator)
          Case Else
            NONE_RB.Checked = True
            REGISTRATOR_CHK.Enabled = False
            If PanelEnable = False Then
              PANEL_REGISTRATOR.Enabled = False
              PANEL_SUMMATOR.Enabled = False
              PANEL_TARIROVKA.Enabled = False
              SetFonStyleDisable(tpTarirovka)
              SetFonStyleDisable(tpSummator)
              SetFonStyleDisable(tpRegistrator)
            End If
            lblRPInfo.Text = txtNone
        End Select

        ' Only these two values change the checkbox; any other REGIMDOP leaves it as it was.
        Select Case .REGIMDOP
          Case clDeviceInfo.eRegimDop.Регистратор
            REGISTRATOR_CHK.Checked = True
          Case clDeviceInfo.eRegimDop.Отключен
            REGISTRATOR_CHK.Checked = False
        End Select

        ' The calibration-table panel is used in both summator and calibration-table modes. The
        ' recorder panel needs its checkbox to be both checked and enabled.
        If PanelEnable = False Then
          If TARIROVKA_RB.Checked = True Or SUMMATOR_RB.Checked = True Then
            PANEL_TARIROVKA.Enabled = True
          Else
            PANEL_TARIROVKA.Enabled = False
          End If

          PANEL_SUMMATOR.Enabled = SUMMATOR_RB.Checked
          PANEL_REGISTRATOR.Enabled = (REGISTRATOR_CHK.Checked = True) And (REGISTRATOR_CHK.Enabled = True)

        End If

        ' Here the recorder tab is only ever grayed. Its caption is not reset to the active style
        ' when the panel is enabled.
        If PANEL_REGISTRATOR.Enabled = True Then

        Else
          SetFonStyleDisable(tpRegistrator)
        End If


        DELTAT_nud.Value = .DELTAT
      End With

      ' The RS485-named radio is usable only when the device lists the RS232 function.
      INTERFACE_RS485_rb.Enabled = IIf(-1 < Array.IndexOf(device.DeviceProgram.GetFunction, clDeviceInfo.eFunction.RS232), True, False)

      ' 1023 selects the first item and any other value selects the second. If the index changes,
      ' DIAPPAZON_cmb_SelectedIndexChanged writes the item text back, so that text must parse as
      ' an integer.
      If 1023 = device.DeviceProgram.DIAPPAZON_OUT_DATA Then
        DIAPPAZON_cmb.SelectedIndex = 0
      Else
        DIAPPAZON_cmb.SelectedIndex = 1
      End If


      'CENTRONIX
      Select Case device.DeviceProgram.CENTRONIX_MD()
        ' Decodes the MD code into two controls. 0 clears 1-wire only; 1 clears 1-wire and checks
        ' MD_RB; 2 clears both; 3 checks 1-wire and clears MD_RB; 4 checks both. Codes outside
        ' 0..4 change nothing.
        Case 0
          MD_1WIRE_CHK.Checked = False

        Case 1
          MD_1WIRE_CHK.Checked = False
          MD_RB.Checked = True
        Case 2
          MD_1WIRE_CHK.Checked = False
          MD_RB.Checked = False

        Case 3
          MD_1WIRE_CHK.Checked = True
          MD_RB.Checked = False
        Case 4
          MD_1WIRE_CHK.Checked = True
          MD_RB.Checked = True
      End Select

      ' With code 0, the protocol is switched off and the interval group disabled, unless the MD
      ' code is 1 or 4, the two codes that check MD_RB.
      Select Case device.DeviceProgram.CENTRONIX_OM()

        Case 0
          OM_RB_bin.Checked = False
          If device.DeviceProgram.CENTRONIX_MD() <> 1 And device.DeviceProgram.CENTRONIX_MD() <> 4 Then
            OFF_PROTOKOL_RB.Checked = True
            INTERVAL_THREAD_GB.Enabled = False
          End If


        Case 1
          OM_RB_bin.Checked = True
        Case 2
          OM_RB_asc.Checked = True
      End Select

      MD_INTERVAL_NUD.Value = device.DeviceProgram.CENTRONIX_MD_INTERVAL()
      OM_INTERVAL_NUD.Value = device.DeviceProgram.CENTRONIX_OM_INTERVAL()
      ' Setting Checked in code does not raise Click, so the 1-wire checkbox's click handler is
      ' run directly with Nothing for both arguments. This applies its effects to the loaded
      ' state.
      MD_1WIRE_CHK_Click(Nothing, Nothing)

      ' The frequency limits and analog range come from DeviceDevice, not DeviceProgram.
      F_LOW_NUD.Value = device.DeviceDevice.F_OUT_MIN()

      F_HIGH_NUD.Value = device.DeviceDevice.F_OUT_MAX()

      ' Only 0 and 1 select a range radio; other values leave both as they were.
      If 0 = device.DeviceDevice.ANALOG_DIAPAZON Then
        ANALOG_DIAPAZON1_RB.Checked = True
      End If

      If 1 = device.DeviceDevice.ANALOG_DIAPAZON Then
        ANALOG_DIAPAZON2_RB.Checked = True
      End If

      'Версия >= 3
      If device.GetProtocolVersion > 2 Then
        ' A Boolean set to Nothing starts as False. It becomes True if the device has either the
        ' RS232 or the radio-transceiver function.
        Dim taskCom As Boolean = Nothing
        taskCom = IIf(-1 < Array.IndexOf(device.DeviceProgram.GetFunction, clDeviceInfo.eFunction.RS232), True, False) Or _
                IIf(-1 < Array.IndexOf(device.DeviceProgram.GetFunction, clDeviceInfo.eFunction.Радиотрансивер), True, False)
        If taskCom = True Then
          ' The baud-rate and parity codes index the abaudrates and aparity arrays, giving text
          ' such as "<baud>,<parity>,8,1". A code outside an array's bounds throws and is caught
          ' below.
          RS232_Param_lbl.Text = String.Format("{0},{1},8,1", abaudrates(device.DeviceDevice.RS232_BAUDRATE), aparity(device.DeviceDevice.RS232_PARITY))
        End If
      End If
      'Версия >= 9
      Str = "???"
      ' The board label is read only for protocol versions above 8; otherwise the "???" set above
      ' is shown.
      If device.GetProtocolVersion > 8 Then

        ' Maps board codes 5..13 to short labels; any other code shows "???".
        Select Case device.DeviceDevice.V_PCB
          Case 5
            Str = "[v5]"
          Case 6
            Str = "[v6]"
          Case 7
            Str = "[Aw3]"
          Case 8
            Str = "[v8]"
          Case 9
            Str = "[v8a]"
          Case 10
            Str = "[v9m]"
          Case 11
            Str = "[v9a]"
          Case 12
            Str = "[v11L]"
          Case 13
            Str = "[v12L]"
          Case Else
            Str = "???"
        End Select

      End If

      If device.DeviceProgram.TERMOCOUPLE() = 0 Then
        chTermoCouple.Checked = False
      Else
        chTermoCouple.Checked = True
      End If

      tsPCB.Text = Str

      ' The caption and litres row depend on DeviceDevice.REGIMMAIN, not on the DeviceProgram mode
      ' used above. ДУТ or Отключен shows fuel level only and hides the litres row; the other two
      ' modes show volume or total volume in both units.
      If (device.DeviceDevice.REGIMMAIN() = clDeviceInfo.eRegimMain.ДУТ) Or (device.DeviceDevice.REGIMMAIN() = clDeviceInfo.eRegimMain.Отключен) Then
        NameSumCap_ue.Text = "Уровень топлива, у.е."
        NameSymCap_l.Visible = False
        lblSymCap_l.Visible = False
      ElseIf device.DeviceDevice.REGIMMAIN() = clDeviceInfo.eRegimMain.Тарировка Then
        NameSumCap_ue.Text = "Объем , у.е."
        NameSymCap_l.Text = "Объем , л"
        NameSymCap_l.Visible = True
        lblSymCap_l.Visible = True
      Else
        NameSumCap_ue.Text = "Суммарный объем , у.е."
        NameSymCap_l.Text = "Суммарный объем , л"
        NameSymCap_l.Visible = True
        lblSymCap_l.Visible = True
      End If

    Catch ex As Exception
      ' Any failure while filling ends up here, and the message warns that some parameters may not
      ' have been updated.
      MessageBox.Show("ВНИМАНИЕ!!!" & vbNewLine & "Введены некоректные данные! Возможно не все параметры изменены!", "Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try

  End Sub

#End Region

#Region "EventHandlers"

  ''' <summary>
  ''' As with the other command buttons, the panel is hidden before the command starts.
  ''' </summary>
  Private Sub btnClearEE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearEE.Click
    VisiblePanel(False)
    device.RUN(clDevice.eCMD.ClearEE, Nothing)
  End Sub

  ''' <summary>
  ''' Each tick rewrites the button caption with the current date and time.
  ''' </summary>
  Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
    btnSetTime.Text = "Установка текущего времени                   " & Now.ToShortDateString & " " & Now.ToLongTimeString

  End Sub

  Private Sub device_EventRequestToConnect() Handles device.EventRequestToConnect
    lblPort.Text = ""
    lblDevice.Text = "Поиск...."
    VisiblePanel(False)
  End Sub

  ''' <summary>
  ''' Tag is a small state number: 1 green, 2 red, 3 alternate. Successive successes alternate green
  ''' (Tag 1) and gray (Tag 3), so the indicator blinks. A failure after 1 or 3 turns it red (Tag
  ''' 2), and a second failure in a row shows green with Tag 3. A Tag of Nothing counts as 0, so a
  ''' first success shows gray.
  ''' </summary>
  Private Sub device_EventSendRec_Finish(ByVal value As Boolean) Handles device.EventSendRec_Finish
    If value Then
      If CInt(lblInd.Tag) = 2 Or lblInd.Tag = 3 Then
        lblInd.Image = My.Resources.green1
        lblInd.Tag = 1
      Else
        lblInd.Image = My.Resources.gray1
        lblInd.Tag = 3
      End If

    Else
      If CInt(lblInd.Tag) = 1 Or lblInd.Tag = 3 Then
        lblInd.Image = My.Resources.red1
        lblInd.Tag = 2
      Else
        lblInd.Image = My.Resources.green1
        lblInd.Tag = 3
      End If
    End If
  End Sub

  ''' <summary>
  ''' A True value only enables Apply and Save; False never disables them.
  ''' </summary>
  Private Sub device_ValueChanged(ByVal val As Boolean) Handles device.EventValueChanged
    If val Then
      btnApply.Enabled = True
      btnSave.Enabled = True
    End If
  End Sub

#Region "Click"

  Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
    VisiblePanel(False)
    ' Writes all settings held in DeviceProgram to the device.
    device.RUN(clDevice.eCMD.WriteAll, Nothing)
  End Sub

  Private Sub btnSetTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetTime.Click
    VisiblePanel(False)
    device.RUN(clDevice.eCMD.WriteDateTime, Nothing)
  End Sub

  Private Sub btnTrackKalibrovka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTrackKalibrovka.Click
    VisiblePanel(False)
    device.RUN(clDevice.eCMD.TrackKoef, Nothing)

  End Sub
#End Region


#End Region


  Private Sub btnReadData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadData.Click
    VisiblePanel(False)
    ' -1 is passed as a Long argument; the database variant passes the chosen record's Tag
    ' instead.
    device.RUN(clDevice.eCMD.ReadEEtoFile, CLng(-1))
  End Sub

  Private Sub btnReadDataToBaza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadDataToBaza.Click
    ' The dialog's combo Tag supplies the argument for the read command, and nothing runs unless
    ' the user confirms with OK.
    Dim fOptSave As New frmOptionSave(rw)
    If fOptSave.ShowDialog() = Windows.Forms.DialogResult.OK Then
      VisiblePanel(False)
      device.RUN(clDevice.eCMD.ReadEEtoFile, CLng(fOptSave.cmbGosNum.Tag))
    End If
    ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
    fOptSave.Dispose()
    fOptSave = Nothing
  End Sub

  Private Sub WIRE1_REZISTOR_chk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WIRE1_REZISTOR_chk.Click
    If WIRE1_REZISTOR_chk.Checked Then
      ' The checkbox is stored as 1 or 0, matching FillUI, where any nonzero value checks it.
      device.DeviceProgram.WIRE1REZISTOR(True) = 1
    Else
      device.DeviceProgram.WIRE1REZISTOR(True) = 0
    End If
  End Sub

  ''' <summary>
  ''' The "none" option stores the ДУТ main mode and disables the recorder checkbox and all three
  ''' mode panels, graying their tab captions.
  ''' </summary>
  Private Sub NONE_RB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NONE_RB.Click
    Dim Obj As RadioButton = sender
    If Obj.Checked = True Then
      device.DeviceProgram.REGIMMAIN(True) = clDeviceInfo.eRegimMain.ДУТ
      REGISTRATOR_CHK.Enabled = False
      PANEL_REGISTRATOR.Enabled = False
      PANEL_TARIROVKA.Enabled = False
      PANEL_SUMMATOR.Enabled = False
      lblRPInfo.Text = txtNone
      SetFonStyleDisable(tpTarirovka)
      SetFonStyleDisable(tpSummator)
      SetFonStyleDisable(tpRegistrator)
    End If
  End Sub


  Private Sub INTERFACE_RS485_rb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles INTERFACE_RS485_rb.Click
    ' The radio named RS485 stores the RS232 interface value, which is the same mapping FillUI
    ' reads back.
    device.DeviceProgram.OUTINTERFACE(True) = clDeviceInfo.eOutInterface.RS232

  End Sub

  ''' <summary>
  ''' Has no Handles clause, so it runs only if attached with AddHandler.
  ''' </summary>
  Private Sub INTERFACE_RADIO_rb_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    device.DeviceProgram.OUTINTERFACE(True) = clDeviceInfo.eOutInterface.Radio

  End Sub

  Private Sub INTERFACE_1WIRE_rb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles INTERFACE_1WIRE_rb.Click
    device.DeviceProgram.OUTINTERFACE(True) = clDeviceInfo.eOutInterface.OUT_1WIRE
  End Sub

  ''' <summary>
  ''' The null check skips ValueChanged events raised before device is assigned. Index 0..2 selects
  ''' the output-address slot.
  ''' </summary>
  Private Sub ADRESS_OUT1_nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADRESS_OUT1_nud.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.ADRESS_OUT_DEVICE(0, True) = Convert.ToInt32(ADRESS_OUT1_nud.Value)
    End If
  End Sub

  Private Sub ADRESS_OUT2_nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADRESS_OUT2_nud.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.ADRESS_OUT_DEVICE(1, True) = Convert.ToInt32(ADRESS_OUT2_nud.Value)
    End If
  End Sub

  Private Sub ADRESS_OUT3_nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ADRESS_OUT3_nud.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.ADRESS_OUT_DEVICE(2, True) = Convert.ToInt32(ADRESS_OUT3_nud.Value)
    End If
  End Sub

  Private Sub SUMMATOR_RB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SUMMATOR_RB.Click
    Dim Obj As RadioButton = sender
    If Obj.Checked = True Then
      ' Summator mode enables both the summator and calibration-table panels. The recorder panel
      ' follows only the checkbox's Checked state here, while FillUI also requires it to be
      ' enabled.
      device.DeviceProgram.REGIMMAIN(True) = clDeviceInfo.eRegimMain.Сумматор
      PANEL_SUMMATOR.Enabled = True
      PANEL_TARIROVKA.Enabled = True
      REGISTRATOR_CHK.Enabled = IIf(-1 < Array.IndexOf(device.DeviceProgram.GetDopRegims, clDeviceInfo.eRegimDop.Регистратор), True, False)
      PANEL_REGISTRATOR.Enabled = REGISTRATOR_CHK.Checked
      lblRPInfo.Text = txtSummator
      If PANEL_REGISTRATOR.Enabled = True Then
        SetFonStyleEnable(tpRegistrator)
      Else
        SetFonStyleDisable(tpRegistrator)
      End If
      SetFonStyleEnable(tpTarirovka)
      SetFonStyleEnable(tpSummator)
    End If
  End Sub

  ''' <summary>
  ''' The tab captions are restyled before the mode is stored, and the summator panel is disabled
  ''' because that mode is now off.
  ''' </summary>
  Private Sub TARIROVKA_RB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TARIROVKA_RB.Click
    Dim Obj As RadioButton = sender
    If Obj.Checked = True Then
      SetFonStyleEnable(tpTarirovka)
      SetFonStyleDisable(tpSummator)
      device.DeviceProgram.REGIMMAIN(True) = clDeviceInfo.eRegimMain.Тарировка
      PANEL_TARIROVKA.Enabled = True
      PANEL_SUMMATOR.Enabled = False
      REGISTRATOR_CHK.Enabled = IIf(-1 < Array.IndexOf(device.DeviceProgram.GetDopRegims, clDeviceInfo.eRegimDop.Регистратор), True, False)
      PANEL_REGISTRATOR.Enabled = REGISTRATOR_CHK.Checked
      lblRPInfo.Text = txtTarirovka
      If PANEL_REGISTRATOR.Enabled = True Then
        SetFonStyleEnable(tpRegistrator)
      Else
        SetFonStyleDisable(tpRegistrator)
      End If
    End If
  End Sub

  Private Sub REGISTRATOR_CHK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles REGISTRATOR_CHK.Click
    If REGISTRATOR_CHK.Checked Then
      device.DeviceProgram.REGIMDOP(True) = clDeviceInfo.eRegimDop.Регистратор
      ' The info text changes only when the recorder is switched on; unchecking leaves the
      ' previous text.
      lblRPInfo.Text = txtRegistrator
    Else
      device.DeviceProgram.REGIMDOP(True) = clDeviceInfo.eRegimDop.Отключен
    End If
    PANEL_REGISTRATOR.Enabled = REGISTRATOR_CHK.Checked
    If PANEL_REGISTRATOR.Enabled = True Then
      SetFonStyleEnable(tpRegistrator)
    Else
      SetFonStyleDisable(tpRegistrator)
    End If
  End Sub

  Private Sub DIAPPAZON_cmb_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DIAPPAZON_cmb.SelectedIndexChanged
    If Not device Is Nothing Then
      ' The selected item's text is stored as the range. For example, the item "1023" is the value
      ' FillUI maps back to index 0.
      device.DeviceProgram.DIAPPAZON_OUT_DATA(True) = CInt(DIAPPAZON_cmb.Text)
    End If
  End Sub

  ''' <summary>
  ''' Unlike the neighboring handlers, this setter is indexed with False.
  ''' </summary>
  Private Sub ADRESS_NUD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ADRESS_NUD.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.ADRESS(False) = Convert.ToInt32(ADRESS_NUD.Value)
    End If
  End Sub


  Private Sub ADRESSRADIO_NUD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ADRESSRADIO_NUD.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.ADRESSRADIO(True) = Convert.ToInt32(ADRESSRADIO_NUD.Value)
    End If
  End Sub

  Private Sub SENSORCOUNT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SENSORCOUNT_nud.ValueChanged


    If Not device Is Nothing Then
      ' The count is written first and then read back, so the address fields are enabled according
      ' to the stored value rather than the raw control value.
      device.DeviceProgram.SENSORCOUNT(True) = Convert.ToInt32(SENSORCOUNT_nud.Value)
      Select Case device.DeviceProgram.SENSORCOUNT

        Case 0

          ADRESS_OUT1_nud.Enabled = False
          ADRESS_OUT2_nud.Enabled = False
          ADRESS_OUT3_nud.Enabled = False

        Case 1

          ADRESS_OUT1_nud.Enabled = True
          ADRESS_OUT2_nud.Enabled = False
          ADRESS_OUT3_nud.Enabled = False

        Case 2

          ADRESS_OUT1_nud.Enabled = True
          ADRESS_OUT2_nud.Enabled = True
          ADRESS_OUT3_nud.Enabled = False

        Case 3

          ADRESS_OUT1_nud.Enabled = True
          ADRESS_OUT2_nud.Enabled = True
          ADRESS_OUT3_nud.Enabled = True

        Case Else
          ADRESS_OUT1_nud.Enabled = False
          ADRESS_OUT2_nud.Enabled = False
          ADRESS_OUT3_nud.Enabled = False
      End Select
    End If
  End Sub

  Private Sub DELTAT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DELTAT_nud.ValueChanged
    If Not device Is Nothing Then
      device.DeviceProgram.DELTAT(True) = Convert.ToInt32(DELTAT_nud.Value)
    End If
  End Sub


  Private Sub TIZM_nud_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TIZM_nud.ValueChanged

    If Not device Is Nothing Then
      device.DeviceProgram.TIZM(True) = Convert.ToInt32(TIZM_nud.Value)
    End If

  End Sub


  Private Sub KOEFTRACK_nud_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles KOEFTRACK_nud.ValueChanged
    If Not device Is Nothing Then
      ' Unlike the integer fields, the tracking coefficient is stored as a Double.
      device.DeviceProgram.KOEFTRACK(True) = Convert.ToDouble(KOEFTRACK_nud.Value)
    End If
  End Sub

  Private Sub RB1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB1.Click


    ' Only step 2 shows the length-calibration explanation; every other step leaves the info label
    ' unchanged.
    Select Case calibrovka_step

      Case 0
      Case 1

      Case 2

        lblInfoCalibrovka.Text = "" & vbNewLine & _
"     Калибровка по длине может производиться в случае если нет возможности полного погружения измерительной трубки датчика в измеряемую жидкость. Калибровка проводиться по одной точке – пустой бак. Вторая точка, соответствующая полному баку, ориентировочно вычисляется микроконтроллером устройства исходя из того, что измеряемой жидкостью, будет являться бензин или дизельное топливо. " & vbNewLine & _
        "     Например, если при настройке установлен диапазон от 0 до 4095, то при калибровке по длине для бензина или дизельного топлива, получиться диапазон от 0 до 3600 (ориентировочно) для датчиков с цифровым интерфейсом, а для датчиков с частотным выходом диапазон частот от 500 до 1350Гц. Для других нефтепродуктов, диапазон выходных данных может оказаться другим." & vbNewLine & _
        "     Для получения полного диапазона выходных данных (от 0 до 4095) для любых нефтепродуктов, используйте калибровку по двум точкам"
      Case 4

      Case 5

      Case 8
      Case 10
      Case 11

    End Select
  End Sub

  Private Sub RB2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB2.Click
    ' Only step 2 shows the two-point explanation; other steps do nothing.
    Select Case calibrovka_step

      Case 0
      Case 1

      Case 2


        lblInfoCalibrovka.Text = "" & vbNewLine & _
        "     Калибровка по двум точкам является более точной по сравнению с калибровкой по длине и позволяет получить максимальный диапазон выходных данных для измерения уровня любых нефтепродуктов. Например, если при настройке установлен диапазон от 0 до 4095, то при калибровке по двум точкам для любых видов топлива, получиться диапазон от 0 до 4095 для датчиков с цифровым интерфейсом, а для датчиков с частотным выходом диапазон частот – от 500 до 1500 Гц."

      Case 4

      Case 5

      Case 8
      Case 10
      Case 11

    End Select
  End Sub

  ''' <summary>
  ''' Builds a command code and payload for the requested calibration action, hands them to
  ''' device.SetCommand and starts the Simple command. It resets the ByRef argument to none and
  ''' always returns an empty string. For none, code 0 with the one-byte payload {0} is still sent.
  ''' </summary>
  Private Function GetCmdCalibrovka(ByRef cmd As eCmd_kalibrovka) As String
    Dim result As String = ""
    Dim cmdCode As Byte = 0
    Dim data() As Byte = {0}

    Select Case cmd
      Case eCmd_kalibrovka.none

      Case eCmd_kalibrovka.set_l
        ' The length is stored, shown in the numeric field and then sent as two bytes from
        ' BitConverter. Values above 32767 make Convert.ToInt16 throw, and nothing here catches
        ' it.
        device.DeviceProgram.SENSORLEN(False) = Convert.ToInt32(nud1.Value)
        SENSORLEN_nud.Value = device.DeviceProgram.SENSORLEN(True).ToString()
        cmdCode = 15
        data = BitConverter.GetBytes(Convert.ToInt16(device.DeviceProgram.SENSORLEN(True)))

      Case eCmd_kalibrovka.cur_tmin
        cmdCode = 5
        data = New Byte(0) {}
        data(0) = 0
        If chk1.Checked Then
          data(0) = 1
        End If

      Case eCmd_kalibrovka.cur_tmax
        cmdCode = 7
        data = New Byte(0) {}
        data(0) = 0

      Case eCmd_kalibrovka.set_tmin
        cmdCode = 9
        data = New Byte(4) {}
        data(0) = 0
        If chk1.Checked Then
          data(0) = 1
        End If
        ' The payload is five bytes: a flag byte and then the 32-bit value. For example, with chk1
        ' checked and nud1 at 100 it is {1,100,0,0,0} on a little-endian machine.
        Array.Copy(BitConverter.GetBytes(Convert.ToInt32(nud1.Value)), 0, data, 1, 4)

      Case eCmd_kalibrovka.set_tmax
        cmdCode = 11
        data = BitConverter.GetBytes(Convert.ToInt32(nud1.Value))

    End Select

    ' The reset happens before sending, so the caller's variable is already none when the command
    ' starts.
    cmd = eCmd_kalibrovka.none
    device.SetCommand(cmdCode, data)
    VisiblePanel(False)
    device.RUN(clDevice.eCMD.Simple, Nothing)
    Return result
  End Function

#End Region

End Class
