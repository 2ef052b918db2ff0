Imports System.Data.SQLite
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

Namespace ProcessViewDataLogging
''' <summary>
''' Opens a fresh SQLite connection from the stored connection string for every operation, so no
''' connection outlives a call. Logged points go through GetOrCreateSeriesId into DataPoints and
''' then into in-memory per-series statistics. Those statistics are written to the Statistics table
''' every 100 records per series, and again whenever the session changes or the database path is
''' switched. Most public methods catch their own exceptions and return empty or partial results
''' instead of throwing.
''' </summary>
Public Class DataLogger
    ''' <summary>
    ''' Holds the path given to the constructor or to UpdateDatabasePath; DatabasePath falls back to
    ''' a default file only while this is empty.
    ''' </summary>
    Private dbPath As String
    Private connectionString As String
    ''' <summary>
    ''' When this is empty, points logged without an explicit session ID are stored with that empty
    ''' session and get no in-memory statistics, because UpdateSessionStatistics returns early for
    ''' them.
    ''' </summary>
    Private _currentSessionId As String ' Track current session

    ' Data retention settings
    Public Property RetentionEnabled As Boolean = True
    ''' <summary>
    ''' Number of days subtracted from now to get the deletion cutoff; retention.config may
    ''' overwrite it in the constructor.
    ''' </summary>
    Public Property RetentionDays As Integer = 90
    Public Property ShowRetentionNotifications As Boolean = True

    ' Track when we last checked retention to avoid checking every insert
    Private lastRetentionCheck As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Together with lastRetentionCheck, which starts at MinValue so the first logged point runs a
    ''' check, this limits CheckRetentionPeriod to one database scan per hour; calls within the hour
    ''' return at once.
    ''' </summary>
    Private retentionCheckInterval As TimeSpan = TimeSpan.FromHours(1)

    ' Track statistics per session/series
    Private sessionStats As New Dictionary(Of Integer, SessionStatistics)

    ''' <summary>
    ''' A series' statistics are written when its RecordCount reaches a multiple of this value. With
    ''' 250 points, rows are saved at 100 and 200, and the last 50 reach the database only through
    ''' FinalizeSessionStatistics.
    ''' </summary>
    Private Const STATS_UPDATE_INTERVAL As Integer = 100 ' Update every N records

    ' Cache for series IDs
    Private seriesIdCache As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Assigning a different ID while one is set first saves every pending per-series entry under
    ''' the old ID. The dictionary is then cleared, so the next point of each series opens a fresh
    ''' entry under the new ID.
    ''' </summary>
    Public Property CurrentSessionId As String
        Get
            Return _currentSessionId
        End Get
        Set(value As String)
            If value = _currentSessionId Then Return
            ' If changing sessions, finalize previous session statistics
            If Not String.IsNullOrEmpty(_currentSessionId) AndAlso _currentSessionId <> value Then
                FinalizeSessionStatistics()
            End If
            _currentSessionId = value
            sessionStats.Clear() ' Reset stats for new session
        End Set
    End Property

    Public ReadOnly Property DatabasePath As String
        Get
            ' Uses processview_data.db in the application folder, the same default that
            ' LoadDatabaseConfig returns.
            If String.IsNullOrEmpty(dbPath) Then
                Return Path.Combine(Application.StartupPath, "processview_data.db")
            End If
            Return dbPath
        End Get
    End Property

    ''' <summary>
    ''' The order matters. The connection string must be set before InitializeDatabase opens it, and
    ''' dbPath must be set before LoadRetentionSettings looks for retention.config beside the
    ''' database.
    ''' </summary>
    Public Sub New(databasePath As String)
        dbPath = databasePath
        connectionString = $"Data Source={databasePath};Version=3;"
        InitializeDatabase(databasePath)
        LoadRetentionSettings()
    End Sub

    Private Sub InitializeDatabase(databasePath As String)
        ' Existence is checked before opening because opening a SQLite connection creates a
        ' missing file. The flag chooses between building the full schema and upgrading an
        ' existing one.
        Dim databaseExists As Boolean = File.Exists(databasePath)

        Using conn As New SQLiteConnection(connectionString)
            conn.Open()

            ' SeriesName is UNIQUE, so each name maps to exactly one SeriesId, which
            ' GetOrCreateSeriesId and the series cache rely on.
            If Not databaseExists Then
                ' Create new database with full schema
                ' Create Series lookup table
                Using cmd As New SQLiteCommand("CREATE TABLE Series (SeriesId INTEGER PRIMARY KEY AUTOINCREMENT, SeriesName TEXT UNIQUE NOT NULL, DisplayName TEXT, Units TEXT, Description TEXT, DataType TEXT DEFAULT 'Analog', MinRange REAL, MaxRange REAL, Color INTEGER, CreatedDate DATETIME DEFAULT CURRENT_TIMESTAMP, IsActive BOOLEAN DEFAULT 1)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' Create index on series name
                Using cmd As New SQLiteCommand("CREATE INDEX idx_series_name ON Series(SeriesName)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' Create data points table with foreign key to Series
                Using cmd As New SQLiteCommand("CREATE TABLE DataPoints (Id INTEGER PRIMARY KEY AUTOINCREMENT, Timestamp DATETIME NOT NULL, SeriesId INTEGER NOT NULL, Value REAL NOT NULL, Setpoint REAL, SessionId TEXT, FOREIGN KEY (SeriesId) REFERENCES Series(SeriesId) ON DELETE CASCADE)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' Create indexes for better query performance
                Using cmd As New SQLiteCommand("CREATE INDEX idx_datapoints_series ON DataPoints(SeriesId)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                Using cmd As New SQLiteCommand("CREATE INDEX idx_datapoints_timestamp ON DataPoints(Timestamp)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                Using cmd As New SQLiteCommand("CREATE INDEX idx_datapoints_session ON DataPoints(SessionId)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' This composite index serves GetDataPoints, which filters on one SeriesId and a
                ' Timestamp range and sorts by Timestamp.
                Using cmd As New SQLiteCommand("CREATE INDEX idx_datapoints_series_time ON DataPoints(SeriesId, Timestamp)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' Create statistics table
                Using cmd As New SQLiteCommand("CREATE TABLE Statistics (StatId INTEGER PRIMARY KEY AUTOINCREMENT, SeriesId INTEGER NOT NULL, SessionId TEXT NOT NULL, StartTime DATETIME, EndTime DATETIME, RecordCount INTEGER, PVMin REAL, PVMax REAL, PVAvg REAL, PVStdDev REAL, PVSum REAL, SPAvg REAL, ErrorMin REAL, ErrorMax REAL, ErrorAvg REAL, ErrorStdDev REAL, CalculatedDate DATETIME DEFAULT CURRENT_TIMESTAMP, FOREIGN KEY (SeriesId) REFERENCES Series(SeriesId) ON DELETE CASCADE, UNIQUE(SeriesId, SessionId))", conn)
                    ' UNIQUE(SeriesId, SessionId) keeps one row per series and session.
                    ' SaveStatisticsToDatabase relies on this so its INSERT OR REPLACE overwrites
                    ' earlier snapshots instead of adding rows.
                    cmd.ExecuteNonQuery()
                End Using

                ' Create indexes for statistics
                Using cmd As New SQLiteCommand("CREATE INDEX idx_stats_series ON Statistics(SeriesId)", conn)
                    cmd.ExecuteNonQuery()
                End Using

                Using cmd As New SQLiteCommand("CREATE INDEX idx_stats_session ON Statistics(SessionId)", conn)
                    cmd.ExecuteNonQuery()
                End Using
            Else
                ' Check if we need to upgrade existing database
                UpgradeDatabaseSchema(conn)
            End If
        End Using
    End Sub

    Private Sub UpgradeDatabaseSchema(conn As SQLiteConnection)
        ' Check if new columns exist and add them if they don't
        Try
            ' Check if Setpoint column exists in DataPoints table
            Dim setpointExists As Boolean = False
            Using cmd As New SQLiteCommand("PRAGMA table_info(DataPoints)", conn)
                Using reader As SQLiteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        If reader.GetString(1).ToLower() = "setpoint" Then
                            setpointExists = True
                            Exit While
                        End If
                    End While
                End Using
            End Using

            ' An existing file without Setpoint gets it as a nullable column, so older rows read
            ' back as NULL and the query methods map them to 0.
            If Not setpointExists Then
                Using cmd As New SQLiteCommand("ALTER TABLE DataPoints ADD COLUMN Setpoint REAL", conn)
                    cmd.ExecuteNonQuery()
                End Using
            End If

            ' Check if new statistics columns exist
            Dim statsColumns As New List(Of String)()
            Using cmd As New SQLiteCommand("PRAGMA table_info(Statistics)", conn)
                Using reader As SQLiteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        statsColumns.Add(reader.GetString(1).ToLower())
                    End While
                End Using
            End Using

            ' Check if we have old column names (MinValue/MaxValue) or new names (PVMin/PVMax)
            Dim hasNewColumns As Boolean = statsColumns.Contains("pvmin")
            Dim hasOldColumns As Boolean = statsColumns.Contains("minvalue")

            ' Files with no statistic columns, or with only the MinValue set, get the full PV and
            ' error set, and the MinValue columns stay in place. When PVMin already exists, only
            ' the error columns are checked, with ErrorMin as the marker.
            If Not hasNewColumns AndAlso Not hasOldColumns Then
                ' Database has neither old nor new columns - add all new ones
                AddStatisticsColumns(conn)
            ElseIf hasOldColumns AndAlso Not hasNewColumns Then
                ' Database has old schema - add new columns but keep old ones
                AddStatisticsColumns(conn)
            Else
                ' Check if error columns exist
                If Not statsColumns.Contains("errormin") Then
                    AddErrorColumns(conn)
                End If
            End If

        Catch ex As Exception
            ' Ignore errors and continue - columns might already exist
        End Try
    End Sub

    Private Sub AddStatisticsColumns(conn As SQLiteConnection)
        ' Add columns one at a time with error handling
        Dim newColumns As String() = {
        "PVMin REAL",
        "PVMax REAL",
        "PVAvg REAL",
        "PVStdDev REAL",
        "PVSum REAL",
        "SPAvg REAL",
        "ErrorMin REAL",
        "ErrorMax REAL",
        "ErrorAvg REAL",
        "ErrorStdDev REAL"
    }

        ' Each ALTER runs in its own Try, because SQLite has no ADD COLUMN IF NOT EXISTS. A column
        ' that already exists fails on its own and the remaining columns are still added.
        For Each columnDef As String In newColumns
            Try
                ' Try to extract column name for checking
                Dim colName As String = columnDef.Split(New Char() {" "c}, StringSplitOptions.None)(0).ToLower()

                ' Add the column
                Using cmd As New SQLiteCommand($"ALTER TABLE Statistics ADD COLUMN {columnDef}", conn)
                    cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                ' Column might already exist or other issue
            End Try
        Next
    End Sub

    Private Sub AddErrorColumns(conn As SQLiteConnection)
        ' Add only error-related columns if the stat columns already exist
        Dim errorColumns As String() = {
        "SPAvg REAL",
        "ErrorMin REAL",
        "ErrorMax REAL",
        "ErrorAvg REAL",
        "ErrorStdDev REAL"
    }

        ' SPAvg is listed with the error columns because a file that has PVMin but lacks ErrorMin
        ' may lack it too; if it exists, its ALTER simply fails and is skipped.
        For Each columnDef As String In errorColumns
            Try
                Using cmd As New SQLiteCommand($"ALTER TABLE Statistics ADD COLUMN {columnDef}", conn)
                    cmd.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                ' Column might already exist
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Returns the SeriesId for a name, inserting a Series row when none exists, with the name also
    ''' used as display name and IsActive set to 1. Exceptions propagate to the caller.
    ''' </summary>
    Private Function GetOrCreateSeriesId(seriesName As String) As Integer
        ' Check cache first
        If seriesIdCache.ContainsKey(seriesName) Then
            Return seriesIdCache(seriesName)
        End If

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Try to get existing SeriesId
                Using cmd As New SQLiteCommand("SELECT SeriesId FROM Series WHERE SeriesName = @name", conn)
                    cmd.Parameters.AddWithValue("@name", seriesName)
                    Dim result = cmd.ExecuteScalar()

                    If result IsNot Nothing Then
                        Dim seriesId = Convert.ToInt32(result)
                        seriesIdCache(seriesName) = seriesId
                        Return seriesId
                    End If
                End Using

                ' Series doesn't exist, create it
                Using cmd As New SQLiteCommand("INSERT INTO Series (SeriesName, DisplayName, IsActive) VALUES (@name, @display, 1)", conn)
                    cmd.Parameters.AddWithValue("@name", seriesName)
                    cmd.Parameters.AddWithValue("@display", seriesName) ' Default display name
                    cmd.ExecuteNonQuery()
                End Using

                ' Get the newly created ID
                Using cmd As New SQLiteCommand("SELECT last_insert_rowid()", conn)
                    ' last_insert_rowid is scoped to a connection, so it must run on the same
                    ' connection as the INSERT to return this row's ID.
                    Dim newId = Convert.ToInt32(cmd.ExecuteScalar())
                    seriesIdCache(seriesName) = newId
                    Return newId
                End Using
            End Using
        Catch ex As Exception
            ' Rethrown unchanged; the logging methods catch it, so a failed lookup means that
            ' point is not stored.
            Throw
        End Try
    End Function

    Public Sub LogDataPoint(seriesName As String, value As Double, Optional timestamp As DateTime? = Nothing, Optional sessionId As String = "")
        ' Passes a null setpoint, so points from this overload add to PV statistics only and never
        ' to SP or error figures.
        LogDataPoint(seriesName, value, Nothing, timestamp, sessionId)
    End Sub

    ''' <summary>
    ''' Retention is checked before each insert, throttled by the interval. This overload is the
    ''' only caller of CheckRetentionPeriod, so batch logging through LogDataPoints never starts a
    ''' cleanup.
    ''' </summary>
    Public Sub LogDataPoint(seriesName As String, value As Double, setpoint As Double?, Optional timestamp As DateTime? = Nothing, Optional sessionId As String = "")
        ' Check retention before logging
        CheckRetentionPeriod()

        ' The defaults are local time and the current session; an empty string and Nothing both
        ' fall back to _currentSessionId.
        Dim ts As DateTime = If(timestamp, DateTime.Now)
        Dim session As String = If(String.IsNullOrEmpty(sessionId), _currentSessionId, sessionId)

        ' Any failure in the series lookup, the insert or the statistics update is caught here.
        ' Statistics are updated only for points whose insert completed.
        Try
            ' Get or create the series ID
            Dim seriesId As Integer = GetOrCreateSeriesId(seriesName)

            ' Log the data point
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Using cmd As New SQLiteCommand("INSERT INTO DataPoints (Timestamp, SeriesId, Value, Setpoint, SessionId) VALUES (@timestamp, @seriesId, @value, @setpoint, @session)", conn)
                    cmd.Parameters.AddWithValue("@timestamp", ts)
                    cmd.Parameters.AddWithValue("@seriesId", seriesId)
                    cmd.Parameters.AddWithValue("@value", value)
                    ' A missing setpoint is stored as NULL rather than 0, so statistics and
                    ' queries can tell an absent setpoint from a zero one.
                    cmd.Parameters.AddWithValue("@setpoint", If(setpoint.HasValue, setpoint.Value, DBNull.Value))
                    cmd.Parameters.AddWithValue("@session", session)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

            ' Update statistics
            UpdateSessionStatistics(seriesId, value, setpoint, ts, session)

        Catch ex As Exception
            ' Ignore errors so the application doesn't crash
        End Try
    End Sub

    Public Sub LogZoneData(zoneNumber As Integer, processValue As Double, setpointValue As Double, Optional timestamp As DateTime? = Nothing)
        ' Only zones 1 to 4 are logged; other numbers return without effect. The name "Zone N"
        ' matches what GetZoneStatistics looks up, and the point always goes to the current
        ' session.
        If zoneNumber >= 1 AndAlso zoneNumber <= 4 Then
            Dim seriesName As String = $"Zone {zoneNumber}"
            LogDataPoint(seriesName, processValue, setpointValue, timestamp, _currentSessionId)
        End If
    End Sub

    Public Sub LogDataPoint(dataPoint As DataLogPoint)
        ' Unpacks the record into the setpoint overload, so a single DataLogPoint follows the same
        ' retention, insert and statistics path.
        LogDataPoint(dataPoint.SeriesName, dataPoint.Value, dataPoint.Setpoint, dataPoint.Timestamp, dataPoint.SessionId)
    End Sub

    Public Sub LogDataPoints(dataPoints As List(Of DataLogPoint))
        ' Writes the whole list in one transaction, reusing one command whose parameters are
        ' created once and given new values for each row. Any exception rolls back every row of
        ' the batch, and the outer Catch keeps errors from reaching the caller.
        If dataPoints Is Nothing OrElse dataPoints.Count = 0 Then Return

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Series IDs are resolved before the transaction opens, since a new series is
                ' inserted on its own connection.
                For Each dataPoint In dataPoints
                    GetOrCreateSeriesId(dataPoint.SeriesName)
                Next

                ' Use transaction for better performance with multiple inserts
                Using transaction As SQLiteTransaction = conn.BeginTransaction()
                    Try
                        Dim pending As New List(Of Tuple(Of Integer, DataLogPoint, String))()
                        Using cmd As SQLiteCommand = conn.CreateCommand()
                            cmd.CommandText = "INSERT INTO DataPoints (Timestamp, SeriesId, Value, Setpoint, SessionId) VALUES (@timestamp, @seriesId, @value, @setpoint, @session)"

                            ' Create parameters once for reuse
                            Dim tsParam As SQLiteParameter = cmd.Parameters.Add("@timestamp", DbType.DateTime)
                            Dim seriesIdParam As SQLiteParameter = cmd.Parameters.Add("@seriesId", DbType.Int32)
                            Dim valueParam As SQLiteParameter = cmd.Parameters.Add("@value", DbType.Double)
                            Dim setpointParam As SQLiteParameter = cmd.Parameters.Add("@setpoint", DbType.Double)
                            Dim sessionParam As SQLiteParameter = cmd.Parameters.Add("@session", DbType.String)

                            ' Each point is inserted and queued for the in-memory statistics,
                            ' which are updated only after the commit.
                            For Each dataPoint In dataPoints
                                ' Get or create the series ID
                                Dim seriesId As Integer = GetOrCreateSeriesId(dataPoint.SeriesName)

                                ' Use existing session or the one specified in the data point
                                Dim sessionId As String = If(String.IsNullOrEmpty(dataPoint.SessionId), _currentSessionId, dataPoint.SessionId)

                                ' As in the single-point path, a point without a session falls
                                ' back to the current one.
                                tsParam.Value = dataPoint.Timestamp
                                seriesIdParam.Value = seriesId
                                valueParam.Value = dataPoint.Value
                                ' A null setpoint becomes DBNull, matching what the single-point
                                ' path stores.
                                setpointParam.Value = If(dataPoint.Setpoint.HasValue, dataPoint.Setpoint.Value, DBNull.Value)
                                sessionParam.Value = sessionId
                                cmd.ExecuteNonQuery()

                                ' Queue statistics until the batch is stored
                                pending.Add(Tuple.Create(seriesId, dataPoint, sessionId))
                            Next
                        End Using

                        ' Commit runs only after every row has been inserted, so the stored batch
                        ' is all or nothing.
                        transaction.Commit()

                        ' Update statistics
                        For Each p In pending
                            UpdateSessionStatistics(p.Item1, p.Item2.Value, p.Item2.Setpoint, p.Item2.Timestamp, p.Item3)
                        Next
                    Catch
                        transaction.Rollback()
                        ' Don't crash
                    End Try
                End Using
            End Using
        Catch
            ' Ignore errors so the application doesn't crash
        End Try
    End Sub

    ''' <summary>
    ''' Adds one point to the running figures for its series. Every PV, SP and error value is also
    ''' kept in a list, because CalculateStandardDeviation reads all values again each time the
    ''' statistics are saved.
    ''' </summary>
    Private Sub UpdateSessionStatistics(seriesId As Integer, value As Double, setpoint As Double?, timestamp As DateTime, sessionId As String)
        Try
            ' Only keep stats for current session
            If String.IsNullOrEmpty(sessionId) Then Return

            ' Get or create stats entry for this series
            If Not sessionStats.ContainsKey(seriesId) Then
                ' The first point of a series after a clear fixes StartTime and the SessionId
                ' under which the entry is saved.
                sessionStats(seriesId) = New SessionStatistics() With {
                    .SeriesId = seriesId,
                    .SessionId = sessionId,
                    .StartTime = timestamp,
                    .PVValues = New List(Of Double)(),
                    .SPValues = New List(Of Double)(),
                    .ErrorValues = New List(Of Double)()
                }
            End If

            Dim stats = sessionStats(seriesId)
            stats.RecordCount += 1
            stats.EndTime = timestamp
            stats.PVValues.Add(value)

            ' Track SP and Error if available
            If setpoint.HasValue Then
                stats.SPValues.Add(setpoint.Value)
                stats.SPSum += setpoint.Value
                stats.SPCount += 1

                ' Calculate error: PV - SP (positive = overshoot, negative = undershoot)
                Dim errorValue = value - setpoint.Value
                ' Error is PV minus SP. PV 105 with SP 100 gives +5, and PV 97 with SP 100 gives
                ' -3.
                stats.ErrorValues.Add(errorValue)
                stats.ErrorSum += errorValue

                ' Update error min/max
                If stats.SPCount = 1 Then
                    ' ErrorMin and ErrorMax are seeded from the first point that has a setpoint,
                    ' counted by SPCount rather than RecordCount, since earlier points may have
                    ' had none.
                    stats.ErrorMin = errorValue
                    stats.ErrorMax = errorValue
                Else
                    stats.ErrorMin = Math.Min(stats.ErrorMin, errorValue)
                    stats.ErrorMax = Math.Max(stats.ErrorMax, errorValue)
                End If
            End If

            ' Update PV min/max
            If stats.RecordCount = 1 Then
                ' The first point seeds min, max and sum. For the values 10, 14 and 12, the entry
                ' ends with min 10, max 14 and sum 36.
                stats.PVMin = value
                stats.PVMax = value
                stats.PVSum = value
            Else
                stats.PVMin = Math.Min(stats.PVMin, value)
                stats.PVMax = Math.Max(stats.PVMax, value)
                stats.PVSum += value
            End If

            ' Save statistics periodically (every N records)
            If stats.RecordCount Mod STATS_UPDATE_INTERVAL = 0 Then
                ' The snapshot count is per series, so series logged at different rates are saved
                ' at different times.
                SaveStatisticsToDatabase(stats)
            End If
        Catch
            ' Ignore statistics errors - don't let them affect data logging
        End Try
    End Sub

    ''' <summary>
    ''' Derives averages and standard deviations from the running sums and value lists, then writes
    ''' one row per series and session. SP and error columns are NULL when no point had a setpoint.
    ''' INSERT OR REPLACE on the unique key deletes the earlier row and inserts a new one, so the
    ''' latest snapshot wins and StatId and CalculatedDate are renewed on each save.
    ''' </summary>
    Private Sub SaveStatisticsToDatabase(stats As SessionStatistics)
        Try
            ' Calculate averages
            Dim pvAvg As Double = stats.PVSum / stats.RecordCount
            Dim pvStdDev As Double = CalculateStandardDeviation(stats.PVValues, pvAvg)

            ' Calculate SP/Error stats if available
            Dim spAvg As Double? = Nothing
            Dim errorAvg As Double? = Nothing
            Dim errorStdDev As Double? = Nothing

            If stats.SPCount > 0 Then
                spAvg = stats.SPSum / stats.SPCount
                ' The error average divides by SPCount, the number of points with a setpoint, not
                ' by RecordCount.
                errorAvg = stats.ErrorSum / stats.SPCount
                errorStdDev = CalculateStandardDeviation(stats.ErrorValues, errorAvg.Value)
            End If

            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Using cmd As New SQLiteCommand("INSERT OR REPLACE INTO Statistics (SeriesId, SessionId, StartTime, EndTime, RecordCount, PVMin, PVMax, PVAvg, PVStdDev, PVSum, SPAvg, ErrorMin, ErrorMax, ErrorAvg, ErrorStdDev) VALUES (@seriesId, @sessionId, @startTime, @endTime, @count, @pvMin, @pvMax, @pvAvg, @pvStdDev, @pvSum, @spAvg, @errorMin, @errorMax, @errorAvg, @errorStdDev)", conn)
                    cmd.Parameters.AddWithValue("@seriesId", stats.SeriesId)
                    cmd.Parameters.AddWithValue("@sessionId", stats.SessionId)
                    cmd.Parameters.AddWithValue("@startTime", stats.StartTime)
                    cmd.Parameters.AddWithValue("@endTime", stats.EndTime)
                    cmd.Parameters.AddWithValue("@count", stats.RecordCount)
                    cmd.Parameters.AddWithValue("@pvMin", stats.PVMin)
                    cmd.Parameters.AddWithValue("@pvMax", stats.PVMax)
                    cmd.Parameters.AddWithValue("@pvAvg", pvAvg)
                    cmd.Parameters.AddWithValue("@pvStdDev", pvStdDev)
                    cmd.Parameters.AddWithValue("@pvSum", stats.PVSum)
                    cmd.Parameters.AddWithValue("@spAvg", If(spAvg.HasValue, spAvg.Value, DBNull.Value))
                    cmd.Parameters.AddWithValue("@errorMin", If(stats.SPCount > 0, stats.ErrorMin, DBNull.Value))
                    cmd.Parameters.AddWithValue("@errorMax", If(stats.SPCount > 0, stats.ErrorMax, DBNull.Value))
                    cmd.Parameters.AddWithValue("@errorAvg", If(errorAvg.HasValue, errorAvg.Value, DBNull.Value))
                    cmd.Parameters.AddWithValue("@errorStdDev", If(errorStdDev.HasValue, errorStdDev.Value, DBNull.Value))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch
            ' Ignore database errors
        End Try
    End Sub

    Private Function CalculateStandardDeviation(values As List(Of Double), average As Double) As Double
        ' Computes the sample standard deviation, dividing by n minus 1; fewer than two values
        ' return 0. For 2, 4 and 6 with average 4, the squares sum to 8, 8/2 = 4, and the result
        ' is 2.
        If values Is Nothing OrElse values.Count <= 1 Then Return 0.0

        Dim sumOfSquares As Double = 0
        For Each value In values
            sumOfSquares += Math.Pow(value - average, 2)
        Next

        Return Math.Sqrt(sumOfSquares / (values.Count - 1))
    End Function

    Private Sub FinalizeSessionStatistics()
        ' Saves every in-memory entry whatever its count, which writes the points logged since the
        ' last multiple of STATS_UPDATE_INTERVAL. It leaves the dictionary as it is; the callers
        ' that switch sessions clear it.
        Try
            ' Save all pending statistics for current session
            For Each stats In sessionStats.Values
                SaveStatisticsToDatabase(stats)
            Next
        Catch
            ' Ignore errors
        End Try
    End Sub

    Public Function GetDataPoints(seriesName As String, startDate As DateTime, endDate As DateTime) As List(Of DataLogPoint)
        ' Returns one series' points between the two times in time order, with both ends included
        ' by BETWEEN. The lookup goes through GetOrCreateSeriesId, so an unknown name adds a
        ' Series row and yields an empty list. Null setpoints come back as 0 and null sessions as
        ' empty strings, and an error returns whatever was read so far.
        Dim dataPoints As New List(Of DataLogPoint)()

        Try
            ' Get SeriesId first
            Dim seriesId As Integer = GetOrCreateSeriesId(seriesName)

            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Dim query As String = "SELECT dp.Timestamp, dp.Value, dp.Setpoint, dp.SessionId, s.SeriesName FROM DataPoints dp JOIN Series s ON dp.SeriesId = s.SeriesId WHERE dp.SeriesId = @seriesId AND dp.Timestamp BETWEEN @start AND @end ORDER BY dp.Timestamp"

                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@seriesId", seriesId)
                    cmd.Parameters.AddWithValue("@start", startDate)
                    cmd.Parameters.AddWithValue("@end", endDate)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            dataPoints.Add(New DataLogPoint With {
                            .Timestamp = reader.GetDateTime(0),
                            .Value = reader.GetDouble(1),
                            .Setpoint = If(reader.IsDBNull(2), 0, reader.GetDouble(2)),
                            .SessionId = If(reader.IsDBNull(3), "", reader.GetString(3)),
                            .SeriesName = reader.GetString(4)
                        })
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Return empty list on error
        End Try

        Return dataPoints
    End Function

    Public Function GetMultipleSeriesData(seriesNames As List(Of String), startDate As DateTime, endDate As DateTime, Optional sessionId As String = Nothing) As Dictionary(Of String, List(Of DataLogPoint))
        ' Reads all series in the range with one query, optionally limited to one session, and
        ' keeps only rows whose name was requested. Every requested name gets a list, empty when
        ' nothing matches, so callers can index by name; duplicate names collapse into one key.
        Dim result As New Dictionary(Of String, List(Of DataLogPoint))()

        If seriesNames Is Nothing OrElse seriesNames.Count = 0 Then Return result

        ' Initialize dictionary for each series
        For Each seriesName In seriesNames
            result(seriesName) = New List(Of DataLogPoint)()
        Next

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Build query with optional session filter
                Dim sessionFilter As String = "WHERE dp.Timestamp BETWEEN @start AND @end"
                ' The session clause and its parameter are added under the same condition, so the
                ' SQL text and the parameters always match.
                If Not String.IsNullOrEmpty(sessionId) Then
                    sessionFilter &= " AND dp.SessionId = @sessionId"
                End If

                ' Get all data in one query for better performance
                Dim query As String = "SELECT dp.Timestamp, s.SeriesName, dp.Value, dp.Setpoint, dp.SessionId " &
                              "FROM DataPoints dp JOIN Series s ON dp.SeriesId = s.SeriesId " &
                              $"{sessionFilter} " & "ORDER BY dp.Timestamp"

                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@start", startDate)
                    cmd.Parameters.AddWithValue("@end", endDate)

                    If Not String.IsNullOrEmpty(sessionId) Then
                        cmd.Parameters.AddWithValue("@sessionId", sessionId)
                    End If

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim seriesName As String = reader.GetString(1)
                            ' Rows of series that were not requested are read but dropped here.
                            If result.ContainsKey(seriesName) Then
                                result(seriesName).Add(New DataLogPoint With {
                                .Timestamp = reader.GetDateTime(0),
                                .SeriesName = seriesName,
                                .Value = reader.GetDouble(2),
                                .Setpoint = If(reader.IsDBNull(3), 0, reader.GetDouble(3)),
                                .SessionId = If(reader.IsDBNull(4), "", reader.GetString(4))
                            })
                            End If
                        End While
                    End Using
                End Using
            End Using

            ' Count retrieved points
            Dim totalPoints = result.Values.Sum(Function(list) list.Count)
        Catch ex As Exception
            ' Return what was collected so far
        End Try


        Return result
    End Function

    Public Function GetAvailableSeries() As List(Of String)
        Dim seriesNames As New List(Of String)()

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Only series flagged IsActive = 1 are listed; GetOrCreateSeriesId always inserts
                ' new series with that flag set.
                Using cmd As New SQLiteCommand("SELECT SeriesName FROM Series WHERE IsActive = 1 ORDER BY SeriesName", conn)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            seriesNames.Add(reader.GetString(0))
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Return empty list on error
        End Try

        Return seriesNames
    End Function

    Public Function GetAvailableSessions() As List(Of String)
        Dim sessionIds As New List(Of String)()

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Sorted by the ID text in descending order. IDs start with the main name and end
                ' with a yyyyMMdd_HHmmss stamp, so this puts newest first only among sessions that
                ' share the same prefix.
                Using cmd As New SQLiteCommand("SELECT DISTINCT SessionId FROM DataPoints WHERE SessionId IS NOT NULL ORDER BY SessionId DESC", conn)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            sessionIds.Add(reader.GetString(0))
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Return empty list on error
        End Try

        Return sessionIds
    End Function

    Public Function GetSeriesForSession(sessionId As String) As List(Of String)
        Dim seriesNames As New List(Of String)()

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Lists each series that has at least one stored point in the session, by name,
                ' regardless of its IsActive flag.
                Dim query As String = "SELECT DISTINCT s.SeriesName FROM DataPoints dp JOIN Series s ON dp.SeriesId = s.SeriesId WHERE dp.SessionId = @sessionId ORDER BY s.SeriesName"

                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@sessionId", sessionId)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            seriesNames.Add(reader.GetString(0))
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Return empty list on error
        End Try

        Return seriesNames
    End Function

    Public Function GetSessionStatistics(sessionId As String) As List(Of SeriesStatistics)
        ' Reads the saved Statistics rows, so the result reflects the last snapshot. For a live
        ' session with 250 points in one series, RecordCount shows 200 until
        ' FinalizeSessionStatistics runs. NULL columns become 0 or DateTime.MinValue, so a series
        ' without setpoints shows SP and error figures of 0.
        Dim result As New List(Of SeriesStatistics)()

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Dim query As String = "SELECT s.SeriesName, s.Units, st.RecordCount, st.PVMin, st.PVMax, st.PVAvg, st.PVStdDev, st.StartTime, st.EndTime, st.SPAvg, st.ErrorMin, st.ErrorMax, st.ErrorAvg, st.ErrorStdDev FROM Statistics st JOIN Series s ON st.SeriesId = s.SeriesId WHERE st.SessionId = @sessionId ORDER BY s.SeriesName"

                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@sessionId", sessionId)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            result.Add(New SeriesStatistics With {
                            .SeriesName = reader.GetString(0),
                            .Units = If(reader.IsDBNull(1), "", reader.GetString(1)),
                            .RecordCount = reader.GetInt32(2),
                            .PVMin = If(reader.IsDBNull(3), 0, reader.GetDouble(3)),
                            .PVMax = If(reader.IsDBNull(4), 0, reader.GetDouble(4)),
                            .PVAvg = If(reader.IsDBNull(5), 0, reader.GetDouble(5)),
                            .PVStdDev = If(reader.IsDBNull(6), 0, reader.GetDouble(6)),
                            .StartTime = If(reader.IsDBNull(7), DateTime.MinValue, reader.GetDateTime(7)),
                            .EndTime = If(reader.IsDBNull(8), DateTime.MinValue, reader.GetDateTime(8)),
                            .SPAvg = If(reader.IsDBNull(9), 0, reader.GetDouble(9)),
                            .ErrorMin = If(reader.IsDBNull(10), 0, reader.GetDouble(10)),
                            .ErrorMax = If(reader.IsDBNull(11), 0, reader.GetDouble(11)),
                            .ErrorAvg = If(reader.IsDBNull(12), 0, reader.GetDouble(12)),
                            .ErrorStdDev = If(reader.IsDBNull(13), 0, reader.GetDouble(13))
                        })
                        End While
                    End Using
                End Using
            End Using
        Catch
            ' Return empty list on error
        End Try

        Return result
    End Function

    Public Function GetZoneStatistics(sessionId As String, zoneNumber As Integer) As SeriesStatistics
        ' Returns Nothing when the session has no saved row for "Zone N"; the name format is the
        ' same one LogZoneData writes.
        Return GetSessionStatistics(sessionId).FirstOrDefault(Function(s) s.SeriesName = $"Zone {zoneNumber}")
    End Function

    Public Sub UpdateSeriesMetadata(seriesName As String, Optional units As String = Nothing, Optional description As String = Nothing, Optional displayName As String = Nothing, Optional minRange As Double? = Nothing, Optional maxRange As Double? = Nothing, Optional color As Integer? = Nothing)
        ' Builds the SET list only from arguments that are not Nothing, adding one parameter for
        ' each. For units and color the SQL becomes UPDATE Series SET Units = @units, Color =
        ' @color WHERE SeriesName = @seriesName. With no arguments no statement runs, and an
        ' unknown name updates no rows.
        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Dim updates As New List(Of String)()

                Using cmd As SQLiteCommand = conn.CreateCommand()
                    If units IsNot Nothing Then
                        updates.Add("Units = @units")
                        cmd.Parameters.AddWithValue("@units", units)
                    End If

                    If description IsNot Nothing Then
                        updates.Add("Description = @description")
                        cmd.Parameters.AddWithValue("@description", description)
                    End If

                    If displayName IsNot Nothing Then
                        updates.Add("DisplayName = @displayName")
                        cmd.Parameters.AddWithValue("@displayName", displayName)
                    End If

                    If minRange IsNot Nothing Then
                        updates.Add("MinRange = @minRange")
                        cmd.Parameters.AddWithValue("@minRange", minRange.Value)
                    End If

                    If maxRange IsNot Nothing Then
                        updates.Add("MaxRange = @maxRange")
                        cmd.Parameters.AddWithValue("@maxRange", maxRange.Value)
                    End If

                    If color IsNot Nothing Then
                        updates.Add("Color = @color")
                        cmd.Parameters.AddWithValue("@color", color.Value)
                    End If

                    If updates.Count > 0 Then
                        cmd.CommandText = $"UPDATE Series SET {String.Join(", ", updates)} WHERE SeriesName = @seriesName"
                        cmd.Parameters.AddWithValue("@seriesName", seriesName)
                        cmd.ExecuteNonQuery()
                    End If
                End Using
            End Using
        Catch
            ' Ignore errors
        End Try
    End Sub

    Public Function GetSeriesMetadata(seriesName As String) As SeriesMetadata
        ' Returns Nothing when the name has no row or on error. Missing optional fields map to
        ' empty strings, 0, or Analog for DataType.
        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Using cmd As New SQLiteCommand("SELECT SeriesId, SeriesName, DisplayName, Units, Description, DataType, MinRange, MaxRange, Color, IsActive FROM Series WHERE SeriesName = @name", conn)
                    cmd.Parameters.AddWithValue("@name", seriesName)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        If reader.Read() Then
                            Return New SeriesMetadata With {
                            .SeriesId = reader.GetInt32(0),
                            .SeriesName = reader.GetString(1),
                            .DisplayName = If(reader.IsDBNull(2), "", reader.GetString(2)),
                            .Units = If(reader.IsDBNull(3), "", reader.GetString(3)),
                            .Description = If(reader.IsDBNull(4), "", reader.GetString(4)),
                            .DataType = If(reader.IsDBNull(5), "Analog", reader.GetString(5)),
                            .MinRange = If(reader.IsDBNull(6), 0, reader.GetDouble(6)),
                            .MaxRange = If(reader.IsDBNull(7), 0, reader.GetDouble(7)),
                            .Color = If(reader.IsDBNull(8), 0, reader.GetInt32(8)),
                            .IsActive = reader.GetBoolean(9)
                        }
                        End If
                    End Using
                End Using
            End Using
        Catch
            ' Return nothing on error
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Joins the cleaned main name, the cleaned profile name (only when running with a profile) and
    ''' a yyyyMMdd_HHmmss stamp with underscores. Main "Line/2" with running profile "3: Bake" gives
    ''' "Line-2_Bake_" plus the stamp. It writes _currentSessionId directly rather than through the
    ''' property, so it saves pending statistics and clears the dictionary itself.
    ''' </summary>
    Public Function CreateNewSession(mainName As String, Optional profileName As String = "", Optional isRunning As Boolean = False) As String
        ' Start a new session and return the session ID
        Try
            ' Finalize any existing session statistics
            If Not String.IsNullOrEmpty(_currentSessionId) Then
                FinalizeSessionStatistics()
            End If

            Dim sessionId As String

            ' Clean up main name (remove slashes/special chars)
            Dim safeMainName = CleanFileName(mainName)

            ' Strip leading number from profile name (XX:) if present
            If isRunning AndAlso Not String.IsNullOrEmpty(profileName) Then
                Dim safeName = StripNumberPrefix(profileName)
                safeName = CleanFileName(safeName)
                sessionId = $"{safeMainName}_{safeName}_{DateTime.Now:yyyyMMdd_HHmmss}"
            Else
                sessionId = $"{safeMainName}_{DateTime.Now:yyyyMMdd_HHmmss}"
            End If

            _currentSessionId = sessionId
            sessionStats.Clear() ' Reset stats for new session
            Return sessionId

        Catch
            ' Fallback to simple timestamp if anything goes wrong
            Dim fallbackId = DateTime.Now.ToString("yyyyMMdd_HHmmss")
            ' The fallback ID is just the stamp, set directly like the normal path.
            _currentSessionId = fallbackId
            Return fallbackId
        End Try
    End Function

    ''' <summary>
    ''' Drops a numeric label ending at the first colon, so "12: Ramp Soak" gives "Ramp Soak". When
    ''' the text before the first colon is not numeric, as in "Soak: 5", the whole name is kept,
    ''' trimmed.
    ''' </summary>
    Private Function StripNumberPrefix(profileName As String) As String
        ' Remove "XX: " prefix where XX is a number
        If String.IsNullOrEmpty(profileName) Then Return ""

        If profileName.Contains(":") Then
            Dim colonIndex = profileName.IndexOf(":")
            ' Check if everything before colon is numeric
            If IsNumeric(profileName.Substring(0, colonIndex).Trim()) Then
                ' Return everything after the colon, trimmed
                Return profileName.Substring(colonIndex + 1).Trim()
            End If
        End If

        Return profileName.Trim()
    End Function

    Private Function CleanFileName(name As String) As String
        ' Remove or replace invalid filename characters
        If String.IsNullOrEmpty(name) Then Return "Unknown"

        ' Replace slashes and other problematic characters
        Dim cleaned = name.Replace("/", "-").Replace("\", "-").Replace(":", "-")
        cleaned = cleaned.Replace("*", "").Replace("?", "").Replace("<", "").Replace(">", "")
        cleaned = cleaned.Replace("|", "").Replace("""", "").Trim()

        ' If name becomes empty after cleaning, use default
        If String.IsNullOrEmpty(cleaned) Then Return "Unknown"

        Return cleaned
    End Function

    Public Sub UpdateDatabasePath(newPath As String)
        ' Update the database path and recreate the connection string
        Try
            ' Finalize any pending statistics for current session
            If Not String.IsNullOrEmpty(_currentSessionId) Then
                FinalizeSessionStatistics()
            End If

            ' Update paths and connection
            dbPath = newPath
            connectionString = $"Data Source={newPath};Version=3;"

            ' Clear caches
            seriesIdCache.Clear()
            sessionStats.Clear()
            ' Initialize the new database
            InitializeDatabase(newPath)
        Catch
            Throw
        End Try
    End Sub

    ' Helper method to load database path from config file
    Public Shared Function LoadDatabaseConfig() As String
        ' Shared, so it can supply the path before a logger exists. Returns the text after the
        ' first line starting with DatabasePath=, exactly as written. A missing file, no such
        ' line, or a read error gives the default path.
        Try
            Dim configPath As String = Path.Combine(Application.StartupPath, "database.config")
            If File.Exists(configPath) Then
                Dim lines As String() = File.ReadAllLines(configPath)
                For Each line As String In lines
                    If line.StartsWith("DatabasePath=") Then
                        Return line.Substring("DatabasePath=".Length)
                    End If
                Next
            End If
        Catch
            ' Ignore errors, use default
        End Try

        ' Default path
        Return Path.Combine(Application.StartupPath, "processview_data.db")
    End Function

    ' =====================================================
    ' DATA RETENTION MANAGEMENT FUNCTIONS
    ' =====================================================

    ''' <summary>
    ''' Check retention period and delete old data if enabled
    ''' Called automatically during logging (throttled to once per hour)
    ''' </summary>
    Private Sub CheckRetentionPeriod()
        ' lastRetentionCheck is updated before the scan, so a failed scan waits a full interval
        ' before the next try. With RetentionDays 90, the cutoff is 90 days before now, and every
        ' session whose earliest statistics StartTime is older is deleted.
        Try
            ' Skip if retention is disabled
            If Not RetentionEnabled Then Return

            ' Check interval - don't check every insert, only once per hour
            If DateTime.Now - lastRetentionCheck < retentionCheckInterval Then Return

            ' Update last check time
            lastRetentionCheck = DateTime.Now

            ' Calculate cutoff date
            Dim cutoffDate As DateTime = DateTime.Now.AddDays(-RetentionDays)

            ' Find old sessions
            Dim oldSessions = GetSessionsOlderThan(cutoffDate)

            If oldSessions.Count > 0 Then
                Dim deletedCount As Integer = 0
                Dim deletedNames As New List(Of String)

                ' Delete each old session
                For Each session In oldSessions
                    ' Only sessions whose delete succeeded are counted and named in the
                    ' notification.
                    If DeleteSession(session.Name) Then
                        deletedCount += 1
                        deletedNames.Add(session.Name)
                    End If
                Next

                ' Compact database after deletion
                If deletedCount > 0 Then
                    ' VACUUM runs once after all deletions and rebuilds the file so the freed
                    ' pages return to disk.
                    VacuumDatabase()

                    ' Show notification if enabled (don't log - just alert user)
                    If ShowRetentionNotifications Then
                        ShowRetentionNotification(deletedCount, deletedNames, RetentionDays)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Ignore retention errors - don't let them affect data logging
        End Try
    End Sub

    ''' <summary>
    ''' Get all sessions older than the specified date
    ''' </summary>
    Private Function GetSessionsOlderThan(cutoffDate As DateTime) As List(Of SessionInfo)
        Dim sessions As New List(Of SessionInfo)

        Try
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Sessions are found from the Statistics table, grouped by SessionId, comparing
                ' the oldest StartTime across their series with the cutoff; results come oldest
                ' first. A session is therefore seen here only after at least one statistics row
                ' has been saved for it.
                Dim query As String = "SELECT SessionId, MIN(StartTime) as StartDate, MAX(EndTime) as EndDate, SUM(RecordCount) as RecordCount FROM Statistics WHERE SessionId IS NOT NULL GROUP BY SessionId HAVING StartDate < @cutoff ORDER BY StartDate ASC"

                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@cutoff", cutoffDate)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            sessions.Add(New SessionInfo With {
                                .Name = reader.GetString(0),
                                .StartDate = reader.GetDateTime(1),
                                .EndDate = reader.GetDateTime(2),
                                .RecordCount = reader.GetInt32(3)
                            })
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Ignore errors
        End Try

        Return sessions
    End Function

    ''' <summary>
    ''' Show notification about retention cleanup (no logging needed - it's automatic)
    ''' </summary>
    Private Sub ShowRetentionNotification(deletedCount As Integer, deletedNames As List(Of String), retentionDays As Integer)
        Try
            ' Build simple notification summary
            Dim notificationText As New StringBuilder
            notificationText.AppendLine("DATA RETENTION CLEANUP")
            notificationText.AppendLine()
            notificationText.AppendLine($"Retention Period: Keep last {retentionDays} days")
            notificationText.AppendLine()
            notificationText.AppendLine($"Automatically deleted {deletedCount} old session(s):")

            ' Lists at most five names. With eight deletions, five names appear followed by "...
            ' and 3 more".
            For i As Integer = 0 To Math.Min(5, deletedNames.Count) - 1
                notificationText.AppendLine($"  - {deletedNames(i)}")
            Next

            If deletedNames.Count > 5 Then
                notificationText.AppendLine($"  ... and {deletedNames.Count - 5} more")
            End If

            notificationText.AppendLine()
            notificationText.AppendLine("This keeps your database size manageable.")
            notificationText.AppendLine("Change retention period in Session Manager settings.")

            ' Show notification on UI thread
            If System.Threading.SynchronizationContext.Current IsNot Nothing Then
                ' The box is shown only when the calling thread has a SynchronizationContext,
                ' which Windows Forms installs on its UI thread; from a thread without one the
                ' notice is skipped.
                MessageBox.Show(notificationText.ToString(),
                              "Retention Cleanup",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Ignore notification errors
        End Try
    End Sub

    ''' <summary>
    ''' Delete a session and all its data
    ''' </summary>
    Private Function DeleteSession(sessionName As String) As Boolean
        Try
            ' Deletes the session's points and then its statistics as two separate statements. It
            ' returns True once both have run, even when no rows matched, and False on any
            ' exception.
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                ' Delete data points
                Using cmd As New SQLiteCommand("DELETE FROM DataPoints WHERE SessionId = @session", conn)
                    cmd.Parameters.AddWithValue("@session", sessionName)
                    cmd.ExecuteNonQuery()
                End Using

                ' Delete statistics
                Using cmd As New SQLiteCommand("DELETE FROM Statistics WHERE SessionId = @session", conn)
                    cmd.Parameters.AddWithValue("@session", sessionName)
                    cmd.ExecuteNonQuery()
                End Using

                Return True
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compact database and reclaim disk space
    ''' </summary>
    Private Sub VacuumDatabase()
        Try
            ' Uses a fresh connection with no transaction open, since SQLite does not run VACUUM
            ' inside a transaction.
            Using conn As New SQLiteConnection(connectionString)
                conn.Open()

                Using cmd As New SQLiteCommand("VACUUM", conn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using

        Catch ex As Exception
            ' Ignore vacuum errors
        End Try
    End Sub

    ''' <summary>
    ''' Load retention settings from config file (called on startup in the constructor)
    ''' </summary>
    Public Sub LoadRetentionSettings()
        Try
            ' Reads key=value lines from retention.config in the database's folder. Lines with
            ' more or fewer than one '=' are ignored, and keys must match exactly. A value that
            ' fails to parse throws and ends the loop: later lines are not applied, while earlier
            ' values stay set.
            If String.IsNullOrEmpty(dbPath) Then Return

            Dim configPath As String = Path.Combine(IO.Path.GetDirectoryName(dbPath), "retention.config")

            If File.Exists(configPath) Then
                Dim lines As String() = File.ReadAllLines(configPath)
                For Each line As String In lines
                    Dim parts As String() = line.Split("="c)
                    If parts.Length = 2 Then
                        Select Case parts(0)
                            Case "Enabled"
                                RetentionEnabled = Boolean.Parse(parts(1))
                            Case "RetentionDays"
                                RetentionDays = Integer.Parse(parts(1))
                            Case "ShowNotifications"
                                ShowRetentionNotifications = Boolean.Parse(parts(1))
                        End Select
                    End If
                Next
            End If

        Catch ex As Exception
            ' Ignore config errors - use defaults
        End Try
    End Sub

    ''' <summary>
    ''' Save retention settings to config file
    ''' </summary>
    Public Sub SaveRetentionSettings()
        Try
            If String.IsNullOrEmpty(dbPath) Then Return

            ' Writes the same three keys that LoadRetentionSettings reads, overwriting the file
            ' each time. Booleans format as True or False, which Boolean.Parse reads back.
            Dim configPath As String = Path.Combine(IO.Path.GetDirectoryName(dbPath), "retention.config")

            Dim lines As New List(Of String) From {
                $"Enabled={RetentionEnabled}",
                $"RetentionDays={RetentionDays}",
                $"ShowNotifications={ShowRetentionNotifications}"
            }

            File.WriteAllLines(configPath, lines.ToArray())

        Catch ex As Exception
            ' Ignore save errors
        End Try
    End Sub

    ' Session statistics tracking class
    Private Class SessionStatistics
        ''' <summary>
        ''' One entry per series for the current session, held in sessionStats under the SeriesId
        ''' and cleared when the session changes.
        ''' </summary>
        Public Property SeriesId As Integer
        Public Property SessionId As String
        Public Property StartTime As DateTime
        Public Property EndTime As DateTime
        Public Property RecordCount As Integer
        ''' <summary>
        ''' PVMin, PVMax and PVSum are seeded by the first point and hold meaning only while
        ''' RecordCount is at least 1.
        ''' </summary>
        Public Property PVMin As Double
        Public Property PVMax As Double
        Public Property PVSum As Double
        ''' <summary>
        ''' Each list grows by one value per point for the life of the session and is read in full
        ''' on every save for the standard deviation.
        ''' </summary>
        Public Property PVValues As List(Of Double)
        Public Property SPValues As List(Of Double)
        Public Property ErrorValues As List(Of Double)
        Public Property SPSum As Double
        ''' <summary>
        ''' SPCount counts points that had a setpoint. SPSum, ErrorSum, ErrorMin and ErrorMax cover
        ''' only those points, and ErrorMin and ErrorMax hold meaning only when SPCount is above 0.
        ''' </summary>
        Public Property SPCount As Integer
        Public Property ErrorSum As Double
        Public Property ErrorMin As Double
        Public Property ErrorMax As Double
    End Class

    Private Class SessionInfo
        ''' <summary>
        ''' One row from GetSessionsOlderThan. Name is the SessionId, the dates are the earliest
        ''' StartTime and latest EndTime across the session's series, and RecordCount is their sum.
        ''' </summary>
        Public Property Name As String
        Public Property StartDate As DateTime
        Public Property EndDate As DateTime
        Public Property RecordCount As Integer
    End Class

End Class

End Namespace
