' Adds a handler to the VALUES table for changes to a row's column value, which checks whether the
' changing column is the ID column.
Partial Class DataSet1
    Partial Class VALUESDataTable

        ''' <summary>
        ''' ColumnChanging fires before the proposed value is stored, so a handler here still sees
        ''' the row's old value.
        ''' </summary>
        Private Sub VALUESDataTable_ColumnChanging(ByVal sender As System.Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles Me.ColumnChanging
            If (e.Column.ColumnName = Me.IDColumn.ColumnName) Then
            End If

        End Sub

    End Class

End Class
