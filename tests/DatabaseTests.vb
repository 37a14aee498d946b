Imports System.Data.SqlClient
Imports DUTMonitor

Public Class DatabaseTests
    ''' <summary>
    ''' FillGosNum runs before the new row is made; Update must write exactly one row, and the row's
    ''' ID is read only after that write.
    ''' </summary>
    Private Shared Function AddVehicle(ByVal sql As clSQL, ByVal name As String) As Long
        sql.FillGosNum()
        Dim row As DataSet1.GOSNUMRow = sql.GOSNUM.NewGOSNUMRow()
        row._GOSNUM = name
        row._ID_DEVICE = 1001
        sql.GOSNUM.AddGOSNUMRow(row)
        Assert.Equal(1, sql.ta_gosnum.Update(sql.GOSNUM))
        Return row.ID
    End Function

    Private Shared Sub AddReading(ByVal db As SqlServer, ByVal id As Long, ByVal time As Date, ByVal level As Double)
        ' db.ConnectionString is a format string: the database path fills its placeholder, which
        ' is the same pair clSQL is built from.
        Using conn As New SqlConnection(String.Format(db.ConnectionString, db.DatabasePath))
            conn.Open()
            Dim cmd As New SqlCommand("INSERT INTO [VALUES] (_GOSNUM, _DATE, _TEMP, _LEVEL, _DIST, _STATUS, _SPEED, _SLIV, _ZAPRAVKA) VALUES (@_GOSNUM, @_DATE, 20, @_LEVEL, 0, 1, 0, 0, 0)", conn)
            cmd.Parameters.Add("@_GOSNUM", SqlDbType.BigInt).Value = id
            cmd.Parameters.Add("@_DATE", SqlDbType.DateTime).Value = time
            cmd.Parameters.Add("@_LEVEL", SqlDbType.Float).Value = level
            Assert.Equal(1, cmd.ExecuteNonQuery())
        End Using
    End Sub

    <Fact>
    Public Sub AddedVehicleIsListedByFill()
        Using db As New SqlServer()
            Dim sql As New clSQL(db.DatabasePath, db.ConnectionString)
            Dim id As Long = AddVehicle(sql, "А123ВС")
            ' A second clSQL with its own tables shows that the row reached the database, not just
            ' the first object's table.
            Dim again As New clSQL(db.DatabasePath, db.ConnectionString)
            again.FillGosNum()
            Assert.Equal(1, again.GOSNUM.Count)
            Assert.Equal("А123ВС", again.GOSNUM(0)._GOSNUM)
            Assert.Equal(id, again.GOSNUM(0).ID)
        End Using
    End Sub

    <Fact>
    Public Sub ReadingsAreFoundByYearMonthAndDayAndOneDayIsDeleted()
        Using db As New SqlServer()
            Dim sql As New clSQL(db.DatabasePath, db.ConnectionString)
            Dim id As Long = AddVehicle(sql, "В456ОР")
            Dim day1 As New Date(2026, 3, 5)
            AddReading(db, id, day1.AddHours(8), 40.5)
            AddReading(db, id, day1.AddHours(12), 30)
            AddReading(db, id, day1.AddDays(1).AddHours(9), 80)
            ' This reading belongs to another vehicle id and an earlier year, so the year list for
            ' id staying {2026} shows that the queries filter by vehicle.
            AddReading(db, id + 1, day1.AddYears(-1), 10)
            Assert.Equal(New Integer() {2026}, sql.SelectYearFromDB(id))
            Assert.Equal(New Integer() {3}, sql.SelectMonthFromDB(id, 2026))
            Assert.Equal(New Integer() {5, 6}, sql.SelectDayFromDB(id, 2026, 3))
            ' The range runs from one second before midnight of the 5th to midnight of the 6th.
            ' The 08:00 and 12:00 readings fall inside it and the 09:00 reading of the 6th does
            ' not. VALUES(0) being 08:00 shows the rows come back in time order.
            sql.FillValues(id, day1.AddSeconds(-1), day1.AddDays(1))
            Assert.Equal(2, sql.VALUES.Count)
            Assert.Equal(day1.AddHours(8), sql.VALUES(0)._DATE)
            Assert.Equal(40.5, sql.VALUES(0)._LEVEL)
            ' Bounds are exclusive: a reading exactly at the end of the range stays.
            AddReading(db, id, day1.AddDays(1), 55)
            ' Deleting over the same range removes the two readings of the 5th. The midnight and
            ' 09:00 readings of the 6th remain, which the next FillValues counts as 2 and the day
            ' list shows as {6}.
            Assert.Equal(2, sql.DelValues(id, day1.AddSeconds(-1), day1.AddDays(1)))
            sql.FillValues(id, day1, day1.AddDays(2))
            Assert.Equal(2, sql.VALUES.Count)
            Assert.Equal(New Integer() {6}, sql.SelectDayFromDB(id, 2026, 3))
        End Using
    End Sub
End Class
