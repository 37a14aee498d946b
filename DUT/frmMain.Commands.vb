' Handles the main form's commands: saving and loading the four TARIROVKA calibration tables as
' one text file, opening an Excel report template, and turning checkbox, radio-button and
' numeric-box edits into device.DeviceProgram settings. The settings handlers only write into
' device.DeviceProgram. Commands that talk to the device go through device.RUN with an eCMD value,
' and each such call here comes right after VisiblePanel(False). Several handlers first check
' device.ThreadValuesStatus, and either refuse to act or offer to stop the data stream. The file
' written by tsSaveDataTable_Click and parsed by tsOpenDataTable_Click has sections [1] to [4];
' each may start with a sliv line and holds tab-separated ID, Freq and Bulk rows made by
' ConvertToString and read back by ConvertToTable.
Imports System.IO
Imports System.IO.Ports
Imports ZedGraph
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub tsSaveDataTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSaveDataTable.Click
        Me.Focus()
        ' The dialog opens in the folder last used for a save or a successful load, which both
        ' handlers keep in rw.GCF_PATH.
        SaveFileDialog2.InitialDirectory = rw.GCF_PATH
        ' Colons from the time are not valid in Windows file names, and slashes of a short date
        ' would name folders. Dots would be taken as an extension separator.
        Dim S As String = Now.ToShortDateString & "_" & Now.ToLongTimeString
        S = S.Replace(".", "-")
        S = S.Replace(":", "-")
        S = S.Replace("/", "-")
        SaveFileDialog2.FileName = S
        If SaveFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim T As String
            ' Each section is "[n]", a line break, then "sliv" on its own line when rb_zalivki is
            ' not checked, then the rows. For example, sensor 2 with rb_sliv checked could give
            ' "[2]\r\nsliv\r\n1\t250\t10\r\n". tsOpenDataTable_Click depends on this exact layout.
            If TARIROVKA0.rb_zalivki.Checked Then
                T = "[1]" & vbCrLf & ConvertToString(TARIROVKA0.Val)
            Else
                T = "[1]" & vbCrLf & "sliv" & vbCrLf & ConvertToString(TARIROVKA0.Val)
            End If

            If TARIROVKA1.rb_zalivki.Checked Then
                T += "[2]" & vbCrLf & ConvertToString(TARIROVKA1.Val)
            Else
                T += "[2]" & vbCrLf & "sliv" & vbCrLf & ConvertToString(TARIROVKA1.Val)
            End If

            If TARIROVKA2.rb_zalivki.Checked Then
                T += "[3]" & vbCrLf & ConvertToString(TARIROVKA2.Val)
            Else
                T += "[3]" & vbCrLf & "sliv" & vbCrLf & ConvertToString(TARIROVKA2.Val)
            End If

            If TARIROVKA3.rb_zalivki.Checked Then
                T += "[4]" & vbCrLf & ConvertToString(TARIROVKA3.Val)
            Else
                T += "[4]" & vbCrLf & "sliv" & vbCrLf & ConvertToString(TARIROVKA3.Val)
            End If
            Try
                ' FileMode.Create replaces an existing file of the same name completely instead of
                ' appending to it.
                Dim FS As New FileStream(SaveFileDialog2.FileName, FileMode.Create)
                Dim SW As New StreamWriter(FS)
                SW.Write(T)
                SW.Close()
            Catch tE As Exception
                MessageBox.Show(tE.Message, "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            ' This keeps the folder up to and including the last backslash. It runs after the Try
            ' block, so the folder is remembered even when the write failed.
            rw.GCF_PATH = SaveFileDialog2.FileName.Substring(0, SaveFileDialog2.FileName.LastIndexOf("\") + 1)
        End If
    End Sub
#Region "Разбор проекта тарирования из файла в таблицу и наоборот"
    ''' <summary>
    ''' Builds a new table from text in which each line is "ID&lt;tab&gt;Freq&lt;tab&gt;Bulk". A
    ''' line that does not split into exactly three tab fields is skipped, such as a blank line or
    ''' the rest of a header line. CInt and CDbl parse with the current culture, which matches the
    ''' ToString calls in ConvertToString.
    ''' </summary>
    Public Function ConvertToTable(ByVal val As String) As Tarirovka.DataSet1.tblDataDataTable
        Dim A As New Tarirovka.DataSet1.tblDataDataTable
        Try
            Dim tmp As String() = val.Split(vbNewLine)
            For Each Line As String In tmp
                Dim Tmp1 As String() = Line.Split(vbTab)
                If Tmp1.Length = 3 Then
                    Dim TableRow As Tarirovka.DataSet1.tblDataRow = A.NewtblDataRow
                    TableRow.ID = CInt(Tmp1(0))
                    TableRow.Freq = CDbl(Tmp1(1))
                    TableRow.Bulk = CDbl(Tmp1(2))
                    A.AddtblDataRow(TableRow)
                    ' Debug.Print only writes output in debug builds.
                    Debug.Print("{0} {1} {2}", TableRow.ID, TableRow.Freq, TableRow.Bulk)
                End If
            Next
        Catch ex As Exception
            ' A value that does not convert fails the whole table, so the caller reports the file.
            Throw
        End Try
        Return A
    End Function
    ''' <summary>
    ''' Writes one line per row in table order as ID, tab, Freq, tab, Bulk, then a line break. An
    ''' empty table gives an empty string, so its section in the saved file has no rows after the
    ''' header.
    ''' </summary>
    Public Function ConvertToString(ByVal val As Tarirovka.DataSet1.tblDataDataTable) As String
        Dim Str As String = ""
        For Each row As Tarirovka.DataSet1.tblDataRow In val.Rows
            With row
                Str += .ID.ToString & vbTab
                Str += .Freq.ToString & vbTab
                Str += .Bulk.ToString & vbNewLine
            End With
        Next
        Return Str
    End Function
#End Region

    Private Sub tsOpenDataTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsOpenDataTable.Click
        Me.Focus()
        OpenFileDialog2.InitialDirectory = rw.GCF_PATH
        ' Pos1 to Pos4 hold the offsets of the section tags "[1]" to "[4]". Each section's text
        ' runs from just after its tag, or after its "sliv" marker, up to the next tag. The last
        ' section runs to the end of the file.
        Dim Pos1, Pos4, Pos2, Pos3 As Integer
        If OpenFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim FS As New FileStream(OpenFileDialog2.FileName, FileMode.Open)
                Dim SR As New StreamReader(FS)
                Dim T As String = SR.ReadToEnd
                Dim S As String
                SR.Close()
                Pos1 = T.IndexOf("[1]")
                Pos2 = T.IndexOf("[2]")
                Pos3 = T.IndexOf("[3]")
                Pos4 = T.IndexOf("[4]")
                ' The file is rejected when any of the four tags is missing. Nothing has been
                ' changed on the TARIROVKA controls at that point.
                If Pos1 = -1 Then
                    MessageBox.Show("Нет данных для первого датчика!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                If Pos2 = -1 Then
                    MessageBox.Show("Нет данных для второго датчика!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                If Pos3 = -1 Then
                    MessageBox.Show("Нет данных для третьего датчика!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                If Pos4 = -1 Then
                    MessageBox.Show("Нет данных для четвертого датчика!", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If

                ' The "sliv" search is limited to the text between this tag and the next. A marker
                ' in a later section therefore does not switch this one. This assumes the tags
                ' appear in order; if they do not, the negative count throws, and the Catch
                ' reports the file as damaged.
                If T.IndexOf("sliv", Pos1, Pos2 - Pos1) = -1 Then
                    TARIROVKA0.rb_zalivki.Checked = True
                    TARIROVKA0.flag = 1
                    ' Skipping 3 characters drops the "[1]" tag. For "[1]\r\n1\t100\t0\r\n[2]...",
                    ' Pos1 is 0 and Pos2 is 14, so S is the 11 characters "\r\n1\t100\t0\r\n".
                    S = T.Substring(Pos1 + 3, Pos2 - (Pos1 + 3))
                    ' An empty section leaves the control's current table as it was. A section
                    ' whose values fail to convert throws to the Catch below, but sensors already
                    ' handled keep their newly loaded tables.
                    If S <> "" Then TARIROVKA0.Val = ConvertToTable(S)
                Else
                    TARIROVKA0.rb_sliv.Checked = True
                    TARIROVKA0.flag = 0
                    ' Pos1 is moved onto the marker, and the 4 characters of "sliv" are skipped to
                    ' reach the rows.
                    Pos1 = T.IndexOf("sliv", Pos1)
                    S = T.Substring(Pos1 + 4, Pos2 - (Pos1 + 4))
                    If S <> "" Then TARIROVKA0.Val = ConvertToTable(S)
                End If

                If T.IndexOf("sliv", Pos2, Pos3 - Pos2) = -1 Then
                    TARIROVKA1.rb_zalivki.Checked = True
                    TARIROVKA1.flag = 1
                    S = T.Substring(Pos2 + 3, Pos3 - (Pos2 + 3))
                    If S <> "" Then TARIROVKA1.Val = ConvertToTable(S)
                Else
                    TARIROVKA1.rb_sliv.Checked = True
                    TARIROVKA1.flag = 0
                    Pos2 = T.IndexOf("sliv", Pos2)
                    S = T.Substring(Pos2 + 4, Pos3 - (Pos2 + 4))
                    If S <> "" Then TARIROVKA1.Val = ConvertToTable(S)
                End If

                ' The same steps as for sensor 1 apply to each sensor: flag is 1 alongside
                ' rb_zalivki and 0 alongside rb_sliv.
                If T.IndexOf("sliv", Pos3, Pos4 - Pos3) = -1 Then
                    TARIROVKA2.rb_zalivki.Checked = True
                    TARIROVKA2.flag = 1
                    S = T.Substring(Pos3 + 3, Pos4 - (Pos3 + 3))
                    If S <> "" Then TARIROVKA2.Val = ConvertToTable(S)
                Else
                    TARIROVKA2.rb_sliv.Checked = True
                    TARIROVKA2.flag = 0
                    Pos3 = T.IndexOf("sliv", Pos3)
                    S = T.Substring(Pos3 + 4, Pos4 - (Pos3 + 4))
                    If S <> "" Then TARIROVKA2.Val = ConvertToTable(S)
                End If

                ' No next tag bounds the fourth section, so the marker search and the row text
                ' both run to the end of the file.
                If T.IndexOf("sliv", Pos4) = -1 Then
                    TARIROVKA3.rb_zalivki.Checked = True
                    TARIROVKA3.flag = 1
                    S = T.Substring(Pos4 + 3)
                    If S <> "" Then TARIROVKA3.Val = ConvertToTable(S)
                Else
                    TARIROVKA3.rb_sliv.Checked = True
                    TARIROVKA3.flag = 0
                    Pos4 = T.IndexOf("sliv", Pos4)
                    S = T.Substring(Pos4 + 4)
                    If S <> "" Then TARIROVKA3.Val = ConvertToTable(S)
                End If
                ' The folder is remembered only after all four sections have loaded without an
                ' exception.
                rw.GCF_PATH = OpenFileDialog2.FileName.Substring(0, OpenFileDialog2.FileName.LastIndexOf("\") + 1)
            Catch ex As Exception
                ' Every failure in this block lands here with the same message: opening or reading
                ' the file, tags out of order, or a value that does not convert.
                MessageBox.Show("Файл " & OpenFileDialog2.FileName & " возможно поврежден и не может быть открыт!", "ДУТ Кофигуратор", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub btnExcel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExcel.Click
        Dim FName As String = rw.BAZA_PATH
        ' The template is looked for in the folder that holds the file named by rw.BAZA_PATH.
        FName = FName.Substring(0, FName.LastIndexOf("\"))
        FName += "\ExcelTemplate1.xlt"
        If File.Exists(FName) Then
            objApp = New Microsoft.Office.Interop.Excel.Application
            ' Workbooks.Add with a template path creates a new unsaved workbook based on the
            ' template. UserControl then hands the visible Excel instance over to the user.
            objBook = objApp.Workbooks.Add(FName)
            objApp.Visible = True
            objApp.UserControl = True
            ' GetTotalMemory(True) forces a full garbage collection before returning.
            GC.GetTotalMemory(True)
            oExcel = Nothing
        Else
            MessageBox.Show("Файлы шаблонов отчетов не найдены!" & vbNewLine & "Возможно шаблоны отчетов не установенны!", "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub chkFindFF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFindFF.Click
        ' The setting stores the checkbox state as text, while the device gets the opposite value.
        rw.FIND_NOT_FF = chkFindFF.Checked.ToString
        device.SetFindFF = Not chkFindFF.Checked
    End Sub

    ''' <summary>
    ''' Each click flips btnHelp, and the new state switches every tooltip on or off together: the
    ''' form's own tooltip, item tooltips on both tool strips and the status strip, and the tooltip
    ''' of each of the four TARIROVKA controls.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHelp.Click
        ToolTip1.ShowAlways = True
        btnHelp.Checked = Not btnHelp.Checked
        ToolTip1.Active = btnHelp.Checked

        ToolStrip1.ShowItemToolTips = btnHelp.Checked
        ToolStrip2.ShowItemToolTips = btnHelp.Checked
        StatusStrip1.ShowItemToolTips = btnHelp.Checked

        TARIROVKA0.ToolTip1.ShowAlways = True
        TARIROVKA1.ToolTip1.ShowAlways = True
        TARIROVKA2.ToolTip1.ShowAlways = True
        TARIROVKA3.ToolTip1.ShowAlways = True

        TARIROVKA0.ToolTip1.Active = btnHelp.Checked
        TARIROVKA1.ToolTip1.Active = btnHelp.Checked
        TARIROVKA2.ToolTip1.Active = btnHelp.Checked
        TARIROVKA3.ToolTip1.Active = btnHelp.Checked
    End Sub


    ''' <summary>
    ''' One handler serves the four tabs. The question is asked at most once while firstRequest is
    ''' set, and only if the data stream is running then. firstRequest is cleared on the first entry
    ''' into any of these tabs, even when no question was asked.
    ''' </summary>
    Private Sub TabPage1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpMain.Enter, tpRegistrator.Enter, tpCalibrovka.Enter, tpSummator.Enter
        If device.ThreadValuesStatus And firstRequest Then
            Dim F As Form = Me
            ' When the data window has a live handle, the question is shown over that window so it
            ' is not hidden behind it.
            If frmDataThread IsNot Nothing Then
                If frmDataThread.IsHandleCreated Then
                    F = frmDataThread
                End If
            End If

            If MessageBox.Show(F, "ВНИМАНИЕ!!! Включен поток передачи данных!" & vbNewLine & "Отключить поток передачи?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Answering Yes has the same effect as pressing the stream button.
                btnStream_Click(btnStream, Nothing)
            End If
        End If
        firstRequest = False
    End Sub


    Private Sub btnADRESS_CHANGE_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnADRESS_CHANGE.Click
        Dim F As New Dialog1
        ' The dialog is seeded with the value read through ADRESS(True). The accepted value is
        ' stored through ADRESS(False) and then read back through ADRESS(True) to refresh
        ' ADRESS_NUD before SetNewAdress is sent.
        F.ADRESS.Value = device.DeviceProgram.ADRESS(True)
        F.ShowDialog()
        If F.DialogResult = Windows.Forms.DialogResult.OK Then
            device.DeviceProgram.ADRESS(False) = Convert.ToByte(F.ADRESS.Value)
            ADRESS_NUD.Value = device.DeviceProgram.ADRESS(True)
            VisiblePanel(False)
            device.RUN(Global.Device.clDevice.eCMD.SetNewAdress, Nothing)
        End If
        F.Dispose()
        F = Nothing
    End Sub

    ''' <summary>
    ''' The sensor list is rebuilt on every entry to the tab. The ДУТ mode gives a single entry. Any
    ''' other mode gives the leading sensor plus SENSORCOUNT extra ones, numbered from 1 and
    ''' labelled with ADRESS_OUT_DEVICE(index, True). For example, SENSORCOUNT 2 gives three
    ''' entries, ДУТ0 to ДУТ2.
    ''' </summary>
    Private Sub TabPage3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tpTarirovka.Enter
        tsDatchks.Items.Clear()
        Select Case device.DeviceProgram.REGIMMAIN(True)
            Case Global.Device.clDeviceInfo.eRegimMain.ДУТ
                tsDatchks.Items.Add("ДУТ0 (адрес " & device.DeviceProgram.ADRESS(True) & ")")
            Case Else
                tsDatchks.Items.Add("ДУТ0 ведущий (адрес " & device.DeviceProgram.ADRESS(True) & ")")
                If device.DeviceProgram.SENSORCOUNT(True) > 0 Then
                    For A As Integer = 0 To device.DeviceProgram.SENSORCOUNT(True) - 1
                        tsDatchks.Items.Add("ДУТ" + (A + 1).ToString + " дополнительный (адрес " & device.DeviceProgram.ADRESS_OUT_DEVICE(A, True) & ")")
                    Next
                End If
        End Select
        ' At least one entry is always added above, so index 0 is valid.
        tsDatchks.SelectedIndex = 0
    End Sub
#Region "Выбор протоколов"


    ''' <summary>
    ''' One handler serves every protocol control. The MD code is the sum of 3 for the 1-Wire
    ''' checkbox and 1 for MD_RB, so it can be 0, 1, 3 or 4; both checked gives 4. The OM code is 1
    ''' for binary, 2 for ASCII and 0 otherwise. Each interval box is enabled only when its code is
    ''' not 0.
    ''' </summary>
    Private Sub MD_1WIRE_CHK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MD_1WIRE_CHK.Click, MD_RB.Click, OM_RB_asc.Click, OM_RB_bin.Click, OFF_PROTOKOL_RB.Click
        Dim Oper_mode As Byte = 0
        If MD_1WIRE_CHK.Checked Then Oper_mode += 3
        If MD_RB.Checked Then Oper_mode += 1

        Dim Oper_mode_OMD As Byte = 0
        If OM_RB_bin.Checked Then
            OM_INTERVAL_NUD.Enabled = True
            Oper_mode_OMD = 1
        ElseIf OM_RB_asc.Checked Then
            OM_INTERVAL_NUD.Enabled = True
            Oper_mode_OMD = 2
        Else
            OM_INTERVAL_NUD.Enabled = False
        End If
        If Oper_mode <> 0 Then
            MD_INTERVAL_NUD.Enabled = True
        Else
            MD_INTERVAL_NUD.Enabled = False
        End If

        device.DeviceProgram.CENTRONIX_MD(True) = CInt(Oper_mode)
        device.DeviceProgram.CENTRONIX_OM(True) = CInt(Oper_mode_OMD)

        ' The interval group is disabled only when the protocol is switched off and 1-Wire is not
        ' checked.
        If OFF_PROTOKOL_RB.Checked And Not MD_1WIRE_CHK.Checked Then
            INTERVAL_THREAD_GB.Enabled = False
        Else
            INTERVAL_THREAD_GB.Enabled = True
        End If
    End Sub

    Private Sub MD_INTERVAL_NUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MD_INTERVAL_NUD.ValueChanged
        ' The null check covers ValueChanged firing before device has been assigned. The same
        ' guard is used in the other value handlers below.
        If device IsNot Nothing Then
            device.DeviceProgram.CENTRONIX_MD_INTERVAL(True) = Convert.ToInt32(MD_INTERVAL_NUD.Value)
        End If
    End Sub

    Private Sub OM_INTERVAL_NUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OM_INTERVAL_NUD.ValueChanged
        If device IsNot Nothing Then
            device.DeviceProgram.CENTRONIX_OM_INTERVAL(True) = Convert.ToInt32(OM_INTERVAL_NUD.Value)
        End If
    End Sub
#End Region

#Region "Прошивка"
    Private Sub btnDeviceInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeviceInfo.Click
        Dim F As New frmAbout
        F.ShowDialog()
        F.Dispose()
        F = Nothing
    End Sub
#End Region

#Region "Тарировка"
    Private Sub TARIROVKA0_WriteEvent() Handles TARIROVKA0.WriteEvent
        ' Coefficients can be written while the stream runs only when rw.AUTOIZMER is set.
        If device.ThreadValuesStatus And Not CBool(rw.AUTOIZMER) Then
            MessageBox.Show("ВНИМАНИЕ!!! Включен поток передачи данных!" + vbNewLine + "Для выполнения записи коэффициентов необходимо отключить поток передачи данных!", "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If MessageBox.Show("Вы уверены что хотите записать коэффициенты для текущего датчика ?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The coefficients are computed on the control first. WriteKoefOnly then gets the
            ' sensor index; the four handlers pass 0 to 3, matching TARIROVKA0 to TARIROVKA3.
            TARIROVKA0.CalculateTrendAndKoef(1)
            VisiblePanel(False)
            device.RUN(Global.Device.clDevice.eCMD.WriteKoefOnly, 0)
        Else
            Return
        End If
    End Sub

    Private Sub TARIROVKA1_WriteEvent() Handles TARIROVKA1.WriteEvent
        If device.ThreadValuesStatus And Not CBool(rw.AUTOIZMER) Then
            MessageBox.Show("ВНИМАНИЕ!!! Включен поток передачи данных!" + vbNewLine + "Для выполнения записи коэффициентов необходимо отключить поток передачи данных!", "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        If MessageBox.Show("Вы уверены что хотите записать коэффициенты для текущего датчика ?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            TARIROVKA1.CalculateTrendAndKoef(1)
            VisiblePanel(False)
            device.RUN(Global.Device.clDevice.eCMD.WriteKoefOnly, 1)
        Else
            Return
        End If
    End Sub

    Private Sub TARIROVKA2_WriteEvent() Handles TARIROVKA2.WriteEvent
        If device.ThreadValuesStatus And Not CBool(rw.AUTOIZMER) Then
            MessageBox.Show("ВНИМАНИЕ!!! Включен поток передачи данных!" + vbNewLine + "Для выполнения записи коэффициентов необходимо отключить поток передачи данных!", "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If MessageBox.Show("Вы уверены что хотите записать коэффициенты для текущего датчика ?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            TARIROVKA2.CalculateTrendAndKoef(1)
            VisiblePanel(False)
            device.RUN(Global.Device.clDevice.eCMD.WriteKoefOnly, 2)
        Else
            Return
        End If
    End Sub

    Private Sub TARIROVKA3_WriteEvent() Handles TARIROVKA3.WriteEvent
        If device.ThreadValuesStatus And Not CBool(rw.AUTOIZMER) Then
            MessageBox.Show("ВНИМАНИЕ!!! Включен поток передачи данных!" + vbNewLine + "Для выполнения записи коэффициентов необходимо отключить поток передачи данных!", "ДУТ Конфигуратор", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If MessageBox.Show("Вы уверены что хотите записать коэффициенты для текущего датчика ?", "ДУТ Конфигуратор", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            TARIROVKA3.CalculateTrendAndKoef(1)
            VisiblePanel(False)
            device.RUN(Global.Device.clDevice.eCMD.WriteKoefOnly, 3)
        Else
            Return
        End If
    End Sub

    Private Sub FirstCalibrovka_btn_click() Handles FirstCalibrovka.btn_click
        VisiblePanel(False)
    End Sub
#End Region

    Private Sub F_LOW_NUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_LOW_NUD.ValueChanged
        If device IsNot Nothing Then
            ' At least 500 separates the low and high limits, and low is capped at 2500. For
            ' example, low 2700 with high 3000 becomes 2500 and 3000, and low 1000 with high 1200
            ' raises high to 1500. Setting either box runs its handler again, but the gap is then
            ' exactly 500, so nothing more moves.
            If F_LOW_NUD.Value > F_HIGH_NUD.Value - 500 Then
                If F_LOW_NUD.Value > 2500 Then
                    F_LOW_NUD.Value = 2500
                    F_HIGH_NUD.Value = 3000
                Else
                    F_HIGH_NUD.Value = F_LOW_NUD.Value + 500
                End If
            End If
            ' Both limits are written every time, since either may have been adjusted above.
            device.DeviceProgram.F_OUT_MIN(True) = Convert.ToInt32(F_LOW_NUD.Value)
            device.DeviceProgram.F_OUT_MAX(True) = Convert.ToInt32(F_HIGH_NUD.Value)
        End If
    End Sub

    Private Sub F_HIGH_NUD_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F_HIGH_NUD.ValueChanged
        If device IsNot Nothing Then
            If F_HIGH_NUD.Value < F_LOW_NUD.Value + 500 Then
                ' High has a floor of 600, with low reset to 100. For example, high 550 gives 600
                ' and 100, and high 900 with low 700 lowers low to 400.
                If F_HIGH_NUD.Value < 600 Then
                    F_HIGH_NUD.Value = 600
                    F_LOW_NUD.Value = 100
                Else
                    F_LOW_NUD.Value = F_HIGH_NUD.Value - 500
                End If
            End If
            device.DeviceProgram.F_OUT_MIN(True) = Convert.ToInt32(F_LOW_NUD.Value)
            device.DeviceProgram.F_OUT_MAX(True) = Convert.ToInt32(F_HIGH_NUD.Value)
        End If
    End Sub

    ''' <summary>
    ''' Both Click and CheckedChanged are handled, so the value follows either radio button however
    ''' it changes: 0 for the first range and 1 for the second. If neither is checked, nothing is
    ''' written.
    ''' </summary>
    Private Sub ANALOG_DIAPAZON1_RB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ANALOG_DIAPAZON1_RB.CheckedChanged, ANALOG_DIAPAZON1_RB.Click, ANALOG_DIAPAZON2_RB.CheckedChanged, ANALOG_DIAPAZON2_RB.Click
        If device IsNot Nothing Then
            If ANALOG_DIAPAZON1_RB.Checked Then device.DeviceProgram.ANALOG_DIAPAZON(True) = 0
            If ANALOG_DIAPAZON2_RB.Checked Then device.DeviceProgram.ANALOG_DIAPAZON(True) = 1
        End If
    End Sub

    Private Sub btnSetParamRS232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetParamRS232.Click
        ' The dialog receives the device so it can show the current values. It is disposed whether
        ' or not OK was pressed.
        Dim F As New frmRS23_parametrs(device)
        If F.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Nothing is sent when the selections match the device's values, which the dialog
            ' shows. The stored codes are the combo box indices.
            If device.DeviceDevice.RS232_BAUDRATE(True) <> F.BaudRate.SelectedIndex Or device.DeviceDevice.RS232_PARITY(True) <> F.Parity.SelectedIndex Then
                device.DeviceProgram.RS232_BAUDRATE(False) = F.BaudRate.SelectedIndex
                device.DeviceProgram.RS232_PARITY(False) = F.Parity.SelectedIndex
                VisiblePanel(False)
                device.RUN(Global.Device.clDevice.eCMD.SetRS232Options, Nothing)
            End If
        End If
        F.Dispose()
        F = Nothing
    End Sub


#Region "Графикс"
    ''' <summary>
    ''' Holds the graph window opened most recently by tsGraph_Click.
    ''' </summary>
    Dim WithEvents frmGraphiks As frmGraph



    Private Sub tsGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsGraph.Click
        Dim Find As Boolean = False
        ' The open forms are checked by name, so only one graph window can exist at a time. A
        ' second click while it is open does nothing.
        For Each frm As Form In My.Application.OpenForms
            If frm.Name = "frmGraph" Then Find = True
        Next
        If Find = False Then
            frmGraphiks = New frmGraph(device)
            frmGraphiks.Show()
        End If
    End Sub

#End Region

    Private Sub SENSORLEN_nud_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SENSORLEN_nud.ValueChanged
        If device IsNot Nothing Then
            device.DeviceProgram.SENSORLEN(True) = Convert.ToInt32(SENSORLEN_nud.Value)
        End If
    End Sub

    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDefault.Click
        If MessageBox.Show("Вы уверены что хотите применить заводские настройки?" & vbNewLine & "ВНИМАНИЕ!!!" & vbNewLine & "При записи параметров заводских настроек все текушие параметры устройства будут перезаписаны!", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The factory sensor length and ID are read from DeviceDevice before Reset and Default
            ' run, and are put back afterwards. Without this they would be lost.
            Dim len_zavod As Integer = device.DeviceDevice.SENSORLEN_ZAVOD
            Dim ID_zavod As Int64 = device.DeviceDevice.ID_ZAVOD

            device.DeviceProgram.Reset(False)
            device.DeviceProgram.Default()

            device.DeviceProgram.SENSORLEN(True) = len_zavod
            device.DeviceProgram.SENSORLEN_ZAVOD = len_zavod
            device.DeviceProgram.ID_ZAVOD = ID_zavod
            device.DeviceProgram.Reset(True)
            ' The UI is refilled from the defaults. Declining the second question leaves the
            ' defaults only in DeviceProgram and on screen, and nothing is sent.
            FillUI(False)
            If MessageBox.Show("Записать заводские настройки в устройство?" & vbNewLine & "ВНИМАНИЕ!!!" & vbNewLine & "При записи параметров заводских настроек все текушие параметры устройства будут перезаписаны и обнулены коэффициенты тарирования!", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                VisiblePanel(False)
                device.RUN(Global.Device.clDevice.eCMD.WriteDefault, True)
            End If
        End If
    End Sub

    Private Sub R_PULL_UP_CH_Click(ByVal sender As Object, ByVal e As EventArgs) Handles R_PULL_UP_CH.Click
        ' The checkbox state is stored as 1 or 0. chTermoCouple_Click does the same for
        ' TERMOCOUPLE.
        If R_PULL_UP_CH.Checked Then
            device.DeviceProgram.R_PULL_UP(True) = 1
        Else
            device.DeviceProgram.R_PULL_UP(True) = 0
        End If
    End Sub

    Private Sub TARIROVKA0_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub chTermoCouple_Click(ByVal sender As Object, ByVal e As EventArgs) Handles chTermoCouple.Click
        If chTermoCouple.Checked Then
            device.DeviceProgram.TERMOCOUPLE(True) = 1
        Else
            device.DeviceProgram.TERMOCOUPLE(True) = 0
        End If
    End Sub

    ''' <summary>
    ''' This works only while the stream is running, and then toggles the data window. With no
    ''' window or no handle, a new one is shown. Otherwise the open window is closed, disposed and
    ''' released, so the next click creates a fresh one.
    ''' </summary>
    Private Sub btnViewAllData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewAllData.Click
        If device.ThreadValuesStatus Then
            If frmDataThread Is Nothing Then
                show_form_thread()
            Else
                If Not frmDataThread.IsHandleCreated Then
                    show_form_thread()
                Else
                    If frmDataThread.IsHandleCreated Then
                        If frmDataThread IsNot Nothing Then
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
                    End If
                End If
            End If
        End If
    End Sub

End Class
