Imports Device

''' <summary>
''' Lists each setting with the program's value, the device's value and whether they differ.
''' </summary>
Public Class frmVerify
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each name is read through CallByName at run time, so it must match a readable property of
    ''' clDeviceInfo exactly. A wrong name throws MissingMemberException while the form is being
    ''' built.
    ''' </summary>
    Private Shared ReadOnly Settings() As String = {"ADRESS", "REGIMMAIN", "REGIMDOP", "SENSORCOUNT", "SENSORLEN", "DELTAT", "TIZM", "KOEFTRACK", "WIRE1REZISTOR", "OUTINTERFACE", "DIAPPAZON_OUT_DATA", "CENTRONIX_MD", "CENTRONIX_OM", "CENTRONIX_MD_INTERVAL", "CENTRONIX_OM_INTERVAL", "F_OUT_MIN", "F_OUT_MAX", "ANALOG_DIAPAZON", "RS232_BAUDRATE", "RS232_PARITY", "R_PULL_UP", "TERMOCOUPLE", "ADRESSRADIO"}
    Friend ReadOnly List As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}
    ''' <summary>
    ''' How many settings differ.
    ''' </summary>
    Friend ReadOnly Differences As Integer

    ''' <summary>
    ''' Rows come in a fixed order: the 23 named settings, the 3 output addresses, six indexes for
    ''' each of KOEF0 to KOEF3, and then 4 capacities, which makes 54 rows. Differences can reach
    ''' 54.
    ''' </summary>
    Public Sub New(ByVal program As clDeviceInfo, ByVal device As clDeviceInfo)
        List.Columns.Add("Параметр", 170)
        List.Columns.Add("Программа", 110)
        List.Columns.Add("Устройство", 110)
        List.Columns.Add("", 90)
        For Each name As String In Settings
            Differences += Add(name, CallByName(program, name, CallType.Get), CallByName(device, name, CallType.Get))
        Next
        For i As Integer = 0 To 2
            Differences += Add("ADRESS_OUT_DEVICE(" & i & ")", program.ADRESS_OUT_DEVICE(i), device.ADRESS_OUT_DEVICE(i))
        Next
        For Each name As String In {"KOEF0", "KOEF1", "KOEF2", "KOEF3"}
            For i As Integer = 0 To 5
                ' The index i is passed as the argument of the indexed KOEF property on both
                ' objects.
                Differences += Add(name & "(" & i & ")", CallByName(program, name, CallType.Get, i), CallByName(device, name, CallType.Get, i))
            Next
        Next
        For i As Integer = 0 To 3
            Differences += Add("CAPACITY(" & i & ")", program.CAPACITY(i), device.CAPACITY(i))
        Next
        Dim summary As New Label With {.Dock = DockStyle.Bottom, .Height = 24}
        summary.Text = If(Differences = 0, "Параметры программы и устройства совпадают.", "Расхождений: " & Differences)
        Controls.Add(List)
        Controls.Add(summary)
        ClientSize = New Size(500, 450)
        StartPosition = FormStartPosition.CenterParent
        Text = "Сверка параметров"
    End Sub

    Private Function Add(ByVal name As String, ByVal program As Object, ByVal device As Object) As Integer
        ' Object.Equals compares boxed values by type as well as value, so an Integer 5 and a Long
        ' 5 would count as different. Two Nothing values count as equal.
        Dim differs As Boolean = Not Object.Equals(program, device)
        Dim it As New ListViewItem(New String() {name, CStr(program), CStr(device), If(differs, "различаются", "")})
        If differs Then it.ForeColor = Color.Red
        List.Items.Add(it)
        Return If(differs, 1, 0)
    End Function
End Class
