''' <summary>
''' Asks for the device's new address (btnADRESS_CHANGE).
''' </summary>
Public Class Dialog1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The range 0..255 keeps any chosen address within one byte. Friend lets code in the same
    ''' assembly read Value after the dialog closes.
    ''' </summary>
    Friend ADRESS As New NumericUpDown With {.Minimum = 0, .Maximum = 255, .Location = New Point(120, 12), .Width = 70}

    Public Sub New()
        Dim OK_Button As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Location = New Point(30, 48)}
        Dim Cancel_Button As New Button With {.Text = "Отмена", .DialogResult = DialogResult.Cancel, .Location = New Point(115, 48)}
        Controls.AddRange(New Control() {New Label With {.Text = "Новый адрес:", .Location = New Point(12, 15), .AutoSize = True}, ADRESS, OK_Button, Cancel_Button})
        ' Enter and Esc press these buttons, and each button's DialogResult closes the form and
        ' becomes the ShowDialog result.
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(210, 85)
        Text = "Адрес устройства"
    End Sub
End Class
