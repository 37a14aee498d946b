' Detects which converter is attached to a clComPort, reads its current settings, lets the user
' edit them in a modal frmConfigConvertor and writes the choices back to the device. FindConvertor
' drives the whole exchange: a type query picks the branch, further SendRec calls fill a
' clDeviceConvertor, and that same object is handed to the dialog. The form is kept in the frm
' field between creation and disposal so that Dispose can release it if the instance is torn down
' mid-flow. After each successful SendRec the code reads the reply from outdata(0).
Imports IOSerial
Imports System.Windows.Forms

Public Class clConvertor
    Implements IDisposable

    ''' <summary>
    ''' Holds what FindConvertor learned from the device; the constructor sets every field to None,
    ''' False or 0.
    ''' </summary>
    Public Class clDeviceConvertor
        Public TypeDevice As eDevice
        Public InterfaceDevice As eInterface
        Public OnRezistor1Wire As Boolean

        ''' <summary>
        ''' Taken from the first two bytes of the USI24 reply, so it spans 0 to 65535.
        ''' </summary>
        Public AdressRadio As UInt16

        Public Enum eInterface
            None
            RS232
            Wire1
            Radio
            Err
        End Enum

        Public Enum eDevice
            None
            USB1Wire
            USI24

        End Enum

        Public Sub New()
            TypeDevice = eDevice.None
            InterfaceDevice = eInterface.None
            OnRezistor1Wire = False
            AdressRadio = 0
        End Sub

    End Class

    Private Delegate Sub delegatUIForm(ByVal obj As Object)
    Private frm As frmConfigConvertor
    Private WithEvents comport As clComPort
    Private device As clDeviceConvertor
    Private parent As Form
    ''' <summary>
    ''' The port and owner form are only stored, not opened or checked; disposedValue is reset so
    ''' the instance starts live.
    ''' </summary>
    Public Sub New(ByVal port As clComPort, ByVal form As Form)
        disposedValue = False
        comport = port
        parent = form
    End Sub

    ''' <summary>
    ''' Runs on the parent's UI thread through Invoke, so that call blocks until the user closes the
    ''' dialog, and FindConvertor reads DialogResult afterwards.
    ''' </summary>
    Private Sub UIForm(ByVal obj As Object)
        CType(obj, frmConfigConvertor).ShowDialog(parent)
    End Sub

    ''' <summary>
    ''' Returns None when the type query fails, and Err when the dialog is not accepted or a write
    ''' fails. Otherwise it returns RS232 or Wire1 for USB1Wire, or Radio for USI24. Example: for
    ''' USB1Wire, choosing 1-Wire with the resistor box ticked sends 2 and then 1, and returns Wire1
    ''' if the first send succeeds.
    ''' </summary>
    Public Function FindConvertor() As clDeviceConvertor.eInterface
        Dim outdata() As Byte = {0}
        Dim indata() As Byte = {0}
        Dim result As clDeviceConvertor.eInterface = clDeviceConvertor.eInterface.None
        ' If this first call fails, everything is skipped and result stays None.
        If comport.SendRec(51, 53, outdata, 2, indata, 1000, 2, 10) Then
            device = New clDeviceConvertor
            ' A type byte that matches neither case skips both Select blocks, but the dialog is
            ' still shown.
            device.TypeDevice = CType(outdata(0), clDeviceConvertor.eDevice)
            Select Case device.TypeDevice
                Case clDeviceConvertor.eDevice.USB1Wire
                    ' Each read is independent: a failure leaves that field at its constructor
                    ' default instead of aborting.
                    If comport.SendRec(51, 53, outdata, 4, indata, 1000, 2, 10) Then
                        device.InterfaceDevice = CType(outdata(0), clDeviceConvertor.eInterface)
                    End If
                    If comport.SendRec(51, 53, outdata, 8, indata, 1000, 2, 10) Then
                        device.OnRezistor1Wire = True
                        If outdata(0) = 0 Then
                            device.OnRezistor1Wire = False
                        End If
                    End If
                Case clDeviceConvertor.eDevice.USI24
                    If comport.SendRec(51, 53, outdata, 6, indata, 1000, 2, 10) Then
                        device.AdressRadio = BitConverter.ToUInt16(outdata, 0)
                        ' Set before the dialog, so an OK with a successful address write keeps
                        ' Radio.
                        result = clDeviceConvertor.eInterface.Radio
                    End If
            End Select
            ' Without a window handle the dialog is never shown, DialogResult stays None, and the
            ' result is Err. With one, it is made on the main form's thread, where it is shown: made on
            ' this worker thread, it laid its text out through libgdiplus while the main form painted,
            ' which corrupts memory under Mono.
            If parent.IsHandleCreated Then
                parent.Invoke(New MethodInvoker(Sub() frm = New frmConfigConvertor(device)))
                parent.Invoke(New delegatUIForm(AddressOf UIForm), New Object() {frm})
            Else
                frm = New frmConfigConvertor(device)
            End If
            If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                Select Case device.TypeDevice
                    Case clDeviceConvertor.eDevice.USB1Wire
                        result = clDeviceConvertor.eInterface.RS232
                        ' The one-byte payload is 1 for RS232 and 2 for 1-Wire.
                        indata = New Byte() {1}
                        If frm.rb1_Wire.Checked Then
                            result = clDeviceConvertor.eInterface.Wire1
                            indata(0) = 2
                        End If
                        If comport.SendRec(51, 53, outdata, 1, indata, 1000, 2, 10) Then

                        Else
                            result = clDeviceConvertor.eInterface.Err
                        End If
                        ' The resistor write runs even if the interface write failed, and its
                        ' reply refreshes OnRezistor1Wire.
                        indata(0) = 0
                        If frm.WIRE1_REZISTOR_chk.Checked Then indata(0) = 1
                        If comport.SendRec(51, 53, outdata, 5, indata, 1000, 2, 10) Then
                            device.OnRezistor1Wire = True
                            If outdata(0) = 0 Then device.OnRezistor1Wire = False
                        End If
                    Case clDeviceConvertor.eDevice.USI24
                        ' The spinner value is sent as two bytes in the machine's byte order.
                        indata = BitConverter.GetBytes(Convert.ToUInt16(frm.nudAdressRadio.Value))
                        If comport.SendRec(51, 53, outdata, 3, indata, 1000, 2, 10) Then

                        Else
                            result = clDeviceConvertor.eInterface.Err
                        End If
                End Select

            Else
                result = clDeviceConvertor.eInterface.Err
            End If
            ' Clearing frm here stops Dispose from releasing the form a second time.
            frm.Dispose()
            frm = Nothing
        End If

        Return result
    End Function
#Region "Dispose"
    ' To detect redundant calls
    Private disposedValue As Boolean

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

                If frm IsNot Nothing Then
                    frm.Dispose()
                    frm = Nothing
                End If
                ' The port and device are only dereferenced, not disposed, so the caller keeps
                ' ownership of the clComPort.
                device = Nothing
                comport = Nothing
            End If

        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class
