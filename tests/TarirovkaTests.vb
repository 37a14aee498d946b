Imports DUT.Tarirovka

Public Class TarirovkaTests
    ''' <summary>
    ''' Fills tblData with IDs from 1 and Freq and Bulk taken from each pair. It assigns the table
    ''' to Val and returns the same control, so a test can load a second table into it.
    ''' </summary>
    Private Shared Function Table(ByVal control As UserControl1, ParamArray ByVal points()() As Double) As UserControl1
        Dim t As New DataSet1.tblDataDataTable
        For i As Integer = 0 To points.Length - 1
            Dim row As DataSet1.tblDataRow = t.NewtblDataRow
            row.ID = i + 1
            row.Freq = points(i)(0)
            row.Bulk = points(i)(1)
            t.AddtblDataRow(row)
        Next
        control.Val = t
        Return control
    End Function

    <Fact>
    Public Sub FitOfAKnownPolynomialGivesBackItsCoefficients()
        UiHost.OnUiThread(Sub()
                              ' Volume 5 + 0.5 x + 0.01 x^2, poured in steps: each row the volume added since the last.
                              Dim p As Func(Of Double, Double) = Function(x) 5 + 0.5 * x + 0.01 * x * x
                              Dim xs() As Double = {10, 40, 70, 120, 150, 200}
                              Dim points As New List(Of Double())
                              Dim before As Double = 0
                              For Each x As Double In xs
                                  ' Each row holds the volume added since the previous x: the
                                  ' first is p(10) = 11, the second p(40) - p(10) = 41 - 11 = 30.
                                  ' Getting 5, 0.5 and 0.01 back therefore needs the fit to sum
                                  ' these rows into cumulative volumes.
                                  points.Add(New Double() {x, p(x) - before})
                                  before = p(x)
                              Next
                              Dim control As UserControl1 = Table(New UserControl1(), points.ToArray())
                              Dim changed As Integer = 0
                              AddHandler control.ValueChange, Sub() changed += 1
                              ' A degree of 2 gives three coefficients, the constant first.
                              control.CalculateTrendAndKoef(2)
                              Assert.Equal(3, control.Koef.Length)
                              Assert.Equal(5, control.Koef(0), 6)
                              Assert.Equal(0.5, control.Koef(1), 6)
                              Assert.Equal(0.01, control.Koef(2), 6)
                              ' One fit raises ValueChange exactly once.
                              Assert.Equal(1, changed)
                              ' The degree is bounded by the points: two points give a line.
                              Table(control, New Double() {0, 10}, New Double() {100, 10})
                              ' Degree 5 is asked for with two points, yet only two coefficients
                              ' come back.
                              control.CalculateTrendAndKoef(5)
                              Assert.Equal(2, control.Koef.Length)
                          End Sub)
    End Sub

    <Fact>
    Public Sub FullCapacityAndVolumesInFillAndDrainMode()
        UiHost.OnUiThread(Sub()
                              ' In fill mode the steps of 10 add up to 10, 20 and 30 at 100, 200
                              ' and 300, so the volume is 0.1 x through 0, and the full capacity
                              ' is the sum, 30.
                              Dim filling As UserControl1 = Table(New UserControl1(), New Double() {100, 10}, New Double() {200, 10}, New Double() {300, 10})
                              filling.CalculateTrendAndKoef(1)
                              Assert.Equal(30, filling.GetFullCapacity())
                              Assert.Equal(0, filling.Koef(0), 6)
                              Assert.Equal(0.1, filling.Koef(1), 6)

                              Dim draining As New UserControl1()
                              draining.rb_sliv.Checked = True
                              Assert.Equal(0, draining.flag)
                              ' In drain mode each step is taken from the full 30, leaving 20, 10
                              ' and 0 at 100, 200 and 300, which gives 30 - 0.1 x.
                              Table(draining, New Double() {100, 10}, New Double() {200, 10}, New Double() {300, 10})
                              draining.CalculateTrendAndKoef(1)
                              Assert.Equal(30, draining.GetFullCapacity())
                              Assert.Equal(30, draining.Koef(0), 6)
                              Assert.Equal(-0.1, draining.Koef(1), 6)
                          End Sub)
    End Sub
End Class
