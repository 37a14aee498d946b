Imports System.Reflection
Imports System.Windows.Forms
Imports DUTMonitor

''' <summary>
''' DUTMonitor's frmDB against the database stand-in, and the two library classes that no form
''' calls (RegistratorGraph.clDrawing, DUTMonitor.clAprocsimation).
''' </summary>
Public Class MonitorTests
    ''' <summary>
    ''' Builds a VALUES table from {minutes after 08:00 on 5 March, level} pairs. The arguments
    ''' follow the INSERT column order used below: no vehicle, temperature 20, a distance of i *
    ''' 100, status 1, and speed and the last two columns at 0. So {60, 90} as the second pair
    ''' becomes 09:00, level 90, distance 100.
    ''' </summary>
    Private Shared Function Readings(ByVal ParamArray points()() As Double) As DataSet1.VALUESDataTable
        Dim t As New DataSet1.VALUESDataTable
        Dim start As New Date(2026, 3, 5, 8, 0, 0)
        For i As Integer = 0 To points.Length - 1
            ' Speed starts at 0 in every row, so a nonzero _SPEED after a call was written by the
            ' code under test.
            t.AddVALUESRow(Nothing, start.AddMinutes(points(i)(0)), 20, points(i)(1), i * 100, 1, 0, 0, 0)
        Next
        Return t
    End Function

    <Fact>
    Public Sub VehicleTreeShowsDaysAndDeletesOne()
        ' Each test gets its own server process and its own database file, which Dispose deletes.
        Using db As New SqlServer()
            Dim sql As New clSQL(db.DatabasePath, db.ConnectionString)
            sql.FillGosNum()
            sql.GOSNUM.AddGOSNUMRow("Е777КХ", 1001)
            sql.ta_gosnum.Update(sql.GOSNUM)
            Dim id As Long = sql.GOSNUM(0).ID
            ' The connection string holds a {0} where the database file name goes.
            Using conn As New SqlClient.SqlConnection(String.Format(db.ConnectionString, db.DatabasePath))
                conn.Open()
                ' Two readings fall on the 5th and one on the 6th, so the tree should hold one
                ' year and one month with two days, and the 5th should hold two rows.
                For Each t As Date In {New Date(2026, 3, 5, 8, 0, 0), New Date(2026, 3, 5, 9, 0, 0), New Date(2026, 3, 6, 9, 0, 0)}
                    Dim cmd As New SqlClient.SqlCommand("INSERT INTO [VALUES] (_GOSNUM, _DATE, _TEMP, _LEVEL, _DIST, _STATUS, _SPEED, _SLIV, _ZAPRAVKA) VALUES (@id, @d, 20, 50, 0, 1, 0, 0, 0)", conn)
                    cmd.Parameters.Add("@id", SqlDbType.BigInt).Value = id
                    cmd.Parameters.Add("@d", SqlDbType.DateTime).Value = t
                    cmd.ExecuteNonQuery()
                Next
            End Using
            ' These are set before the form is made because a new clRWini reads back what a setter
            ' stored (see RWiniTests).
            Dim rw As New RWini.clRWini()
            rw.BAZA_PATH = db.DatabasePath
            rw.CONNECTION_STRING = db.ConnectionString
            Using host As New UiHost(Function() New frmDB())
                Dim form As frmDB = CType(host.Form, frmDB)
                ' Selects the node and then calls the private click handler through reflection
                ' with a left-button event, the way a mouse click reaches it.
                Dim click As Action(Of TreeNode) = Sub(node)
                                                       form.TreeView1.SelectedNode = node
                                                       GetType(frmDB).GetMethod("TreeView1_NodeMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {form.TreeView1, New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 1, 0, 0)})
                                                   End Sub
                host.Invoke(Sub()
                                ' The top level holds years; the two clicks below open the year
                                ' and then its month.
                                Assert.Equal(New String() {"2026"}, form.TreeView1.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToArray())
                                click(form.TreeView1.Nodes(0))
                                click(form.TreeView1.Nodes(0).Nodes(0))
                                Assert.Equal(2, form.TreeView1.Nodes(0).Nodes(0).Nodes.Count)
                                click(form.TreeView1.Nodes(0).Nodes(0).Nodes(0))
                                ' The grid's row for a new entry has no date.
                                Assert.Equal(2, form.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) TypeOf r.Cells("_DATE").Value Is Date))
                                ' Calls the delete handler with no sender. The status text must
                                ' then report the two rows of the selected day.
                                GetType(frmDB).GetMethod("btnDelDateValue_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {Nothing, EventArgs.Empty})
                                Assert.StartsWith("Удалено строк - 2", form.INFO_ts.Text)
                            End Sub)
            End Using
            ' With the form closed, the database holds only the 6th for March 2026.
            Assert.Equal(New Integer() {6}, sql.SelectDayFromDB(id, 2026, 3))
        End Using
    End Sub

    <Fact>
    Public Sub VehicleEditorSavesOnOkAndCancelChangesNothing()
        Using db As New SqlServer()
            Dim rw As New RWini.clRWini()
            rw.BAZA_PATH = db.DatabasePath
            rw.CONNECTION_STRING = db.ConnectionString
            Using host As New UiHost(Function() New frmDB())
                Dim form As frmDB = CType(host.Form, frmDB)
                Dim addAvto As MethodInfo = GetType(frmDB).GetMethod("btnAddAvto_Click", BindingFlags.NonPublic Or BindingFlags.Instance)
                For Each ok As Boolean In {False, True}
                    ' The click is queued rather than waited on, which leaves this thread free to
                    ' answer the editor that the handler opens.
                    form.BeginInvoke(Sub() addAvto.Invoke(form, New Object() {Nothing, EventArgs.Empty}))
                    host.AnswerDialog(Of frmGosNum)(Sub(f)
                                                        ' A row goes straight into the editor's bound table.
                                                        ' The first round, which is cancelled, adds a plate
                                                        ' that must never reach the database.
                                                        CType(f.GOSNUMBindingSource.DataSource, DataSet1.GOSNUMDataTable).AddGOSNUMRow(If(ok, "М321ОТ", "А000АА"), 1001)
                                                        Dim button As Button = If(ok, f.btnOk, f.btnCancel)
                                                        button.PerformClick()
                                                    End Sub)
                    ' The test waits until the editor is gone so that the next round's
                    ' AnswerDialog cannot find the old one.
                    host.WaitFor(Function() Not Application.OpenForms.OfType(Of frmGosNum)().Any(Function(f) f.Visible), 30, "editor closed")
                Next
                ' The combo box may fill only after the editor closes, so the test polls for it.
                host.WaitFor(Function() form.OBJECT_cmb.Items.Count > 0, 30, "vehicle listed")
                Assert.Equal(New String() {"М321ОТ"}, host.Invoke(Of String())(Function() form.OBJECT_cmb.Items.Cast(Of Object)().Select(Function(i) form.OBJECT_cmb.GetItemText(i)).ToArray()))
            End Using
            ' A fresh clSQL reads the database itself, and it must hold one vehicle only: the one
            ' saved with OK.
            Dim sql As New clSQL(db.DatabasePath, db.ConnectionString)
            sql.FillGosNum()
            Assert.Equal(1, sql.GOSNUM.Count)
            Assert.Equal("М321ОТ", sql.GOSNUM(0)._GOSNUM)
        End Using
    End Sub

    <Fact>
    Public Sub DrawingPutsADaysReadingsIntoTheGraph()
        UiHost.OnUiThread(Sub()
                              Dim zgc As New ZedGraph.ZedGraphControl()
                              Dim drawing As New RegistratorGraph.clDrawing(zgc)
                              ' The four readings are an hour apart, with the level falling 10
                              ' each hour and the distance growing 100 per row.
                              Dim day As DataSet1.VALUESDataTable = Readings({0, 100}, {60, 90}, {120, 80}, {180, 70})
                              drawing.DrawingCurves(day, New Date(2026, 3, 5), New Date(2026, 3, 6))
                              Assert.Equal(4, drawing.cCurve.Points.Count)
                              Assert.Equal(90, drawing.cCurve.Points(1).Y)
                              ' X values are OLE Automation dates, so the second point sits at
                              ' 09:00 on 5 March.
                              Assert.Equal(New Date(2026, 3, 5, 9, 0, 0).ToOADate, drawing.cCurve.Points(1).X, 6)
                              ' 300 m in the last hour; 600 m, 0.6 km, in all.
                              Assert.Equal(0.3, day(3)._SPEED, 5)
                              ' Only a range is checked, so the axis may end anywhere from the 0.6
                              ' km total up to 1 km.
                              Assert.InRange(drawing.dAxis.Scale.Max, 0.6, 1.0)
                          End Sub)
    End Sub

    <Fact>
    Public Sub AnalysisFindsARefuelAndADrain()
        ' The readings are one minute apart: the level rises 100 at minute 2 and falls 50 at
        ' minute 4.
        Dim day As DataSet1.VALUESDataTable = Readings({0, 100}, {1, 100}, {2, 200}, {3, 200}, {4, 150}, {5, 150})
        Dim analysis As clAprocsimation.cAnaliseDates = New clAprocsimation().GetAnaliseDates(day)
        Assert.Equal(1, analysis.CountZapravki)
        ' The refuel volume is the rise, 200 - 100 = 100.
        Assert.Equal(100, analysis.AllZapravkiCapasity)
        Assert.Equal(1, analysis.CountSliv)
        ' A slow fall with no refuel is used fuel, start less end.
        Assert.Equal(20.0F, New clAprocsimation().GetAnaliseDates(Readings({0, 100}, {60, 90}, {120, 80})).AvgRashod1)
    End Sub

    <Fact>
    Public Sub SmoothingLeavesTheEarlierResultToTheCaller()
        Dim aprocsimation As New clAprocsimation()
        Dim smooth As DataTable = aprocsimation.GetAprocsimationLine(Readings({0, 100}, {1, 100.04}, {2, 100}, {3, 99.96}), 10, 1, False)
        ' The first result is fed back in. It is checked afterwards, so this call must leave its
        ' four rows in place.
        Dim again As DataTable = aprocsimation.GetAprocsimationLine(smooth, 10, 1, False)
        Assert.Equal(4, smooth.Rows.Count)
        Assert.Equal(4, again.Rows.Count)
    End Sub
End Class
