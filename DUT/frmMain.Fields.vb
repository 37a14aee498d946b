' Holds the main form's shared state, including serial baud and parity choices, change and
' password flags, status icons and calibration counters, along with the constructor that builds
' the designer controls and a Dispose override that releases them.
Imports System.Data.OleDb
Imports System.IO.Ports
Imports RWIni
Imports System.Threading.Thread
Imports System.Math
Imports Microsoft.Office.Interop

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Dim abaudrates() As String = {"300", "600", "1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"}
    Dim aparity() As String = {"n", "e", "o"}
    Dim fDataChange As Boolean = False
    Dim password As String = ""
    Dim FileName As String = ""

    ''' <summary>
    ''' Both icons are loaded from files in the executable's folder when the form is created, so a
    ''' missing file makes creating the form throw.
    ''' </summary>
    Dim GreenIcon As System.Drawing.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\green1.ico")
    Dim GreyIcon As System.Drawing.Icon = New System.Drawing.Icon(My.Application.Info.DirectoryPath & "\gray1.ico")
    Dim calibrovka_step As Integer = 0
    Dim cnt_step As Integer = 1
    Dim cur_cmd As eCmd_kalibrovka = eCmd_kalibrovka.none
    Dim err_calibr As Integer = 0
    Dim firstRequest As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally ensures the base form is disposed even if releasing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
