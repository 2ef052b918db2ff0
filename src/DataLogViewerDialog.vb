Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' Windows Forms dialog that reads one SQLite logging database through read-only connections, lists
''' its sessions and turns per-parameter readings into one grid row per timestamp and frequency
''' type. Shared fields (_selectedFrequency, _isRefreshing, _isPaused) tie the query, column header,
''' status text and indicator together, and every reload goes through UpdateDataGrid.
''' </summary>
Public Class DataLogViewerDialog
    Inherits Form

    ' ========== DATA MEMBERS ==========
    Private _databasePath As String
    Private _connectionString As String
    Private _databaseManager As DatabaseManager
    ''' <summary>
    ''' Created only by the parameterized constructor. The parameterless constructor leaves this
    ''' timer and the two indicator timers Nothing, which is why every use checks for Nothing first.
    ''' </summary>
    Private _refreshTimer As Timer
    ''' <summary>
    ''' Re-entrancy guard for UpdateDataGrid. Changing the session selection or rebinding the grid
    ''' can raise events that call back into it while a load is still running.
    ''' </summary>
    Private _isRefreshing As Boolean = False
    Private _isPaused As Boolean = False
    ''' <summary>
    ''' Row count and time from the previous UpdateDataGrid pass. Together they give the rate shown
    ''' in the status bar, which also drives the activity light.
    ''' </summary>
    Private _lastRecordCount As Long = 0
    Private _recordsPerSecond As Double = 0
    Private _lastCountTime As DateTime = DateTime.Now

    ' Settings
    Private _showNewestFirst As Boolean = True
    ''' <summary>
    ''' Like _showNewestFirst, this is copied from its control at the start of each UpdateDataGrid
    ''' pass. The controls, not these fields, hold the user's choice.
    ''' </summary>
    Private _maxRows As Integer = 50
    Private _selectedSession As Integer = 0
    ''' <summary>
    ''' One of "DataLog", "Chart" or "Both". UpdateFrequencyCombo sets it from the data a session
    ''' actually holds. LoadSessionData, the column header and the trend hint all read it.
    ''' </summary>
    Private _selectedFrequency As String = "DataLog"

    ' Activity indicator
    Private _activityTimer As Timer
    ''' <summary>
    ''' Runs at 500 ms only while paused and alternates two orange shades. The 100 ms activity timer
    ''' is stopped whenever this one runs.
    ''' </summary>
    Private _pauseBlinkTimer As Timer
    Private _activityBlink As Boolean = False
    Private _pauseBlinkState As Boolean = False

#Region "Initialization"

    ''' <summary>
    ''' Designer-only constructor. It opens no database, attaches no handlers beyond the Handles
    ''' clauses and creates no timers, so refresh, pause and indicator code see Nothing timers.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(databasePath As String, Optional databaseManager As DatabaseManager = Nothing)
        _databasePath = databasePath
        ' Read Only=True opens the log file without write access. Every query opens and closes its
        ' own connection from this string.
        _connectionString = $"Data Source={databasePath};Version=3;Read Only=True;"
        ' The session handler below is attached before LoadSessions runs. LoadSessions'
        ' SelectedIndex assignment therefore already triggers one UpdateDataGrid, and the explicit
        ' call after it loads once more.
        _databaseManager = databaseManager

        InitializeComponent()

        ' Hook session selection changes
        AddHandler cmbSession.SelectedIndexChanged, AddressOf CmbSession_SelectedIndexChanged

        ' Update header
        lblDatabaseInfo.Text = "Database: " & System.IO.Path.GetFileName(_databasePath)

        ' Load sessions
        LoadSessions()

        ' Load initial data
        UpdateDataGrid()

        ' Setup auto-refresh timer (every 2 seconds)
        _refreshTimer = New Timer()
        ' The refresh timer starts at once. Each tick reruns frequency detection and the full
        ' query, but ticks are ignored while auto-refresh is unchecked or the view is paused.
        _refreshTimer.Interval = 2000  ' 2 seconds
        AddHandler _refreshTimer.Tick, AddressOf RefreshTimer_Tick
        _refreshTimer.Start()

        ' Setup activity indicator timer (100ms for blink effect)
        _activityTimer = New Timer()
        ' Not started here. UpdateActivityIndicator starts it only when the computed rate is above
        ' zero.
        _activityTimer.Interval = 100
        AddHandler _activityTimer.Tick, AddressOf ActivityTimer_Tick

        ' Setup pause blink timer (500ms for slow blink effect)
        _pauseBlinkTimer = New Timer()
        _pauseBlinkTimer.Interval = 500
        AddHandler _pauseBlinkTimer.Tick, AddressOf PauseBlinkTimer_Tick
    End Sub

    ''' <summary>
    ''' Rebuilds the session list newest first and selects a default. Any exception, including a
    ''' StartTime that DateTime.Parse cannot read, ends the loop and is reported in a message box:
    ''' the sessions added so far stay and the default selection is skipped.
    ''' </summary>
    Private Sub LoadSessions()
        Try
            cmbSession.Items.Clear()

            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Query sessions ordered by most recent first (both permanent and trend)
                ' Include ChartFrequency, DataLogFrequency, IsTrendSession, and TrendName from LoggingSessions
                Dim sql As String = "SELECT SessionId, SessionName, StartTime, ChartFrequencySeconds, DataLogFrequencySeconds, " &
                    "COALESCE(IsTrendSession, 0) AS IsTrendSession, TrendName " &
                    "FROM LoggingSessions " &
                    "ORDER BY StartTime DESC"

                Using cmd As New SQLiteCommand(sql, conn)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim sessionId As Integer = reader.GetInt32(0)
                            Dim sessionName As String = reader.GetString(1)
                            Dim startTime As DateTime = DateTime.Parse(reader.GetString(2))
                            ' Null frequency columns fall back to 4 s for Chart and 10 s for
                            ' DataLog. These values only feed the Frequency column header text.
                            Dim chartFreq As Integer = If(reader.IsDBNull(3), 4, reader.GetInt32(3))
                            Dim dataLogFreq As Integer = If(reader.IsDBNull(4), 10, reader.GetInt32(4))
                            ' COALESCE in the query turns a null flag into 0, so GetInt32 never
                            ' sees null here. Only the value 1 marks a trend session.
                            Dim isTrendSession As Boolean = reader.GetInt32(5) = 1
                            Dim trendName As String = If(reader.IsDBNull(6), Nothing, reader.GetString(6))

                            ' Format display name with trend indicator
                            Dim displayName As String
                            If isTrendSession Then
                                ' A trend with a null or empty TrendName shows its SessionName
                                ' instead, still prefixed with [Trend].
                                Dim trendDisplay As String = If(String.IsNullOrEmpty(trendName), sessionName, trendName)
                                displayName = $"[Trend] {trendDisplay} ({startTime:MM/dd HH:mm})"
                            Else
                                displayName = $"{sessionName} ({startTime:MM/dd HH:mm})"
                            End If

                            Dim sessionItem = New DataLogSessionItem() With {
                                .Id = sessionId,
                                .DisplayName = displayName,
                                .ChartFrequencySeconds = chartFreq,
                                .DataLogFrequencySeconds = dataLogFreq,
                                .IsTrendSession = isTrendSession,
                                .TrendName = trendName
                            }
                            cmbSession.Items.Add(sessionItem)
                        End While
                    End Using
                End Using
            End Using

            ' Select the most recent permanent session by default (skip trends)
            If cmbSession.Items.Count > 0 Then
                ' Defaults to the first, that is newest, non-trend session. If every session is a
                ' trend, index 0 (the newest trend) stays. For example, items [Trend A, Run B, Run
                ' C] select index 1.
                Dim defaultIndex As Integer = 0
                For i As Integer = 0 To cmbSession.Items.Count - 1
                    Dim itm = TryCast(cmbSession.Items(i), DataLogSessionItem)
                    If itm IsNot Nothing AndAlso Not itm.IsTrendSession Then
                        defaultIndex = i
                        Exit For
                    End If
                Next
                ' Frequency detection runs before the index is set, so _selectedFrequency already
                ' matches the session when the selection handler loads the grid. The handler then
                ' repeats the detection.
                Dim selectedItem = TryCast(cmbSession.Items(defaultIndex), DataLogSessionItem)
                If selectedItem IsNot Nothing Then
                    UpdateFrequencyCombo(selectedItem.Id)
                End If
                ' Raises CmbSession_SelectedIndexChanged, which loads the grid. After the Refresh
                ' button, this also replaces the session the user had picked with the default.
                cmbSession.SelectedIndex = defaultIndex
            End If
        Catch ex As Exception
            ' Report session loading failure
            MessageBox.Show("Error loading sessions: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Data Display"

    ''' <summary>
    ''' The single path for showing data. It reads the current session and control values, loads a
    ''' fresh DataTable, rebinds it, relabels the Frequency column, then recomputes the rate, status
    ''' text and activity light. Exceptions raised here, including those from LoadSessionData,
    ''' turn the indicator red and stop its blink.
    ''' </summary>
    Private Sub UpdateDataGrid()
        If _isRefreshing Then Return
        _isRefreshing = True

        ' A Return inside this Try still runs Finally, so an empty session list does not leave
        ' _isRefreshing stuck at True.
        Try
            ' Get selected session
            If cmbSession.SelectedItem Is Nothing Then Return

            Dim selectedItem As DataLogSessionItem = CType(cmbSession.SelectedItem, DataLogSessionItem)
            Dim sessionId As Integer = selectedItem.Id

            ' Update settings
            _selectedSession = sessionId
            ' The NumericUpDown limits this to 10..10000, so the query's reading limit ranges from
            ' 1,000 to 1,000,000.
            _maxRows = Convert.ToInt32(nudMaxRows.Value)
            _showNewestFirst = chkNewestFirst.Checked

            ' Load data from database for the previously selected frequency
            ' _selectedFrequency is preserved from UpdateFrequencyCombo() call in CmbSession_SelectedIndexChanged
            Dim dataTable As DataTable = LoadSessionData(_selectedSession, _selectedFrequency, _maxRows, _showNewestFirst)

            ' Bind to DataGridView
            dgvData.DataSource = dataTable

            ' Update column header with currently selected frequency
            UpdateFrequencyColumnHeader(selectedItem)

            ' Update statistics
            Dim recordCount As Long = dataTable.Rows.Count
            Dim totalCount As Long = GetSessionGroupCount(sessionId, _selectedFrequency)
            ' The rate is the change in stored rows (timestamp and frequency groups) per second
            ' since the previous pass. For example, 40 rows then 50 rows two seconds later gives
            ' (50 - 40) / 2 = 5.0. The stored count keeps growing even when the table is capped at
            ' maxRows. On the first pass _lastRecordCount is 0 and the elapsed time runs from
            ' construction.
            Dim timeSinceLastCount As Double = DateTime.Now.Subtract(_lastCountTime).TotalSeconds
            If timeSinceLastCount > 0 Then
                _recordsPerSecond = Math.Round((totalCount - _lastRecordCount) / timeSinceLastCount, 1)
            End If
            _lastRecordCount = totalCount
            _lastCountTime = DateTime.Now

            Dim sessionTypeLabel As String = If(selectedItem.IsTrendSession, "Trend", "Permanent")

            ' Show informative message when trend session selected but DataLog chosen
            Dim trendHint As String = ""
            ' DataLog is also the fallback mode when no readings are found, so an empty trend
            ' session shows this hint too.
            If selectedItem.IsTrendSession AndAlso _selectedFrequency = "DataLog" Then
                trendHint = " | ⚠ Trend sessions have no DataLog data — switch to Chart or select a permanent session"
            End If

            lblStatistics.Text = $"Records: {recordCount} | Rate: {_recordsPerSecond}/s | Session: {selectedItem.Id} ({sessionTypeLabel}){trendHint}"

            ' Update activity indicator based on rate
            UpdateActivityIndicator()

        Catch ex As Exception
            ' Silent failure for data updates
            lblActivity.Text = "Error"
            ' The red fill stays until a later successful pass reaches UpdateActivityIndicator
            ' while not paused, which resets the colour and label.
            pnlActivityIndicator.BackColor = Color.FromArgb(255, 80, 80)
            If _activityTimer IsNot Nothing Then _activityTimer.Stop()
        Finally
            _isRefreshing = False
        End Try
    End Sub

    ''' <summary>
    ''' Updates the Frequency column header with the actual frequency values from the selected session.
    ''' Shows "Frequency (4s / 10s)" when Both is selected with different values,
    ''' or "Frequency (4s)" when only one type is active.
    ''' </summary>
    Private Sub UpdateFrequencyColumnHeader(ByVal session As DataLogSessionItem)
        ' The column exists only if LoadSessionData got past its parameter query. A failure there
        ' is raised to the caller before the grid is rebound.
        If Not dgvData.Columns.Contains("Frequency") Then Return

        Dim headerText As String
        ' Any mode string other than the three known ones falls through to the Chart interval.
        Select Case _selectedFrequency
            Case "Both"
                ' Show both frequencies when viewing mixed data
                headerText = $"Frequency ({session.ChartFrequencySeconds}s / {session.DataLogFrequencySeconds}s)"
            Case "DataLog"
                headerText = $"Frequency ({session.DataLogFrequencySeconds}s)"
            Case "Chart"
                headerText = $"Frequency ({session.ChartFrequencySeconds}s)"
            Case Else
                headerText = $"Frequency ({session.ChartFrequencySeconds}s)"
        End Select

        dgvData.Columns("Frequency").HeaderText = headerText
    End Sub

    ''' <summary>
    ''' Pivots TimeSeriesData, which stores one reading per row keyed by ParameterId, into a table
    ''' with Timestamp, Frequency and one text column per parameter. It first builds the
    ''' parameter-to-header map, then reads up to maxRows * 100 readings in the requested order and
    ''' groups them. Any failure is raised to the caller.
    ''' </summary>
    Private Function LoadSessionData(sessionId As Integer, frequencyType As String, maxRows As Integer, newestFirst As Boolean) As DataTable
        Dim result As New DataTable()

        ' Define event output parameter IDs (301-308)
        ' Event outputs: EndOfStep, EndOfCycle, Increment, Generator, Done, Abort, JumpNext, JumpBack
        ' Non-latching: stored as 1 at event time, 0 after scan (sparse data)
        ' Step is excluded — it's an integer counter (0, 1, 2...) not 0/1
        Dim eventOutputIds As New HashSet(Of Integer) From {301, 302, 303, 304, 305, 306, 307, 308}

        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Build a dictionary of ParameterId -> ParameterConfig (display name + units)
                Dim paramConfigs As New Dictionary(Of Integer, ParameterConfigInfo)()

                ' Get parameter configurations for the selected session and frequency type
                ' Note: For "Both" mode, we don't filter by FrequencyType to get all parameters
                Dim freqFilter As String = ""
                Dim configFreqFilter As String = ""
                ' In DataLog and Chart modes both the readings and the parameter list are filtered
                ' by type. In Both mode only the enabled-flag filter applies, and it accepts a
                ' parameter enabled for either type.
                If frequencyType = "DataLog" Then
                    freqFilter = " AND t.FrequencyType = 'DataLog'"
                    configFreqFilter = " AND spc.IsEnabledDataLog = 1"
                ElseIf frequencyType = "Chart" Then
                    freqFilter = " AND t.FrequencyType = 'Chart'"
                    configFreqFilter = " AND spc.IsEnabledChart = 1"
                Else
                    configFreqFilter = " AND (spc.IsEnabledChart = 1 OR spc.IsEnabledDataLog = 1)"
                End If

                ' The enabled-flag filter tests a LEFT JOINed SessionParameterConfig column. A
                ' parameter with no config row for the session compares NULL and gets no column.
                ' The DefaultDisplayName and Param_ fallbacks apply only when the config row
                ' exists but its DisplayName or Units is null.
                Using paramCmd As New SQLiteCommand("SELECT DISTINCT t.ParameterId, " &
                                                    "COALESCE(spc.DisplayName, pd.DefaultDisplayName, 'Param_' || t.ParameterId) AS DisplayName, " &
                                                    "COALESCE(spc.Units, pd.DefaultUnits, '') AS Units " &
                                                    "FROM TimeSeriesData t " &
                                                    "LEFT JOIN SessionParameterConfig spc " &
                                                    "  ON t.SessionId = spc.SessionId AND t.ParameterId = spc.ParameterId " &
                                                    "LEFT JOIN ParameterDefinitions pd " &
                                                    "  ON t.ParameterId = pd.ParameterId " &
                                                    "WHERE t.SessionId = @SessionId" & freqFilter & configFreqFilter &
                                                    " ORDER BY t.ParameterId", conn)
                    paramCmd.Parameters.AddWithValue("@SessionId", sessionId)

                    Using paramReader As SQLiteDataReader = paramCmd.ExecuteReader()
                        While paramReader.Read()
                            Dim paramId As Integer = paramReader.GetInt32(0)
                            Dim displayName As String = paramReader.GetString(1)
                            Dim units As String = If(paramReader.IsDBNull(2), "", paramReader.GetString(2))
                            ' DISTINCT also covers name and units, so one ParameterId can come
                            ' back more than once if its joins yield different text. The first row
                            ' read wins.
                            If Not paramConfigs.ContainsKey(paramId) Then
                                paramConfigs.Add(paramId, New ParameterConfigInfo() With {
                                    .DisplayName = displayName,
                                    .Units = units
                                })
                            End If
                        End While
                    End Using
                End Using

                ' Add Timestamp and Frequency columns
                result.Columns.Add("Timestamp", GetType(DateTime))
                result.Columns.Add("Frequency", GetType(String))

                ' Add parameter columns with display names and units
                For Each kvp In paramConfigs.OrderBy(Function(x) x.Key)
                    ' The header text doubles as the DataTable column name, for example
                    ' "Temperature (°C)", or just the name when units are empty. Two parameters
                    ' with the same name and units share one column, and a value read later
                    ' overwrites the earlier one in that row.
                    Dim columnName As String = FormatColumnHeader(kvp.Value.DisplayName, kvp.Value.Units)
                    If Not result.Columns.Contains(columnName) Then
                        result.Columns.Add(columnName, GetType(String))
                    End If
                Next

                ' Build query with WHERE clause for FrequencyType filtering
                ' newestFirst: DESC, otherwise ASC
                Dim orderBy As String = If(newestFirst, "DESC", "ASC")

                ' When "Both" is selected, don't filter by FrequencyType - show all data
                ' Otherwise filter by the selected frequency type
                Dim whereClause As String = ""
                If frequencyType <> "Both" Then
                    whereClause = " AND FrequencyType = @FrequencyType"
                End If

                ' Each stored reading is one parameter at one instant, so the limit counts
                ' readings, not grid rows. For example, maxRows 50 fetches at most 5000 readings;
                ' with 25 parameters per timestamp that yields about 200 groups, of which 50 are
                ' kept. @FrequencyType is bound either way but referenced only outside Both mode.
                Dim query As String = "SELECT Timestamp, FrequencyType, ParameterId, Value, TextValue FROM TimeSeriesData " &
                    $"WHERE SessionId = @SessionId {whereClause} " &
                    $"ORDER BY Timestamp {orderBy} " &
                    "LIMIT @MaxRows * 100"  ' Get more rows to group by timestamp

                ' First, let's count total records for debugging
                Dim totalCount As Long = 0
                Using countCmd As New SQLiteCommand("SELECT COUNT(*) FROM TimeSeriesData WHERE SessionId = @SessionId", conn)
                    countCmd.Parameters.AddWithValue("@SessionId", sessionId)
                    totalCount = Convert.ToInt64(countCmd.ExecuteScalar())
                End Using

                ' Load data - group by timestamp + FrequencyType to show time series
                Using cmd As New SQLiteCommand(query, conn)
                    cmd.Parameters.AddWithValue("@SessionId", sessionId)
                    cmd.Parameters.AddWithValue("@FrequencyType", frequencyType)
                    cmd.Parameters.AddWithValue("@MaxRows", maxRows)

                    Using reader As SQLiteDataReader = cmd.ExecuteReader()

                        ' Store rows temporarily
                        Dim rowList As New Dictionary(Of String, DataRow)
                        Dim debugRowCount As Integer = 0

                        While reader.Read()
                            debugRowCount += 1
                            Dim timestamp As String = reader.GetString(0)
                            Dim freqType As String = reader.GetString(1)
                            Dim paramId As Integer = reader.GetInt32(2)
                            ' Value and TextValue are both nullable. FormatCellValue prefers
                            ' TextValue and leaves the cell blank when both are null.
                            Dim value As Double? = If(reader.IsDBNull(3), CType(Nothing, Double?), reader.GetDouble(3))
                            Dim textValue As String = If(reader.IsDBNull(4), Nothing, reader.GetString(4))

                            ' Get or create row based on timestamp + FrequencyType combination
                            Dim rowKey As String = timestamp & "_" & freqType

                            ' The key joins the raw timestamp text with the frequency type, so a
                            ' Chart reading and a DataLog reading at the same instant land in
                            ' separate rows. A row is created even when the reading's parameter
                            ' has no column, so a row may have only Timestamp and Frequency
                            ' filled.
                            If Not rowList.ContainsKey(rowKey) Then
                                Dim newRow As DataRow = result.NewRow()
                                newRow("Timestamp") = DateTime.Parse(timestamp)
                                newRow("Frequency") = freqType
                                rowList.Add(rowKey, newRow)
                            End If

                            ' Add parameter value to the row
                            If paramConfigs.ContainsKey(paramId) Then
                                Dim paramConfig = paramConfigs(paramId)
                                ' Rebuilds the same header text as the column loop, so the lookup
                                ' finds the column created there for this parameter.
                                Dim columnName As String = FormatColumnHeader(paramConfig.DisplayName, paramConfig.Units)
                                If result.Columns.Contains(columnName) Then
                                    Dim isEventOutput As Boolean = eventOutputIds.Contains(paramId)
                                    ' Cells hold formatted strings, so sorting the grid by a
                                    ' parameter column orders text: "10.00" sorts before "9.00".
                                    rowList(rowKey)(columnName) = FormatCellValue(paramConfig.DisplayName, value, textValue, paramConfig.Units, isEventOutput)
                                End If
                            End If
                        End While

                        ' Add rows to result table
                        Dim rowsAdded As Integer = 0
                        ' Copies grouped rows into the table until maxRows rows have been added.
                        ' Readings belonging to the remaining groups are dropped.
                        For Each row In rowList.Values
                            If rowsAdded >= maxRows Then Exit For
                            result.Rows.Add(row)
                            rowsAdded += 1
                        Next
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Pass data loading failures to the caller
            Throw
        End Try

        Return result
    End Function

    Private Function GetSessionGroupCount(sessionId As Integer, frequencyType As String) As Long
        Dim whereClause As String = If(frequencyType <> "Both", " AND FrequencyType = @FrequencyType", "")
        Using conn As New SQLiteConnection(_connectionString)
            conn.Open()
            Using cmd As New SQLiteCommand("SELECT COUNT(*) FROM (SELECT DISTINCT Timestamp, FrequencyType FROM TimeSeriesData WHERE SessionId = @SessionId" & whereClause & ")", conn)
                cmd.Parameters.AddWithValue("@SessionId", sessionId)
                cmd.Parameters.AddWithValue("@FrequencyType", frequencyType)
                Return Convert.ToInt64(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

    ''' <summary>
    ''' Gets available FrequencyType values for a session.
    ''' Returns a list containing 'Chart' and/or 'DataLog' based on what data exists.
    ''' </summary>
    Private Function GetAvailableFrequencyTypes(sessionId As Integer) As HashSet(Of String)
        ' Case-insensitive, so a stored "chart" still counts as Chart in UpdateFrequencyCombo. On
        ' error an empty set comes back, which UpdateFrequencyCombo treats as DataLog.
        Dim result As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' Query the distinct frequency types of the session
                Using cmd As New SQLiteCommand("SELECT DISTINCT FrequencyType FROM TimeSeriesData WHERE SessionId = @SessionId", conn)
                    cmd.Parameters.AddWithValue("@SessionId", sessionId)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            If Not reader.IsDBNull(0) Then
                                result.Add(reader.GetString(0))
                            End If
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' Silent failure for frequency type detection
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Updates the frequency display label based on the selected session's available data.
    ''' </summary>
    Private Sub UpdateFrequencyCombo(sessionId As Integer)
        ' Chooses the mode from the data present rather than from user input: both types give
        ' Both, one type gives that type, none gives DataLog. Because this runs on every refresh
        ' tick, a session that gains its second type switches to Both on the next tick.
        Dim availableFreqs As HashSet(Of String) = GetAvailableFrequencyTypes(sessionId)

        Dim hasChart As Boolean = availableFreqs.Contains("Chart")
        Dim hasDataLog As Boolean = availableFreqs.Contains("DataLog")

        ' Update frequency display based on available data
        If hasChart AndAlso hasDataLog Then
            _selectedFrequency = "Both"
        ElseIf hasDataLog Then
            _selectedFrequency = "DataLog"
        ElseIf hasChart Then
            _selectedFrequency = "Chart"
        Else
            _selectedFrequency = "DataLog"
        End If

        ' Update the label with the frequency type
        lblFrequencyValue.Text = _selectedFrequency
    End Sub

    ''' <summary>
    ''' Used both to create columns and to look them up when filling cells, so both uses must pass
    ''' the same name and units to get identical text.
    ''' </summary>
    Private Function FormatColumnHeader(displayName As String, units As String) As String
        If String.IsNullOrEmpty(units) Then
            Return displayName
        Else
            Return $"{displayName} ({units})"
        End If
    End Function

    ''' <summary>
    ''' Formats a value based on its units for proper display.
    ''' Temperature: 1 decimal, Percentage: 0 decimals, PROC: 2 decimals.
    ''' </summary>
    Private Function FormatValue(value As Double, units As String) As String
        ' Units are matched as whole strings. For example, 21.456 with "°C" gives "21.5", 45.6
        ' with "%" gives "46", and 3.14159 with any other units gives "3.14".
        Select Case units
            Case "°F", "°C", "K"
                Return value.ToString("F1")
            Case "%", "%RH"
                Return value.ToString("F0")
            Case "PROC"
                Return value.ToString("F2")
            Case Else
                Return value.ToString("F2")
        End Select
    End Function

    ''' <summary>
    ''' Formats a cell value for display with units and proper formatting.
    ''' </summary>
    Private Function FormatCellValue(displayName As String, numericValue As Double?, textValue As String, units As String, isEventOutput As Boolean) As String
        ' If we have a text value (labels, enums, status messages), use it
        If Not String.IsNullOrEmpty(textValue) Then
            ' Text wins over numbers: a reading with both a TextValue and a Value shows only the
            ' text.
            Return textValue
        End If

        ' If we have a numeric value
        If numericValue.HasValue Then
            ' Event outputs (End of Step, Step, etc.) are stored as 1.0 when an event occurred.
            ' The DB is sparse — only 1.0 values are written. Show On/Off for clarity.
            If isEventOutput Then
                ' Any non-zero value shows "On" and 0 shows "Off". A parameter with no reading at
                ' a timestamp stays blank rather than showing "Off".
                Return If(numericValue.Value <> 0, "On", "Off")
            ElseIf displayName.IndexOf("Step", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ' Covers any other parameter whose display name contains "step" in any letter
                ' case. CInt rounds halves to the nearest even integer, so 2.5 shows "2" and 3.5
                ' shows "4". The event check comes first, so event outputs with Step in the name
                ' still show On/Off.
                Return CInt(numericValue.Value).ToString()
            Else
                ' Format based on units
                Return FormatValue(numericValue.Value, units)
            End If
        End If

        ' No value
        Return ""
    End Function

    ''' <summary>
    ''' Updates the activity indicator based on current record rate.
    ''' </summary>
    Private Sub UpdateActivityIndicator()
        ' Don't update if currently paused
        If _isPaused Then Return

        ' The paused check above keeps refresh passes from overwriting the orange paused look. A
        ' rate of zero or below, for instance after switching to a session with fewer rows, shows
        ' the waiting state and stops the blink.
        If _recordsPerSecond > 0 Then
            lblActivity.Text = $"Logging active ({_recordsPerSecond.ToString("F1")} rec/sec)"
            lblActivity.ForeColor = Color.Green
            pnlActivityIndicator.BackColor = Color.Lime
            If _activityTimer IsNot Nothing Then _activityTimer.Start()
        Else
            lblActivity.Text = "Waiting for data..."
            lblActivity.ForeColor = Color.Gray
            pnlActivityIndicator.BackColor = Color.LightGray
            If _activityTimer IsNot Nothing Then _activityTimer.Stop()
        End If
    End Sub

#End Region

#Region "Event Handlers"

    ''' <summary>
    ''' Attached in the parameterized constructor rather than by Handles, so it fires both for user
    ''' picks and for LoadSessions' own SelectedIndex assignment. Detection runs first so the load
    ''' uses the new session's mode.
    ''' </summary>
    Private Sub CmbSession_SelectedIndexChanged(sender As Object, e As EventArgs)
        ' Update the available Frequency Type options for the selected session
        Dim selectedItem = TryCast(cmbSession.SelectedItem, DataLogSessionItem)
        If selectedItem IsNot Nothing Then
            UpdateFrequencyCombo(selectedItem.Id)
        End If
        UpdateDataGrid()
    End Sub

    ''' <summary>
    ''' Settings take effect only through UpdateDataGrid, which rereads the controls. Changing this
    ''' value reloads at once, even while paused.
    ''' </summary>
    Private Sub NudMaxRows_ValueChanged(sender As Object, e As EventArgs) Handles nudMaxRows.ValueChanged
        UpdateDataGrid()
    End Sub

    Private Sub ChkNewestFirst_CheckedChanged(sender As Object, e As EventArgs) Handles chkNewestFirst.CheckedChanged
        UpdateDataGrid()
    End Sub

    ''' <summary>
    ''' The Pause button also toggles this checkbox, so pausing stops the refresh timer through this
    ''' handler as well as through the _isPaused check in the tick.
    ''' </summary>
    Private Sub ChkAutoRefresh_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoRefresh.CheckedChanged
        If chkAutoRefresh.Checked Then
            If _refreshTimer IsNot Nothing Then _refreshTimer.Start()
        Else
            If _refreshTimer IsNot Nothing Then _refreshTimer.Stop()
        End If
    End Sub

    Private Sub ChkTimeFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkTimeFilter.CheckedChanged
        dtpStartTime.Enabled = chkTimeFilter.Checked
        dtpEndTime.Enabled = chkTimeFilter.Checked
        UpdateDataGrid()
    End Sub

    ''' <summary>
    ''' Reloading the sessions resets the selection to the default session and triggers one load
    ''' through the selection handler. The grid is then loaded again explicitly.
    ''' </summary>
    Private Sub BtnRefresh_Click(sender As Object, e As EventArgs) Handles btnRefresh.Click
        LoadSessions()
        UpdateDataGrid()
    End Sub

    ''' <summary>
    ''' The flag flips first so the paused checks in UpdateActivityIndicator and RefreshTimer_Tick
    ''' see the new state. Unchecking auto-refresh then stops the refresh timer through
    ''' ChkAutoRefresh_CheckedChanged.
    ''' </summary>
    Private Sub BtnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click
        _isPaused = Not _isPaused

        If _isPaused Then
            btnPause.Text = "▶ Resume"
            chkAutoRefresh.Checked = False

            ' Stop activity indicator and set to orange "paused" state
            If _activityTimer IsNot Nothing Then _activityTimer.Stop()
            pnlActivityIndicator.BackColor = Color.FromArgb(255, 180, 50)

            ' Update activity label to show paused status
            lblActivity.Text = "Refresh paused"
            lblActivity.ForeColor = Color.DarkOrange

            ' Start slow blink timer for paused state
            _pauseBlinkState = True
            ' _pauseBlinkState starts True, so the first tick switches to the light shade,
            ' alternating every 500 ms with the solid orange just set.
            If _pauseBlinkTimer IsNot Nothing Then _pauseBlinkTimer.Start()
        Else
            btnPause.Text = "⏸ Pause"
            ' Re-checking raises ChkAutoRefresh_CheckedChanged, which restarts the two-second
            ' timer. The indicator is first reset from the old rate. UpdateDataGrid then measures
            ' the rate over the whole paused span, so 30 more stored rows after a 60 s pause
            ' gives 0.5/s.
            chkAutoRefresh.Checked = True

            ' Stop pause blink timer
            If _pauseBlinkTimer IsNot Nothing Then _pauseBlinkTimer.Stop()

            ' Resume activity indicator
            UpdateActivityIndicator()

            ' Refresh data immediately when resuming to show latest data
            UpdateDataGrid()
        End If
    End Sub

    ''' <summary>
    ''' Writes what the grid shows, not what the database holds: the displayed header texts,
    ''' including the Frequency interval text, then every grid row's cell values. Cancelling the
    ''' save dialog writes nothing, and any exception is reported in a message box.
    ''' </summary>
    Private Sub BtnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Try
            Using dlg As New SaveFileDialog()
                dlg.Filter = "CSV Files|*.csv"
                ' The file name carries the session id and the current local time in
                ' yyyyMMdd_HHmmss form.
                dlg.FileName = $"DataLog_Session{_selectedSession}_{DateTime.Now:yyyyMMdd_HHmmss}.csv"

                If dlg.ShowDialog() = DialogResult.OK Then
                    Using writer As New StreamWriter(dlg.FileName)
                        ' Write header
                        Dim headers As New List(Of String)
                        For Each col As DataGridViewColumn In dgvData.Columns
                            headers.Add(col.HeaderText)
                        Next
                        writer.WriteLine(String.Join(",", headers))

                        ' Write data from the DataGridView's bound DataSource
                        For Each row As DataGridViewRow In dgvData.Rows
                            Dim values As New List(Of String)
                            For Each cell As DataGridViewCell In row.Cells
                                ' Timestamp cells hold DateTime values, so ToString writes them in
                                ' the current culture's format. Null and DBNull cells become empty
                                ' text.
                                Dim val As String = If(cell.Value?.ToString(), "")
                                ' Escape quotes and commas in CSV
                                If val.Contains(",") OrElse val.Contains(""""c) Then
                                    ' Only commas and quotes trigger quoting, and inner quotes are
                                    ' doubled: a"b becomes "a""b" and 1,5 becomes "1,5".
                                    val = """" & val.Replace("""", """""") & """"
                                End If
                                values.Add(val)
                            Next
                            writer.WriteLine(String.Join(",", values))
                        Next
                    End Using

                    ' AllowUserToAddRows is False in the designer, so Rows.Count equals the number
                    ' of exported data rows, with no new-row placeholder.
                    MessageBox.Show($"Exported {dgvData.Rows.Count} rows to {dlg.FileName}", "Export Complete",
                                  MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Export error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    ''' <summary>
    ''' Frequency detection runs before each reload so the mode follows what the session currently
    ''' holds. If Auto-Refresh is re-checked while paused, the timer runs but its ticks do nothing
    ''' until Resume.
    ''' </summary>
    Private Sub RefreshTimer_Tick(sender As Object, e As EventArgs)
        If chkAutoRefresh.Checked AndAlso Not _isPaused Then
            ' Update the frequency combo based on available data before refreshing
            Dim selectedItem = TryCast(cmbSession.SelectedItem, DataLogSessionItem)
            If selectedItem IsNot Nothing Then
                UpdateFrequencyCombo(selectedItem.Id)
            End If
            UpdateDataGrid()
        End If
    End Sub

    Private Sub ActivityTimer_Tick(sender As Object, e As EventArgs)
        ' Blink the activity indicator to show animation
        _activityBlink = Not _activityBlink
        ' Flips every 100 ms, so one Lime-Green cycle takes 200 ms. UpdateActivityIndicator and
        ' the error path in UpdateDataGrid stop it.
        pnlActivityIndicator.BackColor = If(_activityBlink, Color.Lime, Color.Green)
    End Sub

    Private Sub PauseBlinkTimer_Tick(sender As Object, e As EventArgs)
        ' Slow blink for paused state - visible orange/light orange indicator
        _pauseBlinkState = Not _pauseBlinkState
        ' One full light-and-dark cycle takes one second.
        pnlActivityIndicator.BackColor = If(_pauseBlinkState, Color.FromArgb(255, 180, 50), Color.FromArgb(255, 220, 150))
    End Sub

    ''' <summary>
    ''' The timers are stopped before the base handling so no Tick handler runs against the closing
    ''' form. The Nothing checks cover the designer-only constructor.
    ''' </summary>
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Clean up all timers
        If _refreshTimer IsNot Nothing Then _refreshTimer.Stop()
        If _activityTimer IsNot Nothing Then _activityTimer.Stop()
        If _pauseBlinkTimer IsNot Nothing Then _pauseBlinkTimer.Stop()
        MyBase.OnFormClosing(e)
    End Sub

#End Region

End Class
