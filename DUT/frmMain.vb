' Declares part of the main form: status-strip labels, value/name label pairs and a button as
' WithEvents fields, fixed help texts describing the device's operating modes, fields for Excel
' automation, and an import of the Win32 LockWindowUpdate function. Nothing here calls these
' members; they are shared state for the rest of the form.
Imports ZedGraph
Imports System
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblSymCap_l As System.Windows.Forms.Label
    Friend WithEvents NameSymCap_l As System.Windows.Forms.Label
    Friend WithEvents lblSumCap_ue As System.Windows.Forms.Label
    Friend WithEvents NameSumCap_ue As System.Windows.Forms.Label
    Friend WithEvents btnStream2 As System.Windows.Forms.Button
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblProg_v As System.Windows.Forms.ToolStripStatusLabel


    ''' <summary>
    ''' Mode help text for the logger setting, in Russian. Lines are joined with vbCrLf so each
    ''' paragraph starts on a new line, and the leading spaces act as a first-line indent; the other
    ''' three mode texts follow the same layout.
    ''' </summary>
    Const txtRegistrator As String = "      Выбор данного параметра означает, что данное устройство будет записывать данные об объеме топлива, температуре топлива, времени измерения, пробеге автомобиля в энергонезависимую память в соответствии с настройками в закладке ""Регистратор""." & vbCrLf & _
        "      Доступна функция – сумматор для ""Регистраторов"" имеющих интерфейс RS485." & vbCrLf & _
        "      Обязательно проведение процедуры калибровки и тарирования устройства и всех подключенных дополнительных датчиков."
    ''' <summary>
    ''' Help text for the mode with everything except calibration turned off: output follows fuel
    ''' level, and no extra sensors can be attached.
    ''' </summary>
    Const txtNone As String = "      Отключены все функции кроме калибровки." & vbCrLf & _
        "      После проведения процедуры калибровки (см. закладку ""Калибровка""), выходные данные будут прямо пропорциональны  уровню топлива в топливном баке. Пересчет уровня топлива в объем, в этом случае, возлагается на систему контроля расхода топлива, к которой подключается данное устройство." & vbCrLf & _
        "      Подключение дополнительных датчиков невозможно."
    Const txtTarirovka As String = "      После проведения процедуры калибровки и тарирования (см. закладку ""Тарирование""), выходные данные будут прямо пропорциональны или соответствовать объему топлива в топливном баке." & vbCrLf & _
        "      Подключение дополнительных датчиков невозможно."
    ''' <summary>
    ''' Help text for the summator mode, where this device acts as master and its output covers the
    ''' total volume of all connected tanks.
    ''' </summary>
    Const txtSummator As String = "      Выбор данного параметра означает, что данное устройство становиться ""ведущим"", то есть возможно подключение дополнительных датчиков (см. закладку ""Сумматор"")." & vbCrLf & _
        "      После проведения процедуры калибровки и тарирования устройства, а также калибровки и тарирования всех дополнительных датчиков, выходные данные будут прямо пропорциональны или соответствовать суммарному объему всех топливных баков."



    Dim rw As RWini.clRWini


#Region "THREAD_CONTROL"
    Dim frmDataThread As frmThreadData
#End Region


    ''' <summary>
    ''' oExcel is late-bound as Object, while objApp and objBook use the Excel interop types. All
    ''' three stay Nothing until assigned.
    ''' </summary>
    Dim oExcel As Object
    Dim objApp As Microsoft.Office.Interop.Excel.Application
    Dim objBook As Microsoft.Office.Interop.Excel._Workbook

    ''' <summary>
    ''' Win32 call: passing a window handle suspends painting of that window, and passing
    ''' IntPtr.Zero releases the lock. Only one window can be locked at a time, and a nonzero result
    ''' means success.
    ''' </summary>
    Public Declare Ansi Function LockWindowUpdate Lib "user32" (ByVal hwndLock As IntPtr) As Integer

End Class
