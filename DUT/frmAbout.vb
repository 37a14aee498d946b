''' <summary>
''' The program's name and version, and the connected device's name, firmware, board and protocol.
''' </summary>
Public Class frmAbout
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Dim lines As New List(Of String) From {
            My.Application.Info.Title,
            "Версия " & My.Application.Info.Version.ToString()}
        ' Looks for the main window among the open forms. If none is open, main is Nothing and
        ' only the not-connected line is added.
        Dim main As frmMain = Application.OpenForms.OfType(Of frmMain)().FirstOrDefault()
        ' AndAlso short-circuits, so the device is read only when the main form and its device
        ' both exist and a device type other than NONE is reported.
        If main IsNot Nothing AndAlso main.device IsNot Nothing AndAlso main.device.DeviceDevice.GetTypeDevice <> Device.clDeviceInfo.eDevices.NONE Then
            With main.device.DeviceDevice
                lines.Add("Устройство: " & .GetName & " (адрес " & .ADRESS & ")")
                lines.Add("Прошивка: " & .GetFirmware & " " & .PROG_V)
                lines.Add("Плата: " & .V_PCB)
                lines.Add("Протокол: v" & main.device.GetProtocolVersion)
            End With
        Else
            lines.Add("Устройство не подключено")
        End If
        ' Each list entry becomes one line of a single auto-sized label, joined with CRLF.
        Dim info As New Label With {.Text = String.Join(vbCrLf, lines), .Location = New Point(12, 12), .AutoSize = True}
        Dim OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(12, 110)}
        Controls.AddRange(New Control() {info, OK_Button})
        AcceptButton = OK_Button
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(300, 145)
        Text = "О программе"
    End Sub
End Class
