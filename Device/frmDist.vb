''' <summary>
''' Asks for the distance driven during the distance calibration; clDevice reads DISTANTION.
''' </summary>
Public Class frmDist
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents DISTANTION As NumericUpDown
    Friend WithEvents btnOk As Button

    Public Sub New()
        Label1 = New Label With {.Text = "Пройденный путь, м:", .Location = New Point(12, 15), .AutoSize = True}
        ' Left at the control's defaults of no decimal places and a minimum of 0, so the distance
        ' is a whole number of metres from 0 to 10000000.
        DISTANTION = New NumericUpDown With {.Location = New Point(140, 12), .Width = 100, .Maximum = 10000000}
        ' When the form is shown with ShowDialog, a click closes it and returns OK, and
        ' AcceptButton below makes Enter do the same.
        btnOk = New Button With {.Text = "OK", .Location = New Point(165, 45), .DialogResult = DialogResult.OK}
        Controls.AddRange(New Control() {Label1, DISTANTION, btnOk})
        AcceptButton = btnOk
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(255, 80)
        Text = "Калибровка пройденного пути"
    End Sub
End Class
