''' <summary>
''' Dialog that shows the settings of a converter device and lets the user pick a link type. The
''' constructor copies the device's 1-Wire resistor flag and radio address into the controls, then
''' enables or disables controls according to the device type. Each radio button click keeps the
''' resistor checkbox enabled only while 1-Wire is selected. OK and Cancel just set DialogResult and
''' close the form, and it writes nothing back to the device object.
''' </summary>
Public Class frmConfigConvertor

    Public Sub New(ByVal device As clConvertor.clDeviceConvertor)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        Me.WIRE1_REZISTOR_chk.Checked = device.OnRezistor1Wire
        Me.nudAdressRadio.Value = device.AdressRadio

        ' A USB 1-Wire device loses the radio option and address; a USI-2.4 device loses the
        ' 1-Wire and RS232 options; any other type has every choice and the checkbox disabled.
        Select Case device.TypeDevice
            Case clConvertor.clDeviceConvertor.eDevice.USB1Wire
                Me.rbRadio.Enabled = False
                Me.Label2.Enabled = False
                Me.nudAdressRadio.Enabled = False
                Me.lblType.Text = "USB-1 wire"
                Me.WIRE1_REZISTOR_chk.Enabled = True

            Case clConvertor.clDeviceConvertor.eDevice.USI24
                Me.rb1_Wire.Enabled = False
                Me.rbRS232.Enabled = False
                Me.lblType.Text = "USI-2.4"
                Me.WIRE1_REZISTOR_chk.Enabled = False

            Case Else
                Me.lblType.Text = "Неизвестный тип устройства"
                Me.rb1_Wire.Enabled = False
                Me.rbRadio.Enabled = False
                Me.rbRS232.Enabled = False
                Me.Label2.Enabled = False
                Me.nudAdressRadio.Enabled = False
                Me.WIRE1_REZISTOR_chk.Enabled = False
        End Select

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' The caller tells confirmation from cancel by this result, since the form itself stores
        ' no chosen values.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub rb1_Wire_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb1_Wire.Click
        Me.WIRE1_REZISTOR_chk.Enabled = Me.rb1_Wire.Checked
    End Sub

    Private Sub rbRS232_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRS232.Click
        ' Clicking RS232 or Radio leaves rb1_Wire unchecked, so this always disables the resistor
        ' checkbox; the same expression is shared with the 1-Wire handler.
        Me.WIRE1_REZISTOR_chk.Enabled = Me.rb1_Wire.Checked

    End Sub

    Private Sub rbRadio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRadio.Click
        Me.WIRE1_REZISTOR_chk.Enabled = Me.rb1_Wire.Checked

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
