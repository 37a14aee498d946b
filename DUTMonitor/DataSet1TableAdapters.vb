Imports System.Data.SqlClient

Namespace DataSet1TableAdapters
    ''' <summary>
    ''' Reads and writes the GOSNUM table (the vehicles) of DataSet1.
    ''' </summary>
    Partial Public Class GOSNUMTableAdapter
        Inherits System.ComponentModel.Component

        ''' <summary>
        ''' The connection starts with no connection string, so Connection.ConnectionString must be
        ''' set before Fill or Update.
        ''' </summary>
        Private _adapter As New SqlDataAdapter
        Private _connection As New SqlConnection
        ''' <summary>
        ''' Fill empties the table first while this is set.
        ''' </summary>
        Public ClearBeforeFill As Boolean = True

        Public Sub New()
            ' Result sets that the adapter names "Table" are mapped onto GOSNUM.
            _adapter.TableMappings.Add("Table", "GOSNUM")
            ' The SELECT on SCOPE_IDENTITY returns the inserted row. FirstReturnedRecord then
            ' copies the new ID back into the local DataRow, so the row holds its database key
            ' after Update.
            _adapter.InsertCommand = New SqlCommand("INSERT INTO GOSNUM (_GOSNUM, _ID_DEVICE) VALUES (@_GOSNUM, @_ID_DEVICE); SELECT ID, _GOSNUM, _ID_DEVICE FROM GOSNUM WHERE (ID = SCOPE_IDENTITY())")
            _adapter.InsertCommand.Parameters.Add("@_GOSNUM", SqlDbType.NVarChar, 20, "_GOSNUM")
            _adapter.InsertCommand.Parameters.Add("@_ID_DEVICE", SqlDbType.BigInt, 8, "_ID_DEVICE")
            _adapter.InsertCommand.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord
            _adapter.UpdateCommand = New SqlCommand("UPDATE GOSNUM SET _GOSNUM = @_GOSNUM, _ID_DEVICE = @_ID_DEVICE WHERE (ID = @Original_ID)")
            _adapter.UpdateCommand.Parameters.Add("@_GOSNUM", SqlDbType.NVarChar, 20, "_GOSNUM")
            _adapter.UpdateCommand.Parameters.Add("@_ID_DEVICE", SqlDbType.BigInt, 8, "_ID_DEVICE")
            ' Original makes the WHERE use the ID as it was loaded, so the stored row is still
            ' found even if ID was edited in memory.
            _adapter.UpdateCommand.Parameters.Add("@Original_ID", SqlDbType.BigInt, 8, "ID").SourceVersion = DataRowVersion.Original
            _adapter.DeleteCommand = New SqlCommand("DELETE FROM GOSNUM WHERE (ID = @Original_ID)")
            _adapter.DeleteCommand.Parameters.Add("@Original_ID", SqlDbType.BigInt, 8, "ID").SourceVersion = DataRowVersion.Original
            ' Like the other commands, this starts without a connection, and Connect supplies one
            ' later.
            _adapter.SelectCommand = New SqlCommand("SELECT ID, _GOSNUM, _ID_DEVICE FROM GOSNUM")
        End Sub

        Public ReadOnly Property Adapter As SqlDataAdapter
            Get
                Return _adapter
            End Get
        End Property

        Public Property Connection As SqlConnection
            Get
                Return _connection
            End Get
            Set(ByVal value As SqlConnection)
                _connection = value
            End Set
        End Property

        ''' <summary>
        ''' Commands without a connection of their own use Connection.
        ''' </summary>
        Private Sub Connect()
            ' This runs before each Fill and Update, so a command replaced after construction
            ' still gets the current connection. A command that already has a connection keeps it,
            ' so a later change of Connection does not reach it.
            For Each cmd As SqlCommand In {_adapter.SelectCommand, _adapter.InsertCommand, _adapter.UpdateCommand, _adapter.DeleteCommand}
                If cmd.Connection Is Nothing Then cmd.Connection = _connection
            Next
        End Sub

        Public Function Fill(ByVal dataTable As DataSet1.GOSNUMDataTable) As Integer
            Connect()
            ' With ClearBeforeFill on, repeated fills replace the rows instead of adding them
            ' again. The return value is the number of rows loaded.
            If ClearBeforeFill Then dataTable.Clear()
            Return _adapter.Fill(dataTable)
        End Function

        Public Function Update(ByVal dataTable As DataSet1.GOSNUMDataTable) As Integer
            Connect()
            ' Each row is sent as an INSERT, UPDATE or DELETE according to its RowState, and the
            ' result is the count of rows affected.
            Return _adapter.Update(dataTable)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' The adapter and connection are disposed only when disposing is true.
            If disposing Then
                _adapter.Dispose()
                _connection.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class
End Namespace
