<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions1
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataBits = New System.Windows.Forms.NumericUpDown
        Me.Handshake = New System.Windows.Forms.ComboBox
        Me.StopBits = New System.Windows.Forms.ComboBox
        Me.Parity = New System.Windows.Forms.ComboBox
        Me.BaudRate = New System.Windows.Forms.ComboBox
        Me.Port = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOk = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.chkMinMaxBak = New System.Windows.Forms.CheckBox
        Me.chkStartDevice = New System.Windows.Forms.CheckBox
        Me.btnBaze = New System.Windows.Forms.Button
        Me.chLog = New System.Windows.Forms.CheckBox
        Me.chIzm = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataBits, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DataBits)
        Me.GroupBox1.Controls.Add(Me.Handshake)
        Me.GroupBox1.Controls.Add(Me.StopBits)
        Me.GroupBox1.Controls.Add(Me.Parity)
        Me.GroupBox1.Controls.Add(Me.BaudRate)
        Me.GroupBox1.Controls.Add(Me.Port)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(285, 161)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Параметры порта"
        '
        'DataBits
        '
        Me.DataBits.Location = New System.Drawing.Point(134, 64)
        Me.DataBits.Maximum = New Decimal(New Integer() {9, 0, 0, 0})
        Me.DataBits.Minimum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.DataBits.Name = "DataBits"
        Me.DataBits.Size = New System.Drawing.Size(139, 20)
        Me.DataBits.TabIndex = 2
        Me.DataBits.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Handshake
        '
        Me.Handshake.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Handshake.FormattingEnabled = True
        Me.Handshake.Location = New System.Drawing.Point(134, 126)
        Me.Handshake.Name = "Handshake"
        Me.Handshake.Size = New System.Drawing.Size(139, 21)
        Me.Handshake.TabIndex = 5
        '
        'StopBits
        '
        Me.StopBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.StopBits.FormattingEnabled = True
        Me.StopBits.Location = New System.Drawing.Point(134, 105)
        Me.StopBits.Name = "StopBits"
        Me.StopBits.Size = New System.Drawing.Size(139, 21)
        Me.StopBits.TabIndex = 4
        '
        'Parity
        '
        Me.Parity.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Parity.FormattingEnabled = True
        Me.Parity.Location = New System.Drawing.Point(134, 84)
        Me.Parity.Name = "Parity"
        Me.Parity.Size = New System.Drawing.Size(139, 21)
        Me.Parity.TabIndex = 3
        '
        'BaudRate
        '
        Me.BaudRate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BaudRate.FormattingEnabled = True
        Me.BaudRate.Items.AddRange(New Object() {"300", "600", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.BaudRate.Location = New System.Drawing.Point(134, 43)
        Me.BaudRate.Name = "BaudRate"
        Me.BaudRate.Size = New System.Drawing.Size(139, 21)
        Me.BaudRate.TabIndex = 1
        '
        'Port
        '
        Me.Port.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Port.FormattingEnabled = True
        Me.Port.Location = New System.Drawing.Point(134, 22)
        Me.Port.Name = "Port"
        Me.Port.Size = New System.Drawing.Size(139, 21)
        Me.Port.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 129)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(115, 13)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Управление потоком"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 108)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Стоповые биты"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 87)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(55, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Четность"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Биты данных"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 46)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Скорость (бит/c)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Порт"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOk.Location = New System.Drawing.Point(224, 401)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 4
        Me.btnOk.Text = "ОК"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(143, 401)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Отменить"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Location = New System.Drawing.Point(21, 179)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(220, 17)
        Me.CheckBox1.TabIndex = 8
        Me.CheckBox1.Text = "Определять СОМ порт автоматически"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(21, 205)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(75, 17)
        Me.RadioButton1.TabIndex = 9
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "СОМ порт"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Enabled = False
        Me.RadioButton2.Location = New System.Drawing.Point(21, 228)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(86, 17)
        Me.RadioButton2.TabIndex = 9
        Me.RadioButton2.Text = "Радиоканал"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 260)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Путь к базе данных"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.DefaultExt = "*.mdf"
        Me.OpenFileDialog1.Filter = "Файл данных (*.mdf)|*.mdf"
        Me.OpenFileDialog1.Title = "Открыть файл данных"
        '
        'chkMinMaxBak
        '
        Me.chkMinMaxBak.Location = New System.Drawing.Point(22, 283)
        Me.chkMinMaxBak.Name = "chkMinMaxBak"
        Me.chkMinMaxBak.Size = New System.Drawing.Size(275, 48)
        Me.chkMinMaxBak.TabIndex = 12
        Me.chkMinMaxBak.Text = "Показания программы в режиме  <Тарирование> ограничивать  объемом бака"
        Me.chkMinMaxBak.UseVisualStyleBackColor = True
        '
        'chkStartDevice
        '
        Me.chkStartDevice.AutoSize = True
        Me.chkStartDevice.Location = New System.Drawing.Point(22, 324)
        Me.chkStartDevice.Name = "chkStartDevice"
        Me.chkStartDevice.Size = New System.Drawing.Size(275, 17)
        Me.chkStartDevice.TabIndex = 13
        Me.chkStartDevice.Text = "Подключать устройство при запуске программы"
        Me.chkStartDevice.UseVisualStyleBackColor = True
        '
        'btnBaze
        '
        Me.btnBaze.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnBaze.Image = CType(resources.GetObject("btnBaze.Image"), System.Drawing.Image)
        Me.btnBaze.Location = New System.Drawing.Point(144, 255)
        Me.btnBaze.Name = "btnBaze"
        Me.btnBaze.Size = New System.Drawing.Size(26, 23)
        Me.btnBaze.TabIndex = 10
        Me.btnBaze.Text = "..."
        Me.btnBaze.UseVisualStyleBackColor = True
        '
        'chLog
        '
        Me.chLog.AutoSize = True
        Me.chLog.Location = New System.Drawing.Point(22, 346)
        Me.chLog.Name = "chLog"
        Me.chLog.Size = New System.Drawing.Size(277, 17)
        Me.chLog.TabIndex = 13
        Me.chLog.Text = "Протоколировать обмен данными с устройством"
        Me.chLog.UseVisualStyleBackColor = True
        '
        'chIzm
        '
        Me.chIzm.AutoSize = True
        Me.chIzm.Location = New System.Drawing.Point(22, 369)
        Me.chIzm.Name = "chIzm"
        Me.chIzm.Size = New System.Drawing.Size(225, 17)
        Me.chIzm.TabIndex = 13
        Me.chIzm.Text = "Включать измерение при подключении"
        Me.chIzm.UseVisualStyleBackColor = True
        '
        'frmOptions1
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(311, 436)
        Me.Controls.Add(Me.chIzm)
        Me.Controls.Add(Me.chLog)
        Me.Controls.Add(Me.chkStartDevice)
        Me.Controls.Add(Me.chkMinMaxBak)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.btnBaze)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Настройки"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataBits, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Handshake As System.Windows.Forms.ComboBox
    Friend WithEvents StopBits As System.Windows.Forms.ComboBox
    Friend WithEvents Parity As System.Windows.Forms.ComboBox
    Friend WithEvents BaudRate As System.Windows.Forms.ComboBox
    Friend WithEvents Port As System.Windows.Forms.ComboBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents DataBits As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnBaze As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkMinMaxBak As System.Windows.Forms.CheckBox
    Friend WithEvents chkStartDevice As System.Windows.Forms.CheckBox
    Friend WithEvents chLog As System.Windows.Forms.CheckBox
    Friend WithEvents chIzm As System.Windows.Forms.CheckBox
End Class
