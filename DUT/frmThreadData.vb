''' <summary>
''' The readings of all four sensors while the measurement stream runs; frmMain fills the labels.
''' </summary>
Public Class frmThreadData
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each suffix from 0 to 3 is a sensor, and its label sits in table column suffix + 1, because
    ''' column 0 holds the row captions.
    ''' </summary>
    Friend ADRES0, ADRES1, ADRES2, ADRES3 As Label
    Friend FULL0, FULL1, FULL2, FULL3 As Label
    Friend TEMP0, TEMP1, TEMP2, TEMP3 As Label
    Friend LEVEL0, LEVEL1, LEVEL2, LEVEL3 As Label
    Friend CURRENT0, CURRENT1, CURRENT2, CURRENT3 As Label
    Friend STATUS0, STATUS1, STATUS2, STATUS3 As Label
    Friend FULLALL, FULLALL_ye, lblCurSumCapLabel As Label

    Public Sub New()
        ' Five columns give one caption column plus one column for each of the four sensors.
        ' AutoSize here, together with the form's GrowAndShrink below, makes the window fit
        ' whatever text the labels receive.
        Dim table As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 5, .AutoSize = True, .CellBorderStyle = TableLayoutPanelCellBorderStyle.Single}
        Dim columns() As String = {"", "ДУТ0", "ДУТ1", "ДУТ2", "ДУТ3"}
        For c As Integer = 0 To 4
            table.Controls.Add(New Label With {.Text = columns(c), .AutoSize = True}, c, 0)
        Next
        ' Row returns the four value labels in sensor order. The list runs in table-row order, so
        ' rows(k) is table row k + 1, and the field assignments below depend on it: rows(2) is the
        ' "Объем, л" row and feeds the CURRENT labels.
        Dim rows()() As Label = {
            Row(table, 1, "Адрес"),
            Row(table, 2, "Уровень"),
            Row(table, 3, "Объем, л"),
            Row(table, 4, "Полный бак, л"),
            Row(table, 5, "Температура"),
            Row(table, 6, "Состояние")}
        ADRES0 = rows(0)(0) : ADRES1 = rows(0)(1) : ADRES2 = rows(0)(2) : ADRES3 = rows(0)(3)
        LEVEL0 = rows(1)(0) : LEVEL1 = rows(1)(1) : LEVEL2 = rows(1)(2) : LEVEL3 = rows(1)(3)
        CURRENT0 = rows(2)(0) : CURRENT1 = rows(2)(1) : CURRENT2 = rows(2)(2) : CURRENT3 = rows(2)(3)
        FULL0 = rows(3)(0) : FULL1 = rows(3)(1) : FULL2 = rows(3)(2) : FULL3 = rows(3)(3)
        TEMP0 = rows(4)(0) : TEMP1 = rows(4)(1) : TEMP2 = rows(4)(2) : TEMP3 = rows(4)(3)
        STATUS0 = rows(5)(0) : STATUS1 = rows(5)(1) : STATUS2 = rows(5)(2) : STATUS3 = rows(5)(3)
        ' Row 7 holds the total, with FULLALL only under the ДУТ0 column.
        table.Controls.Add(New Label With {.Text = "Суммарный объем, л", .AutoSize = True}, 0, 7)
        FULLALL = New Label With {.AutoSize = True}
        table.Controls.Add(FULLALL, 1, 7)
        lblCurSumCapLabel = New Label With {.AutoSize = True}
        table.Controls.Add(lblCurSumCapLabel, 0, 8)
        ' The span covers columns 0 to 3, which leaves column 4 free for FULLALL_ye on the same
        ' row.
        table.SetColumnSpan(lblCurSumCapLabel, 4)
        FULLALL_ye = New Label With {.AutoSize = True}
        table.Controls.Add(FULLALL_ye, 4, 8)
        Controls.Add(table)
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Text = "Данные со всех датчиков"
    End Sub

    Private Shared Function Row(ByVal table As TableLayoutPanel, ByVal r As Integer, ByVal caption As String) As Label()
        table.Controls.Add(New Label With {.Text = caption, .AutoSize = True}, 0, r)
        Dim cells(3) As Label
        For c As Integer = 0 To 3
            ' "---" stays in each cell until a reading is written into it.
            cells(c) = New Label With {.Text = "---", .AutoSize = True}
            table.Controls.Add(cells(c), c + 1, r)
        Next
        Return cells
    End Function
End Class
