Public Class frmGosNum
    Private WithEvents dt As DataSet1.GOSNUMDataTable
    ''' <summary>
    ''' The grid edits the caller's table directly, not a copy.
    ''' </summary>
    Public Sub New(ByVal ds As DataSet1.GOSNUMDataTable)

        ' Этот вызов является обязательным для конструктора форм Windows.
        dt = ds
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        Me.GOSNUMBindingSource.DataSource = ds
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Undoes every change since the table's last AcceptChanges, including edits made before
        ' this dialog opened.
        dt.RejectChanges()
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Edits stay pending in the table; nothing is saved here.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        ' The removed row is gone by now, so only its index is logged.
        If e.RowIndex > 0 Then Debug.Print("remove - {0}", e.RowIndex)
    End Sub
End Class
