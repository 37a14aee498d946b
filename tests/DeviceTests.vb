Imports System.Collections.Concurrent
Imports System.Windows.Forms
Imports Device

Public Class DeviceTests
    ''' <summary>
    ''' A clDevice on a shown form, its port set to the simulator, as frmMain makes it.
    ''' </summary>
    Private Class Rig
        Implements IDisposable
        Public ReadOnly Sim As Simulator
        Public ReadOnly Host As New UiHost(Function() New Form())
        Public ReadOnly Device As clDevice
        ''' <summary>
        ''' EventFinish may be raised off the test thread; the blocking collection queues each
        ''' finished command with its result so that Run can wait on it with a timeout.
        ''' </summary>
        Private ReadOnly finished As New BlockingCollection(Of KeyValuePair(Of clDevice.eCMD, DialogResult))

        Public Sub New(Optional ByVal args As String = "")
            Sim = New Simulator(args)
            Dim rw As New RWini.clRWini()
            rw.PORT = Sim.PortName
            rw.BAUDRATE = "9600"
            rw.AUTO_USB = "False"
            ' The device is built on the form's thread through Host.Invoke, with the shown form as
            ' its owner argument, as frmMain does.
            Device = Host.Invoke(Function() New clDevice(Host.Form, rw))
            AddHandler Device.EventFinish, Sub(c, r) finished.Add(New KeyValuePair(Of clDevice.eCMD, DialogResult)(c, r))
            ' Every rig begins with a detection that must finish OK, so each test starts from a
            ' found device.
            Assert.Equal(DialogResult.OK, Run(clDevice.eCMD.DetectDevice))
        End Sub

        Public Function Run(ByVal cmd As clDevice.eCMD, Optional ByVal value As Object = Nothing) As DialogResult
            Device.RUN(cmd, value)
            Dim done As KeyValuePair(Of clDevice.eCMD, DialogResult)
            ' Waits up to 60000 ms; a finish of any command other than cmd fails the test here
            ' rather than being skipped.
            Assert.True(finished.TryTake(done, 60000), "no finish for " & cmd.ToString)
            Assert.Equal(cmd, done.Key)
            Return done.Value
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The form closes first, with a condition that holds once the device is no longer
            ' busy; only then are the device and the simulator disposed.
            Host.Close(Function() Not Device.IsProgress)
            Device.Dispose()
            Sim.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub DetectThenReadFillsTheDeviceCopy()
        Using rig As New Rig("--type 5 --proto 3 --address 7")
            Assert.Equal("Вектор-Р232", rig.Device.DeviceProgram.GetName)
            Assert.Equal(3, rig.Device.GetProtocolVersion)
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.ReadAll))
            ' ReadAll fills DeviceDevice, the copy of what the device holds; its address matches
            ' the --address 7 given to the simulator.
            Assert.Equal(7, rig.Device.DeviceDevice.ADRESS)
            Assert.Equal(1007L, rig.Device.DeviceDevice.ID_ZAVOD)
            Assert.Equal(0.1, rig.Device.DeviceDevice.KOEF0(4), 5)
        End Using
    End Sub

    <Fact>
    Public Sub UnknownHardwareIsFoundAsTypeNone()
        Using rig As New Rig("--type 11")
            ' The type 11 device still passed the OK detection in the rig's constructor; only its
            ' type comes back as NONE.
            Assert.Equal(clDeviceInfo.eDevices.NONE, rig.Device.DeviceProgram.GetTypeDevice)
        End Using
    End Sub

    <Fact>
    Public Sub WrittenSettingIsReadBackAndVerifyShowsAnUnwrittenOne()
        Using rig As New Rig()
            ' Settings are edited in DeviceProgram and written from it, while DeviceDevice holds
            ' what was read back from the device.
            Dim program As clDeviceInfo = rig.Device.DeviceProgram
            program.DELTAT = 33
            program.SENSORLEN = 640
            program.KOEF2(1) = 2.5
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.WriteAll))
            ' A successful WriteAll clears the change flags of the settings it wrote.
            Assert.False(program.IsChangeDeltaT)
            Assert.False(program.IsChangeSensorLen)
            ' TIZM is changed after the write and never written, so after VerifyAll the device
            ' copy must differ from it while DELTAT and KOEF2(1) match.
            program.TIZM = 77
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.VerifyAll))
            Assert.Equal(33, rig.Device.DeviceDevice.DELTAT)
            Assert.Equal(2.5, rig.Device.DeviceDevice.KOEF2(1), 5)
            Assert.NotEqual(program.TIZM, rig.Device.DeviceDevice.TIZM)
        End Using
    End Sub

    <Fact>
    Public Sub DefaultsWriteTheAddressToo()
        Using rig As New Rig("--address 4")
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.ReadAll))
            rig.Device.FillDeviceInfo(rig.Device.DeviceDevice, rig.Device.DeviceProgram)
            ' The program copy is first filled from the freshly read device copy, then set to
            ' defaults with address 12 before WriteDefault sends it.
            rig.Device.DeviceProgram.Default()
            rig.Device.DeviceProgram.ADRESS = 12
            rig.Device.DeviceProgram.Reset(True)
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.WriteDefault, True))
            Assert.Equal(12, rig.Device.DeviceDevice.ADRESS)
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.ReadAll))
            Assert.Equal(12, rig.Device.DeviceDevice.ADRESS)
            ' The second ReadAll confirms that the new address and a TIZM of 20 came from the
            ' device itself, not from the program copy.
            Assert.Equal(20, rig.Device.DeviceDevice.TIZM)
        End Using
    End Sub

    <Fact>
    Public Sub SavedConfigurationLoadsBack()
        Dim saved As New clDeviceInfo(1, 5)
        saved.SENSORLEN = 812
        saved.CENTRONIX_OM = 2
        saved.ADRESS_OUT_DEVICE(1) = 9
        saved.KOEF3(5) = -1.25
        saved.CAPACITY(2) = 140.5
        saved.KOEFTRACK = 3.5
        ' GetTempFileName makes an empty file that SaveConfig then writes; both objects are built
        ' with the same constructor arguments.
        Dim file As String = Path.GetTempFileName()
        saved.SaveConfig(file)
        Dim loaded As New clDeviceInfo(1, 5)
        loaded.LoadConfig(file)
        Assert.Equal(812, loaded.SENSORLEN)
        Assert.Equal(2, loaded.CENTRONIX_OM)
        Assert.Equal(9, loaded.ADRESS_OUT_DEVICE(1))
        Assert.Equal(-1.25, loaded.KOEF3(5), 5)
        Assert.Equal(140.5, loaded.CAPACITY(2), 5)
        Assert.Equal(3.5, loaded.KOEFTRACK, 5)
        ' Unlike a write, loading leaves the sensor length flagged as changed.
        Assert.True(loaded.IsChangeSensorLen)
    End Sub

    <Fact>
    Public Sub RecorderReadToFileHoldsItsRecords()
        Using rig As New Rig("--type 5")
            Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".txt")
            ' Run blocks this thread until the command finishes, so the save dialog that the
            ' command opens is answered from a separate task in the meantime.
            Dim answer = Threading.Tasks.Task.Run(Sub() rig.Host.AnswerFileDialog("Save As", file, "Save"))
            Assert.Equal(DialogResult.OK, rig.Run(clDevice.eCMD.ReadEEtoFile, CLng(-1)))
            answer.Wait()
            Dim lines() As String = IO.File.ReadAllLines(file)
            ' After ClearEE the same read gives a single line (see
            ' DutTests.RecorderClockMemoryAndReadToFile), so 36 of these 37 lines are records. The
            ' second line must be a date and time, a decimal, an integer, 1 and an integer,
            ' separated by semicolons.
            Assert.Equal(37, lines.Length)
            Assert.Matches("^\d\d\.\d\d\.\d{4} \d\d:\d\d:\d\d;[\d.]+;\d+;1;\d+$", lines(1))
        End Using
    End Sub
End Class
