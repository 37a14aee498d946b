''' <summary>
''' The dates and values of a detail list (date, value, date, value, ...) shown as a table, for
''' DateValueEditor.
''' </summary>
Public Class DateValueControl
    Inherits System.Windows.Forms.UserControl

    Private ReadOnly list As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    ''' <summary>
    ''' The list as it was given.
    ''' </summary>
    Public ReadOnly value As ArrayList

    Public Sub New(ByVal values As ArrayList)
        value = values
        list.Columns.Add("Дата", 140)
        list.Columns.Add("Объем, л", 80)
        For i As Integer = 0 To values.Count - 2 Step 2
            list.Items.Add(New ListViewItem(New String() {CStr(values(i)), CStr(values(i + 1))}))
        Next
        Controls.Add(list)
        Size = New Size(240, 160)
    End Sub
End Class
