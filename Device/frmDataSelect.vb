''' <summary>
''' Lets the user choose which stored dates to keep, turning them into index ranges. The constructor
''' lists each clDevice.sDates entry as a checked item, showing its long date and tagging it with
''' its index. Clicking Label1 flips its image and sets every item's check to match. OK turns each
''' checked item into an sIndexs range and stores the results in the public values array.
''' </summary>
Public Class frmDataSelect
    Structure sIndexs
        Public Begin As UInt32
        Public [End] As UInt32
        Public BeginDateTime As DateTime
        Public EndDateTime As DateTime
    End Structure

    Public values() As sIndexs

    Public Sub New(ByVal values As ArrayList)

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

        Dim _values() As clDevice.sDates = values.ToArray(GetType(clDevice.sDates))

        ' Items keep the input order, and btnOk_Click relies on that order to find each range's
        ' end index.
        For Each _data As clDevice.sDates In _values
            Dim it As New ListViewItem(_data._Date.ToLongDateString)
            it.Checked = True
            it.Tag = _data._Idx
            Me.ListView1.Items.Add(it)
        Next
    End Sub

    Private Sub Label1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.Click
        ' Image index 1 stands for "all checked" and 0 for "all unchecked".
        If Me.Label1.ImageIndex = 0 Then
            Me.Label1.ImageIndex = 1
        Else
            Me.Label1.ImageIndex = 0
        End If

        Dim val As Boolean = False
        If Me.Label1.ImageIndex = 1 Then val = True

        For Each it As ListViewItem In Me.ListView1.Items
            it.Checked = val
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim output As New ArrayList
        If Me.ListView1.Items.Count > 0 Then
            For i As Integer = 0 To Me.ListView1.Items.Count - 1
                If Me.ListView1.Items(i).Checked Then
                    Dim it As New sIndexs
                    it.Begin = CType(Me.ListView1.Items(i).Tag, UInt32)
                    ' The date is parsed back from the long-date display text, so the time of day
                    ' is lost; EndDateTime is never filled in.
                    it.BeginDateTime = CType(Me.ListView1.Items(i).Text, DateTime)
                    ' The end is the next item's tag whether that item is checked or not, and the
                    ' last item wraps to the first. For example, tags 10, 25 and 40 give ranges
                    ' (10,25), (25,40) and (40,10).
                    If (i + 1 <= Me.ListView1.Items.Count - 1) Then
                        it.End = CType(Me.ListView1.Items(i + 1).Tag, UInt32)
                    Else
                        it.End = CType(Me.ListView1.Items(0).Tag, UInt32)
                    End If
                    output.Add(it)
                End If
            Next

            ' If nothing is checked, values is left unchanged (Nothing on a new form).
            If output.Count > 0 Then
                Me.values = output.ToArray(GetType(sIndexs))
            End If
        End If


        Me.Close()
    End Sub
End Class
