' Declares a calibration command enumeration, opens the frmThreadData window filled from the
' device object, and wires several control events to handlers with empty bodies. show_form_thread
' builds a new window, copies its address labels and its scale caption from device, then shows it
' owned by this form.
Option Strict Off
Option Explicit On
Imports System
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop
Imports System.Runtime.InteropServices

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Определения"

    '___________________________________________________________________________________________________________________
    'поля модифицированной версии
    Private Enum eCmd_kalibrovka As Integer
        ''' <summary>
        ''' Values run 0 to 5, and none = 0 is the value a field of this type has before anything is
        ''' assigned.
        ''' </summary>
        none = 0
        set_l = 1
        set_tmin = 2
        set_tmax = 3
        cur_tmin = 4
        cur_tmax = 5
    End Enum

#End Region


#Region "Основные методы по переключению форм, обновлению информации..."

    Private Sub show_form_thread()

        ' Each call creates a fresh instance and overwrites the frmDataThread reference.
        frmDataThread = New frmThreadData

        With frmDataThread

            .ADRES0.Text = device.DeviceProgram.ADRESS(True)
            ' Output device indexes 0, 1 and 2 fill ADRES1, ADRES2 and ADRES3, while ADRES0 takes
            ' the device's own address.
            .ADRES1.Text = device.DeviceProgram.ADRESS_OUT_DEVICE(0, True)
            .ADRES2.Text = device.DeviceProgram.ADRESS_OUT_DEVICE(1, True)

            .ADRES3.Text = device.DeviceProgram.ADRESS_OUT_DEVICE(2, True)

            ' The caption reads "current total volume on a scale from 0 to" followed by the output
            ' data range.
            .lblCurSumCapLabel.Text = "Текущий суммарный объем по шкале от 0 до " & _
                                            device.DeviceDevice.DIAPPAZON_OUT_DATA(True).ToString

        End With

        ' Passing Me makes it a modeless owned window that stays above this form.
        frmDataThread.Show(Me)

    End Sub

#End Region


    ''' <summary>
    ''' From here to the end, each handler body is empty, so these events cause no action.
    ''' </summary>
    Private Sub NONE_RB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NONE_RB.CheckedChanged

    End Sub

    Private Sub NONE_RB_ClientSizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NONE_RB.ClientSizeChanged

    End Sub

    Private Sub TARIROVKA0_Load_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TARIROVKA0.Load

    End Sub

    Private Sub INTERFACE_RS485_rb_CheckedChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles INTERFACE_RS485_rb.CheckedChanged

    End Sub

    Private Sub ToolStrip1_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip1.ItemClicked

    End Sub
End Class
