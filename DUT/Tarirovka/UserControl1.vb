Imports ZedGraph

Namespace Tarirovka
    ''' <summary>
    ''' The calibration table of one sensor: points of reading against the volume poured in
    ''' (filling, flag 1) or drained (draining, flag 0) at each step, the polynomial of volume
    ''' against reading fitted to them, the live values of the sensor, and a chart of both.
    ''' </summary>
    Public Class UserControl1
        Inherits System.Windows.Forms.UserControl

        Public Event ValueChange()
        Public Event CalculataKoefEvent(ByVal sender As UserControl1)
        Public Event WriteEvent()

        ''' <summary>
        ''' 1 while the table is filled step by step, 0 while it is drained.
        ''' </summary>
        Public flag As Integer = 1
        Friend WithEvents rb_zalivki As New RadioButton With {.Text = "Заливка", .Checked = True, .AutoSize = True}
        Friend WithEvents rb_sliv As New RadioButton With {.Text = "Слив", .AutoSize = True}
        Public ToolTip1 As New ToolTip()

        Private WithEvents grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = True}
        Private WithEvents btnAdd As New Button With {.Text = "Добавить точку", .AutoSize = True}
        Private WithEvents btnCalc As New Button With {.Text = "Рассчитать", .AutoSize = True}
        Private WithEvents btnWrite As New Button With {.Text = "Записать", .AutoSize = True}
        Private lblValues As New System.Windows.Forms.Label With {.AutoSize = True}
        Private lblMessage As New System.Windows.Forms.Label With {.AutoSize = True}
        Private txtKoef As New TextBox With {.ReadOnly = True, .Dock = DockStyle.Bottom}
        Private zg As New ZedGraphControl With {.Dock = DockStyle.Fill}

        Private WithEvents mVal As New DataSet1.tblDataDataTable()
        Private mKoef() As Double = {}
        Private mFreq As String = "0", mBak As String = "0", mFullBak As String = "0", mTemp As String = "0"
        Private mExp As Decimal = 3
        Private mStepBulk As Decimal = 10
        Private mTxtAxisX As String = ""

        Public Sub New()
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            top.Controls.AddRange(New Control() {rb_zalivki, rb_sliv, btnAdd, btnCalc, btnWrite, lblValues, lblMessage})
            Dim split As New SplitContainer With {.Dock = DockStyle.Fill}
            split.Panel1.Controls.Add(grid)
            split.Panel2.Controls.Add(zg)
            Controls.Add(split)
            Controls.Add(txtKoef)
            Controls.Add(top)
            grid.DataSource = mVal
            ToolTip1.SetToolTip(btnAdd, "Добавить точку: текущее показание датчика и объем шага")
            ToolTip1.SetToolTip(btnCalc, "Рассчитать коэффициенты по таблице")
            ToolTip1.SetToolTip(btnWrite, "Записать коэффициенты датчика в устройство")
            zg.GraphPane.Title.Text = ""
            zg.GraphPane.YAxis.Title.Text = "Объем, л"
            ShowValues()
        End Sub

        ''' <summary>
        ''' The table of points. A table set here replaces the rows shown.
        ''' </summary>
        Public Property Val As DataSet1.tblDataDataTable
            Get
                Return mVal
            End Get
            Set(ByVal value As DataSet1.tblDataDataTable)
                mVal = value
                grid.DataSource = mVal
                DrawGraph()
                RaiseEvent ValueChange()
            End Set
        End Property

        ''' <summary>
        ''' Coefficient k is that of reading^k in the fitted volume.
        ''' </summary>
        Public ReadOnly Property Koef As Double()
            Get
                Return CType(mKoef.Clone(), Double())
            End Get
        End Property

        Public Property Freq As String
            Get
                Return mFreq
            End Get
            Set(ByVal value As String)
                mFreq = value
                ShowValues()
            End Set
        End Property

        Public Property Bak As String
            Get
                Return mBak
            End Get
            Set(ByVal value As String)
                mBak = value
                ShowValues()
            End Set
        End Property

        Public Property FullBak As String
            Get
                Return mFullBak
            End Get
            Set(ByVal value As String)
                mFullBak = value
                ShowValues()
            End Set
        End Property

        Public Property Temperatura As String
            Get
                Return mTemp
            End Get
            Set(ByVal value As String)
                mTemp = value
                ShowValues()
            End Set
        End Property

        Public Property Message As String
            Get
                Return lblMessage.Text
            End Get
            Set(ByVal value As String)
                lblMessage.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Digits after the point when the coefficients are shown.
        ''' </summary>
        Public Property Exp As Decimal
            Get
                Return mExp
            End Get
            Set(ByVal value As Decimal)
                mExp = value
            End Set
        End Property

        ''' <summary>
        ''' The volume of a point added with "Добавить точку".
        ''' </summary>
        Public Property StepBulk As Decimal
            Get
                Return mStepBulk
            End Get
            Set(ByVal value As Decimal)
                mStepBulk = value
            End Set
        End Property

        Public Property TxtAxisX As String
            Get
                Return mTxtAxisX
            End Get
            Set(ByVal value As String)
                mTxtAxisX = value
                zg.GraphPane.XAxis.Title.Text = value
            End Set
        End Property

        Private Sub ShowValues()
            lblValues.Text = String.Format("Показание: {0}   Объем: {1} из {2} л   Температура: {3}", mFreq, mBak, mFullBak, mTemp)
        End Sub

        ''' <summary>
        ''' The full tank: the sum of the volumes of all steps, filled or drained.
        ''' </summary>
        Public Function GetFullCapacity() As Double
            Return Steps().SumCapacity
        End Function

        ''' <summary>
        ''' The rows in the order ID: each a reading and the volume of its step.
        ''' </summary>
        Private Function Steps() As clValuesGraf
            Dim result As New clValuesGraf
            For Each row As DataSet1.tblDataRow In mVal.Select("", "ID")
                result.Add(row.Freq, row.Bulk)
            Next
            Return result
        End Function

        ''' <summary>
        ''' The points in the order ID, each a reading and the volume in the tank there: the sum of
        ''' the steps so far when filling, the full tank less it when draining.
        ''' </summary>
        Private Function Points() As clValuesGraf
            Dim steps As clValuesGraf = Me.Steps()
            Dim full As Double = steps.SumCapacity
            Dim result As New clValuesGraf
            Dim sum As Double = 0
            For Each p As clValuesGraf.FCC In steps.GetValues
                sum += p.Capacity
                result.Add(p.Frequency, If(flag = 1, sum, full - sum))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Least-squares fit of volume against reading by a polynomial of degree n (at most 5, and
        ''' less than the number of points); the coefficients go to Koef and ValueChange is raised.
        ''' </summary>
        Public Sub CalculateTrendAndKoef(ByVal n As Integer)
            Dim pts() As clValuesGraf.FCC = Points().GetValues
            Dim degree As Integer = Math.Min(Math.Min(n, 5), pts.Length - 1)
            If degree < 0 Then
                mKoef = New Double() {}
            Else
                ' Normal equations: sum x^(i+j) * k(j) = sum y * x^i.
                Dim a(degree, degree + 1) As Double
                For Each p As clValuesGraf.FCC In pts
                    For i As Integer = 0 To degree
                        For j As Integer = 0 To degree
                            a(i, j) += p.Frequency ^ (i + j)
                        Next
                        a(i, degree + 1) += p.Capacity * p.Frequency ^ i
                    Next
                Next
                mKoef = Solve(a, degree + 1)
            End If
            txtKoef.Text = String.Join("; ", mKoef.Select(Function(k, i) String.Format("k{0} = {1}", i, k.ToString("E" & CInt(mExp)))))
            DrawGraph()
            RaiseEvent ValueChange()
        End Sub

        ''' <summary>
        ''' Gaussian elimination with partial pivoting on the augmented size x (size + 1) matrix.
        ''' </summary>
        Private Shared Function Solve(ByVal a(,) As Double, ByVal size As Integer) As Double()
            For col As Integer = 0 To size - 1
                Dim pivot As Integer = col
                For r As Integer = col + 1 To size - 1
                    If Math.Abs(a(r, col)) > Math.Abs(a(pivot, col)) Then pivot = r
                Next
                For c As Integer = 0 To size
                    Dim t As Double = a(col, c) : a(col, c) = a(pivot, c) : a(pivot, c) = t
                Next
                If a(col, col) = 0 Then Continue For
                For r As Integer = 0 To size - 1
                    If r <> col Then
                        Dim f As Double = a(r, col) / a(col, col)
                        For c As Integer = col To size
                            a(r, c) -= f * a(col, c)
                        Next
                    End If
                Next
            Next
            Dim k(size - 1) As Double
            For i As Integer = 0 To size - 1
                k(i) = If(a(i, i) = 0, 0, a(i, size) / a(i, i))
            Next
            Return k
        End Function

        Private Sub DrawGraph()
            Dim pane As GraphPane = zg.GraphPane
            pane.CurveList.Clear()
            Dim pts() As clValuesGraf.FCC = Points().GetValues
            Dim table As New PointPairList
            For Each p As clValuesGraf.FCC In pts
                table.Add(p.Frequency, p.Capacity)
            Next
            pane.AddCurve("Таблица", table, Color.Blue, SymbolType.Circle).Line.IsVisible = False
            If pts.Length > 1 And mKoef.Length > 0 Then
                Dim fit As New PointPairList
                Dim lo As Double = pts.Min(Function(p) p.Frequency), hi As Double = pts.Max(Function(p) p.Frequency)
                For i As Integer = 0 To 50
                    Dim x As Double = lo + (hi - lo) * i / 50
                    fit.Add(x, mKoef.Select(Function(k, d) k * x ^ d).Sum())
                Next
                pane.AddCurve("Аппроксимация", fit, Color.Red, SymbolType.None)
            End If
            zg.AxisChange()
            zg.Invalidate()
        End Sub

        Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
            Dim row As DataSet1.tblDataRow = mVal.NewtblDataRow
            row.ID = mVal.Rows.Count + 1
            row.Freq = CDbl(mFreq)
            row.Bulk = mStepBulk
            mVal.AddtblDataRow(row)
        End Sub

        Private Sub btnCalc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCalc.Click
            RaiseEvent CalculataKoefEvent(Me)
        End Sub

        Private Sub btnWrite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWrite.Click
            RaiseEvent WriteEvent()
        End Sub

        Private Sub rb_zalivki_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rb_zalivki.CheckedChanged
            flag = If(rb_zalivki.Checked, 1, 0)
        End Sub

        Private Sub mVal_Changed(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles mVal.RowChanged, mVal.RowDeleted
            DrawGraph()
            RaiseEvent ValueChange()
        End Sub
    End Class
End Namespace
