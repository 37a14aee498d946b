<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraph
    Inherits System.Windows.Forms.Form

    'Форма (overrides Form) переопределяет метод Dispose, чтобы очистить список компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraph))
    Me.ZedGraphControl1 = New ZedGraph.ZedGraphControl
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.btn_clr_t3 = New System.Windows.Forms.Button
    Me.btn_clr_t2 = New System.Windows.Forms.Button
    Me.btn_clr_t1 = New System.Windows.Forms.Button
    Me.btn_clr_t0 = New System.Windows.Forms.Button
    Me.clr_t3 = New System.Windows.Forms.Label
    Me.clr_t2 = New System.Windows.Forms.Label
    Me.clr_t1 = New System.Windows.Forms.Label
    Me.clr_t0 = New System.Windows.Forms.Label
    Me.btn_clr_c3 = New System.Windows.Forms.Button
    Me.btn_clr_c2 = New System.Windows.Forms.Button
    Me.btn_clr_c1 = New System.Windows.Forms.Button
    Me.btn_clr_c0 = New System.Windows.Forms.Button
    Me.clr_c3 = New System.Windows.Forms.Label
    Me.clr_c2 = New System.Windows.Forms.Label
    Me.clr_c1 = New System.Windows.Forms.Label
    Me.clr_c0 = New System.Windows.Forms.Label
    Me.OpenCurrentComm = New System.Windows.Forms.Button
    Me.RadioButton2 = New System.Windows.Forms.RadioButton
    Me.RadioButton1 = New System.Windows.Forms.RadioButton
    Me.chDUT3 = New System.Windows.Forms.CheckBox
    Me.chDUT2 = New System.Windows.Forms.CheckBox
    Me.chDUT1 = New System.Windows.Forms.CheckBox
    Me.chDUT0 = New System.Windows.Forms.CheckBox
    Me.chBold = New System.Windows.Forms.CheckBox
    Me.chTepm = New System.Windows.Forms.CheckBox
    Me.CheckBox1 = New System.Windows.Forms.CheckBox
    Me.chMarker = New System.Windows.Forms.CheckBox
    Me.GroupBox2 = New System.Windows.Forms.GroupBox
    Me.S3 = New System.Windows.Forms.Label
    Me.S2 = New System.Windows.Forms.Label
    Me.F3 = New System.Windows.Forms.Label
    Me.S1 = New System.Windows.Forms.Label
    Me.F2 = New System.Windows.Forms.Label
    Me.S0 = New System.Windows.Forms.Label
    Me.F1 = New System.Windows.Forms.Label
    Me.C3 = New System.Windows.Forms.Label
    Me.Label9 = New System.Windows.Forms.Label
    Me.C2 = New System.Windows.Forms.Label
    Me.F0 = New System.Windows.Forms.Label
    Me.C1 = New System.Windows.Forms.Label
    Me.L3 = New System.Windows.Forms.Label
    Me.Label3 = New System.Windows.Forms.Label
    Me.L2 = New System.Windows.Forms.Label
    Me.C0 = New System.Windows.Forms.Label
    Me.L1 = New System.Windows.Forms.Label
    Me.T3 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.T2 = New System.Windows.Forms.Label
    Me.L0 = New System.Windows.Forms.Label
    Me.T1 = New System.Windows.Forms.Label
    Me.Label23 = New System.Windows.Forms.Label
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label17 = New System.Windows.Forms.Label
    Me.T0 = New System.Windows.Forms.Label
    Me.Label11 = New System.Windows.Forms.Label
    Me.Label2 = New System.Windows.Forms.Label
    Me.Label1 = New System.Windows.Forms.Label
    Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
    Me.lblInd = New System.Windows.Forms.ToolStripStatusLabel
    Me.lblThreadName = New System.Windows.Forms.ToolStripStatusLabel
    Me.lblData = New System.Windows.Forms.ToolStripStatusLabel
    Me.GroupBox1.SuspendLayout()
    Me.GroupBox2.SuspendLayout()
    Me.StatusStrip1.SuspendLayout()
    Me.SuspendLayout()
    '
    'ZedGraphControl1
    '
    Me.ZedGraphControl1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.ZedGraphControl1.Location = New System.Drawing.Point(200, 126)
    Me.ZedGraphControl1.Name = "ZedGraphControl1"
    Me.ZedGraphControl1.ScrollGrace = 0
    Me.ZedGraphControl1.ScrollMaxX = 0
    Me.ZedGraphControl1.ScrollMaxY = 0
    Me.ZedGraphControl1.ScrollMaxY2 = 0
    Me.ZedGraphControl1.ScrollMinX = 0
    Me.ZedGraphControl1.ScrollMinY = 0
    Me.ZedGraphControl1.ScrollMinY2 = 0
    Me.ZedGraphControl1.Size = New System.Drawing.Size(534, 373)
    Me.ZedGraphControl1.TabIndex = 0
    '
    'GroupBox1
    '
    Me.GroupBox1.Controls.Add(Me.btn_clr_t3)
    Me.GroupBox1.Controls.Add(Me.btn_clr_t2)
    Me.GroupBox1.Controls.Add(Me.btn_clr_t1)
    Me.GroupBox1.Controls.Add(Me.btn_clr_t0)
    Me.GroupBox1.Controls.Add(Me.clr_t3)
    Me.GroupBox1.Controls.Add(Me.clr_t2)
    Me.GroupBox1.Controls.Add(Me.clr_t1)
    Me.GroupBox1.Controls.Add(Me.clr_t0)
    Me.GroupBox1.Controls.Add(Me.btn_clr_c3)
    Me.GroupBox1.Controls.Add(Me.btn_clr_c2)
    Me.GroupBox1.Controls.Add(Me.btn_clr_c1)
    Me.GroupBox1.Controls.Add(Me.btn_clr_c0)
    Me.GroupBox1.Controls.Add(Me.clr_c3)
    Me.GroupBox1.Controls.Add(Me.clr_c2)
    Me.GroupBox1.Controls.Add(Me.clr_c1)
    Me.GroupBox1.Controls.Add(Me.clr_c0)
    Me.GroupBox1.Controls.Add(Me.OpenCurrentComm)
    Me.GroupBox1.Controls.Add(Me.RadioButton2)
    Me.GroupBox1.Controls.Add(Me.RadioButton1)
    Me.GroupBox1.Controls.Add(Me.chDUT3)
    Me.GroupBox1.Controls.Add(Me.chDUT2)
    Me.GroupBox1.Controls.Add(Me.chDUT1)
    Me.GroupBox1.Controls.Add(Me.chDUT0)
    Me.GroupBox1.Controls.Add(Me.chBold)
    Me.GroupBox1.Controls.Add(Me.chTepm)
    Me.GroupBox1.Controls.Add(Me.CheckBox1)
    Me.GroupBox1.Controls.Add(Me.chMarker)
    Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Left
    Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(200, 499)
    Me.GroupBox1.TabIndex = 1
    Me.GroupBox1.TabStop = False
    Me.GroupBox1.Text = "Параметры"
    '
    'btn_clr_t3
    '
    Me.btn_clr_t3.Image = CType(resources.GetObject("btn_clr_t3.Image"), System.Drawing.Image)
    Me.btn_clr_t3.Location = New System.Drawing.Point(98, 314)
    Me.btn_clr_t3.Name = "btn_clr_t3"
    Me.btn_clr_t3.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_t3.TabIndex = 7
    Me.btn_clr_t3.Tag = "clr_t3"
    Me.btn_clr_t3.UseVisualStyleBackColor = True
    '
    'btn_clr_t2
    '
    Me.btn_clr_t2.Image = CType(resources.GetObject("btn_clr_t2.Image"), System.Drawing.Image)
    Me.btn_clr_t2.Location = New System.Drawing.Point(98, 250)
    Me.btn_clr_t2.Name = "btn_clr_t2"
    Me.btn_clr_t2.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_t2.TabIndex = 7
    Me.btn_clr_t2.Tag = "clr_t2"
    Me.btn_clr_t2.UseVisualStyleBackColor = True
    '
    'btn_clr_t1
    '
    Me.btn_clr_t1.Image = CType(resources.GetObject("btn_clr_t1.Image"), System.Drawing.Image)
    Me.btn_clr_t1.Location = New System.Drawing.Point(98, 190)
    Me.btn_clr_t1.Name = "btn_clr_t1"
    Me.btn_clr_t1.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_t1.TabIndex = 7
    Me.btn_clr_t1.Tag = "clr_t1"
    Me.btn_clr_t1.UseVisualStyleBackColor = True
    '
    'btn_clr_t0
    '
    Me.btn_clr_t0.Image = CType(resources.GetObject("btn_clr_t0.Image"), System.Drawing.Image)
    Me.btn_clr_t0.Location = New System.Drawing.Point(98, 131)
    Me.btn_clr_t0.Name = "btn_clr_t0"
    Me.btn_clr_t0.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_t0.TabIndex = 7
    Me.btn_clr_t0.Tag = "clr_t0"
    Me.btn_clr_t0.UseVisualStyleBackColor = True
    '
    'clr_t3
    '
    Me.clr_t3.BackColor = System.Drawing.Color.White
    Me.clr_t3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_t3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_t3.ForeColor = System.Drawing.Color.Black
    Me.clr_t3.Location = New System.Drawing.Point(23, 314)
    Me.clr_t3.Name = "clr_t3"
    Me.clr_t3.Size = New System.Drawing.Size(69, 14)
    Me.clr_t3.TabIndex = 6
    Me.clr_t3.Tag = "6"
    Me.clr_t3.Text = "Температура"
    Me.clr_t3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_t2
    '
    Me.clr_t2.BackColor = System.Drawing.Color.White
    Me.clr_t2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_t2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_t2.ForeColor = System.Drawing.Color.Black
    Me.clr_t2.Location = New System.Drawing.Point(23, 250)
    Me.clr_t2.Name = "clr_t2"
    Me.clr_t2.Size = New System.Drawing.Size(69, 14)
    Me.clr_t2.TabIndex = 6
    Me.clr_t2.Tag = "4"
    Me.clr_t2.Text = "Температура"
    Me.clr_t2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_t1
    '
    Me.clr_t1.BackColor = System.Drawing.Color.White
    Me.clr_t1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_t1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_t1.ForeColor = System.Drawing.Color.Black
    Me.clr_t1.Location = New System.Drawing.Point(23, 190)
    Me.clr_t1.Name = "clr_t1"
    Me.clr_t1.Size = New System.Drawing.Size(69, 14)
    Me.clr_t1.TabIndex = 6
    Me.clr_t1.Tag = "2"
    Me.clr_t1.Text = "Температура"
    Me.clr_t1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_t0
    '
    Me.clr_t0.BackColor = System.Drawing.Color.White
    Me.clr_t0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_t0.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_t0.ForeColor = System.Drawing.Color.Black
    Me.clr_t0.Location = New System.Drawing.Point(23, 131)
    Me.clr_t0.Name = "clr_t0"
    Me.clr_t0.Size = New System.Drawing.Size(69, 14)
    Me.clr_t0.TabIndex = 6
    Me.clr_t0.Tag = "0"
    Me.clr_t0.Text = "Температура"
    Me.clr_t0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'btn_clr_c3
    '
    Me.btn_clr_c3.Image = CType(resources.GetObject("btn_clr_c3.Image"), System.Drawing.Image)
    Me.btn_clr_c3.Location = New System.Drawing.Point(98, 331)
    Me.btn_clr_c3.Name = "btn_clr_c3"
    Me.btn_clr_c3.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_c3.TabIndex = 7
    Me.btn_clr_c3.Tag = "clr_c3"
    Me.btn_clr_c3.UseVisualStyleBackColor = True
    '
    'btn_clr_c2
    '
    Me.btn_clr_c2.Image = CType(resources.GetObject("btn_clr_c2.Image"), System.Drawing.Image)
    Me.btn_clr_c2.Location = New System.Drawing.Point(98, 267)
    Me.btn_clr_c2.Name = "btn_clr_c2"
    Me.btn_clr_c2.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_c2.TabIndex = 7
    Me.btn_clr_c2.Tag = "clr_c2"
    Me.btn_clr_c2.UseVisualStyleBackColor = True
    '
    'btn_clr_c1
    '
    Me.btn_clr_c1.Image = CType(resources.GetObject("btn_clr_c1.Image"), System.Drawing.Image)
    Me.btn_clr_c1.Location = New System.Drawing.Point(98, 207)
    Me.btn_clr_c1.Name = "btn_clr_c1"
    Me.btn_clr_c1.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_c1.TabIndex = 7
    Me.btn_clr_c1.Tag = "clr_c1"
    Me.btn_clr_c1.UseVisualStyleBackColor = True
    '
    'btn_clr_c0
    '
    Me.btn_clr_c0.Image = CType(resources.GetObject("btn_clr_c0.Image"), System.Drawing.Image)
    Me.btn_clr_c0.Location = New System.Drawing.Point(98, 148)
    Me.btn_clr_c0.Name = "btn_clr_c0"
    Me.btn_clr_c0.Size = New System.Drawing.Size(29, 14)
    Me.btn_clr_c0.TabIndex = 7
    Me.btn_clr_c0.Tag = "clr_c0"
    Me.btn_clr_c0.UseVisualStyleBackColor = True
    '
    'clr_c3
    '
    Me.clr_c3.BackColor = System.Drawing.Color.White
    Me.clr_c3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_c3.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_c3.ForeColor = System.Drawing.Color.Black
    Me.clr_c3.Location = New System.Drawing.Point(23, 331)
    Me.clr_c3.Name = "clr_c3"
    Me.clr_c3.Size = New System.Drawing.Size(69, 14)
    Me.clr_c3.TabIndex = 6
    Me.clr_c3.Tag = "7"
    Me.clr_c3.Text = "Уровень"
    Me.clr_c3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_c2
    '
    Me.clr_c2.BackColor = System.Drawing.Color.White
    Me.clr_c2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_c2.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_c2.ForeColor = System.Drawing.Color.Black
    Me.clr_c2.Location = New System.Drawing.Point(23, 267)
    Me.clr_c2.Name = "clr_c2"
    Me.clr_c2.Size = New System.Drawing.Size(69, 14)
    Me.clr_c2.TabIndex = 6
    Me.clr_c2.Tag = "5"
    Me.clr_c2.Text = "Уровень"
    Me.clr_c2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_c1
    '
    Me.clr_c1.BackColor = System.Drawing.Color.White
    Me.clr_c1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_c1.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_c1.ForeColor = System.Drawing.Color.Black
    Me.clr_c1.Location = New System.Drawing.Point(23, 207)
    Me.clr_c1.Name = "clr_c1"
    Me.clr_c1.Size = New System.Drawing.Size(69, 14)
    Me.clr_c1.TabIndex = 6
    Me.clr_c1.Tag = "3"
    Me.clr_c1.Text = "Уровень"
    Me.clr_c1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'clr_c0
    '
    Me.clr_c0.BackColor = System.Drawing.Color.White
    Me.clr_c0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
    Me.clr_c0.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
    Me.clr_c0.ForeColor = System.Drawing.Color.Black
    Me.clr_c0.Location = New System.Drawing.Point(23, 148)
    Me.clr_c0.Name = "clr_c0"
    Me.clr_c0.Size = New System.Drawing.Size(69, 14)
    Me.clr_c0.TabIndex = 6
    Me.clr_c0.Tag = "1"
    Me.clr_c0.Text = "Уровень"
    Me.clr_c0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'OpenCurrentComm
    '
    Me.OpenCurrentComm.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.OpenCurrentComm.Location = New System.Drawing.Point(23, 456)
    Me.OpenCurrentComm.Name = "OpenCurrentComm"
    Me.OpenCurrentComm.Size = New System.Drawing.Size(153, 23)
    Me.OpenCurrentComm.TabIndex = 5
    Me.OpenCurrentComm.Text = "Слушать поток данных"
    Me.OpenCurrentComm.UseVisualStyleBackColor = True
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.Enabled = False
    Me.RadioButton2.Location = New System.Drawing.Point(23, 384)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(104, 17)
    Me.RadioButton2.TabIndex = 4
    Me.RadioButton2.Text = "Объем топлива"
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.Checked = True
    Me.RadioButton1.Location = New System.Drawing.Point(23, 361)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(113, 17)
    Me.RadioButton1.TabIndex = 4
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "Уровень топлива"
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'chDUT3
    '
    Me.chDUT3.AutoSize = True
    Me.chDUT3.Checked = True
    Me.chDUT3.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chDUT3.Location = New System.Drawing.Point(23, 295)
    Me.chDUT3.Name = "chDUT3"
    Me.chDUT3.Size = New System.Drawing.Size(153, 17)
    Me.chDUT3.TabIndex = 3
    Me.chDUT3.Text = "ДУТ3 (дополнительный) "
    Me.chDUT3.UseVisualStyleBackColor = True
    '
    'chDUT2
    '
    Me.chDUT2.AutoSize = True
    Me.chDUT2.Checked = True
    Me.chDUT2.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chDUT2.Location = New System.Drawing.Point(23, 231)
    Me.chDUT2.Name = "chDUT2"
    Me.chDUT2.Size = New System.Drawing.Size(153, 17)
    Me.chDUT2.TabIndex = 3
    Me.chDUT2.Text = "ДУТ2 (дополнительный) "
    Me.chDUT2.UseVisualStyleBackColor = True
    '
    'chDUT1
    '
    Me.chDUT1.AutoSize = True
    Me.chDUT1.Checked = True
    Me.chDUT1.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chDUT1.Location = New System.Drawing.Point(23, 171)
    Me.chDUT1.Name = "chDUT1"
    Me.chDUT1.Size = New System.Drawing.Size(153, 17)
    Me.chDUT1.TabIndex = 3
    Me.chDUT1.Text = "ДУТ1 (дополнительный) "
    Me.chDUT1.UseVisualStyleBackColor = True
    '
    'chDUT0
    '
    Me.chDUT0.AutoSize = True
    Me.chDUT0.Checked = True
    Me.chDUT0.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chDUT0.Location = New System.Drawing.Point(23, 112)
    Me.chDUT0.Name = "chDUT0"
    Me.chDUT0.Size = New System.Drawing.Size(112, 17)
    Me.chDUT0.TabIndex = 3
    Me.chDUT0.Text = "ДУТ0 (ведущий) "
    Me.chDUT0.UseVisualStyleBackColor = True
    '
    'chBold
    '
    Me.chBold.AutoSize = True
    Me.chBold.Location = New System.Drawing.Point(23, 411)
    Me.chBold.Name = "chBold"
    Me.chBold.Size = New System.Drawing.Size(75, 17)
    Me.chBold.TabIndex = 2
    Me.chBold.Text = "Линия х 2"
    Me.chBold.UseVisualStyleBackColor = True
    '
    'chTepm
    '
    Me.chTepm.AutoSize = True
    Me.chTepm.Checked = True
    Me.chTepm.CheckState = System.Windows.Forms.CheckState.Checked
    Me.chTepm.Location = New System.Drawing.Point(23, 76)
    Me.chTepm.Name = "chTepm"
    Me.chTepm.Size = New System.Drawing.Size(142, 17)
    Me.chTepm.TabIndex = 2
    Me.chTepm.Text = "Показать температуру"
    Me.chTepm.UseVisualStyleBackColor = True
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.Location = New System.Drawing.Point(23, 53)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(118, 17)
    Me.CheckBox1.TabIndex = 2
    Me.CheckBox1.Text = "Показать легенду"
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'chMarker
    '
    Me.chMarker.AutoSize = True
    Me.chMarker.Location = New System.Drawing.Point(23, 30)
    Me.chMarker.Name = "chMarker"
    Me.chMarker.Size = New System.Drawing.Size(124, 17)
    Me.chMarker.TabIndex = 2
    Me.chMarker.Text = "Показать маркеры"
    Me.chMarker.UseVisualStyleBackColor = True
    '
    'GroupBox2
    '
    Me.GroupBox2.Controls.Add(Me.S3)
    Me.GroupBox2.Controls.Add(Me.S2)
    Me.GroupBox2.Controls.Add(Me.F3)
    Me.GroupBox2.Controls.Add(Me.S1)
    Me.GroupBox2.Controls.Add(Me.F2)
    Me.GroupBox2.Controls.Add(Me.S0)
    Me.GroupBox2.Controls.Add(Me.F1)
    Me.GroupBox2.Controls.Add(Me.C3)
    Me.GroupBox2.Controls.Add(Me.Label9)
    Me.GroupBox2.Controls.Add(Me.C2)
    Me.GroupBox2.Controls.Add(Me.F0)
    Me.GroupBox2.Controls.Add(Me.C1)
    Me.GroupBox2.Controls.Add(Me.L3)
    Me.GroupBox2.Controls.Add(Me.Label3)
    Me.GroupBox2.Controls.Add(Me.L2)
    Me.GroupBox2.Controls.Add(Me.C0)
    Me.GroupBox2.Controls.Add(Me.L1)
    Me.GroupBox2.Controls.Add(Me.T3)
    Me.GroupBox2.Controls.Add(Me.Label6)
    Me.GroupBox2.Controls.Add(Me.T2)
    Me.GroupBox2.Controls.Add(Me.L0)
    Me.GroupBox2.Controls.Add(Me.T1)
    Me.GroupBox2.Controls.Add(Me.Label23)
    Me.GroupBox2.Controls.Add(Me.Label4)
    Me.GroupBox2.Controls.Add(Me.Label17)
    Me.GroupBox2.Controls.Add(Me.T0)
    Me.GroupBox2.Controls.Add(Me.Label11)
    Me.GroupBox2.Controls.Add(Me.Label2)
    Me.GroupBox2.Controls.Add(Me.Label1)
    Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
    Me.GroupBox2.Location = New System.Drawing.Point(200, 0)
    Me.GroupBox2.Name = "GroupBox2"
    Me.GroupBox2.Size = New System.Drawing.Size(534, 126)
    Me.GroupBox2.TabIndex = 7
    Me.GroupBox2.TabStop = False
    Me.GroupBox2.Text = "Текущие данные"
    '
    'S3
    '
    Me.S3.BackColor = System.Drawing.Color.White
    Me.S3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.S3.Location = New System.Drawing.Point(318, 96)
    Me.S3.Name = "S3"
    Me.S3.Size = New System.Drawing.Size(64, 17)
    Me.S3.TabIndex = 2
    Me.S3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'S2
    '
    Me.S2.BackColor = System.Drawing.Color.White
    Me.S2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.S2.Location = New System.Drawing.Point(248, 96)
    Me.S2.Name = "S2"
    Me.S2.Size = New System.Drawing.Size(64, 17)
    Me.S2.TabIndex = 2
    Me.S2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'F3
    '
    Me.F3.BackColor = System.Drawing.Color.White
    Me.F3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.F3.Location = New System.Drawing.Point(318, 80)
    Me.F3.Name = "F3"
    Me.F3.Size = New System.Drawing.Size(64, 17)
    Me.F3.TabIndex = 2
    Me.F3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'S1
    '
    Me.S1.BackColor = System.Drawing.Color.White
    Me.S1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.S1.Location = New System.Drawing.Point(178, 96)
    Me.S1.Name = "S1"
    Me.S1.Size = New System.Drawing.Size(64, 17)
    Me.S1.TabIndex = 2
    Me.S1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'F2
    '
    Me.F2.BackColor = System.Drawing.Color.White
    Me.F2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.F2.Location = New System.Drawing.Point(248, 80)
    Me.F2.Name = "F2"
    Me.F2.Size = New System.Drawing.Size(64, 17)
    Me.F2.TabIndex = 2
    Me.F2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'S0
    '
    Me.S0.BackColor = System.Drawing.Color.White
    Me.S0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.S0.Location = New System.Drawing.Point(108, 96)
    Me.S0.Name = "S0"
    Me.S0.Size = New System.Drawing.Size(64, 17)
    Me.S0.TabIndex = 2
    Me.S0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'F1
    '
    Me.F1.BackColor = System.Drawing.Color.White
    Me.F1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.F1.Location = New System.Drawing.Point(178, 80)
    Me.F1.Name = "F1"
    Me.F1.Size = New System.Drawing.Size(64, 17)
    Me.F1.TabIndex = 2
    Me.F1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'C3
    '
    Me.C3.BackColor = System.Drawing.Color.White
    Me.C3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.C3.Location = New System.Drawing.Point(318, 63)
    Me.C3.Name = "C3"
    Me.C3.Size = New System.Drawing.Size(64, 17)
    Me.C3.TabIndex = 2
    Me.C3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(9, 98)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(41, 13)
    Me.Label9.TabIndex = 1
    Me.Label9.Text = "Статус"
    '
    'C2
    '
    Me.C2.BackColor = System.Drawing.Color.White
    Me.C2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.C2.Location = New System.Drawing.Point(248, 63)
    Me.C2.Name = "C2"
    Me.C2.Size = New System.Drawing.Size(64, 17)
    Me.C2.TabIndex = 2
    Me.C2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'F0
    '
    Me.F0.BackColor = System.Drawing.Color.White
    Me.F0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.F0.Location = New System.Drawing.Point(108, 80)
    Me.F0.Name = "F0"
    Me.F0.Size = New System.Drawing.Size(64, 17)
    Me.F0.TabIndex = 2
    Me.F0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'C1
    '
    Me.C1.BackColor = System.Drawing.Color.White
    Me.C1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.C1.Location = New System.Drawing.Point(178, 63)
    Me.C1.Name = "C1"
    Me.C1.Size = New System.Drawing.Size(64, 17)
    Me.C1.TabIndex = 2
    Me.C1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'L3
    '
    Me.L3.BackColor = System.Drawing.Color.White
    Me.L3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.L3.Location = New System.Drawing.Point(318, 46)
    Me.L3.Name = "L3"
    Me.L3.Size = New System.Drawing.Size(64, 17)
    Me.L3.TabIndex = 2
    Me.L3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(9, 82)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(80, 13)
    Me.Label3.TabIndex = 1
    Me.Label3.Text = "Полный бак, л"
    '
    'L2
    '
    Me.L2.BackColor = System.Drawing.Color.White
    Me.L2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.L2.Location = New System.Drawing.Point(248, 46)
    Me.L2.Name = "L2"
    Me.L2.Size = New System.Drawing.Size(64, 17)
    Me.L2.TabIndex = 2
    Me.L2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'C0
    '
    Me.C0.BackColor = System.Drawing.Color.White
    Me.C0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.C0.Location = New System.Drawing.Point(108, 63)
    Me.C0.Name = "C0"
    Me.C0.Size = New System.Drawing.Size(64, 17)
    Me.C0.TabIndex = 2
    Me.C0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'L1
    '
    Me.L1.BackColor = System.Drawing.Color.White
    Me.L1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.L1.Location = New System.Drawing.Point(178, 46)
    Me.L1.Name = "L1"
    Me.L1.Size = New System.Drawing.Size(64, 17)
    Me.L1.TabIndex = 2
    Me.L1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'T3
    '
    Me.T3.BackColor = System.Drawing.Color.White
    Me.T3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.T3.Location = New System.Drawing.Point(318, 29)
    Me.T3.Name = "T3"
    Me.T3.Size = New System.Drawing.Size(64, 17)
    Me.T3.TabIndex = 2
    Me.T3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(9, 65)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(54, 13)
    Me.Label6.TabIndex = 1
    Me.Label6.Text = "Объем, л"
    '
    'T2
    '
    Me.T2.BackColor = System.Drawing.Color.White
    Me.T2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.T2.Location = New System.Drawing.Point(248, 29)
    Me.T2.Name = "T2"
    Me.T2.Size = New System.Drawing.Size(64, 17)
    Me.T2.TabIndex = 2
    Me.T2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'L0
    '
    Me.L0.BackColor = System.Drawing.Color.White
    Me.L0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.L0.Location = New System.Drawing.Point(108, 46)
    Me.L0.Name = "L0"
    Me.L0.Size = New System.Drawing.Size(64, 17)
    Me.L0.TabIndex = 2
    Me.L0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'T1
    '
    Me.T1.BackColor = System.Drawing.Color.White
    Me.T1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.T1.Location = New System.Drawing.Point(178, 29)
    Me.T1.Name = "T1"
    Me.T1.Size = New System.Drawing.Size(64, 17)
    Me.T1.TabIndex = 2
    Me.T1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label23
    '
    Me.Label23.AutoSize = True
    Me.Label23.ForeColor = System.Drawing.Color.Blue
    Me.Label23.Location = New System.Drawing.Point(332, 12)
    Me.Label23.Name = "Label23"
    Me.Label23.Size = New System.Drawing.Size(37, 13)
    Me.Label23.TabIndex = 0
    Me.Label23.Text = "ДУТ3"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(9, 48)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(51, 13)
    Me.Label4.TabIndex = 1
    Me.Label4.Text = "Уровень"
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.ForeColor = System.Drawing.Color.Blue
    Me.Label17.Location = New System.Drawing.Point(262, 12)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(37, 13)
    Me.Label17.TabIndex = 0
    Me.Label17.Text = "ДУТ2"
    '
    'T0
    '
    Me.T0.BackColor = System.Drawing.Color.White
    Me.T0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.T0.Location = New System.Drawing.Point(108, 29)
    Me.T0.Name = "T0"
    Me.T0.Size = New System.Drawing.Size(64, 17)
    Me.T0.TabIndex = 2
    Me.T0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.ForeColor = System.Drawing.Color.Blue
    Me.Label11.Location = New System.Drawing.Point(192, 12)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(37, 13)
    Me.Label11.TabIndex = 0
    Me.Label11.Text = "ДУТ1"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.Location = New System.Drawing.Point(9, 31)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(87, 13)
    Me.Label2.TabIndex = 1
    Me.Label2.Text = "Температура, С"
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.ForeColor = System.Drawing.Color.Blue
    Me.Label1.Location = New System.Drawing.Point(122, 12)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(37, 13)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "ДУТ0"
    '
    'StatusStrip1
    '
    Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblInd, Me.lblThreadName, Me.lblData})
    Me.StatusStrip1.Location = New System.Drawing.Point(0, 499)
    Me.StatusStrip1.Name = "StatusStrip1"
    Me.StatusStrip1.Size = New System.Drawing.Size(734, 22)
    Me.StatusStrip1.TabIndex = 8
    Me.StatusStrip1.Text = "StatusStrip1"
    '
    'lblInd
    '
    Me.lblInd.Image = My.Resources.Resources.gray1
    Me.lblInd.Name = "lblInd"
    Me.lblInd.Size = New System.Drawing.Size(16, 17)
    '
    'lblThreadName
    '
    Me.lblThreadName.AutoSize = False
    Me.lblThreadName.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
    Me.lblThreadName.BorderStyle = System.Windows.Forms.Border3DStyle.RaisedOuter
    Me.lblThreadName.Name = "lblThreadName"
    Me.lblThreadName.Size = New System.Drawing.Size(200, 17)
    Me.lblThreadName.Text = "Неопределен"
    '
    'lblData
    '
    Me.lblData.Name = "lblData"
    Me.lblData.Size = New System.Drawing.Size(472, 17)
    Me.lblData.Spring = True
    Me.lblData.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'frmGraph
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(734, 521)
    Me.Controls.Add(Me.ZedGraphControl1)
    Me.Controls.Add(Me.GroupBox2)
    Me.Controls.Add(Me.GroupBox1)
    Me.Controls.Add(Me.StatusStrip1)
    Me.Name = "frmGraph"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "Графики уровня топлива (текущие данные)"
    Me.GroupBox1.ResumeLayout(False)
    Me.GroupBox1.PerformLayout()
    Me.GroupBox2.ResumeLayout(False)
    Me.GroupBox2.PerformLayout()
    Me.StatusStrip1.ResumeLayout(False)
    Me.StatusStrip1.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ZedGraphControl1 As ZedGraph.ZedGraphControl
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents chDUT0 As System.Windows.Forms.CheckBox
  Friend WithEvents chMarker As System.Windows.Forms.CheckBox
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents chDUT3 As System.Windows.Forms.CheckBox
  Friend WithEvents chDUT2 As System.Windows.Forms.CheckBox
  Friend WithEvents chDUT1 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents OpenCurrentComm As System.Windows.Forms.Button
  Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
  Friend WithEvents C0 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents L0 As System.Windows.Forms.Label
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents T0 As System.Windows.Forms.Label
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents S3 As System.Windows.Forms.Label
  Friend WithEvents S2 As System.Windows.Forms.Label
  Friend WithEvents F3 As System.Windows.Forms.Label
  Friend WithEvents S1 As System.Windows.Forms.Label
  Friend WithEvents F2 As System.Windows.Forms.Label
  Friend WithEvents S0 As System.Windows.Forms.Label
  Friend WithEvents F1 As System.Windows.Forms.Label
  Friend WithEvents C3 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents C2 As System.Windows.Forms.Label
  Friend WithEvents F0 As System.Windows.Forms.Label
  Friend WithEvents C1 As System.Windows.Forms.Label
  Friend WithEvents L3 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents L2 As System.Windows.Forms.Label
  Friend WithEvents L1 As System.Windows.Forms.Label
  Friend WithEvents T3 As System.Windows.Forms.Label
  Friend WithEvents T2 As System.Windows.Forms.Label
  Friend WithEvents T1 As System.Windows.Forms.Label
  Friend WithEvents Label23 As System.Windows.Forms.Label
  Friend WithEvents Label17 As System.Windows.Forms.Label
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents chTepm As System.Windows.Forms.CheckBox
  Friend WithEvents chBold As System.Windows.Forms.CheckBox
  Friend WithEvents btn_clr_c0 As System.Windows.Forms.Button
  Friend WithEvents clr_c0 As System.Windows.Forms.Label
  Friend WithEvents btn_clr_t0 As System.Windows.Forms.Button
  Friend WithEvents clr_t0 As System.Windows.Forms.Label
  Friend WithEvents btn_clr_t3 As System.Windows.Forms.Button
  Friend WithEvents btn_clr_t2 As System.Windows.Forms.Button
  Friend WithEvents btn_clr_t1 As System.Windows.Forms.Button
  Friend WithEvents clr_t3 As System.Windows.Forms.Label
  Friend WithEvents clr_t2 As System.Windows.Forms.Label
  Friend WithEvents clr_t1 As System.Windows.Forms.Label
  Friend WithEvents btn_clr_c3 As System.Windows.Forms.Button
  Friend WithEvents btn_clr_c2 As System.Windows.Forms.Button
  Friend WithEvents btn_clr_c1 As System.Windows.Forms.Button
  Friend WithEvents clr_c3 As System.Windows.Forms.Label
  Friend WithEvents clr_c2 As System.Windows.Forms.Label
  Friend WithEvents clr_c1 As System.Windows.Forms.Label
  Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
  Friend WithEvents lblThreadName As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents lblData As System.Windows.Forms.ToolStripStatusLabel
  Friend WithEvents lblInd As System.Windows.Forms.ToolStripStatusLabel
End Class
