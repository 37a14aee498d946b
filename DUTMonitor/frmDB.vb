Partial Public Class frmDB

    Dim sql As clSQL
    Dim rw As RWini.clRWini

    Public Sub New()
        InitializeComponent()
        ' The database path and the connection come from the settings file that DUT writes.
        rw = New RWini.clRWini
        sql = New clSQL(rw.BAZA_PATH, rw.CONNECTION_STRING)
        sql.FillGosNum()
        GOSNUMBindingSource.DataSource = sql.GOSNUM
        VALUESBindingSource.DataSource = sql.VALUES
        DataGridView1.DataSource = VALUESBindingSource
    End Sub

    ''' <summary>
    ''' A vehicle chosen: its years replace the tree, and the readings of the previous one go.
    ''' </summary>
    Private Sub GOSNUMBindingSource_PositionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles GOSNUMBindingSource.PositionChanged
        ' The designer's binding already moves the position, before the constructor makes sql.
        If sql Is Nothing Then Return
        TreeView1.Nodes.Clear()
        sql.VALUES.Clear()
        _begin = Nothing
        _end = Nothing
        If GOSNUMBindingSource.Position < 0 OrElse GOSNUMBindingSource.Position >= sql.GOSNUM.Count Then Return
        OBJECT_cmb.Tag = CType(GOSNUMBindingSource.List(GOSNUMBindingSource.Position), DataRowView)("ID")
        For Each year As Integer In SelectYearFromDB(OBJECT_cmb.Tag)
            TreeView1.Nodes.Add(year.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Deletes the readings of the day selected in the tree, over the same range that shows them.
    ''' </summary>
    Private Sub btnDelDateValue_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelDateValue.Click
        Dim node As TreeNode = TreeView1.SelectedNode
        If node Is Nothing OrElse node.Level <> 2 Then
            INFO_ts.Text = "Выберите дату в дереве"
            Return
        End If
        Dim d As New Date(node.Parent.Parent.Text, node.Parent.Name, node.Text)
        Dim count As Integer = sql.DelValues(OBJECT_cmb.Tag, d.AddMilliseconds(-3), d.AddDays(1))
        _begin = Nothing
        _end = Nothing
        node.Remove()
        INFO_ts.Text = String.Format("Удалено строк - {0} за {1}", count, d.ToShortDateString)
    End Sub
    Private Sub frmDB_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The position-changed handler is called directly with no event args.
        GOSNUMBindingSource_PositionChanged(GOSNUMBindingSource, Nothing)
    End Sub

 
    Dim _begin As Date
    Dim _end As Date
    Private Sub FillValue(ByVal id As UInt64, ByVal date_begin As Date, ByVal date_end As Date)
        ' The query runs only when the range differs from the one last loaded, so clicking the
        ' same day again does not reload.
        If _begin <> date_begin Or _end <> date_end Then
            _begin = date_begin
            _end = date_end
            Dim StartTime As Date = Now
            sql.FillValues(CInt(id), _begin, _end)
            ' Mono's grid misses rows loaded by a fill; binding it again shows them.
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = VALUESBindingSource
            INFO_ts.Text = String.Format("Время запроса - {0}сек.    Получено строк - {1}", Now.Subtract(StartTime).TotalSeconds, sql.VALUES.Count)
        End If
    End Sub

    Private Function SelectYearFromDB(ByVal id As UInt64) As Integer()
        Dim StartTime As Date = Now
        Dim r As Integer() = sql.SelectYearFromDB(id)
        INFO_ts.Text = String.Format("Время запроса - {0}сек.    Получено строк - {1}", Now.Subtract(StartTime).TotalSeconds, r.Length)
        Return r
    End Function

    Private Function SelectMonthFromDB(ByVal id As UInt64, ByVal year As Integer) As Integer()
        Dim StartTime As Date = Now
        Dim r As Integer() = sql.SelectMonthFromDB(id, year)
        INFO_ts.Text = String.Format("Время запроса - {0}сек.    Получено строк - {1}", Now.Subtract(StartTime).TotalSeconds, r.Length)
        Return r
    End Function

    Private Function SelectDayFromDB(ByVal id As UInt64, ByVal year As Integer, ByVal month As Integer) As Integer()
        Dim StartTime As Date = Now
        Dim r As Integer() = sql.SelectDayFromDB(id, year, month)
        INFO_ts.Text = String.Format("Время запроса - {0}сек.    Получено строк - {1}", Now.Subtract(StartTime).TotalSeconds, r.Length)
        Return r
    End Function

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles TreeView1.NodeMouseClick
        Debug.Print("node-{0} expanding-{1} level-{2}", e.Node.Text, e.Node.IsExpanded, e.Node.Level)
        Select Case e.Node.Level
            Case 0
                ' Months are fetched only on the first click of a collapsed, childless year node;
                ' later clicks just expand or collapse the node with the tree's own behaviour.
                If Not e.Node.IsExpanded And e.Node.Nodes.Count = 0 Then
                    Debug.Print("select motnh")
                    e.Node.Nodes.Clear()
                    Dim month As Integer() = SelectMonthFromDB(OBJECT_cmb.Tag, e.Node.Text)
                    For Each v As Integer In month
                        ' Text shows the month name, so the month number is kept in Name, which
                        ' the day and value levels read back.
                        e.Node.Nodes.Add(v, MonthName(v)).Name = v
                    Next
                    e.Node.Expand()
                End If

            Case 1
                If Not e.Node.IsExpanded And e.Node.Nodes.Count = 0 Then
                    Debug.Print("select day")
                    e.Node.Nodes.Clear()
                    Dim days As Integer() = SelectDayFromDB(OBJECT_cmb.Tag, e.Node.Parent.Text, e.Node.Name)
                    For Each v As Integer In days
                        e.Node.Nodes.Add(v, v).Name = v
                    Next
                    e.Node.Expand()
                End If
            Case 2
                Debug.Print("select value")
                ' Year comes from the grandparent's Text, month from the parent's Name, day from
                ' this node's Text.
                Dim d As New Date(e.Node.Parent.Parent.Text, e.Node.Parent.Name, e.Node.Text)
                ' Range runs from the last datetime step (3 ms) before midnight to the next midnight,
                ' e.g. 2014-03-05 gives 2014-03-04 23:59:59.997 to 2014-03-06 00:00:00.
                FillValue(OBJECT_cmb.Tag, d.AddMilliseconds(-3), d.AddDays(1))
        End Select
    End Sub

    Private Sub btnAddAvto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAvto.Click
        ' frmGosNum edits a copy of sql.GOSNUM; on OK the copy is written to the database and the
        ' list filled again from it, and the copy is disposed after the dialog closes.
        Dim s As DataSet1.GOSNUMDataTable = sql.GOSNUM.Copy

        Dim Fi As New frmGosNum(s)
        If Fi.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sql.ta_gosnum.Update(s)
            sql.FillGosNum()
        End If
        Fi.Dispose()
        Fi = Nothing
        s.Dispose()
        s = Nothing
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect

    End Sub
End Class
