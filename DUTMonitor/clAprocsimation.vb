' Analyses a table of fuel-level readings in time order, with columns ID, _DATE, _LEVEL and _DIST
' among others. GetAprocsimationLine returns a rounded, smoothed copy of the level series.
' GetAnaliseDates turns a table into a cAnaliseDates summary. It finds refuels and drains from the
' level change per second between neighbouring rows, compared with the public thresholds
' TempZapravka, TempSliv and SlivMin, which callers may set before calling. The summary keeps the
' start and end rows of each event in its detail tables, and its properties are laid out for a
' property grid, where DateValueEditor opens the per-event date and volume lists.
Option Strict On
Imports System.Data.OleDb

Public Class clAprocsimation

    ''' <summary>
    ''' Holds the table produced by the latest GetAprocsimationLine call; each call replaces it.
    ''' </summary>
    Private tbl As New DataTable
    'сливы
    Public TempSliv As Single = -0.02
    'заправки
    Public TempZapravka As Single = 0.2
    ''' <summary>
    ''' Smallest fall, in level units, between a drain's first and last rows for GetAnaliseDates to
    ''' count it; smaller falls are dropped entirely, not kept as open drains.
    ''' </summary>
    Public SlivMin As Single = 10

    ''' <summary>
    ''' Result of GetAnaliseDates. Each property exposes a public field to a property grid; the
    ''' setters are empty, so edits made in the grid leave the fields as they were, and code fills
    ''' the fields directly.
    ''' </summary>
    Class cAnaliseDates
        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Дата/Время начала данных")> _
            <System.ComponentModel.DisplayName("Начало работы")> _
            Public Property ДатаНачала() As DateTime
            Get
                Return Date_Begin
            End Get
            Set(ByVal Value As DateTime)
            End Set
        End Property
        Public Date_Begin As DateTime

        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Дата/Время окончания данных")> _
            <System.ComponentModel.DisplayName("Окончание работы")> _
            Public Property ДатаОкончания() As DateTime
            Get
                Return Date_End
            End Get
            Set(ByVal Value As DateTime)
            End Set
        End Property
        Public Date_End As DateTime

        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Объем топлива на начало периода, л")> _
            <System.ComponentModel.DisplayName("Объем на начало периода")> _
            Public Property ПервоначальныйОбъем() As Single
            Get
                Return Level_Begin
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public Level_Begin As Single

        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Объем топлива на конец периода, л")> _
            <System.ComponentModel.DisplayName("Объем на конец периода")> _
            Public Property КонечныйОбъем() As Single
            Get
                Return Level_End
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public Level_End As Single

        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Суммарный(общий) расход топлива за период, л")> _
            <System.ComponentModel.DisplayName("Весь расход топлива")> _
            Public Property ОбщийРасход() As Single
            Get
                Return AvgRashod1
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AvgRashod1 As Single

        <System.ComponentModel.Category("Общие данные")> _
            <System.ComponentModel.Description("Расход топлива за период без учета сливов, л")> _
            <System.ComponentModel.DisplayName("Расход без сливов")> _
            Public Property Расход() As Single
            Get
                Return AvgRashod2
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Пробег за период, км")> _
            <System.ComponentModel.DisplayName("Пробег")> _
            Public Property Пробег() As Single
            Get
                Return Probeg
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public Probeg As Single

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Время в движении, ч:м:с")> _
             <System.ComponentModel.DisplayName("Время в движении")> _
            Public Property Движение() As TimeSpan
            Get
                Return TimeProbeg
            End Get
            Set(ByVal Value As TimeSpan)
            End Set
        End Property
        Public TimeProbeg As TimeSpan

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Время простоя, ч:м:с")> _
             <System.ComponentModel.DisplayName("Время простоя")> _
            Public Property Простой() As TimeSpan
            Get
                Return TimeStoping
            End Get
            Set(ByVal Value As TimeSpan)
            End Set
        End Property
        Public TimeStoping As TimeSpan

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Средняя скорость в движении, км/ч")> _
             <System.ComponentModel.DisplayName("Скорость")> _
             Public Property Скорость() As Single
            Get
                Return AvgSpeed
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AvgSpeed As Single

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Средний расход без учета сливов, л/100км")> _
             <System.ComponentModel.DisplayName("Ср. расход")> _
             Public Property Расход1() As Single
            Get
                Return AvgRashod3
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AvgRashod3 As Single

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Средний расход с учетом сливов, л/100км")> _
             <System.ComponentModel.DisplayName("Ср. расход без сливов")> _
             Public Property Расход2() As Single
            Get
                Return AvgRashod4
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AvgRashod4 As Single

        <System.ComponentModel.Category("Пробег")> _
            <System.ComponentModel.Description("Максимальный мгновенный расход топлива, л/100км")> _
             <System.ComponentModel.DisplayName("Максимальный расход")> _
             Public Property МаксимальныйРасход() As Single
            Get
                Return MaxRashod1
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public MaxRashod1 As Single

        <System.ComponentModel.Category("Сливы")> _
            <System.ComponentModel.Description("Количество сливов за период")> _
             <System.ComponentModel.DisplayName("Кол-во сливов")> _
             Public Property Сливы() As Integer
            Get
                Return CountSliv
            End Get
            Set(ByVal Value As Integer)
            End Set
        End Property
        Public CountSliv As Integer

        <System.ComponentModel.Category("Сливы")> _
            <System.ComponentModel.Description("Суммарный объем сливов за период, л")> _
             <System.ComponentModel.DisplayName("Объем сливов")> _
             Public Property ОбъемСливов() As Single
            Get
                Return AllSlivCapasity
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AllSlivCapasity As Single

        <System.ComponentModel.Category("Сливы")> _
            <System.ComponentModel.Browsable(False)> _
         Public Property ТаблицаСливов() As DataTable
            Get
                Return SlivDetails
            End Get
            Set(ByVal Value As DataTable)
            End Set
        End Property
        ''' <summary>
        ''' Rows in pairs, start then end of each drain, in the column order of DetailsTable;
        ''' GetAnaliseDates clears and refills it.
        ''' </summary>
        Public SlivDetails As DataTable = DetailsTable()

        <System.ComponentModel.Category("Сливы")> _
            <System.ComponentModel.Browsable(True)> _
            <System.ComponentModel.Editor(GetType(DateValueEditor), GetType(System.Drawing.Design.UITypeEditor))> _
             <System.ComponentModel.Description("Информация по сливам")> _
             <System.ComponentModel.DisplayName("Сливы")> _
             Public Property ДетальСливов() As ArrayList
            Get
                ' Builds a flat list that alternates each drain's start date with its end level
                ' minus its start level, so a drain from 80 to 62 gives the date followed by -18.
                ' It reads rows two at a time and so needs an even row count, which
                ' GetAnaliseDates keeps.
                Dim str As ArrayList = New ArrayList
                Dim cnt As Double
                For i As Integer = 0 To Me.SlivDetails.Rows.Count - 1 Step 2
                    cnt = CDbl(SlivDetails.Rows.Item(i + 1).Item("_LEVEL")) - CDbl(SlivDetails.Rows.Item(i).Item("_LEVEL"))
                    str.Add(Me.SlivDetails.Rows(i).Item("_DATE"))
                    str.Add(cnt)
                Next
                Return str
            End Get
            Set(ByVal Value As ArrayList)
            End Set
        End Property

        <System.ComponentModel.Category("Заправки")> _
            <System.ComponentModel.Description("Количество заправок за период")> _
             <System.ComponentModel.DisplayName("Кол-во заправок")> _
             Public Property Заправки() As Integer
            Get
                Return CountZapravki
            End Get
            Set(ByVal Value As Integer)
            End Set
        End Property
        Public CountZapravki As Integer

        <System.ComponentModel.Category("Заправки")> _
            <System.ComponentModel.Description("Суммарный объем заправок за период, л")> _
             <System.ComponentModel.DisplayName("Объем заправок")> _
             Public Property ОбъемЗаправок() As Single
            Get
                Return AllZapravkiCapasity
            End Get
            Set(ByVal Value As Single)
            End Set
        End Property
        Public AllZapravkiCapasity As Single

        <System.ComponentModel.Category("Заправки")> _
            <System.ComponentModel.Browsable(False)> _
         Public Property ТаблицаЗаправок() As DataTable
            Get
                Return ZapravkiDetails
            End Get
            Set(ByVal Value As DataTable)
            End Set
        End Property
        ''' <summary>
        ''' Same pairing as SlivDetails, for refuels.
        ''' </summary>
        Public ZapravkiDetails As DataTable = DetailsTable()

        ''' <summary>
        ''' The start and end rows of each drain or refuel: the columns that clSQL.FillValues reads.
        ''' </summary>
        Private Shared Function DetailsTable() As DataTable
            Dim t As New DataTable
            ' GetAnaliseDates copies source rows into this table by position, items 0 to 6, so the
            ' source's first seven columns must fit these types in this order.
            t.Columns.Add("ID", GetType(Long))
            t.Columns.Add("_GOSNUM", GetType(Long))
            t.Columns.Add("_DATE", GetType(Date))
            t.Columns.Add("_TEMP", GetType(Double))
            t.Columns.Add("_LEVEL", GetType(Double))
            t.Columns.Add("_DIST", GetType(Double))
            t.Columns.Add("_STATUS", GetType(Integer))
            Return t
        End Function

        <System.ComponentModel.Category("Заправки")> _
            <System.ComponentModel.Browsable(True)> _
            <System.ComponentModel.Editor(GetType(DateValueEditor), GetType(System.Drawing.Design.UITypeEditor))> _
 <System.ComponentModel.Description("Информация по заправкам")> _
             <System.ComponentModel.DisplayName("Заправки")> _
             Public Property ДетальЗаправок() As ArrayList
            Get
                ' Same pairing as ДетальСливов, but a refuel rises, so the second entry of each
                ' pair is positive: a refuel from 40 to 60 gives 20.
                Dim str As ArrayList = New ArrayList
                Dim cnt As Double
                For i As Integer = 0 To Me.ZapravkiDetails.Rows.Count - 1 Step 2
                    cnt = CDbl(ZapravkiDetails.Rows.Item(i + 1).Item("_LEVEL")) - CDbl(ZapravkiDetails.Rows.Item(i).Item("_LEVEL"))
                    str.Add(Me.ZapravkiDetails.Rows(i).Item("_DATE"))
                    str.Add(cnt)
                Next

                Return str
            End Get
            Set(ByVal Value As ArrayList)
            End Set
        End Property

        Public AvgRashod2 As Single
    End Class

    ''' <summary>
    ''' Rounds to the nearest half of the unit at digit - 1 decimal places. The value is scaled by
    ''' 10^(digit - 1), its fractional part becomes 0, 0.5 or 1 (below 0.25, above 0.75, otherwise),
    ''' and the result is scaled back. With digit 2, 12.34 becomes 123.4, then 123.5, then 12.35.
    ''' </summary>
    Public Function RoundHalf(ByVal value As Double, ByVal digit As Integer) As Double
        Dim round As Double = value
        Dim res As Double = 0
        round = round * 10 ^ (digit - 1)
        ' For negative values the fraction is zero or negative, hence under 0.25, so they are
        ' truncated toward zero: -1.3 with digit 1 gives -1.
        res = round - Math.Truncate(round)
        If res < 0.25 Then
            res = 0
        ElseIf res > 0.75 Then
            res = 1
        Else
            res = 0.5
        End If
        round = Math.Truncate(round) + res
        round = round / 10 ^ (digit - 1)

        Return round
    End Function

    ''' <summary>
    ''' Returns a copy of value with _LEVEL rounded and then flattened: wherever two rows a fixed
    ''' count apart hold the same level, every row between them takes that level, which removes
    ''' short wobbles. The count is the number of leading rows dated less than interval seconds
    ''' after the first row.
    ''' </summary>
    Public Function GetAprocsimationLine(ByVal value As DataTable, ByVal interval As Integer, ByVal digit As Integer, ByVal half As Boolean) As DataTable
        ' tbl moves to a fresh copy; the table returned by the previous call stays the caller's.
        tbl = value.Copy
        ' An empty table comes back as an empty copy.
        If value.Rows.Count > 0 Then
            Dim index As Integer = 0
            Dim stable As Integer = 0
            Dim LastValue As Double = 0
            Dim level As Double = 0
            For Each row As DataRow In tbl.Rows
                ' The level passes through Single before rounding to digit places; with half set,
                ' RoundHalf then snaps it to halves.
                LastValue = CSng(row.Item("_LEVEL"))
                level = Math.Round(LastValue, digit)
                If half Then
                    level = RoundHalf(level, digit)
                End If
                row.Item("_LEVEL") = level
            Next
            Dim dt As Date = CDate(value.Rows.Item(0).Item("_DATE"))
            Dim d As Date
            ' Counts the leading rows dated under interval seconds after the first row. The first
            ' row itself counts, so any positive interval gives at least 1, and an interval of
            ' zero or less gives 0.
            For Each row As DataRow In tbl.Rows
                d = CDate(row.Item("_DATE"))
                Dim tim As TimeSpan = d.Subtract(dt)
                If tim.TotalSeconds >= interval Then
                    Exit For
                Else
                    stable += 1
                End If
            Next
            index = stable
            Dim U As Integer = tbl.Rows.Count - 1
            ' Example with index 3: if rows 4 and 7 hold the same level, rows 4 to 7 all take it.
            ' Windows overlap and run forward, so a row already flattened can be compared again.
            ' With index 0 each row is compared with itself and nothing changes; if every row lies
            ' within interval, index equals the row count and the loop does not run.
            For i As Integer = index To U Step 1
                If CSng(tbl.Rows(i).Item("_LEVEL")) = CSng(tbl.Rows(i - index).Item("_LEVEL")) Then
                    For j As Integer = i To i - index Step -1
                        tbl.Rows(j).Item("_LEVEL") = CSng(tbl.Rows(i).Item("_LEVEL"))
                    Next j
                End If
            Next
        End If
        Return tbl
    End Function
    'value - локальная таблица
    Function GetAnaliseDates(ByVal value As DataTable) As cAnaliseDates
        ' Needs at least one row, in time order. Begin and end come from the first and last rows,
        ' and the distance is the last row's _DIST as it stands, not a difference of two rows.
        ' Refuels, use and drains are then worked out in that order, each pass reading levels
        ' straight from value.
        Dim R As New cAnaliseDates
        R.Date_Begin = CDate(value.Rows(0).Item("_DATE"))
        R.Level_Begin = CSng(value.Rows(0).Item("_LEVEL"))
        R.Date_End = CDate(value.Rows(value.Rows.Count - 1).Item("_DATE"))
        R.Level_End = CSng(value.Rows(value.Rows.Count - 1).Item("_LEVEL"))
        R.Probeg = CSng(value.Rows(value.Rows.Count - 1).Item("_DIST"))

        Dim Al As ArrayList
        Dim raz As Single = 0
        Dim i As Integer

        '****************************************************************************
        'анализ заправок -----------------------------------------------------------
        Al = New ArrayList
        R.CountZapravki = 0
        Dim raz2 As Double
        Dim CurrentIsZapravka As Boolean = False
        For i = 1 To value.Rows.Count - 1
            ' Rate of change per second between rows i - 1 and i; with TempZapravka at 0.2, a rise
            ' of 6 over 30 seconds opens a refuel.
            raz2 = CDate(value.Rows(i).Item("_DATE")).Subtract(CDate(value.Rows(i - 1).Item("_DATE"))).TotalSeconds

            raz = CSng((CDbl(value.Rows(i).Item("_LEVEL")) - CDbl(value.Rows(i - 1).Item("_LEVEL"))) / raz2)
            If Not CurrentIsZapravka Then
                ' A refuel runs from the row before the first fast rise to the row before the
                ' first step that does not rise; slower rises keep it open. Example: 40 at
                ' 10:00:00, then 52 at 10:00:30 (0.4 per second) opens it at the 40 row. Then 60
                ' at 10:01:00 keeps it open, and 60 at 10:01:30 (rate 0) closes it at the earlier
                ' 60 row, a refuel of 20.
                If raz >= TempZapravka Then

                    R.CountZapravki += 1
                    Al.Add(value.Rows(i - 1))
                    CurrentIsZapravka = True
                End If
            Else
                If raz <= 0 Then
                    Al.Add(value.Rows(i - 1))
                    CurrentIsZapravka = False


                End If
            End If
        Next
        '***************************************************************************************************
        'начисление заправок -----------------------------------------------------------------------------------
        Dim ZapravkaRows() As DataRow = Nothing
        Dim zn As Double
        If R.CountZapravki > 0 Then
            ' After the loop i equals the row count, so value.Rows(i - 1) is the last row. An odd
            ' list means a refuel is still open at the end; closing it there lets the rows pair up
            ' as start and end.
            If (Al.Count And 1) = 1 Then
                Al.Add(value.Rows(i - 1))
            End If
            ZapravkaRows = CType(Al.ToArray(GetType(DataRow)), DataRow())
            R.AllZapravkiCapasity = 0
            R.ZapravkiDetails.Clear()

            '******************************************************
            For Each itm As DataRow In ZapravkaRows
                ' Rows are copied by position into the detail table's seven columns, so the detail
                ' table holds its own rows rather than rows of value.
                R.ZapravkiDetails.Rows.Add(itm(0), itm(1), itm(2), itm(3), itm(4), itm(5), itm(6))
            Next
            '******************************************************
            For i = 0 To ZapravkaRows.GetUpperBound(0) Step 2
                ' Refuel volume is the end level minus the start level of each pair.
                zn = CDbl(ZapravkaRows(i + 1).Item("_LEVEL")) - CDbl(ZapravkaRows(i).Item("_LEVEL"))
                R.AllZapravkiCapasity += CSng(zn)
            Next
        End If

        'средний расход без учета сливов
        If R.CountZapravki > 0 Then
            ' Use is summed over the stretches between refuels: from the first row, or from the
            ' first refuel's end, down to each refuel's start, then from the last refuel's end to
            ' the final row. Example: start 50, a refuel from 40 to 60, end 45 gives (50 - 40) +
            ' (60 - 45) = 25.
            Dim FirstRow As DataRow
            Dim StartRow As Integer = 0
            ' Matching IDs mean the first refuel starts at row 0, so there is no use before it and
            ' that pair is skipped; with only one refuel the loop then does not run and only the
            ' last stretch counts.
            If CLng(value.Rows(0).Item("ID")) = CLng(ZapravkaRows(0).Item("ID")) Then
                FirstRow = ZapravkaRows(1)
                StartRow = 2
            Else
                FirstRow = value.Rows(0)
                StartRow = 0
            End If
            R.AvgRashod1 = 0
            For i = StartRow To ZapravkaRows.GetUpperBound(0) Step 2
                zn = CDbl(FirstRow.Item("_LEVEL")) - CDbl(ZapravkaRows(i).Item("_LEVEL"))
                R.AvgRashod1 += CSng(zn)
                FirstRow = ZapravkaRows(i + 1)
            Next
            'последний участок
            zn = CDbl(ZapravkaRows(ZapravkaRows.GetUpperBound(0)).Item("_LEVEL")) - CDbl(value.Rows(value.Rows.Count - 1).Item("_LEVEL"))
            R.AvgRashod1 += CSng(zn)
        Else
            ' The use is the start level less the end level, as between refuels above.
            R.AvgRashod1 = CSng(CDbl(value.Rows(0).Item("_LEVEL")) - CDbl(value.Rows(value.Rows.Count - 1).Item("_LEVEL")))
        End If
        '****************************************************************************************************
        'анализ сливов

        'строим сначала лист co сливами
        Dim firstVal As System.Data.DataRow
        Dim begin As Boolean = False
        Dim raz1 As Single
        R.CountSliv = 0
        ' The refuel list is reused for the drain pairs.
        Al.Clear()
        firstVal = value.Rows(0)
        raz1 = 0
        For i = 1 To value.Rows.Count - 1
            raz2 = CDate(value.Rows(i).Item("_DATE")).Subtract(CDate(value.Rows(i - 1).Item("_DATE"))).TotalSeconds

            raz = CSng((CDbl(value.Rows(i).Item("_LEVEL")) - CDbl(value.Rows(i - 1).Item("_LEVEL"))) / raz2)
            If Not begin Then
                ' TempSliv - TempSliv * 0.2 is 80% of TempSliv. With -0.02, a drain opens at row i
                ' - 1 when the level falls 0.016 or more per second, for example 80 to 70 in a
                ' minute, about -0.167 per second.
                If raz <= TempSliv - TempSliv * 0.2 Then
                    firstVal = value.Rows(i - 1)
                    begin = True
                End If
            Else
                ' With the default -0.02 a drain ends at the first step whose rate is -0.016 per
                ' second or higher. So it goes on while the level falls faster than the rate that
                ' started it, and row i - 1 is the last row of the fall.
                If raz >= TempSliv - TempSliv * 0.2 Then
                    begin = False
                    raz1 = CSng(CDbl(firstVal.Item("_LEVEL")) - CDbl(value.Rows(i - 1).Item("_LEVEL")))
                    ' Only falls of at least SlivMin between the first and last rows are kept, and
                    ' both rows are added together, so the list always holds pairs. Example: 80,
                    ' then 70 and 62 a minute apart, then 62 again closes a drain of 18, which the
                    ' default 10 keeps.
                    If raz1 >= SlivMin Then
                        Al.Add(firstVal)
                        Al.Add(value.Rows(i - 1))
                        R.CountSliv += 1
                    End If
                End If
            End If
        Next
        'end of for....
        If begin Then
            ' A fall still under way at the last row is closed there and measured the same way.
            begin = False
            raz1 = CSng(CDbl(firstVal.Item("_LEVEL")) - CDbl(value.Rows(value.Rows.Count - 1).Item("_LEVEL")))
            If raz1 >= SlivMin Then
                Al.Add(firstVal)
                Al.Add(value.Rows(value.Rows.Count - 1))
                R.CountSliv += 1
            End If
        End If

        'дальше строим алгоритм начисления сливов
        Dim SlivRows() As DataRow = CType(Al.ToArray(GetType(DataRow)), DataRow())
        R.AllSlivCapasity = 0
        Dim sliv As Double = 0
        R.SlivDetails.Clear()

        '******************************************************
        For Each itm As DataRow In SlivRows
            R.SlivDetails.Rows.Add(itm(0), itm(1), itm(2), itm(3), itm(4), itm(5), itm(6))
        Next
        '******************************************************
        For i = 0 To SlivRows.GetUpperBound(0) Step 2
            ' Drain volume is start level minus end level, so it is positive, the opposite sign
            ' from the entries in ДетальСливов.
            sliv = CDbl(SlivRows(i).Item("_LEVEL")) - CDbl(SlivRows(i + 1).Item("_LEVEL"))
            R.AllSlivCapasity += CSng(sliv)
        Next
        '********************************************************************************

        'расчет расхода за вычетом сливов
        R.AvgRashod2 = R.AvgRashod1 - R.AllSlivCapasity
        ' AvgRashod2, set just above, is the use less the drained volume: 25 of use with an 18
        ' drain leaves 7.
        Return R
    End Function
End Class

''' <summary>
''' Property-grid editor for the ArrayList detail properties of cAnaliseDates. It paints a marker in
''' the value cell and shows the list in a DateValueControl. The attribute demands full trust of
''' callers.
''' </summary>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.Demand, name:="FullTrust")> _
Public Class DateValueEditor
    Inherits System.Drawing.Design.UITypeEditor

    ''' <summary>
    ''' Holds the control from the latest EditValue call; each edit creates a new one.
    ''' </summary>
    Private WithEvents ValueControl As DateValueControl


    ''' <summary>
    ''' Returning True makes the grid call PaintValue for the small box beside the value.
    ''' </summary>
    Public Overrides Function GetPaintValueSupported(ByVal context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function
    Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
        Return Drawing.Design.UITypeEditorEditStyle.Modal
    End Function
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        ' A value that is not an ArrayList is returned unchanged, and so is any value when the
        ' provider offers no editor service.
        If value.GetType IsNot GetType(ArrayList) Then
            Return value
        End If
        Dim edSvc As System.Windows.Forms.Design.IWindowsFormsEditorService = _
            CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), System.Windows.Forms.Design.IWindowsFormsEditorService)
        If edSvc IsNot Nothing Then
            ValueControl = New DateValueControl(CType(value, ArrayList))
            ' DropDownControl returns only when the drop-down closes, so ValueControl.value is
            ' read after the user is done. The property's empty setter then discards whatever is
            ' returned.
            edSvc.DropDownControl(ValueControl)
            Return ValueControl.value
        End If
        Return value
    End Function
    Public Overrides Sub PaintValue(ByVal e As System.Drawing.Design.PaintValueEventArgs)
        Using f As New Font("Microsoft Sans Serif", 7.0!, FontStyle.Bold, Drawing.GraphicsUnit.Pixel)
            ' Draws a bold red Z, 7 pixels high, at point (8, 4) of the supplied graphics.
            e.Graphics.DrawString("Z", f, Brushes.Red, 8, 4)
        End Using
    End Sub

    Public Overrides ReadOnly Property IsDropDownResizable() As Boolean
        Get
            Return MyBase.IsDropDownResizable
        End Get
    End Property
End Class
