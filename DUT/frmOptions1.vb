' Shows serial-port and program settings taken from the passed RWini.clRWini object: the
' constructor fills the port list from the ports present at that moment and the parity, stop-bit
' and handshake lists from their enum names, then sets every control from the object's properties.
' While the auto-USB box is checked, the manual port group is disabled.
Imports System.IO.Ports

Public Class frmOptions1
    Private _rw As RWini.clRWini
    Public Sub New(ByVal rw As RWini.clRWini)

        ' Этот вызов является обязательным.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        _rw = rw
        Port.Items.AddRange(SerialPort.GetPortNames())
        Parity.Items.AddRange([Enum].GetNames(GetType(System.IO.Ports.Parity)))
        StopBits.Items.AddRange([Enum].GetNames(GetType(System.IO.Ports.StopBits)))
        Handshake.Items.AddRange([Enum].GetNames(GetType(System.IO.Ports.Handshake)))
        Port.Text = rw.PORT
        Parity.Text = rw.PARITY
        StopBits.Text = rw.STOPBITS
        Handshake.Text = rw.HANDSHAKE
        BaudRate.Text = rw.BAUDRATE
        DataBits.Value = rw.DATABITS
        CheckBox1.Checked = rw.AUTO_USB
        chkMinMaxBak.Checked = rw.LIM_VALUES
        ' Applies the same rule as CheckBox1_Click so the group already matches the box when the
        ' form opens.
        GroupBox1.Enabled = Not CBool(rw.AUTO_USB)
        OpenFileDialog1.FileName = rw.BAZA_PATH
        chkStartDevice.Checked = rw.CONNECT_TO_START
        chLog.Checked = rw.WRITE_LOG
        chIzm.Checked = rw.AUTOIZMER
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Close()
    End Sub

    Private Sub CheckBox1_Click(sender As System.Object, e As System.EventArgs) Handles CheckBox1.Click
        GroupBox1.Enabled = Not CheckBox1.Checked
    End Sub

    Private Sub btnBaze_Click(sender As System.Object, e As System.EventArgs) Handles btnBaze.Click
        ' For example, "C:\Data\registrator.mdf" opens in "C:\Data"; Replace is case-sensitive, so
        ' any other file name leaves the full path unchanged.
        OpenFileDialog1.InitialDirectory = _rw.BAZA_PATH.Replace("\registrator.mdf", "")
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MessageBox.Show(OpenFileDialog1.FileName)
        End If
    End Sub
End Class
