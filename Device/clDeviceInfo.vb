' Holds one measuring device's identity, capability lists and settings, keeps a change flag for
' each setting, and saves or loads the settings as a KEY=value text file. A constructor calls
' Clear and Default first, then picks the name and the allowed main modes, extra modes and
' functions from the type byte. Each flagged setter stores a value only when it differs from the
' stored one, sets that setting's flag, and calls SetGlobalChange. SetGlobalChange sets the shared
' global flag and raises ValueChanged on the first open form's thread. Callers read the IsChange
' properties to find what changed, then clear the flags with Reset or ResetKoef. LoadConfig pulls
' each value out with GetValueForKey and passes it back through the same setters, so loaded values
' come out flagged.
Imports System.Globalization
Public Class clDeviceInfo
    ''' <summary>
    ''' Handler shape for ValueChanged. val is whatever was passed to SetGlobalChange: True from any
    ''' flagged setter or from Default, and the given value from Reset.
    ''' </summary>
    Public Delegate Sub ValueChangedEventHandler(ByVal val As Boolean)
    ''' <summary>
    ''' Private twin of the public delegate, used only to wrap UIValueChanged for Control.Invoke,
    ''' which needs a delegate instance and an argument array.
    ''' </summary>
    Private Delegate Sub delegatUIValueChanged(ByVal val As Boolean)

    ''' <summary>
    ''' The steps run in a fixed order: Clear, then Default, then the type-specific lists. Default
    ''' calls SetGlobalChange, so IsChangeGlobal is already True when construction ends. No handler
    ''' can be attached yet, so the ValueChanged raised at that point reaches nobody.
    ''' </summary>
    Public Sub New(ByVal adress As Byte, ByVal VHARD_byte As Byte)
        ' Clear and Default run first so every field starts from the same state whichever branch
        ' the Select takes. Each branch then replaces all four of the main-mode list, the
        ' extra-mode list, the function list and the type.
        Clear()
        [Default]()
        ' The name is looked up by the same byte before the Select. A byte above 10 has no name
        ' there and keeps the empty one from Clear, and the Case Else branch takes it as NONE.
        If VHARD_byte < sDevices.Length Then _name = sDevices(VHARD_byte)
        ' Written straight to the field, bypassing the ADRESS setter, so _bAdress stays False and
        ' the address given here is not reported as a change.
        _adress = adress

        ' Example: a byte of 5 matches Вектор_Р_232. That gives main modes Отключен, ДУТ and
        ' Тарировка, the single function RS232, extra modes Отключен and Регистратор, and the type
        ' Вектор_Р_232.
        Select Case VHARD_byte
            Case eDevices.Вектор_Т
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ}
                _mfunction = New eFunction() {eFunction.Частотный_Выход}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_Т
            Case eDevices.Вектор_Т_W
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.Частотный_Выход, eFunction.Wire1}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_Т_W
            Case eDevices.Вектор_Т_232_W
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.Wire1, eFunction.RS232}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_Т_232_W
            Case eDevices.Вектор_Т_485_W
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.Wire1, eFunction.RS485}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_Т_485_W
            Case eDevices.Вектор_Р_232
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка}
                _mfunction = New eFunction() {eFunction.RS232}
                _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
                _typedevice = eDevices.Вектор_Р_232
            Case eDevices.Вектор_Р_232Р
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка}
                _mfunction = New eFunction() {eFunction.RS232, eFunction.Радиотрансивер}
                _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
                _typedevice = eDevices.Вектор_Р_232Р
            Case eDevices.Вектор_Р_485
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.RS485}
                _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
                _typedevice = eDevices.Вектор_Р_485
            Case eDevices.Вектор_Р_485Р
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.RS485, eFunction.Радиотрансивер}
                _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
                _typedevice = eDevices.Вектор_Р_485Р
            ' The two Вектор_ТA types get the same lists except for the analog output function,
            ' which is Аналоговый_Выход_Не_Управляемый here and Аналоговый_Выход_Управляемый for
            ' the 10W type.
            Case eDevices.Вектор_ТA_5W
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.Wire1, eFunction.Аналоговый_Выход_Не_Управляемый}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_ТA_5W
            Case eDevices.Вектор_ТA_10W
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _mfunction = New eFunction() {eFunction.Wire1, eFunction.Аналоговый_Выход_Управляемый}
                _dregims = New eRegimDop() {eRegimDop.Отключен}
                _typedevice = eDevices.Вектор_ТA_10W
            ' Reached for a byte of 0 and for any byte above 10. It offers every main mode, both
            ' extra modes and every function except the two analog outputs, with the type set to
            ' NONE.
            Case Else
                _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
                _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
                _mfunction = New eFunction() {eFunction.Отключены, eFunction.Частотный_Выход, eFunction.RS232, eFunction.RS485, eFunction.Wire1, eFunction.Радиотрансивер}
                _typedevice = eDevices.NONE
        End Select

    End Sub

    ''' <summary>
    ''' Gives the same lists as the Case Else branch of the other constructor. The name stays empty
    ''' from Clear, and _adress keeps its field value of 0 because Default never writes it.
    ''' </summary>
    Public Sub New()
        Clear()
        [Default]()

        _mregims = New eRegimMain() {eRegimMain.Отключен, eRegimMain.ДУТ, eRegimMain.Тарировка, eRegimMain.Сумматор}
        _dregims = New eRegimDop() {eRegimDop.Отключен, eRegimDop.Регистратор}
        _mfunction = New eFunction() {eFunction.Отключены, eFunction.Частотный_Выход, eFunction.RS232, eFunction.RS485, eFunction.Wire1, eFunction.Радиотрансивер}
        _typedevice = eDevices.NONE

    End Sub

    ''' <summary>
    ''' Resets only the identity strings, the capability lists (each to a single "off" entry) and
    ''' the type. Settings are Default's job and flags are Reset's, so this Clear leaves both
    ''' untouched. It is private and is called only by the two constructors.
    ''' </summary>
    Private Sub Clear()
        _name = ""
        _firmware = ""
        _mregims = New eRegimMain() {eRegimMain.Отключен}
        _dregims = New eRegimDop() {eRegimDop.Отключен}
        _mfunction = New eFunction() {eFunction.Отключены}
        _typedevice = eDevices.NONE
    End Sub

    Public ReadOnly Property GetTypeDevice() As eDevices
        Get
            Return _typedevice
        End Get
    End Property

    Public ReadOnly Property GetName() As String
        Get
            Return _name
        End Get
    End Property

    Public ReadOnly Property GetFirmware() As String
        Get
            Return _firmware
        End Get
    End Property

    ''' <summary>
    ''' Hands out the internal array itself, not a copy. Changing an element through the returned
    ''' array changes this instance's list; the same holds for GetMainRegims and GetDopRegims.
    ''' </summary>
    Public ReadOnly Property GetFunction() As eFunction()
        Get
            Return _mfunction
        End Get
    End Property

    Public ReadOnly Property GetMainRegims() As eRegimMain()
        Get
            Return _mregims
        End Get
    End Property

    Public ReadOnly Property GetDopRegims() As eRegimDop()
        Get
            Return _dregims
        End Get
    End Property

    ''' <summary>
    ''' True after construction, because Default sets it, and after any flagged setter runs with
    ''' isChange True. Only Reset(False) turns it back to False.
    ''' </summary>
    Public ReadOnly Property IsChangeGlobal() As Boolean
        Get
            Return bGlobalChange
        End Get
    End Property

    ''' <summary>
    ''' FIRST_LEVEL and V_PCB have no change flag and never call SetGlobalChange. Changing them
    ''' leaves IsChangeGlobal and ValueChanged untouched, and SaveConfig does not write them.
    ''' </summary>
    Public Property FIRST_LEVEL() As Integer
        Get
            Return _firstlevel
        End Get
        Set(ByVal value As Integer)
            If value <> _firstlevel Then
                _firstlevel = value
            End If
        End Set
    End Property

    Public Property V_PCB() As Integer
        Get
            Return _v_pcb
        End Get
        Set(ByVal value As Integer)
            If value <> _v_pcb Then
                _v_pcb = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Every flagged setting uses this pattern. As a parameterized property it can be written as
    ''' TERMOCOUPLE(False) = 3 to store the value without setting its flag or the global flag. An
    ''' equal value is ignored: writing 0 over 0 flags nothing. Once set, the flag stays True until
    ''' Reset.
    ''' </summary>
    Public Property TERMOCOUPLE(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _termocouple
        End Get
        Set(ByVal value As Integer)
            If value <> _termocouple Then
                _termocouple = value
                If isChange = True Then
                    _btermocouple = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads only this setting's flag. The global flag in IsChangeGlobal is kept separately and can
    ''' be True while this one is False.
    ''' </summary>
    Public ReadOnly Property IsChangeTERMOCOUPLE() As Boolean
        Get
            Return _btermocouple
        End Get

    End Property

    Public Property RS232_BAUDRATE(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _RS232_baudrate
        End Get
        Set(ByVal value As Integer)
            If value <> _RS232_baudrate Then
                _RS232_baudrate = value
                If isChange = True Then
                    _bRS232_baudrate = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeRS232_BAUDRATE() As Boolean
        Get
            Return _bRS232_baudrate
        End Get

    End Property

    Public Property RS232_PARITY(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _RS232_parity
        End Get
        Set(ByVal value As Integer)
            If value <> _RS232_parity Then
                _RS232_parity = value
                If isChange = True Then
                    _bRS232_parity = True
                    SetGlobalChange()
                End If


            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeRS232_PARITY() As Boolean
        Get
            Return _bRS232_parity
        End Get
    End Property

    Public Property ANALOG_DIAPAZON(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _analog_diapazon
        End Get
        Set(ByVal value As Integer)
            If value <> _analog_diapazon Then
                _analog_diapazon = value
                If isChange = True Then
                    _banalog_diapazon = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeANALOG_DIAPAZON() As Boolean
        Get
            Return _banalog_diapazon
        End Get
    End Property

    Public Property F_OUT_MIN(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _f_out_min
        End Get
        Set(ByVal value As Integer)
            If value <> _f_out_min Then
                _f_out_min = value
                If isChange = True Then
                    _bf_out_min = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeFOutMin() As Boolean
        Get
            Return _bf_out_min
        End Get
    End Property

    Public Property F_OUT_MAX(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _f_out_max
        End Get
        Set(ByVal value As Integer)
            If value <> _f_out_max Then
                _f_out_max = value
                If isChange = True Then
                    _bf_out_max = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeFOutMax() As Boolean
        Get
            Return _bf_out_max
        End Get
    End Property

    Public Property DIAPPAZON_OUT_DATA(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _diappazon_out_data
        End Get
        Set(ByVal value As Integer)
            If value <> _diappazon_out_data Then
                _diappazon_out_data = value
                If isChange = True Then
                    _bdiappazon_out_data = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeDiappazonOutData() As Boolean
        Get
            Return _bdiappazon_out_data
        End Get
    End Property

    Public Property CENTRONIX_MD(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _centronix_md
        End Get
        Set(ByVal value As Integer)
            If value <> _centronix_md Then
                _centronix_md = value
                If isChange = True Then
                    _bcentronix_md = True
                    SetGlobalChange()
                End If


            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeCentronixMD() As Boolean
        Get
            Return _bcentronix_md
        End Get
    End Property


    Public Property CENTRONIX_MD_INTERVAL(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _centronix_md_interval
        End Get
        Set(ByVal value As Integer)
            If value <> _centronix_md_interval Then
                _centronix_md_interval = value
                If isChange = True Then
                    _bcentronix_md_interval = True
                    SetGlobalChange()
                End If
            End If
        End Set

    End Property
    Public ReadOnly Property IsChangeCentronixMDInterval() As Boolean
        Get
            Return _bcentronix_md_interval
        End Get
    End Property

    Public Property CENTRONIX_OM(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _centronix_om
        End Get
        Set(ByVal value As Integer)
            If value <> _centronix_om Then
                _centronix_om = value
                If isChange = True Then
                    Me._bcentronix_om = True
                    Me.SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeCentronixOM() As Boolean
        Get
            Return _bcentronix_om
        End Get
    End Property
    Public Property CENTRONIX_OM_INTERVAL(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _centronix_om_interval
        End Get
        Set(ByVal value As Integer)
            If value <> _centronix_om_interval Then
                _centronix_om_interval = value
                If isChange = True Then
                    _bcentronix_om_interval = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeCentronixOMInterval() As Boolean
        Get
            Return _bcentronix_om_interval
        End Get
    End Property

    ''' <summary>
    ''' idx must be 0 to 2, since the backing array has three entries; any other index throws
    ''' IndexOutOfRangeException. All three entries share the single flag _badress_out_device.
    ''' SaveConfig and LoadConfig map the keys DEVICE1 to DEVICE3 onto indices 0 to 2.
    ''' </summary>
    Public Property ADRESS_OUT_DEVICE(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _adress_out_device(idx)
        End Get
        Set(ByVal value As Integer)
            If value <> _adress_out_device(idx) Then
                _adress_out_device(idx) = value
                If isChange = True Then
                    _badress_out_device = True
                    SetGlobalChange()
                End If

            End If

        End Set
    End Property
    Public ReadOnly Property IsChangeAdressOutDevice() As Boolean
        Get
            Return _badress_out_device
        End Get
    End Property

    ''' <summary>
    ''' Takes the eOutInterface numbers as plain integers. Default sets 2, which is OUT_1WIRE in
    ''' that enum.
    ''' </summary>
    Public Property OUTINTERFACE(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _out_interface
        End Get
        Set(ByVal value As Integer)
            If value <> _out_interface Then
                _out_interface = value
                If isChange = True Then
                    _bout_interface = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeOutInterface() As Boolean
        Get
            Return _bout_interface
        End Get
    End Property
    Public Property WIRE1REZISTOR(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _1wire_rezistor
        End Get
        Set(ByVal value As Integer)
            If value <> _1wire_rezistor Then
                _1wire_rezistor = value
                If isChange = True Then
                    _b1wire_rezistor = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChange1WireRezistor() As Boolean
        Get
            Return _b1wire_rezistor
        End Get
    End Property

    Public Property R_PULL_UP(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _r_pull_up
        End Get
        Set(ByVal value As Integer)
            If value <> _r_pull_up Then
                _r_pull_up = value
                If isChange = True Then
                    _b_r_pull_up = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangePullUpR() As Boolean
        Get
            Return _b_r_pull_up
        End Get
    End Property

    Public ReadOnly Property IsChangeKoefTrack() As Boolean
        Get
            Return _bkoef_track
        End Get
    End Property

    ''' <summary>
    ''' Compared with &lt;&gt; on exact Double equality, so 10.0 written over 10.0 flags nothing,
    ''' while any tiny difference does. Default writes the field directly, so its value of 10 is not
    ''' flagged.
    ''' </summary>
    Public Property KOEFTRACK(Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _koef_track
        End Get
        Set(ByVal value As Double)
            If value <> _koef_track Then
                _koef_track = value
                If isChange = True Then
                    _bkoef_track = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the constructor, which stores its address argument directly, this setter flags the
    ''' change. LoadConfig assigns its Long value here.
    ''' </summary>
    Public Property ADRESS(Optional ByVal isChange As Boolean = True) As Integer

        Get
            Return _adress
        End Get
        Set(ByVal value As Integer)
            If value <> _adress Then
                _adress = value
                If isChange = True Then
                    _bAdress = True
                    SetGlobalChange()
                End If

            End If

        End Set
    End Property
    Public ReadOnly Property IsChangeAdress() As Boolean
        Get
            Return _bAdress

        End Get

    End Property

    Public Property ADRESSRADIO(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _adressradio
        End Get
        Set(ByVal value As Integer)
            If value <> _adressradio Then
                _adressradio = value
                If isChange = True Then
                    _bAdressRadio = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeAdressRadio() As Boolean
        Get
            Return _bAdressRadio
        End Get

    End Property

    ''' <summary>
    ''' Exposed as eRegimMain but backed by an Integer field. The setter accepts any value; it does
    ''' not consult the list returned by GetMainRegims.
    ''' </summary>
    Public Property REGIMMAIN(Optional ByVal isChange As Boolean = True) As eRegimMain
        Get
            Return _regimmain
        End Get
        Set(ByVal value As eRegimMain)
            If value <> _regimmain Then
                _regimmain = value
                If isChange = True Then
                    _bRegimmain = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeRegimMain() As Boolean
        Get
            Return _bRegimmain
        End Get
    End Property

    Public Property REGIMDOP(Optional ByVal isChange As Boolean = True) As eRegimDop
        Get
            Return _regimdop
        End Get
        Set(ByVal value As eRegimDop)
            If value <> _regimdop Then
                _regimdop = value
                If isChange = True Then
                    _bRegimdop = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeRegimDop() As Boolean
        Get
            Return _bRegimdop
        End Get
    End Property
    ''' <summary>
    ''' Kept apart from SENSORLEN and has no flag. It starts at 50 from its initializer, Default
    ''' does not reset it, and SaveConfig does not write it.
    ''' </summary>
    Public Property SENSORLEN_ZAVOD() As Integer
        Get
            Return _sensorlenzavod
        End Get
        Set(ByVal value As Integer)
            If value <> _sensorlenzavod Then
                _sensorlenzavod = value
            End If
        End Set
    End Property

    Public Property SENSORLEN(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _sensorlen
        End Get
        Set(ByVal value As Integer)
            If value <> _sensorlen Then
                _sensorlen = value
                If isChange = True Then
                    _bsensorlen = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeSensorLen() As Boolean
        Get
            Return _bsensorlen
        End Get
    End Property


    Public Property SENSORCOUNT(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _sensorcount
        End Get
        Set(ByVal value As Integer)
            If value <> _sensorcount Then
                _sensorcount = value
                If isChange = True Then
                    _bsensorcount = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeSensorCount() As Boolean
        Get
            Return _bsensorcount
        End Get
    End Property

    Public Property DELTAT(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _deltaT
        End Get
        Set(ByVal value As Integer)
            If value <> _deltaT Then
                _deltaT = value
                If isChange = True Then
                    _bdeltaT = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeDeltaT() As Boolean
        Get
            Return _bdeltaT
        End Get
    End Property

    Public Property TIZM(Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _tizm
        End Get
        Set(ByVal value As Integer)
            If value <> _tizm Then
                _tizm = value
                If isChange = True Then
                    _btizm = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeTizm() As Boolean
        Get
            Return _btizm
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other setters, this one sets _bkoef0 for any differing value even when isChange
    ''' is False; isChange decides only whether the global flag and event follow. So KOEF0(2, False)
    ''' = 1.5 still shows in IsChangeKoef0. idx runs from 0 to 19.
    ''' </summary>
    Public Property KOEF0(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _koef0(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _koef0(idx) Then
                _koef0(idx) = value
                _bkoef0 = True
                If isChange = True Then
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeKoef0() As Boolean
        Get
            Return _bkoef0
        End Get
    End Property

    ''' <summary>
    ''' Same flag behaviour as KOEF0: the flag is set whenever the value differs, and isChange
    ''' governs only the global notice.
    ''' </summary>
    Public Property KOEF1(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _koef1(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _koef1(idx) Then
                _koef1(idx) = value
                _bkoef1 = True
                If isChange = True Then
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeKoef1() As Boolean
        Get
            Return _bkoef1
        End Get
    End Property

    Public Property KOEF2(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _koef2(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _koef2(idx) Then
                _koef2(idx) = value
                _bkoef2 = True
                If isChange = True Then
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeKoef2() As Boolean
        Get
            Return _bkoef2
        End Get
    End Property

    Public Property KOEF3(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _koef3(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _koef3(idx) Then
                _koef3(idx) = value
                _bkoef3 = True
                If isChange = True Then
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeKoef3() As Boolean
        Get
            Return _bkoef3
        End Get
    End Property

    ''' <summary>
    ''' idx runs from 0 to 3. Here the flag follows isChange, unlike the KOEF setters. ResetKoef
    ''' clears this flag as well as Reset.
    ''' </summary>
    Public Property CAPACITY(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _capacity(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _capacity(idx) Then
                _capacity(idx) = value
                If isChange = True Then
                    _bcapacity = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeCapacity() As Boolean
        Get
            Return _bcapacity
        End Get
    End Property


    ''' <summary>
    ''' CURRENT, STATUS, LEVEL, TEMP and LITRE are flagged and cleared by Reset but not by
    ''' ResetKoef. Default does not reset them and SaveConfig does not write them. Each indexed one
    ''' takes idx 0 to 3.
    ''' </summary>
    Public Property CURRENT(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Double
        Get
            Return _current(idx)
        End Get
        Set(ByVal value As Double)
            If value <> _current(idx) Then
                _current(idx) = value
                If isChange = True Then
                    _bcurrent = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeCurrent() As Boolean
        Get
            Return _bcurrent
        End Get
    End Property

    Public Property STATUS(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _status(idx)
        End Get
        Set(ByVal value As Integer)
            If value <> _status(idx) Then
                _status(idx) = value
                If isChange = True Then
                    _bstatus = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeStatus() As Boolean
        Get
            Return _bstatus
        End Get
    End Property

    Public Property LEVEL(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Integer
        Get
            Return _level(idx)
        End Get
        Set(ByVal value As Integer)
            If value <> _level(idx) Then
                _level(idx) = value
                If isChange = True Then
                    _blevel = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeLevel() As Boolean
        Get
            Return _blevel
        End Get
    End Property

    ''' <summary>
    ''' Single values are compared exactly, so only a bit-identical reading counts as no change.
    ''' </summary>
    Public Property TEMP(ByVal idx As Integer, Optional ByVal isChange As Boolean = True) As Single
        Get
            Return _temp(idx)
        End Get
        Set(ByVal value As Single)
            If value <> _temp(idx) Then
                _temp(idx) = value
                If isChange = True Then
                    _btemp = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeTemp() As Boolean
        Get
            Return _btemp
        End Get
    End Property

    Public Property LITRE(Optional ByVal isChange As Boolean = True) As Single
        Get
            Return _litre
        End Get
        Set(ByVal value As Single)
            If value <> _litre Then
                _litre = value
                If isChange = True Then
                    _blitre = True
                    SetGlobalChange()
                End If

            End If
        End Set
    End Property
    Public ReadOnly Property IsChangeLitre() As Boolean
        Get
            Return _blitre
        End Get
    End Property

    ''' <summary>
    ''' Starts at -1 from its initializer, which Default leaves alone. It has no flag and no notice.
    ''' </summary>
    Public Property PROG_V() As Integer
        Get
            Return _prog_v
        End Get
        Set(ByVal value As Integer)
            If value <> _prog_v Then
                _prog_v = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Default sets it to 0. It is saved as ID and read back by LoadConfig, but it has no flag, so
    ''' loading an ID marks nothing as changed.
    ''' </summary>
    Public Property ID_ZAVOD() As Long
        Get
            Return _id
        End Get
        Set(ByVal value As Long)
            If value <> _id Then
                _id = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' C_UDEL and K_DIEL start at 55 and 2 from their initializers and Default does not touch them.
    ''' They have no flag. SaveConfig writes them with the current culture's number format.
    ''' </summary>
    Public Property C_UDEL() As Single
        Get
            Return _c_udel
        End Get
        Set(ByVal value As Single)
            If Value <> _c_udel Then
                _c_udel = Value
            End If
        End Set
    End Property
    Public Property K_DIEL() As Single
        Get
            Return _k_diel
        End Get
        Set(ByVal value As Single)
            If Value <> _k_diel Then
                _k_diel = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Clears or sets only the four coefficient flags and the capacity flag. It neither touches the
    ''' global flag nor raises ValueChanged. After ResetKoef(False), IsChangeGlobal can still be
    ''' True even when no other setting changed.
    ''' </summary>
    Public Sub ResetKoef(ByVal value As Boolean)
        _bkoef0 = value
        _bkoef1 = value
        _bkoef2 = value
        _bkoef3 = value
        _bcapacity = value
    End Sub

    ''' <summary>
    ''' Sets every per-setting flag to the given value, then passes it to SetGlobalChange, which
    ''' raises ValueChanged once. Reset(True) marks everything as changed; Reset(False) clears
    ''' everything. A new flagged setting needs its flag added here, or Reset will leave it out.
    ''' </summary>
    Public Sub Reset(ByVal value As Boolean)
        _btermocouple = value
        _bsensorlen = value

        _bAdress = value
        _bAdressRadio = value
        _bRegimmain = value
        _bRegimdop = value
        _bsensorcount = value
        _bdeltaT = value
        _bkoef0 = value
        _bkoef1 = value
        _bkoef2 = value
        _bkoef3 = value
        _bcapacity = value
        _btizm = value
        _bkoef_track = value
        _bstatus = value
        _bcurrent = value
        _blevel = value
        _btemp = value
        _blitre = value
        _b1wire_rezistor = value
        _bout_interface = value
        _badress_out_device = value

        _bdiappazon_out_data = value
        _bcentronix_md = value
        _bcentronix_om = value
        _bcentronix_md_interval = value
        _bcentronix_om_interval = value
        _bf_out_min = value
        _bf_out_max = value
        _banalog_diapazon = value
        _bRS232_baudrate = value
        _bRS232_parity = value
        _b_r_pull_up = value
        SetGlobalChange(value)
    End Sub
    ''' <summary>
    ''' Writes the fields directly, bypassing the setters, so no per-setting flag changes; only the
    ''' global flag is set. Both constructors call it, so its values replace the field initializers:
    ''' for example _tizm goes from 2 to 20 and _f_out_max from 3000 to 1500. Fields it does not
    ''' write, such as _adress, _c_udel, _k_diel and the reading arrays, keep their values.
    ''' </summary>
    Public Sub [Default]()
        _id = 0
        _adressradio = 1
        _deltaT = 10
        _regimdop = 0
        _regimmain = 0
        _sensorcount = 0
        _sensorlen = 50
        _1wire_rezistor = 1
        _out_interface = 2

        ' Gives the three out-device addresses 1, 2 and 3 for indices 0, 1 and 2.
        _adress_out_device(0) = 1
        _adress_out_device(1) = 2
        _adress_out_device(2) = 3

        _diappazon_out_data = 4095 ' &HFFF
        _centronix_md = 0
        _centronix_om = 0
        _centronix_md_interval = 5
        _centronix_om_interval = 5
        _f_out_min = 500
        _f_out_max = 1500
        _analog_diapazon = 0
        _RS232_baudrate = 6
        _RS232_parity = 0
        ' GetUpperBound(0) is 19 for the coefficient arrays and 3 for _capacity, so every entry is
        ' zeroed, not just those that SaveConfig writes.
        For idx As Integer = 0 To _koef0.GetUpperBound(0)
            _koef0(idx) = 0
        Next
        For idx As Integer = 0 To _koef1.GetUpperBound(0)
            _koef1(idx) = 0
        Next
        For idx As Integer = 0 To _koef2.GetUpperBound(0)
            _koef2(idx) = 0
        Next
        For idx As Integer = 0 To _koef3.GetUpperBound(0)
            _koef3(idx) = 0
        Next
        For idx As Integer = 0 To _capacity.GetUpperBound(0)
            _capacity(idx) = 0
        Next
        _tizm = 20
        _r_pull_up = 0
        _termocouple = 0
        _firstlevel = 0
        ' SetGlobalChange runs before _koef_track is set. A ValueChanged handler that reads
        ' KOEFTRACK at that moment still sees the earlier value.
        SetGlobalChange()
        _koef_track = 10

    End Sub

    ''' <summary>
    ''' Builds one KEY=value line per setting. Every line, the last included, ends with CR LF,
    ''' because GetValueForKey finds the end of a value by searching for CR LF.
    ''' </summary>
    Public Sub SaveConfig(ByVal Path As String)

        Dim bufConfig As New Text.StringBuilder()
        ' Used only for the "E" format of the arrays. The point separator keeps the decimal mark
        ' from clashing with the commas that separate entries; for example 0.25 becomes
        ' "2.500000E-001".
        Dim ns As New NumberFormatInfo
        With ns
            .NumberDecimalSeparator = "."
            .CurrencyGroupSeparator = "."
        End With

        ' Writes the enum name, for example "Вектор_Т_W" for type 2 or "NONE". LoadConfig has no
        ' DEVICE key, so loading never changes the type set by the constructor.
        bufConfig.Append("DEVICE=" & GetTypeDevice.ToString & vbCrLf)
        bufConfig.Append("ID=" & ID_ZAVOD.ToString & vbCrLf)
        bufConfig.Append("ADRESS=" & CStr(_adress) & vbCrLf)

        bufConfig.Append("ADRESSRADIO=" & CStr(Me.ADRESSRADIO) & vbCrLf)

        bufConfig.Append("REGIMMAIN=" & CStr(_regimmain) & vbCrLf)
        bufConfig.Append("REGIMDOP=" & CStr(_regimdop) & vbCrLf)

        bufConfig.Append("SENSORCOUNT=" & CStr(_sensorcount) & vbCrLf)
        bufConfig.Append("SENSORLEN=" & CStr(_sensorlen) & vbCrLf)

        bufConfig.Append("DELTAT=" & CStr(_deltaT) & vbCrLf)
        bufConfig.Append("TIZM=" & CStr(_tizm) & vbCrLf)
        bufConfig.Append("KOEFTRACK=" & CStr(_koef_track) & vbCrLf)
        bufConfig.Append("1-WIRE=" & CStr(_1wire_rezistor) & vbCrLf)
        bufConfig.Append("OUT INTERFACE=" & CStr(_out_interface) & vbCrLf)

        bufConfig.Append("DIAPPAZON_OUT_DATA=" & CStr(_diappazon_out_data) & vbCrLf)
        bufConfig.Append("CENTRONIX_MD=" & CStr(_centronix_md) & vbCrLf)
        bufConfig.Append("CENTRONIX_OM=" & CStr(_centronix_om) & vbCrLf)
        bufConfig.Append("CENTRONIX_MD_INTERVAL=" & CStr(_centronix_md_interval) & vbCrLf)
        bufConfig.Append("CENTRONIX_OM_INTERVAL=" & CStr(_centronix_om_interval) & vbCrLf)

        bufConfig.Append("TERMOCOUPLE=" & CStr(_termocouple) & vbCrLf)
        bufConfig.Append("ADRESS OUT DEVICE1=" & CStr(ADRESS_OUT_DEVICE(0)) & vbCrLf)
        bufConfig.Append("ADRESS OUT DEVICE2=" & CStr(Me.ADRESS_OUT_DEVICE(1)) & vbCrLf)
        bufConfig.Append("ADRESS OUT DEVICE3=" & CStr(Me.ADRESS_OUT_DEVICE(2)) & vbCrLf)

        ' Only entries 0 to 5 of the twenty in each coefficient array are written. LoadConfig then
        ' sets as many entries as the line lists, and the others keep their values.
        bufConfig.Append("KOEF0=" & String.Format("{0},{1},{2},{3},{4},{5}", _koef0(0).ToString("E", ns), _koef0(1).ToString("E", ns), _koef0(2).ToString("E", ns), _koef0(3).ToString("E", ns), _koef0(4).ToString("E", ns), _koef0(5).ToString("E", ns)) & vbCrLf)
        bufConfig.Append("KOEF1=" & String.Format("{0},{1},{2},{3},{4},{5}", _koef1(0).ToString("E", ns), _koef1(1).ToString("E", ns), _koef1(2).ToString("E", ns), _koef1(3).ToString("E", ns), _koef1(4).ToString("E", ns), _koef1(5).ToString("E", ns)) & vbCrLf)
        bufConfig.Append("KOEF2=" & String.Format("{0},{1},{2},{3},{4},{5}", _koef2(0).ToString("E", ns), _koef2(1).ToString("E", ns), _koef2(2).ToString("E", ns), _koef2(3).ToString("E", ns), _koef2(4).ToString("E", ns), _koef2(5).ToString("E", ns)) & vbCrLf)
        bufConfig.Append("KOEF3=" & String.Format("{0},{1},{2},{3},{4},{5}", _koef3(0).ToString("E", ns), _koef3(1).ToString("E", ns), _koef3(2).ToString("E", ns), _koef3(3).ToString("E", ns), _koef3(4).ToString("E", ns), _koef3(5).ToString("E", ns)) & vbCrLf)
        ' All four capacity entries are written, in the same exponent format with a point.
        bufConfig.Append("CAPACITY=" & String.Format("{0},{1},{2},{3}", _capacity(0).ToString("E", ns), _capacity(1).ToString("E", ns), _capacity(2).ToString("E", ns), _capacity(3).ToString("E", ns)) & vbCrLf)
        bufConfig.Append("C_UDEL=" & _c_udel.ToString & vbCrLf)
        bufConfig.Append("K_DIEL=" & _k_diel.ToString & vbCrLf)
        bufConfig.Append("F_OUT_MIN=" & _f_out_min.ToString & vbCrLf)
        bufConfig.Append("F_OUT_MAX=" & _f_out_max.ToString & vbCrLf)
        bufConfig.Append("ANALOG_DIAPAZON=" & _analog_diapazon.ToString & vbCrLf)
        bufConfig.Append("RS232_BAUDRATE=" & _RS232_baudrate.ToString & vbCrLf)
        bufConfig.Append("RS232_PARITY=" & _RS232_parity.ToString & vbCrLf)

        bufConfig.Append("R_PULL_UP=" & _r_pull_up.ToString & vbCrLf)

        ' FileMode.Create makes a new file or truncates an existing one. Any error is shown in a
        ' message box with the caption "Ошибка!" and then swallowed, so the caller is not told
        ' that saving failed.
        Try
            Dim f As New IO.FileStream(Path, IO.FileMode.Create)
            Dim sw As New IO.StreamWriter(f)
            sw.Write(bufConfig.ToString)
            sw.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Reads back what SaveConfig wrote; each value read is stored as a change to be written to the
    ''' device. A key that is absent leaves its setting as it was.
    ''' </summary>
    Public Sub LoadConfig(ByVal Path As String)
        Dim ns As New NumberFormatInfo With {.NumberDecimalSeparator = "."}
        ' The whole file is read at once, and every key is searched in that single string. A
        ' missing file makes ReadAllText throw, and LoadConfig has no Try, so the exception
        ' reaches the caller.
        Dim text As String = IO.File.ReadAllText(Path)
        Dim value As String
        ' Keys whose values are whole numbers, written with CStr by SaveConfig. Each is looked up
        ' and dispatched to its setter by the Select below.
        Dim ints() As String = {"ID", "ADRESS", "ADRESSRADIO", "REGIMMAIN", "REGIMDOP", "SENSORCOUNT", "SENSORLEN", "DELTAT", "TIZM", "1-WIRE", "OUT INTERFACE", "DIAPPAZON_OUT_DATA", "CENTRONIX_MD", "CENTRONIX_OM", "CENTRONIX_MD_INTERVAL", "CENTRONIX_OM_INTERVAL", "TERMOCOUPLE", "ADRESS OUT DEVICE1", "ADRESS OUT DEVICE2", "ADRESS OUT DEVICE3", "F_OUT_MIN", "F_OUT_MAX", "ANALOG_DIAPAZON", "RS232_BAUDRATE", "RS232_PARITY", "R_PULL_UP"}
        For Each key As String In ints
            value = GetValueForKey(key, text)
            If value Is Nothing Then Continue For
            ' CLng throws on text that is not a number. Settings already applied from earlier keys
            ' stay applied.
            Dim v As Long = CLng(value)
            Select Case key
                ' ID_ZAVOD is the only target in this list without a flag. Every other one goes
                ' through a flagged setter with isChange at its default of True.
                Case "ID" : ID_ZAVOD = v
                Case "ADRESS" : ADRESS = v
                Case "ADRESSRADIO" : ADRESSRADIO = v
                ' The Long is converted to eRegimMain implicitly. No check is made that the number
                ' names a defined mode.
                Case "REGIMMAIN" : REGIMMAIN = v
                Case "REGIMDOP" : REGIMDOP = v
                Case "SENSORCOUNT" : SENSORCOUNT = v
                Case "SENSORLEN" : SENSORLEN = v
                Case "DELTAT" : DELTAT = v
                Case "TIZM" : TIZM = v
                Case "1-WIRE" : WIRE1REZISTOR = v
                Case "OUT INTERFACE" : OUTINTERFACE = v
                Case "DIAPPAZON_OUT_DATA" : DIAPPAZON_OUT_DATA = v
                Case "CENTRONIX_MD" : CENTRONIX_MD = v
                Case "CENTRONIX_OM" : CENTRONIX_OM = v
                Case "CENTRONIX_MD_INTERVAL" : CENTRONIX_MD_INTERVAL = v
                Case "CENTRONIX_OM_INTERVAL" : CENTRONIX_OM_INTERVAL = v
                Case "TERMOCOUPLE" : TERMOCOUPLE = v
                Case "ADRESS OUT DEVICE1" : ADRESS_OUT_DEVICE(0) = v
                Case "ADRESS OUT DEVICE2" : ADRESS_OUT_DEVICE(1) = v
                Case "ADRESS OUT DEVICE3" : ADRESS_OUT_DEVICE(2) = v
                Case "F_OUT_MIN" : F_OUT_MIN = v
                Case "F_OUT_MAX" : F_OUT_MAX = v
                Case "ANALOG_DIAPAZON" : ANALOG_DIAPAZON = v
                Case "RS232_BAUDRATE" : RS232_BAUDRATE = v
                Case "RS232_PARITY" : RS232_PARITY = v
                Case "R_PULL_UP" : R_PULL_UP = v
            End Select
        Next
        ' KOEFTRACK, C_UDEL and K_DIEL were written in the current culture, the arrays with a point.
        value = GetValueForKey("KOEFTRACK", text)
        ' CDbl and CSng parse in the current culture, which matches how SaveConfig wrote these
        ' three values.
        If value IsNot Nothing Then KOEFTRACK = CDbl(value)
        value = GetValueForKey("C_UDEL", text)
        If value IsNot Nothing Then C_UDEL = CSng(value)
        value = GetValueForKey("K_DIEL", text)
        If value IsNot Nothing Then K_DIEL = CSng(value)
        For channel As Integer = 0 To 3
            ' Builds the keys KOEF0 to KOEF3. Because the "=" is part of the search, "KOEF0="
            ' cannot match inside any other key.
            value = GetValueForKey("KOEF" & channel, text)
            If value Is Nothing Then Continue For
            ' Example: "1.000000E+000,0.000000E+000" splits into two entries, which go to indices
            ' 0 and 1.
            Dim k() As String = value.Split(","c)
            For idx As Integer = 0 To k.GetUpperBound(0)
                ' Double.Parse with its default styles accepts exponent notation and uses the
                ' point from ns, so values in SaveConfig's format parse back exactly as written.
                ' An index past 19 would run beyond the twenty-entry array.
                Dim d As Double = Double.Parse(k(idx), ns)
                Select Case channel
                    Case 0 : KOEF0(idx) = d
                    Case 1 : KOEF1(idx) = d
                    Case 2 : KOEF2(idx) = d
                    Case 3 : KOEF3(idx) = d
                End Select
            Next
        Next
        value = GetValueForKey("CAPACITY", text)
        If value IsNot Nothing Then
            Dim c() As String = value.Split(","c)
            For idx As Integer = 0 To c.GetUpperBound(0)
                ' Goes through the flagged CAPACITY setter, so each differing value sets
                ' _bcapacity and the global flag.
                CAPACITY(idx) = Double.Parse(c(idx), ns)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Finds the first "key=" anywhere in the text and returns what lies between that "=" and the
    ''' next CR LF, or Nothing when the key is absent. Example: in "TIZM=20" followed by CR LF, the
    ''' key TIZM yields "20". ADRESS and ADRESSRADIO do not collide, because the search includes the
    ''' "=".
    ''' </summary>
    Public Function GetValueForKey(ByVal key As String, ByVal parametrs As String) As String
        Dim idx As Integer
        Dim idx2 As Integer

        idx = parametrs.IndexOf(key & "=")
        If (idx <> -1) Then
            ' Searching for "=" from the match start lands on the "=" that ends the key, since no
            ' key contains one. The value starts one character later.
            idx = parametrs.IndexOf("=", idx) + 1
            ' Depends on a CR LF after the value, which SaveConfig writes after every line, the
            ' last included.
            idx2 = parametrs.IndexOf(vbCrLf, idx)
            Return parametrs.Substring(idx, idx2 - idx)
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Raised only from UIValueChanged, which runs on the thread of the first open form. Handlers
    ''' can therefore update controls directly.
    ''' </summary>
    Public Event ValueChanged As ValueChangedEventHandler

    ''' <summary>
    ''' Runs on the UI thread through Invoke in SetGlobalChange.
    ''' </summary>
    Private Sub UIValueChanged(ByVal val As Boolean)
        RaiseEvent ValueChanged(val)
    End Sub

    ''' <summary>
    ''' The flag is set before any notice is attempted, so IsChangeGlobal is correct even when
    ''' raising the event fails. Invoke blocks the calling thread until every handler returns. When
    ''' called on the UI thread itself, Invoke runs the handler directly.
    ''' </summary>
    Private Sub SetGlobalChange(Optional ByVal value As Boolean = True)
        bGlobalChange = value
        Try

            ' With no form open, OpenForms(0) throws. The outer Catch then only beeps, and the
            ' flag is already set.
            If Application.OpenForms(0).IsHandleCreated Then
                If Application.OpenForms(0).IsDisposed = False Then
                    Try
                        ' Any exception thrown inside a handler is caught here and dropped, so it
                        ' never reaches the setter that made the change.
                        Application.OpenForms(0).Invoke(New delegatUIValueChanged(AddressOf UIValueChanged), value)
                    Catch ex As Exception
                    End Try

                End If
            End If
        Catch ex As Exception
            Beep()
        End Try

    End Sub


#Region "Перечисляемые"
    ''' <summary>
    ''' The value is the type byte given to the constructor and also the index of the display name
    ''' in sDevices. Both must be kept in the same order.
    ''' </summary>
    Public Enum eDevices
        NONE = 0
        Вектор_Т = 1
        Вектор_Т_W = 2
        Вектор_Т_232_W = 3
        Вектор_Т_485_W = 4
        Вектор_Р_232 = 5
        Вектор_Р_232Р = 6
        Вектор_Р_485 = 7
        Вектор_Р_485Р = 8
        Вектор_ТA_5W = 9
        Вектор_ТA_10W = 10
    End Enum
    ''' <summary>
    ''' The entries that the constructor places in the function list returned by GetFunction.
    ''' </summary>
    Public Enum eFunction
        Отключены = 0
        Радиотрансивер = 1
        Частотный_Выход = 2
        RS232 = 3
        RS485 = 4
        Wire1 = 5
        Аналоговый_Выход_Не_Управляемый = 6
        Аналоговый_Выход_Управляемый = 7
    End Enum
    ''' <summary>
    ''' Values run 0 to 3 implicitly. Default sets REGIMMAIN to 0, which is Отключен.
    ''' </summary>
    Public Enum eRegimMain
        Отключен = 0
        ДУТ
        Тарировка
        Сумматор
    End Enum
    Public Enum eRegimDop
        Отключен = 0
        Регистратор
    End Enum
    ''' <summary>
    ''' The values of OUTINTERFACE.
    ''' </summary>
    Public Enum eOutInterface
        RS232 = 0
        Radio = 1
        ''' <summary>
        ''' Default's _out_interface value of 2 selects this member.
        ''' </summary>
        OUT_1WIRE = 2
    End Enum
#End Region


#Region "Переменные"
    Private _name As String
    Private _firmware As String
    ''' <summary>
    ''' Position n holds the display name for eDevices value n. The constructor indexes this array
    ''' by the type byte.
    ''' </summary>
    Private sDevices As String() = {"NONE", _
                                   "Вектор-Т", _
                                   "Вектор-Тw", _
                                   "Вектор-Т232w", _
                                   "Вектор-Т485w", _
                                   "Вектор-Р232", _
                                   "Вектор-Р232р", _
                                   "Вектор-Р485", _
                                   "Вектор-Р485р", _
                                   "Вектор-Ta5w", _
                                   "Вектор-Ta10w"}
    Private _typedevice As eDevices
    Private _mfunction() As eFunction
    Private _mregims() As eRegimMain
    Private _dregims() As eRegimDop
    Private _id As Long = 0
    Private _adress As Integer = 0
    Private _adressradio As Integer = 0
    ''' <summary>
    ''' Stored as Integer but exposed through REGIMMAIN as eRegimMain. The same holds for _regimdop
    ''' with eRegimDop.
    ''' </summary>
    Private _regimmain As Integer = 0
    Private _regimdop As Integer = 0
    Private _sensorlen As Integer = 50
    Private _sensorlenzavod As Integer = 50
    Private _sensorcount As Integer = 0 'кол-во датчиков
    Private _deltaT As Integer = 10
    ''' <summary>
    ''' Bounds 0 to 19, so twenty entries per coefficient array. KOEF0 to KOEF3 index into them.
    ''' </summary>
    Private _koef0(19) As Double
    Private _koef1(19) As Double
    Private _koef2(19) As Double
    Private _koef3(19) As Double
    ''' <summary>
    ''' Bounds 0 to 3, the same as the four reading arrays below.
    ''' </summary>
    Private _capacity(3) As Double
    Private _tizm As Integer = 2
    Private _koef_track As Double = 1.0 'коэф. привязки уровнемера для расчета объема по оперделенной точке
    Private _status(3) As Integer
    Private _current(3) As Double
    Private _level(3) As Integer
    Private _temp(3) As Single
    Private _litre As Single
    Private _1wire_rezistor As Integer = 0 'Оснашений ли аппарат 1 Вт низистором
    Private _out_interface As Integer = 0
    ''' <summary>
    ''' Bounds 0 to 2. Default fills them with 1, 2 and 3.
    ''' </summary>
    Private _adress_out_device(2) As Integer
    Private _diappazon_out_data As Integer
    Private _centronix_md As Integer
    Private _centronix_om As Integer
    Private _centronix_md_interval As Integer
    Private _centronix_om_interval As Integer
    Private _c_udel As Single = 55.0
    Private _k_diel As Single = 2.0
    Private _f_out_min As Integer = 100
    Private _f_out_max As Integer = 3000
    Private _analog_diapazon As Integer = 0
    Private _RS232_baudrate As Integer = 0
    Private _RS232_parity As Integer = 0
    Private _r_pull_up As Integer = 0
    Private _v_pcb As Integer = 0
    Private _termocouple As Integer = 0
    Private _firstlevel As Integer = 0

    ''' <summary>
    ''' Shared by all flagged setters. Only Reset can turn it back to False.
    ''' </summary>
    Private bGlobalChange As Boolean = False

    ''' <summary>
    ''' One flag per flagged setting. The setters set it, the IsChange properties read it, and Reset
    ''' clears all of them together.
    ''' </summary>
    Private _btermocouple As Boolean = False
    Private _bRS232_baudrate As Boolean = False
    Private _bRS232_parity As Boolean = False
    Private _banalog_diapazon As Boolean = False
    Private _bf_out_min As Boolean = False
    Private _bf_out_max As Boolean = False
    Private _bdiappazon_out_data As Boolean = False
    Private _bcentronix_md As Boolean = False
    Private _bcentronix_md_interval As Boolean = False
    Private _bcentronix_om As Boolean = False
    Private _bcentronix_om_interval As Boolean = False


    Private _badress_out_device As Boolean = False
    Private _bout_interface As Boolean = False
    Private _b1wire_rezistor As Boolean = False
    Private _b_r_pull_up As Boolean = False
    Private _bkoef_track As Boolean = False
    Private _bAdress As Boolean = False
    Private _bAdressRadio As Boolean = False
    Private _bRegimmain As Boolean = False
    Private _bRegimdop As Boolean = False
    Private _bsensorlen As Boolean = False
    Private _bsensorcount As Boolean = False
    Private _bdeltaT As Boolean = False
    Private _btizm As Boolean = False
    Private _bkoef0 As Boolean = False
    Private _bkoef1 As Boolean = False
    Private _bkoef2 As Boolean = False
    Private _bkoef3 As Boolean = False
    Private _bcapacity As Boolean = False
    Private _bcurrent As Boolean = False
    Private _bstatus As Boolean = False
    Private _blevel As Boolean = False
    Private _btemp As Boolean = False
    Private _blitre As Boolean = False
    ''' <summary>
    ''' -1 until PROG_V is written. Neither Default nor any constructor changes it.
    ''' </summary>
    Private _prog_v As Integer = -1
#End Region

End Class
