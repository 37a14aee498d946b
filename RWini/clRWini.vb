' Keeps the program's settings as text in one INI file beside the executable, using the Win32
' profile-string functions. The constructor reads every key into a private field. Any key that
' reads back empty gets its default written to the file, so the file gains every key on first run.
' Typed properties return those cached fields, and their setters go through Store, which updates
' the field and the file together. The default RW property reads and writes any section and key of
' the same file straight from disk, so file edits made after construction show through RW but not
' through the typed properties.
Imports System.IO
''' <summary>
''' Класс для чтения и записи в ini файл
''' </summary>
Public Class clRWini
    ''' <summary>
    ''' Full path of DUT.ini. Every Load, RW and Store call reads or writes through it, so the
    ''' constructor must assign it before its first Load.
    ''' </summary>
    Private PresetPath As String

    Private _PORT_USB As String
    Private _AUTO_USB As String
    Private _PORT As String

    Private _BAUDRATE As String

    Private _DATABITS As String
    Private _STOPBITS As String

    Private _PARITY As String

    Private _HANDSHAKE As String


    Private _IDPATH As String
    Private _SMR_PATH As String
    Private _GCF_PATH As String
    Private _BAZA_PATH As String
    Private _CONNECTION_STRING As String

    Private _FIND_NOT_FF As String
    Private _LIM_VALUES As String
    Private _CONNECT_TO_START As String
    Private _WRITE_LOG As String
    Private _INTERVAL_APROX As String
    Private _DIGIT_APROX As String
    Private _HALF_DIGIT_APROX As String


    ''' <summary>
    ''' Sized in the constructor to eight colour entries (indices 0 to 7) and four show flags (0 to
    ''' 3). Any other index passed to GRAPH_COLOR or SHOW_DUT throws IndexOutOfRangeException, and
    ''' the setter throws before anything is written.
    ''' </summary>
    Private _GRAPH_COLOR() As String
    Private _SHOW_DUT() As String

    Private _SHOW_MARKER As String
    Private _SHOW_LEGEND As String
    Private _SHOW_TEMP As String

    Private _LINE_X2 As String
    Private _DELAY As String
    Private _DELAY_BETEEEN As String
    Private _DELAY_GLOBAL As String
    Private _USE_RUD As String
    Private _AUTOIZMER As String
    ''' <summary>
    ''' ANSI profile API: copies the value, or lpDefault when the key or section is absent, into the
    ''' caller's buffer as a null-terminated string cut to fit nSize characters.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias _
    "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, _
    ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Creates the file, section or key as needed and replaces any existing value; returns zero on
    ''' failure.
    ''' </summary>
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias _
    "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' All keys stand in this one section of DUT.ini in the program folder.
    ''' </summary>
    Private Const SECTION As String = "SETTINGS"

    ''' <summary>
    ''' Reads every setting; a key that is absent gets its default, which is written to the file.
    ''' </summary>
    Public Sub New()
        Dim folder As String = My.Application.Info.DirectoryPath
        PresetPath = folder & "\DUT.ini"
        ' Every setting is kept as a string, so callers parse numbers and booleans themselves;
        ' nothing here checks that a stored value such as BAUDRATE is numeric.
        _PORT_USB = Load("PORT_USB", "COM1")
        _AUTO_USB = Load("AUTO_USB", "False")
        _PORT = Load("PORT", "COM1")
        _BAUDRATE = Load("BAUDRATE", "9600")
        _DATABITS = Load("DATABITS", "8")
        _STOPBITS = Load("STOPBITS", "One")
        _PARITY = Load("PARITY", "None")
        _HANDSHAKE = Load("HANDSHAKE", "None")
        _IDPATH = Load("IDPATH", folder & "\")
        _SMR_PATH = Load("SMR_PATH", folder & "\")
        _GCF_PATH = Load("GCF_PATH", folder & "\")
        _BAZA_PATH = Load("BAZA_PATH", folder & "\registrator.mdf")
        ' The {0} placeholder is stored as is; nothing in this class formats BAZA_PATH into it.
        _CONNECTION_STRING = Load("CONNECTION_STRING", "Data Source=.\SQLEXPRESS;AttachDbFilename={0};Integrated Security=True;User Instance=True")
        _FIND_NOT_FF = Load("FIND_NOT_FF", "False")
        _LIM_VALUES = Load("LIM_VALUES", "False")
        _CONNECT_TO_START = Load("CONNECT_TO_START", "False")
        _WRITE_LOG = Load("WRITE_LOG", "True")
        _INTERVAL_APROX = Load("INTERVAL_APROX", "10")
        _DIGIT_APROX = Load("DIGIT_APROX", "2")
        _HALF_DIGIT_APROX = Load("HALF_DIGIT_APROX", "1")
        ' Eight default strings, one per graph index. The key name is built from the loop counter,
        ' so when i is 3 the key GRAPH_COLOR3 falls back to colors(3).
        Dim colors() As String = {"FFFF0000", "FF0000FF", "FFFF8000", "FF008000", "FF800080", "FF008080", "FF808000", "FF000000"}
        ' ReDim takes the upper bound, so 7 gives eight elements, matching the loop and the colors
        ' array; ReDim _SHOW_DUT(3) likewise gives four.
        ReDim _GRAPH_COLOR(7)
        For i As Integer = 0 To 7
            _GRAPH_COLOR(i) = Load("GRAPH_COLOR" & i, colors(i))
        Next
        ReDim _SHOW_DUT(3)
        For i As Integer = 0 To 3
            _SHOW_DUT(i) = Load("SHOW_DUT" & i, "True")
        Next
        _SHOW_MARKER = Load("SHOW_MARKER", "True")
        _SHOW_LEGEND = Load("SHOW_LEGEND", "True")
        _SHOW_TEMP = Load("SHOW_TEMP", "True")
        _LINE_X2 = Load("LINE_X2", "False")
        _DELAY = Load("DELAY", "200")
        _DELAY_BETEEEN = Load("DELAY_BETEEEN", "10")
        _DELAY_GLOBAL = Load("DELAY_GLOBAL", "500")
        _USE_RUD = Load("USE_RUD", "False")
        _AUTOIZMER = Load("AUTOIZMER", "False")
    End Sub

    ''' <summary>
    ''' Nothing from RW is the not-set signal. ReadINIKey passes an empty default, so an absent key
    ''' and a key present with an empty value both arrive here as Nothing, and either one gets
    ''' sDefault written back. A non-empty stored value is returned as is and the file is left
    ''' untouched.
    ''' </summary>
    Private Function Load(ByVal KeyName As String, ByVal sDefault As String) As String
        Dim value As String = RW(SECTION, KeyName)
        If value Is Nothing Then
            value = sDefault
            RW(SECTION, KeyName) = value
        End If
        Return value
    End Function

    ''' <summary>
    ''' field is ByRef, so the caller's backing field, or an array element such as _SHOW_DUT(idx),
    ''' is changed in place before the file write.
    ''' </summary>
    Private Sub Store(ByRef field As String, ByVal KeyName As String, ByVal value As String)
        field = value
        RW(SECTION, KeyName) = value
    End Sub

    ''' <summary>
    ''' Fills a 255-space buffer, so at most 254 characters of a value come back. Trim removes
    ''' spaces only, not the Chr(0) the API writes after the value, so the result still carries that
    ''' terminator. For an absent key with the "" default, the result starts with Chr(0).
    ''' </summary>
    Public Function ReadINIKey(ByVal Section As String, _
     ByVal KeyName As String, ByVal FileName As String, Optional ByVal sDefault As String = "") As String
        Dim sTemp As String

        sTemp = New String(" "c, 255)
        GetPrivateProfileString(Section, KeyName, sDefault, sTemp, Len(sTemp), FileName)


        Return sTemp.Trim
    End Function

    ''' <summary>
    ''' Passes the arguments straight to the API and returns its result, nonzero on success; the RW
    ''' setter does not inspect that result.
    ''' </summary>
    Public Function WriteINIKey(ByVal Section As String, _
     ByVal KeyName As String, ByVal Parametr As String, ByVal FileName As String, Optional ByVal sDefault As String = vbNullString) As Integer
        WriteINIKey = WritePrivateProfileString(Section, KeyName, Parametr, FileName)
    End Function

    ''' <summary>
    ''' Чтение секции из файла настроек читсим от нулей которые сплошь заполяют файл настроек
    ''' </summary>
    Private Function myReadINIKey(ByVal SectionName As String, ByVal KeyName As String, ByVal Path As String) As String

        Dim Cnt As Integer
        Dim RetStr As String
        Dim reallyString As String

        RetStr = ReadINIKey(SectionName, KeyName, PresetPath)
        ' Starts as Nothing rather than "", so a buffer whose first character is Chr(0) yields
        ' Nothing, which Load relies on.
        reallyString = Nothing
        ' Copies characters up to the first Chr(0). A buffer holding "9600" followed by Chr(0)
        ' returns "9600". An empty RetStr skips the loop and also returns Nothing.
        For Cnt = 0 To RetStr.Length - 1
            If (Asc(RetStr(Cnt)) <> 0) Then
                reallyString = reallyString & RetStr(Cnt)
            Else
                Exit For
            End If
        Next
        myReadINIKey = reallyString
    End Function

    ''' <summary>
    ''' Поиск в ini файле
    ''' </summary>
    ''' <value>Значение csrwini(секция,ключ)</value>
    ''' <remarks>
    ''' set: RW(SectionName,KeyName)="value" 
    ''' get: RW(SectionName,keyValue)
    ''' </remarks>
    Default Public Property RW(ByVal SectionName As String, ByVal KeyName As String) As String
        Get

            ' Every read goes to disk, unlike the typed properties, which return values cached at
            ' construction or by the last Store.
            Return myReadINIKey(SectionName, KeyName, PresetPath)
        End Get


        Set(ByVal value As String)
            ' Writes at once. A value of Nothing reaches the API as a null string pointer, which
            ' makes it delete the key.
            WriteINIKey(SectionName, KeyName, value, PresetPath)
        End Set

    End Property

    ''' <summary>
    ''' Each typed property below follows this pattern: the getter returns the cached field, and the
    ''' setter calls Store with the key of the same name.
    ''' </summary>
    Public Property PORT_USB As String
        Get
            PORT_USB = _PORT_USB
        End Get
        Set(ByVal value As String)
            Store(_PORT_USB, "PORT_USB", value)
        End Set
    End Property
    Public Property AUTO_USB As String
        Get
            AUTO_USB = _AUTO_USB
        End Get
        Set(ByVal value As String)
            Store(_AUTO_USB, "AUTO_USB", value)
        End Set
    End Property

    Public Property PORT As String
        Get
            PORT = _PORT
        End Get
        Set(ByVal value As String)
            Store(_PORT, "PORT", value)
        End Set
    End Property
    Public Property BAUDRATE As String
        Get
            BAUDRATE = _BAUDRATE
        End Get
        Set(ByVal value As String)
            Store(_BAUDRATE, "BAUDRATE", value)
        End Set
    End Property
    Public Property DATABITS As String
        Get
            DATABITS = _DATABITS
        End Get
        Set(ByVal value As String)
            Store(_DATABITS, "DATABITS", value)
        End Set
    End Property
    Public Property STOPBITS As String
        Get
            STOPBITS = _STOPBITS
        End Get
        Set(ByVal value As String)
            Store(_STOPBITS, "STOPBITS", value)
        End Set
    End Property
    Public Property PARITY As String
        Get
            PARITY = _PARITY
        End Get
        Set(ByVal value As String)
            Store(_PARITY, "PARITY", value)
        End Set
    End Property
    Public Property HANDSHAKE As String
        Get
            HANDSHAKE = _HANDSHAKE
        End Get
        Set(ByVal value As String)
            Store(_HANDSHAKE, "HANDSHAKE", value)
        End Set
    End Property

    Public Property IDPATH As String
        Get
            IDPATH = _IDPATH
        End Get
        Set(ByVal value As String)
            Store(_IDPATH, "IDPATH", value)
        End Set
    End Property
    Public Property SMR_PATH As String
        Get
            SMR_PATH = _SMR_PATH
        End Get
        Set(ByVal value As String)
            Store(_SMR_PATH, "SMR_PATH", value)
        End Set
    End Property
    Public Property GCF_PATH As String
        Get
            GCF_PATH = _GCF_PATH
        End Get
        Set(ByVal value As String)
            Store(_GCF_PATH, "GCF_PATH", value)
        End Set
    End Property
    Public Property BAZA_PATH As String
        Get
            BAZA_PATH = _BAZA_PATH
        End Get
        Set(ByVal value As String)
            Store(_BAZA_PATH, "BAZA_PATH", value)
        End Set
    End Property

    ''' <summary>
    ''' The database connection string; {0} stands for BAZA_PATH.
    ''' </summary>
    Public Property CONNECTION_STRING As String
        Get
            CONNECTION_STRING = _CONNECTION_STRING
        End Get
        Set(ByVal value As String)
            Store(_CONNECTION_STRING, "CONNECTION_STRING", value)
        End Set
    End Property

    Public Property FIND_NOT_FF As String
        Get
            FIND_NOT_FF = _FIND_NOT_FF
        End Get
        Set(ByVal value As String)
            Store(_FIND_NOT_FF, "FIND_NOT_FF", value)
        End Set
    End Property
    Public Property LIM_VALUES As String
        Get
            LIM_VALUES = _LIM_VALUES
        End Get
        Set(ByVal value As String)
            Store(_LIM_VALUES, "LIM_VALUES", value)
        End Set
    End Property
    Public Property CONNECT_TO_START As String
        Get
            CONNECT_TO_START = _CONNECT_TO_START
        End Get
        Set(ByVal value As String)
            Store(_CONNECT_TO_START, "CONNECT_TO_START", value)
        End Set
    End Property
    Public Property WRITE_LOG As String
        Get
            WRITE_LOG = _WRITE_LOG
        End Get
        Set(ByVal value As String)
            Store(_WRITE_LOG, "WRITE_LOG", value)
        End Set
    End Property
    Public Property INTERVAL_APROX As String
        Get
            INTERVAL_APROX = _INTERVAL_APROX
        End Get
        Set(ByVal value As String)
            Store(_INTERVAL_APROX, "INTERVAL_APROX", value)
        End Set
    End Property
    Public Property DIGIT_APROX As String
        Get
            DIGIT_APROX = _DIGIT_APROX
        End Get
        Set(ByVal value As String)
            Store(_DIGIT_APROX, "DIGIT_APROX", value)
        End Set
    End Property
    Public Property HALF_DIGIT_APROX As String
        Get
            HALF_DIGIT_APROX = _HALF_DIGIT_APROX
        End Get
        Set(ByVal value As String)
            Store(_HALF_DIGIT_APROX, "HALF_DIGIT_APROX", value)
        End Set
    End Property

    ''' <summary>
    ''' The key is built from the index, so setting GRAPH_COLOR(2) writes the key GRAPH_COLOR2 and
    ''' updates _GRAPH_COLOR(2). Only indices 0 to 7 exist, because the constructor sizes the array
    ''' to eight.
    ''' </summary>
    Public Property GRAPH_COLOR(ByVal idx As Integer) As String
        Get
            Return _GRAPH_COLOR(idx)
        End Get
        Set(ByVal value As String)
            Store(_GRAPH_COLOR(idx), "GRAPH_COLOR" & idx, value)
        End Set
    End Property

    ''' <summary>
    ''' Same scheme as GRAPH_COLOR: SHOW_DUT(1) maps to key SHOW_DUT1, and valid indices are 0 to 3.
    ''' </summary>
    Public Property SHOW_DUT(ByVal idx As Integer) As String
        Get
            Return _SHOW_DUT(idx)
        End Get
        Set(ByVal value As String)
            Store(_SHOW_DUT(idx), "SHOW_DUT" & idx, value)
        End Set
    End Property
    Public Property SHOW_MARKER As String
        Get
            SHOW_MARKER = _SHOW_MARKER
        End Get
        Set(ByVal value As String)
            Store(_SHOW_MARKER, "SHOW_MARKER", value)
        End Set
    End Property
    Public Property SHOW_LEGEND As String
        Get
            SHOW_LEGEND = _SHOW_LEGEND
        End Get
        Set(ByVal value As String)
            Store(_SHOW_LEGEND, "SHOW_LEGEND", value)
        End Set
    End Property
    Public Property SHOW_TEMP As String
        Get
            SHOW_TEMP = _SHOW_TEMP
        End Get
        Set(ByVal value As String)
            Store(_SHOW_TEMP, "SHOW_TEMP", value)
        End Set
    End Property
    Public Property LINE_X2 As String
        Get
            LINE_X2 = _LINE_X2
        End Get
        Set(ByVal value As String)
            Store(_LINE_X2, "LINE_X2", value)
        End Set
    End Property
    Public Property DELAY As String
        Get
            DELAY = _DELAY
        End Get
        Set(ByVal value As String)
            Store(_DELAY, "DELAY", value)
        End Set
    End Property
    ''' <summary>
    ''' The key string matches the spelling used in the constructor's Load call. Changing one
    ''' without the other makes the constructor read a key the setter never writes, and existing
    ''' files keep their value only under the old spelling.
    ''' </summary>
    Public Property DELAY_BETEEEN As String
        Get
            DELAY_BETEEEN = _DELAY_BETEEEN
        End Get
        Set(ByVal value As String)
            Store(_DELAY_BETEEEN, "DELAY_BETEEEN", value)
        End Set
    End Property

    Public Property DELAY_GLOBAL As String
        Get
            DELAY_GLOBAL = _DELAY_GLOBAL
        End Get
        Set(ByVal value As String)
            Store(_DELAY_GLOBAL, "DELAY_GLOBAL", value)
        End Set
    End Property
    Public Property USE_RUD As String
        Get
            USE_RUD = _USE_RUD
        End Get
        Set(ByVal value As String)
            Store(_USE_RUD, "USE_RUD", value)
        End Set
    End Property
    Public Property AUTOIZMER As String
        Get
            AUTOIZMER = _AUTOIZMER
        End Get
        Set(ByVal value As String)
            Store(_AUTOIZMER, "AUTOIZMER", value)
        End Set
    End Property
End Class
