Imports Microsoft.Data.SqlClient
Imports System.Data.SQLite

Namespace ProcessViewDataLogging
    ''' <summary>
    ''' Every public method opens its own short-lived connections from the two stored strings, so an
    ''' instance holds no open handles between calls. CreateSqlServerTables has to run before either
    ''' export, because the export methods insert into Series, DataPoints and [Statistics] without
    ''' checking that those tables exist. ExportAll and ExportIncremental both write Series first,
    ''' then DataPoints, then Statistics, because the server-side foreign keys require each SeriesId
    ''' to exist in Series before rows that reference it are inserted.
    ''' </summary>
    Public Class SqlServerExporter
        ''' <summary>
        ''' Each method opens a new SqlConnection from this value; nothing changes it after
        ''' construction.
        ''' </summary>
        Private sqlServerConnectionString As String
        ''' <summary>
        ''' Interpolated into a "Data Source=...;Version=3;" connection string each time a SQLite
        ''' connection is opened.
        ''' </summary>
        Private sqliteDbPath As String

        ''' <summary>
        ''' Only stores both values. An invalid path or connection string is first noticed when a
        ''' later method opens a connection and the open throws.
        ''' </summary>
        Public Sub New(sqliteDatabase As String, sqlServerConnection As String)
            Me.sqliteDbPath = sqliteDatabase
            Me.sqlServerConnectionString = sqlServerConnection
        End Sub

        ''' <summary>
        ''' Creates all tables in SQL Server if they don't exist
        ''' </summary>
        Public Sub CreateSqlServerTables()
            ' The Catch only rethrows, so any SqlException reaches the caller with its original
            ' stack trace, and tables created by earlier commands in this method stay in place.
            Try
                Using sqlConn As New SqlConnection(sqlServerConnectionString)
                    ' One connection serves all three DDL commands. They run in this order so that
                    ' Series exists before the two tables whose foreign keys reference it.
                    sqlConn.Open()

                    ' Create Series table
                    Using cmd As New SqlCommand("IF NOT EXISTS (SELECT * FROM sys.tables WHERE name = 'Series') " &
                                             "BEGIN " &
                                             "    CREATE TABLE Series ( " &
                                             "        SeriesId INT PRIMARY KEY IDENTITY(1,1), " &
                                             "        SeriesName NVARCHAR(100) UNIQUE NOT NULL, " &
                                             "        DisplayName NVARCHAR(200), " &
                                             "        Units NVARCHAR(50), " &
                                             "        Description NVARCHAR(500), " &
                                             "        DataType NVARCHAR(50) DEFAULT 'Analog', " &
                                             "        MinRange FLOAT, " &
                                             "        MaxRange FLOAT, " &
                                             "        Color INT, " &
                                             "        CreatedDate DATETIME2 DEFAULT GETDATE(), " &
                                             "        IsActive BIT DEFAULT 1 " &
                                             "    ) " &
                                             "END", sqlConn)
                        ' The existence test uses the table name alone, so an existing Series
                        ' table is kept whatever its columns are.
                        cmd.ExecuteNonQuery()
                    End Using

                    ' Create DataPoints table with indexes
                    Using cmd As New SqlCommand("IF NOT EXISTS (SELECT * FROM sys.tables WHERE name = 'DataPoints') " &
                                             "BEGIN " &
                                             "    CREATE TABLE DataPoints ( " &
                                             "        Id BIGINT PRIMARY KEY IDENTITY(1,1), " &
                                             "        Timestamp DATETIME2 NOT NULL, " &
                                             "        SeriesId INT NOT NULL, " &
                                             "        Value FLOAT NOT NULL, " &
                                             "        SessionId NVARCHAR(200), " &
                                             "        FOREIGN KEY (SeriesId) REFERENCES Series(SeriesId) " &
                                             "    ); " &
                                             "    CREATE NONCLUSTERED INDEX IX_DataPoints_SeriesId ON DataPoints(SeriesId); " &
                                             "    CREATE NONCLUSTERED INDEX IX_DataPoints_Timestamp ON DataPoints(Timestamp); " &
                                             "    CREATE NONCLUSTERED INDEX IX_DataPoints_SessionId ON DataPoints(SessionId); " &
                                             "    CREATE NONCLUSTERED INDEX IX_DataPoints_SeriesId_Timestamp ON DataPoints(SeriesId, Timestamp); " &
                                             "END", sqlConn)
                        ' The four indexes sit inside the same BEGIN...END block, so they are
                        ' created only together with the table. If DataPoints already exists, no
                        ' index is added or checked.
                        cmd.ExecuteNonQuery()
                    End Using

                    ' Create Statistics table
                    Using cmd As New SqlCommand("IF NOT EXISTS (SELECT * FROM sys.tables WHERE name = 'Statistics') " &
                                             "BEGIN " &
                                             "    CREATE TABLE [Statistics] ( " &
                                             "        StatId INT PRIMARY KEY IDENTITY(1,1), " &
                                             "        SeriesId INT NOT NULL, " &
                                             "        SessionId NVARCHAR(200) NOT NULL, " &
                                             "        StartTime DATETIME2, " &
                                             "        EndTime DATETIME2, " &
                                             "        RecordCount INT, " &
                                             "        MinValue FLOAT, " &
                                             "        MaxValue FLOAT, " &
                                             "        AvgValue FLOAT, " &
                                             "        StdDev FLOAT, " &
                                             "        Sum FLOAT, " &
                                             "        Median FLOAT, " &
                                             "        CalculatedDate DATETIME2 DEFAULT GETDATE(), " &
                                             "        FOREIGN KEY (SeriesId) REFERENCES Series(SeriesId), " &
                                             "        UNIQUE (SeriesId, SessionId) " &
                                             "    ); " &
                                             "    CREATE NONCLUSTERED INDEX IX_Statistics_SessionId ON [Statistics](SessionId); " &
                                             "END", sqlConn)
                        ' The table name is bracketed because STATISTICS is a reserved word in
                        ' T-SQL. The UNIQUE (SeriesId, SessionId) constraint allows only one row
                        ' per series and session.
                        cmd.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Full migration - clears existing data and exports everything
        ''' </summary>
        Public Sub ExportAll(Optional ByVal progressCallback As Action(Of Integer, String) = Nothing)
            ' The progress values reported here are fixed milestones: 0, 10, 30, 90 and 100.
            ' ExportDataPoints fills the 30 to 90 band between them.
            Try
                If progressCallback IsNot Nothing Then progressCallback.Invoke(0, "Clearing existing data...")
                ' The clear must come first because ExportSeries inserts explicit SeriesId values,
                ' which would collide with the primary key and the unique SeriesName of rows left
                ' from an earlier run.
                ClearSqlServerData()

                If progressCallback IsNot Nothing Then progressCallback.Invoke(10, "Exporting Series metadata...")
                ' Series goes before DataPoints and Statistics because both reference
                ' Series(SeriesId) through foreign keys.
                ExportSeries()

                If progressCallback IsNot Nothing Then progressCallback.Invoke(30, "Exporting DataPoints...")
                ' Each batch is committed on its own. If this step throws, the server keeps the
                ' Series rows and every DataPoints batch committed before the failure.
                ExportDataPoints(progressCallback)

                If progressCallback IsNot Nothing Then progressCallback.Invoke(90, "Exporting Statistics...")
                ' Statistics runs last and replaces the whole server table, so it reflects the
                ' SQLite file as of this call.
                ExportStatistics()

                If progressCallback IsNot Nothing Then progressCallback.Invoke(100, "Export complete!")
            Catch ex As Exception
                ' Rethrows unchanged; no partly exported data is removed.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Incremental export - only exports data since last export
        ''' </summary>
        Public Sub ExportIncremental(lastExportTime As DateTime, Optional ByVal progressCallback As Action(Of Integer, String) = Nothing)
            ' Unlike ExportAll, nothing is deleted first, so the server keeps all previously
            ' exported rows and new ones are appended.
            Try
                If progressCallback IsNot Nothing Then progressCallback.Invoke(0, "Starting incremental export...")

                ' Sync Series (insert any new series)
                If progressCallback IsNot Nothing Then progressCallback.Invoke(10, "Syncing Series metadata...")
                ' Only series IDs absent on the server are inserted, so a DataPoint for a series
                ' added since the last export still finds its foreign-key target.
                SyncSeries()

                ' Export only new DataPoints
                If progressCallback IsNot Nothing Then progressCallback.Invoke(30, "Exporting new DataPoints...")
                ' Only rows with Timestamp strictly greater than lastExportTime are selected, so a
                ' row stamped exactly at that moment is skipped. If the time passed is earlier
                ' than the last export, rows already on the server are sent again and receive new
                ' Ids.
                ExportDataPointsIncremental(lastExportTime, progressCallback)

                ' Update Statistics
                If progressCallback IsNot Nothing Then progressCallback.Invoke(90, "Updating Statistics...")
                ' Statistics is always fully replaced, even when no new DataPoints were found.
                ExportStatistics()

                If progressCallback IsNot Nothing Then progressCallback.Invoke(100, "Incremental export complete!")
            Catch ex As Exception
                ' Rethrows unchanged; series synced before the failure stay on the server.
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Clears all data from SQL Server tables
        ''' </summary>
        Private Sub ClearSqlServerData()
            ' Called only from ExportAll, before any insert.
            Using sqlConn As New SqlConnection(sqlServerConnectionString)
                sqlConn.Open()
                ' Child tables are deleted before Series because [Statistics] and DataPoints
                ' reference Series(SeriesId); the reverse order would fail on the foreign keys
                ' while child rows exist. DELETE does not reset identity seeds, so DataPoints and
                ' Statistics Ids continue from their previous highest values.
                Using cmd As New SqlCommand("DELETE FROM [Statistics]; DELETE FROM DataPoints; DELETE FROM Series;", sqlConn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Exports all Series records
        ''' </summary>
        Private Sub ExportSeries()
            ' The SQLite reader stays open while the server connection below inserts row by row,
            ' so Series rows are streamed rather than loaded into memory first.
            Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                sqliteConn.Open()

                Using sqliteCmd As New SQLiteCommand("SELECT * FROM Series", sqliteConn)
                    Using reader As SQLiteDataReader = sqliteCmd.ExecuteReader()
                        Using sqlConn As New SqlConnection(sqlServerConnectionString)
                            sqlConn.Open()

                            While reader.Read()
                                ' IDENTITY_INSERT is switched on around each insert so the server
                                ' keeps the SQLite SeriesId. DataPoints and Statistics copy
                                ' SeriesId verbatim, so the ids must match on both sides.
                                ' Switching it off after every row matters because SQL Server
                                ' allows it on only one table per session at a time.
                                Using cmd As New SqlCommand("SET IDENTITY_INSERT Series ON; " &
                                                           "INSERT INTO Series (SeriesId, SeriesName, DisplayName, Units, " &
                                                           "Description, DataType, MinRange, MaxRange, Color, IsActive) " &
                                                           "VALUES (@id, @name, @display, @units, @desc, @type, @min, @max, @color, @active); " &
                                                           "SET IDENTITY_INSERT Series OFF;", sqlConn)
                                    ' SeriesName is NOT NULL and UNIQUE on the server, so a null
                                    ' or repeated name in SQLite makes this insert throw and ends
                                    ' the export.
                                    cmd.Parameters.AddWithValue("@id", reader("SeriesId"))
                                    cmd.Parameters.AddWithValue("@name", reader("SeriesName"))
                                    ' Nullable columns are sent as DBNull.Value when they are null
                                    ' in SQLite.
                                    cmd.Parameters.AddWithValue("@display", If(reader.IsDBNull(reader.GetOrdinal("DisplayName")), DBNull.Value, reader("DisplayName")))
                                    cmd.Parameters.AddWithValue("@units", If(reader.IsDBNull(reader.GetOrdinal("Units")), DBNull.Value, reader("Units")))
                                    cmd.Parameters.AddWithValue("@desc", If(reader.IsDBNull(reader.GetOrdinal("Description")), DBNull.Value, reader("Description")))
                                    ' A null DataType becomes "Analog", the same value the server
                                    ' column default supplies. An explicit NULL parameter would
                                    ' bypass that default.
                                    cmd.Parameters.AddWithValue("@type", If(reader.IsDBNull(reader.GetOrdinal("DataType")), "Analog", reader("DataType")))
                                    cmd.Parameters.AddWithValue("@min", If(reader.IsDBNull(reader.GetOrdinal("MinRange")), DBNull.Value, reader("MinRange")))
                                    cmd.Parameters.AddWithValue("@max", If(reader.IsDBNull(reader.GetOrdinal("MaxRange")), DBNull.Value, reader("MaxRange")))
                                    cmd.Parameters.AddWithValue("@color", If(reader.IsDBNull(reader.GetOrdinal("Color")), DBNull.Value, reader("Color")))
                                    cmd.Parameters.AddWithValue("@active", reader("IsActive"))
                                    ' Each row is its own autocommitted statement with no
                                    ' surrounding transaction, so rows inserted before a failure
                                    ' remain.
                                    cmd.ExecuteNonQuery()
                                End Using
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Syncs Series table (inserts any new series that don't exist)
        ''' </summary>
        Private Sub SyncSeries()
            ' Both connections stay open for the whole method. The server connection is used first
            ' to read existing ids and then for the inserts.
            Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                sqliteConn.Open()

                Using sqlConn As New SqlConnection(sqlServerConnectionString)
                    sqlConn.Open()

                    ' Get existing series IDs from SQL Server
                    Dim existingSeries As New HashSet(Of Integer)
                    ' The ids go into a HashSet so each SQLite row needs only an in-memory
                    ' membership test instead of a server query.
                    Using cmd As New SqlCommand("SELECT SeriesId FROM Series", sqlConn)
                        Using reader As SqlDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                ' GetInt32 matches the INT type of SeriesId on the server.
                                existingSeries.Add(reader.GetInt32(0))
                            End While
                        End Using
                    End Using

                    ' Get all series from SQLite and insert missing ones
                    Using sqliteCmd As New SQLiteCommand("SELECT * FROM Series", sqliteConn)
                        Using reader As SQLiteDataReader = sqliteCmd.ExecuteReader()
                            While reader.Read()
                                ' Converts whatever integer type the SQLite reader returns into an
                                ' Integer that can be compared with the set. A value outside the
                                ' Int32 range throws an OverflowException.
                                Dim seriesId As Integer = Convert.ToInt32(reader("SeriesId"))
                                ' Series already on the server are skipped entirely. Changes to
                                ' their names, units or ranges in SQLite are not copied here; only
                                ' ExportAll rewrites them.
                                If Not existingSeries.Contains(seriesId) Then
                                    ' Same insert as in ExportSeries, with IDENTITY_INSERT so the
                                    ' server row keeps the SQLite SeriesId.
                                    Using cmd As New SqlCommand("SET IDENTITY_INSERT Series ON; " &
                                                               "INSERT INTO Series (SeriesId, SeriesName, DisplayName, Units, " &
                                                               "Description, DataType, MinRange, MaxRange, Color, IsActive) " &
                                                               "VALUES (@id, @name, @display, @units, @desc, @type, @min, @max, @color, @active); " &
                                                               "SET IDENTITY_INSERT Series OFF;", sqlConn)
                                        ' The converted seriesId is sent instead of the raw reader
                                        ' value, so the inserted id is the one tested against
                                        ' existingSeries.
                                        cmd.Parameters.AddWithValue("@id", seriesId)
                                        cmd.Parameters.AddWithValue("@name", reader("SeriesName"))
                                        cmd.Parameters.AddWithValue("@display", If(reader.IsDBNull(reader.GetOrdinal("DisplayName")), DBNull.Value, reader("DisplayName")))
                                        cmd.Parameters.AddWithValue("@units", If(reader.IsDBNull(reader.GetOrdinal("Units")), DBNull.Value, reader("Units")))
                                        cmd.Parameters.AddWithValue("@desc", If(reader.IsDBNull(reader.GetOrdinal("Description")), DBNull.Value, reader("Description")))
                                        ' As in ExportSeries, a null DataType is replaced with
                                        ' "Analog" to match the server default.
                                        cmd.Parameters.AddWithValue("@type", If(reader.IsDBNull(reader.GetOrdinal("DataType")), "Analog", reader("DataType")))
                                        cmd.Parameters.AddWithValue("@min", If(reader.IsDBNull(reader.GetOrdinal("MinRange")), DBNull.Value, reader("MinRange")))
                                        cmd.Parameters.AddWithValue("@max", If(reader.IsDBNull(reader.GetOrdinal("MaxRange")), DBNull.Value, reader("MaxRange")))
                                        cmd.Parameters.AddWithValue("@color", If(reader.IsDBNull(reader.GetOrdinal("Color")), DBNull.Value, reader("Color")))
                                        cmd.Parameters.AddWithValue("@active", reader("IsActive"))
                                        cmd.ExecuteNonQuery()
                                    End Using
                                End If
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Exports all DataPoints in batches
        ''' </summary>
        Private Sub ExportDataPoints(Optional ByVal progressCallback As Action(Of Integer, String) = Nothing)
            ' Counts rows actually read and inserted; this drives the progress percentage. It can
            ' differ from totalCount if the SQLite table changes during the export.
            Dim totalExported As Long = 0
            ' Also the number of rows per server transaction, so one failure discards at most this
            ' many rows.
            Const batchSize As Integer = 10000

            Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                sqliteConn.Open()

                ' Get total count
                Dim totalCount As Long
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints", sqliteConn)
                    ' The total is taken once, before the loop. It bounds the loop and is the
                    ' denominator of the progress percentage.
                    totalCount = CLng(countCmd.ExecuteScalar())
                End Using

                ' An empty table returns without any callback, so the next report after 30 comes
                ' from ExportAll at 90.
                If totalCount = 0 Then Return

                ' Export in batches
                Dim offset As Long = 0
                ' With 25,000 rows the loop runs at offsets 0, 10,000 and 20,000, reading 10,000,
                ' 10,000 and 5,000 rows, and ends once offset reaches 30,000.
                While offset < totalCount
                    ' Read batch from SQLite
                    Using sqliteCmd As New SQLiteCommand(
                    "SELECT Timestamp, SeriesId, Value, SessionId " &
                    $"FROM DataPoints ORDER BY Id LIMIT {batchSize} OFFSET {offset}", sqliteConn)

                        ' ORDER BY Id gives a fixed row order, so consecutive LIMIT/OFFSET windows
                        ' are disjoint and together cover every row, provided the SQLite table is
                        ' not changed meanwhile. Id itself is not copied; the server assigns new
                        ' identity values.
                        Using reader As SQLiteDataReader = sqliteCmd.ExecuteReader()
                            ' Bulk insert to SQL Server
                            Using sqlConn As New SqlConnection(sqlServerConnectionString)
                                ' Each batch gets a fresh server connection and transaction, and
                                ' the batch's SQLite reader stays open while its rows are
                                ' inserted.
                                sqlConn.Open()

                                Using transaction As SqlTransaction = sqlConn.BeginTransaction()
                                    Try
                                        While reader.Read()
                                            ' Rows are inserted one statement at a time inside the
                                            ' batch transaction, so the whole batch appears or
                                            ' vanishes together.
                                            Using cmd As New SqlCommand("INSERT INTO DataPoints (Timestamp, SeriesId, Value, SessionId) " &
                                                                       "VALUES (@timestamp, @seriesId, @value, @session)", sqlConn, transaction)
                                                cmd.Parameters.AddWithValue("@timestamp", reader("Timestamp"))
                                                cmd.Parameters.AddWithValue("@seriesId", reader("SeriesId"))
                                                cmd.Parameters.AddWithValue("@value", reader("Value"))
                                                ' Only SessionId is treated as nullable. Timestamp,
                                                ' SeriesId and Value are NOT NULL on the server, so
                                                ' a null there makes the insert throw and rolls back
                                                ' the batch.
                                                cmd.Parameters.AddWithValue("@session", If(reader.IsDBNull(reader.GetOrdinal("SessionId")), DBNull.Value, reader("SessionId")))
                                                cmd.ExecuteNonQuery()
                                                totalExported += 1
                                            End Using
                                        End While
                                        ' Commits only after every row of the batch succeeded. A
                                        ' later failure does not undo batches committed earlier.
                                        transaction.Commit()
                                    Catch ex As Exception
                                        ' Rolls back only the current batch, then rethrows so the
                                        ' caller of ExportAll sees the original exception.
                                        transaction.Rollback()
                                        Throw
                                    End Try
                                End Using
                            End Using
                        End Using
                    End Using

                    ' Advances by the full batch size even when fewer rows were read; this is what
                    ' ends the loop after a short last batch.
                    offset += batchSize

                    ' Report progress
                    Dim percentComplete As Integer = CInt((totalExported / totalCount) * 100)
                    ' With totalCount 25,000, after the first batch totalExported is 10,000, so
                    ' percentComplete is 40 and the overall value is 30 + CInt(24) = 54. After the
                    ' second batch the values are 80 and 78, and after the last they are 100 and
                    ' 90.
                    Dim overallProgress As Integer = 30 + CInt(percentComplete * 0.6) ' 30-90% range
                    ' The message shows the running and total counts with thousands separators,
                    ' for example "10,000 / 25,000".
                    If progressCallback IsNot Nothing Then progressCallback.Invoke(overallProgress, $"Exporting DataPoints... {totalExported:N0} / {totalCount:N0}")
                End While
            End Using
        End Sub

        ''' <summary>
        ''' Exports only DataPoints newer than the specified date (for incremental export)
        ''' </summary>
        Private Sub ExportDataPointsIncremental(sinceDate As DateTime, Optional ByVal progressCallback As Action(Of Integer, String) = Nothing)
            ' Uses the same batching scheme as ExportDataPoints, limited to rows newer than
            ' sinceDate.
            Dim totalExported As Long = 0
            Const batchSize As Integer = 10000

            Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                sqliteConn.Open()

                ' Get count of new records
                Dim totalCount As Long
                ' The count and every batch use the same WHERE clause, so the total and the paged
                ' rows describe the same set.
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints WHERE Timestamp > @since", sqliteConn)
                    countCmd.Parameters.AddWithValue("@since", sinceDate)
                    totalCount = CLng(countCmd.ExecuteScalar())
                End Using

                ' With nothing new, progress jumps straight to 90 and the method returns without
                ' opening a server connection.
                If totalCount = 0 Then
                    If progressCallback IsNot Nothing Then progressCallback.Invoke(90, "No new data to export")
                    Return
                End If

                ' Export in batches
                Dim offset As Long = 0
                ' Loop and offsets behave as in ExportDataPoints; with 12,000 new rows it runs
                ' twice, at offsets 0 and 10,000.
                While offset < totalCount
                    Using sqliteCmd As New SQLiteCommand(
                    "SELECT Timestamp, SeriesId, Value, SessionId " &
                    $"FROM DataPoints WHERE Timestamp > @since ORDER BY Id LIMIT {batchSize} OFFSET {offset}", sqliteConn)

                        ' Each iteration builds a new command, so the parameter has to be bound
                        ' again every time.
                        sqliteCmd.Parameters.AddWithValue("@since", sinceDate)

                        Using reader As SQLiteDataReader = sqliteCmd.ExecuteReader()
                            Using sqlConn As New SqlConnection(sqlServerConnectionString)
                                sqlConn.Open()

                                ' One transaction per batch, so a failure keeps earlier batches
                                ' and discards only the current one.
                                Using transaction As SqlTransaction = sqlConn.BeginTransaction()
                                    Try
                                        While reader.Read()
                                            Using cmd As New SqlCommand("INSERT INTO DataPoints (Timestamp, SeriesId, Value, SessionId) " &
                                                                       "VALUES (@timestamp, @seriesId, @value, @session)", sqlConn, transaction)
                                                cmd.Parameters.AddWithValue("@timestamp", reader("Timestamp"))
                                                cmd.Parameters.AddWithValue("@seriesId", reader("SeriesId"))
                                                cmd.Parameters.AddWithValue("@value", reader("Value"))
                                                ' As in the full export, only SessionId may be null;
                                                ' a null in any other column makes the insert throw.
                                                cmd.Parameters.AddWithValue("@session", If(reader.IsDBNull(reader.GetOrdinal("SessionId")), DBNull.Value, reader("SessionId")))
                                                cmd.ExecuteNonQuery()
                                                totalExported += 1
                                            End Using
                                        End While
                                        ' Reached only when every row of the batch inserted
                                        ' without error.
                                        transaction.Commit()
                                    Catch ex As Exception
                                        ' Undoes the current batch only, then rethrows to
                                        ' ExportIncremental, which rethrows again.
                                        transaction.Rollback()
                                        Throw
                                    End Try
                                End Using
                            End Using
                        End Using
                    End Using

                    ' Advances by the full batch size even after a short last batch, which ends
                    ' the loop.
                    offset += batchSize

                    Dim percentComplete As Integer = CInt((totalExported / totalCount) * 100)
                    ' Same 30 to 90 mapping. For 12,000 rows, the first batch gives CInt(83.33) =
                    ' 83, then 30 + CInt(49.8) = 80; the second batch gives 100, then 90.
                    Dim overallProgress As Integer = 30 + CInt(percentComplete * 0.6)
                    If progressCallback IsNot Nothing Then progressCallback.Invoke(overallProgress, $"Exporting new DataPoints... {totalExported:N0} / {totalCount:N0}")
                End While
            End Using
        End Sub

        ''' <summary>
        ''' Exports Statistics table (recalculated for consistency)
        ''' </summary>
        Private Sub ExportStatistics()
            ' First clear existing statistics
            Using sqlConn As New SqlConnection(sqlServerConnectionString)
                ' The delete runs and commits on its own connection before the copy starts. If the
                ' copy then fails, the server holds only the statistics rows inserted before the
                ' failure.
                sqlConn.Open()
                ' Clearing first prevents clashes with the UNIQUE (SeriesId, SessionId) constraint
                ' when the same series and session rows are inserted again.
                Using cmd As New SqlCommand("DELETE FROM [Statistics]", sqlConn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' Copy all statistics from SQLite
            Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                sqliteConn.Open()

                ' Every SQLite statistics row is copied as stored; no values are computed here.
                Using sqliteCmd As New SQLiteCommand("SELECT * FROM Statistics", sqliteConn)
                    Using reader As SQLiteDataReader = sqliteCmd.ExecuteReader()
                        Using sqlConn As New SqlConnection(sqlServerConnectionString)
                            sqlConn.Open()

                            ' Rows are inserted one by one, each autocommitted, with no enclosing
                            ' transaction.
                            While reader.Read()
                                ' StatId and CalculatedDate are not supplied, so the server
                                ' assigns a new identity value and the current time to each row.
                                Using cmd As New SqlCommand("INSERT INTO [Statistics] (SeriesId, SessionId, StartTime, EndTime, " &
                                                           "RecordCount, MinValue, MaxValue, AvgValue, StdDev, Sum, Median) " &
                                                           "VALUES (@seriesId, @sessionId, @start, @end, @count, @min, @max, " &
                                                           "@avg, @stddev, @sum, @median)", sqlConn)
                                    ' Each SeriesId must already exist in the server Series table.
                                    ' That is why both exports call this method only after their
                                    ' series step.
                                    cmd.Parameters.AddWithValue("@seriesId", reader("SeriesId"))
                                    cmd.Parameters.AddWithValue("@sessionId", reader("SessionId"))
                                    cmd.Parameters.AddWithValue("@start", If(reader.IsDBNull(reader.GetOrdinal("StartTime")), DBNull.Value, reader("StartTime")))
                                    cmd.Parameters.AddWithValue("@end", If(reader.IsDBNull(reader.GetOrdinal("EndTime")), DBNull.Value, reader("EndTime")))
                                    cmd.Parameters.AddWithValue("@count", If(reader.IsDBNull(reader.GetOrdinal("RecordCount")), DBNull.Value, reader("RecordCount")))
                                    cmd.Parameters.AddWithValue("@min", If(reader.IsDBNull(reader.GetOrdinal("MinValue")), DBNull.Value, reader("MinValue")))
                                    cmd.Parameters.AddWithValue("@max", If(reader.IsDBNull(reader.GetOrdinal("MaxValue")), DBNull.Value, reader("MaxValue")))
                                    cmd.Parameters.AddWithValue("@avg", If(reader.IsDBNull(reader.GetOrdinal("AvgValue")), DBNull.Value, reader("AvgValue")))
                                    cmd.Parameters.AddWithValue("@stddev", If(reader.IsDBNull(reader.GetOrdinal("StdDev")), DBNull.Value, reader("StdDev")))
                                    cmd.Parameters.AddWithValue("@sum", If(reader.IsDBNull(reader.GetOrdinal("Sum")), DBNull.Value, reader("Sum")))
                                    cmd.Parameters.AddWithValue("@median", If(reader.IsDBNull(reader.GetOrdinal("Median")), DBNull.Value, reader("Median")))
                                    ' A duplicate (SeriesId, SessionId) pair in SQLite makes this
                                    ' insert throw and stops the copy partway.
                                    cmd.ExecuteNonQuery()
                                End Using
                            End While
                        End Using
                    End Using
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' Tests the SQL Server connection
        ''' </summary>
        Public Function TestConnection() As Boolean
            ' Any exception, whether from a malformed connection string or an unreachable server,
            ' becomes False instead of propagating.
            Try
                Using sqlConn As New SqlConnection(sqlServerConnectionString)
                    sqlConn.Open()
                    ' Returning from inside Using still disposes the connection, so the test
                    ' leaves nothing open.
                    Return True
                End Using
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Gets row counts for SQL Server tables
        ''' </summary>
        Public Function GetSqlServerRowCounts() As Dictionary(Of String, Integer)
            ' The keys are "Series", "DataPoints" and "Statistics", the same as in
            ' GetSqliteRowCounts, so the two results can be compared key by key.
            Dim counts As New Dictionary(Of String, Integer)

            Try
                Using sqlConn As New SqlConnection(sqlServerConnectionString)
                    sqlConn.Open()

                    Using cmd As New SqlCommand("SELECT COUNT(*) FROM Series", sqlConn)
                        ' COUNT(*) returns an INT on SQL Server, so CInt only unboxes it.
                        counts("Series") = CInt(cmd.ExecuteScalar())
                    End Using

                    Using cmd As New SqlCommand("SELECT COUNT(*) FROM DataPoints", sqlConn)
                        counts("DataPoints") = CInt(cmd.ExecuteScalar())
                    End Using

                    Using cmd As New SqlCommand("SELECT COUNT(*) FROM [Statistics]", sqlConn)
                        ' The table name is bracketed here for the same reserved-word reason as in
                        ' the DDL.
                        counts("Statistics") = CInt(cmd.ExecuteScalar())
                    End Using
                End Using
            Catch ex As Exception
                ' Return the counts gathered so far on error
            End Try

            ' If a query fails, the dictionary holds only the keys counted before the failure,
            ' possibly none, so callers need ContainsKey before comparing.
            Return counts
        End Function

        ''' <summary>
        ''' Gets row counts for SQLite tables
        ''' </summary>
        Public Function GetSqliteRowCounts() As Dictionary(Of String, Integer)
            ' A new dictionary is built on every call.
            Dim counts As New Dictionary(Of String, Integer)

            Try
                Using sqliteConn As New SQLiteConnection($"Data Source={sqliteDbPath};Version=3;")
                    sqliteConn.Open()

                    Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM Series", sqliteConn)
                        ' The SQLite count arrives as a 64-bit value. A count above Int32.MaxValue
                        ' makes Convert.ToInt32 throw, which leaves that key and the later ones
                        ' out.
                        counts("Series") = Convert.ToInt32(cmd.ExecuteScalar())
                    End Using

                    Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints", sqliteConn)
                        counts("DataPoints") = Convert.ToInt32(cmd.ExecuteScalar())
                    End Using

                    ' Written without brackets here; the SQLite query names the table plainly.
                    Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM Statistics", sqliteConn)
                        counts("Statistics") = Convert.ToInt32(cmd.ExecuteScalar())
                    End Using
                End Using
            Catch ex As Exception
                ' Return the counts gathered so far on error
            End Try

            ' As on the server side, a missing key means its query failed, and a file that cannot
            ' be opened yields an empty dictionary.
            Return counts
        End Function

    End Class
End Namespace
