' Stand-in for Microsoft Excel's interop assembly, with the members DUT's btnExcel calls: a new
' workbook is made from the template file as a copy beside it, and where is reported on the
' console when the application is made visible.

Public Interface _Workbook
    ReadOnly Property FullName As String
End Interface

Public Class Workbook
    Implements _Workbook

    Private ReadOnly mFullName As String

    Friend Sub New(ByVal fullName As String)
        mFullName = fullName
    End Sub

    Public ReadOnly Property FullName As String Implements _Workbook.FullName
        Get
            Return mFullName
        End Get
    End Property
End Class

Public Class Workbooks
    Friend ReadOnly Items As New List(Of Workbook)

    ''' <summary>
    ''' A new workbook from the template: a copy named after it with the next free number.
    ''' </summary>
    Public Function Add(ByVal Template As Object) As Workbook
        Dim source As String = CStr(Template)
        Dim name As String = Path.GetFileNameWithoutExtension(source)
        Dim n As Integer = 1
        Dim target As String
        Do
            target = Path.Combine(Path.GetDirectoryName(source), name & n & ".xls")
            n += 1
        Loop While File.Exists(target)
        File.Copy(source, target)
        Dim book As New Workbook(target)
        Items.Add(book)
        Return book
    End Function
End Class

Public Class Application
    Public ReadOnly Property Workbooks As New Workbooks
    Public Property UserControl As Boolean
    Private mVisible As Boolean

    Public Property Visible As Boolean
        Get
            Return mVisible
        End Get
        Set(ByVal value As Boolean)
            mVisible = value
            If value Then
                For Each book As Workbook In Workbooks.Items
                    Console.WriteLine("Excel: " & book.FullName)
                Next
            End If
        End Set
    End Property
End Class
