Imports System.Data.SQLite
Imports ChartDirector


Partial Public Class HistoricalViewerForm
    Inherits Form

    Private _analyticsConfig As New AnalyticsConfig()  ' Analytics configuration
    Private _isUpdatingLegend As Boolean = False  ' Guard flag to prevent legend update recursion


    ''' <summary>
    ''' Keyed by the final display name, after any setup-info rename, and only filled for parameters
    ''' whose units are non-empty; the dictionary is cleared at the start of every parameter load.
    ''' </summary>
    Private parameterUnits As New Dictionary(Of String, String)  ' Store units for each parameter

    ' A HashSet to store the names of series identified as digital.
    Private digitalParameters As New HashSet(Of String)

    ' Bidirectional name mapping: user-friendly display name <-> database InternalName
    ' (e.g., "Product Temp Set Point" <-> "SP1")
    Private _displayToInternal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    ''' <summary>
    ''' Both maps compare keys case-insensitively. A display name that is already present is skipped
    ''' entirely, so a second internal name that maps to the same display name gets no reverse
    ''' entry. One internal name returned with two display names gets two forward entries, and the
    ''' reverse entry keeps the last one read.
    ''' </summary>
    Private _internalToDisplay As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ' Store user-selected colors for each series (name -> color value)
    Private userSeriesColors As New Dictionary(Of String, Integer)


    ' Add a field to track the current line thickness setting
    Private currentLineThickness As Integer = 2

    ' Chart appearance settings (for export page customization)
    Private chartAppearance As New ChartAppearanceSettings()


    ' Series color palette
    Private seriesColors() As Integer = {
        &HFF0000,  ' Red
        &HFF,      ' Blue
        &HAA00,    ' Green
        &HFF00FF,  ' Magenta
        &HAAAA,    ' Cyan
        &HFFAA00,  ' Orange
        &H8B4513,  ' Brown
        &H9400D3   ' Purple
    }

    ' Track which sessions were used for the current chart
    Private isFilterActive As Boolean = False

    ' Track line settings, starts at 20 CA but this is overwritten by the user settings of the software
    Private trackLineColor As Integer = &H333333   ' Dark gray
    Private trackCursorProximity As Integer = 20   ' 20 pixels
    Private isDrawingTrackCursor As Boolean = False

    ' Setup information for series name mapping and auto-sessions

    ' Data Log Settings for chart appearance


    ' Track which sessions have data (Session ID -> Has Data)
    Private sessionDataStatus As New Dictionary(Of Integer, Boolean)

    ' Track if we're in initialization mode
    Private _isInitializing As Boolean = True

    ' --- Separate variables for trend-specific controls ---
    Private _showTrendRunsOnly As Boolean = False

    ' Live chart manager for real-time mode

    ' Export context fields (set by MainForm before opening from Current View page)
    Private _exportUserNotes As String = ""
    Private _exportProfileName As String = ""
    ''' <summary>
    ''' This default is also what SetExportContext falls back to when it is given an empty or
    ''' missing title.
    ''' </summary>
    Private _exportPV1Title As String = "Product Temp"
    Private _exportSoftwareVersion As String = ""

    ' Chart viewer controls created at runtime

    ''' <summary>
    ''' Set the live chart manager for real-time mode operations
    ''' </summary>
    Public Sub SetLiveChartManager(chartManager As RealTimeChartManager)
        ' Replaces any manager set earlier; passing Nothing clears the reference.
        _liveChartManager = chartManager
    End Sub

    ''' <summary>
    ''' Set export context data (called by MainForm when opening historical viewer from Current View page)
    ''' </summary>
    Public Sub SetExportContext(batchInfo As DataTable, userNotes As String, profileName As String, pv1Title As String, softwareVersion As String)
        ' The table reference is stored as given, so rows the caller changes later are seen here
        ' too.
        _exportBatchInfo = batchInfo
        ' If(x, "") replaces only Nothing; an empty string passes through unchanged, and the same
        ' holds for the profile name and version below.
        _exportUserNotes = If(userNotes, "")
        _exportProfileName = If(profileName, "")
        ' Unlike the other fields, the title falls back for both Nothing and an empty string,
        ' because it is tested with IsNullOrEmpty.
        _exportPV1Title = If(String.IsNullOrEmpty(pv1Title), "Product Temp", pv1Title)
        _exportSoftwareVersion = If(softwareVersion, "")

        If _exportBatchInfo IsNot Nothing AndAlso _exportBatchInfo.Columns.Count > 0 Then
            ' The upper bound is Math.Min(Rows.Count - 1, 2), so at most the first three rows are
            ' visited; with zero rows the bound is -1 and the body never runs.
            For i = 0 To Math.Min(_exportBatchInfo.Rows.Count - 1, 2)
                Dim values = String.Join(" | ", _exportBatchInfo.Columns.Cast(Of DataColumn).Select(Function(col) _exportBatchInfo.Rows(i)(col)?.ToString()))
            Next
        End If
    End Sub

    ' Constructor for parameterless initialization (for embedding)
    Public Sub New()
        ' This path runs only InitializeComponent: there is no connection string, no runtime chart
        ' viewer, no appearance loading and no session list, and the designer panels stay on the
        ' tab.
        MyBase.New()
        InitializeComponent()
    End Sub

    ' Constructor with database path for standalone execution
    Public Sub New(databasePath As String)
        ' Chains with no setup info and no data log settings, so names come straight from the
        ' database and chart appearance keeps its defaults.
        Me.New(databasePath, Nothing, Nothing)
    End Sub

    ' Constructor with database path and setup info for theme colors and series names
    Public Sub New(databasePath As String, setupInfo As SetupInfo)
        ' Chains with no data log settings, so appearance is taken from the setup info when that
        ' is not Nothing.
        Me.New(databasePath, setupInfo, Nothing)
    End Sub

    ' Constructor with database path, setup info, and data log settings for chart appearance
    Public Sub New(databasePath As String, setupInfo As SetupInfo, dataLogSettings As DataLogSettings)
        ' Set database path
        _databasePath = databasePath

        ' Create connection string
        _connectionString = $"Data Source={databasePath};Version=3;"

        ' Store setup information and data log settings
        _setupInfo = setupInfo
        ' Both settings objects are stored before InitializeComponent, so everything later in the
        ' constructor can rely on them.
        _dataLogSettings = dataLogSettings

        ' The mapper is built here, ahead of LoadSeriesAndSessions at the end of the constructor,
        ' so the first parameter load can already apply setup-info names.
        If _setupInfo IsNot Nothing Then
            Try
                _seriesNameMapper = New SeriesNameMapper(_setupInfo)

            Catch ex As Exception

                ' A failing mapper is discarded with no message; parameter names then fall back to
                ' those stored in the database.
                _seriesNameMapper = Nothing
            End Try
        End If

        ' Initialize UI components
        InitializeComponent()

        ' Replace WinForms Panel with WinChartViewer controls
        ' Remove the designer-generated panels
        tabChart.Controls.Remove(pnlChartArea)
        ' The designer panels are taken off tabChart so that the chart viewer and viewport control
        ' created below take their place on the same tab.
        tabChart.Controls.Remove(pnlViewportArea)

        ' Create WinChartViewer (not WinForms chart)
        WinChartViewer1 = New WinChartViewer()
        ' The viewer is fixed at the tab origin with a 1230 by 720 size rather than being docked.
        WinChartViewer1.Location = New Point(0, 0)
        WinChartViewer1.Name = "WinChartViewer1"
        WinChartViewer1.Size = New Size(1230, 720)
        WinChartViewer1.TabIndex = 23
        WinChartViewer1.TabStop = False
        WinChartViewer1.BackColor = Color.White

        ' Configure for track line mouse usage
        WinChartViewer1.MouseUsage = WinChartMouseUsage.ScrollOnDrag

        ' Set up scrolling and zooming in both directions
        WinChartViewer1.ZoomDirection = WinChartDirection.HorizontalVertical
        WinChartViewer1.ScrollDirection = WinChartDirection.HorizontalVertical

        ' Create WinViewPortControl
        WinViewPortControl1 = New WinViewPortControl()
        ' The viewport starts at y = 725, five pixels below the viewer's bottom edge at 0 + 720,
        ' with the same 1230 width; the pair spans 725 + 80 = 805 pixels in height.
        WinViewPortControl1.Location = New Point(0, 725)
        WinViewPortControl1.Name = "WinViewPortControl1"
        WinViewPortControl1.Size = New Size(1230, 80)
        WinViewPortControl1.TabIndex = 24
        WinViewPortControl1.TabStop = False

        ' Link ViewPortControl to ChartViewer
        WinViewPortControl1.Viewer = WinChartViewer1

        ' Add controls to tab
        tabChart.Controls.Add(WinChartViewer1)
        ' Both controls are added after the viewer link is set, so the viewport already knows its
        ' viewer when it joins the tab.
        tabChart.Controls.Add(WinViewPortControl1)

        For Each ctrl As Control In Me.Controls
        Next

        ' Set default date range to last 7 days
        dtpStartDate.Value = DateTime.Today.AddDays(-7)
        ' The start is midnight seven days ago and the end is midnight tomorrow, so the default
        ' range covers eight calendar days. For example, on day D the range runs from D-7 00:00 to
        ' D+1 00:00 and includes all of today.
        dtpEndDate.Value = DateTime.Today.AddDays(1)

        ' Always select "All" frequency by default
        If cboFrequency.Items.Count > 0 Then
            ' This is guarded for an empty combo box. The selection made here is what
            ' LoadParametersByFrequency reads when it runs at the end of the constructor, and it
            ' happens while _isInitializing is still True.
            cboFrequency.SelectedIndex = 0  ' Index 0 is "All"
        End If

        ' Load color preferences BEFORE loading series
        LoadColorPreferences()

        ' Initialize chart appearance from DataLogSettings or SetupInfo
        Try

            ' When neither DataLogSettings nor SetupInfo is supplied, this stays Nothing and
            ' chartAppearance keeps the defaults of a new ChartAppearanceSettings.
            Dim settingsToLoad As ChartAppearanceSettings = Nothing

            ' Prefer DataLogSettings if available (has the saved preferences)
            If _dataLogSettings IsNot Nothing Then
                ' When both are supplied, DataLogSettings wins and SetupInfo is not consulted for
                ' appearance.
                settingsToLoad = ChartAppearanceSettings.FromDataLogSettings(_dataLogSettings)
            ElseIf _setupInfo IsNot Nothing Then
                settingsToLoad = ChartAppearanceSettings.FromSetupInfo(_setupInfo)
            End If

            ' Values are copied property by property into the existing chartAppearance object, so
            ' any property not listed here keeps its default. If a step throws, the empty Catch
            ' stops the copy partway, with earlier properties already updated and later ones still
            ' at their defaults.
            If settingsToLoad IsNot Nothing Then
                ' Copy to class-level chartAppearance field
                chartAppearance.ChartTitle = settingsToLoad.ChartTitle
                chartAppearance.ChartTitleFontName = settingsToLoad.ChartTitleFontName
                chartAppearance.ChartTitleFontSize = settingsToLoad.ChartTitleFontSize
                chartAppearance.ChartTitleColor = settingsToLoad.ChartTitleColor

                chartAppearance.LeftAxisTitle = settingsToLoad.LeftAxisTitle
                chartAppearance.LeftAxisFontName = settingsToLoad.LeftAxisFontName
                chartAppearance.LeftAxisFontSize = settingsToLoad.LeftAxisFontSize
                chartAppearance.LeftAxisColor = settingsToLoad.LeftAxisColor

                chartAppearance.RightAxisTitle = settingsToLoad.RightAxisTitle
                chartAppearance.RightAxisFontName = settingsToLoad.RightAxisFontName
                chartAppearance.RightAxisFontSize = settingsToLoad.RightAxisFontSize
                chartAppearance.RightAxisColor = settingsToLoad.RightAxisColor


                chartAppearance.Left2AxisTitle = settingsToLoad.Left2AxisTitle
                chartAppearance.Left2AxisFontName = settingsToLoad.Left2AxisFontName
                chartAppearance.Left2AxisFontSize = settingsToLoad.Left2AxisFontSize
                chartAppearance.Left2AxisColor = settingsToLoad.Left2AxisColor

                chartAppearance.Right2AxisTitle = settingsToLoad.Right2AxisTitle
                chartAppearance.Right2AxisFontName = settingsToLoad.Right2AxisFontName
                chartAppearance.Right2AxisFontSize = settingsToLoad.Right2AxisFontSize
                chartAppearance.Right2AxisColor = settingsToLoad.Right2AxisColor

                chartAppearance.BackgroundColor = settingsToLoad.BackgroundColor
                chartAppearance.PlotAreaColor = settingsToLoad.PlotAreaColor
                chartAppearance.GridLineColor = settingsToLoad.GridLineColor
                ' The loaded line thickness goes into both chartAppearance.LineThickness and
                ' currentLineThickness, so the two hold the same value after loading.
                chartAppearance.LineThickness = settingsToLoad.LineThickness
                chartAppearance.ShowGrid = settingsToLoad.ShowGrid

                ' Update the class-level currentLineThickness to match the loaded value
                currentLineThickness = settingsToLoad.LineThickness


                ' Axis font properties
                chartAppearance.XAxisLabelFontName = settingsToLoad.XAxisLabelFontName
                chartAppearance.XAxisLabelFontSize = settingsToLoad.XAxisLabelFontSize
                chartAppearance.XAxisLabelColor = settingsToLoad.XAxisLabelColor

                chartAppearance.LeftAxisLabelFontName = settingsToLoad.LeftAxisLabelFontName
                chartAppearance.LeftAxisLabelFontSize = settingsToLoad.LeftAxisLabelFontSize
                chartAppearance.LeftAxisLabelColor = settingsToLoad.LeftAxisLabelColor

                chartAppearance.RightAxisLabelFontName = settingsToLoad.RightAxisLabelFontName
                chartAppearance.RightAxisLabelFontSize = settingsToLoad.RightAxisLabelFontSize
                chartAppearance.RightAxisLabelColor = settingsToLoad.RightAxisLabelColor

                chartAppearance.Left2AxisLabelFontName = settingsToLoad.Left2AxisLabelFontName
                chartAppearance.Left2AxisLabelFontSize = settingsToLoad.Left2AxisLabelFontSize
                chartAppearance.Left2AxisLabelColor = settingsToLoad.Left2AxisLabelColor

                chartAppearance.Right2AxisLabelFontName = settingsToLoad.Right2AxisLabelFontName
                chartAppearance.Right2AxisLabelFontSize = settingsToLoad.Right2AxisLabelFontSize
                chartAppearance.Right2AxisLabelColor = settingsToLoad.Right2AxisLabelColor

                ' Axis auto-scale properties
                chartAppearance.LeftAutoScale = settingsToLoad.LeftAutoScale
                ' Minimum and maximum are copied whatever the auto-scale flag says, so switching
                ' auto-scale off later uses the saved limits.
                chartAppearance.LeftAxisMin = settingsToLoad.LeftAxisMin
                chartAppearance.LeftAxisMax = settingsToLoad.LeftAxisMax

                chartAppearance.RightAutoScale = settingsToLoad.RightAutoScale
                chartAppearance.RightAxisMin = settingsToLoad.RightAxisMin
                chartAppearance.RightAxisMax = settingsToLoad.RightAxisMax

                chartAppearance.Left2AutoScale = settingsToLoad.Left2AutoScale
                chartAppearance.Left2AxisMin = settingsToLoad.Left2AxisMin
                chartAppearance.Left2AxisMax = settingsToLoad.Left2AxisMax

                chartAppearance.Right2AutoScale = settingsToLoad.Right2AutoScale
                chartAppearance.Right2AxisMin = settingsToLoad.Right2AxisMin
                chartAppearance.Right2AxisMax = settingsToLoad.Right2AxisMax

                ' Copy axis assignments - HistoricalViewer keeps its own copy of axis assignments
                chartAppearance.AxisAssignments.Clear()
                ' Clearing first means that keys missing from the loaded settings are dropped
                ' rather than surviving from the defaults; each key and axis number is then copied
                ' across one entry at a time.
                For Each kvp As KeyValuePair(Of String, Integer) In settingsToLoad.AxisAssignments
                    chartAppearance.AxisAssignments(kvp.Key) = kvp.Value
                Next

            End If
        Catch ex As Exception

        End Try


        ' Load data AFTER form is initialized
        LoadSeriesAndSessions()

        ' Mark initialization as complete
        _isInitializing = False

    End Sub


    ' Load the session list and the parameters of the selected session
    Private Sub LoadSeriesAndSessions()
        ' The flow is to rebuild the session list, select an entry, then reload parameters for it.
        ' Any exception jumps to the message box, so the parameter list is not refreshed after a
        ' failed session load.
        Try
            ' Clear existing controls
            lstSessions.Items.Clear()

            ' Add "All" option as special item
            Dim allItem As New SessionListItem With {
                .SessionId = -1,
                .DisplayText = "-- All Sessions --",
                .HasData = True,
                .RecordCount = 0,
                .IsTrendSession = False, ' Default value
                .TrendName = ""          ' Default value
            }
            ' The "All" sentinel always sits at index 0 with SessionId -1.
            ' LoadParametersByFrequency treats any SelectedIndex of 0 or less as "no specific
            ' session".
            lstSessions.Items.Add(allItem)

            ' Load sessions from database
            Using connection As New SQLiteConnection(_connectionString)
                ' A fresh connection is opened for each load and disposed by the Using block, so
                ' no connection is held between calls.
                connection.Open()

                ' The LEFT JOIN keeps sessions that have no data rows, and for them COUNT(t.Id) is
                ' 0, which is later shown as "(EMPTY)". DESC ordering puts the highest session id
                ' first, just after the sentinel.
                Dim sql As String = "
                SELECT
                    s.SessionId,
                    s.SessionName,
                    s.StartTime,
                    s.EquipmentName,
                    COUNT(t.Id) as RecordCount,
                    s.IsTrendSession,
                    s.TrendName
                FROM LoggingSessions s
                LEFT JOIN TimeSeriesData t ON s.SessionId = t.SessionId
                GROUP BY s.SessionId, s.SessionName, s.StartTime, s.EquipmentName
                ORDER BY s.SessionId DESC"


                Using cmd As New SQLiteCommand(sql, connection)
                    Using reader As SQLiteDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            ' Columns are read by position, so they must match the order of the
                            ' SELECT list exactly.
                            Dim sessionId As Integer = reader.GetInt32(0)
                            Dim sessionName As String = reader.GetString(1)
                            ' StartTime is stored as text and parsed with the current culture; a
                            ' value that fails to parse throws, ending the whole list load at the
                            ' message box.
                            Dim startTime As DateTime = DateTime.Parse(reader.GetString(2))
                            Dim equipmentName As String = If(reader.IsDBNull(3), "", reader.GetString(3))
                            Dim recordCount As Integer = reader.GetInt32(4)

                            ' Only the value 1 counts as a trend session; any other integer is
                            ' treated as a normal run.
                            Dim isTrendSession As Boolean = reader.GetInt32(5) = 1
                            Dim trendName As String = If(reader.IsDBNull(6), "", reader.GetString(6))

                            ' --- Filter logic for showing trend runs only ---
                            If Not _showTrendRunsOnly OrElse isTrendSession Then
                                ' Reached when the trend-only filter is off, or when it is on and
                                ' this row is a trend session; other rows get no list entry at
                                ' all.
                                Dim displayText As String
                                If isTrendSession Then
                                    ' An empty trend name, including NULL read as "", falls back
                                    ' to the session name.
                                    Dim nameToShow = If(String.IsNullOrEmpty(trendName), sessionName, trendName)
                                    displayText = $"[TREND] {sessionId} - {nameToShow} ({startTime:MM/dd HH:mm})"
                                Else
                                    ' The parts are appended in this order: id and name, start
                                    ' time as MM/dd HH:mm without a year, optional equipment, then
                                    ' "(EMPTY)". For example, session 42 named Run on Oven 1 with
                                    ' no data reads "42 - Run (MM/dd HH:mm) [Oven 1] (EMPTY)".
                                    displayText = $"{sessionId} - {sessionName} ({startTime:MM/dd HH:mm})"
                                End If

                                If Not String.IsNullOrEmpty(equipmentName) Then
                                    displayText = $"{displayText} [{equipmentName}]"
                                End If

                                ' Add record count indicator
                                If recordCount = 0 Then
                                    ' The same zero count also sets HasData to False on the item
                                    ' below.
                                    displayText += " (EMPTY)"
                                End If

                                ' Create a SessionListItem with all properties
                                Dim sessionItem As New SessionListItem With {
                                    .SessionId = sessionId,
                                    .SessionName = sessionName,
                                    .DisplayText = displayText,
                                    .HasData = recordCount > 0,
                                    .RecordCount = recordCount,
                                    .IsTrendSession = isTrendSession,
                                    .TrendName = trendName
                                }

                                ' Add session item to the session list
                                lstSessions.Items.Add(sessionItem)
                            End If
                        End While
                    End Using
                End Using
            End Using

            ' Select first actual session (not "All") for trending mode
            If lstSessions.Items.Count > 1 Then
                ' Index 1 is the highest session id that passed the filter, because of the DESC
                ' ordering and the sentinel at index 0.
                lstSessions.SelectedIndex = 1
            ElseIf lstSessions.Items.Count > 0 Then
                ' Only the sentinel is left when there are no sessions, or none pass the trend
                ' filter; "All" is then selected, and parameters load through the all-sessions
                ' path.
                lstSessions.SelectedIndex = 0
            End If

            ' Load parameters for the selected frequency
            LoadParametersByFrequency()

        Catch ex As Exception
            ' Items added before the failure stay in the list.
            MessageBox.Show("Error loading data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Method to load parameters filtered by frequency
    Private Sub LoadParametersByFrequency()
        ' Any exception ends the load with an error message, and the series list and maps keep
        ' whatever was added before it.
        Try
            ' Get the selected frequency type
            Dim selectedFrequency As String = ""
            If cboFrequency.SelectedItem IsNot Nothing Then
                selectedFrequency = cboFrequency.SelectedItem.ToString()

            End If

            ' Get the selected session ID if not "All"
            Dim selectedSessionId As Integer? = Nothing
            ' Index 0 is the sentinel and -1 means nothing is selected; both leave
            ' selectedSessionId empty, which selects the all-sessions query.
            If lstSessions.SelectedIndex > 0 Then
                Dim selectedItem = TryCast(lstSessions.SelectedItem, SessionListItem)
                If selectedItem IsNot Nothing Then
                    selectedSessionId = selectedItem.SessionId
                End If
            End If

            ' Clear existing parameters
            chkListSeries.Items.Clear()
            ' The series list, both name maps and the units are cleared together so they stay in
            ' step. userSeriesColors is not cleared, so a colour given to a display name in an
            ' earlier load is reused.
            _displayToInternal.Clear()
            _internalToDisplay.Clear()
            parameterUnits.Clear()

            Using connection As New SQLiteConnection(_connectionString)
                connection.Open()

                ' Use a counter to assign colors (cycle through the color array)
                Dim colorIndex As Integer = 0
                ' Holds display names in the order they were added; only the axis loop at the end
                ' reads it.
                Dim orderedSeries As New List(Of String)

                ' Check if we're filtering to a specific session
                If selectedSessionId.HasValue Then
                    ' If we have a specific session, look in sessionParameterConfig
                    Dim enabledField As String
                    ' enabledField is always one of these three fixed expressions, chosen here,
                    ' and it is inserted into the SQL text. In SQLite, (a OR b) gives 1 when
                    ' either flag is non-zero, so a parameter with IsEnabledChart = 1 and
                    ' IsEnabledDataLog = 0 is listed under "All".
                    If selectedFrequency = "Chart" Then
                        enabledField = "spc.IsEnabledChart"
                    ElseIf selectedFrequency = "DataLog" Then
                        enabledField = "spc.IsEnabledDataLog"
                    Else
                        ' For "All" or any other value, just show all enabled parameters
                        enabledField = "(spc.IsEnabledChart OR spc.IsEnabledDataLog)"
                    End If

                    ' SQL gets DisplayName from SessionParameterConfig
                    ' and InternalName from ParameterDefinitions
                    Dim sql As String = $"
                        SELECT DISTINCT
                            pd.InternalName,
                            spc.DisplayName,
                            spc.Units
                        FROM SessionParameterConfig spc
                        INNER JOIN ParameterDefinitions pd ON spc.ParameterId = pd.ParameterId
                        WHERE spc.SessionId = @sessionId
                          AND {enabledField} = 1
                        ORDER BY spc.DisplayName"

                    ' Rows are sorted by the database display name. Because the setup-info rename
                    ' happens after reading, the final list follows that database order, not the
                    ' order of the renamed names.
                    Using cmd As New SQLiteCommand(sql, connection)
                        ' The session id is bound as a parameter rather than written into the SQL
                        ' text.
                        cmd.Parameters.AddWithValue("@sessionId", selectedSessionId.Value)

                        Using reader As SQLiteDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                Dim internalName As String = reader.GetString(0)
                                Dim displayName As String = reader.GetString(1)
                                ' NULL units become "", which keeps the parameter out of
                                ' parameterUnits.
                                Dim units As String = If(reader.IsDBNull(2), "", reader.GetString(2))

                                ' Apply setup info name mapping override 
                                If _seriesNameMapper IsNot Nothing Then
                                    ' The setup-info name wins only when the mapper returns
                                    ' something non-empty that differs from the internal name; a
                                    ' mapper that returns the internal name unchanged leaves the
                                    ' database name in place.
                                    Dim dbDisplayName As String = _seriesNameMapper.GetDisplayName(internalName)
                                    If Not String.IsNullOrEmpty(dbDisplayName) AndAlso dbDisplayName <> internalName Then
                                        ' Setup Info name takes priority over database name
                                        displayName = dbDisplayName
                                    End If
                                End If

                                ' When display names repeat (compared case-insensitively), the
                                ' first row wins, and later rows are skipped with their units and
                                ' without using up a colour slot. For example, rows A, B, a get
                                ' palette slots 0 and 1, and a is ignored.
                                If Not _displayToInternal.ContainsKey(displayName) Then
                                    ' Every series starts checked, so the first chart shows all
                                    ' loaded parameters.
                                    chkListSeries.Items.Add(displayName, True)  ' Checked by default
                                    orderedSeries.Add(displayName)         ' Track original order
                                    _displayToInternal(displayName) = internalName  ' Display -> Internal
                                    _internalToDisplay(internalName) = displayName  ' Internal -> Display

                                    ' Store unit for this parameter
                                    If Not String.IsNullOrEmpty(units) Then
                                        parameterUnits(displayName) = units
                                    End If

                                    ' Assign a default color if user hasn't specified one (use position in list, not alphabetical)
                                    If Not userSeriesColors.ContainsKey(displayName) Then
                                        ' The palette has eight entries, so the ninth series
                                        ' (colorIndex 8, 8 Mod 8 = 0) gets red again. colorIndex
                                        ' advances even when a saved colour is kept, so a saved
                                        ' colour still uses up its palette slot.
                                        userSeriesColors(displayName) = seriesColors(colorIndex Mod seriesColors.Length)
                                    End If

                                    colorIndex += 1
                                End If
                            End While
                        End Using
                    End Using
                Else
                    ' Use "All" items (actual database names)
                    Dim sql As String

                    ' Query to get distinct parameter InternalNames with matching frequency from queried data,
                    ' with DisplayName and Units from the ParameterDefinitions table
                    If String.IsNullOrEmpty(selectedFrequency) OrElse selectedFrequency = "All" Then
                        ' Parameters come from the recorded data across all sessions. The names
                        ' and units come from the configuration of the highest SessionId when it
                        ' has one for that parameter, and otherwise from the ParameterDefinitions
                        ' defaults.
                        sql = "
                            SELECT DISTINCT
                                pd.InternalName,
                                COALESCE(spc.DisplayName, pd.DefaultDisplayName) as DisplayName,
                                COALESCE(spc.Units, pd.DefaultUnits) as Units
                            FROM TimeSeriesData t
                            INNER JOIN ParameterDefinitions pd ON t.ParameterId = pd.ParameterId
                            LEFT JOIN SessionParameterConfig spc ON t.ParameterId = spc.ParameterId
                                AND spc.SessionId = (SELECT MAX(SessionId) FROM LoggingSessions)
                            ORDER BY DisplayName"
                    Else
                        ' Same as above, but only parameters with data rows of the chosen
                        ' FrequencyType are listed.
                        sql = "
                            SELECT DISTINCT
                                pd.InternalName,
                                COALESCE(spc.DisplayName, pd.DefaultDisplayName) as DisplayName,
                                COALESCE(spc.Units, pd.DefaultUnits) as Units
                            FROM TimeSeriesData t
                            INNER JOIN ParameterDefinitions pd ON t.ParameterId = pd.ParameterId
                            LEFT JOIN SessionParameterConfig spc ON t.ParameterId = spc.ParameterId
                                AND spc.SessionId = (SELECT MAX(SessionId) FROM LoggingSessions)
                            WHERE t.FrequencyType = @frequencyType
                            ORDER BY DisplayName"
                    End If

                    Using cmd As New SQLiteCommand(sql, connection)
                        ' Use frequency value directly
                        If Not String.IsNullOrEmpty(selectedFrequency) AndAlso selectedFrequency <> "All" Then
                            ' The test here mirrors the branch that built the SQL, so
                            ' @frequencyType is bound exactly when the query contains it; the two
                            ' conditions must be changed together.
                            cmd.Parameters.AddWithValue("@frequencyType", selectedFrequency)
                        End If

                        Using reader As SQLiteDataReader = cmd.ExecuteReader()
                            While reader.Read()
                                Dim internalName As String = reader.GetString(0)
                                Dim displayName As String = reader.GetString(1)
                                Dim units As String = If(reader.IsDBNull(2), "", reader.GetString(2))

                                ' Apply setup info name mapping
                                If _seriesNameMapper IsNot Nothing Then
                                    ' Same rename rule as in the session branch: a non-empty
                                    ' mapper name that differs from the internal name replaces the
                                    ' database name.
                                    Dim dbDisplayName As String = _seriesNameMapper.GetDisplayName(internalName)
                                    If Not String.IsNullOrEmpty(dbDisplayName) AndAlso dbDisplayName <> internalName Then
                                        displayName = dbDisplayName
                                    End If
                                End If

                                ' Same rules as in the session branch: first display name wins,
                                ' units go in only when non-empty, and colours cycle the palette
                                ' by position. The two blocks must be kept in step.
                                If Not _displayToInternal.ContainsKey(displayName) Then
                                    chkListSeries.Items.Add(displayName, True)
                                    orderedSeries.Add(displayName)         ' Track original order
                                    _displayToInternal(displayName) = internalName  ' Display -> Internal
                                    _internalToDisplay(internalName) = displayName  ' Internal -> Display

                                    ' Store unit for this parameter
                                    If Not String.IsNullOrEmpty(units) Then
                                        parameterUnits(displayName) = units
                                    End If

                                    ' Assign a default color if user hasn't specified one (use position in list, not alphabetical)
                                    If Not userSeriesColors.ContainsKey(displayName) Then
                                        userSeriesColors(displayName) = seriesColors(colorIndex Mod seriesColors.Length)
                                    End If

                                    colorIndex += 1
                                End If
                            End While
                        End Using
                    End Using
                End If

                ' Parameters are assigned to axes manually via the setup dialog
                If orderedSeries.Count <= 20 Then
                    For Each s As String In orderedSeries
                        If _displayToInternal.ContainsKey(s) Then
                            Dim internalName As String = _displayToInternal(s)
                        End If
                    Next
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Error loading parameters: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
