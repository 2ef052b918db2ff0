Imports System.IO
Imports System.Text
Imports System.Data.SQLite

''' <summary>
''' Exports data logging sessions from SQLite database to CSV format
''' </summary>
Public Class SessionDataExporter
    ''' <summary>
    ''' Only the file name part is ever used, in the report headers; every query goes through
    ''' _connectionString instead.
    ''' </summary>
    Private _databasePath As String
    ''' <summary>
    ''' Built once in the constructor; each public method opens its own connection with it, so
    ''' no connection is held between calls.
    ''' </summary>
    Private _connectionString As String

    ''' <summary>
    ''' Initialize exporter with database path
    ''' </summary>
    Public Sub New(databasePath As String)
        ' The path is checked only here, so a file removed after construction is first met
        ' when a public method opens its connection, and that method then reports failure in
        ' its own way.
        If Not File.Exists(databasePath) Then
            Throw New FileNotFoundException($"Database not found: {databasePath}")
        End If
        _databasePath = databasePath
        ' The path is placed into the connection string as given; Version=3 is the
        ' System.Data.SQLite keyword for the SQLite 3 file format.
        _connectionString = $"Data Source={databasePath};Version=3;"
    End Sub

    ''' <summary>
    ''' Export a specific session to CSV file with metadata
    ''' </summary>
    ''' <param name="sessionId">Session identifier</param>
    ''' <param name="outputPath">Path to save CSV file</param>
    ''' <param name="progress">Optional progress callback (0-100)</param>
    ''' <returns>True if successful, False otherwise</returns>
    Public Function ExportSession(sessionId As String, outputPath As String, Optional progress As Action(Of Integer) = Nothing) As Boolean
        ' Any exception, whether from a query, a data conversion or the output file, is turned
        ' into False, so the caller learns only that the export did not finish.
        Try
            ' This single connection is passed to every helper, none of which opens its own,
            ' so it must stay open until the writer's Using block ends; that is why the writer
            ' is nested inside it.
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' First, get total record count for progress tracking
                Dim totalRecords As Long = 0
                ' The count is used twice: as the empty-session check below and as the
                ' totalRecords argument handed to WriteDataPoints.
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints WHERE SessionId = @session", conn)
                    countCmd.Parameters.AddWithValue("@session", sessionId)
                    totalRecords = Convert.ToInt64(countCmd.ExecuteScalar())
                End Using

                ' Returning before the StreamWriter is created means an unknown or empty
                ' session never creates or overwrites the output file. It also guarantees
                ' GetSessionMetadata finds rows, so its MIN and MAX are not NULL when read as
                ' dates.
                If totalRecords = 0 Then
                    Return False
                End If

                ' Get session metadata
                Dim sessionInfo As Dictionary(Of String, Object) = GetSessionMetadata(conn, sessionId)

                ' Create output file with metadata header
                Using writer As New StreamWriter(outputPath, False, Encoding.UTF8)
                    ' Write session metadata as header comments
                    WriteHeader(writer, sessionInfo)

                    ' CSV column headers are written by WriteDataPoints

                    ' Write data points
                    Dim recordsWritten = WriteDataPoints(writer, conn, sessionId, totalRecords, progress)

                    ' Write statistics summary at end
                    writer.WriteLine()
                    ' Sections come in a fixed order: metadata header, wide data table, then
                    ' statistics; the statistics reuse sessionInfo so the overview repeats
                    ' exactly what the header showed.
                    writer.WriteLine()
                    ' The statistics are fresh aggregate queries on the same connection, not
                    ' totals gathered from the rows just written.
                    WriteStatisticsSummary(writer, conn, sessionId, sessionInfo)
                End Using

                ' True is returned even when WriteDataPoints found no series to join and wrote
                ' only "(No data)".
                Return True
            End Using

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Export data points for a specific date range
    ''' </summary>
    Public Function ExportDateRange(startDate As DateTime, endDate As DateTime, outputPath As String, Optional progress As Action(Of Integer) = Nothing) As Boolean
        ' Same failure handling as ExportSession: every exception becomes False with no
        ' detail.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Get total record count for the date range
                Dim totalRecords As Long = 0
                ' The start bound is used exactly as passed, time included, while the end
                ' bound is widened to the last whole second of its calendar day; for example
                ' an end of 14:30 becomes 23:59:59 on that same day.
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints WHERE Timestamp >= @start AND Timestamp <= @end", conn)
                    countCmd.Parameters.AddWithValue("@start", startDate)
                    ' This same end expression is rebuilt in every range query (count, series
                    ' list, rows, statistics), so all sections cover the same records; any
                    ' change to the bounds has to be made in all of them together.
                    countCmd.Parameters.AddWithValue("@end", endDate.Date.AddDays(1).AddSeconds(-1))
                    totalRecords = Convert.ToInt64(countCmd.ExecuteScalar())
                End Using

                ' As with sessions, an empty range returns before the file is opened, so no
                ' file is created or overwritten.
                If totalRecords = 0 Then
                    Return False
                End If

                ' Create date range info object
                Dim rangeInfo As New Dictionary(Of String, Object) From {
                    {"StartDate", startDate},
                    {"EndDate", endDate},
                    {"TotalRecords", totalRecords}
                }

                ' Create output file with metadata header
                Using writer As New StreamWriter(outputPath, False, Encoding.UTF8)
                    ' rangeInfo keeps the dates as passed, not the widened end bound; the
                    ' header prints only their date parts.
                    WriteHeaderForDateRange(writer, rangeInfo)

                    ' Write data points for the date range
                    Dim recordsWritten = WriteDataPointsDateRange(writer, conn, startDate, endDate, totalRecords, progress)

                    ' Write statistics summary at end
                    writer.WriteLine()
                    writer.WriteLine()
                    ' The statistics section runs its own count with the same bounds instead
                    ' of reading TotalRecords from rangeInfo.
                    WriteStatisticsSummaryDateRange(writer, conn, startDate, endDate)
                End Using

                Return True
            End Using

        Catch ex As Exception
            ' Every exception becomes False, as in ExportSession.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get list of all available sessions in the database
    ''' </summary>
    Public Function GetAvailableSessions() As List(Of DataLogSessionInfo)
        ' Created outside the Try so the method never returns Nothing: on a failure it returns
        ' the sessions read so far, possibly none.
        Dim sessions As New List(Of DataLogSessionInfo)()

        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Rows with a NULL or empty SessionId are left out here and reach a report
                ' only through a date range export; sessions are listed newest first by their
                ' earliest timestamp, with start and end taken as MIN and MAX of the stored
                ' Timestamp values.
                Dim sql As String = "SELECT SessionId, MIN(Timestamp) AS StartTime, MAX(Timestamp) AS EndTime, COUNT(*) AS RecordCount " &
                                   "FROM DataPoints WHERE SessionId IS NOT NULL AND SessionId <> '' " &
                                   "GROUP BY SessionId ORDER BY StartTime DESC"

                Using cmd As New SQLiteCommand(sql, conn)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            ' GetString and GetDateTime rely on System.Data.SQLite converting
                            ' the stored values; a value that cannot be converted raises an
                            ' exception that the empty Catch below absorbs, ending the list at
                            ' that point.
                            sessions.Add(New DataLogSessionInfo() With {
                                .SessionId = reader.GetString(0),
                                .StartTime = reader.GetDateTime(1),
                                .EndTime = reader.GetDateTime(2),
                                .RecordCount = reader.GetInt64(3)
                            })
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
        End Try

        ' The caller cannot tell an empty database from a failed read, since both give an
        ' empty or shorter list.
        Return sessions
    End Function

    ' ============================================================================
    ' PRIVATE HELPER FUNCTIONS
    ' ============================================================================

    ''' <summary>
    ''' Get session metadata (start time, end time, duration, record count, series count)
    ''' </summary>
    Private Function GetSessionMetadata(conn As SQLiteConnection, sessionId As String) As Dictionary(Of String, Object)
        ' Keys filled here are read by name in WriteHeader and WriteStatisticsSummary; if the
        ' first query returned no row, StartTime, EndTime, RecordCount and Duration would be
        ' absent and those writers would throw on lookup.
        Dim metadata As New Dictionary(Of String, Object)()

        ' Get basic session info
        Dim sql As String = "SELECT MIN(Timestamp) AS StartTime, MAX(Timestamp) AS EndTime, COUNT(*) AS RecordCount " &
                           "FROM DataPoints WHERE SessionId = @session"

        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                ' An aggregate query without GROUP BY always yields one row, with NULL values
                ' when nothing matches; ExportSession's count check beforehand is what keeps
                ' these GetDateTime calls from meeting NULL.
                If reader.Read() Then
                    metadata("StartTime") = reader.GetDateTime(0)
                    metadata("EndTime") = reader.GetDateTime(1)
                    metadata("RecordCount") = reader.GetInt64(2)
                    ' Duration is end minus start of the session; for example a start of
                    ' 10:00:00.000 and an end of 10:05:30.250 give 00:05:30.250.
                    metadata("Duration") = reader.GetDateTime(1) - reader.GetDateTime(0)
                End If
            End Using
        End Using

        ' Get unique timestamp count
        sql = "SELECT COUNT(DISTINCT Timestamp) FROM DataPoints WHERE SessionId = @session"
        ' DataPointCount is the number of distinct timestamps, which equals the number of rows
        ' in the wide data table, as opposed to RecordCount, which counts every stored
        ' reading.
        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            metadata("DataPointCount") = Convert.ToInt64(cmd.ExecuteScalar())
        End Using

        ' Get series count
        sql = "SELECT COUNT(DISTINCT s.SeriesName) FROM DataPoints dp " &
              "JOIN Series s ON dp.SeriesId = s.SeriesId WHERE dp.SessionId = @session"
        ' The join counts only points whose SeriesId exists in Series, so points without a
        ' matching series row count toward RecordCount but not toward SeriesCount.
        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            ' Stored as Int32 while the other counts are Int64; WriteHeader prints it without
            ' a format string.
            metadata("SeriesCount") = Convert.ToInt32(cmd.ExecuteScalar())
        End Using

        metadata("SessionId") = sessionId
        Return metadata
    End Function

    ''' <summary>
    ''' Write session information header as comments
    ''' </summary>
    Private Sub WriteHeader(writer As StreamWriter, sessionInfo As Dictionary(Of String, Object))
        ' These free-text lines come before the column header rows, so a CSV reader has to
        ' skip everything up to the first column header before parsing data.
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine("                      DATA LOGGING SESSION EXPORT")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()
        writer.WriteLine($"Session ID:          {sessionInfo("SessionId")}")
        ' DateTime.Now gives local time, so the export date follows the machine's time zone
        ' and is unrelated to the session timestamps.
        writer.WriteLine($"Export Date:         {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        writer.WriteLine($"Database:            {Path.GetFileName(_databasePath)}")
        writer.WriteLine()
        ' CDate unboxes the DateTime stored in the Object-typed dictionary; the milliseconds
        ' in the format match the precision used for data rows.
        writer.WriteLine($"Session Start:       {CDate(sessionInfo("StartTime")):yyyy-MM-dd HH:mm:ss.fff}")
        writer.WriteLine($"Session End:         {CDate(sessionInfo("EndTime")):yyyy-MM-dd HH:mm:ss.fff}")
        ' The custom TimeSpan format needs the colons and the dot escaped with backslashes,
        ' otherwise the format string is rejected.
        writer.WriteLine($"Duration:            {FormatDuration(CType(sessionInfo("Duration"), TimeSpan))}")
        ' N0 uses the current culture's group separator, e.g. 12345 prints as "12,345" under
        ' an English culture.
        writer.WriteLine($"Total Records:       {sessionInfo("RecordCount"):N0}")
        writer.WriteLine($"Active Series:       {sessionInfo("SeriesCount")}")
        writer.WriteLine()
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()
        writer.WriteLine("DATA POINTS (Wide Format - Series as Columns):")
        writer.WriteLine()
    End Sub

    ''' <summary>
    ''' Write date range header information
    ''' </summary>
    Private Sub WriteHeaderForDateRange(writer As StreamWriter, rangeInfo As Dictionary(Of String, Object))
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine("                   DATA LOGGING DATE RANGE EXPORT")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()
        writer.WriteLine($"Export Date:         {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        writer.WriteLine($"Database:            {Path.GetFileName(_databasePath)}")
        writer.WriteLine()
        ' Only the date parts are printed, so a start time of day that narrowed the query does
        ' not appear in the header.
        writer.WriteLine($"Date Range Start:    {CDate(rangeInfo("StartDate")):yyyy-MM-dd}")
        writer.WriteLine($"Date Range End:      {CDate(rangeInfo("EndDate")):yyyy-MM-dd}")
        writer.WriteLine($"Total Records:       {rangeInfo("TotalRecords"):N0}")
        writer.WriteLine()
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()
        writer.WriteLine("DATA POINTS (Wide Format - Series as Columns):")
        writer.WriteLine()
    End Sub

    ''' <summary>
    ''' Write data points in wide format - one row per timestamp with all series as columns
    ''' </summary>
    Private Function WriteDataPoints(writer As StreamWriter, conn As SQLiteConnection, sessionId As String, totalRecords As Long, progress As Action(Of Integer)) As Integer
        ' Counts rows written, one per distinct timestamp, not individual database readings.
        Dim recordsWritten As Integer = 0
        ' Progress is considered only every 100th timestamp, limiting how often the callback
        ' runs.
        Dim progressUpdateInterval As Integer = 100
        ' Starts at -1 so the first computed percentage is always different and therefore
        ' reported.
        Dim lastReportedProgress As Integer = -1

        ' Get all series for this session (used as column headers)
        Dim seriesNames As New List(Of String)()
        ' ORDER BY fixes the series columns alphabetically; this one list drives both the
        ' header and each row's cells, so header and values stay aligned column by column.
        Dim sql As String = "SELECT DISTINCT s.SeriesName FROM DataPoints dp " &
                           "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                           "WHERE dp.SessionId = @session ORDER BY s.SeriesName"

        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    seriesNames.Add(reader.GetString(0))
                End While
            End Using
        End Using

        ' Reached only when no point of the session joins a Series row; then the table is
        ' replaced by a single marker line and no progress is reported.
        If seriesNames.Count = 0 Then
            writer.WriteLine("(No data)")
            Return 0
        End If

        ' Write CSV header: Id, Timestamp, and one column per series
        Dim headerColumns As New List(Of String) From {"Id", "Timestamp"}
        headerColumns.AddRange(seriesNames)
        ' Series names are free text and so pass through EscapeCSV; the Id and Timestamp
        ' labels contain nothing that needs quoting.
        writer.WriteLine(String.Join(",", headerColumns.Select(Function(col) EscapeCSV(col))))

        ' Get all data points grouped by timestamp
        Dim dataByTimestamp As New Dictionary(Of DateTime, Long)()

        ' One row per distinct timestamp, labelled with the smallest point Id at that instant;
        ' for example points 41, 42 and 43 sharing a timestamp produce a single row with Id
        ' 41.
        sql = "SELECT MIN(Id) as Id, Timestamp FROM DataPoints WHERE SessionId = @session " &
              "GROUP BY Timestamp ORDER BY Timestamp"
        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    ' Add throws on a duplicate key; GROUP BY Timestamp returns each timestamp
                    ' once, which keeps the keys unique.
                    dataByTimestamp.Add(reader.GetDateTime(1), reader.GetInt64(0))
                End While
            End Using
        End Using

        ' Now get values for each timestamp and series
        Dim totalTimestamps As Integer = dataByTimestamp.Count
        Dim processedTimestamps As Integer = 0

        ' One values query runs per timestamp, so the number of queries equals the row count;
        ' a session with 10,000 timestamps issues 10,000 queries on this connection.
        For Each kvp As KeyValuePair(Of DateTime, Long) In dataByTimestamp
            Dim timestamp As DateTime = kvp.Key
            Dim id As Long = kvp.Value
            Dim seriesValues As New Dictionary(Of String, Double)()

            ' Get all series values for this timestamp
            sql = "SELECT s.SeriesName, dp.Value FROM DataPoints dp " &
                  "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                  "WHERE dp.SessionId = @session AND dp.Timestamp = @timestamp"
            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@session", sessionId)
                cmd.Parameters.AddWithValue("@timestamp", timestamp)
                Using reader As SQLiteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        ' Indexer assignment rather than Add: if one series has two readings
                        ' at the same timestamp, the one read last silently replaces the
                        ' earlier, and no exception is raised.
                        seriesValues(reader.GetString(0)) = reader.GetDouble(1)
                    End While
                End Using
            End Using

            ' Write row: Id, Timestamp, then value for each series
            Dim rowValues As New List(Of String)()
            rowValues.Add(id.ToString())
            ' Timestamps are written with millisecond precision; anything finer than a
            ' millisecond is dropped.
            rowValues.Add(timestamp.ToString("yyyy-MM-dd HH:mm:ss.fff"))

            For Each seriesName In seriesNames
                If seriesValues.ContainsKey(seriesName) Then
                    ' F4 rounds to four decimals, e.g. 3.14159 becomes 3.1416; a series with
                    ' no reading at this timestamp gets an empty cell, so every row has the
                    ' same number of columns as the header.
                    rowValues.Add(seriesValues(seriesName).ToString("F4"))
                Else
                    rowValues.Add("")
                End If
            Next

            writer.WriteLine(String.Join(",", rowValues))
            recordsWritten += 1
            processedTimestamps += 1

            ' Update progress
            If progress IsNot Nothing AndAlso processedTimestamps Mod progressUpdateInterval = 0 Then
                ' Example: with 250 timestamps, checks fire at 100 and 200, giving 40 and 80;
                ' the 100 comes from the final update after the loop.
                Dim percentComplete As Integer = CInt((processedTimestamps / totalTimestamps) * 100)
                If percentComplete <> lastReportedProgress Then
                    ' The callback runs synchronously on the thread that called the export, so
                    ' its own work delays the export loop.
                    progress(percentComplete)
                    lastReportedProgress = percentComplete
                End If
            End If
        Next

        ' Final progress update
        If progress IsNot Nothing Then
            ' Sent unconditionally once the loop ends, even when the last interval already
            ' reported 100 or when there were fewer than 100 rows and nothing was reported
            ' before.
            progress(100)
        End If

        Return recordsWritten
    End Function

    ''' <summary>
    ''' Format a duration as total hours, minutes, seconds and milliseconds
    ''' </summary>
    Private Function FormatDuration(duration As TimeSpan) As String
        Return CLng(Math.Floor(duration.TotalHours)).ToString("00") & ":" & duration.ToString("mm\:ss\.fff")
    End Function

    ''' <summary>
    ''' Escape CSV values that contain commas, quotes, or newlines
    ''' </summary>
    Private Function EscapeCSV(value As String) As String
        ' Null and empty both become an empty cell.
        If String.IsNullOrEmpty(value) Then
            Return ""
        End If

        ' A value with a comma, quote or line feed is wrapped in quotes with inner quotes
        ' doubled; for example Temp "A", zone becomes "Temp ""A"", zone".
        If value.Contains(",") OrElse value.Contains("""") OrElse value.Contains(vbCrLf) OrElse value.Contains(vbLf) Then
            Return """" & value.Replace("""", """""") & """"
        End If

        Return value
    End Function

    ''' <summary>
    ''' Write data points in wide format for a date range
    ''' </summary>
    Private Function WriteDataPointsDateRange(writer As StreamWriter, conn As SQLiteConnection,
                                              startDate As DateTime, endDate As DateTime, totalRecords As Long,
                                              progress As Action(Of Integer)) As Integer
        ' Same counters as WriteDataPoints: rows written, the 100-row reporting interval and
        ' -1 so the first percentage is always sent.
        Dim recordsWritten As Integer = 0
        Dim progressUpdateInterval As Integer = 100
        Dim lastReportedProgress As Integer = -1

        ' Get all series for the date range
        Dim seriesNames As New List(Of String)()
        ' Series columns here cover every session in the range, so a row may have empty cells
        ' for series its own session never logged.
        Dim sql As String = "SELECT DISTINCT s.SeriesName FROM DataPoints dp " &
                           "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                           "WHERE dp.Timestamp >= @start AND dp.Timestamp <= @end " &
                           "ORDER BY s.SeriesName"

        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@start", startDate)
            ' The widened end bound must match the caller's count query so the column list and
            ' the rows cover the same records.
            cmd.Parameters.AddWithValue("@end", endDate.Date.AddDays(1).AddSeconds(-1))
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    seriesNames.Add(reader.GetString(0))
                End While
            End Using
        End Using

        ' Reached only when no point in the range joins a Series row.
        If seriesNames.Count = 0 Then
            writer.WriteLine("(No data)")
            Return 0
        End If

        ' Write CSV header
        Dim headerColumns As New List(Of String) From {"Id", "Timestamp", "Session ID"}
        ' Here the session column sits between Timestamp and the series columns, and the
        ' series follow alphabetically.
        headerColumns.AddRange(seriesNames)
        writer.WriteLine(String.Join(",", headerColumns.Select(Function(col) EscapeCSV(col))))

        ' Get all data points grouped by timestamp for the date range
        Dim dataByTimestamp As New List(Of Tuple(Of DateTime, Long, String))()

        ' Grouping by timestamp and session gives one row per session per instant, so two
        ' sessions logging at the same moment yield two rows; the ORDER BY sorts only by
        ' timestamp and does not fix the order of such rows.
        sql = "SELECT MIN(dp.Id) as Id, dp.Timestamp, dp.SessionId FROM DataPoints dp " &
              "WHERE dp.Timestamp >= @start AND dp.Timestamp <= @end " &
              "GROUP BY dp.Timestamp, dp.SessionId ORDER BY dp.Timestamp"
        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@start", startDate)
            cmd.Parameters.AddWithValue("@end", endDate.Date.AddDays(1).AddSeconds(-1))
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    ' A NULL SessionId is mapped to an empty string, and an empty session is
                    ' what selects the points without a session in the values query below.
                    Dim sessionId As String = If(reader.IsDBNull(2), "", reader.GetString(2))
                    dataByTimestamp.Add(New Tuple(Of DateTime, Long, String)(reader.GetDateTime(1), reader.GetInt64(0), sessionId))
                End While
            End Using
        End Using

        ' Now get values for each timestamp and series
        Dim totalTimestamps As Integer = dataByTimestamp.Count
        Dim processedTimestamps As Integer = 0

        For Each item As Tuple(Of DateTime, Long, String) In dataByTimestamp
            Dim timestamp As DateTime = item.Item1
            Dim id As Long = item.Item2
            Dim sessionId As String = item.Item3
            Dim seriesValues As New Dictionary(Of String, Double)()

            ' Get all series values for this timestamp
            sql = "SELECT s.SeriesName, dp.Value FROM DataPoints dp " &
                  "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                  "WHERE dp.Timestamp = @timestamp"
            ' Without a session the values query matches only points at this timestamp that
            ' also have no session, so readings of other sessions are not mixed in.
            If Not String.IsNullOrEmpty(sessionId) Then
                sql &= " AND dp.SessionId = @session"
            Else
                sql &= " AND (dp.SessionId IS NULL OR dp.SessionId = '')"
            End If

            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@timestamp", timestamp)
                If Not String.IsNullOrEmpty(sessionId) Then
                    cmd.Parameters.AddWithValue("@session", sessionId)
                End If
                Using reader As SQLiteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        seriesValues(reader.GetString(0)) = reader.GetDouble(1)
                    End While
                End Using
            End Using

            ' Write row
            Dim rowValues As New List(Of String)()
            rowValues.Add(id.ToString())
            rowValues.Add(timestamp.ToString("yyyy-MM-dd HH:mm:ss.fff"))
            ' Session ids are free text, so they are escaped before going into the row, unlike
            ' the numeric cells.
            rowValues.Add(EscapeCSV(sessionId))

            For Each seriesName In seriesNames
                If seriesValues.ContainsKey(seriesName) Then
                    rowValues.Add(seriesValues(seriesName).ToString("F4"))
                Else
                    rowValues.Add("")
                End If
            Next

            writer.WriteLine(String.Join(",", rowValues))
            recordsWritten += 1
            processedTimestamps += 1

            ' Update progress
            If progress IsNot Nothing AndAlso processedTimestamps Mod progressUpdateInterval = 0 Then
                ' Same rule as the session export: a percentage of processed rows, sent only
                ' every 100th row and only when it has changed.
                Dim percentComplete As Integer = CInt((processedTimestamps / totalTimestamps) * 100)
                If percentComplete <> lastReportedProgress Then
                    progress(percentComplete)
                    lastReportedProgress = percentComplete
                End If
            End If
        Next

        ' Final progress update
        If progress IsNot Nothing Then
            ' As in WriteDataPoints, the final 100 is always sent after the loop.
            progress(100)
        End If

        Return recordsWritten
    End Function

    ''' <summary>
    ''' Write statistics summary at end of export
    ''' </summary>
    Private Sub WriteStatisticsSummary(writer As StreamWriter, conn As SQLiteConnection, sessionId As String, sessionInfo As Dictionary(Of String, Object))
        ' The summary is written after the data rows and reuses the open connection and the
        ' metadata gathered before the export began.
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine("                          STATISTICS SUMMARY")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()

        ' Session overview
        writer.WriteLine("SESSION OVERVIEW:")
        ' These lines repeat the header's values from the same dictionary, so both parts of
        ' the report agree.
        writer.WriteLine($"  Session ID:        {sessionInfo("SessionId")}")
        writer.WriteLine($"  Start Time:        {CDate(sessionInfo("StartTime")):yyyy-MM-dd HH:mm:ss.fff}")
        writer.WriteLine($"  End Time:          {CDate(sessionInfo("EndTime")):yyyy-MM-dd HH:mm:ss.fff}")
        writer.WriteLine($"  Duration:          {FormatDuration(CType(sessionInfo("Duration"), TimeSpan))}")
        writer.WriteLine($"  Total Records:     {sessionInfo("RecordCount"):N0}")
        writer.WriteLine($"  Active Series:     {sessionInfo("SeriesCount")}")
        writer.WriteLine()

        ' Per-series statistics
        writer.WriteLine("PER-SERIES STATISTICS:")
        writer.WriteLine()
        ' Alignment specifiers pad to the given widths (negative means left-aligned) but never
        ' truncate, so a series name over 30 characters pushes the later columns right.
        writer.WriteLine($"{"Series Name",-30} {"Count",10} {"Min",12} {"Max",12} {"Average",12} {"Std Dev",12} {"Range",10}")
        writer.WriteLine(New String("-"c, 108))

        ' The variance is the sample variance (dividing by n − 1), with each series mean taken
        ' by a correlated subquery; for example the values 2, 4, 6 have mean 4, squared
        ' deviations 4, 0, 4, and variance 8 / 2 = 4, so the standard deviation is 2. A single
        ' reading gives 0.
        Dim sql As String = "SELECT s.SeriesName, COUNT(*) AS Count, " &
                           "MIN(dp.Value) AS MinVal, MAX(dp.Value) AS MaxVal, " &
                           "AVG(dp.Value) AS AvgVal, " &
                           "CASE WHEN COUNT(*) > 1 THEN " &
                           "  (SUM((dp.Value - (SELECT AVG(Value) FROM DataPoints WHERE SessionId = @session AND SeriesId = dp.SeriesId)) * " &
                           "       (dp.Value - (SELECT AVG(Value) FROM DataPoints WHERE SessionId = @session AND SeriesId = dp.SeriesId))) / " &
                           "(COUNT(*) - 1)) ELSE 0 END AS Variance " &
                           "FROM DataPoints dp " &
                           "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                           "WHERE dp.SessionId = @session " &
                           "GROUP BY s.SeriesName ORDER BY s.SeriesName"

        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    Dim seriesName As String = reader.GetString(0)
                    Dim count As Long = reader.GetInt64(1)
                    Dim minVal As Double = reader.GetDouble(2)
                    Dim maxVal As Double = reader.GetDouble(3)
                    Dim avgVal As Double = reader.GetDouble(4)
                    Dim variance As Double = reader.GetDouble(5)
                    ' Sqrt of the SQL variance; the CASE guarantees 0, never a division by
                    ' zero, for single-reading series.
                    Dim stdDev As Double = Math.Sqrt(variance)
                    ' Range is max minus min, e.g. 2.5 to 7.0 gives 4.5.
                    Dim range As Double = maxVal - minVal

                    writer.WriteLine($"{seriesName,-30} {count,10:N0} {minVal,12:F4} {maxVal,12:F4} {avgVal,12:F4} {stdDev,12:F4} {range,10:F4}")
                End While
            End Using
        End Using

        writer.WriteLine()

        ' Setpoint comparison analysis (if setpoint data exists)
        WriteSetpointStatistics(writer, conn, sessionId)

        writer.WriteLine()
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        ' A second DateTime.Now call, so this time can differ from the header's Export Date by
        ' however long the export took.
        writer.WriteLine($"End of Export - {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
    End Sub

    ''' <summary>
    ''' Write statistics for date range export
    ''' </summary>
    Private Sub WriteStatisticsSummaryDateRange(writer As StreamWriter, conn As SQLiteConnection,
                                                startDate As DateTime, endDate As DateTime)
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine("                          STATISTICS SUMMARY")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine()

        writer.WriteLine("DATE RANGE OVERVIEW:")
        ' Dates are printed as passed, not as the widened end bound used in the queries.
        writer.WriteLine($"  Start Date:        {startDate:yyyy-MM-dd}")
        writer.WriteLine($"  End Date:          {endDate:yyyy-MM-dd}")
        ' Whole days between the two dates plus one, counting both ends; for example a start
        ' at midnight on the 1st and an end at midnight on the 3rd give 2 + 1 = 3 days. A time
        ' of day on either date can change the Days part.
        writer.WriteLine($"  Duration:          {(endDate - startDate).Days + 1} days")
        writer.WriteLine()

        ' Get totals
        Dim totalRecords As Long = 0
        ' Counted again with the same bounds as ExportDateRange, so it matches the header
        ' total unless rows change in between.
        Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints WHERE Timestamp >= @start AND Timestamp <= @end", conn)
            cmd.Parameters.AddWithValue("@start", startDate)
            cmd.Parameters.AddWithValue("@end", endDate.Date.AddDays(1).AddSeconds(-1))
            totalRecords = Convert.ToInt64(cmd.ExecuteScalar())
        End Using

        writer.WriteLine($"  Total Records:     {totalRecords:N0}")
        writer.WriteLine()

        ' Per-series statistics for date range
        writer.WriteLine("PER-SERIES STATISTICS:")
        writer.WriteLine()
        writer.WriteLine($"{"Series Name",-30} {"Count",10} {"Min",12} {"Max",12} {"Average",12} {"Std Dev",12} {"Range",10}")
        writer.WriteLine(New String("-"c, 108))

        Dim sql As String = "SELECT s.SeriesName, COUNT(*) AS Count, " &
                           "MIN(dp.Value) AS MinVal, MAX(dp.Value) AS MaxVal, " &
                           "AVG(dp.Value) AS AvgVal " &
                           "FROM DataPoints dp " &
                           "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                           "WHERE dp.Timestamp >= @start AND dp.Timestamp <= @end " &
                           "GROUP BY s.SeriesName ORDER BY s.SeriesName"

        Using cmd As New SQLiteCommand(sql, conn)
            cmd.Parameters.AddWithValue("@start", startDate)
            cmd.Parameters.AddWithValue("@end", endDate.Date.AddDays(1).AddSeconds(-1))
            Using reader As SQLiteDataReader = cmd.ExecuteReader()
                While reader.Read()
                    Dim seriesName As String = reader.GetString(0)
                    Dim count As Long = reader.GetInt64(1)
                    Dim minVal As Double = reader.GetDouble(2)
                    Dim maxVal As Double = reader.GetDouble(3)
                    Dim avgVal As Double = reader.GetDouble(4)
                    Dim range As Double = maxVal - minVal
                    ' The Std Dev column therefore always prints 0.0000 in range exports,
                    ' while the session summary computes it in SQL.
                    Dim stdDev As Double = 0 ' Simplified for date range

                    ' Same column layout as the session table, so both kinds of report line up
                    ' alike.
                    writer.WriteLine($"{seriesName,-30} {count,10:N0} {minVal,12:F4} {maxVal,12:F4} {avgVal,12:F4} {stdDev,12:F4} {range,10:F4}")
                End While
            End Using
        End Using

        writer.WriteLine()
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
        writer.WriteLine($"End of Export - {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        writer.WriteLine("═══════════════════════════════════════════════════════════════════════════")
    End Sub

    ''' <summary>
    ''' Write setpoint error analysis if available
    ''' </summary>
    Private Sub WriteSetpointStatistics(writer As StreamWriter, conn As SQLiteConnection, sessionId As String)
        ' Check if any data has setpoints
        Dim hasSetpoints As Boolean = False
        ' This check decides whether the whole section appears; without it an empty table
        ' heading would be printed for sessions that never recorded setpoints.
        Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM DataPoints WHERE SessionId = @session AND Setpoint IS NOT NULL", conn)
            cmd.Parameters.AddWithValue("@session", sessionId)
            hasSetpoints = Convert.ToInt64(cmd.ExecuteScalar()) > 0
        End Using

        If hasSetpoints Then
            writer.WriteLine("SETPOINT ERROR ANALYSIS:")
            writer.WriteLine()
            writer.WriteLine($"{"Series Name",-30} {"Avg Error",12} {"Min Error",12} {"Max Error",12} {"RMS Error",12} {"Count",12}")
            writer.WriteLine(New String("-"c, 108))

            ' Error is Value minus Setpoint, so positive means above the setpoint; only points
            ' with a setpoint count. For errors 3 and −4 the average is −0.5, the minimum −4,
            ' the maximum 3, and the RMS sqrt((9 + 16) / 2) ≈ 3.5355.
            Dim sql As String = "SELECT s.SeriesName, " &
                               "AVG(dp.Value - dp.Setpoint) AS AvgError, " &
                               "MIN(dp.Value - dp.Setpoint) AS MinError, " &
                               "MAX(dp.Value - dp.Setpoint) AS MaxError, " &
                               "SQRT(AVG((dp.Value - dp.Setpoint) * (dp.Value - dp.Setpoint))) AS RMSError, " &
                               "COUNT(*) AS Count " &
                               "FROM DataPoints dp " &
                               "JOIN Series s ON dp.SeriesId = s.SeriesId " &
                               "WHERE dp.SessionId = @session AND dp.Setpoint IS NOT NULL " &
                               "GROUP BY s.SeriesName ORDER BY s.SeriesName"

            Using cmd As New SQLiteCommand(sql, conn)
                cmd.Parameters.AddWithValue("@session", sessionId)
                Using reader As SQLiteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim seriesName As String = reader.GetString(0)
                        Dim avgError As Double = reader.GetDouble(1)
                        Dim minError As Double = reader.GetDouble(2)
                        Dim maxError As Double = reader.GetDouble(3)
                        Dim rmsError As Double = reader.GetDouble(4)
                        Dim count As Long = reader.GetInt64(5)

                        ' Error values use four decimals and the count uses group separators,
                        ' matching the widths of the heading written above.
                        writer.WriteLine($"{seriesName,-30} {avgError,12:F4} {minError,12:F4} {maxError,12:F4} {rmsError,12:F4} {count,12:N0}")
                    End While
                End Using
            End Using

            writer.WriteLine()
        End If
    End Sub

End Class
