<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfigConvertor
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblType = New System.Windows.Forms.Label
        Me.rbRS232 = New System.Windows.Forms.RadioButton
        Me.rb1_Wire = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.nudAdressRadio = New System.Windows.Forms.NumericUpDown
        Me.rbRadio = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.btnOk = New System.Windows.Forms.Button
        Me.WIRE1_REZISTOR_chk = New System.Windows.Forms.CheckBox
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.nudAdressRadio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Тип преобразователя:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblType
        '
        Me.lblType.Location = New System.Drawing.Point(145, 9)
        Me.lblType.Name = "lblType"
        Me.lblType.Size = New System.Drawing.Size(120, 23)
        Me.lblType.TabIndex = 1
        Me.lblType.Text = "Label2"
        Me.lblType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rbRS232
        '
        Me.rbRS232.AutoSize = True
        Me.rbRS232.Location = New System.Drawing.Point(31, 53)
        Me.rbRS232.Name = "rbRS232"
        Me.rbRS232.Size = New System.Drawing.Size(102, 17)
        Me.rbRS232.TabIndex = 1
        Me.rbRS232.TabStop = True
        Me.rbRS232.Text = "RS-232/RS-485"
        Me.rbRS232.UseVisualStyleBackColor = True
        '
        'rb1_Wire
        '
        Me.rb1_Wire.AutoSize = True
        Me.rb1_Wire.Location = New System.Drawing.Point(31, 30)
        Me.rb1_Wire.Name = "rb1_Wire"
        Me.rb1_Wire.Size = New System.Drawing.Size(56, 17)
        Me.rb1_Wire.TabIndex = 0
        Me.rb1_Wire.TabStop = True
        Me.rb1_Wire.Text = "1-Wire"
        Me.rb1_Wire.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 202)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(127, 23)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Адрес для радиобмена:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudAdressRadio
        '
        Me.nudAdressRadio.Location = New System.Drawing.Point(159, 204)
        Me.nudAdressRadio.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.nudAdressRadio.Name = "nudAdressRadio"
        Me.nudAdressRadio.Size = New System.Drawing.Size(106, 20)
        Me.nudAdressRadio.TabIndex = 5
        '
        'rbRadio
        '
        Me.rbRadio.AutoSize = True
        Me.rbRadio.Location = New System.Drawing.Point(31, 76)
        Me.rbRadio.Name = "rbRadio"
        Me.rbRadio.Size = New System.Drawing.Size(56, 17)
        Me.rbRadio.TabIndex = 2
        Me.rbRadio.TabStop = True
        Me.rbRadio.Text = "Радио"
        Me.rbRadio.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rb1_Wire)
        Me.GroupBox1.Controls.Add(Me.rbRS232)
        Me.GroupBox1.Controls.Add(Me.rbRadio)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(250, 110)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Интерфейс подключенных датчиков"
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(190, 244)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 7
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'WIRE1_REZISTOR_chk
        '
        Me.WIRE1_REZISTOR_chk.Location = New System.Drawing.Point(15, 162)
        Me.WIRE1_REZISTOR_chk.Name = "WIRE1_REZISTOR_chk"
        Me.WIRE1_REZISTOR_chk.Size = New System.Drawing.Size(250, 39)
        Me.WIRE1_REZISTOR_chk.TabIndex = 3
        Me.WIRE1_REZISTOR_chk.Text = "Включить подтягивающий резистор на шине 1-Wire"
        Me.WIRE1_REZISTOR_chk.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(109, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmConfigConvertor
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(281, 276)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.WIRE1_REZISTOR_chk)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.nudAdressRadio)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfigConvertor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Конфигурация преобразователя интерфейса"
        CType(Me.nudAdressRadio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblType As System.Windows.Forms.Label
    Friend WithEvents rbRS232 As System.Windows.Forms.RadioButton
    Friend WithEvents rb1_Wire As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudAdressRadio As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbRadio As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents WIRE1_REZISTOR_chk As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
