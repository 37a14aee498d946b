Namespace Tarirovka
    ''' <summary>
    ''' The calibration table of one sensor, tblData: rows in the order ID, each a reading Freq and
    ''' the volume Bulk poured in (or drained) at that step.
    ''' </summary>
    Partial Public Class DataSet1
        Inherits DataSet

        ''' <summary>
        ''' Typed table behind the calibration grid. The constructor adds all three columns, so
        ''' every row it creates has ID, Freq and Bulk.
        ''' </summary>
        Public Class tblDataDataTable
            Inherits DataTable

            Public Sub New()
                MyBase.New("tblData")
                Columns.Add("ID", GetType(Integer))
                Columns.Add("Freq", GetType(Double))
                Columns.Add("Bulk", GetType(Double))
            End Sub

            ''' <summary>
            ''' NewRow builds the row through the NewRowFromBuilder override below, so the cast to
            ''' tblDataRow succeeds. The row stays detached until AddtblDataRow adds it.
            ''' </summary>
            Public Function NewtblDataRow() As tblDataRow
                Return CType(NewRow(), tblDataRow)
            End Function

            Public Sub AddtblDataRow(ByVal row As tblDataRow)
                Rows.Add(row)
            End Sub

            ''' <summary>
            ''' These three overrides make the base DataTable create tblDataRow instances for its
            ''' rows, including tables produced by Clone or Copy through CreateInstance.
            ''' </summary>
            Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
                Return New tblDataRow(builder)
            End Function

            Protected Overrides Function GetRowType() As Type
                Return GetType(tblDataRow)
            End Function

            Protected Overrides Function CreateInstance() As DataTable
                Return New tblDataDataTable()
            End Function
        End Class

        Public Class tblDataRow
            Inherits DataRow

            Friend Sub New(ByVal builder As DataRowBuilder)
                MyBase.New(builder)
            End Sub

            ''' <summary>
            ''' The getters cast the stored cell. A DBNull cell, such as a field left empty in the
            ''' grid, makes CInt or CDbl throw InvalidCastException.
            ''' </summary>
            Public Property ID As Integer
                Get
                    Return CInt(Me("ID"))
                End Get
                Set(ByVal value As Integer)
                    Me("ID") = value
                End Set
            End Property

            Public Property Freq As Double
                Get
                    Return CDbl(Me("Freq"))
                End Get
                Set(ByVal value As Double)
                    Me("Freq") = value
                End Set
            End Property

            Public Property Bulk As Double
                Get
                    Return CDbl(Me("Bulk"))
                End Get
                Set(ByVal value As Double)
                    Me("Bulk") = value
                End Set
            End Property
        End Class
    End Class
End Namespace
