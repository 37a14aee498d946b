' Serves a local SQL Server database that holds a VALUES table of timestamped readings keyed by
' _GOSNUM, and a GOSNUM table. The constructor keeps the database path and connection string and
' builds the two select adapters. FillGosNum and FillValues load the two public DataTables.
' SelectYearFromDB, SelectMonthFromDB and SelectDayFromDB return the distinct years, months and
' days that have readings, so a caller can narrow down to a date range before passing it to
' FillValues or DelValues. DelValues empties VALUES after deleting, so the table must be filled
' again to show what is left.
Imports System.Data.SqlClient
Public Class clSQL
    ''' <summary>
    ''' Holds the readings from the latest FillValues call. Both FillValues and DelValues clear it.
    ''' </summary>
    Public VALUES As DataSet1.VALUESDataTable
    ''' <summary>
    ''' Reused by every FillValues call. Its select command keeps one connection and three
    ''' parameters, and each call overwrites the parameter values.
    ''' </summary>
    Private ta_values As SqlDataAdapter

    Public GOSNUM As DataSet1.GOSNUMDataTable
    ''' <summary>
    ''' The select command of this adapter is replaced in the constructor, so only ID, _GOSNUM and
    ''' _ID_DEVICE are selected.
    ''' </summary>
    Public ta_gosnum As DataSet1TableAdapters.GOSNUMTableAdapter
    Private _bazapath As String
    ''' <summary>
    ''' A format string with {0} as the file slot, filled with _bazapath whenever a connection is
    ''' made.
    ''' </summary>
    Private _connection As String
    ''' <summary>
    ''' BazaPath becomes AttachDbFilename ({0}) in every connection string made from
    ''' ConnectionString, and each query method opens and closes its own connection.
    ''' </summary>
    Public Sub New(ByVal BazaPath As String, Optional ByVal ConnectionString As String = "Data Source=.\SQLEXPRESS;AttachDbFilename={0};Integrated Security=True;User Instance=True")
        _bazapath = BazaPath
        _connection = ConnectionString
        ta_values = New SqlDataAdapter
        ' Both date bounds are strict, so readings stamped exactly at begin or end are left out.
        ' Rows come back oldest first.
        ta_values.SelectCommand = New SqlCommand("SELECT ID, _GOSNUM, _DATE, _TEMP, _LEVEL, _DIST, _STATUS FROM [VALUES] WHERE (_GOSNUM=@_GOSNUM AND (_DATE>@_DATE1 AND _DATE<@_DATE2)) ORDER BY _DATE ASC;", New SqlConnection(String.Format(_connection, BazaPath)))
        ta_values.SelectCommand.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        ta_values.SelectCommand.Parameters.Add("@_DATE1", SqlDbType.DateTime)
        ta_values.SelectCommand.Parameters.Add("@_DATE2", SqlDbType.DateTime)

        ta_gosnum = New DataSet1TableAdapters.GOSNUMTableAdapter
        ta_gosnum.Connection = New SqlConnection(String.Format(_connection, BazaPath))
        ' The select command gets a connection of its own, built from the same string as the
        ' adapter's Connection.
        ta_gosnum.Adapter.SelectCommand = New SqlCommand("SELECT ID, _GOSNUM, _ID_DEVICE FROM [GOSNUM]", New SqlConnection(String.Format(_connection, BazaPath)))

        VALUES = New DataSet1.VALUESDataTable
        'Создание таблиц данных
        GOSNUM = New DataSet1.GOSNUMDataTable
    End Sub
    Public Sub FillGosNum()
        ' Unlike FillValues, this neither clears the table first nor catches errors, so a failure
        ' reaches the caller.
        ta_gosnum.Fill(GOSNUM)
    End Sub
#Region "БД-> GRAPH"
    Public Sub FillValues(ByVal id As Integer, ByVal begin As Date, ByVal [end] As Date)
        ' The table is cleared first so old readings never mix with the new range. If Fill fails,
        ' the table stays empty and the error is shown, as DelValues shows its own.
        VALUES.Clear()
            ' The id is an Integer sent as BigInt, which widens without loss.
            ta_values.SelectCommand.Parameters("@_GOSNUM").Value = id
            ta_values.SelectCommand.Parameters("@_DATE1").Value = begin
            ta_values.SelectCommand.Parameters("@_DATE2").Value = [end]
            Try
                ta_values.Fill(VALUES)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
    End Sub
    ''' <summary>
    ''' Returns the years with readings for one _GOSNUM in ascending order, or an empty array when
    ''' there are none. For example, readings in 2019 and 2021 give {2019, 2021}.
    ''' </summary>
    Public Function SelectYearFromDB(ByVal id As ULong) As Integer()
        Dim tag As New ArrayList
        Dim sqlconn As SqlConnection = New SqlConnection(String.Format(_connection, _bazapath))
        Dim sqlcmd As SqlCommand = New SqlCommand("SELECT DISTINCT DATEPART(YY,_DATE) FROM [VALUES] WHERE _GOSNUM=@_GOSNUM ORDER BY DATEPART(YY,_DATE) ASC", sqlconn)
        sqlcmd.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        sqlcmd.Parameters("@_GOSNUM").Value = id
        ' There is no Catch, so query errors go to the caller, while Finally still closes and
        ' disposes the connection and command.
        Try
            sqlconn.Open()
            Dim dr As SqlDataReader = sqlcmd.ExecuteReader
            While dr.Read
                tag.Add(dr.GetValue(0))
            End While
            dr.Close()
        Finally
            sqlconn.Close()
            ' ClearAllPools empties every connection pool in the process, so the next Open
            ' anywhere makes a new physical connection.
            SqlConnection.ClearAllPools()
            sqlconn.Dispose()       'Освобождение неуправляемых ресурсов
            sqlconn = Nothing
            sqlcmd.Dispose()        'Освобождение неуправляемых ресурсов
            sqlcmd = Nothing
        End Try
        ' DATEPART returns int, so each boxed value converts to Integer in the typed array.
        Return tag.ToArray(GetType(Integer))
    End Function
    ''' <summary>
    ''' Returns the months (1 to 12) with readings in the given year, in ascending order.
    ''' </summary>
    Public Function SelectMonthFromDB(ByVal id As ULong, ByVal year As Integer) As Integer()
        Dim tag As New ArrayList
        Dim sqlconn As SqlConnection = New SqlConnection(String.Format(_connection, _bazapath))

        ' The bounds are exclusive. For example, year 2020 gives 2019-12-31 23:59:59.997 < _DATE <
        ' 2021-01-01 00:00:00, so midnight of the next year is left out. .997 is the last time a
        ' datetime holds before midnight, so no reading of the year before passes.
        Dim d1 As New Date(year - 1, 12, 31, 23, 59, 59, 997)
        Dim d2 As New Date(year + 1, 1, 1, 0, 0, 0)
        Dim sqlcmd As SqlCommand = New SqlCommand("SELECT DISTINCT MONTH(_DATE) FROM [VALUES] WHERE (_GOSNUM=@_GOSNUM AND (_DATE>@_DATE1 AND _DATE<@_DATE2)) ORDER BY MONTH(_DATE) ASC", sqlconn)
        sqlcmd.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        sqlcmd.Parameters.Add("@_DATE1", SqlDbType.DateTime)
        sqlcmd.Parameters.Add("@_DATE2", SqlDbType.DateTime)
        sqlcmd.Parameters("@_GOSNUM").Value = id
        sqlcmd.Parameters("@_DATE1").Value = d1
        sqlcmd.Parameters("@_DATE2").Value = d2
        Try
            sqlconn.Open()
            Dim dr As SqlDataReader = sqlcmd.ExecuteReader
            While dr.Read
                tag.Add(dr.GetValue(0))
            End While
            dr.Close()
        Finally
            sqlconn.Close()
            SqlConnection.ClearAllPools()
            sqlconn.Dispose()       'Освобождение неуправляемых ресурсов
            sqlconn = Nothing
            sqlcmd.Dispose()        'Освобождение неуправляемых ресурсов
            sqlcmd = Nothing
        End Try
        Return tag.ToArray(GetType(Integer))
    End Function
    ''' <summary>
    ''' Returns the days with readings in the given month, in ascending order. An invalid month
    ''' makes the Date constructor throw before any connection opens.
    ''' </summary>
    Public Function SelectDayFromDB(ByVal id As ULong, ByVal year As Integer, ByVal month As Integer) As Integer()
        Dim tag As New ArrayList
        Dim sqlconn As SqlConnection = New SqlConnection(String.Format(_connection, _bazapath))

        ' Both bounds are exclusive, so the window starts 3 ms (the last datetime step) before the
        ' month. For example, 2021 and 3 give 2021-02-28 23:59:59.997 < _DATE < 2021-04-01
        ' 00:00:00. For December, AddMonths rolls into January of the next year.
        Dim d1 As New Date(year, month, 1, 0, 0, 0)
        Dim ta As New TimeSpan(0, 0, 0, 0, 3)
        d1 = d1.Subtract(ta)
        ' Adding the 3 ms back gives the first of the month before AddMonths. For example, 2021
        ' and 12 give d1 = 2021-11-30 23:59:59.997 and d2 = 2022-01-01 00:00:00.
        Dim d2 As Date = d1.Add(ta).AddMonths(1)
        Dim sqlcmd As SqlCommand = New SqlCommand("SELECT DISTINCT DAY(_DATE) FROM [VALUES] WHERE (_GOSNUM=@_GOSNUM AND (_DATE>@_DATE1 AND _DATE<@_DATE2)) ORDER BY DAY(_DATE) ASC", sqlconn)
        sqlcmd.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        sqlcmd.Parameters.Add("@_DATE1", SqlDbType.DateTime)
        sqlcmd.Parameters.Add("@_DATE2", SqlDbType.DateTime)
        sqlcmd.Parameters("@_GOSNUM").Value = id
        sqlcmd.Parameters("@_DATE1").Value = d1
        sqlcmd.Parameters("@_DATE2").Value = d2
        Try
            sqlconn.Open()
            Dim dr As SqlDataReader = sqlcmd.ExecuteReader
            While dr.Read
                tag.Add(dr.GetValue(0))
            End While
            dr.Close()
        Finally
            sqlconn.Close()
            SqlConnection.ClearAllPools()
            sqlconn.Dispose()       'Освобождение неуправляемых ресурсов
            sqlconn = Nothing
            sqlcmd.Dispose()        'Освобождение неуправляемых ресурсов
            sqlcmd = Nothing
        End Try
        Return tag.ToArray(GetType(Integer))
    End Function
    ''' <summary>
    ''' Deletes the readings of one _GOSNUM strictly between begin and end, with the same bounds as
    ''' FillValues, and returns the number of rows removed.
    ''' </summary>
    Public Function DelValues(ByVal id As Integer, ByVal begin As Date, ByVal [end] As Date) As Integer
        Dim sqlconn As SqlConnection = New SqlConnection(String.Format(_connection, _bazapath))
        Dim sqlcmd As SqlCommand = New SqlCommand("DELETE FROM [VALUES] WHERE (_GOSNUM=@_GOSNUM AND (_DATE>@_DATE1 AND _DATE<@_DATE2))", sqlconn)
        sqlcmd.Parameters.Add("@_GOSNUM", SqlDbType.BigInt)
        sqlcmd.Parameters.Add("@_DATE1", SqlDbType.DateTime)
        sqlcmd.Parameters.Add("@_DATE2", SqlDbType.DateTime)
        sqlcmd.Parameters("@_GOSNUM").Value = id
        sqlcmd.Parameters("@_DATE1").Value = begin
        sqlcmd.Parameters("@_DATE2").Value = [end]
        ' Open is outside the Try, so a failure to open reaches the caller.
        sqlconn.Open()
        ' res stays 0 when the delete fails, so the caller sees no rows removed after the message.
        Dim res As Integer
        Try
            res = sqlcmd.ExecuteNonQuery
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        sqlconn.Close()
        SqlConnection.ClearAllPools()
        sqlconn.Dispose()       'Освобождение неуправляемых ресурсов
        sqlconn = Nothing
        sqlcmd.Dispose()        'Освобождение неуправляемых ресурсов
        sqlcmd = Nothing
        ' The table is cleared even when nothing was deleted, so the caller must call FillValues
        ' again to show the remaining rows.
        VALUES.Clear()
        Return res
    End Function
#End Region

End Class
