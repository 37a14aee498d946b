<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptionSave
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
        Me.components = New System.ComponentModel.Container()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnAddAvto = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbGosNum = New System.Windows.Forms.ComboBox()
        Me.GOSNUMBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.RegistratorDataSet = New DUT.DataSet1()
        CType(Me.GOSNUMBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegistratorDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(221, 58)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Отменить"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(140, 58)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 0
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'btnAddAvto
        '
        Me.btnAddAvto.Location = New System.Drawing.Point(269, 12)
        Me.btnAddAvto.Name = "btnAddAvto"
        Me.btnAddAvto.Size = New System.Drawing.Size(26, 23)
        Me.btnAddAvto.TabIndex = 2
        Me.btnAddAvto.Text = "..."
        Me.btnAddAvto.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "ГОС. НОМЕР"
        '
        'cmbGosNum
        '
        Me.cmbGosNum.DataSource = Me.GOSNUMBindingSource
        Me.cmbGosNum.DisplayMember = "_GOSNUM"
        Me.cmbGosNum.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbGosNum.FormattingEnabled = True
        Me.cmbGosNum.Location = New System.Drawing.Point(102, 13)
        Me.cmbGosNum.Name = "cmbGosNum"
        Me.cmbGosNum.Size = New System.Drawing.Size(161, 21)
        Me.cmbGosNum.TabIndex = 0
        '
        'GOSNUMBindingSource
        '
        Me.GOSNUMBindingSource.DataMember = "GOSNUM"
        Me.GOSNUMBindingSource.DataSource = Me.RegistratorDataSet
        '
        'RegistratorDataSet
        '
        Me.RegistratorDataSet.DataSetName = "registratorDataSet"
        Me.RegistratorDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'frmOptionSave
        '
        Me.AcceptButton = Me.btnOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(307, 91)
        Me.Controls.Add(Me.btnAddAvto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmbGosNum)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptionSave"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Сохранение"
        CType(Me.GOSNUMBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegistratorDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnAddAvto As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbGosNum As System.Windows.Forms.ComboBox
    Friend WithEvents RegistratorDataSet As DUT.DataSet1
    Friend WithEvents GOSNUMBindingSource As System.Windows.Forms.BindingSource
End Class
