Imports System.ComponentModel
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblPort = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblDevice = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblInfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblProg_v = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsPCB = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsProtokolV = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsInterface = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pbProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.lblLog = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblInd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnConnectGSM = New System.Windows.Forms.ToolStripButton()
        Me.btnConnectUSB = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnApply = New System.Windows.Forms.ToolStripButton()
        Me.tbnVerifyAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOptions = New System.Windows.Forms.ToolStripButton()
        Me.btnDeviceInfo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHelp = New System.Windows.Forms.ToolStripButton()
        Me.btnDefault = New System.Windows.Forms.ToolStripButton()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.lblInfoEnable = New System.Windows.Forms.Label()
        Me.SaveFileDialog2 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OM_INTERVAL_NUD = New System.Windows.Forms.NumericUpDown()
        Me.MD_INTERVAL_NUD = New System.Windows.Forms.NumericUpDown()
        Me.WIRE1_REZISTOR_chk = New System.Windows.Forms.CheckBox()
        Me.OFF_PROTOKOL_RB = New System.Windows.Forms.RadioButton()
        Me.OM_RB_bin = New System.Windows.Forms.RadioButton()
        Me.MD_RB = New System.Windows.Forms.RadioButton()
        Me.MD_1WIRE_CHK = New System.Windows.Forms.CheckBox()
        Me.DIAPPAZON_cmb = New System.Windows.Forms.ComboBox()
        Me.btnADRESS_CHANGE = New System.Windows.Forms.Button()
        Me.chkFindFF = New System.Windows.Forms.CheckBox()
        Me.TARIROVKA_RB = New System.Windows.Forms.RadioButton()
        Me.REGISTRATOR_CHK = New System.Windows.Forms.CheckBox()
        Me.NONE_RB = New System.Windows.Forms.RadioButton()
        Me.SUMMATOR_RB = New System.Windows.Forms.RadioButton()
        Me.ADRESS_NUD = New System.Windows.Forms.NumericUpDown()
        Me.TIZM_nud = New System.Windows.Forms.NumericUpDown()
        Me.ADRESSRADIO_NUD = New System.Windows.Forms.NumericUpDown()
        Me.SENSORLEN_ZAVOD_lbl = New System.Windows.Forms.Label()
        Me.btnCalibrovkaStart = New System.Windows.Forms.Button()
        Me.INTERFACE_1WIRE_rb = New System.Windows.Forms.RadioButton()
        Me.INTERFACE_RS485_rb = New System.Windows.Forms.RadioButton()
        Me.ADRESS_OUT3_nud = New System.Windows.Forms.NumericUpDown()
        Me.ADRESS_OUT2_nud = New System.Windows.Forms.NumericUpDown()
        Me.ADRESS_OUT1_nud = New System.Windows.Forms.NumericUpDown()
        Me.SENSORCOUNT_nud = New System.Windows.Forms.NumericUpDown()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnReadDataToBaza = New System.Windows.Forms.Button()
        Me.btnReadData = New System.Windows.Forms.Button()
        Me.btnSetTime = New System.Windows.Forms.Button()
        Me.btnClearEE = New System.Windows.Forms.Button()
        Me.btnTrackKalibrovka = New System.Windows.Forms.Button()
        Me.KOEFTRACK_nud = New System.Windows.Forms.NumericUpDown()
        Me.DELTAT_nud = New System.Windows.Forms.NumericUpDown()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.btnStream2 = New System.Windows.Forms.Button()
        Me.lblSymCap_l = New System.Windows.Forms.Label()
        Me.NameSymCap_l = New System.Windows.Forms.Label()
        Me.lblSumCap_ue = New System.Windows.Forms.Label()
        Me.NameSumCap_ue = New System.Windows.Forms.Label()
        Me.lblT = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.ClTab1 = New DUT.clTab()
        Me.tpMain = New DUT.clTabPage()
        Me.PANEL_MAIN = New System.Windows.Forms.GroupBox()
        Me.SENSORLEN_nud = New System.Windows.Forms.NumericUpDown()
        Me.chTermoCouple = New System.Windows.Forms.CheckBox()
        Me.RS232_PARAM_GB = New System.Windows.Forms.GroupBox()
        Me.RS232_Param_lbl = New System.Windows.Forms.Label()
        Me.btnSetParamRS232 = New System.Windows.Forms.Button()
        Me.ANALOG_GRB = New System.Windows.Forms.GroupBox()
        Me.ANALOG_DIAPAZON2_RB = New System.Windows.Forms.RadioButton()
        Me.ANALOG_DIAPAZON1_RB = New System.Windows.Forms.RadioButton()
        Me.F_GRB = New System.Windows.Forms.GroupBox()
        Me.R_PULL_UP_CH = New System.Windows.Forms.CheckBox()
        Me.F_HIGH_NUD = New System.Windows.Forms.NumericUpDown()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.F_LOW_NUD = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.INTERVAL_THREAD_GB = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.RS232_GB = New System.Windows.Forms.GroupBox()
        Me.OM_RB_asc = New System.Windows.Forms.RadioButton()
        Me.WIRE1_GB = New System.Windows.Forms.GroupBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.lblRPInfo = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ID_lbl_ = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpCalibrovka = New DUT.clTabPage()
        Me.PANEL_CALIBROVKA = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblInfoCalibrovka = New System.Windows.Forms.Label()
        Me.KALIBROVKA_PANEL = New WindowsControlLibrary1.UserControl1()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblFinish = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chk1 = New System.Windows.Forms.CheckBox()
        Me.RB2 = New System.Windows.Forms.RadioButton()
        Me.RB1 = New System.Windows.Forms.RadioButton()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.nud1 = New System.Windows.Forms.NumericUpDown()
        Me.lblnudinfo = New System.Windows.Forms.Label()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tpTarirovka = New DUT.clTabPage()
        Me.PANEL_TARIROVKA = New System.Windows.Forms.GroupBox()
        Me.TARIROVKA_PANELS = New WindowsControlLibrary1.UserControl1()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.TARIROVKA0 = New Tarirovka.UserControl1()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.TARIROVKA1 = New Tarirovka.UserControl1()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.TARIROVKA2 = New Tarirovka.UserControl1()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.TARIROVKA3 = New Tarirovka.UserControl1()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tsOpenDataTable = New System.Windows.Forms.ToolStripButton()
        Me.tsSaveDataTable = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnWrite = New System.Windows.Forms.ToolStripButton()
        Me.btnRead = New System.Windows.Forms.ToolStripButton()
        Me.btnVerify = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnStream = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsKoef = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsDatchks = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsGraph = New System.Windows.Forms.ToolStripButton()
        Me.btnViewAllData = New System.Windows.Forms.ToolStripButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.tpSummator = New DUT.clTabPage()
        Me.PANEL_SUMMATOR = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tpRegistrator = New DUT.clTabPage()
        Me.PANEL_REGISTRATOR = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.StatusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.OM_INTERVAL_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MD_INTERVAL_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRESS_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TIZM_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRESSRADIO_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRESS_OUT3_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRESS_OUT2_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ADRESS_OUT1_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SENSORCOUNT_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KOEFTRACK_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DELTAT_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.ClTab1.SuspendLayout()
        Me.tpMain.SuspendLayout()
        Me.PANEL_MAIN.SuspendLayout()
        CType(Me.SENSORLEN_nud, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RS232_PARAM_GB.SuspendLayout()
        Me.ANALOG_GRB.SuspendLayout()
        Me.F_GRB.SuspendLayout()
        CType(Me.F_HIGH_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.F_LOW_NUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.INTERVAL_THREAD_GB.SuspendLayout()
        Me.RS232_GB.SuspendLayout()
        Me.WIRE1_GB.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tpCalibrovka.SuspendLayout()
        Me.PANEL_CALIBROVKA.SuspendLayout()
        Me.KALIBROVKA_PANEL.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpTarirovka.SuspendLayout()
        Me.PANEL_TARIROVKA.SuspendLayout()
        Me.TARIROVKA_PANELS.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.tpSummator.SuspendLayout()
        Me.PANEL_SUMMATOR.SuspendLayout()
        Me.tpRegistrator.SuspendLayout()
        Me.PANEL_REGISTRATOR.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPort, Me.lblDevice, Me.lblInfo, Me.ToolStripStatusLabel2, Me.lblProg_v, Me.tsPCB, Me.ToolStripStatusLabel1, Me.tsProtokolV, Me.tsInterface, Me.pbProgress, Me.lblLog, Me.lblInd})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 538)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(794, 34)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lblPort
        '
        Me.lblPort.AutoSize = False
        Me.lblPort.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblPort.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(46, 29)
        Me.lblPort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPort.ToolTipText = "Текущий СОМ порт"
        '
        'lblDevice
        '
        Me.lblDevice.AutoSize = False
        Me.lblDevice.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblDevice.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.lblDevice.Name = "lblDevice"
        Me.lblDevice.Size = New System.Drawing.Size(160, 29)
        Me.lblDevice.Text = "Устройство не обнаружено"
        Me.lblDevice.ToolTipText = "Тип и адрес текущего устройства"
        '
        'lblInfo
        '
        Me.lblInfo.AutoSize = False
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(221, 29)
        Me.lblInfo.Spring = True
        Me.lblInfo.Text = "Чтение успешно завершено..."
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblInfo.ToolTipText = "Строка информационных сообщений"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(28, 29)
        Me.ToolStripStatusLabel2.Text = "FW"
        '
        'lblProg_v
        '
        Me.lblProg_v.AutoSize = False
        Me.lblProg_v.Name = "lblProg_v"
        Me.lblProg_v.Size = New System.Drawing.Size(25, 29)
        Me.lblProg_v.Text = "???"
        '
        'tsPCB
        '
        Me.tsPCB.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.tsPCB.Name = "tsPCB"
        Me.tsPCB.Size = New System.Drawing.Size(26, 29)
        Me.tsPCB.Text = "???"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel1.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(20, 29)
        Me.ToolStripStatusLabel1.Text = "П"
        '
        'tsProtokolV
        '
        Me.tsProtokolV.AutoSize = False
        Me.tsProtokolV.Name = "tsProtokolV"
        Me.tsProtokolV.Size = New System.Drawing.Size(20, 29)
        Me.tsProtokolV.Text = "v0"
        Me.tsProtokolV.ToolTipText = "Версия протокола обмена с устройством"
        '
        'tsInterface
        '
        Me.tsInterface.AutoSize = False
        Me.tsInterface.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.tsInterface.Name = "tsInterface"
        Me.tsInterface.Size = New System.Drawing.Size(92, 29)
        Me.tsInterface.Text = "----"
        Me.tsInterface.ToolTipText = "Текущий интерфейс подключения устройства"
        '
        'pbProgress
        '
        Me.pbProgress.Name = "pbProgress"
        Me.pbProgress.Size = New System.Drawing.Size(100, 28)
        Me.pbProgress.ToolTipText = "Индикатор процесса"
        '
        'lblLog
        '
        Me.lblLog.AutoSize = False
        Me.lblLog.BackColor = System.Drawing.Color.Khaki
        Me.lblLog.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.lblLog.BorderStyle = System.Windows.Forms.Border3DStyle.Adjust
        Me.lblLog.DoubleClickEnabled = True
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(23, 29)
        Me.lblLog.Text = "log"
        Me.lblLog.ToolTipText = "LOG-файл, открывается двойным ""кликом"" мыши"
        '
        'lblInd
        '
        Me.lblInd.Image = My.Resources.Resources.green1
        Me.lblInd.Name = "lblInd"
        Me.lblInd.Size = New System.Drawing.Size(16, 29)
        Me.lblInd.Tag = "1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnConnectGSM, Me.btnConnectUSB, Me.ToolStripSeparator1, Me.btnApply, Me.tbnVerifyAll, Me.ToolStripSeparator4, Me.btnSave, Me.btnOpen, Me.ToolStripSeparator3, Me.btnOptions, Me.btnDeviceInfo, Me.ToolStripSeparator2, Me.btnHelp, Me.btnDefault})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.ShowItemToolTips = False
        Me.ToolStrip1.Size = New System.Drawing.Size(794, 38)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnConnectGSM
        '
        Me.btnConnectGSM.AutoToolTip = False
        Me.btnConnectGSM.Image = CType(resources.GetObject("btnConnectGSM.Image"), System.Drawing.Image)
        Me.btnConnectGSM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnectGSM.Name = "btnConnectGSM"
        Me.btnConnectGSM.Size = New System.Drawing.Size(81, 35)
        Me.btnConnectGSM.Text = "Подключить"
        Me.btnConnectGSM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConnectGSM.ToolTipText = "GSM соединение c устройством"
        Me.btnConnectGSM.Visible = False
        '
        'btnConnectUSB
        '
        Me.btnConnectUSB.Image = CType(resources.GetObject("btnConnectUSB.Image"), System.Drawing.Image)
        Me.btnConnectUSB.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConnectUSB.Name = "btnConnectUSB"
        Me.btnConnectUSB.Size = New System.Drawing.Size(81, 35)
        Me.btnConnectUSB.Text = "Подключить"
        Me.btnConnectUSB.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnConnectUSB.ToolTipText = "Подключение к устройству и чтение настроек, введеных ранее"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 38)
        '
        'btnApply
        '
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(61, 35)
        Me.btnApply.Text = "Записать"
        Me.btnApply.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnApply.ToolTipText = "Запись в устройство всех введеных в текущем сеансе работы программы настроек"
        '
        'tbnVerifyAll
        '
        Me.tbnVerifyAll.Image = CType(resources.GetObject("tbnVerifyAll.Image"), System.Drawing.Image)
        Me.tbnVerifyAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbnVerifyAll.Name = "tbnVerifyAll"
        Me.tbnVerifyAll.Size = New System.Drawing.Size(65, 35)
        Me.tbnVerifyAll.Text = "Проверка"
        Me.tbnVerifyAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tbnVerifyAll.ToolTipText = "Считывание настроек и сравнение их с настройками, измененными в текущем сеансе р" & _
            "аботы с программой"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 38)
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(69, 35)
        Me.btnSave.Text = "Сохранить"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSave.ToolTipText = "Сохранение всех настроек устройства в файл"
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(58, 35)
        Me.btnOpen.Text = "Открыть"
        Me.btnOpen.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOpen.ToolTipText = "Открыть файл с настройками устройства"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 38)
        '
        'btnOptions
        '
        Me.btnOptions.AutoToolTip = False
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(71, 35)
        Me.btnOptions.Text = "Настройки"
        Me.btnOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnOptions.ToolTipText = "Настройки программы"
        '
        'btnDeviceInfo
        '
        Me.btnDeviceInfo.AutoToolTip = False
        Me.btnDeviceInfo.Image = CType(resources.GetObject("btnDeviceInfo.Image"), System.Drawing.Image)
        Me.btnDeviceInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeviceInfo.Name = "btnDeviceInfo"
        Me.btnDeviceInfo.Size = New System.Drawing.Size(85, 35)
        Me.btnDeviceInfo.Text = "Информация"
        Me.btnDeviceInfo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDeviceInfo.ToolTipText = "Информация о программе"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 38)
        Me.ToolStripSeparator2.Visible = False
        '
        'btnHelp
        '
        Me.btnHelp.AutoToolTip = False
        Me.btnHelp.Image = CType(resources.GetObject("btnHelp.Image"), System.Drawing.Image)
        Me.btnHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(60, 35)
        Me.btnHelp.Text = "Помощь"
        Me.btnHelp.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnHelp.ToolTipText = "Включение/Отключение всплывающих подсказок"
        '
        'btnDefault
        '
        Me.btnDefault.Image = CType(resources.GetObject("btnDefault.Image"), System.Drawing.Image)
        Me.btnDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDefault.Name = "btnDefault"
        Me.btnDefault.Size = New System.Drawing.Size(96, 35)
        Me.btnDefault.Text = "По умолчанию"
        Me.btnDefault.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnDefault.ToolTipText = "Врзврат к заводским настройкам"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.DefaultExt = "*.dtc"
        Me.SaveFileDialog1.Filter = "Файл конфигурации устройства (*.dtc)|*.dtc"
        Me.SaveFileDialog1.RestoreDirectory = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*.dtc"
        Me.OpenFileDialog1.Filter = "Файл конфигурации устройства (*.dtc)|*.dtc"
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'GroupBox3
        '
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(3, 30)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(451, 446)
        Me.GroupBox3.TabIndex = 53
        Me.GroupBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Enabled = False
        Me.Label3.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(451, 27)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Общие настройки"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Location = New System.Drawing.Point(164, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(457, 479)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Основные параметры"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label9.Enabled = False
        Me.Label9.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(451, 27)
        Me.Label9.TabIndex = 52
        Me.Label9.Text = "Общие настройки"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label10)
        Me.TabPage6.Location = New System.Drawing.Point(164, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(457, 479)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Тарировка"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label10.Enabled = False
        Me.Label10.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label10.Location = New System.Drawing.Point(3, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(451, 27)
        Me.Label10.TabIndex = 52
        Me.Label10.Text = "Общие настройки"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label11)
        Me.TabPage7.Location = New System.Drawing.Point(164, 4)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(457, 479)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Сумматор"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label11.Enabled = False
        Me.Label11.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label11.Location = New System.Drawing.Point(0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(457, 27)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Общие настройки"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage8
        '
        Me.TabPage8.Location = New System.Drawing.Point(164, 4)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(457, 479)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "Регистратор"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'lblInfoEnable
        '
        Me.lblInfoEnable.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfoEnable.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoEnable.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblInfoEnable.ForeColor = System.Drawing.Color.Red
        Me.lblInfoEnable.Location = New System.Drawing.Point(609, 4)
        Me.lblInfoEnable.Name = "lblInfoEnable"
        Me.lblInfoEnable.Size = New System.Drawing.Size(179, 28)
        Me.lblInfoEnable.TabIndex = 1
        Me.lblInfoEnable.Text = "Идет калибровка функции контроля пройденноно пути!"
        Me.lblInfoEnable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblInfoEnable.Visible = False
        '
        'SaveFileDialog2
        '
        Me.SaveFileDialog2.DefaultExt = "*.dtt"
        Me.SaveFileDialog2.Filter = "Файл данных (*.dtt)|*.dtt"
        Me.SaveFileDialog2.RestoreDirectory = True
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.DefaultExt = "*.dtt"
        Me.OpenFileDialog2.Filter = "Файл данных (*.dtt)|*.dtt"
        Me.OpenFileDialog2.RestoreDirectory = True
        Me.OpenFileDialog2.Title = "Открыть сохраненные данные "
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "gray1.ico")
        Me.ImageList1.Images.SetKeyName(1, "green1.ico")
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = False
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
        '
        'OM_INTERVAL_NUD
        '
        Me.OM_INTERVAL_NUD.Location = New System.Drawing.Point(234, 19)
        Me.OM_INTERVAL_NUD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.OM_INTERVAL_NUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.OM_INTERVAL_NUD.Name = "OM_INTERVAL_NUD"
        Me.OM_INTERVAL_NUD.Size = New System.Drawing.Size(52, 20)
        Me.OM_INTERVAL_NUD.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.OM_INTERVAL_NUD, "Периодичность выдачи данных в потоке Torviria-OM")
        Me.OM_INTERVAL_NUD.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'MD_INTERVAL_NUD
        '
        Me.MD_INTERVAL_NUD.Location = New System.Drawing.Point(91, 21)
        Me.MD_INTERVAL_NUD.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.MD_INTERVAL_NUD.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.MD_INTERVAL_NUD.Name = "MD_INTERVAL_NUD"
        Me.MD_INTERVAL_NUD.Size = New System.Drawing.Size(52, 20)
        Me.MD_INTERVAL_NUD.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.MD_INTERVAL_NUD, "Периодичность выдачи данных в потоке Torviria-MD")
        Me.MD_INTERVAL_NUD.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'WIRE1_REZISTOR_chk
        '
        Me.WIRE1_REZISTOR_chk.Location = New System.Drawing.Point(306, 40)
        Me.WIRE1_REZISTOR_chk.Name = "WIRE1_REZISTOR_chk"
        Me.WIRE1_REZISTOR_chk.Size = New System.Drawing.Size(296, 19)
        Me.WIRE1_REZISTOR_chk.TabIndex = 0
        Me.WIRE1_REZISTOR_chk.Text = "Включить подтягивающий резистор на шине 1-Wire"
        Me.ToolTip1.SetToolTip(Me.WIRE1_REZISTOR_chk, "Включение подтягивающего резистор на шине 1-Wire")
        Me.WIRE1_REZISTOR_chk.UseVisualStyleBackColor = True
        '
        'OFF_PROTOKOL_RB
        '
        Me.OFF_PROTOKOL_RB.AutoSize = True
        Me.OFF_PROTOKOL_RB.Location = New System.Drawing.Point(189, 20)
        Me.OFF_PROTOKOL_RB.Name = "OFF_PROTOKOL_RB"
        Me.OFF_PROTOKOL_RB.Size = New System.Drawing.Size(83, 17)
        Me.OFF_PROTOKOL_RB.TabIndex = 2
        Me.OFF_PROTOKOL_RB.TabStop = True
        Me.OFF_PROTOKOL_RB.Text = "Отключены"
        Me.ToolTip1.SetToolTip(Me.OFF_PROTOKOL_RB, "Поток передачи данных по интерфейсу RS232 или RS485 - отключен")
        Me.OFF_PROTOKOL_RB.UseVisualStyleBackColor = True
        '
        'OM_RB_bin
        '
        Me.OM_RB_bin.AutoSize = True
        Me.OM_RB_bin.Location = New System.Drawing.Point(14, 43)
        Me.OM_RB_bin.Name = "OM_RB_bin"
        Me.OM_RB_bin.Size = New System.Drawing.Size(154, 17)
        Me.OM_RB_bin.TabIndex = 1
        Me.OM_RB_bin.TabStop = True
        Me.OM_RB_bin.Text = "Протокол LLS (двоичный)"
        Me.ToolTip1.SetToolTip(Me.OM_RB_bin, "После сброса питания устройства, по интерфейсу RS232 или RS485, будет включен пот" & _
                "ок передачи данных совместимый с форматом большенства производителей датчиков у" & _
                "ровня топлива (LLS, Стрела, ДУТ-Е)")
        Me.OM_RB_bin.UseVisualStyleBackColor = True
        '
        'MD_RB
        '
        Me.MD_RB.AutoSize = True
        Me.MD_RB.Location = New System.Drawing.Point(14, 20)
        Me.MD_RB.Name = "MD_RB"
        Me.MD_RB.Size = New System.Drawing.Size(148, 17)
        Me.MD_RB.TabIndex = 0
        Me.MD_RB.TabStop = True
        Me.MD_RB.Text = "Протокол Torviria-MDV"
        Me.ToolTip1.SetToolTip(Me.MD_RB, "После сброса питания устройства, по интерфейсу RS232 или RS485,будет включен пото" & _
                "к передачи данных")
        Me.MD_RB.UseVisualStyleBackColor = True
        '
        'MD_1WIRE_CHK
        '
        Me.MD_1WIRE_CHK.AutoSize = True
        Me.MD_1WIRE_CHK.Location = New System.Drawing.Point(13, 19)
        Me.MD_1WIRE_CHK.Name = "MD_1WIRE_CHK"
        Me.MD_1WIRE_CHK.Size = New System.Drawing.Size(149, 17)
        Me.MD_1WIRE_CHK.TabIndex = 1
        Me.MD_1WIRE_CHK.Text = "Протокол Torviria-MDV"
        Me.ToolTip1.SetToolTip(Me.MD_1WIRE_CHK, "После сброса питания устройства, по интерфейсу 1-Wire,будет включен поток передачи" & _
                " данных")
        Me.MD_1WIRE_CHK.UseVisualStyleBackColor = True
        '
        'DIAPPAZON_cmb
        '
        Me.DIAPPAZON_cmb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DIAPPAZON_cmb.FormattingEnabled = True
        Me.DIAPPAZON_cmb.Items.AddRange(New Object() {"1023", "4095"})
        Me.DIAPPAZON_cmb.Location = New System.Drawing.Point(209, 117)
        Me.DIAPPAZON_cmb.Name = "DIAPPAZON_cmb"
        Me.DIAPPAZON_cmb.Size = New System.Drawing.Size(64, 21)
        Me.DIAPPAZON_cmb.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.DIAPPAZON_cmb, "Верхняя граница диапазона выходных данных об уровне (или объеме) топлива по цифра" & _
                "м интерфейсам")
        '
        'btnADRESS_CHANGE
        '
        Me.btnADRESS_CHANGE.Location = New System.Drawing.Point(306, 11)
        Me.btnADRESS_CHANGE.Name = "btnADRESS_CHANGE"
        Me.btnADRESS_CHANGE.Size = New System.Drawing.Size(109, 23)
        Me.btnADRESS_CHANGE.TabIndex = 5
        Me.btnADRESS_CHANGE.Text = "Изменить адрес"
        Me.ToolTip1.SetToolTip(Me.btnADRESS_CHANGE, "Смена сетевого адреса устройства")
        Me.btnADRESS_CHANGE.UseVisualStyleBackColor = True
        '
        'chkFindFF
        '
        Me.chkFindFF.Location = New System.Drawing.Point(431, 5)
        Me.chkFindFF.Name = "chkFindFF"
        Me.chkFindFF.Size = New System.Drawing.Size(173, 39)
        Me.chkFindFF.TabIndex = 6
        Me.chkFindFF.Text = "Поиск устройства по текущему адресу"
        Me.ToolTip1.SetToolTip(Me.chkFindFF, "Подключение к устройству по адресу, установленному в окне «Сетевой адрес устройст" & _
                "ва»")
        Me.chkFindFF.UseVisualStyleBackColor = True
        '
        'TARIROVKA_RB
        '
        Me.TARIROVKA_RB.AutoSize = True
        Me.TARIROVKA_RB.Location = New System.Drawing.Point(9, 46)
        Me.TARIROVKA_RB.Name = "TARIROVKA_RB"
        Me.TARIROVKA_RB.Size = New System.Drawing.Size(169, 17)
        Me.TARIROVKA_RB.TabIndex = 1
        Me.TARIROVKA_RB.Text = "Измерение объема топлива"
        Me.ToolTip1.SetToolTip(Me.TARIROVKA_RB, "Выходные данные будут прямо пропорциональны объему топлива (протокол Torviria-OM" & _
                ", частотный выход) или соответствовать объему топлива (протокол Torviria-MD)")
        Me.TARIROVKA_RB.UseVisualStyleBackColor = True
        '
        'REGISTRATOR_CHK
        '
        Me.REGISTRATOR_CHK.AutoSize = True
        Me.REGISTRATOR_CHK.Location = New System.Drawing.Point(9, 96)
        Me.REGISTRATOR_CHK.Name = "REGISTRATOR_CHK"
        Me.REGISTRATOR_CHK.Size = New System.Drawing.Size(90, 17)
        Me.REGISTRATOR_CHK.TabIndex = 3
        Me.REGISTRATOR_CHK.Text = "Регистратор"
        Me.ToolTip1.SetToolTip(Me.REGISTRATOR_CHK, "Запись данных об объеме топлива, температуре топлива, времени, в которое произошл" & _
                "о измерение, пробеге автомобиля в энергонезависимую память")
        Me.REGISTRATOR_CHK.UseVisualStyleBackColor = True
        '
        'NONE_RB
        '
        Me.NONE_RB.AutoSize = True
        Me.NONE_RB.Checked = True
        Me.NONE_RB.Location = New System.Drawing.Point(9, 21)
        Me.NONE_RB.Name = "NONE_RB"
        Me.NONE_RB.Size = New System.Drawing.Size(165, 17)
        Me.NONE_RB.TabIndex = 0
        Me.NONE_RB.TabStop = True
        Me.NONE_RB.Text = "Измерение уровня топлива"
        Me.ToolTip1.SetToolTip(Me.NONE_RB, "Функции ""тарирование"" и ""сумматор"" отключены. Выходные данные будут прямо пропорц" & _
                "иональны уровню топлива в баке.")
        Me.NONE_RB.UseVisualStyleBackColor = True
        '
        'SUMMATOR_RB
        '
        Me.SUMMATOR_RB.AutoSize = True
        Me.SUMMATOR_RB.Location = New System.Drawing.Point(9, 71)
        Me.SUMMATOR_RB.Name = "SUMMATOR_RB"
        Me.SUMMATOR_RB.Size = New System.Drawing.Size(190, 17)
        Me.SUMMATOR_RB.TabIndex = 2
        Me.SUMMATOR_RB.Text = "Измерение суммарного объема"
        Me.ToolTip1.SetToolTip(Me.SUMMATOR_RB, "В данном режиме к устройству возможно подключение дополнительных датчиков уровня " & _
                "топлива")
        Me.SUMMATOR_RB.UseVisualStyleBackColor = True
        '
        'ADRESS_NUD
        '
        Me.ADRESS_NUD.Location = New System.Drawing.Point(209, 14)
        Me.ADRESS_NUD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ADRESS_NUD.Name = "ADRESS_NUD"
        Me.ADRESS_NUD.Size = New System.Drawing.Size(64, 20)
        Me.ADRESS_NUD.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ADRESS_NUD, "Адрес устройства для работы в сети по интерфейсам 1-Wire  и RS-485")
        '
        'TIZM_nud
        '
        Me.TIZM_nud.Location = New System.Drawing.Point(209, 96)
        Me.TIZM_nud.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.TIZM_nud.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.TIZM_nud.Name = "TIZM_nud"
        Me.TIZM_nud.Size = New System.Drawing.Size(64, 20)
        Me.TIZM_nud.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.TIZM_nud, "Интервал времени, за который устройство производит усреднение данных уровня топл" & _
                "ива")
        Me.TIZM_nud.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'ADRESSRADIO_NUD
        '
        Me.ADRESSRADIO_NUD.Location = New System.Drawing.Point(209, 75)
        Me.ADRESSRADIO_NUD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.ADRESSRADIO_NUD.Name = "ADRESSRADIO_NUD"
        Me.ADRESSRADIO_NUD.Size = New System.Drawing.Size(64, 20)
        Me.ADRESSRADIO_NUD.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ADRESSRADIO_NUD, "Сетевой адрес для  бортовых регистраторов по радио-интерфейсу")
        '
        'SENSORLEN_ZAVOD_lbl
        '
        Me.SENSORLEN_ZAVOD_lbl.BackColor = System.Drawing.Color.White
        Me.SENSORLEN_ZAVOD_lbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SENSORLEN_ZAVOD_lbl.Location = New System.Drawing.Point(209, 56)
        Me.SENSORLEN_ZAVOD_lbl.Name = "SENSORLEN_ZAVOD_lbl"
        Me.SENSORLEN_ZAVOD_lbl.Size = New System.Drawing.Size(64, 18)
        Me.SENSORLEN_ZAVOD_lbl.TabIndex = 1
        Me.SENSORLEN_ZAVOD_lbl.Text = "50"
        Me.SENSORLEN_ZAVOD_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.SENSORLEN_ZAVOD_lbl, "Длина измерительной трубки, введенная изготовителем")
        '
        'btnCalibrovkaStart
        '
        Me.btnCalibrovkaStart.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCalibrovkaStart.Location = New System.Drawing.Point(152, 65)
        Me.btnCalibrovkaStart.Name = "btnCalibrovkaStart"
        Me.btnCalibrovkaStart.Size = New System.Drawing.Size(284, 73)
        Me.btnCalibrovkaStart.TabIndex = 0
        Me.btnCalibrovkaStart.Text = "Начать калибровку"
        Me.ToolTip1.SetToolTip(Me.btnCalibrovkaStart, "Старт процедуры калибровки устройства")
        Me.btnCalibrovkaStart.UseVisualStyleBackColor = True
        '
        'INTERFACE_1WIRE_rb
        '
        Me.INTERFACE_1WIRE_rb.AutoSize = True
        Me.INTERFACE_1WIRE_rb.Location = New System.Drawing.Point(41, 112)
        Me.INTERFACE_1WIRE_rb.Name = "INTERFACE_1WIRE_rb"
        Me.INTERFACE_1WIRE_rb.Size = New System.Drawing.Size(305, 17)
        Me.INTERFACE_1WIRE_rb.TabIndex = 6
        Me.INTERFACE_1WIRE_rb.Text = "Опрос дополнительных датчиков по интерфейсу 1-Wire"
        Me.ToolTip1.SetToolTip(Me.INTERFACE_1WIRE_rb, "Выбор интерфейса 1-Wire для опроса дополнительных датчиков")
        Me.INTERFACE_1WIRE_rb.UseVisualStyleBackColor = True
        '
        'INTERFACE_RS485_rb
        '
        Me.INTERFACE_RS485_rb.AutoSize = True
        Me.INTERFACE_RS485_rb.Checked = True
        Me.INTERFACE_RS485_rb.Location = New System.Drawing.Point(41, 89)
        Me.INTERFACE_RS485_rb.Name = "INTERFACE_RS485_rb"
        Me.INTERFACE_RS485_rb.Size = New System.Drawing.Size(310, 17)
        Me.INTERFACE_RS485_rb.TabIndex = 5
        Me.INTERFACE_RS485_rb.TabStop = True
        Me.INTERFACE_RS485_rb.Text = "Опрос дополнительных датчиков по интерфейсу RS-485"
        Me.ToolTip1.SetToolTip(Me.INTERFACE_RS485_rb, "Выбор интерфейса RS485  для опроса дополнительных датчиков")
        Me.INTERFACE_RS485_rb.UseVisualStyleBackColor = True
        '
        'ADRESS_OUT3_nud
        '
        Me.ADRESS_OUT3_nud.Location = New System.Drawing.Point(337, 224)
        Me.ADRESS_OUT3_nud.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.ADRESS_OUT3_nud.Name = "ADRESS_OUT3_nud"
        Me.ADRESS_OUT3_nud.Size = New System.Drawing.Size(121, 20)
        Me.ADRESS_OUT3_nud.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ADRESS_OUT3_nud, "Сетевой адрес 3-го датчика")
        '
        'ADRESS_OUT2_nud
        '
        Me.ADRESS_OUT2_nud.Location = New System.Drawing.Point(337, 198)
        Me.ADRESS_OUT2_nud.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.ADRESS_OUT2_nud.Name = "ADRESS_OUT2_nud"
        Me.ADRESS_OUT2_nud.Size = New System.Drawing.Size(121, 20)
        Me.ADRESS_OUT2_nud.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.ADRESS_OUT2_nud, "Сетевой адрес 2-го датчика")
        '
        'ADRESS_OUT1_nud
        '
        Me.ADRESS_OUT1_nud.Location = New System.Drawing.Point(337, 172)
        Me.ADRESS_OUT1_nud.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.ADRESS_OUT1_nud.Name = "ADRESS_OUT1_nud"
        Me.ADRESS_OUT1_nud.Size = New System.Drawing.Size(121, 20)
        Me.ADRESS_OUT1_nud.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.ADRESS_OUT1_nud, "Сетевой адрес 1-го датчика")
        '
        'SENSORCOUNT_nud
        '
        Me.SENSORCOUNT_nud.Location = New System.Drawing.Point(337, 45)
        Me.SENSORCOUNT_nud.Maximum = New Decimal(New Integer() {3, 0, 0, 0})
        Me.SENSORCOUNT_nud.Name = "SENSORCOUNT_nud"
        Me.SENSORCOUNT_nud.Size = New System.Drawing.Size(121, 20)
        Me.SENSORCOUNT_nud.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.SENSORCOUNT_nud, "Указание количества подключенных дополнительных датчиков")
        '
        'btnExcel
        '
        Me.btnExcel.Image = CType(resources.GetObject("btnExcel.Image"), System.Drawing.Image)
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(30, 103)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(331, 23)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "ДУТ Отчеты"
        Me.ToolTip1.SetToolTip(Me.btnExcel, "Запуск приложения для просмотра считанных данных")
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnReadDataToBaza
        '
        Me.btnReadDataToBaza.Image = CType(resources.GetObject("btnReadDataToBaza.Image"), System.Drawing.Image)
        Me.btnReadDataToBaza.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReadDataToBaza.Location = New System.Drawing.Point(31, 62)
        Me.btnReadDataToBaza.Name = "btnReadDataToBaza"
        Me.btnReadDataToBaza.Size = New System.Drawing.Size(331, 23)
        Me.btnReadDataToBaza.TabIndex = 1
        Me.btnReadDataToBaza.Text = "Считать сохраненные данные в базу"
        Me.btnReadDataToBaza.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnReadDataToBaza, "Считать и сохранить данные накопленные в памяти бортового регистратора, в базу дан" & _
                "ных")
        Me.btnReadDataToBaza.UseVisualStyleBackColor = True
        '
        'btnReadData
        '
        Me.btnReadData.Image = CType(resources.GetObject("btnReadData.Image"), System.Drawing.Image)
        Me.btnReadData.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnReadData.Location = New System.Drawing.Point(30, 21)
        Me.btnReadData.Name = "btnReadData"
        Me.btnReadData.Size = New System.Drawing.Size(331, 23)
        Me.btnReadData.TabIndex = 0
        Me.btnReadData.Text = "Считать сохраненные данные в файл"
        Me.btnReadData.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnReadData, "Считать и сохранить в файл данные, накопленные в памяти бортового регистратора")
        Me.btnReadData.UseVisualStyleBackColor = True
        '
        'btnSetTime
        '
        Me.btnSetTime.Location = New System.Drawing.Point(27, 21)
        Me.btnSetTime.Name = "btnSetTime"
        Me.btnSetTime.Size = New System.Drawing.Size(331, 23)
        Me.btnSetTime.TabIndex = 0
        Me.btnSetTime.Text = "Установка текущего времени"
        Me.btnSetTime.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnSetTime, "Синхронизация текущего времени встроенных часов бортового регистратора с текущим " & _
                "временем, установленном на компьютере")
        Me.btnSetTime.UseVisualStyleBackColor = True
        '
        'btnClearEE
        '
        Me.btnClearEE.Image = CType(resources.GetObject("btnClearEE.Image"), System.Drawing.Image)
        Me.btnClearEE.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClearEE.Location = New System.Drawing.Point(27, 63)
        Me.btnClearEE.Name = "btnClearEE"
        Me.btnClearEE.Size = New System.Drawing.Size(331, 23)
        Me.btnClearEE.TabIndex = 1
        Me.btnClearEE.Text = "Очистить память данных"
        Me.btnClearEE.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.btnClearEE, "Очистка памяти данных бортового регистратора")
        Me.btnClearEE.UseVisualStyleBackColor = True
        '
        'btnTrackKalibrovka
        '
        Me.btnTrackKalibrovka.Location = New System.Drawing.Point(27, 104)
        Me.btnTrackKalibrovka.Name = "btnTrackKalibrovka"
        Me.btnTrackKalibrovka.Size = New System.Drawing.Size(331, 23)
        Me.btnTrackKalibrovka.TabIndex = 2
        Me.btnTrackKalibrovka.Text = "Начать калибровку пройденного пути"
        Me.ToolTip1.SetToolTip(Me.btnTrackKalibrovka, "Старт/Стоп калибровки функции контроля пройденного пути")
        Me.btnTrackKalibrovka.UseVisualStyleBackColor = True
        '
        'KOEFTRACK_nud
        '
        Me.KOEFTRACK_nud.DecimalPlaces = 1
        Me.KOEFTRACK_nud.Location = New System.Drawing.Point(315, 71)
        Me.KOEFTRACK_nud.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.KOEFTRACK_nud.Name = "KOEFTRACK_nud"
        Me.KOEFTRACK_nud.Size = New System.Drawing.Size(121, 20)
        Me.KOEFTRACK_nud.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.KOEFTRACK_nud, "Коэффициент, равный количеству импульсов с датчика скорости, приходящихся на 1 ме" & _
                "тр пройденного пути")
        Me.KOEFTRACK_nud.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'DELTAT_nud
        '
        Me.DELTAT_nud.Location = New System.Drawing.Point(315, 45)
        Me.DELTAT_nud.Maximum = New Decimal(New Integer() {3600, 0, 0, 0})
        Me.DELTAT_nud.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.DELTAT_nud.Name = "DELTAT_nud"
        Me.DELTAT_nud.Size = New System.Drawing.Size(121, 20)
        Me.DELTAT_nud.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.DELTAT_nud, "Интервал сохранения данных в энергонезависимую память устройства")
        Me.DELTAT_nud.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.btnStream2)
        Me.Panel9.Controls.Add(Me.lblSymCap_l)
        Me.Panel9.Controls.Add(Me.NameSymCap_l)
        Me.Panel9.Controls.Add(Me.lblSumCap_ue)
        Me.Panel9.Controls.Add(Me.NameSumCap_ue)
        Me.Panel9.Controls.Add(Me.lblT)
        Me.Panel9.Controls.Add(Me.Label28)
        Me.Panel9.Location = New System.Drawing.Point(5, 297)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(154, 244)
        Me.Panel9.TabIndex = 4
        '
        'btnStream2
        '
        Me.btnStream2.Image = CType(resources.GetObject("btnStream2.Image"), System.Drawing.Image)
        Me.btnStream2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnStream2.Location = New System.Drawing.Point(5, 139)
        Me.btnStream2.Name = "btnStream2"
        Me.btnStream2.Size = New System.Drawing.Size(142, 23)
        Me.btnStream2.TabIndex = 1
        Me.btnStream2.Text = "Включить измерение"
        Me.btnStream2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnStream2.UseVisualStyleBackColor = True
        '
        'lblSymCap_l
        '
        Me.lblSymCap_l.BackColor = System.Drawing.Color.White
        Me.lblSymCap_l.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSymCap_l.Location = New System.Drawing.Point(-1, 107)
        Me.lblSymCap_l.Name = "lblSymCap_l"
        Me.lblSymCap_l.Size = New System.Drawing.Size(153, 21)
        Me.lblSymCap_l.TabIndex = 0
        Me.lblSymCap_l.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NameSymCap_l
        '
        Me.NameSymCap_l.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NameSymCap_l.Location = New System.Drawing.Point(-1, 85)
        Me.NameSymCap_l.Name = "NameSymCap_l"
        Me.NameSymCap_l.Size = New System.Drawing.Size(153, 21)
        Me.NameSymCap_l.TabIndex = 0
        Me.NameSymCap_l.Text = "Суммарный объем , л"
        Me.NameSymCap_l.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSumCap_ue
        '
        Me.lblSumCap_ue.BackColor = System.Drawing.Color.White
        Me.lblSumCap_ue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSumCap_ue.Location = New System.Drawing.Point(-1, 63)
        Me.lblSumCap_ue.Name = "lblSumCap_ue"
        Me.lblSumCap_ue.Size = New System.Drawing.Size(153, 21)
        Me.lblSumCap_ue.TabIndex = 0
        Me.lblSumCap_ue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'NameSumCap_ue
        '
        Me.NameSumCap_ue.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NameSumCap_ue.Location = New System.Drawing.Point(-1, 42)
        Me.NameSumCap_ue.Name = "NameSumCap_ue"
        Me.NameSumCap_ue.Size = New System.Drawing.Size(153, 21)
        Me.NameSumCap_ue.TabIndex = 0
        Me.NameSumCap_ue.Text = "Суммарный объем , у.е."
        Me.NameSumCap_ue.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblT
        '
        Me.lblT.BackColor = System.Drawing.Color.White
        Me.lblT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblT.Location = New System.Drawing.Point(-1, 20)
        Me.lblT.Name = "lblT"
        Me.lblT.Size = New System.Drawing.Size(153, 21)
        Me.lblT.TabIndex = 0
        Me.lblT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label28
        '
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label28.Location = New System.Drawing.Point(-1, -1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(153, 21)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "Температура, С"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ClTab1
        '
        Me.ClTab1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.ClTab1.Controls.Add(Me.tpMain)
        Me.ClTab1.Controls.Add(Me.tpCalibrovka)
        Me.ClTab1.Controls.Add(Me.tpTarirovka)
        Me.ClTab1.Controls.Add(Me.tpSummator)
        Me.ClTab1.Controls.Add(Me.tpRegistrator)
        Me.ClTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClTab1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.ClTab1.ItemSize = New System.Drawing.Size(50, 160)
        Me.ClTab1.Location = New System.Drawing.Point(0, 38)
        Me.ClTab1.Multiline = True
        Me.ClTab1.Name = "ClTab1"
        Me.ClTab1.SelectedIndex = 0
        Me.ClTab1.Size = New System.Drawing.Size(794, 500)
        Me.ClTab1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.ClTab1.TabIndex = 3
        Me.ClTab1.TextAlign = DUT.clTab.eAlign.Center
        '
        'tpMain
        '
        Me.tpMain.Controls.Add(Me.PANEL_MAIN)
        Me.tpMain.Controls.Add(Me.Label4)
        Me.tpMain.FontVkladka = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpMain.FontVkladkaForeColor = System.Drawing.Color.Black
        Me.tpMain.IconVkladka = Nothing
        Me.tpMain.Location = New System.Drawing.Point(164, 4)
        Me.tpMain.Name = "tpMain"
        Me.tpMain.Padding = New System.Windows.Forms.Padding(3)
        Me.tpMain.Size = New System.Drawing.Size(626, 492)
        Me.tpMain.TabIndex = 5
        Me.tpMain.Text = "Основные параметры"
        Me.tpMain.UseVisualStyleBackColor = True
        '
        'PANEL_MAIN
        '
        Me.PANEL_MAIN.Controls.Add(Me.SENSORLEN_nud)
        Me.PANEL_MAIN.Controls.Add(Me.chTermoCouple)
        Me.PANEL_MAIN.Controls.Add(Me.RS232_PARAM_GB)
        Me.PANEL_MAIN.Controls.Add(Me.ANALOG_GRB)
        Me.PANEL_MAIN.Controls.Add(Me.F_GRB)
        Me.PANEL_MAIN.Controls.Add(Me.INTERVAL_THREAD_GB)
        Me.PANEL_MAIN.Controls.Add(Me.WIRE1_REZISTOR_chk)
        Me.PANEL_MAIN.Controls.Add(Me.RS232_GB)
        Me.PANEL_MAIN.Controls.Add(Me.WIRE1_GB)
        Me.PANEL_MAIN.Controls.Add(Me.DIAPPAZON_cmb)
        Me.PANEL_MAIN.Controls.Add(Me.btnADRESS_CHANGE)
        Me.PANEL_MAIN.Controls.Add(Me.chkFindFF)
        Me.PANEL_MAIN.Controls.Add(Me.Label84)
        Me.PANEL_MAIN.Controls.Add(Me.lblRPInfo)
        Me.PANEL_MAIN.Controls.Add(Me.GroupBox1)
        Me.PANEL_MAIN.Controls.Add(Me.ADRESS_NUD)
        Me.PANEL_MAIN.Controls.Add(Me.TIZM_nud)
        Me.PANEL_MAIN.Controls.Add(Me.ADRESSRADIO_NUD)
        Me.PANEL_MAIN.Controls.Add(Me.SENSORLEN_ZAVOD_lbl)
        Me.PANEL_MAIN.Controls.Add(Me.ID_lbl_)
        Me.PANEL_MAIN.Controls.Add(Me.Label26)
        Me.PANEL_MAIN.Controls.Add(Me.Label21)
        Me.PANEL_MAIN.Controls.Add(Me.Label24)
        Me.PANEL_MAIN.Controls.Add(Me.Label16)
        Me.PANEL_MAIN.Controls.Add(Me.Label5)
        Me.PANEL_MAIN.Controls.Add(Me.Label2)
        Me.PANEL_MAIN.Controls.Add(Me.Label1)
        Me.PANEL_MAIN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PANEL_MAIN.Location = New System.Drawing.Point(3, 23)
        Me.PANEL_MAIN.Name = "PANEL_MAIN"
        Me.PANEL_MAIN.Size = New System.Drawing.Size(620, 466)
        Me.PANEL_MAIN.TabIndex = 0
        Me.PANEL_MAIN.TabStop = False
        '
        'SENSORLEN_nud
        '
        Me.SENSORLEN_nud.Location = New System.Drawing.Point(209, 35)
        Me.SENSORLEN_nud.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.SENSORLEN_nud.Minimum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.SENSORLEN_nud.Name = "SENSORLEN_nud"
        Me.SENSORLEN_nud.Size = New System.Drawing.Size(64, 20)
        Me.SENSORLEN_nud.TabIndex = 20
        Me.SENSORLEN_nud.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'chTermoCouple
        '
        Me.chTermoCouple.AutoSize = True
        Me.chTermoCouple.Location = New System.Drawing.Point(306, 378)
        Me.chTermoCouple.Name = "chTermoCouple"
        Me.chTermoCouple.Size = New System.Drawing.Size(127, 17)
        Me.chTermoCouple.TabIndex = 3
        Me.chTermoCouple.Text = "Термокомпенсация"
        Me.chTermoCouple.UseVisualStyleBackColor = True
        '
        'RS232_PARAM_GB
        '
        Me.RS232_PARAM_GB.Controls.Add(Me.RS232_Param_lbl)
        Me.RS232_PARAM_GB.Controls.Add(Me.btnSetParamRS232)
        Me.RS232_PARAM_GB.Location = New System.Drawing.Point(306, 114)
        Me.RS232_PARAM_GB.Name = "RS232_PARAM_GB"
        Me.RS232_PARAM_GB.Size = New System.Drawing.Size(299, 57)
        Me.RS232_PARAM_GB.TabIndex = 19
        Me.RS232_PARAM_GB.TabStop = False
        Me.RS232_PARAM_GB.Text = "Параметры обмена по RS-232/RS-485"
        '
        'RS232_Param_lbl
        '
        Me.RS232_Param_lbl.BackColor = System.Drawing.Color.White
        Me.RS232_Param_lbl.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.RS232_Param_lbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.RS232_Param_lbl.Location = New System.Drawing.Point(14, 22)
        Me.RS232_Param_lbl.Name = "RS232_Param_lbl"
        Me.RS232_Param_lbl.Size = New System.Drawing.Size(186, 18)
        Me.RS232_Param_lbl.TabIndex = 17
        Me.RS232_Param_lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSetParamRS232
        '
        Me.btnSetParamRS232.Location = New System.Drawing.Point(211, 20)
        Me.btnSetParamRS232.Name = "btnSetParamRS232"
        Me.btnSetParamRS232.Size = New System.Drawing.Size(75, 23)
        Me.btnSetParamRS232.TabIndex = 0
        Me.btnSetParamRS232.Text = "Изменить"
        Me.btnSetParamRS232.UseVisualStyleBackColor = True
        '
        'ANALOG_GRB
        '
        Me.ANALOG_GRB.Controls.Add(Me.ANALOG_DIAPAZON2_RB)
        Me.ANALOG_GRB.Controls.Add(Me.ANALOG_DIAPAZON1_RB)
        Me.ANALOG_GRB.Location = New System.Drawing.Point(306, 324)
        Me.ANALOG_GRB.Name = "ANALOG_GRB"
        Me.ANALOG_GRB.Size = New System.Drawing.Size(299, 48)
        Me.ANALOG_GRB.TabIndex = 18
        Me.ANALOG_GRB.TabStop = False
        Me.ANALOG_GRB.Text = "Диапазон напряжений на аналоговом выходе"
        '
        'ANALOG_DIAPAZON2_RB
        '
        Me.ANALOG_DIAPAZON2_RB.AutoSize = True
        Me.ANALOG_DIAPAZON2_RB.Location = New System.Drawing.Point(171, 21)
        Me.ANALOG_DIAPAZON2_RB.Name = "ANALOG_DIAPAZON2_RB"
        Me.ANALOG_DIAPAZON2_RB.Size = New System.Drawing.Size(100, 17)
        Me.ANALOG_DIAPAZON2_RB.TabIndex = 0
        Me.ANALOG_DIAPAZON2_RB.TabStop = True
        Me.ANALOG_DIAPAZON2_RB.Text = "от 2,5 до 10 (В)"
        Me.ANALOG_DIAPAZON2_RB.UseVisualStyleBackColor = True
        '
        'ANALOG_DIAPAZON1_RB
        '
        Me.ANALOG_DIAPAZON1_RB.AutoSize = True
        Me.ANALOG_DIAPAZON1_RB.Location = New System.Drawing.Point(39, 21)
        Me.ANALOG_DIAPAZON1_RB.Name = "ANALOG_DIAPAZON1_RB"
        Me.ANALOG_DIAPAZON1_RB.Size = New System.Drawing.Size(103, 17)
        Me.ANALOG_DIAPAZON1_RB.TabIndex = 0
        Me.ANALOG_DIAPAZON1_RB.TabStop = True
        Me.ANALOG_DIAPAZON1_RB.Text = "от 0,5 до 4,5 (В)"
        Me.ANALOG_DIAPAZON1_RB.UseVisualStyleBackColor = True
        '
        'F_GRB
        '
        Me.F_GRB.Controls.Add(Me.R_PULL_UP_CH)
        Me.F_GRB.Controls.Add(Me.F_HIGH_NUD)
        Me.F_GRB.Controls.Add(Me.Label27)
        Me.F_GRB.Controls.Add(Me.F_LOW_NUD)
        Me.F_GRB.Controls.Add(Me.Label25)
        Me.F_GRB.Location = New System.Drawing.Point(18, 285)
        Me.F_GRB.Name = "F_GRB"
        Me.F_GRB.Size = New System.Drawing.Size(263, 110)
        Me.F_GRB.TabIndex = 18
        Me.F_GRB.TabStop = False
        Me.F_GRB.Text = "Параметры работы частотного выхода"
        '
        'R_PULL_UP_CH
        '
        Me.R_PULL_UP_CH.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.R_PULL_UP_CH.Location = New System.Drawing.Point(9, 70)
        Me.R_PULL_UP_CH.Name = "R_PULL_UP_CH"
        Me.R_PULL_UP_CH.Size = New System.Drawing.Size(246, 17)
        Me.R_PULL_UP_CH.TabIndex = 17
        Me.R_PULL_UP_CH.Text = "Включить подтягивающий резистор "
        Me.R_PULL_UP_CH.UseVisualStyleBackColor = True
        '
        'F_HIGH_NUD
        '
        Me.F_HIGH_NUD.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.F_HIGH_NUD.Location = New System.Drawing.Point(195, 44)
        Me.F_HIGH_NUD.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.F_HIGH_NUD.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.F_HIGH_NUD.Name = "F_HIGH_NUD"
        Me.F_HIGH_NUD.Size = New System.Drawing.Size(60, 20)
        Me.F_HIGH_NUD.TabIndex = 0
        Me.F_HIGH_NUD.Value = New Decimal(New Integer() {3000, 0, 0, 0})
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(9, 46)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(155, 13)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Верхняя граница частоты, Гц"
        '
        'F_LOW_NUD
        '
        Me.F_LOW_NUD.Increment = New Decimal(New Integer() {50, 0, 0, 0})
        Me.F_LOW_NUD.Location = New System.Drawing.Point(195, 23)
        Me.F_LOW_NUD.Maximum = New Decimal(New Integer() {3000, 0, 0, 0})
        Me.F_LOW_NUD.Minimum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.F_LOW_NUD.Name = "F_LOW_NUD"
        Me.F_LOW_NUD.Size = New System.Drawing.Size(60, 20)
        Me.F_LOW_NUD.TabIndex = 0
        Me.F_LOW_NUD.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(9, 25)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(153, 13)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Нижняя граница частоты, Гц"
        '
        'INTERVAL_THREAD_GB
        '
        Me.INTERVAL_THREAD_GB.Controls.Add(Me.OM_INTERVAL_NUD)
        Me.INTERVAL_THREAD_GB.Controls.Add(Me.MD_INTERVAL_NUD)
        Me.INTERVAL_THREAD_GB.Controls.Add(Me.Label23)
        Me.INTERVAL_THREAD_GB.Controls.Add(Me.Label22)
        Me.INTERVAL_THREAD_GB.Location = New System.Drawing.Point(306, 271)
        Me.INTERVAL_THREAD_GB.Name = "INTERVAL_THREAD_GB"
        Me.INTERVAL_THREAD_GB.Size = New System.Drawing.Size(299, 46)
        Me.INTERVAL_THREAD_GB.TabIndex = 7
        Me.INTERVAL_THREAD_GB.TabStop = False
        Me.INTERVAL_THREAD_GB.Text = "Интервалы передачи данных в потоках, сек."
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(199, 23)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(26, 13)
        Me.Label23.TabIndex = 1
        Me.Label23.Text = "LLS"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(14, 23)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(78, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Torviria-MDV"
        '
        'RS232_GB
        '
        Me.RS232_GB.Controls.Add(Me.OFF_PROTOKOL_RB)
        Me.RS232_GB.Controls.Add(Me.OM_RB_asc)
        Me.RS232_GB.Controls.Add(Me.OM_RB_bin)
        Me.RS232_GB.Controls.Add(Me.MD_RB)
        Me.RS232_GB.Location = New System.Drawing.Point(306, 177)
        Me.RS232_GB.Name = "RS232_GB"
        Me.RS232_GB.Size = New System.Drawing.Size(299, 90)
        Me.RS232_GB.TabIndex = 8
        Me.RS232_GB.TabStop = False
        Me.RS232_GB.Text = "Поток передачи по RS-232/RS-485"
        '
        'OM_RB_asc
        '
        Me.OM_RB_asc.AutoSize = True
        Me.OM_RB_asc.Location = New System.Drawing.Point(14, 66)
        Me.OM_RB_asc.Name = "OM_RB_asc"
        Me.OM_RB_asc.Size = New System.Drawing.Size(132, 17)
        Me.OM_RB_asc.TabIndex = 1
        Me.OM_RB_asc.TabStop = True
        Me.OM_RB_asc.Text = "Протокол LLS (ASCII)"
        Me.OM_RB_asc.UseVisualStyleBackColor = True
        '
        'WIRE1_GB
        '
        Me.WIRE1_GB.Controls.Add(Me.MD_1WIRE_CHK)
        Me.WIRE1_GB.Location = New System.Drawing.Point(306, 65)
        Me.WIRE1_GB.Name = "WIRE1_GB"
        Me.WIRE1_GB.Size = New System.Drawing.Size(299, 43)
        Me.WIRE1_GB.TabIndex = 9
        Me.WIRE1_GB.TabStop = False
        Me.WIRE1_GB.Text = "Поток передачи по 1-Wire"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label84.Location = New System.Drawing.Point(22, 397)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(190, 13)
        Me.Label84.TabIndex = 10
        Me.Label84.Text = "Описание функций устройства"
        '
        'lblRPInfo
        '
        Me.lblRPInfo.BackColor = System.Drawing.SystemColors.Info
        Me.lblRPInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRPInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblRPInfo.Location = New System.Drawing.Point(17, 412)
        Me.lblRPInfo.Name = "lblRPInfo"
        Me.lblRPInfo.Size = New System.Drawing.Size(585, 58)
        Me.lblRPInfo.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TARIROVKA_RB)
        Me.GroupBox1.Controls.Add(Me.REGISTRATOR_CHK)
        Me.GroupBox1.Controls.Add(Me.NONE_RB)
        Me.GroupBox1.Controls.Add(Me.SUMMATOR_RB)
        Me.GroupBox1.Location = New System.Drawing.Point(18, 160)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(263, 119)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Основные функции устройства"
        '
        'ID_lbl_
        '
        Me.ID_lbl_.BackColor = System.Drawing.Color.White
        Me.ID_lbl_.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ID_lbl_.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.ID_lbl_.Location = New System.Drawing.Point(209, 139)
        Me.ID_lbl_.Name = "ID_lbl_"
        Me.ID_lbl_.Size = New System.Drawing.Size(64, 18)
        Me.ID_lbl_.TabIndex = 16
        Me.ID_lbl_.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(15, 142)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(78, 13)
        Me.Label26.TabIndex = 16
        Me.Label26.Text = "ID устройства"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 120)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(151, 13)
        Me.Label21.TabIndex = 16
        Me.Label21.Text = "Диапазон выходных данных"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(15, 59)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(154, 13)
        Me.Label24.TabIndex = 13
        Me.Label24.Text = "Исходная длина датчика, мм"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 98)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 13)
        Me.Label16.TabIndex = 15
        Me.Label16.Text = "Время измерения, с"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(174, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Фактическая длина датчика, мм"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Адрес для радиообмена"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Сетевой адрес устройства"
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Enabled = False
        Me.Label4.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(620, 20)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Общие настройки"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpCalibrovka
        '
        Me.tpCalibrovka.Controls.Add(Me.PANEL_CALIBROVKA)
        Me.tpCalibrovka.Controls.Add(Me.Label8)
        Me.tpCalibrovka.FontVkladka = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpCalibrovka.FontVkladkaForeColor = System.Drawing.Color.Black
        Me.tpCalibrovka.IconVkladka = Nothing
        Me.tpCalibrovka.ImageKey = "(отсутствует)"
        Me.tpCalibrovka.Location = New System.Drawing.Point(164, 4)
        Me.tpCalibrovka.Name = "tpCalibrovka"
        Me.tpCalibrovka.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCalibrovka.Size = New System.Drawing.Size(626, 492)
        Me.tpCalibrovka.TabIndex = 8
        Me.tpCalibrovka.Text = "Калибровка"
        Me.tpCalibrovka.UseVisualStyleBackColor = True
        '
        'PANEL_CALIBROVKA
        '
        Me.PANEL_CALIBROVKA.Controls.Add(Me.Label20)
        Me.PANEL_CALIBROVKA.Controls.Add(Me.lblInfoCalibrovka)
        Me.PANEL_CALIBROVKA.Controls.Add(Me.KALIBROVKA_PANEL)
        Me.PANEL_CALIBROVKA.Controls.Add(Me.lblStep)
        Me.PANEL_CALIBROVKA.Controls.Add(Me.btnNext)
        Me.PANEL_CALIBROVKA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PANEL_CALIBROVKA.Location = New System.Drawing.Point(3, 23)
        Me.PANEL_CALIBROVKA.Name = "PANEL_CALIBROVKA"
        Me.PANEL_CALIBROVKA.Size = New System.Drawing.Size(620, 466)
        Me.PANEL_CALIBROVKA.TabIndex = 53
        Me.PANEL_CALIBROVKA.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label20.Location = New System.Drawing.Point(13, 289)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(83, 13)
        Me.Label20.TabIndex = 30
        Me.Label20.Text = "Информация"
        '
        'lblInfoCalibrovka
        '
        Me.lblInfoCalibrovka.BackColor = System.Drawing.SystemColors.Info
        Me.lblInfoCalibrovka.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfoCalibrovka.Location = New System.Drawing.Point(17, 302)
        Me.lblInfoCalibrovka.Name = "lblInfoCalibrovka"
        Me.lblInfoCalibrovka.Size = New System.Drawing.Size(585, 167)
        Me.lblInfoCalibrovka.TabIndex = 29
        Me.lblInfoCalibrovka.Text = "     Нажмите кнопку """"Начать калибровку""""для запуска процесса калибровки датчик" & _
            "а"
        '
        'KALIBROVKA_PANEL
        '
        Me.KALIBROVKA_PANEL.Controls.Add(Me.Panel1)
        Me.KALIBROVKA_PANEL.Controls.Add(Me.Panel2)
        Me.KALIBROVKA_PANEL.Controls.Add(Me.Panel3)
        Me.KALIBROVKA_PANEL.Controls.Add(Me.Panel4)
        Me.KALIBROVKA_PANEL.CurrentItem = 0
        Me.KALIBROVKA_PANEL.Items = New System.Windows.Forms.Panel() {Me.Panel1, Me.Panel2, Me.Panel3, Me.Panel4}
        Me.KALIBROVKA_PANEL.Location = New System.Drawing.Point(16, 47)
        Me.KALIBROVKA_PANEL.Name = "KALIBROVKA_PANEL"
        Me.KALIBROVKA_PANEL.Size = New System.Drawing.Size(586, 211)
        Me.KALIBROVKA_PANEL.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnCalibrovkaStart)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(586, 211)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lblFinish)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(593, 230)
        Me.Panel2.TabIndex = 1
        '
        'lblFinish
        '
        Me.lblFinish.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblFinish.Location = New System.Drawing.Point(16, 16)
        Me.lblFinish.Name = "lblFinish"
        Me.lblFinish.Size = New System.Drawing.Size(560, 199)
        Me.lblFinish.TabIndex = 0
        Me.lblFinish.Text = "Калибровка успешно завершена"
        Me.lblFinish.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chk1)
        Me.Panel3.Controls.Add(Me.RB2)
        Me.Panel3.Controls.Add(Me.RB1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(593, 230)
        Me.Panel3.TabIndex = 2
        '
        'chk1
        '
        Me.chk1.AutoSize = True
        Me.chk1.Location = New System.Drawing.Point(142, 164)
        Me.chk1.Name = "chk1"
        Me.chk1.Size = New System.Drawing.Size(217, 17)
        Me.chk1.TabIndex = 2
        Me.chk1.Text = "Предусматривается обрезка датчика"
        Me.chk1.UseVisualStyleBackColor = True
        '
        'RB2
        '
        Me.RB2.AutoSize = True
        Me.RB2.Location = New System.Drawing.Point(142, 107)
        Me.RB2.Name = "RB2"
        Me.RB2.Size = New System.Drawing.Size(90, 17)
        Me.RB2.TabIndex = 1
        Me.RB2.Text = "RadioButton7"
        Me.RB2.UseVisualStyleBackColor = True
        '
        'RB1
        '
        Me.RB1.AutoSize = True
        Me.RB1.Checked = True
        Me.RB1.Location = New System.Drawing.Point(142, 50)
        Me.RB1.Name = "RB1"
        Me.RB1.Size = New System.Drawing.Size(90, 17)
        Me.RB1.TabIndex = 0
        Me.RB1.TabStop = True
        Me.RB1.Text = "RadioButton6"
        Me.RB1.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.nud1)
        Me.Panel4.Controls.Add(Me.lblnudinfo)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(593, 230)
        Me.Panel4.TabIndex = 3
        '
        'nud1
        '
        Me.nud1.Location = New System.Drawing.Point(369, 96)
        Me.nud1.Name = "nud1"
        Me.nud1.Size = New System.Drawing.Size(121, 20)
        Me.nud1.TabIndex = 1
        '
        'lblnudinfo
        '
        Me.lblnudinfo.Location = New System.Drawing.Point(110, 87)
        Me.lblnudinfo.Name = "lblnudinfo"
        Me.lblnudinfo.Size = New System.Drawing.Size(210, 40)
        Me.lblnudinfo.TabIndex = 0
        Me.lblnudinfo.Text = "Label16"
        Me.lblnudinfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStep
        '
        Me.lblStep.Font = New System.Drawing.Font("Times New Roman", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lblStep.Location = New System.Drawing.Point(10, 13)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(421, 31)
        Me.lblStep.TabIndex = 5
        Me.lblStep.Text = "ШАГ 1"
        Me.lblStep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnNext
        '
        Me.btnNext.Enabled = False
        Me.btnNext.Location = New System.Drawing.Point(474, 264)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(128, 23)
        Me.btnNext.TabIndex = 2
        Me.btnNext.Text = "Продолжить >>"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Enabled = False
        Me.Label8.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label8.Location = New System.Drawing.Point(3, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(620, 20)
        Me.Label8.TabIndex = 52
        Me.Label8.Text = "Калибровка"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpTarirovka
        '
        Me.tpTarirovka.Controls.Add(Me.PANEL_TARIROVKA)
        Me.tpTarirovka.Controls.Add(Me.Label13)
        Me.tpTarirovka.FontVkladka = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpTarirovka.FontVkladkaForeColor = System.Drawing.Color.Black
        Me.tpTarirovka.IconVkladka = Nothing
        Me.tpTarirovka.ImageKey = "(отсутствует)"
        Me.tpTarirovka.Location = New System.Drawing.Point(164, 4)
        Me.tpTarirovka.Name = "tpTarirovka"
        Me.tpTarirovka.Padding = New System.Windows.Forms.Padding(3)
        Me.tpTarirovka.Size = New System.Drawing.Size(626, 492)
        Me.tpTarirovka.TabIndex = 6
        Me.tpTarirovka.Text = "Тарирование"
        Me.tpTarirovka.UseVisualStyleBackColor = True
        '
        'PANEL_TARIROVKA
        '
        Me.PANEL_TARIROVKA.Controls.Add(Me.TARIROVKA_PANELS)
        Me.PANEL_TARIROVKA.Controls.Add(Me.ToolStrip2)
        Me.PANEL_TARIROVKA.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PANEL_TARIROVKA.Location = New System.Drawing.Point(3, 23)
        Me.PANEL_TARIROVKA.Name = "PANEL_TARIROVKA"
        Me.PANEL_TARIROVKA.Size = New System.Drawing.Size(620, 466)
        Me.PANEL_TARIROVKA.TabIndex = 1
        Me.PANEL_TARIROVKA.TabStop = False
        '
        'TARIROVKA_PANELS
        '
        Me.TARIROVKA_PANELS.Controls.Add(Me.Panel5)
        Me.TARIROVKA_PANELS.Controls.Add(Me.Panel6)
        Me.TARIROVKA_PANELS.Controls.Add(Me.Panel7)
        Me.TARIROVKA_PANELS.Controls.Add(Me.Panel8)
        Me.TARIROVKA_PANELS.CurrentItem = 0
        Me.TARIROVKA_PANELS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TARIROVKA_PANELS.Items = New System.Windows.Forms.Panel() {Me.Panel5, Me.Panel6, Me.Panel7, Me.Panel8}
        Me.TARIROVKA_PANELS.Location = New System.Drawing.Point(3, 16)
        Me.TARIROVKA_PANELS.Name = "TARIROVKA_PANELS"
        Me.TARIROVKA_PANELS.Size = New System.Drawing.Size(614, 447)
        Me.TARIROVKA_PANELS.TabIndex = 3
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.TARIROVKA0)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(614, 447)
        Me.Panel5.TabIndex = 0
        '
        'TARIROVKA0
        '
        Me.TARIROVKA0.Bak = "0"
        Me.TARIROVKA0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TARIROVKA0.Exp = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TARIROVKA0.Freq = "0"
        Me.TARIROVKA0.FullBak = "0"
        Me.TARIROVKA0.Location = New System.Drawing.Point(0, 0)
        Me.TARIROVKA0.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TARIROVKA0.Name = "TARIROVKA0"
        Me.TARIROVKA0.Size = New System.Drawing.Size(614, 447)
        Me.TARIROVKA0.StepBulk = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TARIROVKA0.TabIndex = 0
        Me.TARIROVKA0.Temperatura = "0"
        Me.TARIROVKA0.TxtAxisX = "Уровень"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.TARIROVKA1)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(621, 457)
        Me.Panel6.TabIndex = 1
        '
        'TARIROVKA1
        '
        Me.TARIROVKA1.Bak = "0"
        Me.TARIROVKA1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TARIROVKA1.Exp = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TARIROVKA1.Freq = "0"
        Me.TARIROVKA1.FullBak = "0"
        Me.TARIROVKA1.Location = New System.Drawing.Point(0, 0)
        Me.TARIROVKA1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TARIROVKA1.Name = "TARIROVKA1"
        Me.TARIROVKA1.Size = New System.Drawing.Size(621, 457)
        Me.TARIROVKA1.StepBulk = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TARIROVKA1.TabIndex = 0
        Me.TARIROVKA1.Temperatura = "0"
        Me.TARIROVKA1.TxtAxisX = "Уровень"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.TARIROVKA2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(621, 457)
        Me.Panel7.TabIndex = 2
        '
        'TARIROVKA2
        '
        Me.TARIROVKA2.Bak = "0"
        Me.TARIROVKA2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TARIROVKA2.Exp = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TARIROVKA2.Freq = "0"
        Me.TARIROVKA2.FullBak = "0"
        Me.TARIROVKA2.Location = New System.Drawing.Point(0, 0)
        Me.TARIROVKA2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TARIROVKA2.Name = "TARIROVKA2"
        Me.TARIROVKA2.Size = New System.Drawing.Size(621, 457)
        Me.TARIROVKA2.StepBulk = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TARIROVKA2.TabIndex = 0
        Me.TARIROVKA2.Temperatura = "0"
        Me.TARIROVKA2.TxtAxisX = "Уровень"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.TARIROVKA3)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(621, 421)
        Me.Panel8.TabIndex = 0
        '
        'TARIROVKA3
        '
        Me.TARIROVKA3.Bak = "0"
        Me.TARIROVKA3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TARIROVKA3.Exp = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TARIROVKA3.Freq = "0"
        Me.TARIROVKA3.FullBak = "0"
        Me.TARIROVKA3.Location = New System.Drawing.Point(0, 0)
        Me.TARIROVKA3.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TARIROVKA3.Name = "TARIROVKA3"
        Me.TARIROVKA3.Size = New System.Drawing.Size(621, 421)
        Me.TARIROVKA3.StepBulk = New Decimal(New Integer() {10, 0, 0, 0})
        Me.TARIROVKA3.TabIndex = 0
        Me.TARIROVKA3.Temperatura = "0"
        Me.TARIROVKA3.TxtAxisX = "Уровень"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsOpenDataTable, Me.tsSaveDataTable, Me.ToolStripSeparator5, Me.btnWrite, Me.btnRead, Me.btnVerify, Me.ToolStripSeparator6, Me.btnStream, Me.ToolStripSeparator7, Me.tsKoef, Me.ToolStripSeparator9, Me.tsDatchks, Me.ToolStripSeparator8, Me.tsGraph, Me.btnViewAllData})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 16)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.ShowItemToolTips = False
        Me.ToolStrip2.Size = New System.Drawing.Size(614, 38)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        Me.ToolStrip2.Visible = False
        '
        'tsOpenDataTable
        '
        Me.tsOpenDataTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsOpenDataTable.Image = CType(resources.GetObject("tsOpenDataTable.Image"), System.Drawing.Image)
        Me.tsOpenDataTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsOpenDataTable.Name = "tsOpenDataTable"
        Me.tsOpenDataTable.Size = New System.Drawing.Size(23, 35)
        Me.tsOpenDataTable.Text = "Открыть"
        Me.tsOpenDataTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsOpenDataTable.ToolTipText = "Открыть файл с данными тарирования всех баков "
        '
        'tsSaveDataTable
        '
        Me.tsSaveDataTable.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsSaveDataTable.Image = CType(resources.GetObject("tsSaveDataTable.Image"), System.Drawing.Image)
        Me.tsSaveDataTable.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsSaveDataTable.Name = "tsSaveDataTable"
        Me.tsSaveDataTable.Size = New System.Drawing.Size(23, 35)
        Me.tsSaveDataTable.Text = "Сохранить все"
        Me.tsSaveDataTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsSaveDataTable.ToolTipText = "Сохранить в файл  данные тарирования всех баков"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 38)
        '
        'btnWrite
        '
        Me.btnWrite.Image = CType(resources.GetObject("btnWrite.Image"), System.Drawing.Image)
        Me.btnWrite.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnWrite.Name = "btnWrite"
        Me.btnWrite.Size = New System.Drawing.Size(82, 35)
        Me.btnWrite.Text = "Записать все"
        Me.btnWrite.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnWrite.ToolTipText = "Расчет коэффициентов кривой (линия тренда) для всех датчиков, и запись в устройст" & _
            "во всех рассчитанных коэффициентов"
        '
        'btnRead
        '
        Me.btnRead.Image = CType(resources.GetObject("btnRead.Image"), System.Drawing.Image)
        Me.btnRead.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRead.Name = "btnRead"
        Me.btnRead.Size = New System.Drawing.Size(50, 35)
        Me.btnRead.Text = "Чтение"
        Me.btnRead.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnRead.ToolTipText = "Чтение коэффициентов из устройства"
        Me.btnRead.Visible = False
        '
        'btnVerify
        '
        Me.btnVerify.Image = CType(resources.GetObject("btnVerify.Image"), System.Drawing.Image)
        Me.btnVerify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVerify.Name = "btnVerify"
        Me.btnVerify.Size = New System.Drawing.Size(65, 35)
        Me.btnVerify.Text = "Проверка"
        Me.btnVerify.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnVerify.ToolTipText = "Сравнить текущие коэффициенты с коэффициентами устройства"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 38)
        '
        'btnStream
        '
        Me.btnStream.Image = CType(resources.GetObject("btnStream.Image"), System.Drawing.Image)
        Me.btnStream.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnStream.Name = "btnStream"
        Me.btnStream.Size = New System.Drawing.Size(129, 35)
        Me.btnStream.Tag = ""
        Me.btnStream.Text = "Включить измерение"
        Me.btnStream.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnStream.ToolTipText = "Включение режима отображения данных со всех подключенных датчиков"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 38)
        Me.ToolStripSeparator7.Visible = False
        '
        'tsKoef
        '
        Me.tsKoef.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsKoef.Image = CType(resources.GetObject("tsKoef.Image"), System.Drawing.Image)
        Me.tsKoef.Name = "tsKoef"
        Me.tsKoef.Size = New System.Drawing.Size(23, 35)
        Me.tsKoef.Text = "Коэффициенты"
        Me.tsKoef.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.tsKoef.ToolTipText = "Коэффициенты необходимые для учета топлива"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 38)
        '
        'tsDatchks
        '
        Me.tsDatchks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tsDatchks.DropDownWidth = 220
        Me.tsDatchks.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.tsDatchks.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tsDatchks.IntegralHeight = False
        Me.tsDatchks.Items.AddRange(New Object() {"ДУТ 0 (ведущий)", "ДУТ 1 (дополнительный)", "ДУТ 2 (дополнительный)", "ДУТ 3 (дополнительный)"})
        Me.tsDatchks.Name = "tsDatchks"
        Me.tsDatchks.Size = New System.Drawing.Size(115, 38)
        Me.tsDatchks.ToolTipText = "Список подключенных датчиков"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 38)
        '
        'tsGraph
        '
        Me.tsGraph.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsGraph.Image = CType(resources.GetObject("tsGraph.Image"), System.Drawing.Image)
        Me.tsGraph.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsGraph.Name = "tsGraph"
        Me.tsGraph.Size = New System.Drawing.Size(23, 35)
        Me.tsGraph.Text = "Графики"
        Me.tsGraph.ToolTipText = "Графики уровня топлива"
        '
        'btnViewAllData
        '
        Me.btnViewAllData.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnViewAllData.Image = CType(resources.GetObject("btnViewAllData.Image"), System.Drawing.Image)
        Me.btnViewAllData.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnViewAllData.Name = "btnViewAllData"
        Me.btnViewAllData.Size = New System.Drawing.Size(23, 35)
        Me.btnViewAllData.Text = "Показать данные со всех датчиков"
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Enabled = False
        Me.Label13.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(620, 20)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Тарирование"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpSummator
        '
        Me.tpSummator.Controls.Add(Me.PANEL_SUMMATOR)
        Me.tpSummator.Controls.Add(Me.Label14)
        Me.tpSummator.FontVkladka = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpSummator.FontVkladkaForeColor = System.Drawing.Color.Black
        Me.tpSummator.IconVkladka = Nothing
        Me.tpSummator.Location = New System.Drawing.Point(164, 4)
        Me.tpSummator.Name = "tpSummator"
        Me.tpSummator.Padding = New System.Windows.Forms.Padding(3)
        Me.tpSummator.Size = New System.Drawing.Size(626, 492)
        Me.tpSummator.TabIndex = 7
        Me.tpSummator.Text = "Сумматор"
        Me.tpSummator.UseVisualStyleBackColor = True
        '
        'PANEL_SUMMATOR
        '
        Me.PANEL_SUMMATOR.Controls.Add(Me.INTERFACE_1WIRE_rb)
        Me.PANEL_SUMMATOR.Controls.Add(Me.INTERFACE_RS485_rb)
        Me.PANEL_SUMMATOR.Controls.Add(Me.Label19)
        Me.PANEL_SUMMATOR.Controls.Add(Me.Label18)
        Me.PANEL_SUMMATOR.Controls.Add(Me.Label17)
        Me.PANEL_SUMMATOR.Controls.Add(Me.Label6)
        Me.PANEL_SUMMATOR.Controls.Add(Me.ADRESS_OUT3_nud)
        Me.PANEL_SUMMATOR.Controls.Add(Me.ADRESS_OUT2_nud)
        Me.PANEL_SUMMATOR.Controls.Add(Me.ADRESS_OUT1_nud)
        Me.PANEL_SUMMATOR.Controls.Add(Me.SENSORCOUNT_nud)
        Me.PANEL_SUMMATOR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PANEL_SUMMATOR.Location = New System.Drawing.Point(3, 23)
        Me.PANEL_SUMMATOR.Name = "PANEL_SUMMATOR"
        Me.PANEL_SUMMATOR.Size = New System.Drawing.Size(620, 466)
        Me.PANEL_SUMMATOR.TabIndex = 1
        Me.PANEL_SUMMATOR.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(38, 226)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(195, 13)
        Me.Label19.TabIndex = 9
        Me.Label19.Text = "Адрес 3-го дополнительного датчика"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(38, 200)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(195, 13)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Адрес 2-го дополнительного датчика"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(38, 174)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(195, 13)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "Адрес 1-го дополнительного датчика"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(38, 47)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(285, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Количество подключенных датчиков (дополнительных)"
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Enabled = False
        Me.Label14.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 3)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(620, 20)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Сумматор"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tpRegistrator
        '
        Me.tpRegistrator.Controls.Add(Me.PANEL_REGISTRATOR)
        Me.tpRegistrator.Controls.Add(Me.Label12)
        Me.tpRegistrator.FontVkladka = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.tpRegistrator.FontVkladkaForeColor = System.Drawing.Color.Black
        Me.tpRegistrator.IconVkladka = Nothing
        Me.tpRegistrator.Location = New System.Drawing.Point(164, 4)
        Me.tpRegistrator.Name = "tpRegistrator"
        Me.tpRegistrator.Padding = New System.Windows.Forms.Padding(3)
        Me.tpRegistrator.Size = New System.Drawing.Size(626, 492)
        Me.tpRegistrator.TabIndex = 4
        Me.tpRegistrator.Text = "Регистратор"
        Me.tpRegistrator.UseVisualStyleBackColor = True
        '
        'PANEL_REGISTRATOR
        '
        Me.PANEL_REGISTRATOR.Controls.Add(Me.GroupBox4)
        Me.PANEL_REGISTRATOR.Controls.Add(Me.GroupBox2)
        Me.PANEL_REGISTRATOR.Controls.Add(Me.KOEFTRACK_nud)
        Me.PANEL_REGISTRATOR.Controls.Add(Me.DELTAT_nud)
        Me.PANEL_REGISTRATOR.Controls.Add(Me.Label15)
        Me.PANEL_REGISTRATOR.Controls.Add(Me.Label7)
        Me.PANEL_REGISTRATOR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PANEL_REGISTRATOR.Location = New System.Drawing.Point(3, 23)
        Me.PANEL_REGISTRATOR.Name = "PANEL_REGISTRATOR"
        Me.PANEL_REGISTRATOR.Size = New System.Drawing.Size(620, 466)
        Me.PANEL_REGISTRATOR.TabIndex = 1
        Me.PANEL_REGISTRATOR.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.btnExcel)
        Me.GroupBox4.Controls.Add(Me.btnReadDataToBaza)
        Me.GroupBox4.Controls.Add(Me.btnReadData)
        Me.GroupBox4.Location = New System.Drawing.Point(41, 269)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(398, 145)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Данные"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnSetTime)
        Me.GroupBox2.Controls.Add(Me.btnClearEE)
        Me.GroupBox2.Controls.Add(Me.btnTrackKalibrovka)
        Me.GroupBox2.Location = New System.Drawing.Point(41, 108)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(395, 145)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Параметры"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(38, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(170, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Коэффициент пройденного пути"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(38, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(185, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Интервал сохранения данных, сек."
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label12.Enabled = False
        Me.Label12.Font = New System.Drawing.Font("Times New Roman", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label12.Location = New System.Drawing.Point(3, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(620, 20)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Регистратор"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 572)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.ClTab1)
        Me.Controls.Add(Me.lblInfoEnable)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "ДУТ Конфигуратор"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        CType(Me.OM_INTERVAL_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MD_INTERVAL_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRESS_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TIZM_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRESSRADIO_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRESS_OUT3_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRESS_OUT2_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ADRESS_OUT1_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SENSORCOUNT_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KOEFTRACK_nud, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DELTAT_nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.ClTab1.ResumeLayout(False)
        Me.tpMain.ResumeLayout(False)
        Me.PANEL_MAIN.ResumeLayout(False)
        Me.PANEL_MAIN.PerformLayout()
        CType(Me.SENSORLEN_nud, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RS232_PARAM_GB.ResumeLayout(False)
        Me.ANALOG_GRB.ResumeLayout(False)
        Me.ANALOG_GRB.PerformLayout()
        Me.F_GRB.ResumeLayout(False)
        Me.F_GRB.PerformLayout()
        CType(Me.F_HIGH_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.F_LOW_NUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.INTERVAL_THREAD_GB.ResumeLayout(False)
        Me.INTERVAL_THREAD_GB.PerformLayout()
        Me.RS232_GB.ResumeLayout(False)
        Me.RS232_GB.PerformLayout()
        Me.WIRE1_GB.ResumeLayout(False)
        Me.WIRE1_GB.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tpCalibrovka.ResumeLayout(False)
        Me.PANEL_CALIBROVKA.ResumeLayout(False)
        Me.PANEL_CALIBROVKA.PerformLayout()
        Me.KALIBROVKA_PANEL.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.nud1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpTarirovka.ResumeLayout(False)
        Me.PANEL_TARIROVKA.ResumeLayout(False)
        Me.PANEL_TARIROVKA.PerformLayout()
        Me.TARIROVKA_PANELS.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.tpSummator.ResumeLayout(False)
        Me.PANEL_SUMMATOR.ResumeLayout(False)
        Me.PANEL_SUMMATOR.PerformLayout()
        Me.tpRegistrator.ResumeLayout(False)
        Me.PANEL_REGISTRATOR.ResumeLayout(False)
        Me.PANEL_REGISTRATOR.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnConnectGSM As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnConnectUSB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDeviceInfo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents SENSORCOUNT_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents DELTAT_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPort As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblDevice As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblLog As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblInfo As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pbProgress As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnSetTime As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents btnApply As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents INTERFACE_RS485_rb As System.Windows.Forms.RadioButton
    Friend WithEvents btnTrackKalibrovka As System.Windows.Forms.Button
    Friend WithEvents btnReadData As System.Windows.Forms.Button
    Friend WithEvents btnClearEE As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents tpRegistrator As clTabPage
    Friend WithEvents PANEL_REGISTRATOR As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ClTab1 As clTab
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents tpMain As clTabPage
    Friend WithEvents tpTarirovka As clTabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tpSummator As clTabPage
    Friend WithEvents PANEL_SUMMATOR As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents tpCalibrovka As clTabPage
    Friend WithEvents PANEL_CALIBROVKA As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents KALIBROVKA_PANEL As WindowsControlLibrary1.UserControl1
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnCalibrovkaStart As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblFinish As System.Windows.Forms.Label
    Friend WithEvents RB2 As System.Windows.Forms.RadioButton
    Friend WithEvents RB1 As System.Windows.Forms.RadioButton
    Friend WithEvents nud1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblnudinfo As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lblInfoCalibrovka As System.Windows.Forms.Label
    Friend WithEvents PANEL_TARIROVKA As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsOpenDataTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsSaveDataTable As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRead As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnWrite As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVerify As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnStream As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsKoef As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsDatchks As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TARIROVKA_PANELS As WindowsControlLibrary1.UserControl1
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents KOEFTRACK_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblInfoEnable As System.Windows.Forms.Label
    Friend WithEvents tbnVerifyAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog2 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents chk1 As System.Windows.Forms.CheckBox
    Friend WithEvents INTERFACE_1WIRE_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ADRESS_OUT3_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents ADRESS_OUT2_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents ADRESS_OUT1_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnReadDataToBaza As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PANEL_MAIN As System.Windows.Forms.GroupBox
    Friend WithEvents DIAPPAZON_cmb As System.Windows.Forms.ComboBox
    Friend WithEvents btnADRESS_CHANGE As System.Windows.Forms.Button
    Friend WithEvents chkFindFF As System.Windows.Forms.CheckBox
    Friend WithEvents WIRE1_REZISTOR_chk As System.Windows.Forms.CheckBox
    Friend WithEvents Label84 As System.Windows.Forms.Label
    Friend WithEvents lblRPInfo As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TARIROVKA_RB As System.Windows.Forms.RadioButton
    Friend WithEvents REGISTRATOR_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents NONE_RB As System.Windows.Forms.RadioButton
    Friend WithEvents SUMMATOR_RB As System.Windows.Forms.RadioButton
    Friend WithEvents ADRESS_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents TIZM_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents ADRESSRADIO_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents RS232_GB As System.Windows.Forms.GroupBox
    Friend WithEvents WIRE1_GB As System.Windows.Forms.GroupBox
    Friend WithEvents MD_1WIRE_CHK As System.Windows.Forms.CheckBox
    Friend WithEvents INTERVAL_THREAD_GB As System.Windows.Forms.GroupBox
    Friend WithEvents OM_INTERVAL_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents MD_INTERVAL_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents OFF_PROTOKOL_RB As System.Windows.Forms.RadioButton
    Friend WithEvents OM_RB_bin As System.Windows.Forms.RadioButton
    Friend WithEvents MD_RB As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tsInterface As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsProtokolV As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents SENSORLEN_ZAVOD_lbl As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents ID_lbl_ As System.Windows.Forms.Label
    Friend WithEvents TARIROVKA0 As Tarirovka.UserControl1
    Friend WithEvents TARIROVKA1 As Tarirovka.UserControl1
    Friend WithEvents TARIROVKA2 As Tarirovka.UserControl1
    Friend WithEvents TARIROVKA3 As Tarirovka.UserControl1
    Friend WithEvents ANALOG_GRB As System.Windows.Forms.GroupBox
    Friend WithEvents F_GRB As System.Windows.Forms.GroupBox
    Friend WithEvents F_HIGH_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents F_LOW_NUD As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents ANALOG_DIAPAZON1_RB As System.Windows.Forms.RadioButton
    Friend WithEvents ANALOG_DIAPAZON2_RB As System.Windows.Forms.RadioButton
    Friend WithEvents RS232_PARAM_GB As System.Windows.Forms.GroupBox
    Friend WithEvents RS232_Param_lbl As System.Windows.Forms.Label
    Friend WithEvents btnSetParamRS232 As System.Windows.Forms.Button
    Friend WithEvents tsGraph As System.Windows.Forms.ToolStripButton
    Friend WithEvents OM_RB_asc As System.Windows.Forms.RadioButton
    Friend WithEvents SENSORLEN_nud As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnDefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents R_PULL_UP_CH As System.Windows.Forms.CheckBox
    Friend WithEvents lblInd As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chTermoCouple As System.Windows.Forms.CheckBox
    Friend WithEvents tsPCB As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnViewAllData As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lblT As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
End Class
