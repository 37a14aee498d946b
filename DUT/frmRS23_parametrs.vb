''' <summary>
''' Dialog for the serial settings of a device: when a device is given, the baud rate and parity
''' lists start at the indexes returned by RS232_BAUDRATE(True) and RS232_PARITY(True). OK and
''' Cancel only set DialogResult and close, and nothing here writes the selections back.
''' </summary>
Public Class frmRS23_parametrs
    Private WithEvents curDevice As Device.clDevice

    Public Sub New(ByVal _device As Device.clDevice)
        MyBase.New()
        InitializeComponent()
        curDevice = _device
        If Not curDevice Is Nothing Then
            BaudRate.SelectedIndex = curDevice.DeviceDevice.RS232_BAUDRATE(True)
            Parity.SelectedIndex = curDevice.DeviceDevice.RS232_PARITY(True)
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
