''' <summary>
''' Plots level and temperature readings for four channels of a device in real time, and shows each
''' channel's temperature, level, current, capacity and status values in labels. The constructor
''' restores checkbox states and colours from the device's settings, builds the pane's axes, then
''' draws once. Each EventValues packet does four things: it appends one timestamped point to each
''' of eight point lists, widens the time axis when needed, refreshes the labels and calls
''' DrawGraph. DrawGraph rebuilds the curves from those lists, which last for the form's lifetime.
''' The checkbox and colour handlers adjust existing curves and write the choices back to the same
''' settings. pane and the axis routines must be set up before DrawGraph or any packet, since both
''' dereference pane, _xAxis and tAxis.
''' </summary>
Public Class frmGraph
  Private _data As ArrayList

  ' Границы графика
  Private _ymin As Double
  Private _ymax As Double
  ''' <summary>
  ''' Time window limits, held as OLE Automation dates so they can be compared with the X axis scale
  ''' directly.
  ''' </summary>
  Private _xmin As Double
  Private _xmax As Double

  ''' <summary>
  ''' Graph pane of ZedGraphControl1, set in the constructor; every axis and curve routine below
  ''' works through it, so it must be assigned before CreateCurveX, CreateCurveC, CreateCurveT or
  ''' DrawGraph run.
  ''' </summary>
  Private pane As ZedGraph.GraphPane

  ' Кривые уровней топлива
  Private cDUT0 As ZedGraph.LineItem
  Private cDUT1 As ZedGraph.LineItem
  Private cDUT2 As ZedGraph.LineItem
  Private cDUT3 As ZedGraph.LineItem

  ' Массивы данных уровней топлива
  Private lDUT0 As ZedGraph.PointPairList
  Private lDUT1 As ZedGraph.PointPairList
  Private lDUT2 As ZedGraph.PointPairList
  Private lDUT3 As ZedGraph.PointPairList

  ' Кривые температур
  Private cDUT0_t As ZedGraph.LineItem
  Private cDUT1_t As ZedGraph.LineItem
  Private cDUT2_t As ZedGraph.LineItem
  Private cDUT3_t As ZedGraph.LineItem

  ' Массивы данных температур
  Private lDUT0_t As ZedGraph.PointPairList
  Private lDUT1_t As ZedGraph.PointPairList
  Private lDUT2_t As ZedGraph.PointPairList
  Private lDUT3_t As ZedGraph.PointPairList

  ''' <summary>
  ''' Set by CreateCurveX; EventValues compares each packet's time with its Scale.Max to decide when
  ''' to widen the time range.
  ''' </summary>
  Private _xAxis As ZedGraph.XAxis

  ''' <summary>
  ''' Second Y axis, appended after the pane's own Y axis, so it sits at index 1; temperature curves
  ''' select it through YAxisIndex = 1 while level curves stay on index 0 (cAxis).
  ''' </summary>
  Public tAxis As ZedGraph.YAxis
  Public cAxis As ZedGraph.YAxis


  ''' <summary>
  ''' Makes the X axis a date axis, so every X value must be an OLE Automation date (days as a
  ''' Double), which is why the constructor and EventValues store times via ToOADate.
  ''' </summary>
  Private Sub CreateCurveX()
    ' Получим ссылку на оси
    _xAxis = pane.XAxis
    With _xAxis
      .Title.Text = "Дата / Время"
      .Title.FontSpec.Size = 8
      .MajorGrid.IsVisible = True
      .Type = ZedGraph.AxisType.Date
      .Scale.FontSpec.Size = 8
    End With
  End Sub

  ''' <summary>
  ''' Creates and appends the temperature axis with a fixed range of -50 to 100; it must run only
  ''' once, since each call appends another axis.
  ''' </summary>
  Private Sub CreateCurveT()
    tAxis = New ZedGraph.YAxis()
    pane.YAxisList.Add(tAxis)
    With tAxis
      .Title.Text = "Температура, °С"
      .Title.FontSpec.Size = 8
      .Scale.FontSpec.FontColor = Color.Red
      .Title.FontSpec.FontColor = Color.Red
      .MajorTic.IsOpposite = False
      .MinorTic.IsOpposite = False
      .MajorGrid.IsZeroLine = False
      .Scale.Align = ZedGraph.AlignP.Inside
      .Scale.Max = 100
      .Scale.Min = -50
      .Scale.FontSpec.Size = 8
    End With
  End Sub

  ''' <summary>
  ''' Reuses the pane's built-in Y axis for levels, scaled 0 to 4095; the constructor then
  ''' overwrites Min with _ymin (-50) and Max with _ymax (4095).
  ''' </summary>
  Private Sub CreateCurveC()
    cAxis = pane.YAxis
    With cAxis
      .Title.Text = "Уровень топлива"
      .Scale.FontSpec.FontColor = Color.Green
      .Title.FontSpec.FontColor = Color.Green
      .Title.FontSpec.Size = 8
      .Color = Color.Green
      .MajorTic.IsInside = False
      .MinorTic.IsInside = False
      .MajorTic.IsOpposite = False
      .MinorTic.IsOpposite = False
      .Scale.Align = ZedGraph.AlignP.Inside
      .Scale.Min = 0
      .Scale.Max = 4095
      .Scale.FontSpec.Size = 8
    End With
  End Sub

  ''' <summary>
  ''' Declared WithEvents so _device_EventValues runs for each packet raised by the device passed to
  ''' the constructor.
  ''' </summary>
  Private WithEvents _device As Device.clDevice
  ''' <summary>
  ''' Blink timer for lblInd: started by each packet, it fires once after 200 ms and turns the
  ''' indicator back to gray.
  ''' </summary>
  Private WithEvents timer As New Timer

#Region "НАЧАЛО ФОРМЫ"

  ''' <summary>
  ''' Order matters: checkboxes and colour labels are filled from the saved settings before the
  ''' first DrawGraph, and pane is set before the axis routines, since they and DrawGraph
  ''' dereference pane, _xAxis and tAxis.
  ''' </summary>
  Public Sub New(ByVal device As Device.clDevice)
    ' Обязательный вызов для конструктора форм Windows: выполняется один раз при запуске
    InitializeComponent()

    ' Начальная инициализация параметров формы
    With timer
      .Enabled = False
      .Interval = 200
    End With

    _device = device

    ' Инициализация параметров формы
    clr_t0.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(0), 16))
    clr_c0.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(1), 16))
    clr_t1.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(2), 16))
    clr_c1.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(3), 16))
    clr_t2.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(4), 16))
    clr_c2.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(5), 16))
    clr_t3.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(6), 16))
    clr_c3.BackColor = Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(7), 16))

    ' These settings are strings written back as Checked.ToString ("True" or "False"), which CBool
    ' reads back here.
    chDUT0.Checked = CBool(_device._rw.SHOW_DUT(0))
    chDUT1.Checked = CBool(_device._rw.SHOW_DUT(1))
    chDUT2.Checked = CBool(_device._rw.SHOW_DUT(2))
    chDUT3.Checked = CBool(_device._rw.SHOW_DUT(3))
    chMarker.Checked = CBool(_device._rw.SHOW_MARKER)
    CheckBox1.Checked = CBool(_device._rw.SHOW_LEGEND)
    chTepm.Checked = CBool(_device._rw.SHOW_TEMP)
    chBold.Checked = CBool(_device._rw.LINE_X2)

    _data = New ArrayList
    _ymin = -50
    _ymax = 4095
    ' The initial window runs from form opening to one minute later; _xmin is assigned only here,
    ' so the time axis always starts at the moment the form opened.
    _xmin = Now.ToOADate
    _xmax = Now.AddMinutes(1).ToOADate

    pane = ZedGraphControl1.GraphPane

    lDUT0 = New ZedGraph.PointPairList
    lDUT1 = New ZedGraph.PointPairList
    lDUT2 = New ZedGraph.PointPairList
    lDUT3 = New ZedGraph.PointPairList
    lDUT0_t = New ZedGraph.PointPairList
    lDUT1_t = New ZedGraph.PointPairList
    lDUT2_t = New ZedGraph.PointPairList
    lDUT3_t = New ZedGraph.PointPairList

    With pane.Title
      .Text = "Графики"
      .FontSpec.Size = 8
    End With

    pane.Legend.FontSpec.Size = 8
    pane.Legend.IsVisible = False

    ' The X and level axes are configured before CreateCurveT appends the temperature axis, which
    ' keeps level at Y index 0 and temperature at index 1.
    CreateCurveX()
    CreateCurveC()
    CreateCurveT()

    pane.Chart.Fill = New ZedGraph.Fill(Color.White, Color.LightGray, 45.0F)

    _xAxis.Scale.Min = _xmin
    _xAxis.Scale.Max = _xmax
    cAxis.Scale.Min = _ymin
    cAxis.Scale.Max = _ymax

    ' AxisChange recalculates the pane layout after the scale limits above are set.
    ZedGraphControl1.AxisChange()

    DrawGraph()

    ' Both handlers are called directly with Nothing because they ignore their arguments. The
    ' calls apply legend, marker, line-width and visibility choices to the curves DrawGraph just
    ' made, and write the same values back to the settings.
    chMarker_Click(Nothing, Nothing)
    chDUT0_Click(Nothing, Nothing)

  End Sub

  ''' <summary>
  ''' Rebuilds all curves from scratch on each call. The curve list is emptied, then each checked
  ''' sensor gets a level curve, plus a temperature curve when chTepm is checked. The curves reuse
  ''' the persistent point lists, so no history is lost. Colours are re-read from GRAPH_COLOR each
  ''' time, so a colour picked with a btn_clr button appears on the next call.
  ''' </summary>
  Private Sub DrawGraph()
    pane.CurveList.Clear()

    ' ДУТ0
    If chDUT0.Checked Then
      cDUT0 = pane.AddCurve("ДУТ0(Уровень)", lDUT0, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(1), 16)))
      If chMarker.Checked Then
        cDUT0.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT0.Symbol.Size = 2
      Else
        cDUT0.Symbol.Type = ZedGraph.SymbolType.None
      End If

      If chTepm.Checked Then
        cDUT0_t = pane.AddCurve("ДУТ0(Температура)", lDUT0_t, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(0), 16)))
        ' Index 1 is tAxis, so temperatures plot against the -50..100 scale instead of the level
        ' scale.
        cDUT0_t.YAxisIndex = 1
        If chMarker.Checked Then
          cDUT0_t.Symbol.Type = ZedGraph.SymbolType.Circle
          cDUT0_t.Symbol.Size = 2
        Else
          cDUT0_t.Symbol.Type = ZedGraph.SymbolType.None
        End If
      End If
    End If

    ' ДУТ1
    If chDUT1.Checked Then
      cDUT1 = pane.AddCurve("ДУТ1(Уровень)", lDUT1, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(3), 16)))
      If chMarker.Checked Then
        cDUT1.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT1.Symbol.Size = 2
      Else
        cDUT1.Symbol.Type = ZedGraph.SymbolType.None
      End If
      If chTepm.Checked Then
        cDUT1_t = pane.AddCurve("ДУТ1(Температура)", lDUT1_t, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(2), 16)))
        cDUT1_t.YAxisIndex = 1
        If chMarker.Checked Then
          cDUT1_t.Symbol.Type = ZedGraph.SymbolType.Circle
          cDUT1_t.Symbol.Size = 2
        Else
          cDUT1_t.Symbol.Type = ZedGraph.SymbolType.None
        End If
      End If
    End If

    ' ДУТ2
    If chDUT2.Checked Then
      cDUT2 = pane.AddCurve("ДУТ2(Уровень)", lDUT2, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(5), 16)))
      If chMarker.Checked Then
        cDUT2.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT2.Symbol.Size = 2
      Else
        cDUT2.Symbol.Type = ZedGraph.SymbolType.None
      End If

      If chTepm.Checked Then
        cDUT2_t = pane.AddCurve("ДУТ2(Температура)", lDUT2_t, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(4), 16)))
        cDUT2_t.YAxisIndex = 1
        If chMarker.Checked Then
          cDUT2_t.Symbol.Type = ZedGraph.SymbolType.Circle
          cDUT2_t.Symbol.Size = 2
        Else
          cDUT2_t.Symbol.Type = ZedGraph.SymbolType.None
        End If
      End If
    End If

    ' ДУТ3
    If chDUT3.Checked Then
      cDUT3 = pane.AddCurve("ДУТ3(Уровень)", lDUT3, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(7), 16)))
      If chMarker.Checked Then
        cDUT3.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT3.Symbol.Size = 2
      Else
        cDUT3.Symbol.Type = ZedGraph.SymbolType.None
      End If

      If chTepm.Checked Then
        cDUT3_t = pane.AddCurve("ДУТ3(Температура)", lDUT3_t, Color.FromArgb(Convert.ToInt32(_device._rw.GRAPH_COLOR(6), 16)))
        cDUT3_t.YAxisIndex = 1
        If chMarker.Checked Then
          cDUT3_t.Symbol.Type = ZedGraph.SymbolType.Circle
          cDUT3_t.Symbol.Size = 2
        Else
          cDUT3_t.Symbol.Type = ZedGraph.SymbolType.None
        End If
      End If
    End If

    ' Curve fields stay Nothing until their sensor has been drawn at least once, hence the Nothing
    ' checks; width is 2 with chBold checked, otherwise 1.
    Dim linew As Integer = 1
    If chBold.Checked Then linew = 2
    If cDUT0 IsNot Nothing Then cDUT0.Line.Width = linew
    If cDUT0_t IsNot Nothing Then cDUT0_t.Line.Width = linew
    If cDUT1 IsNot Nothing Then cDUT1.Line.Width = linew
    If cDUT1_t IsNot Nothing Then cDUT1_t.Line.Width = linew
    If cDUT2 IsNot Nothing Then cDUT2.Line.Width = linew
    If cDUT2_t IsNot Nothing Then cDUT2_t.Line.Width = linew
    If cDUT3 IsNot Nothing Then cDUT3.Line.Width = linew
    If cDUT3_t IsNot Nothing Then cDUT3_t.Line.Width = linew

    ' Only requests a repaint; the axis layout is not recalculated here.
    ZedGraphControl1.Invalidate()
  End Sub

  Private Sub frmGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
    ' Releasing the device unhooks its readings from this closed form.
    _device = Nothing
    Me.Dispose()
  End Sub

#End Region

#Region "ОБРАБОТКА ДАННЫХ"


  ''' <summary>
  ''' Runs for each complete packet the device reports. It lights the indicator, widens the time
  ''' axis if needed, appends one point per channel to all eight lists, refreshes the readout labels
  ''' and redraws.
  ''' </summary>
  Private Sub _device_EventValues() Handles _device.EventValues
    ' Вызывается событие получения полного пакета данных
    lblInd.Image = My.Resources.Resources.green1

    ' Time is read once, so all eight points share the same X value and match the axis check
    ' below.
    Dim _now As Date = Now

    ' Проверим новую границу графика
    If _now.ToOADate > _xAxis.Scale.Max Then
      ' When a packet falls past the right edge, the edge jumps 256 seconds ahead while the left
      ' edge stays at _xmin. Example: opened at 10:00:00, the max is 10:01:00; a packet at
      ' 10:01:00.2 sets the max to 10:05:16.2, and no further widening happens until that time
      ' passes.
      _xmax = _now.AddSeconds(256).ToOADate
      _xAxis.Scale.Min = _xmin
      _xAxis.Scale.Max = _xmax
      ZedGraphControl1.AxisChange()
      ZedGraphControl1.Invalidate()
    End If

    ' For each channel 0 to 3, LEVEL and TEMP feed both the point lists and the readout labels;
    ' CURRENT, CAPACITY and STATUS feed only the labels.
    Dim dp As Device.clDeviceInfo = _device.DeviceProgram
    lDUT0.Add(_now.ToOADate(), dp.LEVEL(0, True))
    lDUT1.Add(_now.ToOADate(), dp.LEVEL(1, True))
    lDUT2.Add(_now.ToOADate(), dp.LEVEL(2, True))
    lDUT3.Add(_now.ToOADate(), dp.LEVEL(3, True))
    lDUT0_t.Add(_now.ToOADate(), dp.TEMP(0, True))
    lDUT1_t.Add(_now.ToOADate(), dp.TEMP(1, True))
    lDUT2_t.Add(_now.ToOADate(), dp.TEMP(2, True))
    lDUT3_t.Add(_now.ToOADate(), dp.TEMP(3, True))

    T0.Text = dp.TEMP(0, True).ToString
    T1.Text = dp.TEMP(1, True).ToString
    T2.Text = dp.TEMP(2, True).ToString
    T3.Text = dp.TEMP(3, True).ToString

    L0.Text = dp.LEVEL(0, True).ToString
    L1.Text = dp.LEVEL(1, True).ToString
    L2.Text = dp.LEVEL(2, True).ToString
    L3.Text = dp.LEVEL(3, True).ToString

    C0.Text = dp.CURRENT(0, True).ToString
    C1.Text = dp.CURRENT(1, True).ToString
    C2.Text = dp.CURRENT(2, True).ToString
    C3.Text = dp.CURRENT(3, True).ToString

    F0.Text = dp.CAPACITY(0, True).ToString
    F1.Text = dp.CAPACITY(1, True).ToString
    F2.Text = dp.CAPACITY(2, True).ToString
    F3.Text = dp.CAPACITY(3, True).ToString

    S0.Text = dp.STATUS(0, True).ToString
    S1.Text = dp.STATUS(1, True).ToString
    S2.Text = dp.STATUS(2, True).ToString
    S3.Text = dp.STATUS(3, True).ToString
    dp = Nothing

    ' Shows the serial protocol in use; a value outside these four cases leaves the label text as
    ' it was.
    Select Case _device.comport.ProtokolType
      Case IOSerial.clComPort.eProtokolType.NONE
        lblThreadName.Text = "Неопределен"
      Case IOSerial.clComPort.eProtokolType.CENTRONIX
        lblThreadName.Text = "Centronix-MD"
      Case IOSerial.clComPort.eProtokolType.CENTRONIXOM_BINARY
        lblThreadName.Text = "Centronix-OM (двоичный)"
      Case IOSerial.clComPort.eProtokolType.CENTRONIXOM_ASCII
        lblThreadName.Text = "Centronix-OM (ASCII)"
    End Select
    lblData.Text = _device.comport.GetDataString

    ' Redrawing after adding points makes the curves include this packet and pick up any checkbox
    ' or colour change made since the previous packet.
    DrawGraph()

    ' Starts the 200 ms countdown that turns the indicator back to gray in timer_Tick.
    timer.Enabled = True
  End Sub

#End Region

#Region "ОБРАБОТКА КОМАНД В ФОРМЕ"

  ''' <summary>
  ''' Shared by all four sensor checkboxes. It shows or hides each existing curve's line and makes
  ''' temperature lines follow their sensor only while chTepm is checked. It also saves the four
  ''' choices. A newly checked sensor gets its curves only when DrawGraph runs on the next packet.
  ''' </summary>
  Private Sub chDUT0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chDUT0.Click, chDUT1.Click, chDUT2.Click, chDUT3.Click
    If cDUT0 IsNot Nothing Then cDUT0.Line.IsVisible = chDUT0.Checked
    If cDUT1 IsNot Nothing Then cDUT1.Line.IsVisible = chDUT1.Checked
    If cDUT2 IsNot Nothing Then cDUT2.Line.IsVisible = chDUT2.Checked
    If cDUT3 IsNot Nothing Then cDUT3.Line.IsVisible = chDUT3.Checked

    ' Включение графиков температуры
    If chTepm.Checked Then
      If cDUT0_t IsNot Nothing Then cDUT0_t.Line.IsVisible = chDUT0.Checked
      If cDUT1_t IsNot Nothing Then cDUT1_t.Line.IsVisible = chDUT1.Checked
      If cDUT2_t IsNot Nothing Then cDUT2_t.Line.IsVisible = chDUT2.Checked
      If cDUT3_t IsNot Nothing Then cDUT3_t.Line.IsVisible = chDUT3.Checked
    Else
      If cDUT0_t IsNot Nothing Then cDUT0_t.Line.IsVisible = False
      If cDUT1_t IsNot Nothing Then cDUT1_t.Line.IsVisible = False
      If cDUT2_t IsNot Nothing Then cDUT2_t.Line.IsVisible = False
      If cDUT3_t IsNot Nothing Then cDUT3_t.Line.IsVisible = False
    End If

    _device._rw.SHOW_DUT(0) = chDUT0.Checked.ToString
    _device._rw.SHOW_DUT(1) = chDUT1.Checked.ToString
    _device._rw.SHOW_DUT(2) = chDUT2.Checked.ToString
    _device._rw.SHOW_DUT(3) = chDUT3.Checked.ToString

    ZedGraphControl1.AxisChange()
    ZedGraphControl1.Invalidate()
  End Sub

  ''' <summary>
  ''' Shared by the marker, temperature, line-width and legend checkboxes; it reapplies all four
  ''' choices to every existing curve and saves them. Toggling chTepm here does not add or remove
  ''' temperature curves; that happens in DrawGraph on the next packet.
  ''' </summary>
  Private Sub chMarker_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chMarker.Click, chTepm.Click, chBold.Click, CheckBox1.Click
    ' Показ легенды
    pane.Legend.IsVisible = CheckBox1.Checked

    ' Показ маркеров
    If chMarker.Checked Then
      ' Markers are circles of size 2, matching what DrawGraph sets, so a later redraw keeps the
      ' same look.
      If cDUT0 IsNot Nothing Then
        cDUT0.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT0.Symbol.Size = 2
      End If

      If cDUT1 IsNot Nothing Then
        cDUT1.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT1.Symbol.Size = 2
      End If

      If cDUT2 IsNot Nothing Then
        cDUT2.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT2.Symbol.Size = 2
      End If

      If cDUT3 IsNot Nothing Then
        cDUT3.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT3.Symbol.Size = 2
      End If

      If cDUT0_t IsNot Nothing Then
        cDUT0_t.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT0_t.Symbol.Size = 2
      End If

      If cDUT1_t IsNot Nothing Then
        cDUT1_t.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT1_t.Symbol.Size = 2
      End If

      If cDUT2_t IsNot Nothing Then
        cDUT2_t.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT2_t.Symbol.Size = 2
      End If

      If cDUT3_t IsNot Nothing Then
        cDUT3_t.Symbol.Type = ZedGraph.SymbolType.Circle
        cDUT3_t.Symbol.Size = 2
      End If
    Else
      If cDUT0 IsNot Nothing Then cDUT0.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT1 IsNot Nothing Then cDUT1.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT2 IsNot Nothing Then cDUT2.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT3 IsNot Nothing Then cDUT3.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT0_t IsNot Nothing Then cDUT0_t.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT1_t IsNot Nothing Then cDUT1_t.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT2_t IsNot Nothing Then cDUT2_t.Symbol.Type = ZedGraph.SymbolType.None
      If cDUT3_t IsNot Nothing Then cDUT3_t.Symbol.Type = ZedGraph.SymbolType.None
    End If

    ' Показ линии х2 
    Dim linew As Integer = 1
    If chBold.Checked Then linew = 2
    If cDUT0 IsNot Nothing Then cDUT0.Line.Width = linew
    If cDUT1 IsNot Nothing Then cDUT1.Line.Width = linew
    If cDUT2 IsNot Nothing Then cDUT2.Line.Width = linew
    If cDUT3 IsNot Nothing Then cDUT3.Line.Width = linew
    If cDUT0_t IsNot Nothing Then cDUT0_t.Line.Width = linew
    If cDUT1_t IsNot Nothing Then cDUT1_t.Line.Width = linew
    If cDUT2_t IsNot Nothing Then cDUT2_t.Line.Width = linew
    If cDUT3_t IsNot Nothing Then cDUT3_t.Line.Width = linew

    ZedGraphControl1.AxisChange()
    ZedGraphControl1.Invalidate()

    _device._rw.SHOW_MARKER = chMarker.Checked.ToString
    _device._rw.SHOW_LEGEND = CheckBox1.Checked.ToString
    _device._rw.SHOW_TEMP = chTepm.Checked.ToString
    _device._rw.LINE_X2 = chBold.Checked.ToString
  End Sub

  ''' <summary>
  ''' Opens the device's serial port on demand and sets EnableEventReceived, then reports success or
  ''' the exception text in a message box.
  ''' </summary>
  Private Sub OpenCurrentComm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenCurrentComm.Click
    If _device IsNot Nothing Then
      ' The port is opened only when it is closed, so a second click does nothing.
      ' A port that is busy or absent is reported instead.
      If Not _device.comport.Port.IsOpen Then
        Try
          _device.comport.Port.Open()
          _device.comport.EnableEventReceived = True
          MessageBox.Show("СОМ Порт открыт!", My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
          MessageBox.Show(ex.Message, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
      End If
    End If
  End Sub

  ''' <summary>
  ''' Shared by the eight colour buttons. Each button's Tag holds the Name of its colour label, and
  ''' that label's Tag holds its index into GRAPH_COLOR. Controls.Find searches child controls
  ''' recursively, and the first match is used.
  ''' </summary>
  Private Sub btn_clr_t0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_clr_t0.Click, btn_clr_t3.Click, btn_clr_t2.Click, btn_clr_t1.Click, btn_clr_c3.Click, btn_clr_c2.Click, btn_clr_c1.Click, btn_clr_c0.Click
    Dim b As Label = CType(Controls.Find(CType(sender, Button).Tag.ToString, True)(0), Label)
    Dim _cd As ColorDialog = New ColorDialog With {.Color = b.BackColor}
    If _cd.ShowDialog = Windows.Forms.DialogResult.OK Then
      b.BackColor = _cd.Color
      ' The colour is stored as hex ARGB, e.g. opaque red as "FFFF0000", the form that the
      ' constructor and DrawGraph parse back with Convert.ToInt32(..., 16).
      _device._rw.GRAPH_COLOR(CInt(b.Tag)) = _cd.Color.ToArgb.ToString("X")
    End If
    ' The dialog is disposed whether or not the user confirmed.
    _cd.Dispose()
    _cd = Nothing
  End Sub

  ''' <summary>
  ''' Disabling the timer first makes it tick once for each countdown that a packet starts.
  ''' </summary>
  Private Sub timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timer.Tick
    timer.Enabled = False
    lblInd.Image = My.Resources.Resources.gray1
  End Sub

  Private Sub lblInd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblInd.Click

  End Sub

#End Region

End Class
