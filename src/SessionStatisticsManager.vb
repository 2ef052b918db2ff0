Imports System.Data.SQLite

''' <summary>
''' Represents a single session entry for display in selection dialogs.
''' </summary>
Public Class DataLogSessionInfo
    Public Property SessionId As String
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    Public Property RecordCount As Long
    ''' <summary>
    ''' Worked out on each read from the two times, so it is zero when both keep their default
    ''' value and negative if EndTime is earlier than StartTime.
    ''' </summary>
    Public ReadOnly Property Duration As TimeSpan
        Get
            Return EndTime - StartTime
        End Get
    End Property
    ''' <summary>
    ''' Used as the list text in selection controls; N0 adds group separators, so 12345 records
    ''' shows as "12,345 records" under an English culture.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return $"{SessionId} - {StartTime:yyyy-MM-dd HH:mm:ss} ({RecordCount:N0} records)"
    End Function
End Class

Public Class SessionStatisticsManager
    Private _connectionString As String
    Private _databasePath As String
    Private _seriesNameMapper As SeriesNameMapper

    Public Sub New(databasePath As String)
        Me._databasePath = databasePath
        ' Journal Mode=WAL lets readers work alongside a writer on the same database file.
        ' Every method below opens and disposes its own connection from this string rather
        ' than holding one open.
        Me._connectionString = $"Data Source={databasePath};Version=3;Journal Mode=WAL;"
        EnsureStatisticsTable()
    End Sub

    ''' <summary>
    ''' Same as the one-argument constructor, but keeps the mapper, which enables loop-based
    ''' zone pairing and display-name overrides in CalculateAndSaveStatistics. Without it,
    ''' pairing falls back to the one-to-one default order and names come only from the
    ''' database.
    ''' </summary>
    Public Sub New(databasePath As String, seriesNameMapper As SeriesNameMapper)
        Me._databasePath = databasePath
        Me._connectionString = $"Data Source={databasePath};Version=3;Journal Mode=WAL;"
        Me._seriesNameMapper = seriesNameMapper
        EnsureStatisticsTable()
    End Sub

    ' ===== COLUMNS THAT ARE NEVER ZONE =====
    Private Shared ReadOnly StandalonePatterns() As String = {"Heat PWR", "Cool PWR", "Current SP"}

#Region "Table Creation"
    ''' <summary>
    ''' Safe to run on every construction. A table that lacks either the ParameterName or
    ''' DisplayName column is dropped and rebuilt, which discards its stored rows;
    ''' RecalculateStatistics rebuilds them per session. Any failure here is swallowed and only
    ''' shows up later as empty results.
    ''' </summary>
    Private Sub EnsureStatisticsTable()
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Check if table already exists - if so, verify it has the expected columns
                Dim tableExists As Boolean = False
                ' sqlite_master lists the schema objects, so a count above zero means the
                ' table is already there.
                Using checkCmd As New SQLiteCommand("SELECT COUNT(*) FROM sqlite_master WHERE type='table' AND name='SessionStatistics'", conn)
                    tableExists = Convert.ToInt32(checkCmd.ExecuteScalar()) > 0
                End Using

                If tableExists Then
                    ' Verify the table has the expected columns
                    Dim hasExpectedColumns As Boolean = False
                    Dim hasParameterName As Boolean = False
                    Using pragmaCmd As New SQLiteCommand("PRAGMA table_info(SessionStatistics)", conn)
                        Using reader = pragmaCmd.ExecuteReader()
                            While reader.Read()
                                Dim colName As String = reader.GetString(1)
                                If colName = "ParameterName" Then hasParameterName = True
                                If colName = "DisplayName" Then hasExpectedColumns = True
                            End While
                        End Using
                    End Using

                    ' If table exists but missing new columns, drop and recreate
                    If Not hasExpectedColumns OrElse Not hasParameterName Then
                        Using dropCmd As New SQLiteCommand("DROP TABLE IF EXISTS SessionStatistics", conn)
                            dropCmd.ExecuteNonQuery()
                        End Using
                    End If
                End If

                ' UNIQUE(SessionId, ParameterName) is what lets the INSERT OR REPLACE in
                ' ComputePairedStatistics overwrite a parameter's earlier row instead of
                ' adding a second one. SQLite fills CalculatedDate when a row is written.
                Using cmd As New SQLiteCommand("CREATE TABLE IF NOT EXISTS SessionStatistics (StatId INTEGER PRIMARY KEY AUTOINCREMENT, SessionId INTEGER NOT NULL, ParameterName TEXT NOT NULL, DisplayName TEXT, SetpointParameter TEXT, SetpointDisplayName TEXT, RecordCount INTEGER, StartTime TEXT, EndTime TEXT, PVMin REAL, PVMax REAL, PVAvg REAL, PVStdDev REAL, SPAvg REAL, ErrorMin REAL, ErrorMax REAL, ErrorAvg REAL, ErrorStdDev REAL, CalculatedDate TEXT DEFAULT CURRENT_TIMESTAMP, UNIQUE(SessionId, ParameterName))", conn)
                    cmd.ExecuteNonQuery()
                End Using

                ' Create index for faster lookups
                Using cmd As New SQLiteCommand("CREATE INDEX IF NOT EXISTS idx_sessionstats_session ON SessionStatistics(SessionId)", conn)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Statistics Calculation"
    ''' <summary>
    ''' Calculate and save statistics for temperature parameters in a session.
    ''' Pairs each Zone param with its setpoint using SeriesNameMapper (LoopConfig order).
    ''' Stores Session Setup display names so user customizations carry through.
    ''' </summary>
    Public Sub CalculateAndSaveStatistics(sessionId As Integer)
        ' Runs in two phases on one connection. First it gathers parameter names and pairs
        ' each zone with its setpoint, then it computes and stores one row per pair. An
        ' exception ends the whole run silently, so rows already written stay and the rest are
        ' missing.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Get all distinct parameter names in this session
                Dim paramNames As New List(Of String)
                Dim displayNameMap As New Dictionary(Of String, String)
                ' Lists only parameters that actually have samples for this session. The
                ' display name prefers the per-session override, then the definition's
                ' default, then the internal name itself.
                Using cmd As New SQLiteCommand("SELECT DISTINCT pd.InternalName, " & "  COALESCE(spc.DisplayName, pd.DefaultDisplayName, pd.InternalName) AS DisplayName " & "FROM TimeSeriesData td " & "JOIN ParameterDefinitions pd ON td.ParameterId = pd.ParameterId " & "LEFT JOIN SessionParameterConfig spc ON spc.SessionId = td.SessionId AND spc.ParameterId = pd.ParameterId " & "WHERE td.SessionId = @sid ORDER BY pd.InternalName", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim internalName = reader.GetString(0)
                            Dim displayName = If(reader.IsDBNull(1), internalName, reader.GetString(1))
                            ' DISTINCT covers both columns. If one internal name came back
                            ' with two display names, it would appear twice in paramNames, and
                            ' the dictionary would keep the later name.
                            paramNames.Add(internalName)
                            displayNameMap(internalName) = displayName
                        End While
                    End Using
                End Using

                ' Also check SeriesNameMapper for up-to-date display names
                If _seriesNameMapper IsNot Nothing Then
                    ' A mapper name replaces the stored one only when it is non-empty and
                    ' differs from the internal name. A mapper that just echoes the internal
                    ' name leaves the database name in place.
                    For Each pName In paramNames
                        Dim mapperName = _seriesNameMapper.GetDisplayName(pName)
                        If Not String.IsNullOrEmpty(mapperName) AndAlso mapperName <> pName Then
                            ' Override if the mapper has a different (possibly newer) name
                            If displayNameMap(pName) <> mapperName Then
                                displayNameMap(pName) = mapperName
                            End If
                        End If
                    Next
                End If

                ' === Phase 1: Build pairing list using SeriesNameMapper ===
                ' SeriesNameMapper assigns series IDs based on cascade/port rules.
                ' We map each Zone number to its Setpoint parameter name by probing
                ' the known series name patterns.
                Dim pairs As New List(Of Tuple(Of String, String))    ' (pvParam, spParam)
                Dim usedSetpoints As New HashSet(Of String)
                ' Keyed by the number after "Zone ", with the value being the PID series whose
                ' setpoint belongs to that zone.
                Dim zoneToSeriesId As New Dictionary(Of Integer, Integer)

                ' Build map from LoopConfiguration
                Dim loopConfig = If(_seriesNameMapper IsNot Nothing, _seriesNameMapper.LoopConfig, Nothing)
                If loopConfig IsNot Nothing Then
                    ' Series 1 = Zone 1 (always)
                    zoneToSeriesId(1) = 1
                    ' With loop 1 in cascade, the second series goes to zone 3. Zone 2 then
                    ' gets no entry, and any Zone 2 parameter is stored without a setpoint.
                    If loopConfig.Loop1IsCascade Then
                        zoneToSeriesId(3) = 2
                    Else
                        zoneToSeriesId(2) = 2
                    End If
                    If loopConfig.Loop3Enabled Then
                        ' The zone number for series 3 moves up by one for each of loops 1
                        ' and 2 that is cascade. For example, Loop1IsCascade False
                        ' and Loop2IsCascade True give zone 4, which pairs with "PID 3
                        ' Setpoint".
                        Dim zone3Id As Integer = 3 + If(loopConfig.Loop1IsCascade, 1, 0) + If(loopConfig.Loop2IsCascade, 1, 0)
                        zoneToSeriesId(zone3Id) = 3
                    End If
                    If loopConfig.Loop4Enabled Then
                        ' Same shift as series 3: both loops 1 and 2 in cascade give zone 6,
                        ' either one alone gives zone 5, and otherwise it is zone 4.
                        Dim zone4Id As Integer = 4 + If(loopConfig.Loop1IsCascade, 1, 0) + If(loopConfig.Loop2IsCascade, 1, 0)
                        zoneToSeriesId(zone4Id) = 4
                    End If
                Else
                    ' No loop config: fall back to default order
                    For sid = 1 To 6
                        ' Without a loop configuration, Zone 1 through Zone 6 pair with PID 1
                        ' through PID 6 Setpoint. Zone 7 and above find no entry and are
                        ' stored unpaired.
                        zoneToSeriesId(sid) = sid
                    Next
                End If

                ' Build pairs from known params
                For Each pName In paramNames
                    Dim zoneNum As Integer
                    ' Only names made of "Zone " followed by an integer qualify. "Zone 3"
                    ' yields 3, while "Zone 3A" fails TryParse and is left for the catch-all
                    ' loop below.
                    If pName.StartsWith("Zone ") AndAlso Integer.TryParse(pName.Substring(5).Trim(), zoneNum) Then
                        If zoneToSeriesId.ContainsKey(zoneNum) Then
                            Dim seriesId = zoneToSeriesId(zoneNum)
                            ' Example: with the default order, "Zone 2" maps to series 2 and
                            ' is paired with "PID 2 Setpoint" only if that parameter has
                            ' samples in this session; otherwise it is stored with no
                            ' setpoint.
                            Dim spName As String = $"PID {seriesId} Setpoint"
                            If paramNames.Contains(spName) Then
                                pairs.Add(Tuple.Create(pName, spName))
                                ' The zone name, not the setpoint name, goes into the set. The
                                ' loop below therefore skips this zone, but still gives the
                                ' setpoint parameter a row of its own.
                                usedSetpoints.Add(pName)
                            Else
                                pairs.Add(Tuple.Create(pName, CStr(Nothing)))
                                usedSetpoints.Add(pName)
                            End If
                        Else
                            pairs.Add(Tuple.Create(pName, CStr(Nothing)))
                            usedSetpoints.Add(pName)
                        End If
                    End If
                Next

                ' Catch-all pass: every parameter not handled above, such as setpoint
                ' parameters and names that did not parse as zones, gets a row with no
                ' setpoint. The HashSet keeps a repeated name from being added twice here.
                For Each pName In paramNames
                    If Not usedSetpoints.Contains(pName) Then
                        pairs.Add(Tuple.Create(pName, CStr(Nothing)))
                        usedSetpoints.Add(pName)
                    End If
                Next

                ' === Phase 2: Compute statistics for each pair ===
                Dim count As Integer = 0
                ' Pairs are processed in list order: zones in name order first, then
                ' everything else. Each call writes at most one row and swallows its own
                ' errors, so one bad parameter does not stop the others.
                For Each pair In pairs
                    Dim pvParam As String = pair.Item1
                    Dim spParam As String = pair.Item2
                    Dim pvDisplay As String = If(displayNameMap.ContainsKey(pvParam), displayNameMap(pvParam), pvParam)
                    Dim spDisplay As String = Nothing
                    ' spDisplay stays Nothing for unpaired parameters and is stored as NULL.
                    If Not String.IsNullOrEmpty(spParam) AndAlso displayNameMap.ContainsKey(spParam) Then
                        spDisplay = displayNameMap(spParam)
                    End If
                    ComputePairedStatistics(conn, sessionId, pvParam, pvDisplay, spParam, spDisplay)
                    count += 1
                Next

            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Compute PV and Error statistics for a single parameter pair with timestamp matching.
    ''' </summary>
    Private Sub ComputePairedStatistics(conn As SQLiteConnection, sessionId As Integer, pvParam As String, pvDisplayName As String, spParam As String, spDisplayName As String)
        ' Reads the samples, then computes PV statistics over every parsed PV value and error
        ' statistics only over samples whose setpoint matched. It writes one row on the
        ' caller's open connection and leaves that connection open.
        Try
            Dim pvValues As New List(Of Double)
            Dim spValuesList As New List(Of Double)
            Dim errors As New List(Of Double)

            Dim startTime As String = ""
            Dim endTime As String = ""

            ' Query DataLog first, then Chart
            For Each freqType In {"DataLog", "Chart"}
                ' DataLog samples come first. Chart samples are read only when the DataLog
                ' pass produced no parseable PV value, so the two sources are never mixed in
                ' one row.
                If pvValues.Count > 0 Then Exit For

                ' The LEFT JOIN keeps every PV sample even when no setpoint sample shares its
                ' timestamp. Such rows count toward the PV statistics but add no error.
                If Not String.IsNullOrEmpty(spParam) Then
                    ' Samples are matched on the first 19 characters of the timestamp text,
                    ' for example "yyyy-MM-dd HH:mm:ss", so fractional seconds are ignored. If
                    ' several setpoint samples fall in the same second, the PV sample comes
                    ' back once per match and is counted that many times.
                    Dim sql As String = "SELECT pv.Value, sp.Value, pv.Timestamp " &
                        "FROM TimeSeriesData pv " &
                        "JOIN ParameterDefinitions pd_pv ON pv.ParameterId = pd_pv.ParameterId " &
                        "LEFT JOIN (" &
                        "  SELECT sp2.Value, sp2.Timestamp, sp2.SessionId, sp2.FrequencyType " &
                        "  FROM TimeSeriesData sp2 " &
                        "  JOIN ParameterDefinitions pd_sp2 ON sp2.ParameterId = pd_sp2.ParameterId " &
                        "  WHERE pd_sp2.InternalName = @spParam " &
                        ") sp ON SUBSTR(pv.Timestamp, 1, 19) = SUBSTR(sp.Timestamp, 1, 19) " &
                        "  AND sp.SessionId = pv.SessionId " &
                        "  AND sp.FrequencyType = pv.FrequencyType " &
                        "WHERE pv.SessionId = @sid " &
                        "  AND pd_pv.InternalName = @pvParam " &
                        "  AND pv.FrequencyType = @freqType " &
                        "ORDER BY pv.Timestamp"

                    Using cmd As New SQLiteCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@sid", sessionId)
                        cmd.Parameters.AddWithValue("@pvParam", pvParam)
                        cmd.Parameters.AddWithValue("@spParam", spParam)
                        cmd.Parameters.AddWithValue("@freqType", freqType)
                        Using rdr = cmd.ExecuteReader()
                            While rdr.Read()
                                Dim pvVal As Double
                                ' Values are parsed as text after CleanValue, using the
                                ' current culture's number format. A row whose PV does not
                                ' parse is skipped entirely, timestamp included.
                                If Not rdr.IsDBNull(0) AndAlso Double.TryParse(CleanValue(rdr.GetValue(0).ToString()), pvVal) Then
                                    pvValues.Add(pvVal)
                                    Dim spVal As Double
                                    If Not rdr.IsDBNull(1) AndAlso Double.TryParse(CleanValue(rdr.GetValue(1).ToString()), spVal) Then
                                        spValuesList.Add(spVal)
                                        ' Error is PV minus setpoint: PV 101.5 against
                                        ' setpoint 100 gives +1.5, so a positive value means
                                        ' above the setpoint.
                                        errors.Add(pvVal - spVal)
                                    End If
                                    Dim rowTime As String = rdr.GetString(2)
                                    ' Rows arrive in timestamp order, so the first parsed row
                                    ' gives StartTime and the last gives EndTime, both kept as
                                    ' the stored text.
                                    If String.IsNullOrEmpty(startTime) Then startTime = rowTime
                                    endTime = rowTime
                                End If
                            End While
                        End Using
                    End Using
                Else
                    ' Without a setpoint, only the PV samples are read, and the setpoint and
                    ' error lists stay empty.
                    Dim sql As String = "SELECT td.Value, td.Timestamp " &
                        "FROM TimeSeriesData td " &
                        "JOIN ParameterDefinitions pd ON td.ParameterId = pd.ParameterId " &
                        "WHERE td.SessionId = @sid " &
                        "  AND pd.InternalName = @pvParam " &
                        "  AND td.FrequencyType = @freqType " &
                        "ORDER BY td.Timestamp"

                    Using cmd As New SQLiteCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@sid", sessionId)
                        cmd.Parameters.AddWithValue("@pvParam", pvParam)
                        cmd.Parameters.AddWithValue("@freqType", freqType)
                        Using rdr = cmd.ExecuteReader()
                            While rdr.Read()
                                Dim pvVal As Double
                                If Not rdr.IsDBNull(0) AndAlso Double.TryParse(CleanValue(rdr.GetValue(0).ToString()), pvVal) Then
                                    pvValues.Add(pvVal)
                                    Dim rowTime As String = rdr.GetString(1)
                                    If String.IsNullOrEmpty(startTime) Then startTime = rowTime
                                    endTime = rowTime
                                End If
                            End While
                        End Using
                    End Using
                End If
            Next

            ' If neither source has a parseable sample, no row is written and the parameter is
            ' absent from the report.
            If pvValues.Count = 0 Then Return

            Dim pvMin As Double = pvValues.Min()
            Dim pvMax As Double = pvValues.Max()
            Dim pvAvg As Double = pvValues.Average()
            ' Example: PV values 99, 100 and 101 give min 99, max 101, average 100 and a
            ' sample deviation of sqrt(2 / 2) = 1.
            Dim pvStdDev As Double = CalculateStdDev(pvValues, pvAvg)

            ' These DBNull defaults store NULL in the setpoint and error columns when nothing
            ' matched. GetSessionStatistics reads such columns back as Nothing rather than
            ' zero.
            Dim spAvgValue As Object = DBNull.Value
            Dim errMinValue As Object = DBNull.Value
            Dim errMaxValue As Object = DBNull.Value
            Dim errAvgValue As Object = DBNull.Value
            Dim errStdValue As Object = DBNull.Value

            ' spValuesList and errors always grow together, so a non-empty setpoint list means
            ' errors has values for Min, Max and Average.
            If spValuesList.Count > 0 Then
                Dim spAvg As Double = spValuesList.Average()
                Dim errAvg As Double = errors.Average()
                spAvgValue = spAvg
                errMinValue = errors.Min()
                errMaxValue = errors.Max()
                errAvgValue = errAvg
                errStdValue = CalculateStdDev(errors, errAvg)
            End If

            ' Writing the same session and parameter again deletes the old row and inserts a
            ' new one, which gets a new StatId and CalculatedDate.
            Using insCmd As New SQLiteCommand("INSERT OR REPLACE INTO SessionStatistics " & "(SessionId, ParameterName, DisplayName, SetpointParameter, SetpointDisplayName, " & "RecordCount, StartTime, EndTime, " & "PVMin, PVMax, PVAvg, PVStdDev, SPAvg, " & "ErrorMin, ErrorMax, ErrorAvg, ErrorStdDev) " & "VALUES (@sid, @pvParam, @pvDisplay, @spParam, @spDisplay, @count, @startTime, @endTime, " & "@pvMin, @pvMax, @pvAvg, @pvStdDev, @spAvg, " & "@errMin, @errMax, @errAvg, @errStdDev)", conn)
                insCmd.Parameters.AddWithValue("@sid", sessionId)
                insCmd.Parameters.AddWithValue("@pvParam", pvParam)
                ' Empty display names go in as NULL, and GetSessionStatistics then shows the
                ' internal name instead.
                insCmd.Parameters.AddWithValue("@pvDisplay", If(Not String.IsNullOrEmpty(pvDisplayName), CObj(pvDisplayName), DBNull.Value))
                insCmd.Parameters.AddWithValue("@spParam", If(Not String.IsNullOrEmpty(spParam), CObj(spParam), DBNull.Value))
                insCmd.Parameters.AddWithValue("@spDisplay", If(Not String.IsNullOrEmpty(spDisplayName), CObj(spDisplayName), DBNull.Value))
                ' RecordCount counts parsed PV samples, including those without a matching
                ' setpoint, so it can be larger than the number of values behind the error
                ' statistics.
                insCmd.Parameters.AddWithValue("@count", pvValues.Count)
                insCmd.Parameters.AddWithValue("@startTime", startTime)
                insCmd.Parameters.AddWithValue("@endTime", endTime)
                insCmd.Parameters.AddWithValue("@pvMin", pvMin)
                insCmd.Parameters.AddWithValue("@pvMax", pvMax)
                insCmd.Parameters.AddWithValue("@pvAvg", pvAvg)
                insCmd.Parameters.AddWithValue("@pvStdDev", pvStdDev)
                insCmd.Parameters.AddWithValue("@spAvg", spAvgValue)
                insCmd.Parameters.AddWithValue("@errMin", errMinValue)
                insCmd.Parameters.AddWithValue("@errMax", errMaxValue)
                insCmd.Parameters.AddWithValue("@errAvg", errAvgValue)
                insCmd.Parameters.AddWithValue("@errStdDev", errStdValue)
                insCmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clean a raw DB string value - strip WinForms object type prefixes.
    ''' </summary>
    Private Function CleanValue(raw As String) As String
        ' Returns trimmed text ready for Double.TryParse. A string that looks like a control's
        ' ToString output keeps only what follows "Text: ", so "System.Windows.Forms.TextBox,
        ' Text: 25.3" becomes "25.3". Without that marker, the whole string is trimmed and
        ' returned.
        If String.IsNullOrEmpty(raw) Then Return ""
        If raw.Contains("System.Windows.Forms.") Then
            Dim idx = raw.IndexOf("Text: ")
            If idx >= 0 Then
                Return raw.Substring(idx + 6).Trim()
            End If
        End If
        Return raw.Trim()
    End Function

    ''' <summary>
    ''' Calculate standard deviation for a list of values given the average.
    ''' </summary>
    Private Function CalculateStdDev(values As List(Of Double), average As Double) As Double
        ' Sample standard deviation, dividing by n - 1; zero or one value returns 0 instead of
        ' dividing by zero. Example: 1, 2 and 3 with average 2 give sumSq 2, then sqrt(2 / 2)
        ' = 1.
        If values Is Nothing OrElse values.Count <= 1 Then Return 0
        Dim sumSq As Double = 0
        For Each v In values
            sumSq += (v - average) * (v - average)
        Next
        Return Math.Sqrt(sumSq / (values.Count - 1))
    End Function
#End Region

#Region "Statistics Query"
    ''' <summary>
    ''' Get all saved statistics rows for a session.
    ''' </summary>
    Public Function GetSessionStatistics(sessionId As Integer) As List(Of ZoneStatisticsRow)
        ' Returns an empty list, never Nothing, when the session has no rows or any error
        ' occurs.
        Dim results As New List(Of ZoneStatisticsRow)
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                ' Sorted by internal name as text, so "Zone 10" comes before "Zone 2", and the
                ' order differs from the pairing order used when writing.
                Using cmd As New SQLiteCommand("SELECT ParameterName, DisplayName, SetpointParameter, SetpointDisplayName, " & "RecordCount, StartTime, EndTime, " & "PVMin, PVMax, PVAvg, PVStdDev, SPAvg, " & "ErrorMin, ErrorMax, ErrorAvg, ErrorStdDev " & "FROM SessionStatistics WHERE SessionId = @sid ORDER BY ParameterName", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using rdr = cmd.ExecuteReader()
                        While rdr.Read()
                            ' NULL PV columns read as 0, while NULL setpoint and error columns
                            ' read as Nothing. This lets the report tell an unpaired parameter
                            ' from a real zero error.
                            results.Add(New ZoneStatisticsRow() With {
                                .ParameterName = rdr.GetString(0),
                                .DisplayName = If(rdr.IsDBNull(1), rdr.GetString(0), rdr.GetString(1)),
                                .SetpointParameter = If(rdr.IsDBNull(2), "", rdr.GetString(2)),
                                .SetpointDisplayName = If(rdr.IsDBNull(3), "", rdr.GetString(3)),
                                .RecordCount = If(rdr.IsDBNull(4), 0, rdr.GetInt32(4)),
                                .StartTime = If(rdr.IsDBNull(5), "", rdr.GetString(5)),
                                .EndTime = If(rdr.IsDBNull(6), "", rdr.GetString(6)),
                                .PVMin = If(rdr.IsDBNull(7), 0, rdr.GetDouble(7)),
                                .PVMax = If(rdr.IsDBNull(8), 0, rdr.GetDouble(8)),
                                .PVAvg = If(rdr.IsDBNull(9), 0, rdr.GetDouble(9)),
                                .PVStdDev = If(rdr.IsDBNull(10), 0, rdr.GetDouble(10)),
                                .SPAvg = If(rdr.IsDBNull(11), CType(Nothing, Double?), rdr.GetDouble(11)),
                                .ErrorMin = If(rdr.IsDBNull(12), CType(Nothing, Double?), rdr.GetDouble(12)),
                                .ErrorMax = If(rdr.IsDBNull(13), CType(Nothing, Double?), rdr.GetDouble(13)),
                                .ErrorAvg = If(rdr.IsDBNull(14), CType(Nothing, Double?), rdr.GetDouble(14)),
                                .ErrorStdDev = If(rdr.IsDBNull(15), CType(Nothing, Double?), rdr.GetDouble(15))
                            })
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try
        Return results
    End Function

    ''' <summary>
    ''' Check if statistics exist for a session.
    ''' </summary>
    Public Function HasStatistics(sessionId As Integer) As Boolean
        ' Any failure, including a missing table, reports False.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM SessionStatistics WHERE SessionId = @sid", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Return Convert.ToInt32(cmd.ExecuteScalar()) > 0
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Show the statistics report dialog for a session.
    ''' Always recalculates to ensure DB has current data.
    ''' </summary>
    Public Sub ShowStatisticsReport(sessionId As Integer, owner As Form)
        ' Recalculates before every display, so the dialog reflects the current samples and
        ' pairing rules even if rows were stored earlier. A failure during recalculation is
        ' swallowed there and surfaces only as the no-data message.
        Try
            RecalculateStatistics(sessionId)
            Dim stats = GetSessionStatistics(sessionId)
            If stats.Count = 0 Then
                MessageBox.Show("No data found for this session." & vbCrLf &
                                "Statistics require parameters to be enabled in Data Log Setup.",
                                "No Statistics Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' Session 7 with no readable name is titled "Session 7".
            Dim sessionName As String = GetSessionName(sessionId)
            ' Using disposes the dialog once ShowDialog returns, and passing owner keeps it
            ' modal over the calling window.
            Using dlg As New StatisticsReportDialog(stats, sessionId, sessionName)
                dlg.ShowDialog(owner)
            End Using
        Catch ex As Exception
            MessageBox.Show("Error generating statistics report: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Always drop and recreate statistics for a session.
    ''' Ensures DB always matches current logic.
    ''' </summary>
    Public Sub RecalculateStatistics(sessionId As Integer)
        ' Deleting first removes rows for parameters that no longer have samples, which INSERT
        ' OR REPLACE alone would leave behind. The delete's connection is closed before
        ' CalculateAndSaveStatistics opens its own. If the delete throws, the calculation is
        ' skipped.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("DELETE FROM SessionStatistics WHERE SessionId = @sid", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            CalculateAndSaveStatistics(sessionId)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Get session display name for dialog title.
    ''' </summary>
    Private Function GetSessionName(sessionId As Integer) As String
        ' Reads the name from LoggingSessions. A missing row, a NULL name or any error all
        ' lead to the generic label returned below.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("SELECT SessionName FROM LoggingSessions WHERE SessionId = @sid", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Dim result = cmd.ExecuteScalar()
                    If result IsNot Nothing AndAlso result IsNot DBNull.Value Then
                        Return result.ToString()
                    End If
                End Using
            End Using
        Catch
        End Try
        Return "Session " & sessionId.ToString()
    End Function
#End Region

End Class
