' Builds and drives a multi-axis ZedGraph chart of per-row readings: date, level, temperature,
' distance, status and speed. The constructor stores the control's pane and calls CreateGraphics,
' which creates the date X axis, six curves and their extra axes once; later calls only refill the
' private point lists and rescale the axes. DrawingCurves reads a DataTable with _DATE, _LEVEL,
' _TEMP, _DIST and _STATUS columns, fills five lists, writes a running _DIST and a derived _SPEED
' back into that table, and picks axis ranges from the data. DrawingAproxim fills the gray level
' curve on its own. The two marker methods and DrawArrow add graph objects and keep them in
' ArrayLists, so a later call can remove them again.
Imports ZedGraph
Imports System.Drawing
Imports System.Data

Public Class clDrawing

    ''' <summary>
    ''' WithEvents is what lets zgc_MouseClick handle this control's clicks.
    ''' </summary>
    Public WithEvents zgc As ZedGraphControl
    Public pane As GraphPane

    ''' <summary>
    ''' Each list is handed to its curve in CreateGraphics; DrawingCurves and DrawingAproxim then
    ''' clear and refill the lists and never touch the curves' points directly.
    ''' </summary>
    Private cList As PointPairList = New PointPairList()
    Public cCurve As LineItem
    Public cAxis As YAxis
    Public cCurveA As LineItem
    Private cListA As PointPairList = New PointPairList()
    Private dList As PointPairList = New PointPairList()
    Public dCurve As LineItem
    Public dAxis As Y2Axis
    Private sList As PointPairList = New PointPairList()
    Public sCurve As LineItem
    Public sAxis As Y2Axis
    Private tList As PointPairList = New PointPairList()
    Public tCurve As LineItem
    Public tAxis As YAxis
    Private vList As PointPairList = New PointPairList()
    Public vCurve As LineItem
    Public vAxis As Y2Axis
    Private _xAxis As XAxis

    ''' <summary>
    ''' Holds every icon DrawMarkerSliv has put on the pane, so the hide branch can remove exactly
    ''' those from GraphObjList.
    ''' </summary>
    Private ImgSlivObjs As ArrayList = New ArrayList
    ''' <summary>
    ''' Loaded at construction from the application folder (a path joined for any system: GDI+
    ''' reads the name as it is). Image.FromFile throws if the file is missing and keeps the file
    ''' locked while the image lives.
    ''' </summary>
    Private ImageSliv As Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "efuel_out.bmp"))

    ''' <summary>
    ''' Same role as ImgSlivObjs, for the icons added by DrawMarkerZapravka.
    ''' </summary>
    Private ImgZapravkaObjs As ArrayList = New ArrayList
    Private ImageZapravka As Image = Image.FromFile(IO.Path.Combine(My.Application.Info.DirectoryPath, "efuel_in.bmp"))

    ''' <summary>
    ''' DrawArrow keeps at most one arrow here and one label in TextObjsList, because each call
    ''' first removes and clears what it added before.
    ''' </summary>
    Private ArrowObjsList As ArrayList = New ArrayList
    Private TextObjsList As ArrayList = New ArrayList

    Sub New(ByVal graph As ZedGraphControl)
        zgc = graph
        pane = zgc.GraphPane
        CreateGraphics()
    End Sub

    ''' <summary>
    ''' The level curve uses the pane's primary Y axis (index 0). cCurveA shares that axis, has an
    ''' empty label and no symbols, and is filled only by DrawingAproxim.
    ''' </summary>
    Private Sub CreateCurveC()
        cAxis = pane.YAxis
        With cAxis
            .Title.Text = "Объем топлива, л"
            .Scale.FontSpec.FontColor = Color.Green
            .Title.FontSpec.FontColor = Color.Green
            .Title.FontSpec.Size = 8
            .Color = Color.Green
            .MajorTic.IsInside = False
            .MinorTic.IsInside = False
            .MajorTic.IsOpposite = False
            .MinorTic.IsOpposite = False
            .Scale.Align = AlignP.Inside
            .Scale.Min = 0
            ' A starting range only: DrawingCurves replaces Min and Max from the data.
            .Scale.Max = 100.0 * 10
            .Scale.FontSpec.Size = 8
        End With
        cCurve = pane.AddCurve("Объем", cList, Color.Green, SymbolType.Square)
        With cCurve
            .Symbol.Fill = New Fill(Color.White)
            .Symbol.Size = 2
            .YAxisIndex = 0
        End With


        cCurveA = pane.AddCurve("", cListA, Color.Gray, SymbolType.None)
        With cCurveA
            .Symbol.Fill = New Fill(Color.White)
            .Symbol.Size = 2
            .YAxisIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' The axis ends up hidden because IsVisible is set True and then False, but dCurve is still
    ''' scaled against it. Added after the primary Y2 axis, it sits at index 1 of Y2AxisList, which
    ''' is the index dCurve names.
    ''' </summary>
    Private Sub CreateCurveD()
        dAxis = New Y2Axis("Пройденный путь, км")
        pane.Y2AxisList.Add(dAxis)
        With dAxis
            .IsVisible = True
            .Title.FontSpec.Size = 8
            .MajorTic.IsInside = False
            .MinorTic.IsInside = False
            .MajorTic.IsOpposite = False
            .MinorTic.IsOpposite = False
            .Scale.Align = AlignP.Inside
            .Type = AxisType.Linear
            .Scale.Min = 0
            .Scale.Max = 100.0 * 10
            .Scale.FontSpec.Size = 8
            .IsVisible = False
        End With

        dCurve = pane.AddCurve("Путь", dList, Color.Black, SymbolType.Triangle)
        With dCurve
            .Symbol.Fill = New Fill(Color.White)
            .Symbol.Size = 2
            .IsY2Axis = True
            .YAxisIndex = 1
        End With

    End Sub

    ''' <summary>
    ''' Third entry in Y2AxisList (index 2), added after dAxis, so the call order in CreateGraphics
    ''' must stay as it is for sCurve's YAxisIndex to match. Like dAxis it ends hidden.
    ''' </summary>
    Private Sub CreateCurveS()
        sAxis = New Y2Axis("Статус")
        pane.Y2AxisList.Add(sAxis)
        With sAxis
            .IsVisible = True
            .Title.FontSpec.Size = 8
            .Scale.FontSpec.FontColor = Color.DarkOrange
            .Title.FontSpec.FontColor = Color.DarkOrange
            .MajorTic.IsInside = False
            .MinorTic.IsInside = False
            .MajorTic.IsOpposite = False
            .MinorTic.IsOpposite = False
            .Scale.Align = AlignP.Inside
            .Type = AxisType.Linear
            .Scale.Min = 0
            .Scale.Max = 100.0 / 10
            .Scale.FontSpec.Size = 8
            .IsVisible = False
        End With

        sCurve = pane.AddCurve("Статус", sList, Color.DarkOrange, SymbolType.Triangle)
        With sCurve
            .Symbol.Fill = New Fill(Color.White)
            .Symbol.Size = 2
            .IsY2Axis = True
            .YAxisIndex = 2
        End With

    End Sub

    ''' <summary>
    ''' The temperature axis is added to YAxisList after the primary Y axis, so it is index 1 there,
    ''' which is what tCurve's YAxisIndex points to. Its -50 to 100 range holds until DrawingCurves
    ''' picks new bounds.
    ''' </summary>
    Private Sub CreateCurveT()
        tAxis = New YAxis()
        pane.YAxisList.Add(tAxis)
        With tAxis
            .Title.Text = "Температура, °С"
            .Title.FontSpec.Size = 8
            .Scale.FontSpec.FontColor = Color.Red
            .Title.FontSpec.FontColor = Color.Red
            .MajorTic.IsOpposite = False
            .MinorTic.IsOpposite = False
            .MajorGrid.IsZeroLine = False

            .Scale.Align = AlignP.Inside
            .Scale.Max = 100
            .Scale.Min = -50
            .Scale.FontSpec.Size = 8
        End With
        tCurve = pane.AddCurve("Температура", tList, Color.Red, SymbolType.Diamond)
        With tCurve
            .Symbol.Fill = New Fill(Color.White)
            .YAxisIndex = 1
            .Symbol.Size = 2
        End With

    End Sub

    ''' <summary>
    ''' Speed uses the pane's own Y2 axis, index 0 of Y2AxisList, so vCurve keeps its default
    ''' YAxisIndex of 0 and only needs IsY2Axis.
    ''' </summary>
    Private Sub CreateCurveV()
        vAxis = pane.Y2Axis
        With vAxis
            .Title.Text = "Скорость, км/ч"
            .IsVisible = True
            .Scale.FontSpec.FontColor = Color.Blue
            .Title.FontSpec.FontColor = Color.Blue
            .Title.FontSpec.Size = 8
            .MajorTic.IsOpposite = False
            .MinorTic.IsOpposite = False
            .MajorGrid.IsVisible = True
            .Scale.Align = AlignP.Inside
            .Scale.Min = 0
            .Scale.Max = 200
            .Scale.FontSpec.Size = 8
            .IsVisible = False
        End With
        vCurve = pane.AddCurve("Скорость", vList, Color.Blue, SymbolType.Circle)
        With vCurve
            .Symbol.Fill = New Fill(Color.White)
            .IsY2Axis = True
            .Symbol.Size = 2
        End With

    End Sub

    ''' <summary>
    ''' A Date axis reads X values as OLE Automation dates (days as doubles), which is why every
    ''' point and the scale bounds elsewhere are built with ToOADate.
    ''' </summary>
    Private Sub CreateCurveX()
        _xAxis = pane.XAxis
        With _xAxis
            .Title.Text = "Дата / Время"
            .Title.FontSpec.Size = 8
            .MajorGrid.IsVisible = True
            .Type = AxisType.Date
            .Scale.FontSpec.Size = 8
        End With

    End Sub

    ''' <summary>
    ''' Each call adds one Y axis, two Y2 axes and six curves to the pane. The YAxisIndex values set
    ''' in the Create methods assume the axis lists held only the pane's default axes beforehand.
    ''' </summary>
    Public Sub CreateGraphics()

        With pane.Title
            .Text = "Графики учета"
            .FontSpec.Size = 8
        End With
        pane.Legend.FontSpec.Size = 8
        pane.Legend.IsVisible = False

        ' Order matters: T must come before C/D/S use index 1 on the Y side, and D before S so the
        ' two added Y2 axes land at indexes 1 and 2.
        CreateCurveX()
        CreateCurveV()
        CreateCurveT()
        CreateCurveC()
        CreateCurveD()
        CreateCurveS()

        ' Runs after all five symbol curves exist, since the setter writes to each of them; it
        ' starts the chart without symbols.
        ShowMarker = False
        pane.Chart.Fill = New Fill(Color.White, Color.LightGray, 45.0F)
        zgc.AxisChange()

    End Sub

    ''' <summary>
    ''' Rounds to the nearest multiple of 10^digit. Example: RoundToDigit(473, 2) gives 4.73, which
    ''' rounds to 5 and returns 500. Math.Round rounds exact halves to the even number, so 2.5
    ''' becomes 2. The Integer return makes VB convert the result, which throws OverflowException
    ''' beyond the Int32 range.
    ''' </summary>
    Private Function RoundToDigit(ByVal value As Double, ByVal digit As Integer) As Integer
        Dim result As Double
        result = value / (10 ^ digit)
        result = Math.Round(result, 0)
        Return result * (10 ^ digit)
    End Function

    Public Sub DrawingCurves(ByVal values As DataTable, ByVal bDate As Date, ByVal eDate As Date, Optional fAutoDate As Boolean = False)
        ' With zero or one row nothing is cleared or rescaled, so the previous plot stays on
        ' screen.
        If values.Rows.Count > 1 Then

            Dim level, level_max, dist_all As Double
            Dim i As Integer
            Dim status As Object
            Dim temp, temp_max, temp_min As Double
            Dim datePrevious As Date
            Dim speed, speed_max As Double

            level = 0
            speed = 0
            dist_all = 0
            temp = 0
            status = 0
            level_max = 0
            speed_max = 0
            temp_min = 300
            temp_max = -100

            ' cListA is not cleared here; it belongs to DrawingAproxim.
            Me.cList.Clear() : Me.dList.Clear() : Me.vList.Clear() : Me.tList.Clear() : Me.sList.Clear()

            'Первый проход
            status = values.Rows(0)("_STATUS")
            ' A non-numeric first status is plotted as -1, while later non-numeric statuses are
            ' plotted as 1.
            If IsNumeric(status) Then
                Me.sList.Add(CDate(values.Rows(0)("_DATE")).ToOADate, CDbl(status))
            Else
                Me.sList.Add(CDate(values.Rows(0)("_DATE")).ToOADate, -1)
            End If
            ' CDbl throws InvalidCastException on DBNull, so every row needs a value in _LEVEL,
            ' _TEMP and _DIST.
            Me.cList.Add(CDate(values.Rows(0)("_DATE")).ToOADate, CDbl(values.Rows(0)("_LEVEL")))

            Me.tList.Add(CDate(values.Rows(0)("_DATE")).ToOADate, CDbl(values.Rows(0)("_TEMP")))
            datePrevious = CDate(values.Rows(0)("_DATE"))
            ' The first row counts towards the axis ranges as every later row does.
            level_max = CDbl(values.Rows(0)("_LEVEL"))
            temp_max = CDbl(values.Rows(0)("_TEMP"))
            temp_min = temp_max

            ' Row 0's distance seeds the running total, but row 0 gets no point on the distance
            ' curve and no speed of its own.
            dist_all = CDbl(values.Rows(0)("_DIST"))

            'Основной проход
            For i = 1 To values.Rows.Count - 1

                '' Статус
                status = values.Rows(i)("_STATUS")
                If IsNumeric(status) Then
                    Me.sList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, CDbl(status))
                Else
                    Me.sList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, 1)
                End If

                '' Топливо
                level = CDbl(values.Rows(i)("_LEVEL"))
                Me.cList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, level)
                If level > level_max Then
                    level_max = level
                End If

                '' Температура
                temp = CDbl(values.Rows(i)("_TEMP"))
                If temp > temp_max Then
                    temp_max = temp
                End If

                If temp < temp_min Then
                    temp_min = temp
                End If

                Me.tList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, temp)


                '' Дистанция
                dist_all += CDbl(values.Rows(i)("_DIST"))
                ' The curve shows the running total in kilometres to two decimals; the column
                ' keeps metres.
                Me.dList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, Math.Round(dist_all / 1000, 2))
                ' This writes the running total back into the caller's table. After the call _DIST
                ' holds cumulative values, so the row's own increment is this total less the
                ' previous row's.
                values.Rows(i)("_DIST") = dist_all

                '' Скорость
                Dim xdist As Double = (CDbl(values.Rows(i)("_DIST")) - CDbl(values.Rows(i - 1)("_DIST"))) / 1000
                Dim diff As TimeSpan = CDate(values.Rows(i)("_DATE")).Subtract(datePrevious)
                ' Kilometres over elapsed hours, rounded to 0.1. datePrevious is updated at the end
                ' of each pass, so it always holds the previous row's time. A row with the previous
                ' row's time keeps the previous speed.
                If diff.TotalHours > 0 Then speed = Math.Round(xdist / diff.TotalHours, 1)

                If speed > speed_max Then
                    speed_max = speed
                End If

                values.Rows(i)("_SPEED") = speed

                Me.vList.Add(CDate(values.Rows(i)("_DATE")).ToOADate, speed)

                datePrevious = CDate(values.Rows(i)("_DATE"))
            Next

            ' Row 0 has no previous row, so it takes row 1's speed; the guard above ensures row 1
            ' exists.
            values.Rows(0)("_SPEED") = values.Rows(1)("_SPEED")
            ' Snaps the speed axis top to a band. Example: a peak of 120 lies above 100 but not
            ' above 150, so the axis goes to 150. Peaks from 50 to 100 give 100.
            If speed_max < 50 Then
                speed_max = 50
            Else
                If speed_max > 150 Then
                    speed_max = 200
                Else
                    If speed_max > 100 Then
                        speed_max = 150
                    Else
                        speed_max = 100
                    End If
                End If
            End If
            Me.vAxis.Scale.Min = 0
            Me.vAxis.Scale.Max = speed_max

            ' Top: under 50 gives 50, over 100 gives 150, anything else gives 100. Bottom: above 0
            ' gives 0, below -40 gives -60, below -20 gives -40, and -20 up to 0 gives -20.
            If temp_max < 50 Then
                temp_max = 50
            Else
                If temp_max > 100 Then
                    temp_max = 150
                Else
                    temp_max = 100
                End If
            End If

            If temp_min > 0 Then
                temp_min = 0
            Else
                If temp_min < -40 Then
                    temp_min = -60
                Else
                    If temp_min < -20 Then
                        temp_min = -40
                    Else
                        temp_min = -20
                    End If
                End If
            End If
            Me.tAxis.Scale.Max = temp_max
            Me.tAxis.Scale.Min = temp_min

            ' Finds i as the count of integer digits: the smallest i with 10^i above level_max.
            ' Example: 473 stops at i = 3 because 1000 > 473.
            i = 0
            While True
                If 10 ^ i > level_max Then
                    Exit While
                End If
                i += 1
            End While

            ' i = 0 means level_max is below 1. Zero becomes 1 so the axis keeps a range; any
            ' other such value is kept as it is.
            If i = 0 Then
                If level_max = 0 Then
                    level_max = 1
                End If
            Else
                ' Rounds at the leading digit, then adds one more step of it. Example: 473 rounds
                ' to 500, plus 100 gives a top of 600.
                level_max = RoundToDigit(level_max, i - 1)
                level_max = level_max + (10 ^ (i - 1))
            End If

            Me.cAxis.Scale.Min = 0
            Me.cAxis.Scale.Max = level_max

            ' The distance curve is plotted in kilometres, so its axis is scaled in them too.
            dist_all = dist_all / 1000
            ' Same digit search and rounding as for the level axis. Example: 12345 m becomes
            ' 12.345 km, i = 2, RoundToDigit gives 10, plus 10 gives 20.
            i = 0
            While True
                If 10 ^ i > dist_all Then
                    Exit While
                End If
                i += 1
            End While
            If i = 0 Then
                If dist_all = 0 Then
                    dist_all = 1
                End If
            Else
                dist_all = RoundToDigit(dist_all, i - 1)
                dist_all = dist_all + (10 ^ (i - 1))
            End If

            Me.dAxis.Scale.Min = 0
            Me.dAxis.Scale.Max = dist_all

            ' The status axis keeps a fixed 0 to 10 range whatever the data holds.
            With Me.sAxis.Scale
                .Min = 0
                .Max = 100 / 10
            End With

            ' With fAutoDate the range runs from the first row's date to the last row's, in table
            ' order; otherwise the caller's bounds are used whether or not the data fills them.
            With Me._xAxis.Scale()
                If fAutoDate = False Then
                    .Min = bDate.ToOADate
                    .Max = eDate.ToOADate
                Else
                    .Min = CDate(values.Rows(0)("_DATE")).ToOADate
                    .Max = CDate(values.Rows(values.Rows.Count - 1)("_DATE")).ToOADate
                End If
            End With
            ' AxisChange recomputes the layout for the new scales before Invalidate asks for a
            ' repaint.
            zgc.AxisChange()
            zgc.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Replaces the gray curve's points with each row's _DATE and _LEVEL. It needs at least two
    ''' rows, leaves every axis scale unchanged and writes nothing back to the table.
    ''' </summary>
    Public Sub DrawingAproxim(ByVal values As DataTable)
        Dim i As Integer
        If values.Rows.Count > 1 Then
            ' Топливо
            Me.cListA.Clear()
            Me.cListA.Add(CDate(values.Rows(0)("_DATE")).ToOADate, CDbl(values.Rows(0)("_LEVEL")))
            For i = 1 To values.Rows.Count - 1
                Me.cListA.Add(CDate(values.Rows(i)("_DATE")).ToOADate, CDbl(values.Rows(i)("_LEVEL")))

            Next

            zgc.AxisChange()
            zgc.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Rows are read in pairs (i, i+1), one icon per pair at the first row's date and level. An odd
    ''' row count makes the last pass read a row past the end, which throws. Passing False only
    ''' removes the icons this method added.
    ''' </summary>
    Public Sub DrawMarkerSliv(ByVal value As DataTable, ByVal visible As Boolean)
        Dim levelD, levelX, timeX, timeX2, xTimeDiff, xLevelDiff, yLevelDiff As Double
        If visible = True Then
            ' Icons of an earlier show are taken off first, so hiding removes all that are shown.
            DrawMarkerSliv(value, False)

            If value.Rows.Count > 1 Then
                For i = 0 To value.Rows.Count - 1 Step 2
                    levelX = CDbl(value.Rows(i)("_LEVEL"))
                    levelD = CDbl(value.Rows(i + 1)("_LEVEL")) - CDbl(value.Rows(i)("_LEVEL"))
                    timeX = CDate(value.Rows(i)("_DATE")).ToOADate

                    timeX2 = CDate(value.Rows(i + 1)("_DATE")).ToOADate

                    xTimeDiff = timeX2 - CDate(value.Rows(i)("_DATE")).ToOADate

                    ' Axis range divided by the pane's pixel size gives axis units per pixel,
                    ' which turns the bitmap's pixel size into a size in data units. Example: a 0
                    ' to 600 level range over 300 px is 2 per pixel, so a 16 px tall icon becomes
                    ' 16 × 2 × 1.36 = 43.52.
                    Dim HeightPix As Double = Me.pane.Rect.Height
                    Dim WidthPix As Double = Me.pane.Rect.Width

                    xLevelDiff = (Me._xAxis.Scale.Max - Me._xAxis.Scale.Min)
                    yLevelDiff = (Me.cAxis.Scale.Max - Me.cAxis.Scale.Min)

                    yLevelDiff /= HeightPix
                    xLevelDiff /= WidthPix

                    ' The Y passed is the level plus one scaled icon height, whereas
                    ' DrawMarkerZapravka passes the level itself. Sizes are fixed in axis units
                    ' from the scales in force now, so this should run after DrawingCurves has set
                    ' them.
                    Dim marker As New ImageObj(ImageSliv, timeX, levelX + 1.36 * (ImageSliv.Height * yLevelDiff), 1.36 * (ImageSliv.Width * xLevelDiff), 1.36 * (ImageSliv.Height * yLevelDiff))
                    Me.pane.GraphObjList.Add(marker)

                    Me.ImgSlivObjs.Add(marker)
                Next
            End If
        Else
            ' Each icon is removed by reference from the pane, which leaves any other graph
            ' objects in place.
            For Each obj As ImageObj In ImgSlivObjs
                pane.GraphObjList.Remove(obj)
            Next
            Me.ImgSlivObjs.Clear()
        End If
        Me.zgc.Invalidate()
    End Sub

    ''' <summary>
    ''' Works like DrawMarkerSliv, with its own image and tracking list, and with the same even-row
    ''' requirement.
    ''' </summary>
    Public Sub DrawMarkerZapravka(ByVal value As DataTable, ByVal visible As Boolean)
        Dim levelD, levelX, timeX, timeX2, xTimeDiff, xLevelDiff, yLevelDiff As Double
        If visible = True Then
            ' Icons of an earlier show are taken off first, so hiding removes all that are shown.
            DrawMarkerZapravka(value, False)

            If value.Rows.Count > 1 Then
                For i = 0 To value.Rows.Count - 1 Step 2
                    levelX = CDbl(value.Rows(i)("_LEVEL"))
                    levelD = CDbl(value.Rows(i + 1)("_LEVEL")) - CDbl(value.Rows(i)("_LEVEL"))
                    timeX = CDate(value.Rows(i)("_DATE")).ToOADate

                    timeX2 = CDate(value.Rows(i + 1)("_DATE")).ToOADate

                    xTimeDiff = timeX2 - CDate(value.Rows(i)("_DATE")).ToOADate


                    Dim HeightPix As Double = Me.pane.Rect.Height
                    Dim WidthPix As Double = Me.pane.Rect.Width

                    xLevelDiff = (Me._xAxis.Scale.Max - Me._xAxis.Scale.Min)
                    yLevelDiff = (Me.cAxis.Scale.Max - Me.cAxis.Scale.Min)

                    yLevelDiff /= HeightPix
                    xLevelDiff /= WidthPix

                    ' The anchor is the first row's date and level, with no height offset.
                    Dim marker As New ImageObj(ImageZapravka, timeX, levelX, 1.36 * (ImageZapravka.Width * xLevelDiff), 1.36 * (ImageZapravka.Height * yLevelDiff))
                    Me.pane.GraphObjList.Add(marker)

                    Me.ImgZapravkaObjs.Add(marker)
                Next
            End If
        Else
            For Each obj As ImageObj In ImgZapravkaObjs
                pane.GraphObjList.Remove(obj)
            Next
            Me.ImgZapravkaObjs.Clear()
        End If
        Me.zgc.Invalidate()
    End Sub

    ''' <summary>
    ''' Replaces the previous arrow and label with new ones at x. Only x places them: y is used only
    ''' for the label text.
    ''' </summary>
    Public Sub DrawArrow(ByVal x As Double, ByVal y As Double)
        Dim arrowObj As ArrowObj
        Dim textObj As TextObj
        For Each arrowObj In Me.ArrowObjsList
            Me.pane.GraphObjList.Remove(arrowObj)
        Next
        Me.ArrowObjsList.Clear()
        For Each textObj In Me.TextObjsList
            Me.pane.GraphObjList.Remove(textObj)
        Next
        Me.TextObjsList.Clear()
        ' The arrow runs from 9.9 to 10 on the vertical scale at x, so it is a short mark near
        ' that height, not a line to the clicked value.
        arrowObj = New ArrowObj(Color.Black, 10, x, 9.9, x, 10)
        ArrowObjsList.Add(arrowObj)

        ' Example: y = 123.456 gives the text "123.46л", placed at height 1.0.
        textObj = New TextObj((Math.Round(y, 2)).ToString + "л", x, 1.0)
        With textObj
            .FontSpec.Border.IsVisible = False
            .FontSpec.Size = 8
            .FontSpec.FontColor = Color.Blue
        End With

        TextObjsList.Add(textObj)

        Me.pane.GraphObjList.Add(arrowObj)
        Me.pane.GraphObjList.Add(textObj)


        Me.zgc.Invalidate()

    End Sub


    ''' <summary>
    ''' Write-only: True restores the symbol types the Create methods first set, and False hides all
    ''' five. cCurveA is left as it is.
    ''' </summary>
    Public WriteOnly Property ShowMarker() As Boolean
        Set(ByVal value As Boolean)
            If value = True Then
                cCurve.Symbol.Type = SymbolType.Square
                dCurve.Symbol.Type = SymbolType.Triangle
                tCurve.Symbol.Type = SymbolType.Diamond
                vCurve.Symbol.Type = SymbolType.Circle
                sCurve.Symbol.Type = SymbolType.Triangle
            Else
                cCurve.Symbol.Type = SymbolType.None
                dCurve.Symbol.Type = SymbolType.None
                tCurve.Symbol.Type = SymbolType.None
                vCurve.Symbol.Type = SymbolType.None
                sCurve.Symbol.Type = SymbolType.None
            End If
            zgc.AxisChange()
            zgc.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' ReverseTransform turns the click's pixel position into X and primary-Y values. The result
    ''' only goes to Debug.Print, which writes nothing in a build without DEBUG defined.
    ''' </summary>
    Private Sub zgc_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles zgc.MouseClick
        Dim xclick, yclick As Double
        pane.ReverseTransform(e.Location, xclick, yclick)
        Debug.Print("clic. x: {0} y: {1}", xclick, yclick)
    End Sub
End Class
