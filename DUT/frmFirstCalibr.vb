Imports Device

''' <summary>
''' The service window (typing PASSWORD on the main form): sends an arbitrary command with its data
''' bytes to the device and shows the reply.
''' </summary>
Public Class frmFirstCalibr
    Inherits System.Windows.Forms.Form

    Public Event btn_click()

    ''' <summary>
    ''' WithEvents routes this device's EventFinish to device_EventFinish below.
    ''' </summary>
    Private WithEvents device As clDevice
    Friend CMD As New NumericUpDown With {.Minimum = 0, .Maximum = 255, .Location = New Point(110, 12), .Width = 70}
    Friend DATA As New TextBox With {.Location = New Point(110, 42), .Width = 220}
    Friend REPLY As New TextBox With {.Location = New Point(110, 72), .Width = 220, .ReadOnly = True}
    Friend WithEvents btnSend As New Button With {.Text = "Отправить", .Location = New Point(110, 102), .AutoSize = True}

    Public Sub New(ByVal device As clDevice)
        Me.device = device
        Controls.AddRange(New Control() {
            New Label With {.Text = "Команда:", .Location = New Point(12, 15), .AutoSize = True}, CMD,
            New Label With {.Text = "Данные (hex):", .Location = New Point(12, 45), .AutoSize = True}, DATA,
            New Label With {.Text = "Ответ:", .Location = New Point(12, 75), .AutoSize = True}, REPLY, btnSend})
        FormBorderStyle = FormBorderStyle.FixedDialog
        ClientSize = New Size(345, 140)
        Text = "Сервис"
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSend.Click
        ' DATA is read as hex bytes separated by spaces or commas, so "0A, ff 3" gives 10, 255, 3.
        ' A token that is not hex, or is above FF, makes Convert.ToByte throw.
        Dim bytes() As Byte = DATA.Text.Split(New Char() {" "c, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(h) Convert.ToByte(h, 16)).ToArray()
        ' Empty input still sends one zero data byte.
        If bytes.Length = 0 Then bytes = New Byte() {0}
        REPLY.Text = ""
        ' The command and data are stored before btn_click is raised and before RUN starts the
        ' Simple command, so both are in place when the command runs.
        device.SetCommand(CByte(CMD.Value), bytes)
        RaiseEvent btn_click()
        device.RUN(clDevice.eCMD.Simple)
    End Sub

    Private Sub device_EventFinish(ByVal command As clDevice.eCMD, ByVal Rezult As DialogResult) Handles device.EventFinish
        ' Only the result of the Simple command is shown. The reply is skipped once the form is
        ' disposed, because the device can still finish after the window closes.
        If command = clDevice.eCMD.Simple And Not IsDisposed Then
            ' On OK the received bytes are shown as space-separated hex pairs, e.g. "01 A2". Any
            ' other result shows the no-reply text.
            REPLY.Text = If(Rezult = DialogResult.OK, BitConverter.ToString(device.RecCommand).Replace("-", " "), "нет ответа")
        End If
    End Sub
End Class
