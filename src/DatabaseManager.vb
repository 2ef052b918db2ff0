Imports System.Data.SQLite
Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' Each public method opens its own SQLiteConnection and disposes it before returning, so no
''' connection or reader outlives a call. Only two kinds of state persist between calls. The
''' parameter-ID cache is filled once by the constructor. The two step-parameter IDs are written by
''' the BuildZoneParameterMaps overloads and read by GetSessionInfoForAnalytics, so for a given
''' session the map builder must run before the session info is requested.
''' </summary>
Public Class DatabaseManager
    ''' <summary>
    ''' Built once in the constructor from the given path and shared by every method; it selects the
    ''' version 3 SQLite file format.
    ''' </summary>
    Private _connectionString As String
    ''' <summary>
    ''' Kept exactly as passed to the constructor, with no normalisation to a full path.
    ''' </summary>
    Private _dbPath As String

    ' Cache for parameter IDs to avoid repeated DB lookups
    Private _parameterIdCache As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)

    ' Last-known parameter IDs for step number/type (populated when BuildZoneParameterMaps runs)
    ' Read by GetSessionInfoForAnalytics
    Private _lastStepNumberParamId As String = ""
    ''' <summary>
    ''' Both step IDs hold a ParameterId as text, because the map builders read ParameterId with
    ''' ToString. An empty string means the last map build found no such parameter in its session.
    ''' </summary>
    Private _lastStepTypeParamId As String = ""

    ''' <summary>
    ''' Returns the constructor argument unchanged, so a relative path stays relative.
    ''' </summary>
    Public ReadOnly Property DatabasePath As String
        Get
            Return _dbPath
        End Get
    End Property

    ' Parameters that store text values (case-insensitive matching)
    Private Shared ReadOnly TextParameters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "Profile Status",
        "User Name",
        "Active Profile",
        "Current Step Type"
    }

    ' Parameters that store boolean values (ON/OFF)
    Private Shared ReadOnly BooleanParameters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "Event Output 1", "Event Output 2", "Event Output 3", "Event Output 4",
        "Event Output 5", "Event Output 6", "Event Output 7", "Event Output 8"
    }

    ''' <summary>
    ''' The order of steps matters. The directory must exist before SQLite can create the file, and
    ''' the schema and seed rows must exist before LoadParameterIdCache reads them. Otherwise a
    ''' brand-new database would leave the cache empty, and every logged value would be skipped. Any
    ''' SQLite error during these steps propagates out of the constructor.
    ''' </summary>
    Public Sub New(databasePath As String)
        _dbPath = databasePath
        _connectionString = $"Data Source={databasePath};Version=3;"

        ' Ensure directory exists
        Dim dir = Path.GetDirectoryName(databasePath)
        ' A bare file name has no directory part, so nothing is created and the database file
        ' lands in the process's current directory.
        If Not String.IsNullOrEmpty(dir) AndAlso Not Directory.Exists(dir) Then
            Directory.CreateDirectory(dir)
        End If

        InitializeDatabase()
        ' The cache is loaded only here. Rows added to ParameterDefinitions later are not seen by
        ' GetParameterId or LogDataPoints until a new instance is constructed.
        LoadParameterIdCache()
    End Sub

    ''' <summary>
    ''' Create the database schema if it doesn't exist
    ''' </summary>
    Private Sub InitializeDatabase()
        ' One connection and one reusable command run every schema statement. Each CREATE uses IF
        ' NOT EXISTS, so running this against an existing database changes nothing for tables and
        ' indexes already there.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                ' Create LoggingSessions table with TrendName column
                cmd.CommandText = "
                    CREATE TABLE IF NOT EXISTS LoggingSessions (
                        SessionId INTEGER PRIMARY KEY AUTOINCREMENT,
                        SessionName TEXT NOT NULL,
                        StartTime TEXT NOT NULL,
                        EndTime TEXT,
                        EquipmentName TEXT,
                        ChartFrequencySeconds INTEGER,
                        DataLogFrequencySeconds INTEGER,
                        Notes TEXT,
                        IsTrendSession INTEGER NOT NULL DEFAULT 0,
                        TrendName TEXT
                    )"
                ' IsTrendSession defaults to 0, so rows inserted by CreateSession are permanent
                ' sessions with a NULL TrendName; only CreateTrendSession writes 1 and a name.
                cmd.ExecuteNonQuery()

                ' Create ParameterDefinitions table
                cmd.CommandText = "
                    CREATE TABLE IF NOT EXISTS ParameterDefinitions (
                        ParameterId INTEGER PRIMARY KEY,
                        InternalName TEXT NOT NULL UNIQUE,
                        DefaultDisplayName TEXT NOT NULL,
                        Category TEXT,
                        FrequencyType TEXT DEFAULT 'Both',
                        DefaultUnits TEXT
                    )"
                ' ParameterId is not AUTOINCREMENT because the seed supplies explicit IDs. The
                ' UNIQUE InternalName means a second seeding would fail, and the row-count check
                ' in SeedParameterDefinitions prevents that.
                cmd.ExecuteNonQuery()

                ' Create SessionParameterConfig table
                cmd.CommandText = "
                    CREATE TABLE IF NOT EXISTS SessionParameterConfig (
                        SessionId INTEGER NOT NULL,
                        ParameterId INTEGER NOT NULL,
                        DisplayName TEXT NOT NULL,
                        Units TEXT,
                        IsEnabledChart INTEGER NOT NULL DEFAULT 0,
                        IsEnabledDataLog INTEGER NOT NULL DEFAULT 0,
                        PRIMARY KEY (SessionId, ParameterId),
                        FOREIGN KEY (SessionId) REFERENCES LoggingSessions(SessionId),
                        FOREIGN KEY (ParameterId) REFERENCES ParameterDefinitions(ParameterId)
                    )"
                ' The composite primary key allows one configuration row per parameter per
                ' session. The INSERT OR REPLACE statements in SaveSessionParameterConfig and
                ' UpsertSessionParameterConfig depend on this key to overwrite rather than
                ' duplicate.
                cmd.ExecuteNonQuery()

                ' Create TimeSeriesData table with TextValue column
                cmd.CommandText = "
                    CREATE TABLE IF NOT EXISTS TimeSeriesData (
                        Id INTEGER PRIMARY KEY AUTOINCREMENT,
                        SessionId INTEGER NOT NULL,
                        Timestamp TEXT NOT NULL,
                        ParameterId INTEGER NOT NULL,
                        Value REAL,
                        TextValue TEXT,
                        FrequencyType TEXT,
                        FOREIGN KEY (SessionId) REFERENCES LoggingSessions(SessionId),
                        FOREIGN KEY (ParameterId) REFERENCES ParameterDefinitions(ParameterId)
                    )"
                ' A row carries a reading in either Value or TextValue. LogDataPoints fills
                ' exactly one of them and leaves the other NULL, and GetSessionDataForAnalytics
                ' turns the NULL side into 0.0 or "".
                cmd.ExecuteNonQuery()

                ' Migration: Add TextValue column if it doesn't exist (for existing databases)
                Dim columnExists = False
                cmd.CommandText = "PRAGMA table_info(TimeSeriesData)"
                ' The reader's Using block closes it before the same command object is reused for
                ' the ALTER statement.
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        If reader("name").ToString().Equals("TextValue", StringComparison.OrdinalIgnoreCase) Then
                            columnExists = True
                            Exit While
                        End If
                    End While
                End Using

                ' CREATE TABLE IF NOT EXISTS never alters a table that already exists, so a
                ' TimeSeriesData table created without TextValue only gains the column through
                ' this ALTER.
                If Not columnExists Then
                    cmd.CommandText = "ALTER TABLE TimeSeriesData ADD COLUMN TextValue TEXT"
                    cmd.ExecuteNonQuery()
                End If

                ' Create SessionStatistics table, with the columns SessionStatisticsManager writes and reads
                cmd.CommandText = "
                    CREATE TABLE IF NOT EXISTS SessionStatistics (
                        StatId INTEGER PRIMARY KEY AUTOINCREMENT,
                        SessionId INTEGER NOT NULL,
                        ParameterName TEXT NOT NULL, DisplayName TEXT,
                        SetpointParameter TEXT, SetpointDisplayName TEXT,
                        RecordCount INTEGER, StartTime TEXT, EndTime TEXT,
                        PVMin REAL, PVMax REAL, PVAvg REAL, PVStdDev REAL, SPAvg REAL,
                        ErrorMin REAL, ErrorMax REAL, ErrorAvg REAL, ErrorStdDev REAL,
                        CalculatedDate TEXT DEFAULT CURRENT_TIMESTAMP,
                        UNIQUE(SessionId, ParameterName)
                    )"
                ' Rows here are removed together with their session by DeleteTrendSession and both
                ' purge methods.
                cmd.ExecuteNonQuery()

                ' Create indexes
                cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_timeseries_session_timestamp ON TimeSeriesData(SessionId, Timestamp)"
                ' Matches the WHERE SessionId … ORDER BY Timestamp read in
                ' GetSessionDataForAnalytics.
                cmd.ExecuteNonQuery()

                cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_timeseries_session_param ON TimeSeriesData(SessionId, ParameterId)"
                ' Serves the per-session counts and deletes, and the distinct-parameter join in
                ' the zone map builders.
                cmd.ExecuteNonQuery()

                cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_sessionconfig_session ON SessionParameterConfig(SessionId)"
                ' Serves the per-session reads, deletes and the copy check on configuration rows.
                cmd.ExecuteNonQuery()

                ' Migration: Add trend columns to LoggingSessions if they don't exist (for existing databases)
                Dim hasTrendFlag = False
                Dim hasTrendName = False
                cmd.CommandText = "PRAGMA table_info(LoggingSessions)"
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim colName = reader("name").ToString()
                        If colName.Equals("IsTrendSession", StringComparison.OrdinalIgnoreCase) Then hasTrendFlag = True
                        If colName.Equals("TrendName", StringComparison.OrdinalIgnoreCase) Then hasTrendName = True
                    End While
                End Using

                If Not hasTrendFlag Then
                    cmd.CommandText = "ALTER TABLE LoggingSessions ADD COLUMN IsTrendSession INTEGER NOT NULL DEFAULT 0"
                    cmd.ExecuteNonQuery()
                End If

                If Not hasTrendName Then
                    cmd.CommandText = "ALTER TABLE LoggingSessions ADD COLUMN TrendName TEXT"
                    cmd.ExecuteNonQuery()
                End If

                ' Index for trend session queries
                cmd.CommandText = "CREATE INDEX IF NOT EXISTS idx_sessions_trend ON LoggingSessions(IsTrendSession)"
                ' Serves the IsTrendSession filters in GetTrendSessions, both purges and
                ' GetMostRecentPermanentSessionId.
                cmd.ExecuteNonQuery()
            End Using
        End Using

        ' Seed parameter definitions
        SeedParameterDefinitions()
    End Sub

    ''' <summary>
    ''' Populate ParameterDefinitions with known parameter mappings
    ''' </summary>
    Private Sub SeedParameterDefinitions()
        ' Seeding is all or nothing. If any definition row exists, the whole seed is skipped.
        ' Otherwise every row goes in under one transaction, and a failure before Commit leaves
        ' the table empty, so the next construction tries again.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()

            ' Check if already seeded
            Using checkCmd As New SQLiteCommand("SELECT COUNT(*) FROM ParameterDefinitions", conn)
                ' COUNT(*) comes back as a 64-bit integer and is narrowed here.
                Dim count = Convert.ToInt32(checkCmd.ExecuteScalar())
                ' Returning inside the Using blocks still disposes the command and connection.
                ' Because of this check, definitions added to the seed list never reach a database
                ' that already holds any rows.
                If count > 0 Then Return ' Already seeded
            End Using

            ' Inserting the rows under one transaction makes the whole seed a single commit
            ' instead of one commit per row.
            Using transaction = conn.BeginTransaction()
                Using cmd = New SQLiteCommand(conn)
                    ' One prepared insert with six typed parameters is reused for every row, and
                    ' InsertParam only swaps the values before each execution.
                    cmd.CommandText = "INSERT INTO ParameterDefinitions (ParameterId, InternalName, DefaultDisplayName, Category, FrequencyType, DefaultUnits) VALUES (@id, @name, @display, @cat, @freq, @units)"
                    cmd.Parameters.Add("@id", DbType.Int32)
                    cmd.Parameters.Add("@name", DbType.String)
                    cmd.Parameters.Add("@display", DbType.String)
                    cmd.Parameters.Add("@cat", DbType.String)
                    cmd.Parameters.Add("@freq", DbType.String)
                    ' The internal names below are matched by the zone map builders. "Zone n" is
                    ' read as a zone's process value. "PID n suffix" is split at the first space
                    ' after the number: suffixes containing HEAT and PWR or COOL and PWR become
                    ' heat or cool output, a "Current SP" suffix becomes the current setpoint, and
                    ' a "Setpoint" suffix becomes the setpoint. Display names equal internal names
                    ' throughout the seed.
                    cmd.Parameters.Add("@units", DbType.String)

                    ' Zone Temperature Parameters (101-106 in shared memory)
                    InsertParam(cmd, 1, "Zone 1", "Zone 1", "Zone", "Both", "")
                    InsertParam(cmd, 2, "Zone 2", "Zone 2", "Zone", "Both", "")
                    InsertParam(cmd, 3, "Zone 3", "Zone 3", "Zone", "Both", "")
                    InsertParam(cmd, 4, "Zone 4", "Zone 4", "Zone", "Both", "")
                    InsertParam(cmd, 5, "Zone 5", "Zone 5", "Zone", "Both", "")
                    InsertParam(cmd, 6, "Zone 6", "Zone 6", "Zone", "Both", "")

                    ' PID Heat Power (201-204 in shared memory)
                    InsertParam(cmd, 11, "PID 1 Heat PWR", "PID 1 Heat PWR", "PID", "Both", "%")
                    InsertParam(cmd, 12, "PID 2 Heat PWR", "PID 2 Heat PWR", "PID", "Both", "%")
                    InsertParam(cmd, 13, "PID 3 Heat PWR", "PID 3 Heat PWR", "PID", "Both", "%")
                    InsertParam(cmd, 14, "PID 4 Heat PWR", "PID 4 Heat PWR", "PID", "Both", "%")

                    ' PID Cool Power (208-211 in shared memory)
                    InsertParam(cmd, 21, "PID 1 Cool PWR", "PID 1 Cool PWR", "PID", "Both", "%")
                    InsertParam(cmd, 22, "PID 2 Cool PWR", "PID 2 Cool PWR", "PID", "Both", "%")
                    InsertParam(cmd, 23, "PID 3 Cool PWR", "PID 3 Cool PWR", "PID", "Both", "%")
                    InsertParam(cmd, 24, "PID 4 Cool PWR", "PID 4 Cool PWR", "PID", "Both", "%")

                    ' PID Setpoint (215-218 in shared memory)
                    InsertParam(cmd, 51, "PID 1 Setpoint", "PID 1 Setpoint", "PID", "Both", "")
                    InsertParam(cmd, 52, "PID 2 Setpoint", "PID 2 Setpoint", "PID", "Both", "")
                    InsertParam(cmd, 53, "PID 3 Setpoint", "PID 3 Setpoint", "PID", "Both", "")
                    InsertParam(cmd, 54, "PID 4 Setpoint", "PID 4 Setpoint", "PID", "Both", "")

                    ' PID Current SP (222-224 in shared memory)
                    InsertParam(cmd, 61, "PID 1 Current SP", "PID 1 Current SP", "PID", "Both", "")
                    InsertParam(cmd, 62, "PID 2 Current SP", "PID 2 Current SP", "PID", "Both", "")
                    InsertParam(cmd, 63, "PID 3 Current SP", "PID 3 Current SP", "PID", "Both", "")
                    InsertParam(cmd, 64, "PID 4 Current SP", "PID 4 Current SP", "PID", "Both", "")

                    ' Limit Parameters (227-228 in shared memory)
                    InsertParam(cmd, 71, "Limit 1", "Limit 1", "Limit", "Both", "")
                    ' Limit, tolerance, setpoint, variable and analog names carry neither a "Zone
                    ' " nor a "PID " prefix, so the zone map builders ignore them, and
                    ' LogDataPoints stores them through numeric parsing.
                    InsertParam(cmd, 72, "Limit 2", "Limit 2", "Limit", "Both", "")

                    ' Tolerance Band Parameters (231-234 in shared memory)
                    InsertParam(cmd, 81, "High Band", "High Band", "Tolerance", "Both", "")
                    InsertParam(cmd, 82, "Low Band", "Low Band", "Tolerance", "Both", "")
                    InsertParam(cmd, 83, "High Band 2", "High Band 2", "Tolerance", "Both", "")
                    InsertParam(cmd, 84, "Low Band 2", "Low Band 2", "Tolerance", "Both", "")

                    ' Current Setpoint Parameters (236-237 in shared memory)
                    InsertParam(cmd, 91, "Current Setpoint", "Current Setpoint", "Setpoint", "Both", "")
                    InsertParam(cmd, 92, "Current Setpoint 2", "Current Setpoint 2", "Setpoint", "Both", "")

                    ' Target Setpoint Parameters (238-239 in shared memory)
                    InsertParam(cmd, 93, "Target Setpoint", "Target Setpoint", "Setpoint", "Both", "")
                    InsertParam(cmd, 94, "Target Setpoint 2", "Target Setpoint 2", "Setpoint", "Both", "")

                    ' Additional Target Setpoint Parameters
                    InsertParam(cmd, 95, "Target Setpoint 3", "Target Setpoint 3", "Setpoint", "Both", "")
                    InsertParam(cmd, 96, "Target Setpoint 4", "Target Setpoint 4", "Setpoint", "Both", "")

                    ' Variables 1-16 (241-256 in shared memory)
                    For i = 1 To 16
                        ' Produces IDs 101 to 116 named "Variable 1" to "Variable 16", each with
                        ' DefaultUnits "PROC".
                        InsertParam(cmd, 100 + i, $"Variable {i}", $"Variable {i}", "Variable", "Both", "PROC")
                    Next

                    ' Analog Input Parameters (257-280 in shared memory: 6 variables × 4 channels)
                    ' Format: Analog 11-14 (Var 1, Ch 1-4), Analog 21-24 (Var 2, Ch 1-4), etc.
                    Dim paramId = 201
                    For varNum = 1 To 6
                        For channelNum = 1 To 4
                            ' The tens digit is the variable number and the units digit is the
                            ' channel. This reads unambiguously only because channels stop at 4.
                            Dim analogNum = varNum * 10 + channelNum
                            InsertParam(cmd, paramId, $"Analog {analogNum}", $"Analog {analogNum}", "Analog", "Both", "")
                            paramId += 1
                        Next
                    Next

                    ' Event Output Parameters (281-288 in shared memory)
                    For i = 1 To 8
                        ' IDs 301 to 308, marked DataLog only. Their names are in
                        ' BooleanParameters, so LogDataPoints stores them as 1.0 or 0.0 in the
                        ' numeric Value column.
                        InsertParam(cmd, 300 + i, $"Event Output {i}", $"Event Output {i}", "Event", "DataLog", "")
                    Next

                    ' Profile & User Parameters
                    InsertParam(cmd, 401, "Active Profile", "Active Profile", "Profile", "DataLog", "")
                    ' "Active Profile" and "Profile Status" are in TextParameters, so their
                    ' readings go to TextValue rather than being parsed as numbers.
                    InsertParam(cmd, 402, "Profile Status", "Profile Status", "Profile", "DataLog", "")
                    ' "Current Step" is in neither the text nor the boolean set, so it is stored
                    ' through numeric parsing. "Current Step Type" is text. Both names are looked
                    ' for by the zone map builders to fill the step-parameter fields.
                    InsertParam(cmd, 403, "Current Step", "Current Step", "Profile", "Both", "")
                    InsertParam(cmd, 405, "Current Step Type", "Current Step Type", "Profile", "Both", "")
                    ' Inserted after 405. IDs are explicit, so insertion order has no effect on
                    ' the stored keys.
                    InsertParam(cmd, 404, "User Name", "User Name", "Profile", "DataLog", "")
                End Using
                ' Reached only after every row has been executed without error.
                transaction.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Insert a parameter definition
    ''' </summary>
    Private Sub InsertParam(cmd As SQLiteCommand, id As Integer, internalName As String, displayName As String,
                           category As String, freqType As String, units As String)
        ' Relies on the caller having already added all six named parameters to cmd; the indexer
        ' throws if any name is missing.
        cmd.Parameters("@id").Value = id
        cmd.Parameters("@name").Value = internalName
        cmd.Parameters("@display").Value = displayName
        cmd.Parameters("@cat").Value = category
        cmd.Parameters("@freq").Value = freqType
        ' An empty or missing unit is stored as NULL, which GetParameterDefinitions reads back as
        ' "". The CType to Object gives both branches of If a common type.
        cmd.Parameters("@units").Value = If(String.IsNullOrEmpty(units), DBNull.Value, CType(units, Object))
        cmd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Load parameter ID cache from database
    ''' </summary>
    Private Sub LoadParameterIdCache()
        ' Clearing first lets a reload replace stale entries instead of merging with them.
        _parameterIdCache.Clear()

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            ' Reads from the table rather than the seed list, so rows added outside this class are
            ' cached too.
            Using cmd = New SQLiteCommand("SELECT ParameterId, InternalName, DefaultDisplayName FROM ParameterDefinitions", conn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim id = reader.GetInt32(0)
                        Dim internalName = reader.GetString(1)
                        Dim displayName = reader.GetString(2)

                        ' Add mapping for internal name
                        _parameterIdCache(internalName) = id

                        ' Also add mapping for display name (if different from internal name)
                        ' This enables label-based alarm triggers (e.g., "Current Step Type")
                        ' to resolve to shared memory codes (e.g., 405)
                        If Not String.Equals(internalName, displayName, StringComparison.OrdinalIgnoreCase) Then
                            ' An internal name always overwrites its key, but a display name is
                            ' only added when the key is free. So where another parameter's
                            ' internal name has the same text, the internal-name mapping wins,
                            ' whatever order the rows arrive in.
                            If Not _parameterIdCache.ContainsKey(displayName) Then
                                _parameterIdCache(displayName) = id
                            End If
                        End If
                    End While
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Get ParameterId from internal name (uses cache)
    ''' </summary>
    Public Function GetParameterId(internalName As String) As Integer?
        ' Null or empty input returns Nothing without touching the cache.
        If String.IsNullOrEmpty(internalName) Then Return Nothing

        Dim id As Integer
        ' The cache's comparer ignores case, so "zone 1" and "ZONE 1" both resolve to ID 1.
        If _parameterIdCache.TryGetValue(internalName, id) Then
            Return id
        End If
        ' An unknown name yields Nothing, which LogDataPoints treats as a value with no definition
        ' and does not store.
        Return Nothing
    End Function

    ''' <summary>
    ''' Create a new logging session
    ''' </summary>
    Public Function CreateSession(sessionName As String, equipmentName As String, chartFrequencySeconds As Integer, dataLogFrequencySeconds As Integer) As Integer
        ' The INSERT and the SELECT of last_insert_rowid run in one command on one connection, so
        ' the ID returned belongs to the row just inserted.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                cmd.CommandText = "INSERT INTO LoggingSessions (SessionName, StartTime, EquipmentName, ChartFrequencySeconds, DataLogFrequencySeconds) VALUES (@name, @start, @equip, @chartFreq, @dataLogFreq); SELECT last_insert_rowid();"
                cmd.Parameters.AddWithValue("@name", sessionName)
                ' Local time at one-second resolution. The fixed-width "yyyy-MM-dd HH:mm:ss" text
                ' sorts chronologically as a string, which the ORDER BY StartTime queries and the
                ' purge cutoff comparison rely on.
                cmd.Parameters.AddWithValue("@start", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                ' An empty equipment name is stored as NULL, which the session readers turn back
                ' into "".
                cmd.Parameters.AddWithValue("@equip", If(String.IsNullOrEmpty(equipmentName), DBNull.Value, CType(equipmentName, Object)))
                cmd.Parameters.AddWithValue("@chartFreq", chartFrequencySeconds)
                cmd.Parameters.AddWithValue("@dataLogFreq", dataLogFrequencySeconds)
                ' The value from the trailing SELECT comes back as a 64-bit integer and is
                ' narrowed to Integer.
                Return Convert.ToInt32(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' End a logging session (set EndTime)
    ''' </summary>
    Public Sub EndSession(sessionId As Integer)
        ' Overwrites EndTime on every call. An ID with no row updates nothing and raises no error.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                cmd.CommandText = "UPDATE LoggingSessions SET EndTime = @end WHERE SessionId = @id"
                cmd.Parameters.AddWithValue("@end", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@id", sessionId)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Create a new trend session for temporary live data viewing
    ''' Trend sessions auto-save data but are excluded from normal history views
    ''' </summary>
    ''' <param name="chartFrequencySeconds">Chart update frequency</param>
    ''' <param name="equipmentName">Optional equipment name</param>
    ''' <param name="trendName">Optional trend name/bookmark name (set when saved or purged)</param>
    ''' <returns>The new session ID</returns>
    Public Function CreateTrendSession(chartFrequencySeconds As Integer,
                                        Optional equipmentName As String = Nothing,
                                        Optional trendName As String = Nothing) As Integer
        ' Use timestamp-based session name
        Dim sessionName = "Trend_" & DateTime.Now.ToString("yyyyMMdd_HHmmss")

        ' The session name comes from the start time to the second, so two trend sessions started
        ' within the same second share a name. Only their SessionId tells them apart.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                ' DataLogFrequencySeconds is written as 0 and IsTrendSession as 1, which is what
                ' separates these rows from CreateSession's in every IsTrendSession filter.
                cmd.CommandText = "
                    INSERT INTO LoggingSessions 
                        (SessionName, StartTime, EquipmentName, ChartFrequencySeconds, DataLogFrequencySeconds, IsTrendSession, TrendName)
                    VALUES (@name, @start, @equip, @chartFreq, 0, 1, @trendName);
                    SELECT last_insert_rowid();"
                cmd.Parameters.AddWithValue("@name", sessionName)
                cmd.Parameters.AddWithValue("@start", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@equip", If(String.IsNullOrEmpty(equipmentName), DBNull.Value, CType(equipmentName, Object)))
                cmd.Parameters.AddWithValue("@chartFreq", chartFrequencySeconds)
                ' With no trend name given, the generated session name is stored, so a trend
                ' session created here never has a NULL TrendName.
                cmd.Parameters.AddWithValue("@trendName", If(String.IsNullOrEmpty(trendName), sessionName, trendName))
                Return Convert.ToInt32(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Finalize a trend session when switching away from live trending
    ''' Sets EndTime and optionally sets TrendName for permanence
    ''' </summary>
    ''' <param name="sessionId">Session ID to finalize</param>
    ''' <param name="customTrendName">Optional custom name (if user saves it)</param>
    Public Sub FinalizeTrendSession(sessionId As Integer, Optional customTrendName As String = Nothing)
        ' The SQL text is chosen before the parameters are bound. @trendName is added only to the
        ' variant that uses it, while @end and @id are bound for both.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                ' Without a custom name, TrendName keeps whatever it already held, normally the
                ' default written by CreateTrendSession.
                If Not String.IsNullOrEmpty(customTrendName) Then
                    cmd.CommandText = "UPDATE LoggingSessions SET EndTime = @end, TrendName = @trendName WHERE SessionId = @id"
                    cmd.Parameters.AddWithValue("@trendName", customTrendName)
                Else
                    cmd.CommandText = "UPDATE LoggingSessions SET EndTime = @end WHERE SessionId = @id"
                End If
                ' EndTime is set on every call, so finalising twice moves the end time to the
                ' later call.
                cmd.Parameters.AddWithValue("@end", DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@id", sessionId)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Delete a trend session and all associated data
    ''' Used when auto-purging old unsaved trends
    ''' </summary>
    Public Sub DeleteTrendSession(sessionId As Integer)
        ' Deletes whatever session ID it is given without checking IsTrendSession, so a permanent
        ' session passed in is removed just the same.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using transaction = conn.BeginTransaction()
                Try
                    Using cmd = New SQLiteCommand(conn)
                        ' One bound parameter serves all four statements; only the command text
                        ' changes between executions.
                        cmd.Parameters.AddWithValue("@id", sessionId)

                        ' Delete in order of dependencies
                        cmd.CommandText = "DELETE FROM TimeSeriesData WHERE SessionId = @id"
                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "DELETE FROM SessionParameterConfig WHERE SessionId = @id"
                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "DELETE FROM SessionStatistics WHERE SessionId = @id"
                        cmd.ExecuteNonQuery()

                        cmd.CommandText = "DELETE FROM LoggingSessions WHERE SessionId = @id"
                        cmd.ExecuteNonQuery()

                        ' All four deletes commit together. If any one throws, Rollback undoes the
                        ' others and Throw rethrows the original exception with its stack trace.
                        transaction.Commit()
                    End Using
                Catch ex As Exception
                    transaction.Rollback()
                    Throw
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Check if a session is a trend session
    ''' </summary>
    Public Function CheckIsTrendSession(sessionId As Integer) As Boolean
        ' A missing session gives Nothing from ExecuteScalar and ends up as False, the same as a
        ' permanent session.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT IsTrendSession FROM LoggingSessions WHERE SessionId = @id", conn)
                cmd.Parameters.AddWithValue("@id", sessionId)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso result IsNot DBNull.Value Then
                    ' The flag is stored as 0 or 1, so only 1 counts as a trend session.
                    Return Convert.ToInt32(result) = 1
                End If
            End Using
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Get ALL trend sessions (for purge/management UI)
    ''' </summary>
    Public Function GetTrendSessions() As List(Of LoggingSessionInfo)
        ' Sorted newest first by the StartTime text, which the fixed-width format keeps
        ' chronological.
        Dim sessions As New List(Of LoggingSessionInfo)
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT SessionId, SessionName, StartTime, EndTime, EquipmentName, IsTrendSession, TrendName
                 FROM LoggingSessions WHERE IsTrendSession = 1 ORDER BY StartTime DESC", conn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        sessions.Add(New LoggingSessionInfo With {
                        .SessionId = reader.GetInt32(0),
                        .SessionName = reader.GetString(1),
                        .StartTime = DateTime.Parse(reader.GetString(2)),
                        .EndTime = If(reader.IsDBNull(3), DateTime.MinValue, DateTime.Parse(reader.GetString(3))),
                        .EquipmentName = If(reader.IsDBNull(4), "", reader.GetString(4)),
                        .IsTrendSession = True,
                        .TrendName = If(reader.IsDBNull(6), "", reader.GetString(6))
                    })
                    End While
                End Using
            End Using
        End Using
        Return sessions
    End Function

    ''' <summary>
    ''' Get all sessions with basic info (for trend bookmark management)
    ''' </summary>
    Public Function GetAllSessionsWithTrendInfo() As List(Of LoggingSessionInfo)
        ' Uses the same projection as GetTrendSessions but without the trend filter, so
        ' IsTrendSession is read from the column for each row.
        Dim sessions As New List(Of LoggingSessionInfo)
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT SessionId, SessionName, StartTime, EndTime, EquipmentName, IsTrendSession, TrendName
                 FROM LoggingSessions ORDER BY StartTime DESC", conn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        sessions.Add(New LoggingSessionInfo With {
                        .SessionId = reader.GetInt32(0),
                        .SessionName = reader.GetString(1),
                        .StartTime = DateTime.Parse(reader.GetString(2)),
                        .EndTime = If(reader.IsDBNull(3), DateTime.MinValue, DateTime.Parse(reader.GetString(3))),
                        .EquipmentName = If(reader.IsDBNull(4), "", reader.GetString(4)),
                        .IsTrendSession = reader.GetInt32(5) = 1,
                        .TrendName = If(reader.IsDBNull(6), "", reader.GetString(6))
                    })
                    End While
                End Using
            End Using
        End Using
        Return sessions
    End Function

    ''' <summary>
    ''' Purge trend sessions older than specified days
    ''' </summary>
    ''' <param name="olderThanDays">Delete trends older than this many days</param>
    ''' <returns>Number of sessions deleted</returns>
    Public Function PurgeOldTrendSessions(olderThanDays As Integer) As Integer
        ' The cutoff is formatted exactly like StartTime so that the string comparison in SQL
        ' orders dates correctly. For example, 7 days at noon removes every trend started before
        ' noon seven days earlier, including ones never finalised. An argument of 0 puts the
        ' cutoff at the present moment.
        Dim deletedCount As Integer = 0
        Dim cutoffDate = DateTime.Now.AddDays(-olderThanDays).ToString("yyyy-MM-dd HH:mm:ss")

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using transaction = conn.BeginTransaction()
                Try
                    ' Get session IDs to delete
                    Dim sessionIds As New List(Of Integer)
                    ' Matching IDs are fully read, and the reader closed, before any delete runs
                    ' on the same connection.
                    Using cmd = New SQLiteCommand("SELECT SessionId FROM LoggingSessions WHERE IsTrendSession = 1 AND StartTime < @cutoff", conn)
                        cmd.Parameters.AddWithValue("@cutoff", cutoffDate)
                        Using reader = cmd.ExecuteReader()
                            While reader.Read()
                                sessionIds.Add(reader.GetInt32(0))
                            End While
                        End Using
                    End Using

                    If sessionIds.Count > 0 Then
                        ' The IDs come from the integer SessionId column and are joined into a
                        ' comma list such as "4,9,12" that is placed inside IN ().
                        Dim idList = String.Join(",", sessionIds)

                        ' Delete in order of dependencies
                        Using cmd = New SQLiteCommand(conn)
                            cmd.CommandText = $"DELETE FROM TimeSeriesData WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM SessionParameterConfig WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM SessionStatistics WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM LoggingSessions WHERE SessionId IN ({idList})"
                            ' The count returned is the number of session rows removed, not the
                            ' number of data points.
                            deletedCount = cmd.ExecuteNonQuery()
                        End Using
                    End If

                    ' Commits even when nothing matched; in that case the transaction is empty and
                    ' 0 is returned.
                    transaction.Commit()
                Catch ex As Exception
                    transaction.Rollback()
                    Throw
                End Try
            End Using
        End Using

        Return deletedCount
    End Function

    ''' <summary>
    ''' Purge all but the most recent N trend sessions
    ''' </summary>
    ''' <param name="keepCount">Number of recent trends to keep</param>
    ''' <returns>Number of sessions deleted</returns>
    Public Function PurgeTrendSessionsKeepRecent(keepCount As Integer) As Integer
        ' Keeps the newest keepCount trend sessions by StartTime and deletes the rest, along with
        ' their data, configuration and statistics rows, in one transaction.
        Dim deletedCount As Integer = 0

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using transaction = conn.BeginTransaction()
                Try
                    ' Get session IDs to delete (skip the most recent N)
                    Dim sessionIds As New List(Of Integer)
                    ' LIMIT -1 means no limit in SQLite, so the query returns every trend after
                    ' the first keepCount in newest-first order. With 12 trends and keepCount 5,
                    ' the 7 oldest are returned; with keepCount 0, all of them are. Trends that
                    ' share a start second have no defined order among themselves.
                    Using cmd = New SQLiteCommand("SELECT SessionId FROM LoggingSessions WHERE IsTrendSession = 1 ORDER BY StartTime DESC LIMIT -1 OFFSET @keepCount", conn)
                        cmd.Parameters.AddWithValue("@keepCount", keepCount)
                        Using reader = cmd.ExecuteReader()
                            While reader.Read()
                                sessionIds.Add(reader.GetInt32(0))
                            End While
                        End Using
                    End Using

                    If sessionIds.Count > 0 Then
                        Dim idList = String.Join(",", sessionIds)

                        ' Delete in order of dependencies
                        Using cmd = New SQLiteCommand(conn)
                            cmd.CommandText = $"DELETE FROM TimeSeriesData WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM SessionParameterConfig WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM SessionStatistics WHERE SessionId IN ({idList})"
                            cmd.ExecuteNonQuery()

                            cmd.CommandText = $"DELETE FROM LoggingSessions WHERE SessionId IN ({idList})"
                            ' As in the age-based purge, only LoggingSessions rows are counted in
                            ' the result.
                            deletedCount = cmd.ExecuteNonQuery()
                        End Using
                    End If

                    transaction.Commit()
                Catch ex As Exception
                    transaction.Rollback()
                    Throw
                End Try
            End Using
        End Using

        Return deletedCount
    End Function

    ''' <summary>
    ''' Get the current TrendName for a session (may have been set by user saving or purging)
    ''' </summary>
    Public Function GetTrendName(sessionId As Integer) As String
        ' Returns "" both for a missing session and for a NULL TrendName, which is what permanent
        ' sessions from CreateSession carry.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT TrendName FROM LoggingSessions WHERE SessionId = @id", conn)
                cmd.Parameters.AddWithValue("@id", sessionId)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso result IsNot DBNull.Value Then
                    Return result.ToString()
                End If
            End Using
        End Using
        Return ""
    End Function

    ''' <summary>
    ''' Get the number of data points logged for a session
    ''' Used to determine if trend should be saved or discarded
    ''' </summary>
    Public Function GetSessionDataPointCount(sessionId As Integer) As Integer
        ' Counts stored rows, and each row is one parameter at one timestamp. A single logged
        ' point with 10 stored parameters therefore adds 10. Values skipped by LogDataPoints add
        ' nothing.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT COUNT(*) FROM TimeSeriesData WHERE SessionId = @id", conn)
                cmd.Parameters.AddWithValue("@id", sessionId)
                Return Convert.ToInt32(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Delete parameter configurations for a specific session
    ''' </summary>
    ''' <param name="sessionId">Session ID to delete configurations for</param>
    Public Sub DeleteSessionParameterConfig(sessionId As Integer)
        ' SaveSessionParameterConfig only replaces rows for the parameter IDs in its list.
        ' Clearing with this first is what removes parameters that are no longer configured.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("DELETE FROM SessionParameterConfig WHERE SessionId = @sid", conn)
                cmd.Parameters.AddWithValue("@sid", sessionId)
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Save parameter configurations for a session
    ''' </summary>
    Public Sub SaveSessionParameterConfig(sessionId As Integer, configs As List(Of SessionParameterConfigItem))
        ' Each item is written with INSERT OR REPLACE on the (SessionId, ParameterId) key, so if
        ' the list holds the same ID twice, the later item wins. If any row throws, the
        ' transaction is disposed without Commit and none of the list is kept.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using transaction = conn.BeginTransaction()
                Using cmd = New SQLiteCommand(conn)
                    cmd.CommandText = "INSERT OR REPLACE INTO SessionParameterConfig (SessionId, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog) VALUES (@sid, @pid, @display, @units, @enabledChart, @enabledDataLog)"
                    cmd.Parameters.Add("@sid", DbType.Int32)
                    cmd.Parameters.Add("@pid", DbType.Int32)
                    cmd.Parameters.Add("@display", DbType.String)
                    cmd.Parameters.Add("@units", DbType.String)
                    cmd.Parameters.Add("@enabledChart", DbType.Int32)
                    cmd.Parameters.Add("@enabledDataLog", DbType.Int32)

                    For Each config In configs
                        cmd.Parameters("@sid").Value = sessionId
                        cmd.Parameters("@pid").Value = config.ParameterId
                        cmd.Parameters("@display").Value = config.DisplayName
                        ' An empty unit is stored as NULL and read back by
                        ' GetSessionParameterConfig as "".
                        cmd.Parameters("@units").Value = If(String.IsNullOrEmpty(config.Units), DBNull.Value, CType(config.Units, Object))
                        ' The flags are stored as 0 or 1 because the readers test for equality
                        ' with 1.
                        cmd.Parameters("@enabledChart").Value = If(config.IsEnabledChart, 1, 0)
                        cmd.Parameters("@enabledDataLog").Value = If(config.IsEnabledDataLog, 1, 0)
                        cmd.ExecuteNonQuery()
                    Next
                End Using
                transaction.Commit()
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Get parameter configurations for a session
    ''' </summary>
    Public Function GetSessionParameterConfig(sessionId As Integer) As List(Of SessionParameterConfigItem)
        ' Rows come back in ParameterId order. The 0/1 flag columns become Booleans, and a NULL
        ' unit becomes "".
        Dim configs As New List(Of SessionParameterConfigItem)

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                cmd.CommandText = "SELECT ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog FROM SessionParameterConfig WHERE SessionId = @sid ORDER BY ParameterId"
                cmd.Parameters.AddWithValue("@sid", sessionId)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        configs.Add(New SessionParameterConfigItem With {
                            .ParameterId = reader.GetInt32(0),
                            .DisplayName = reader.GetString(1),
                            .Units = If(reader.IsDBNull(2), "", reader.GetString(2)),
                            .IsEnabledChart = reader.GetInt32(3) = 1,
                            .IsEnabledDataLog = reader.GetInt32(4) = 1
                        })
                    End While
                End Using
            End Using
        End Using

        Return configs
    End Function

    ''' <summary>
    ''' Copy parameter configurations from one session to another
    ''' Used when opening live configurator to copy from the most recent session
    ''' </summary>
    ''' <param name="sourceSessionId">Session ID to copy configurations FROM (e.g., most recent historical session)</param>
    ''' <param name="targetSessionId">Session ID to copy configurations TO (e.g., trend/live session)</param>
    ''' <param name="forceEnableChart">If True, copy only configs that were enabled for chart or datalog.
    ''' If False, copy all configs as-is.</param>
    Public Sub CopySessionParameterConfig(sourceSessionId As Integer, targetSessionId As Integer, Optional forceEnableChart As Boolean = True)
        ' The copy happens at most once per target. If the target already has any configuration
        ' row, nothing is copied, and a source with no rows copies nothing. Despite its name,
        ' forceEnableChart only filters which rows are copied; the flag values are copied
        ' unchanged.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()

            ' Check if target already has configs (don't overwrite)
            Using checkCmd As New SQLiteCommand("SELECT COUNT(*) FROM SessionParameterConfig WHERE SessionId = @target", conn)
                checkCmd.Parameters.AddWithValue("@target", targetSessionId)
                ' The existence check runs before the transaction starts, on the same connection.
                If Convert.ToInt32(checkCmd.ExecuteScalar()) > 0 Then
                    Return ' Target already has configs, don't overwrite
                End If
            End Using

            ' Copy configs from source to target
            Using transaction = conn.BeginTransaction()
                Try
                    Dim sql As String
                    If forceEnableChart Then
                        ' Copy all configs that were enabled for anything (chart OR datalog)
                        sql = "INSERT INTO SessionParameterConfig 
                                   (SessionId, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog)
                               SELECT @target, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog
                               FROM SessionParameterConfig
                               WHERE SessionId = @source
                                 AND (IsEnabledChart = 1 OR IsEnabledDataLog = 1)"
                    Else
                        ' Copy all configs as-is
                        sql = "INSERT INTO SessionParameterConfig 
                                   (SessionId, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog)
                               SELECT @target, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog
                               FROM SessionParameterConfig
                               WHERE SessionId = @source"
                    End If

                    ' A single INSERT … SELECT copies every matching row inside the database. It
                    ' cannot hit an existing key, because the target was just confirmed empty.
                    Using cmd As New SQLiteCommand(sql, conn)
                        cmd.Parameters.AddWithValue("@source", sourceSessionId)
                        cmd.Parameters.AddWithValue("@target", targetSessionId)
                        cmd.ExecuteNonQuery()
                    End Using

                    transaction.Commit()
                Catch
                    ' The bare Catch undoes the insert and rethrows the original exception.
                    transaction.Rollback()
                    Throw
                End Try
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Get the most recent non-trend session ID
    ''' Used for copying configuration to new live trend
    ''' </summary>
    ''' <returns>SessionId of most recent permanent session, or 0 if none exists</returns>
    Public Function GetMostRecentPermanentSessionId() As Integer
        ' Permanent sessions are the rows with IsTrendSession = 0. The newest is chosen by
        ' StartTime text, and sessions started in the same second have no defined order between
        ' them.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT SessionId FROM LoggingSessions 
                 WHERE IsTrendSession = 0 
                 ORDER BY StartTime DESC LIMIT 1", conn)
                Dim result = cmd.ExecuteScalar()
                If result IsNot Nothing AndAlso result IsNot DBNull.Value Then
                    Return Convert.ToInt32(result)
                End If
            End Using
        End Using
        ' Zero works as the "none" value because AUTOINCREMENT IDs start at 1.
        Return 0 ' No permanent session exists
    End Function

    ''' <summary>
    ''' Extract the primary numeric value from a string that may have units
    ''' Handles formats like: "36.4°F", "50.0%", "-25.3 PSI", "100.5 mV", "150"
    ''' Returns True if a numeric value was successfully extracted
    ''' </summary>
    Private Function ExtractNumericValue(valueString As String, ByRef numericValue As Double) As Boolean
        ' Parsing runs in stages and stops at the first success: a direct parse of the trimmed
        ' text, then stripping one trailing unit of each kind, then keeping only the leading
        ' number, and finally a regex on the original string. Whitespace-only input fails at once.
        If String.IsNullOrWhiteSpace(valueString) Then
            Return False
        End If

        ' First, try direct parsing (most common case)
        If Double.TryParse(valueString.Trim(), numericValue) Then
            ' Plain numbers such as "150" or "-3.2" end here without any regex work.
            Return True
        End If

        ' Remove common unit symbols and trailing whitespace, then try again
        Dim cleaned = valueString.Trim()

        ' Remove degree symbols with optional F/C/K (temperature)
        ' Matches: "36.4°", "36.4°F", "36.4 °F", "36.4°f"
        cleaned = System.Text.RegularExpressions.Regex.Replace(cleaned, "°\s*[FCfcKk]?\s*$", "")

        ' Remove percent with optional RH (humidity)
        ' Matches: "50%", "50 %", "50%RH", "50% RH"
        cleaned = System.Text.RegularExpressions.Regex.Replace(cleaned, "%\s*(RH|rh)?\s*$", "")

        ' Remove common unit suffixes (with optional space separator)
        ' This handles: V, Hz, A, W, PSI, bar, etc.
        cleaned = System.Text.RegularExpressions.Regex.Replace(cleaned, "\s*(PSI|psi|bar|mbar|kPa|Pa|V|mV|A|mA|W|kW|Hz|kHz|MHz|RPM|rpm|CFM|cfm|GPM|gpm|LPM|lpm)\s*$", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)

        ' Extract leading numeric portion: optional sign, digits, optional decimal point
        ' This regex captures: "-25.3" from "-25.3 PSI" or "-25.3°F"
        ' Also handles scientific notation: "1.5e-3"
        cleaned = System.Text.RegularExpressions.Regex.Replace(cleaned, "^([+-]?\d+\.?\d*(?:[eE][+-]?\d+)?).*$", "$1")

        ' Each removal pattern is anchored at the end of the text. For example, "-25.3 PSI" loses
        ' " PSI" and leaves "-25.3", and "36.4°F" loses "°F" and leaves "36.4". A value such as
        ' "12.5 bar(g)" matches no unit pattern, so only the leading-number replacement reduces it
        ' to "12.5".
        cleaned = cleaned.Trim()

        ' If the leading-number pattern did not match, the text is unchanged, so a string with no
        ' leading digits such as "N/A" fails here.
        If Not String.IsNullOrEmpty(cleaned) AndAlso Double.TryParse(cleaned, numericValue) Then
            Return True
        End If


        ' Last resort: use regex to extract first number
        Dim match = System.Text.RegularExpressions.Regex.Match(valueString, "^([+-]?\d+\.?\d*(?:[eE][+-]?\d+)?)")
        ' The fallback runs on the untrimmed original, so text with leading spaces cannot match
        ' here even though the earlier stages trim it.
        If match.Success AndAlso Double.TryParse(match.Groups(1).Value, numericValue) Then
            Return True
        End If

        ' On failure, numericValue holds 0 from the last TryParse, and LogDataPoints skips the
        ' value.
        Return False
    End Function

    ''' <summary>
    ''' Log data points to the database
    ''' Note: DataCollector stores all values as strings, we parse them for numeric parameters
    ''' and store as text for boolean/text parameters
    ''' Handles both pure numbers (36.4) and formatted values (36.4°F, 50.0%, -25.3 PSI)
    ''' </summary>
    Public Sub LogDataPoints(dataPoints As List(Of LoggedDataPoint))
        ' A null or empty batch returns before a connection is opened.
        If dataPoints Is Nothing OrElse dataPoints.Count = 0 Then
            Return
        End If


        Dim savedCount = 0
        Dim skippedNoId = 0
        Dim skippedNonNumeric = 0


        ' The whole batch shares one connection and one transaction, with a numeric insert and a
        ' text insert prepared once. Nothing is committed until every point has been processed, so
        ' an exception partway through leaves no rows from the batch.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using transaction = conn.BeginTransaction()
                ' Numeric insert command
                Using cmd = New SQLiteCommand(conn)
                    ' The numeric insert leaves TextValue NULL. The text insert below leaves Value
                    ' NULL.
                    cmd.CommandText = "INSERT INTO TimeSeriesData (SessionId, Timestamp, ParameterId, Value, FrequencyType) VALUES (@sid, @ts, @pid, @val, @freq)"
                    cmd.Parameters.Add("@sid", DbType.Int32)
                    cmd.Parameters.Add("@ts", DbType.String)
                    cmd.Parameters.Add("@pid", DbType.Int32)
                    cmd.Parameters.Add("@val", DbType.Double)
                    cmd.Parameters.Add("@freq", DbType.String)

                    ' Text insert command for non-numeric parameters
                    Using textCmd = New SQLiteCommand(conn)
                        textCmd.CommandText = "INSERT INTO TimeSeriesData (SessionId, Timestamp, ParameterId, TextValue, FrequencyType) VALUES (@sid, @ts, @pid, @textval, @freq)"
                        textCmd.Parameters.Add("@sid", DbType.Int32)
                        textCmd.Parameters.Add("@ts", DbType.String)
                        textCmd.Parameters.Add("@pid", DbType.Int32)
                        textCmd.Parameters.Add("@textval", DbType.String)
                        textCmd.Parameters.Add("@freq", DbType.String)

                        For Each point In dataPoints
                            ' Timestamps are truncated to whole seconds in local format, so points
                            ' within the same second share a timestamp.
                            Dim timestampStr = point.Timestamp.ToString("yyyy-MM-dd HH:mm:ss")

                            ' A point whose Parameters is Nothing contributes nothing and is not
                            ' counted as skipped.
                            If point.Parameters IsNot Nothing Then
                                For Each kvp In point.Parameters
                                    ' Keys resolve through the case-insensitive cache, which holds
                                    ' internal names and any differing display names.
                                    Dim paramId = GetParameterId(kvp.Key)

                                    If Not paramId.HasValue Then
                                        ' Try to find by display name (case-insensitive)
                                        paramId = GetParameterIdByDisplayName(kvp.Key)
                                    End If

                                    ' Only values whose key resolves to a definition are stored;
                                    ' every other value is counted in skippedNoId and dropped.
                                    If paramId.HasValue Then
                                        ' A point with no frequency type is stored as "DataLog".
                                        Dim freq = If(String.IsNullOrEmpty(point.FrequencyType), "DataLog", point.FrequencyType)

                                        ' Check if this is a boolean, text, or numeric parameter
                                        ' First, try to get the internal name from the parameter ID
                                        Dim internalName = GetInternalNameById(paramId.Value)

                                        ' Also check the key itself (maybe it's already an internal name or display name)
                                        Dim isBooleanParam = IsBooleanParameter(internalName) OrElse IsBooleanParameter(kvp.Key)
                                        ' Both the resolved internal name and the raw key are
                                        ' tested, so either spelling can mark a value as boolean
                                        ' or text. The boolean test comes first, then text, and
                                        ' anything else is parsed as a number.
                                        Dim isTextParam = IsTextParameter(internalName) OrElse IsTextParameter(kvp.Key)

                                        ' Boolean values go into the numeric Value column as 1.0
                                        ' or 0.0, so they can be charted and counted like other
                                        ' numbers.
                                        If isBooleanParam Then
                                            ' Store boolean values as 1/0
                                            Dim boolVal = ConvertBooleanValue(kvp.Value)
                                            cmd.Parameters("@sid").Value = point.SessionId
                                            cmd.Parameters("@ts").Value = timestampStr
                                            cmd.Parameters("@pid").Value = paramId.Value
                                            cmd.Parameters("@val").Value = boolVal
                                            cmd.Parameters("@freq").Value = freq
                                            cmd.ExecuteNonQuery()
                                            savedCount += 1
                                        ElseIf isTextParam Then
                                            ' Store text values as-is
                                            textCmd.Parameters("@sid").Value = point.SessionId
                                            textCmd.Parameters("@ts").Value = timestampStr
                                            textCmd.Parameters("@pid").Value = paramId.Value
                                            ' A Nothing value is stored as "" rather than NULL.
                                            textCmd.Parameters("@textval").Value = If(kvp.Value, "")
                                            textCmd.Parameters("@freq").Value = freq
                                            textCmd.ExecuteNonQuery()
                                            savedCount += 1
                                        Else
                                            ' Try to extract numeric value from string (handles units like °F, %, PSI, etc.)
                                            Dim numericValue As Double
                                            ' A value with no extractable number, such as "---",
                                            ' is not stored at all and is counted in
                                            ' skippedNonNumeric.
                                            If ExtractNumericValue(kvp.Value, numericValue) Then
                                                cmd.Parameters("@sid").Value = point.SessionId
                                                cmd.Parameters("@ts").Value = timestampStr
                                                cmd.Parameters("@pid").Value = paramId.Value
                                                cmd.Parameters("@val").Value = numericValue
                                                cmd.Parameters("@freq").Value = freq
                                                cmd.ExecuteNonQuery()
                                                savedCount += 1
                                            Else
                                                skippedNonNumeric += 1
                                            End If
                                        End If
                                    Else
                                        skippedNoId += 1
                                    End If
                                Next
                            End If
                        Next
                    End Using
                End Using
                ' Commits every stored value of the batch at once.
                transaction.Commit()
            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Check if a parameter name is a text parameter (case-insensitive)
    ''' </summary>
    Private Function IsTextParameter(parameterName As String) As Boolean
        ' The match is against the fixed set and ignores case; null or empty gives False.
        If String.IsNullOrEmpty(parameterName) Then Return False
        Return TextParameters.Contains(parameterName)
    End Function

    ''' <summary>
    ''' Check if a parameter name is a boolean parameter (case-insensitive)
    ''' </summary>
    Private Function IsBooleanParameter(parameterName As String) As Boolean
        ' After the case-insensitive set lookup, an ordinal, case-sensitive substring test also
        ' accepts names such as "Event Output 9" or "Event Out 2" that are not in the set.
        If String.IsNullOrEmpty(parameterName) Then Return False
        ' Check explicit list first
        If BooleanParameters.Contains(parameterName) Then Return True
        ' Also check if it contains "Event Output" pattern
        If parameterName.Contains("Event Output") OrElse parameterName.Contains("Event Out") Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Convert boolean string value to numeric for storage
    ''' "ON", "TRUE", "YES", "1" -> 1.0
    ''' "OFF", "FALSE", "NO", "0" -> 0.0
    ''' </summary>
    Private Function ConvertBooleanValue(value As String) As Double
        ' Unrecognised text counts as off. For example, "on " trims and uppercases to "ON" and
        ' gives 1.0. "2.5" fails the word tests but parses as non-zero and gives 1.0. "maybe"
        ' falls through to 0.0, and null or empty also gives 0.0.
        If String.IsNullOrEmpty(value) Then Return 0.0
        Dim upperVal = value.Trim().ToUpper()
        If upperVal = "ON" OrElse upperVal = "TRUE" OrElse upperVal = "YES" OrElse upperVal = "1" Then Return 1.0
        If upperVal = "OFF" OrElse upperVal = "FALSE" OrElse upperVal = "NO" OrElse upperVal = "0" Then Return 0.0
        ' Try numeric parse
        Dim numVal As Double
        ' The parse uses the untrimmed value, which Double.TryParse accepts with surrounding
        ' spaces.
        If Double.TryParse(value, numVal) Then
            Return If(numVal <> 0, 1.0, 0.0)
        End If
        Return 0.0
    End Function

    ''' <summary>
    ''' Get internal name from parameter ID (reverse cache lookup)
    ''' </summary>
    Private Function GetInternalNameById(paramId As Integer) As String
        ' A linear scan over every cache entry, once per logged value. The first key holding the
        ' ID is returned. When a parameter has both an internal-name key and a differing
        ' display-name key, either one may come back, and LogDataPoints also tests the raw key for
        ' that reason.
        For Each kvp In _parameterIdCache
            If kvp.Value = paramId Then
                Return kvp.Key
            End If
        Next
        ' An ID that is not in the cache yields "", which both classification checks treat as
        ' false.
        Return ""
    End Function

    ''' <summary>
    ''' Try to get parameter ID by display name (case-insensitive)
    ''' </summary>
    Private Function GetParameterIdByDisplayName(displayName As String) As Integer?
        ' Looks in the same case-insensitive cache as GetParameterId.
        If _parameterIdCache.ContainsKey(displayName) Then
            Return _parameterIdCache(displayName)
        End If


        Return Nothing
    End Function

    ''' <summary>
    ''' Get all parameter definitions
    ''' </summary>
    Public Function GetParameterDefinitions() As List(Of ParameterDefinition)
        ' Reads from the table on every call rather than from the cache. NULL Category becomes "",
        ' NULL FrequencyType becomes "Both", and NULL DefaultUnits becomes "".
        Dim definitions As New List(Of ParameterDefinition)

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT ParameterId, InternalName, DefaultDisplayName, Category, FrequencyType, DefaultUnits FROM ParameterDefinitions ORDER BY ParameterId", conn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        definitions.Add(New ParameterDefinition With {
                            .ParameterId = reader.GetInt32(0),
                            .InternalName = reader.GetString(1),
                            .DefaultDisplayName = reader.GetString(2),
                            .Category = If(reader.IsDBNull(3), "", reader.GetString(3)),
                            .FrequencyType = If(reader.IsDBNull(4), "Both", reader.GetString(4)),
                            .DefaultUnits = If(reader.IsDBNull(5), "", reader.GetString(5))
                        })
                    End While
                End Using
            End Using
        End Using

        Return definitions
    End Function

    ''' <summary>
    ''' Get all parameter definitions (alias for consistency with other method names)
    ''' </summary>
    Public Function GetAllParameterDefinitions() As List(Of ParameterDefinition)
        ' Returns a newly read list on each call.
        Return GetParameterDefinitions()
    End Function

    ''' <summary>
    ''' Get all logging sessions
    ''' </summary>
    Public Function GetAllSessions() As List(Of LoggingSessionInfo)
        ' Returns every session, permanent and trend, newest first. A NULL EndTime becomes
        ' DateTime.MinValue and a NULL TrendName becomes "".
        Dim sessions As New List(Of LoggingSessionInfo)

        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand("SELECT SessionId, SessionName, StartTime, EndTime, EquipmentName, IsTrendSession, TrendName FROM LoggingSessions ORDER BY StartTime DESC", conn)
                Using reader = cmd.ExecuteReader()
                    While reader.Read()
                        sessions.Add(New LoggingSessionInfo With {
                            .SessionId = reader.GetInt32(0),
                            .SessionName = reader.GetString(1),
                            .StartTime = DateTime.Parse(reader.GetString(2)),
                            .EndTime = If(reader.IsDBNull(3), DateTime.MinValue, DateTime.Parse(reader.GetString(3))),
                            .EquipmentName = If(reader.IsDBNull(4), "", reader.GetString(4)),
                            .IsTrendSession = reader.GetInt32(5) = 1,
                            .TrendName = If(reader.IsDBNull(6), "", reader.GetString(6))
                        })
                    End While
                End Using
            End Using
        End Using

        Return sessions
    End Function

    ''' <summary>
    ''' Update a single parameter configuration for a session (upsert semantics)
    ''' Used in live mode to save individual parameter changes immediately
    ''' </summary>
    Public Sub UpsertSessionParameterConfig(sessionId As Integer, parameterId As Integer, displayName As String,
                                             units As String, isEnabledChart As Boolean, isEnabledDataLog As Boolean)
        ' INSERT OR REPLACE replaces the whole row on the (SessionId, ParameterId) key, so every
        ' column must be supplied even if only one flag changed. Each call commits alone, with no
        ' transaction.
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd = New SQLiteCommand(conn)
                cmd.CommandText = "
                    INSERT OR REPLACE INTO SessionParameterConfig 
                    (SessionId, ParameterId, DisplayName, Units, IsEnabledChart, IsEnabledDataLog) 
                    VALUES (@sid, @pid, @display, @units, @enabledChart, @enabledDataLog)"
                cmd.Parameters.AddWithValue("@sid", sessionId)
                cmd.Parameters.AddWithValue("@pid", parameterId)
                cmd.Parameters.AddWithValue("@display", displayName)
                ' An empty unit is stored as NULL, the same as in SaveSessionParameterConfig.
                cmd.Parameters.AddWithValue("@units", If(String.IsNullOrEmpty(units), DBNull.Value, CType(units, Object)))
                cmd.Parameters.AddWithValue("@enabledChart", If(isEnabledChart, 1, 0))
                cmd.Parameters.AddWithValue("@enabledDataLog", If(isEnabledDataLog, 1, 0))
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub


    ''' <summary>
    ''' Get session data for analytics/Pareto calculations
    ''' </summary>
    Public Function GetSessionDataForAnalytics(sessionId As Long,
                                                Optional frequencyType As String = Nothing) As List(Of AnalyticsDataPoint)
        ' Returns every stored value of the session in timestamp order, optionally narrowed to one
        ' exact FrequencyType string. Any exception is passed on to the caller.
        Dim points As New List(Of AnalyticsDataPoint)

        Try
            Dim sql = "SELECT Timestamp, ParameterId, Value, TextValue FROM TimeSeriesData WHERE SessionId = @sid"

            ' The clause and its parameter are added under the same condition, so the SQL and the
            ' bound parameters always agree.
            If Not String.IsNullOrEmpty(frequencyType) Then
                sql &= " AND FrequencyType = @freq"
            End If

            sql &= " ORDER BY Timestamp"

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand(sql, conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)

                    If Not String.IsNullOrEmpty(frequencyType) Then
                        cmd.Parameters.AddWithValue("@freq", frequencyType)
                    End If

                    Using reader = cmd.ExecuteReader()

                        While reader.Read()
                            ' ParameterId is returned as text so it can be compared with the
                            ' string IDs in ZoneParameterMap. Text rows get NumericValue 0.0 and
                            ' numeric rows get TextValue "", so a text row is recognised by its
                            ' TextValue, not by a zero reading.
                            Dim point As New AnalyticsDataPoint With {
                            .Timestamp = DateTime.Parse(reader("Timestamp").ToString()),
                            .ParameterId = reader("ParameterId").ToString(),
                            .NumericValue = If(IsDBNull(reader("Value")), 0.0, Convert.ToDouble(reader("Value"))),
                            .TextValue = If(IsDBNull(reader("TextValue")), "", reader("TextValue").ToString())
                        }
                            points.Add(point)
                        End While
                    End Using
                End Using
            End Using

        Catch ex As Exception
            Throw
        End Try

        Return points
    End Function

    ''' <summary>
    ''' Build zone-to-parameter mappings from the parameters logged for a session
    ''' Finds PV, heat, cool, and setpoint parameters for each zone
    ''' </summary>
    Public Function BuildZoneParameterMaps(sessionId As Long) As List(Of ZoneParameterMap)
        ' Only parameters that have stored rows in the session are considered. A zone is returned
        ' only if its "Zone n" process value was logged. Heat, cool and setpoint parameters for a
        ' zone without a process value are built and then dropped. In this overload, "PID n"
        ' always maps to "Zone n".
        Dim zoneMapsByName As New Dictionary(Of String, ZoneParameterMap)(StringComparer.OrdinalIgnoreCase)

        ' Reset step parameter IDs for this session (will be populated below)
        _lastStepNumberParamId = ""
        _lastStepTypeParamId = ""

        Try
            ' Simple direct query - get ALL distinct parameters for this session
            Dim sql = "SELECT DISTINCT pd.ParameterId, pd.InternalName,   COALESCE(spc.DisplayName, pd.DefaultDisplayName, pd.InternalName) AS DisplayName FROM TimeSeriesData td JOIN ParameterDefinitions pd ON td.ParameterId = pd.ParameterId LEFT JOIN SessionParameterConfig spc ON spc.SessionId = td.SessionId AND spc.ParameterId = pd.ParameterId WHERE td.SessionId = @sid ORDER BY pd.InternalName"

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' First, load all parameters for this session into a list
                Dim allParams As New List(Of Tuple(Of String, String, String)) ' Id, InternalName, DisplayName

                ' The query joins TimeSeriesData to definitions with DISTINCT, so each logged
                ' parameter appears once. The display name is taken from the session's
                ' configuration, then the default display name, then the internal name.
                Using cmd As New SQLiteCommand(sql, conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()

                        While reader.Read()
                            Dim id = reader("ParameterId").ToString()
                            Dim internalName = If(IsDBNull(reader("InternalName")), "", reader("InternalName").ToString())
                            Dim displayName = If(IsDBNull(reader("DisplayName")), internalName, reader("DisplayName").ToString())
                            allParams.Add(Tuple.Create(id, internalName, displayName))
                        End While
                    End Using
                End Using


                ' Process zones, PIDs, steps by their internal names
                For Each param In allParams
                    Dim paramId = param.Item1
                    Dim internalName = param.Item2

                    If String.IsNullOrEmpty(internalName) Then
                        Continue For
                    End If


                    ' Check for zone PV parameter - must be EXACT zone name, not PID
                    If internalName.StartsWith("Zone ", StringComparison.OrdinalIgnoreCase) Then
                        ' Only the text after "Zone " must parse as an integer. "Zone 03"
                        ' normalises to "Zone 3", while "Zone 1A" is ignored.
                        Dim zoneNumPart = internalName.Substring(5).Trim()
                        Dim zoneNum As Integer
                        If Integer.TryParse(zoneNumPart, zoneNum) Then
                            Dim zName = "Zone " & zoneNum.ToString()
                            EnsureZoneMap(zoneMapsByName, zName)
                            zoneMapsByName(zName).PVParameterId = paramId
                        End If
                        ' Continue checking other patterns (no Continue For needed here)
                    End If

                    ' Check for PID-based parameters (PID X SUFFIX format)
                    If internalName.StartsWith("PID ", StringComparison.OrdinalIgnoreCase) Then
                        ' "PID 2 Heat PWR" leaves "2 Heat PWR", which splits into number "2" and
                        ' suffix "Heat PWR". A bare "PID 3" has no space, so the suffix is "".
                        Dim remainder = internalName.Substring(4).Trim()
                        Dim spaceIdx = remainder.IndexOf(" "c)

                        Dim pidNumStr As String
                        Dim suffix As String
                        If spaceIdx > 0 Then
                            pidNumStr = remainder.Substring(0, spaceIdx)
                            suffix = remainder.Substring(spaceIdx + 1).Trim()
                        Else
                            pidNumStr = remainder
                            suffix = ""
                        End If

                        Dim pidNum As Integer
                        If Integer.TryParse(pidNumStr, pidNum) Then
                            Dim zName = "Zone " & pidNum.ToString()
                            EnsureZoneMap(zoneMapsByName, zName)

                            ' The current-setpoint test must come before the generic setpoint
                            ' test, because "CURRENT SETPOINT" also contains "SETPOINT". For
                            ' example, "PID 1 Current SP" sets CurSPParameterId and "PID 1
                            ' Setpoint" sets SPParameterId. A suffix that matches nothing still
                            ' leaves an empty zone map behind.
                            Dim suffixUpper = suffix.ToUpperInvariant()

                            ' Check current SP FIRST (before generic setpoint check)
                            If suffixUpper.Contains("CURRENT SP") OrElse _
                               suffixUpper.Contains("CURRENT SETPOINT") OrElse _
                               suffixUpper = "CURSP" OrElse _
                               suffixUpper = "CUR SP" Then

                                zoneMapsByName(zName).CurSPParameterId = paramId

                            ElseIf suffixUpper.Contains("HEAT") AndAlso suffixUpper.Contains("PWR") Then
                                zoneMapsByName(zName).HeatParameterId = paramId
                            ElseIf suffixUpper.Contains("COOL") AndAlso suffixUpper.Contains("PWR") Then
                                zoneMapsByName(zName).CoolParameterId = paramId
                            ElseIf suffixUpper.Contains("SETPOINT") OrElse suffixUpper = "SP" Then
                                zoneMapsByName(zName).SPParameterId = paramId
                            End If
                        End If
                        ' Every "PID " name stops here, even when its number fails to parse, so it
                        ' is never tested as a step parameter.
                        Continue For
                    End If

                    ' Check for step parameters
                    If internalName.Equals("Current Step", StringComparison.OrdinalIgnoreCase) Then
                        ' This value is what GetSessionInfoForAnalytics later reports as the
                        ' step-number parameter.
                        _lastStepNumberParamId = paramId
                        Continue For
                    End If
                    If internalName.Equals("Current Step Type", StringComparison.OrdinalIgnoreCase) Then
                        _lastStepTypeParamId = paramId
                        Continue For
                    End If
                Next
            End Using

        Catch ex As Exception
            Throw
        End Try

        ' Only return zone maps that have PVParameterId set
        Return zoneMapsByName.Values.Where(Function(z) Not String.IsNullOrEmpty(z.PVParameterId)).ToList()
    End Function

    ''' <summary>
    ''' Build zone parameter maps with SeriesNameMapper to extract correct PID→Zone mapping from shared memory
    ''' </summary>
    Public Function BuildZoneParameterMaps(sessionId As Long, seriesNameMapper As SeriesNameMapper) As List(Of ZoneParameterMap)
        ' If no seriesNameMapper, use original method
        If seriesNameMapper Is Nothing Then
            ' Without a mapper or loop configuration, this gives the same result as the
            ' one-argument overload, where PID n maps to Zone n.
            Return BuildZoneParameterMaps(sessionId)
        End If

        ' Get loop configuration to determine correct PID→Zone mapping
        Dim config = seriesNameMapper.LoopConfig
        If config Is Nothing Then
            Return BuildZoneParameterMaps(sessionId) ' Fallback to basic
        End If

        ' Determine PID-to-Zone mapping based on cascade configuration
        Dim pidToZoneMapping As New Dictionary(Of Integer, Integer)

        ' Loop 1
        pidToZoneMapping(1) = 1

        ' Loop 2: depends on whether loop 1 is a cascade
        If config.Loop1IsCascade Then
            pidToZoneMapping(2) = 3
        Else
            pidToZoneMapping(2) = 2
        End If

        ' Loop 3: Calculate based on loop 1 and 2 cascade settings
        If config.Loop3Enabled Then
            Dim nextPid As Integer
            If config.Loop1IsCascade Then
                nextPid = If(config.Loop2IsCascade, 5, 4)
            ElseIf config.Loop2IsCascade Then
                nextPid = 4
            Else
                nextPid = 3
            End If
            ' PIDs 3 and 4 get entries only when their loop is enabled. Without an entry, their
            ' parameters are skipped by the mapping builder.
            pidToZoneMapping(3) = nextPid
        End If

        ' Loop 4: Calculate based on loop 1 and 2 cascade settings
        If config.Loop4Enabled Then
            Dim nextPid As Integer
            If config.Loop1IsCascade Then
                nextPid = If(config.Loop2IsCascade, 6, 5)
            ElseIf config.Loop2IsCascade Then
                nextPid = 5
            Else
                nextPid = 4
            End If
            pidToZoneMapping(4) = nextPid
        End If

        ' Build zone maps by extracting parameters and remapping PIDs to zones
        Return BuildZoneParameterMapsWithPidMapping(sessionId, pidToZoneMapping, seriesNameMapper)
    End Function

    ''' <summary>
    ''' Internal method: Build zone maps using an explicit PID→Zone mapping from shared memory config
    ''' </summary>
    Private Function BuildZoneParameterMapsWithPidMapping(sessionId As Long,
                                                             pidToZone As Dictionary(Of Integer, Integer),
                                                             seriesNameMapper As SeriesNameMapper) As List(Of ZoneParameterMap)
        ' Works like the one-argument overload, with two differences. PID numbers go through the
        ' supplied mapping, and PIDs without an entry are ignored. Zone names also come from the
        ' mapper. A PID mapped to a zone whose process value was not logged, for example PID 2
        ' mapped to Zone 3 with no "Zone 3" data, is built and then dropped.
        Dim zoneMapsByName As New Dictionary(Of String, ZoneParameterMap)(StringComparer.OrdinalIgnoreCase)

        ' Reset step parameter IDs for this session (will be populated below)
        _lastStepNumberParamId = ""
        _lastStepTypeParamId = ""

        Try
            ' Simple direct query - get ALL distinct parameters for this session
            Dim sql = "SELECT DISTINCT pd.ParameterId, pd.InternalName,   COALESCE(spc.DisplayName, pd.DefaultDisplayName, pd.InternalName) AS DisplayName FROM TimeSeriesData td JOIN ParameterDefinitions pd ON td.ParameterId = pd.ParameterId LEFT JOIN SessionParameterConfig spc ON spc.SessionId = td.SessionId AND spc.ParameterId = pd.ParameterId WHERE td.SessionId = @sid ORDER BY pd.InternalName"

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' First, load all parameters for this session into a list
                Dim allParams As New List(Of Tuple(Of String, String, String)) ' Id, InternalName, DisplayName

                Using cmd As New SQLiteCommand(sql, conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()

                        While reader.Read()
                            ' As in the other overload, IDs are kept as text and parameters are
                            ' visited in InternalName order.
                            Dim id = reader("ParameterId").ToString()
                            Dim internalName = If(IsDBNull(reader("InternalName")), "", reader("InternalName").ToString())
                            Dim displayName = If(IsDBNull(reader("DisplayName")), internalName, reader("DisplayName").ToString())
                            allParams.Add(Tuple.Create(id, internalName, displayName))

                        End While

                    End Using
                End Using


                ' Process zones, PIDs, steps by their internal names
                For Each param In allParams
                    Dim paramId = param.Item1
                    Dim internalName = param.Item2

                    If String.IsNullOrEmpty(internalName) Then
                        Continue For
                    End If

                    ' Check for zone PV parameter - must be EXACT zone name, not PID
                    If internalName.StartsWith("Zone ", StringComparison.OrdinalIgnoreCase) Then
                        Dim zoneNumPart = internalName.Substring(5).Trim()
                        Dim zoneNum As Integer
                        If Integer.TryParse(zoneNumPart, zoneNum) Then
                            Dim zName = "Zone " & zoneNum.ToString()
                            EnsureZoneMap(zoneMapsByName, zName)
                            ' The dictionary key stays "Zone n" even after ZoneName is replaced,
                            ' so later PID entries still find this map by its key.
                            zoneMapsByName(zName).PVParameterId = paramId
                            ' Set ZoneName from seriesNameMapper if available
                            If seriesNameMapper IsNot Nothing Then
                                ' "PID" names sort before "Zone" names, so a zone's map is often
                                ' first created by a PID entry carrying the default "Zone n" name.
                                ' The mapper's display name then replaces it here.
                                zoneMapsByName(zName).ZoneName = seriesNameMapper.GetDisplayName(internalName)
                            End If
                        End If
                        ' Continue checking other patterns (no Continue For needed here)
                    End If

                    ' Check for PID-based parameters (PID X SUFFIX format)
                    ' This is the KEY DIFFERENCE: we use the pidToZone mapping passed in
                    If internalName.StartsWith("PID ", StringComparison.OrdinalIgnoreCase) Then
                        Dim remainder = internalName.Substring(4).Trim()
                        Dim spaceIdx = remainder.IndexOf(" "c)

                        Dim pidNumStr As String
                        Dim suffix As String
                        If spaceIdx > 0 Then
                            pidNumStr = remainder.Substring(0, spaceIdx)
                            suffix = remainder.Substring(spaceIdx + 1).Trim()
                        Else
                            pidNumStr = remainder
                            suffix = ""
                        End If

                        Dim pidNum As Integer
                        If Integer.TryParse(pidNumStr, pidNum) Then
                            ' USE THE EXPLICIT MAPPING PASSED IN: PID → Zone
                            If pidToZone.ContainsKey(pidNum) Then
                                ' Here the zone number comes from the loop configuration rather
                                ' than from the PID number itself.
                                Dim zoneNum = pidToZone(pidNum)
                                Dim zName = "Zone " & zoneNum.ToString()
                                EnsureZoneMap(zoneMapsByName, zName)

                                ' Map suffix to parameter ID
                                Dim suffixUpper = suffix.ToUpperInvariant()

                                ' Check current SP FIRST (before generic setpoint check)
                                If suffixUpper.Contains("CURRENT SP") OrElse _
                                   suffixUpper.Contains("CURRENT SETPOINT") OrElse _
                                   suffixUpper = "CURSP" OrElse _
                                   suffixUpper = "CUR SP" Then

                                    zoneMapsByName(zName).CurSPParameterId = paramId

                                ElseIf suffixUpper.Contains("HEAT") AndAlso suffixUpper.Contains("PWR") Then
                                    zoneMapsByName(zName).HeatParameterId = paramId
                                ElseIf suffixUpper.Contains("COOL") AndAlso suffixUpper.Contains("PWR") Then
                                    zoneMapsByName(zName).CoolParameterId = paramId
                                ElseIf suffixUpper.Contains("SETPOINT") OrElse suffixUpper = "SP" Then
                                    zoneMapsByName(zName).SPParameterId = paramId
                                End If
                            End If
                        End If
                        ' Unmapped or unparsable PID names also stop here and are not tested as
                        ' step parameters.
                        Continue For
                    End If

                    ' Check for step parameters  
                    If internalName.Equals("Current Step", StringComparison.OrdinalIgnoreCase) Then
                        _lastStepNumberParamId = paramId
                        Continue For
                    End If
                    If internalName.Equals("Current Step Type", StringComparison.OrdinalIgnoreCase) Then
                        _lastStepTypeParamId = paramId
                        Continue For
                    End If
                Next
            End Using

        Catch ex As Exception
            Throw
        End Try

        ' Only return zone maps that have PVParameterId set
        Return zoneMapsByName.Values.Where(Function(z) Not String.IsNullOrEmpty(z.PVParameterId)).ToList()
    End Function

    ''' <summary>
    ''' Ensure a zone map exists in the dictionary with the given zone name
    ''' </summary>
    Private Sub EnsureZoneMap(maps As Dictionary(Of String, ZoneParameterMap), zoneName As String)
        ' Creates the map only when it is missing, so IDs assigned by earlier parameters are kept.
        ' The name given here is replaced later only for process values in the mapping overload.
        If Not maps.ContainsKey(zoneName) Then
            Dim zone As New ZoneParameterMap()
            zone.ZoneName = zoneName
            maps(zoneName) = zone
        End If
    End Sub

    ''' <summary>
    ''' Get session metadata for analytics
    ''' </summary>
    Public Function GetSessionInfoForAnalytics(sessionId As Long) As SessionInfoForAnalytics
        ' The step IDs are copied from whatever the last BuildZoneParameterMaps call on this
        ' instance found, whatever sessionId is passed here. Without building maps for the same
        ' session first, they are "" or belong to another session.
        Dim info As New SessionInfoForAnalytics With {
            .SessionId = sessionId,
            .StepNumberParameterId = _lastStepNumberParamId,
            .StepTypeParameterId = _lastStepTypeParamId
        }

        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()
                Using cmd As New SQLiteCommand("SELECT SessionName, StartTime, EndTime, IsTrendSession, TrendName FROM LoggingSessions WHERE SessionId = @sid", conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()
                        ' For a session ID with no row, the returned object carries only SessionId
                        ' and the step IDs.
                        If reader.Read() Then
                            info.SessionName = If(IsDBNull(reader("SessionName")), "", reader("SessionName").ToString())
                            info.StartTime = DateTime.Parse(reader("StartTime").ToString())
                            ' A session with no EndTime is treated as running until now, so a
                            ' duration computed from StartTime to EndTime grows while the session
                            ' stays open.
                            info.EndTime = If(IsDBNull(reader("EndTime")), DateTime.Now, DateTime.Parse(reader("EndTime").ToString()))
                            ' Handle IsTrendSession - may be NULL from old databases
                            Try
                                ' Errors reading these two columns fall back to a permanent,
                                ' unnamed session without losing the name and times already read.
                                ' Any other failure is swallowed by the outer Catch.
                                info.IsTrendSession = Not IsDBNull(reader("IsTrendSession")) AndAlso Convert.ToInt32(reader("IsTrendSession")) = 1
                                info.TrendName = If(IsDBNull(reader("TrendName")), "", reader("TrendName").ToString())
                            Catch
                                ' Columns may not exist in older databases
                                info.IsTrendSession = False
                                info.TrendName = ""
                            End Try
                        End If
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try

        ' Always returns an object, never Nothing, even when the query failed.
        Return info
    End Function

End Class
