Imports System.IO
''' <summary>
''' Класс для чтения и записи в ini файл
''' </summary>
Public Class clRWini
    ''' <summary>
    ''' Both the getter and the setter of RW use this file.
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

    Private _FIND_NOT_FF As String
    Private _LIM_VALUES As String
    Private _CONNECT_TO_START As String
    Private _WRITE_LOG As String
    Private _INTERVAL_APROX As String
    Private _DIGIT_APROX As String
    Private _HALF_DIGIT_APROX As String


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
    ''' The ANSI entry points convert strings through the system code page, so characters outside it
    ''' do not survive a read or a write.
    ''' </summary>
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias _
    "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, _
    ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias _
    "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
    ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

    Public Function ReadINIKey(ByVal Section As String, _
     ByVal KeyName As String, ByVal FileName As String, Optional ByVal sDefault As String = vbNullString) As String
        Dim sTemp As String

        ' The buffer holds 255 spaces and its length is passed as nSize, so a value longer than
        ' 254 characters comes back cut. The API writes a null after the text and leaves the
        ' remaining spaces untouched.
        sTemp = New String(" "c, 255)
        ' A ByVal String in a Declare is marshalled so that the API's writes into sTemp are seen
        ' here. A missing section or key yields sDefault, and the returned character count is
        ' discarded.
        GetPrivateProfileString(Section, KeyName, sDefault, sTemp, Len(sTemp), FileName)


        ' Trim removes the padding spaces and any spaces around the value itself, but not the null
        ' terminator, so the result can still end in a null character.
        Return sTemp.Trim
    End Function

    Public Function WriteINIKey(ByVal Section As String, _
     ByVal KeyName As String, ByVal Parametr As String, ByVal FileName As String, Optional ByVal sDefault As String = vbNullString) As Integer
        ' Returns the Win32 result: nonzero on success, zero on failure. Passing Nothing as
        ' Parametr deletes the key.
        WriteINIKey = WritePrivateProfileString(Section, KeyName, Parametr, FileName)
    End Function

    ''' <summary>
    ''' Чтение секции из файла настроек читсим от нулей которые сплошь заполяют файл настроек
    ''' </summary>
    Private Function myReadINIKey(ByVal SectionName As String, ByVal KeyName As String, ByVal Path As String) As String

        Dim Cnt As Integer
        Dim RetStr As String
        Dim reallyString As String

        RetStr = ReadINIKey(SectionName, KeyName.ToString(), PresetPath)
        reallyString = Nothing
        ' Keeps only the characters before the first null, e.g. "COM3" & Chr(0) gives "COM3". An
        ' empty read, or one that starts with a null, returns Nothing rather than an empty string.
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

            Return myReadINIKey(SectionName, KeyName, PresetPath)
        End Get


        Set(ByVal value As String)
            ' The write result is dropped, so a failed write raises no error here.
            WriteINIKey(SectionName, KeyName, value, PresetPath)
        End Set

    End Property

    Public ReadOnly Property PORT_USB As String
        Get
            PORT_USB = _PORT_USB
        End Get
    End Property
    Public ReadOnly Property AUTO_USB As String
        Get
            AUTO_USB = _AUTO_USB
        End Get
    End Property

    Public ReadOnly Property PORT As String
        Get
            PORT = _PORT
        End Get
    End Property
    Public ReadOnly Property BAUDRATE As String
        Get
            BAUDRATE = _BAUDRATE
        End Get
    End Property
    Public ReadOnly Property DATABITS As String
        Get
            DATABITS = _DATABITS
        End Get
    End Property
    Public ReadOnly Property STOPBITS As String
        Get
            STOPBITS = _STOPBITS
        End Get
    End Property
    Public ReadOnly Property PARITY As String
        Get
            PARITY = _PARITY
        End Get
    End Property
    Public ReadOnly Property HANDSHAKE As String
        Get
            HANDSHAKE = _HANDSHAKE
        End Get
    End Property

    Public ReadOnly Property IDPATH As String
        Get
            IDPATH = _IDPATH
        End Get
    End Property
    Public ReadOnly Property SMR_PATH As String
        Get
            SMR_PATH = _SMR_PATH
        End Get
    End Property
    Public ReadOnly Property GCF_PATH As String
        Get
            GCF_PATH = _GCF_PATH
        End Get
    End Property
    Public ReadOnly Property BAZA_PATH As String
        Get
            BAZA_PATH = _BAZA_PATH
        End Get
    End Property

    Public ReadOnly Property FIND_NOT_FF As String
        Get
            FIND_NOT_FF = _FIND_NOT_FF
        End Get
    End Property
    Public ReadOnly Property LIM_VALUES As String
        Get
            LIM_VALUES = _LIM_VALUES
        End Get
    End Property
    Public ReadOnly Property CONNECT_TO_START As String
        Get
            CONNECT_TO_START = _CONNECT_TO_START
        End Get
    End Property
    Public ReadOnly Property WRITE_LOG As String
        Get
            WRITE_LOG = _WRITE_LOG
        End Get
    End Property
    Public ReadOnly Property INTERVAL_APROX As String
        Get
            INTERVAL_APROX = _INTERVAL_APROX
        End Get
    End Property
    Public ReadOnly Property DIGIT_APROX As String
        Get
            DIGIT_APROX = _DIGIT_APROX
        End Get
    End Property
    Public ReadOnly Property HALF_DIGIT_APROX As String
        Get
            HALF_DIGIT_APROX = _HALF_DIGIT_APROX
        End Get
    End Property

    Public ReadOnly Property GRAPH_COLOR(ByVal idx As Integer) As String
        Get
            ' An idx outside the array's bounds throws IndexOutOfRangeException.
            Return _GRAPH_COLOR(idx)
        End Get
    End Property

    Public ReadOnly Property SHOW_DUT(ByVal idx As Integer) As String
        Get
            Return _SHOW_DUT(idx)
        End Get
    End Property
    Public ReadOnly Property SHOW_MARKER As String
        Get
            SHOW_MARKER = _SHOW_MARKER
        End Get
    End Property
    Public ReadOnly Property SHOW_LEGEND As String
        Get
            SHOW_LEGEND = _SHOW_LEGEND
        End Get
    End Property
    Public ReadOnly Property SHOW_TEMP As String
        Get
            SHOW_TEMP = _SHOW_TEMP
        End Get
    End Property
    Public ReadOnly Property LINE_X2 As String
        Get
            LINE_X2 = _LINE_X2
        End Get
    End Property
    Public ReadOnly Property DELAY As String
        Get
            DELAY = _DELAY
        End Get
    End Property
    Public ReadOnly Property DELAY_BETEEEN As String
        Get
            DELAY_BETEEEN = _DELAY_BETEEEN
        End Get
    End Property

    Public ReadOnly Property DELAY_GLOBAL As String
        Get
            DELAY_GLOBAL = _DELAY_GLOBAL
        End Get
    End Property
    Public ReadOnly Property USE_RUD As String
        Get
            USE_RUD = _USE_RUD
        End Get
    End Property
    Public ReadOnly Property AUTOIZMER As String
        Get
            AUTOIZMER = _AUTOIZMER
        End Get
    End Property
End Class
