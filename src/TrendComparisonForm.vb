Imports System.Windows.Forms
Imports ChartDirector

''' <summary>
''' TrendComparisonForm - Overlaid multi-session comparison chart page
'''   - Sync Track Cursor in COMPARE mode (overlay)
'''   - Small-multiples GRID VIEW mode (one chart per session, max 2x2)
'''   - Statistical Overlay (Mean +/- StdDev bands, Regression line)
'''   - Interactive Annotations (pin time-stamped notes to plot area)
'''   - Post-Run Metric Extraction via DataGridView
'''   - Color-Blind Safe palette
''' </summary>
Partial Public Class TrendComparisonForm

    ''' <summary>
    ''' Each query opens its own SQLite connection from this string; the string is built once in the
    ''' constructor from the database path and never changes afterwards.
    ''' </summary>
    Private _connectionString As String
    Private _databasePath As String

#Region "Theme Colors"

    ''' <summary>
    ''' Chart colours are ChartDirector RGB integers in &amp;HRRGGBB form. These properties are read
    ''' each time a chart is built, so the dark-mode check happens at draw time rather than when the
    ''' form opens. ChartBg and PlotBg return identical values in both modes.
    ''' </summary>
    Private ReadOnly Property ChartBg As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H1B3A57, &HFFFFFF)
        End Get
    End Property

    Private ReadOnly Property PlotBg As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H1B3A57, &HFFFFFF)
        End Get
    End Property

    Private ReadOnly Property ChartGridColor As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H3C556E, &HD0D0D0)
        End Get
    End Property

    Private ReadOnly Property ChartGridMinor As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H2C4A64, &HE8E8E8)
        End Get
    End Property

    Private ReadOnly Property ChartAxisColor As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &HA4C8E1, &H666666)
        End Get
    End Property

    Private ReadOnly Property ChartTitleColor As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &HF0F0F0, &H333333)
        End Get
    End Property

    Private ReadOnly Property ChartLegendBg As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H2C3E50, &HFFFFF0)
        End Get
    End Property

#End Region

    ' ─── Constants ──────────────────────────────────────────────────────
    Private ReadOnly SessionColors() As Integer = {
        &H1F78B4,   ' blue (Run 1)
        &HE31A1C,   ' red (Run 2)
        &H33A02C,   ' green (Run 3)
        &HFF7F00    ' orange (Run 4)
    }
    ''' <summary>
    ''' One grey serves every delta series, the right-hand delta axis labels, its title and the
    ''' legend swatch of each delta entry.
    ''' </summary>
    Private ReadOnly DeltaColor As Integer = &H888888
    ''' <summary>
    ''' Colour tells which run a line belongs to, and this dash code tells which parameter it shows.
    ''' The code is chosen by parameter position modulo four, so the third checked parameter uses
    ''' entry 2. Entry 0 means a solid line, because the draw code calls dashLineColor only for
    ''' nonzero codes.
    ''' </summary>
    Private ReadOnly ParamDashCodes() As Integer = {
        0, &H805, &H303, &H80503
    }

    ' ─── Data structures ────────────────────────────────────────────────
    Private Class DataPt
        ''' <summary>
        ''' One sample. Each list of these stays in timestamp order because the loading query sorts
        ''' by Timestamp. Downsampling, delta pairing and the ramp and settling scans all rely on
        ''' that order.
        ''' </summary>
        Public Property Timestamp As DateTime
        Public Property Value As Double
    End Class

    ''' <summary>
    ''' One row of the clickable legend panel. Label is the same key stored in _hiddenSeries, so a
    ''' hidden series is matched purely by its label text.
    ''' </summary>
    Private Class SeriesLegendEntry
        Public Property Label As String
        Public Property Color As Integer
        Public Property IsDelta As Boolean
    End Class

    ''' <summary>
    ''' Position is kept in axis data units, not pixels, so panning and zooming move a note with the
    ''' data. It is turned into pixels with getXCoor and getYCoor only after the chart has been laid
    ''' out.
    ''' </summary>
    Private Class ChartAnnotation
        Public Property XValue As Double        ' Minutes since start / time axis value
        Public Property YValue As Double        ' Data value (left axis)
        Public Property Text As String          ' User annotation text
        Public Property IsArrow As Boolean = False ' Whether to show arrow/pin
    End Class

    ''' <summary>
    ''' One row of the metrics table, for one session and one parameter. The numbers stay as doubles
    ''' here and become text only when the DataTable is filled.
    ''' </summary>
    Private Class SessionMetrics
        Public Property SessionLabel As String = ""
        Public Property ParamName As String = ""
        Public Property MinValue As Double
        Public Property MaxValue As Double
        Public Property MeanValue As Double
        Public Property StdDev As Double
        Public Property Overshoot As Double
        Public Property RampTimeMinutes As Double
        Public Property SettlingTimeMinutes As Double
    End Class

    ' ─── Private fields ─────────────────────────────────────────────────
    Private _sessionData As New Dictionary(Of Integer, Dictionary(Of String, List(Of DataPt)))()
    ''' <summary>
    ''' Filled by LoadTrendSessions for every listed session. The draw code indexes it without a
    ''' ContainsKey check. That is valid because reloading the list also clears _dataLoaded, which
    ''' blocks drawing until data is loaded again.
    ''' </summary>
    Private _sessionInfoMap As New Dictionary(Of Integer, LoggingSessionInfo)()
    ''' <summary>
    ''' Earliest timestamp over all of a session's loaded parameters, not only the checked ones. It
    ''' is the zero point for relative x values. A session with no usable points has no entry here,
    ''' and callers then fall back to DateTime.MinValue.
    ''' </summary>
    Private _sessionStartTimes As New Dictionary(Of Integer, DateTime)()
    Private _seriesNameMapper As SeriesNameMapper = Nothing
    ''' <summary>
    ''' These two maps are always filled together, so every display name shown in chkParameters maps
    ''' back to exactly one internal name. Lookups ignore case.
    ''' </summary>
    Private _internalToDisplay As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
    Private _displayToInternal As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    ''' <summary>
    ''' X extent of the checked parameters over all sessions. It is in minutes in relative mode and
    ''' in ChartDirector chart-time seconds in absolute mode. Viewport fractions are scaled against
    ''' it, and the default 0..1 only matters before the first draw.
    ''' </summary>
    Private _fullMinX As Double = 0
    Private _fullMaxX As Double = 1
    ''' <summary>
    ''' Overwritten from cboAlignment on every Draw click, so this initial value is never used for a
    ''' chart.
    ''' </summary>
    Private _useRelativeMode As Boolean = True

    ''' <summary>
    ''' Captured when Draw is clicked. Legend toggles, annotation edits and viewport changes redraw
    ''' from this snapshot, not from the current checkbox state.
    ''' </summary>
    Private _currentParams As New List(Of String)()
    ''' <summary>
    ''' Session ids sorted by start time, earliest first. This order sets each session's colour and,
    ''' when two sessions are compared, which one is the delta baseline.
    ''' </summary>
    Private _currentSessionIds As New List(Of Integer)()
    Private _showDelta As Boolean = False

    ' Annotation drag state
    Private _draggingAnnotation As ChartAnnotation = Nothing
    ''' <summary>
    ''' These hold the offset between the grab point and the annotation's anchor, in data units, not
    ''' a starting position; MouseMove subtracts them so the note does not jump to the cursor.
    ''' </summary>
    Private _dragStartX As Double
    Private _dragStartY As Double

    ' Track cursor guard
    Private _isDrawingTrackCursor As Boolean = False

    ''' <summary>
    ''' Set only from the result of LoadSelectedSessionData and cleared whenever the session list
    ''' reloads. Draw, annotation redraws and MouseUp redraws all check it.
    ''' </summary>
    Private _dataLoaded As Boolean = False
    ''' <summary>
    ''' Stays true until the constructor has filled the session list, so change handlers fired
    ''' during setup return early.
    ''' </summary>
    Private _isInitializing As Boolean = True

    ''' <summary>
    ''' Labels of the series the user has toggled off. Matching is exact (ordinal). The set survives
    ''' redraws and is emptied only when Load Data is pressed.
    ''' </summary>
    Private _hiddenSeries As New HashSet(Of String)(StringComparer.Ordinal)
    Private _allSeriesEntries As New List(Of SeriesLegendEntry)()
    ''' <summary>
    ''' Per-series point cap for the overlay chart and its delta lines. Longer series are
    ''' bucket-downsampled to exactly this many points.
    ''' </summary>
    Private Const MAIN_CHART_MAX_POINTS As Integer = 2000

    Private Sub TrendComparisonForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' QoL: Apply dark/light theme with resolved settings automatically
        ThemeManager.ApplyTheme(Me, Nothing)
        ' Theme and scaling are applied before the dark-mode block below, so the explicit colours
        ' set there override whatever the theme pass assigned.
        FormScaler.ScaleForm(Me)

        ' Apply dark-aware styling to non-ChartDirector controls
        If ThemeManager.IsDarkMode Then
            ' The dark-mode branch restyles only the WinForms controls. ChartDirector images take
            ' their colours from the theme properties when they are drawn.
            Dim c = ThemeManager.Colors

            ' Chart viewer backgrounds (slightly lighter than page for depth)
            chartViewer.BackColor = Color.FromArgb(30, 41, 59)      ' Card slightly lighter
            ' The overview strip gets the same background as the main viewer so the two read as
            ' one panel.
            viewportCtrl.BackColor = Color.FromArgb(30, 41, 59)

            ' Legend panel
            pnlLegend.BackColor = c.Background

            ' Status/mouse labels
            lblMousePos.ForeColor = c.TextMuted
            lblInstructions.ForeColor = c.TextMuted
            lblStatus.ForeColor = c.TextMuted

            ' Data grid (Compare Averages)
            dgvMetrics.BackgroundColor = c.Surface
            dgvMetrics.GridColor = c.Border
            dgvMetrics.DefaultCellStyle.BackColor = c.Surface
            dgvMetrics.DefaultCellStyle.ForeColor = c.TextPrimary
            dgvMetrics.DefaultCellStyle.SelectionBackColor = c.Selected
            dgvMetrics.DefaultCellStyle.SelectionForeColor = c.TextOnAccent
            dgvMetrics.ColumnHeadersDefaultCellStyle.BackColor = c.Card
            dgvMetrics.ColumnHeadersDefaultCellStyle.ForeColor = c.TextPrimary
            ' Without this, the grid draws its column headers with system visual styles and
            ' ignores the header colours set just above.
            dgvMetrics.EnableHeadersVisualStyles = False
        End If
    End Sub

    ''' <summary>
    ''' The caller supplies the database path, and optionally the sessions to pre-check and a name
    ''' mapper used later for parameter display names.
    ''' </summary>
    Public Sub New(databasePath As String, Optional preSelectedSessionIds As List(Of Integer) = Nothing, Optional seriesNameMapper As SeriesNameMapper = Nothing)
        _databasePath = databasePath
        ' SQLite connection string for the given file, reused by every query in this form.
        _connectionString = $"Data Source={databasePath};Version=3;"
        _seriesNameMapper = seriesNameMapper
        InitializeComponent()
        ' This must run after InitializeComponent, because it fills the designer's list. At this
        ' point cboSessionType has no selection (index -1), so the Case Else branch lists trend
        ' sessions only.
        LoadTrendSessions(preSelectedSessionIds)
        _isInitializing = False
    End Sub

    ''' <summary>
    ''' Loads trend sessions into the checked listbox.
    ''' </summary>
    Private Sub LoadTrendSessions(preSelectedIds As List(Of Integer))
        ' Clearing _dataLoaded here means any reload of the list invalidates previously loaded
        ' data until Load Data is pressed again.
        lstTrendSessions.Items.Clear()
        _sessionInfoMap.Clear()
        _dataLoaded = False

        Try
            ' Determine filter based on the selected session type
            Dim sessionTypeIndex As Integer = 0
            ' SelectedIndex is -1 when nothing has been chosen yet, which falls through to the
            ' trend-only filter.
            If cboSessionType IsNot Nothing Then sessionTypeIndex = cboSessionType.SelectedIndex
            Dim whereClause As String
            Select Case sessionTypeIndex
                Case 1 ' DataLog Sessions only
                    whereClause = "WHERE s.IsTrendSession = 0"
                Case 2 ' All Sessions
                    whereClause = ""
                Case Else ' Trend Sessions only (index 0)
                    whereClause = "WHERE s.IsTrendSession = 1"
            End Select

            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()
                ' The LEFT JOIN with COUNT and HAVING drops sessions that have no TimeSeriesData
                ' rows. Results come newest first, which btnSelectLast2 relies on. whereClause
                ' only ever holds one of the fixed strings chosen above.
                Dim sql As String = $"
                    SELECT s.SessionId, s.SessionName, s.StartTime, s.EndTime,
                           s.EquipmentName, s.TrendName, s.IsTrendSession,
                           COUNT(t.Id) AS RecordCount
                    FROM LoggingSessions s
                    LEFT JOIN TimeSeriesData t ON s.SessionId = t.SessionId
                    {whereClause}
                    GROUP BY s.SessionId
                    HAVING RecordCount > 0
                    ORDER BY s.StartTime DESC"
                Using cmd As New SQLite.SQLiteCommand(sql, conn)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            ' StartTime and EndTime are stored as text and parsed with
                            ' DateTime.Parse. A NULL EndTime becomes DateTime.MinValue, and NULL
                            ' equipment or trend names become empty strings.
                            Dim info As New LoggingSessionInfo With {
                                .SessionId = reader.GetInt32(0),
                                .SessionName = reader.GetString(1),
                                .StartTime = DateTime.Parse(reader.GetString(2)),
                                .EndTime = If(reader.IsDBNull(3), DateTime.MinValue, DateTime.Parse(reader.GetString(3))),
                                .EquipmentName = If(reader.IsDBNull(4), "", reader.GetString(4)),
                                .IsTrendSession = reader.GetInt32(6) = 1,
                                .TrendName = If(reader.IsDBNull(5), "", reader.GetString(5))
                            }
                            Dim recordCount As Integer = reader.GetInt32(7)
                            _sessionInfoMap(info.SessionId) = info

                            ' Type badge prefix
                            Dim badge As String = If(info.IsTrendSession, "[T] ", "[D] ")
                            Dim displayName As String = If(info.IsTrendSession AndAlso Not String.IsNullOrEmpty(info.TrendName), info.TrendName, info.SessionName)
                            ' Each row shows a [T] or [D] badge, the trend name (or the session
                            ' name when there is none), the start as month/day hour:minute, and
                            ' the record count with group separators.
                            Dim displayText As String = $"{badge}{displayName}  ({info.StartTime:MM/dd HH:mm})  [{recordCount:N0} pts]"
                            Dim item As New TrendSessionItem With {.SessionId = info.SessionId, .DisplayText = displayText}
                            Dim idx As Integer = lstTrendSessions.Items.Add(item)
                            ' Pre-selection from the constructor is applied by id as each row is
                            ' added. Ids not present in the filtered list are ignored.
                            If preSelectedIds IsNot Nothing AndAlso preSelectedIds.Contains(info.SessionId) Then
                                lstTrendSessions.SetItemChecked(idx, True)
                            End If
                        End While
                    End Using
                End Using
            End Using
            Dim sessionLabel As String
            Select Case sessionTypeIndex
                Case 1
                    sessionLabel = "DataLog"
                Case 2
                    sessionLabel = "all"
                Case Else
                    sessionLabel = "trend"
            End Select
            ' Reports how many sessions passed the type filter and the has-data filter.
            lblStatus.Text = $"{lstTrendSessions.Items.Count} {sessionLabel} sessions available."
        Catch ex As Exception
            ' Rows added before a failure stay in the list, and _sessionInfoMap keeps the entries
            ' that were already read.
            MessageBox.Show("Error loading sessions: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One instance of this item is shared by the session list and the reference combo, and
    ''' ToString supplies the visible text. Code that needs to compare items across the two controls
    ''' does so by SessionId.
    ''' </summary>
    Private Class TrendSessionItem
        Public Property SessionId As Integer
        Public Property DisplayText As String
        Public Overrides Function ToString() As String
            Return DisplayText
        End Function
    End Class

    ''' <summary>
    ''' Handles switching between Trend Sessions, DataLog Sessions, and All Sessions.
    ''' Reloads the session list when the dropdown selection changes.
    ''' </summary>
    Private Sub cboSessionType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSessionType.SelectedIndexChanged
        ' Skips the reload triggered while the form is still being built.
        If _isInitializing Then Return
        ' A new session set makes the loaded parameters meaningless, so the parameter list is
        ' emptied and Load Data must be pressed again.
        LoadTrendSessions(Nothing)
        ' Clear any previously loaded data/parameters since session set changed
        chkParameters.Items.Clear()
        _dataLoaded = False
    End Sub

    ''' <summary>Select the 2 most recent sessions (the list is newest first).</summary>
    Private Sub btnSelectLast2_Click(sender As Object, e As EventArgs) Handles btnSelectLast2.Click
        ' The list is sorted newest first, so indexes 0 and 1 are the two latest sessions; every
        ' other row is unchecked. Each SetItemChecked also raises ItemCheck, which queues further
        ' updates of the delta controls.
        For i = 0 To lstTrendSessions.Items.Count - 1
            lstTrendSessions.SetItemChecked(i, i < 2)
        Next
        ' After checking, update delta controls
        UpdateDeltaControlState()
    End Sub

    ''' <summary>Select all sessions that contain data (already filtered by Trend type).</summary>
    Private Sub btnSelectAllSessions_Click(sender As Object, e As EventArgs) Handles btnSelectAllSessions.Click
        ' Caps the selection at four, matching the upper limit LoadSelectedSessionData enforces
        ' and the four-colour palettes.
        Dim maxSelectable As Integer = Math.Min(lstTrendSessions.Items.Count, 4) ' max 4 sessions
        For i = 0 To lstTrendSessions.Items.Count - 1
            lstTrendSessions.SetItemChecked(i, i < maxSelectable)
        Next
        If lstTrendSessions.Items.Count > 4 Then
            lblStatus.Text = "Note: Only first 4 sessions selected (max)."
        End If
        UpdateDeltaControlState()
    End Sub

    Private Sub lstTrendSessions_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstTrendSessions.ItemCheck
        ' Checks made by the constructor come before the window exists, when BeginInvoke would
        ' throw; the designer's delta state already fits the one session a caller pre-selects.
        If Not IsHandleCreated Then Return
        ' Use BeginInvoke to update after the check state changes
        BeginInvoke(New Action(Sub()
                                   UpdateDeltaControlState()
                               End Sub))
    End Sub

    ''' <summary>
    ''' Works out how the delta option is offered from the number of checked rows. With two runs
    ''' there is a fixed direction. With three or four runs a baseline must be picked. With any
    ''' other count the option is turned off.
    ''' </summary>
    Private Sub UpdateDeltaControlState()
        Dim checkedCount As Integer = GetCheckedSessionCount()
        If checkedCount = 2 Then
            ' 2 sessions: Show Delta = Run 2 - Run 1 (directly)
            chkShowDelta.Enabled = True
            chkShowDelta.Text = "Show Delta (Run 2 − Run 1)"
            lblReferenceSession.Visible = False
            cboReferenceSession.Visible = False
        ElseIf checkedCount > 2 AndAlso checkedCount <= 4 Then
            ' 3 or 4 sessions: Show Delta = selected - reference
            chkShowDelta.Enabled = True
            chkShowDelta.Text = "Show Delta (vs Reference)"
            ' The reference picker is shown only when delta is already on. Toggling the checkbox
            ' later shows or hides it through chkShowDelta_CheckedChanged.
            lblReferenceSession.Visible = chkShowDelta.Checked
            cboReferenceSession.Visible = chkShowDelta.Checked
            PopulateReferenceSessionCombo()
        Else
            ' 0, 1, or 5+ sessions: disable Show Delta
            chkShowDelta.Enabled = False
            ' Unchecking here raises CheckedChanged, which also hides the reference controls.
            chkShowDelta.Checked = False
            lblReferenceSession.Visible = False
            cboReferenceSession.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the baseline choices from the currently checked sessions while trying to keep the
    ''' user's earlier pick.
    ''' </summary>
    Private Sub PopulateReferenceSessionCombo()
        ' Remember current selection if possible
        Dim previousSessionId As Integer = -1
        If cboReferenceSession.SelectedItem IsNot Nothing Then
            Dim prevItem = TryCast(cboReferenceSession.SelectedItem, TrendSessionItem)
            If prevItem IsNot Nothing Then previousSessionId = prevItem.SessionId
        End If

        ' Clearing the items drops the selection, which is why the previous session id was saved
        ' first.
        cboReferenceSession.Items.Clear()

        ' Add checked sessions to the reference combo
        For i = 0 To lstTrendSessions.Items.Count - 1
            If lstTrendSessions.GetItemChecked(i) Then
                Dim item = TryCast(lstTrendSessions.Items(i), TrendSessionItem)
                If item IsNot Nothing Then cboReferenceSession.Items.Add(item)
            End If
        Next

        ' Try to restore previous selection, otherwise default to first
        If cboReferenceSession.Items.Count > 0 Then
            Dim restoreIdx As Integer = -1
            If previousSessionId >= 0 Then
                For i = 0 To cboReferenceSession.Items.Count - 1
                    If DirectCast(cboReferenceSession.Items(i), TrendSessionItem).SessionId = previousSessionId Then
                        restoreIdx = i
                        Exit For
                    End If
                Next
            End If
            ' Example: if the baseline was at combo position 2 and an earlier session is
            ' unchecked, the same id is found at position 1 and re-selected. If the baseline
            ' itself was unchecked, the first checked session becomes the baseline.
            cboReferenceSession.SelectedIndex = If(restoreIdx >= 0, restoreIdx, 0)
        End If
    End Sub

    Private Sub chkShowDelta_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowDelta.CheckedChanged
        If _isInitializing Then Return
        Dim checkedCount As Integer = GetCheckedSessionCount()
        ' With exactly two sessions no baseline choice is needed, because the delta is always the
        ' later run minus the earlier one.
        Dim showRefUI As Boolean = chkShowDelta.Checked AndAlso checkedCount > 2
        lblReferenceSession.Visible = showRefUI
        cboReferenceSession.Visible = showRefUI

        If showRefUI Then
            PopulateReferenceSessionCombo()
        End If
    End Sub

    ''' <summary>
    ''' Counts checked rows directly, rather than relying on CheckedItems, when called from the
    ''' deferred ItemCheck update.
    ''' </summary>
    Private Function GetCheckedSessionCount() As Integer
        Dim count As Integer = 0
        For i = 0 To lstTrendSessions.Items.Count - 1
            If lstTrendSessions.GetItemChecked(i) Then count += 1
        Next
        Return count
    End Function

    ''' <summary>
    ''' Loads data and populates the parameter list.
    ''' Only includes parameters that exist in 2+ of the selected sessions.
    ''' </summary>
    Private Function LoadSelectedSessionData() As Boolean
        ' All derived state is reset before validation. A rejected or failed load therefore leaves
        ' nothing stale, and btnLoadData stores the False result in _dataLoaded.
        _sessionData.Clear()
        _sessionStartTimes.Clear()
        _internalToDisplay.Clear()
        _displayToInternal.Clear()
        chkParameters.Items.Clear()

        Dim selectedIds As New List(Of Integer)()
        For i = 0 To lstTrendSessions.Items.Count - 1
            If lstTrendSessions.GetItemChecked(i) Then
                Dim item = TryCast(lstTrendSessions.Items(i), TrendSessionItem)
                If item IsNot Nothing Then selectedIds.Add(item.SessionId)
            End If
        Next

        ' The 2 to 4 limit matches the four-entry colour palettes and the 2x2 grid view.
        If selectedIds.Count < 2 Then
            MessageBox.Show("Please select at least 2 trend sessions to compare.",
                           "Selection Required", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        If selectedIds.Count > 4 Then
            MessageBox.Show("Please select no more than 4 trend sessions.",
                           "Too Many Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        Me.Cursor = Cursors.WaitCursor
        lblStatus.Text = "Loading data..."
        ' The load runs on the UI thread, so DoEvents is what lets the status text and progress
        ' bar repaint during it.
        Application.DoEvents()

        ' Union of parameter names that yielded at least one usable point in any selected session.
        ' It is filtered later down to names shared by two or more sessions.
        Dim sessionParameterSets As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

        Try
            Dim validParams As List(Of String)
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()
                For Each sessionId In selectedIds
                    Dim sessionParams As New Dictionary(Of String, List(Of DataPt))(StringComparer.OrdinalIgnoreCase)
                    ' Track progress
                    Dim progressPct As Integer = CInt((selectedIds.IndexOf(sessionId) / selectedIds.Count) * 80)
                    ' Session loading fills 0 to 80 percent of the bar by position. With three
                    ' sessions it shows 0, 27 and 53, then 90 while building the list and 100 when
                    ' done.
                    progressBar.Value = Math.Min(progressPct, 100)
                    lblStatus.Text = $"Loading session {selectedIds.IndexOf(sessionId) + 1} of {selectedIds.Count}..."
                    Application.DoEvents()

                    ' Load using TimeSeriesData only
                    Dim sessionParamIds As New Dictionary(Of Integer, String)()

                    ' Limits the parameters to those that have a definition row and at least one
                    ' non-null value in this session. This id-to-name map also serves as a filter
                    ' for the data rows below.
                    Using paramCmd As New SQLite.SQLiteCommand(
                        "SELECT pd.ParameterId, pd.InternalName
                         FROM ParameterDefinitions pd
                         WHERE pd.ParameterId IN (
                             SELECT DISTINCT ParameterId
                             FROM TimeSeriesData
                             WHERE SessionId = @sid AND Value IS NOT NULL
                         )", conn)
                        paramCmd.Parameters.AddWithValue("@sid", sessionId)
                        Using paramReader = paramCmd.ExecuteReader()
                            While paramReader.Read()
                                sessionParamIds(paramReader.GetInt32(0)) = paramReader.GetString(1)
                            End While
                        End Using
                    End Using

                    ' Load all data points for the session
                    Using dataCmd As New SQLite.SQLiteCommand(
                        "SELECT Timestamp, ParameterId, Value
                         FROM TimeSeriesData
                         WHERE SessionId = @sid AND Value IS NOT NULL
                         ORDER BY Timestamp", conn)
                        dataCmd.Parameters.AddWithValue("@sid", sessionId)
                        Using dataReader = dataCmd.ExecuteReader()
                            While dataReader.Read()
                                Dim pid As Integer = dataReader.GetInt32(1)
                                ' Rows whose ParameterId has no definition are skipped, so they
                                ' never reach the chart.
                                If Not sessionParamIds.ContainsKey(pid) Then Continue While

                                Dim timestamp As DateTime
                                ' Rows with unparseable timestamps are dropped silently. A
                                ' parameter is registered only once one of its points parses, so
                                ' the parameter set reflects data that can actually be plotted.
                                If DateTime.TryParse(dataReader.GetString(0), timestamp) Then
                                    Dim paramName As String = sessionParamIds(pid)
                                    If Not sessionParams.ContainsKey(paramName) Then
                                        sessionParams(paramName) = New List(Of DataPt)()
                                    End If
                                    sessionParams(paramName).Add(New DataPt With {.Timestamp = timestamp, .Value = dataReader.GetDouble(2)})
                                    sessionParameterSets.Add(paramName)
                                End If
                            End While
                        End Using
                    End Using

                    ' Stored even when empty, so _sessionData.Count equals the number of selected
                    ' sessions that loaded without error.
                    _sessionData(sessionId) = sessionParams
                    ' A start time is recorded only when the session has points. Otherwise the key
                    ' is absent, and draw code uses DateTime.MinValue instead.
                    If sessionParams.Values.SelectMany(Function(v) v).Any() Then
                        _sessionStartTimes(sessionId) = sessionParams.Values.SelectMany(Function(v) v).Min(Function(p) p.Timestamp)
                    End If
                Next
            End Using

            progressBar.Value = 90
            lblStatus.Text = "Building parameter list..."
            Application.DoEvents()

            ' Only show parameters present in at least 2 sessions
            validParams = sessionParameterSets _
                .Where(Function(p) _sessionData.Values.Where(Function(sd) sd.ContainsKey(p)).Count() >= 2) _
                .OrderBy(Function(p) p).ToList()

            ' validParams holds names found in at least two loaded sessions, sorted by name. With
            ' three sessions, a parameter present in runs 1 and 3 is kept, while one found only in
            ' run 2 is dropped.
            For Each param In validParams
                ' Map internal name to display name via SeriesNameMapper if available
                Dim displayName As String = param
                If _seriesNameMapper IsNot Nothing Then
                    ' A null or empty result from the mapper keeps the internal name as the
                    ' display text.
                    Dim mapped As String = _seriesNameMapper.GetDisplayName(param)
                    If Not String.IsNullOrEmpty(mapped) Then displayName = mapped
                End If

                ' Avoid collisions: if two params map to the same display name, keep the first
                If Not _displayToInternal.ContainsKey(displayName) Then
                    ' When two internal names map to the same display name, only the first (in
                    ' sorted order) is listed. The second never appears and so cannot be charted.
                    _internalToDisplay(param) = displayName
                    _displayToInternal(displayName) = param

                    ' Pre-checks parameters whose internal name starts with "Zone" or contains
                    ' "Setpoint" or "Current SP", ignoring case.
                    Dim shouldCheck As Boolean = param.StartsWith("Zone", StringComparison.OrdinalIgnoreCase) OrElse
                                                 param.IndexOf("Setpoint", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                                                 param.IndexOf("Current SP", StringComparison.OrdinalIgnoreCase) >= 0
                    ' Items are plain display strings; btnDrawChart turns them back into internal
                    ' names through _displayToInternal.
                    chkParameters.Items.Add(displayName, shouldCheck)
                End If
            Next

            progressBar.Value = 100
            lblStatus.Text = $"Loaded {_sessionData.Count} sessions, " &
                            $"{validParams.Count} comparable parameters."
            Return True

        Catch ex As Exception
            ' Partially filled _sessionData may remain, but the False result keeps _dataLoaded
            ' off, so it is never drawn.
            MessageBox.Show($"Error loading data: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Restores the cursor on success, on a caught error, and after the early returns
            ' inside the Try.
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub btnLoadData_Click(sender As Object, e As EventArgs) Handles btnLoadData.Click
        ' Hidden-series labels and annotation coordinates belong to the previous data, so both are
        ' discarded before a new load.
        _hiddenSeries.Clear()
        _annotations.Clear()
        progressBar.Value = 0
        progressBar.Visible = True
        Application.DoEvents()

        Try
            _dataLoaded = LoadSelectedSessionData()
        Finally
            ' The Finally hides the progress bar even if loading throws past
            ' LoadSelectedSessionData's own handler.
            progressBar.Visible = False
        End Try
    End Sub

    Private Sub btnDrawChart_Click(sender As Object, e As EventArgs) Handles btnDrawChart.Click
        ' Drawing needs a successful load. Session or type changes made since the load clear
        ' _dataLoaded, which forces a reload.
        If Not _dataLoaded OrElse _sessionData.Count = 0 Then
            MessageBox.Show("Please select sessions and click 'Load Data && Parameters' first.",
                           "No Data Loaded", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Get checked parameters (translate display names back to internal names)
        Dim checkedParams As New List(Of String)()
        For i = 0 To chkParameters.Items.Count - 1
            If chkParameters.GetItemChecked(i) Then
                Dim displayName As String = chkParameters.Items(i).ToString()
                Dim internalName As String = displayName
                ' A checked item with no mapping is used as an internal name directly.
                If _displayToInternal.ContainsKey(displayName) Then
                    internalName = _displayToInternal(displayName)
                End If
                checkedParams.Add(internalName)
            End If
        Next
        If checkedParams.Count = 0 Then
            MessageBox.Show("Please check at least one parameter to compare.",
                           "No Parameters", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If

        ' Index -1 (nothing chosen) counts as absolute time, like index 0.
        _useRelativeMode = (cboAlignment.SelectedIndex = 1)
        _useColorBlindMode = chkColorBlind.Checked
        _showMeanBands = chkMeanBands.Checked
        _showRegression = chkRegression.Checked
        _useGridView = chkGridView.Checked
        ' Delta is recomputed on every draw, so a previous draw's setting never carries over.
        _showDelta = False

        ' Determine whether to show delta:
        ' - 2 sessions: delta is always Run2 - Run1 (directly)
        ' - 3 or 4 sessions: delta is current - selected reference
        If chkShowDelta.Checked Then
            ' Uses the number of sessions actually loaded, not the current checkbox count, because
            ' checks can change after loading.
            If _sessionData.Count = 2 Then
                _showDelta = True
            ElseIf _sessionData.Count > 2 AndAlso cboReferenceSession.SelectedItem IsNot Nothing Then
                _showDelta = True
            End If
        End If

        ' ordering for display
        _currentParams = checkedParams
        ' Sorting by start time makes run 1 the earliest session. That fixes its colour and makes
        ' it the two-run delta baseline, even though the list itself shows newest first.
        _currentSessionIds = _sessionData.Keys _
            .OrderBy(Function(id) _sessionInfoMap(id).StartTime).ToList()

        ' The extent is scanned over every raw point of the checked parameters, before
        ' downsampling. In relative mode, runs lasting 95 and 120 minutes give 0..120.
        _fullMinX = Double.MaxValue
        _fullMaxX = Double.MinValue
        For Each sid In _currentSessionIds
            If Not _sessionData.ContainsKey(sid) Then Continue For
            Dim sessionData = _sessionData(sid)
            Dim sessionStart As DateTime = If(_sessionStartTimes.ContainsKey(sid),
                                              _sessionStartTimes(sid), DateTime.MinValue)
            For Each pName In _currentParams
                If sessionData.ContainsKey(pName) Then
                    Dim points = sessionData(pName)
                    If points.Count > 0 Then
                        For Each pt In points
                            Dim xVal As Double
                            If _useRelativeMode Then
                                xVal = (pt.Timestamp - sessionStart).TotalMinutes
                            Else
                                xVal = Chart.CTime(pt.Timestamp)
                            End If
                            _fullMinX = Math.Min(_fullMinX, xVal)
                            _fullMaxX = Math.Max(_fullMaxX, xVal)
                        Next
                    End If
                End If
            Next
        Next
        ' No points, or points all at one x, would give a zero or inverted range, so a 0..1 span
        ' is used instead.
        If _fullMinX >= _fullMaxX Then
            _fullMinX = 0
            _fullMaxX = 1
        End If
        ' Each Draw click resets the zoom to the full range computed above.
        chartViewer.ViewPortLeft = 0
        chartViewer.ViewPortWidth = 1
        chartViewer.ViewPortTop = 0
        chartViewer.ViewPortHeight = 1

        Me.Cursor = Cursors.WaitCursor

        ' Handle grid view mode
        If _useGridView AndAlso _currentSessionIds.Count > 1 Then
            ' Grid view needs more than one session; with one session the overlay chart is drawn
            ' even if grid view is ticked.
            chartViewer.Visible = False
            viewportCtrl.Visible = False
            pnlGridView.Visible = True
            DrawGridView()
        Else
            pnlGridView.Visible = False
            chartViewer.Visible = True
            viewportCtrl.Visible = True
            DrawComparisonChart(chartViewer)
            DrawViewportOverview()
        End If

        ' The metrics are computed in both view modes. AutoSuggestAlignment appends to the status
        ' text the draw just wrote, so it has to run after drawing.
        ComputeAndShowMetrics()
        AutoSuggestAlignment()

        Me.Cursor = Cursors.Default
        ' Export becomes available only after a draw has run.
        btnExportPNG.Enabled = True
        btnExportPDF.Enabled = True
    End Sub

    ''' <summary>
    ''' Same length as SessionColors, so a run keeps the same position-based colour index in either
    ''' palette.
    ''' </summary>
    Private ReadOnly ColorBlindPalette() As Integer = {
        &H440154, &H31688E, &H35B779, &HFDE725
    }
    Private _useColorBlindMode As Boolean = False
    Private _showMeanBands As Boolean = False
    Private _showRegression As Boolean = False
    Private _useGridView As Boolean = False

    ''' <summary>
    ''' Builds the overlay chart for the current viewport. It draws one line per visible session and
    ''' parameter, then optional mean bands and trend lines, then delta lines on a right axis, then
    ''' annotations. It ends by rebuilding the clickable legend.
    ''' </summary>
    Private Sub DrawComparisonChart(viewer As WinChartViewer)
        Try
            If _currentSessionIds.Count = 0 OrElse _currentParams.Count = 0 OrElse Not _dataLoaded Then Return

            Dim dataRange As Double = _fullMaxX - _fullMinX
            ' The viewport fractions map onto the full extent. With a full range of 0..120
            ' minutes, ViewPortLeft 0.25 and ViewPortWidth 0.5, the chart shows 30..90.
            Dim visibleLeft As Double = _fullMinX + dataRange * viewer.ViewPortLeft
            Dim visibleRight As Double = _fullMinX + dataRange * (viewer.ViewPortLeft + viewer.ViewPortWidth)

            Dim cw As Integer = viewer.Width
            Dim ch As Integer = viewer.Height
            Dim pl As Integer = 72
            Dim pt As Integer = 52
            ' The right margin widens from 18 to 72 pixels when a delta axis is needed, leaving
            ' room for its labels and title.
            Dim pr As Integer = If(_showDelta, cw - 72, cw - 18)
            Dim pb As Integer = ch - 55
            Dim plotWidth As Integer = pr - pl
            Dim plotHeight As Integer = pb - pt

            Dim c As New XYChart(cw, ch)
            c.setPlotArea(pl, pt, plotWidth, plotHeight, PlotBg, -1, ChartGridColor, ChartGridMinor, ChartGridMinor)
            c.setBackground(ChartBg)
            ' Clipping keeps lines that run past the zoomed x range from being drawn outside the
            ' plot area.
            c.setClipping()

            Dim sessionNames() As String = _currentSessionIds _
                .Select(Function(sid)
                            Dim info = _sessionInfoMap(sid)
                            Return If(Not String.IsNullOrEmpty(info.TrendName), info.TrendName, info.SessionName)
                        End Function).ToArray()
            c.addTitle("Trend Comparison: " & String.Join("  vs  ", sessionNames),
                       "Segoe UI Bold", 11, ChartTitleColor)

            c.yAxis().setAutoScale(0.1, 0.1, 0)
            c.yAxis().setLabelStyle("Segoe UI", 8, ChartAxisColor)
            If _showDelta Then
                c.yAxis2().setAutoScale(0.15, 0.15, 0)
                c.yAxis2().setLabelStyle("Segoe UI", 8, DeltaColor)
                c.yAxis2().setTitle("Delta (Δ)", "Segoe UI", 9, DeltaColor)
                c.yAxis2().setColors(DeltaColor, DeltaColor)
            End If

            If _useRelativeMode Then
                c.xAxis().setTitle("Minutes Since Start", "Segoe UI", 9, ChartAxisColor)
                c.xAxis().setLinearScale(visibleLeft, visibleRight)
                c.xAxis().setLabelFormat("{value|1}")
            Else
                c.xAxis().setDateScale(visibleLeft, visibleRight)
                Dim rangeSecs As Double = visibleRight - visibleLeft
                ' Chart.CTime values are in seconds, so 7200 is two hours and 86400 is one day.
                ' Narrower visible spans get finer time labels.
                If rangeSecs <= 7200 Then
                    c.xAxis().setLabelFormat("{value|hh:nn:ss}")
                ElseIf rangeSecs <= 86400 Then
                    c.xAxis().setLabelFormat("{value|hh:nn}")
                Else
                    c.xAxis().setLabelFormat("{value|MM/dd hh:nn}")
                End If
            End If
            c.xAxis().setLabelStyle("Segoe UI", 8, ChartAxisColor)

            Dim totalSeries As Integer = 0
            ' The legend entry list is rebuilt on every draw, in drawing order: data series first,
            ' then delta series.
            _allSeriesEntries.Clear()

            ' Holds the data of each session drawn while delta is on. The delta pass below reads
            ' from it rather than from _sessionData.
            Dim deltableSessions As New Dictionary(Of Integer, Dictionary(Of String, List(Of DataPt)))()

            For sessIdx As Integer = 0 To _currentSessionIds.Count - 1
                Dim sid As Integer = _currentSessionIds(sessIdx)
                If Not _sessionData.ContainsKey(sid) Then Continue For
                Dim sessionData = _sessionData(sid)
                Dim palette = If(_useColorBlindMode, ColorBlindPalette, SessionColors)
                ' The colour follows the session's position in the start-ordered list. At most
                ' four sessions are loaded, so each gets a distinct colour.
                Dim sessionColor As Integer = palette(sessIdx Mod palette.Length)
                Dim sessionStart As DateTime = If(_sessionStartTimes.ContainsKey(sid),
                                                  _sessionStartTimes(sid), DateTime.MinValue)
                Dim sessionInfo = _sessionInfoMap(sid)
                Dim sessionName As String = If(Not String.IsNullOrEmpty(sessionInfo.TrendName),
                                                sessionInfo.TrendName, sessionInfo.SessionName)

                For paramIdx As Integer = 0 To _currentParams.Count - 1
                    Dim pName As String = _currentParams(paramIdx)
                    If Not sessionData.ContainsKey(pName) Then Continue For
                    Dim points = sessionData(pName)
                    If points.Count = 0 Then Continue For

                    Dim dashIdx As Integer = paramIdx Mod ParamDashCodes.Length
                    Dim dashPattern As Integer = ParamDashCodes(dashIdx)
                    Dim paramDisplayName As String = pName
                    If _internalToDisplay.ContainsKey(pName) Then paramDisplayName = _internalToDisplay(pName)
                    Dim seriesLabel As String = $"{paramDisplayName} [{sessionName}]"

                    _allSeriesEntries.Add(New SeriesLegendEntry With {
                        .Label = seriesLabel, .Color = sessionColor, .IsDelta = False
                    })
                    ' A hidden series still gets a legend entry, struck through and clickable, and
                    ' still counts in totalSeries. Its line, bands and trend line are skipped.
                    If _hiddenSeries.Contains(seriesLabel) Then
                        totalSeries += 1
                        Continue For
                    End If

                    Dim xArr() As Double
                    Dim yArr() As Double
                    Dim ptCount As Integer

                    ' Only series longer than the cap are downsampled. Shorter ones are converted
                    ' point by point into the same relative or absolute x units.
                    If points.Count > MAIN_CHART_MAX_POINTS Then
                        DownsampleForChart(points, sessionStart, _useRelativeMode,
                                           MAIN_CHART_MAX_POINTS, xArr, yArr, ptCount)
                    Else
                        ptCount = points.Count
                        ReDim xArr(ptCount - 1)
                        ReDim yArr(ptCount - 1)
                        For i = 0 To ptCount - 1
                            If _useRelativeMode Then
                                xArr(i) = (points(i).Timestamp - sessionStart).TotalMinutes
                            Else
                                xArr(i) = Chart.CTime(points(i).Timestamp)
                            End If
                            yArr(i) = points(i).Value
                        Next
                    End If

                    Dim dataLayer = c.addLineLayer2()
                    dataLayer.setXData(xArr)
                    ' Parameter index 0 keeps a solid line in the session colour; the others use
                    ' dashed variants of it.
                    Dim lineColor As Integer = If(dashPattern <> 0,
                        c.dashLineColor(sessionColor, dashPattern), sessionColor)
                    dataLayer.addDataSet(yArr, lineColor, seriesLabel).setLineWidth(2)

                    ' Statistical Overlay (Mean, StdDev, Regression)
                    If _showMeanBands OrElse _showRegression Then
                        ' The statistics are taken from the plotted arrays, so a downsampled
                        ' series gives the stats of its bucket values. For plotted values 1, 2 and
                        ' 3: sum 6, sum of squares 14, mean 2, variance 14/3 − 4 ≈ 0.667, standard
                        ' deviation ≈ 0.816.
                        If Not _hiddenSeries.Contains(seriesLabel) AndAlso ptCount > 2 Then
                            ' Calculate Mean and StdDev
                            Dim sum As Double = 0, sumSq As Double = 0
                            For i = 0 To ptCount - 1
                                sum += yArr(i)
                                sumSq += yArr(i) * yArr(i)
                            Next
                            Dim mean As Double = sum / ptCount
                            ' Variance is computed as the mean of squares minus the squared mean.
                            ' Rounding can push this slightly below zero for flat data, so it is
                            ' clamped before Sqrt.
                            Dim variance As Double = Math.Max(0, (sumSq / ptCount) - (mean * mean))
                            Dim stdDev As Double = Math.Sqrt(variance)

                            If _showMeanBands Then
                                ' Draw Mean +/- StdDev bands
                                Dim upperY(ptCount - 1) As Double
                                Dim lowerY(ptCount - 1) As Double
                                For i = 0 To ptCount - 1
                                    upperY(i) = mean + stdDev
                                    lowerY(i) = mean - stdDev
                                Next

                                ' The band is two invisible lines at mean ± standard deviation,
                                ' with addInterLineLayer filling the space between them.
                                Dim upperLayer = c.addLineLayer2()
                                upperLayer.setXData(xArr)
                                upperLayer.addDataSet(upperY, Chart.Transparent) ' Transparent line
                                Dim lowerLayer = c.addLineLayer2()
                                lowerLayer.setXData(xArr)
                                lowerLayer.addDataSet(lowerY, Chart.Transparent) ' Transparent line

                                ' Fill between the two
                                Dim fillColor As Integer = sessionColor And &HFFFFFF Or &HE0000000 '  semi-transparent fill
                                ' The fill keeps the session's RGB bits and sets the high byte to
                                ' E0. In ChartDirector's colour format the high byte is
                                ' transparency, so the band is mostly see-through over the data
                                ' line.
                                c.addInterLineLayer(upperLayer.getLine(0), lowerLayer.getLine(0), fillColor, fillColor)

                                ' Draw mean line
                                Dim meanY(ptCount - 1) As Double
                                For i = 0 To ptCount - 1 : meanY(i) = mean : Next
                                Dim meanLayer = c.addLineLayer2()
                                meanLayer.setXData(xArr)
                                ' The mean line gets an empty name and is not added to
                                ' _allSeriesEntries, so it never appears in the clickable legend.
                                meanLayer.addDataSet(meanY, c.dashLineColor(sessionColor, &H303), "").setLineWidth(1)
                            End If

                            If _showRegression Then
                                ' addTrendLayer2 fits a least-squares line through the same
                                ' plotted x and y arrays used for the data line.
                                c.addTrendLayer2(xArr, yArr, c.dashLineColor(sessionColor, &H805), "").setLineWidth(1)
                            End If
                        End If
                    End If

                    totalSeries += 1
                Next

                ' Every session is stored when delta is on, including the baseline, so the
                ' baseline can be found below.
                If _showDelta Then deltableSessions(sid) = sessionData
            Next

            ' Delta series against the reference session
            If _showDelta AndAlso _currentSessionIds.Count >= 2 Then
                Dim refSessionId As Integer
                ' Two runs: the earlier run is always the baseline. Three or four runs: the
                ' combo's pick is the baseline, falling back to the earliest run if nothing is
                ' selected.
                If _currentSessionIds.Count = 2 Then
                    ' 2 sessions: Run 2 - Run 1 (first checked = Run 1, second = Run 2)
                    refSessionId = _currentSessionIds(0)
                Else
                    ' 3-4 sessions: use selected reference
                    Dim refItem = TryCast(cboReferenceSession.SelectedItem, TrendSessionItem)
                    If refItem IsNot Nothing Then
                        refSessionId = refItem.SessionId
                    Else
                        refSessionId = _currentSessionIds(0)
                    End If
                End If

                Dim refStart As DateTime = If(_sessionStartTimes.ContainsKey(refSessionId),
                                              _sessionStartTimes(refSessionId), DateTime.MinValue)

                ' Delta lines are drawn only if the baseline is one of the loaded sessions.
                If deltableSessions.ContainsKey(refSessionId) Then
                    Dim refData = deltableSessions(refSessionId)

                    For Each sid In _currentSessionIds
                        If sid = refSessionId Then Continue For
                        If Not deltableSessions.ContainsKey(sid) Then Continue For

                        Dim curData = deltableSessions(sid)
                        Dim curStart As DateTime = If(_sessionStartTimes.ContainsKey(sid),
                                                      _sessionStartTimes(sid), DateTime.MinValue)
                        Dim curInfo = _sessionInfoMap(sid)
                        Dim curName As String = If(Not String.IsNullOrEmpty(curInfo.TrendName),
                                                   curInfo.TrendName, curInfo.SessionName)

                        For Each pName In _currentParams
                            ' A parameter must exist in both the baseline and the compared run to
                            ' yield a delta.
                            If Not refData.ContainsKey(pName) OrElse Not curData.ContainsKey(pName) Then Continue For

                            Dim refPts = refData(pName)
                            Dim curPts = curData(pName)
                            ' Points are paired by index, not by time. With 500 baseline samples
                            ' and 480 current samples, 480 deltas are formed, each the current
                            ' value minus the baseline value at the same position.
                            Dim count = Math.Min(refPts.Count, curPts.Count)
                            If count < 2 Then Continue For

                            Dim paramDisplayName As String = If(_internalToDisplay.ContainsKey(pName), _internalToDisplay(pName), pName)
                            Dim deltaLabel As String = $"Δ {paramDisplayName} [{curName}]"

                            _allSeriesEntries.Add(New SeriesLegendEntry With {
                                .Label = deltaLabel, .Color = DeltaColor, .IsDelta = True
                            })

                            If Not _hiddenSeries.Contains(deltaLabel) Then
                                Dim deltaX(count - 1) As Double
                                Dim deltaY(count - 1) As Double
                                For i = 0 To count - 1
                                    Dim rX As Double, cX As Double
                                    If _useRelativeMode Then
                                        rX = (refPts(i).Timestamp - refStart).TotalMinutes
                                        cX = (curPts(i).Timestamp - curStart).TotalMinutes
                                        ' In relative mode x is the mean of the two runs' elapsed
                                        ' minutes, so samples at 10.0 and 10.4 minutes plot at
                                        ' 10.2. In absolute mode the baseline sample's time is
                                        ' used.
                                        deltaX(i) = (rX + cX) / 2
                                    Else
                                        deltaX(i) = Chart.CTime(refPts(i).Timestamp)
                                    End If
                                    deltaY(i) = curPts(i).Value - refPts(i).Value
                                Next

                                ' Downsample delta arrays if count exceeds limit
                                Dim dFinalX() As Double = deltaX
                                Dim dFinalY() As Double = deltaY
                                Dim dFinalCount As Integer = count
                                ' The delta uses the same cap as the data lines.
                                ' DownsamplePairedArrays keeps the original arrays when the count
                                ' is already within it.
                                If count > MAIN_CHART_MAX_POINTS Then
                                    DownsamplePairedArrays(deltaX, deltaY, count, MAIN_CHART_MAX_POINTS, dFinalX, dFinalY, dFinalCount)
                                End If

                                Dim dLayer = c.addLineLayer2()
                                dLayer.setXData(dFinalX)
                                Dim dLineColor = c.dashLineColor(DeltaColor, &H404)
                                Dim dataSet = dLayer.addDataSet(dFinalY, dLineColor, deltaLabel)
                                dataSet.setLineWidth(1)
                                ' Delta values go on the right axis, so small differences are not
                                ' flattened against the scale of the raw values.
                                dataSet.setUseYAxis(c.yAxis2())
                            End If
                        Next
                    Next
                End If
            End If

            ' Legend
            Dim legend = c.addLegend(pl, pt - 22, False, "Segoe UI", 7)
            ' The legend sits in the top margin, 22 pixels above the plot area, with no
            ' background.
            legend.setBackground(Chart.Transparent)
            legend.setFontColor(ChartAxisColor)
            legend.setLineStyleKey()

            ' layout() fixes the axis scales. getXCoor and getYCoor only return meaningful pixels
            ' after this call.
            c.layout()

            ' Draw Annotations
            For Each ann In _annotations
                Dim annX As Integer = c.getXCoor(ann.XValue)
                Dim annY As Integer = c.getYCoor(ann.YValue)
                ' Annotations whose anchor falls outside the plot area, for example after zooming,
                ' are skipped rather than drawn in the margins.
                If annX >= pl AndAlso annX <= pr AndAlso annY >= pt AndAlso annY <= pb Then
                    ' Draw arrow/pin
                    If ann.IsArrow Then
                        c.addLine(annX, annY - 18, annX, annY, &HCC333333)
                    End If
                    Dim txtBox = c.addText(annX + 4, annY - 20, ann.Text, "Segoe UI", 7, ChartTitleColor)
                    txtBox.setBackground(ChartLegendBg, ChartGridColor)
                    txtBox.setRoundedCorners(3)
                End If
            Next

            viewer.Chart = c
            ' The image map gives each data point a hover tooltip showing the series name and its
            ' value to two decimals.
            viewer.ImageMap = c.getHTMLImageMap("", "",
                "title='{dataSetName}: {value|P2}'")
            viewer.updateDisplay()

            ' The count includes hidden series but not bands, trend lines or delta lines.
            lblStatus.Text = $"Drawn: {totalSeries} series across " &
                            $"{_currentSessionIds.Count} sessions."

            ' Rebuild the flow-layout legend panel with clickable entries
            RebuildLegendPanel()

        Catch ex As Exception
            ' On failure the viewer keeps whatever chart it showed before.
            MessageBox.Show("Error drawing chart: " & ex.Message, "Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the thin navigator strip under the main chart over the full x extent, not the zoomed
    ''' range, so the viewport control can show where the current view sits. Any error leaves the
    ''' previous strip in place.
    ''' </summary>
    Private Sub DrawViewportOverview()
        Try
            If _currentSessionIds.Count = 0 OrElse _currentParams.Count = 0 Then Return

            Dim c As New XYChart(viewportCtrl.Width, viewportCtrl.Height)
            c.setPlotArea(72, 2, viewportCtrl.Width - 90, viewportCtrl.Height - 32, PlotBg, -1, ChartGridColor, Chart.Transparent, Chart.Transparent)
            c.setBackground(ChartBg)
            c.xAxis().setColors(Chart.Transparent, ChartAxisColor)
            c.xAxis().setLabelStyle("Segoe UI", 7, ChartAxisColor)
            c.yAxis().setColors(Chart.Transparent, ChartAxisColor)

            If _useRelativeMode Then
                c.xAxis().setLinearScale(_fullMinX, _fullMaxX)
                c.xAxis().setLabelFormat("{value|1}")
            Else
                c.xAxis().setDateScale(_fullMinX, _fullMaxX)
                ' Compact time format - prevents x-axis label wrapping to two lines
                Dim rangeSecs As Double = _fullMaxX - _fullMinX
                If rangeSecs <= 7200 Then
                    c.xAxis().setLabelFormat("{value|hh:nn:ss}")
                ElseIf rangeSecs <= 86400 Then
                    c.xAxis().setLabelFormat("{value|hh:nn}")
                Else
                    c.xAxis().setLabelFormat("{value|MM/dd hh:nn}")
                End If
            End If


            For sessIdx As Integer = 0 To _currentSessionIds.Count - 1
                Dim sid As Integer = _currentSessionIds(sessIdx)
                If Not _sessionData.ContainsKey(sid) Then Continue For
                Dim sessionData = _sessionData(sid)
                Dim palette = If(_useColorBlindMode, ColorBlindPalette, SessionColors)
                Dim sessionColor As Integer = palette(sessIdx Mod palette.Length)

                Dim sessionStart As DateTime =
                    If(_sessionStartTimes.ContainsKey(sid), _sessionStartTimes(sid), DateTime.MinValue)

                For Each pName In _currentParams
                    If Not sessionData.ContainsKey(pName) Then Continue For
                    Dim pts = sessionData(pName)
                    If pts.Count = 0 Then Continue For

                    ' Plain stride sampling to about 500 points per series. With 1800 points the
                    ' step is 3, giving 600 points; at or under 1000 points the step is 1.
                    Dim stepSize As Integer = Math.Max(1, pts.Count \ 500)
                    Dim xd As New List(Of Double)(), yd As New List(Of Double)()
                    For i = 0 To pts.Count - 1 Step stepSize
                        If _useRelativeMode Then
                            xd.Add((pts(i).Timestamp - sessionStart).TotalMinutes)
                        Else
                            xd.Add(Chart.CTime(pts(i).Timestamp))
                        End If
                        yd.Add(pts(i).Value)
                    Next

                    Dim l = c.addLineLayer2()
                    l.setXData(xd.ToArray())
                    l.addDataSet(yd.ToArray(), sessionColor, "").setLineWidth(1)
                Next
            Next

            ' Assigning the chart lets the viewport control draw its selection rectangle over this
            ' overview.
            viewportCtrl.Chart = c
            viewportCtrl.updateDisplay()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Mirrors _allSeriesEntries as a colour swatch and label per series. Both controls carry the
    ''' series label in Tag, so clicking either one toggles the same entry.
    ''' </summary>
    Private Sub RebuildLegendPanel()
        pnlLegend.SuspendLayout()
        Dim oldLegendControls As Control() = pnlLegend.Controls.Cast(Of Control)().ToArray()
        pnlLegend.Controls.Clear()

        For Each entry In _allSeriesEntries
            ' The swatch colour is split from the ChartDirector RGB integer by bytes; &H102030
            ' becomes (16, 32, 48). Hidden entries get a grey swatch and struck-through text.
            Dim isHidden = _hiddenSeries.Contains(entry.Label)

            ' Color swatch
            Dim swatch As New Panel With {
                .Size = New Size(10, 10),
                .BackColor = If(isHidden, Color.FromArgb(200, 200, 200),
                               Color.FromArgb((entry.Color >> 16) And &HFF,
                                              (entry.Color >> 8) And &HFF,
                                              entry.Color And &HFF)),
                .Margin = New Padding(3, 5, 0, 0)
            }

            ' Label
            Dim lbl As New Label With {
                .Text = entry.Label,
                .AutoSize = True,
                .Font = New Font("Segoe UI", 7.5F, If(isHidden, FontStyle.Strikeout, FontStyle.Regular)),
                .ForeColor = If(ThemeManager.IsDarkMode,
                    Color.FromArgb(220, 225, 230),
                    Color.FromArgb(50, 50, 50)),
                .Cursor = Cursors.Hand,
                .Margin = New Padding(1, 2, 8, 0),
                .Tag = entry.Label
            }
            AddHandler lbl.Click, AddressOf OnLegendLabelClick

            ' Both swatch and label respond to click
            swatch.Tag = entry.Label
            swatch.Cursor = Cursors.Hand
            AddHandler swatch.Click, AddressOf OnLegendLabelClick

            pnlLegend.Controls.Add(swatch)
            pnlLegend.Controls.Add(lbl)
        Next

        pnlLegend.ResumeLayout(True)
        ' Old entries may include the control whose click started this rebuild, so they are
        ' disposed after the current event finishes.
        BeginInvoke(New Action(Sub() DisposeLegendControls(oldLegendControls)))
    End Sub

    Private Sub DisposeLegendControls(oldControls As Control())
        For Each old In oldControls
            Dim oldFont As Font = If(TypeOf old Is Label, old.Font, Nothing)
            old.Dispose()
            If oldFont IsNot Nothing Then oldFont.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Toggles a series by its label, then redraws the overlay chart, which also rebuilds this
    ''' legend, and the overview.
    ''' </summary>
    Private Sub OnLegendLabelClick(sender As Object, e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing OrElse ctrl.Tag Is Nothing Then Return

        Dim label As String = ctrl.Tag.ToString()
        If _hiddenSeries.Contains(label) Then
            _hiddenSeries.Remove(label)
        Else
            _hiddenSeries.Add(label)
        End If

        ' Redraw chart and legend
        DrawComparisonChart(chartViewer)
        DrawViewportOverview()
    End Sub

    ''' <summary>
    ''' Reduces one raw series to maxPoints buckets. Each bucket contributes the x of its middle
    ''' sample and the midpoint of its minimum and maximum values. Series already within the limit
    ''' are converted point by point.
    ''' </summary>
    Private Shared Sub DownsampleForChart(points As List(Of DataPt), sessionStart As DateTime,
            useRelative As Boolean, maxPoints As Integer,
            ByRef xOut() As Double, ByRef yOut() As Double, ByRef outCount As Integer)
        Dim count As Integer = points.Count
        If count <= maxPoints Then
            outCount = count
            ReDim xOut(outCount - 1) : ReDim yOut(outCount - 1)
            For i = 0 To outCount - 1
                If useRelative Then
                    xOut(i) = (points(i).Timestamp - sessionStart).TotalMinutes
                Else
                    xOut(i) = Chart.CTime(points(i).Timestamp)
                End If
                yOut(i) = points(i).Value
            Next
            Return
        End If

        outCount = maxPoints
        ReDim xOut(maxPoints - 1) : ReDim yOut(maxPoints - 1)
        Dim bucketSize As Double = CDbl(count) / CDbl(maxPoints)
        For b = 0 To maxPoints - 1
            ' With 5000 points and 2000 buckets the bucket size is 2.5. Bucket 0 covers samples
            ' 0..1 and bucket 1 covers 2..4, with sample 3 as its middle. Because count exceeds
            ' maxPoints here, every bucket holds at least one sample.
            Dim startIdx As Integer = CInt(Math.Floor(b * bucketSize))
            Dim endIdx As Integer = Math.Min(CInt(Math.Floor((b + 1) * bucketSize)) - 1, count - 1)
            Dim minVal As Double = points(startIdx).Value
            Dim maxVal As Double = points(startIdx).Value
            Dim midIdx As Integer = (startIdx + endIdx) \ 2

            For j = startIdx + 1 To endIdx
                Dim v As Double = points(j).Value
                If v < minVal Then minVal = v
                If v > maxVal Then maxVal = v
            Next

            If useRelative Then
                xOut(b) = (points(midIdx).Timestamp - sessionStart).TotalMinutes
            Else
                xOut(b) = Chart.CTime(points(midIdx).Timestamp)
            End If
            ' For bucket values 10, 14 and 12 the output is (10 + 14) / 2 = 12, placed at the
            ' middle sample's time.
            yOut(b) = (minVal + maxVal) / 2.0
        Next
    End Sub

    ''' <summary>
    ''' Downsamples previously-computed paired x/y arrays (e.g., delta arrays) using
    ''' min-max bucketing to preserve peaks and valleys. Used for pre-computed series
    ''' that aren't raw DataPt lists.
    ''' </summary>
    Private Shared Sub DownsamplePairedArrays(xSrc() As Double, ySrc() As Double,
            srcCount As Integer, maxPoints As Integer,
            ByRef xOut() As Double, ByRef yOut() As Double, ByRef outCount As Integer)
        ' Within the limit, the caller gets the same array instances back, not copies.
        If srcCount <= maxPoints Then
            xOut = xSrc : yOut = ySrc : outCount = srcCount
            Return
        End If
        outCount = maxPoints
        ReDim xOut(maxPoints - 1) : ReDim yOut(maxPoints - 1)
        Dim bucketSize As Double = CDbl(srcCount) / CDbl(maxPoints)
        For b = 0 To maxPoints - 1
            Dim startIdx As Integer = CInt(Math.Floor(b * bucketSize))
            Dim endIdx As Integer = Math.Min(CInt(Math.Floor((b + 1) * bucketSize)) - 1, srcCount - 1)
            Dim minVal As Double = ySrc(startIdx)
            Dim maxVal As Double = ySrc(startIdx)
            Dim midIdx As Integer = (startIdx + endIdx) \ 2

            For j = startIdx + 1 To endIdx
                If ySrc(j) < minVal Then minVal = ySrc(j)
                If ySrc(j) > maxVal Then maxVal = ySrc(j)
            Next

            ' Same bucket arithmetic as DownsampleForChart, but x is taken directly from the
            ' precomputed x array.
            xOut(b) = xSrc(midIdx)
            yOut(b) = (minVal + maxVal) / 2.0
        Next
    End Sub

    ''' <summary>
    ''' Builds the metrics table from raw points, not downsampled ones, for each checked parameter
    ''' of each session. Times are always in minutes since the session start, whatever alignment is
    ''' selected. A parameter with fewer than three points gets no row.
    ''' </summary>
    Private Sub ComputeAndShowMetrics()
        Try
            If _currentSessionIds.Count = 0 OrElse _currentParams.Count = 0 Then
                dgvMetrics.Visible = False
                Return
            End If

            Dim metricsList As New List(Of SessionMetrics)()

            ' Gather metrics for each session and parameter
            For Each sid In _currentSessionIds
                If Not _sessionData.ContainsKey(sid) Then Continue For
                Dim sessionData = _sessionData(sid)
                Dim sessionInfo = _sessionInfoMap(sid)
                Dim sessionLabel = If(String.IsNullOrEmpty(sessionInfo.TrendName), sessionInfo.SessionName, sessionInfo.TrendName)
                Dim sessionStart As DateTime = If(_sessionStartTimes.ContainsKey(sid), _sessionStartTimes(sid), DateTime.MinValue)

                For Each pName In _currentParams
                    If Not sessionData.ContainsKey(pName) Then Continue For
                    Dim points = sessionData(pName)
                    If points.Count < 3 Then Continue For ' Need at least a few points

                    Dim values = points.Select(Function(p) p.Value).ToArray()
                    Dim ptCount = values.Length
                    Dim mean As Double = values.Average()
                    ' Population standard deviation: the square root of the mean squared distance
                    ' from the mean, dividing by n rather than n − 1.
                    Dim stdDev As Double = Math.Sqrt(values.Select(Function(v) (v - mean) * (v - mean)).Average())
                    Dim minVal As Double = values.Min()
                    Dim maxVal As Double = values.Max()

                    ' Estimate steady state to calculate overshoot
                    Dim steadyStateWindow As Integer = Math.Max(1, ptCount \ 10) ' last 10% of data
                    ' The steady state is the mean of the last tenth of the samples. With 50
                    ' samples it averages the last 5; with 3 samples, 3 \ 10 is 0, so the floor of
                    ' 1 uses the final value alone.
                    Dim steadyStateMean = values.Skip(ptCount - steadyStateWindow).Average()
                    ' Overshoot is the peak above that steady state. A maximum of 226 with a
                    ' steady state of 220 gives 6. A series that never exceeds its tail average
                    ' gives zero or a negative value.
                    Dim overshoot = maxVal - steadyStateMean

                    ' Ramp time (10% to 90% of setpoint/steady state)
                    Dim initial = values(0)
                    ' The thresholds sit at 10% and 90% of the way from the first value to the
                    ' steady state. From 20 to 220 they are 40 and 200. The scan takes the first
                    ' samples at or above each threshold, so a falling series meets both at index
                    ' 0 and gets a ramp time of 0.
                    Dim rampStart = initial + 0.1 * (steadyStateMean - initial)
                    Dim rampEnd = initial + 0.9 * (steadyStateMean - initial)
                    Dim rampTimeMins As Double = 0
                    Dim rampStartTime As Double = 0, rampEndTime As Double = 0
                    Dim startFound = False, endFound = False

                    For i = 0 To ptCount - 1
                        If Not startFound AndAlso values(i) >= rampStart Then
                            rampStartTime = (points(i).Timestamp - sessionStart).TotalMinutes
                            startFound = True
                        End If
                        If Not endFound AndAlso values(i) >= rampEnd Then
                            rampEndTime = (points(i).Timestamp - sessionStart).TotalMinutes
                            endFound = True
                            Exit For
                        End If
                    Next
                    ' If the 90% level is never reached, the ramp time stays 0.
                    If endFound Then rampTimeMins = rampEndTime - rampStartTime

                    ' Settling time (last time it leaves the ±2% band around steady state)
                    Dim tolerance As Double = Math.Abs(steadyStateMean * 0.02)
                    Dim settlingTimeMins As Double = 0
                    For i = ptCount - 1 To 0 Step -1
                        If Math.Abs(values(i) - steadyStateMean) > tolerance Then
                            ' The settling time is when the sample after the last out-of-band one
                            ' occurs. If the final sample itself is outside, its own time is used.
                            ' If no sample is ever outside, the time stays 0.
                            settlingTimeMins = (points(Math.Min(i + 1, ptCount - 1)).Timestamp - sessionStart).TotalMinutes
                            Exit For
                        End If
                    Next

                    Dim displayName = If(_internalToDisplay.ContainsKey(pName), _internalToDisplay(pName), pName)

                    metricsList.Add(New SessionMetrics With {
                        .SessionLabel = sessionLabel,
                        .ParamName = displayName,
                        .MinValue = minVal,
                        .MaxValue = maxVal,
                        .MeanValue = mean,
                        .StdDev = stdDev,
                        .Overshoot = overshoot,
                        .RampTimeMinutes = rampTimeMins,
                        .SettlingTimeMinutes = settlingTimeMins
                    })
                Next
            Next

            If metricsList.Count = 0 Then
                dgvMetrics.Visible = False
                Return
            End If

            ' Create DataTable matching our metrics
            Dim dtMetrics As New DataTable()
            ' The columns are text so each value can carry its own fixed number of decimals in the
            ' grid.
            dtMetrics.Columns.Add("Session", GetType(String))
            dtMetrics.Columns.Add("Parameter", GetType(String))
            dtMetrics.Columns.Add("Min", GetType(String))      ' Use String to format nicely
            dtMetrics.Columns.Add("Max", GetType(String))
            dtMetrics.Columns.Add("Mean", GetType(String))
            dtMetrics.Columns.Add("Std Dev", GetType(String))
            dtMetrics.Columns.Add("Overshoot", GetType(String))
            dtMetrics.Columns.Add("Ramp (min)", GetType(String))
            dtMetrics.Columns.Add("Settle (min)", GetType(String))

            For Each m In metricsList
                dtMetrics.Rows.Add(
                    m.SessionLabel,
                    m.ParamName,
                    m.MinValue.ToString("F1"),
                    m.MaxValue.ToString("F1"),
                    m.MeanValue.ToString("F2"),
                    m.StdDev.ToString("F2"),
                    m.Overshoot.ToString("F2"),
                    m.RampTimeMinutes.ToString("F1"),
                    m.SettlingTimeMinutes.ToString("F1")
                )
            Next

            ' Binding a new table replaces all previous rows and columns.
            dgvMetrics.DataSource = dtMetrics
            dgvMetrics.Visible = True

            ' Apply conditional formatting
            For Each row As DataGridViewRow In dgvMetrics.Rows
                ' Highlight overshoot in red if > 5
                If row.Cells("Overshoot").Value IsNot Nothing Then
                    Dim overshootStr = row.Cells("Overshoot").Value.ToString()
                    Dim overshootVal As Double
                    ' The overshoot is parsed back from the F2 text, using the same culture that
                    ' formatted it, and values above 5.0 are shown in bold red.
                    If Double.TryParse(overshootStr, overshootVal) Then
                        If overshootVal > 5.0 Then
                            row.Cells("Overshoot").Style.ForeColor = Color.Red
                            row.Cells("Overshoot").Style.Font = New Font("Segoe UI", 7.5F, FontStyle.Bold)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            ' Ignore metric errors so we don't break chart drawing
            dgvMetrics.Visible = False
        End Try
    End Sub

    ''' <summary>
    ''' Annotations are kept across redraws and cleared by Load Data or the context menu command.
    ''' </summary>
    Private _annotations As New List(Of ChartAnnotation)()
    ''' <summary>
    ''' The right-click position in data units is recorded in MouseDown. The menu's Add command
    ''' reads it, because the menu itself does not know where the chart was clicked.
    ''' </summary>
    Private _lastRightClickX As Double = 0
    Private _lastRightClickY As Double = 0

    ''' <summary>
    ''' Draws a compact session comparison: one subplot per session, max 2×2 grid.
    ''' Each session is graphed individually with the same parameters.
    ''' </summary>
    Private Sub DrawGridView()
        ' Grid view draws each session as its own static image in a grid of at most two columns,
        ' all on the shared x range, with no legend, bands, deltas or annotations.
        For Each oldPb In pnlGridView.Controls.OfType(Of PictureBox)().ToArray()
            If oldPb.Image IsNot Nothing Then oldPb.Image.Dispose()
            oldPb.Dispose()
        Next
        pnlGridView.Controls.Clear()

        Dim sessionCount As Integer = _currentSessionIds.Count
        If sessionCount = 0 Then Return

        ' Determine grid layout: max 2x2
        Dim gridCols As Integer = Math.Min(sessionCount, 2)
        ' Three sessions give 2 columns and Ceiling(3 / 2) = 2 rows. With a 1174-pixel panel each
        ' cell is (1174 − 10) \ 2 = 582 pixels wide, and the third session sits at column 0, row
        ' 1.
        Dim gridRows As Integer = CInt(Math.Ceiling(sessionCount / gridCols))

        Dim panelWidth As Integer = (pnlGridView.Width - 10) \ gridCols
        Dim panelHeight As Integer = (pnlGridView.Height - 10) \ gridRows

        For sessIdx As Integer = 0 To sessionCount - 1
            Dim sid As Integer = _currentSessionIds(sessIdx)
            If Not _sessionData.ContainsKey(sid) Then Continue For

            Dim sessionData = _sessionData(sid)
            Dim sessionInfo = _sessionInfoMap(sid)
            Dim sessionName As String = If(Not String.IsNullOrEmpty(sessionInfo.TrendName),
                                           sessionInfo.TrendName, sessionInfo.SessionName)
            Dim sessionStart As DateTime = If(_sessionStartTimes.ContainsKey(sid),
                                              _sessionStartTimes(sid), DateTime.MinValue)

            Dim palette = If(_useColorBlindMode, ColorBlindPalette, SessionColors)
            Dim sessionColor As Integer = palette(sessIdx Mod palette.Length)

            ' Determine grid position
            Dim gridCol As Integer = sessIdx Mod gridCols
            Dim gridRow As Integer = sessIdx \ gridCols

            ' Create subplot chart
            Dim subChart As New XYChart(panelWidth - 6, panelHeight - 6)
            ' The plot area leaves 45 pixels on the left for axis labels and a top margin for the
            ' session title, sized from the cell.
            subChart.setPlotArea(45, 30, panelWidth - 65, panelHeight - 60, PlotBg, -1, ChartGridColor, ChartGridMinor, ChartGridMinor)

            ' Title for subplot = session name
            subChart.addTitle(sessionName, "Segoe UI Bold", 8, ChartTitleColor)
            subChart.setClipping()

            If _useRelativeMode Then
                ' All subplots share the full x extent, so equal positions mean equal times (or
                ' equal elapsed minutes) across the runs.
                subChart.xAxis().setLinearScale(_fullMinX, _fullMaxX)
                subChart.xAxis().setLabelFormat("{value|1}")
            Else
                subChart.xAxis().setDateScale(_fullMinX, _fullMaxX)
                ' Subplots always label absolute time as hours and minutes, whatever the span.
                subChart.xAxis().setLabelFormat("{value|hh:nn}")
            End If
            subChart.xAxis().setLabelStyle("Segoe UI", 6, ChartAxisColor)

            subChart.yAxis().setAutoScale(0.1, 0.1, 0)
            subChart.yAxis().setLabelStyle("Segoe UI", 6, ChartAxisColor)

            ' Draw each parameter for this session
            For paramIdx As Integer = 0 To _currentParams.Count - 1
                Dim pName As String = _currentParams(paramIdx)
                If Not sessionData.ContainsKey(pName) Then Continue For
                Dim points = sessionData(pName)
                If points.Count = 0 Then Continue For

                Dim xArr() As Double, yArr() As Double, ptCount As Integer
                ' Subplots are smaller, so their cap is 1000 points instead of
                ' MAIN_CHART_MAX_POINTS.
                If points.Count > 1000 Then
                    DownsampleForChart(points, sessionStart, _useRelativeMode, 1000, xArr, yArr, ptCount)
                Else
                    ptCount = points.Count
                    ReDim xArr(ptCount - 1) : ReDim yArr(ptCount - 1)
                    For i = 0 To ptCount - 1
                        If _useRelativeMode Then
                            xArr(i) = (points(i).Timestamp - sessionStart).TotalMinutes
                        Else
                            xArr(i) = Chart.CTime(points(i).Timestamp)
                        End If
                        yArr(i) = points(i).Value
                    Next
                End If

                Dim dashIdx As Integer = paramIdx Mod ParamDashCodes.Length
                Dim dashPattern As Integer = ParamDashCodes(dashIdx)
                Dim lineColor As Integer = If(dashPattern <> 0,
                    subChart.dashLineColor(sessionColor, dashPattern), sessionColor)

                Dim dataLayer = subChart.addLineLayer2()
                dataLayer.setXData(xArr)
                ' Empty series names, because grid subplots have no legend.
                dataLayer.addDataSet(yArr, lineColor, "").setLineWidth(1)
            Next

            ' Create a PictureBox for this subplot and add to the panel
            Dim pb As New PictureBox With {
                .Location = New Point(gridCol * panelWidth + 4, gridRow * panelHeight + 4),
                .Size = New Size(panelWidth - 6, panelHeight - 6),
                .SizeMode = PictureBoxSizeMode.Zoom,
                .BorderStyle = BorderStyle.FixedSingle
            }
            ' makeChart lays the chart out before makeImage renders it to a bitmap. Zoom mode
            ' scales the image to the PictureBox while keeping its aspect ratio.
            subChart.makeChart()
            pb.Image = subChart.makeImage()
            pnlGridView.Controls.Add(pb)
        Next
    End Sub

    ' ═══════════════════════════════════════════════════════════════════
    '   ANNOTATIONS (CONTEXT MENU & DRAG HANDLING)
    ' ═══════════════════════════════════════════════════════════════════

    Private Sub mnuAddAnnotation_Click(sender As Object, e As EventArgs) Handles mnuAddAnnotation.Click
        Try
            ' InputBox returns an empty string on Cancel, so cancelling adds nothing.
            Dim note As String = InputBox("Enter annotation text:", "Add Annotation", "Note here")
            If String.IsNullOrWhiteSpace(note) Then Return

            ' The anchor is the last right-click position recorded in MouseDown, already snapped
            ' to a data x.
            _annotations.Add(New ChartAnnotation With {
                .XValue = _lastRightClickX,
                .YValue = _lastRightClickY,
                .Text = note,
                .IsArrow = True
            })

            ' Redraw chart to show the annotation
            If _dataLoaded Then
                ' Without loaded data there is no chart to redraw, but the note is kept for the
                ' next draw.
                DrawComparisonChart(chartViewer)
                DrawViewportOverview()
            End If
        Catch ex As Exception
            ' Ignore
        End Try
    End Sub

    Private Sub mnuClearAnnotations_Click(sender As Object, e As EventArgs) Handles mnuClearAnnotations.Click
        ' Only the main chart is redrawn; the overview never draws annotations.
        _annotations.Clear()
        If _dataLoaded Then
            DrawComparisonChart(chartViewer)
        End If
    End Sub

    ''' <summary>
    ''' The right button records where a new annotation would go. The left button grabs an existing
    ''' annotation for dragging if one is near the click.
    ''' </summary>
    Private Sub chartViewer_MouseDown(sender As Object, e As MouseEventArgs) Handles chartViewer.MouseDown
        Dim v = TryCast(sender, WinChartViewer)
        If v Is Nothing OrElse v.Chart Is Nothing Then Return
        Dim c = TryCast(v.Chart, XYChart)
        If c Is Nothing Then Return

        ' 1. Record coordinates for potential Right-Click Context Menu Annotations
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' getNearestXValue snaps to an x value that exists in the chart's data, so annotations
            ' anchor to sample times.
            Dim dataX As Double = c.getNearestXValue(e.X)
            Dim dataY As Double = c.getYValue(e.Y, c.yAxis())

            ' Try to snap to the first dataset's actual Y value at this X
            If c.getLayerCount() > 0 Then
                ' The y value snaps to the first data set of the layer at z position 0 at that x,
                ' when one exists. Otherwise the raw cursor y on the left axis is kept.
                Dim layer = c.getLayerByZ(0)
                If layer IsNot Nothing Then
                    Dim index = layer.getXIndexOf(dataX)
                    If index >= 0 AndAlso layer.getDataSetCount() > 0 Then
                        Dim ds = layer.getDataSet(0)
                        Dim val = ds.getValue(index)
                        ' NoValue marks a gap in that data set, so the cursor's own y is kept.
                        If val <> Chart.NoValue Then dataY = val
                    End If
                End If
            End If

            _lastRightClickX = dataX
            _lastRightClickY = dataY
        End If

        ' 2. Track clicks on Annotations to allow Dragging
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim dataX As Double = c.getNearestXValue(e.X)
            Dim dataY As Double = c.getYValue(e.Y, c.yAxis())

            ' Check if click is close enough to an annotation to "grab" it
            For Each ann In _annotations
                Dim pX As Integer = c.getXCoor(ann.XValue)
                Dim pY As Integer = c.getYCoor(ann.YValue)

                ' Bounding box (15x15 pixels tolerance)
                If Math.Abs(e.X - pX) < 15 AndAlso Math.Abs(e.Y - pY) < 15 Then
                    ' The first annotation within 15 pixels in both directions is grabbed. Storing
                    ' the offset from the click keeps it from jumping to the cursor.
                    _draggingAnnotation = ann
                    _dragStartX = dataX - ann.XValue
                    _dragStartY = dataY - ann.YValue
                    chartViewer.Cursor = Cursors.SizeAll
                    Return
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes the annotations as a JSON-style array. One note at x 12.5, y 300 with text Hi and an
    ''' arrow becomes [{"x":12.5,"y":300,"text":"Hi","arrow":true}]. With no notes the result is [].
    ''' </summary>
    Private Function SerializeAnnotations() As String
        If _annotations.Count = 0 Then Return "[]"
        Dim items As New List(Of String)
        For Each a In _annotations
            items.Add(String.Format("{{""x"":{0},""y"":{1},", a.XValue, a.YValue) &
                      String.Format("""text"":""{0}"",""arrow"":{1}}}", a.Text.Replace("""", "\"""), a.IsArrow.ToString().ToLower()))
        Next
        Return "[" & String.Join(",", items) & "]"
    End Function


    ''' <summary>
    ''' Hints at the alignment mode based on data characteristics:
    ''' - If all run durations are within 10% of each other and Absolute Time is in use → suggest Relative alignment
    ''' - If durations vary significantly while Relative alignment is in use → note the spread
    ''' Shows the hint in the status bar.
    ''' </summary>
    Private Sub AutoSuggestAlignment()
        ' Looks at how long each run lasted and appends a hint to the status text. It suggests
        ' relative alignment when the runs are nearly equal in length, and reports the spread when
        ' they differ while relative mode is in use. Any error just leaves the status unchanged.
        Try
            If _currentSessionIds.Count < 2 Then Return

            ' Compute each session's duration (last timestamp - first timestamp) in minutes
            Dim durations As New List(Of Double)()
            For Each sid In _currentSessionIds
                If Not _sessionData.ContainsKey(sid) Then Continue For
                Dim sessionData = _sessionData(sid)
                ' Find min and max timestamps across all parameters for this session
                Dim allTimestamps = sessionData.Values.SelectMany(Function(v) v)
                If Not allTimestamps.Any() Then Continue For
                Dim minTS As DateTime = allTimestamps.Min(Function(p) p.Timestamp)
                Dim maxTS As DateTime = allTimestamps.Max(Function(p) p.Timestamp)
                ' A run's duration spans all of its loaded parameters, not only the checked ones,
                ' matching how _sessionStartTimes is built.
                durations.Add((maxTS - minTS).TotalMinutes)
            Next

            If durations.Count < 2 Then Return

            ' Check if all durations are within 10% of each other
            Dim avgDuration As Double = durations.Average()
            ' An average of 0 means every run has a single timestamp, so there is nothing to
            ' compare and no division is attempted.
            If avgDuration <= 0 Then Return

            Dim allSimilar As Boolean = durations.All(Function(d)
                                                          ' Durations of 60, 62 and 58 minutes average 60 and
                                                          ' each is within 10% of it, so they count as
                                                          ' similar. Durations of 30 and 90 also average 60,
                                                          ' but 30 is 50% off.
                                                          Return Math.Abs(d - avgDuration) / avgDuration < 0.1
                                                      End Function)

            If allSimilar AndAlso Not _useRelativeMode Then
                ' Suggest relative mode for easier comparison
                lblStatus.Text &= vbCrLf & "Tip: Runs have similar duration — consider Relative alignment for easier comparison."
            ElseIf Not allSimilar AndAlso _useRelativeMode Then
                ' Data has different durations but user chose relative — they know what they're doing
                Dim maxDur As Double = durations.Max() - durations.Min()
                ' The reported spread is the longest run minus the shortest: 90 − 30 gives "differ
                ' by 60 min".
                lblStatus.Text &= vbCrLf & $"Note: Run durations differ by {maxDur:F0} min."
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' While an annotation is being dragged, the dynamic layer is showing the annotation preview,
    ''' so drawing the track cursor here would overwrite it.
    ''' </summary>
    Private Sub chartViewer_MouseMovePlotArea(sender As Object, e As MouseEventArgs) Handles chartViewer.MouseMovePlotArea
        Try
            ' If we're doing a click-and-drag, skip the track cursor
            If _draggingAnnotation IsNot Nothing Then Return

            Dim v = TryCast(sender, WinChartViewer)
            If v Is Nothing OrElse v.Chart Is Nothing Then Return
            Dim c = TryCast(v.Chart, XYChart)
            If c Is Nothing Then Return
            ' PlotAreaMouseX is the mouse x kept within the plot area by the viewer.
            DrawTrackCursor(c, v.PlotAreaMouseX)
            v.updateDisplay()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' While dragging, the note's position is recomputed from the cursor minus the stored offset.
    ''' With a grab offset of 0.5 minutes and the cursor snapping to 40.0, the anchor moves to 39.5.
    ''' </summary>
    Private Sub chartViewer_MouseMove(sender As Object, e As MouseEventArgs) Handles chartViewer.MouseMove
        If _draggingAnnotation IsNot Nothing Then
            ' Dragging an annotation
            Dim c = TryCast(chartViewer.Chart, XYChart)
            If c IsNot Nothing Then
                Dim dataX As Double = c.getNearestXValue(e.X) - _dragStartX
                Dim dataY As Double = c.getYValue(e.Y, c.yAxis()) - _dragStartY

                _draggingAnnotation.XValue = dataX
                _draggingAnnotation.YValue = dataY

                ' Redraw only the annotations on the interactive dynamic layer for performance
                RedrawAnnotations(c)
                ' Only the dynamic layer changes during a drag; the full chart is rebuilt on
                ' MouseUp.
                chartViewer.updateDisplay()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ending a drag rebuilds the chart so the annotation is drawn at its final position in the
    ''' static image.
    ''' </summary>
    Private Sub chartViewer_MouseUp(sender As Object, e As MouseEventArgs) Handles chartViewer.MouseUp
        If _draggingAnnotation IsNot Nothing Then
            _draggingAnnotation = Nothing
            chartViewer.Cursor = Cursors.Default

            ' Redraw properly interpolated and persistent data
            If _dataLoaded Then
                DrawComparisonChart(chartViewer)
                DrawViewportOverview()
            End If
        End If
    End Sub

    ''' <summary>
    ''' initDynamicLayer clears the previous overlay. The notes are drawn on top of the existing
    ''' chart image, without a rebuild, which keeps dragging responsive.
    ''' </summary>
    Private Sub RedrawAnnotations(c As XYChart)
        Dim d = c.initDynamicLayer()
        For Each a In _annotations
            Dim pX As Integer = c.getXCoor(a.XValue)
            Dim pY As Integer = c.getYCoor(a.YValue)
            If a.IsArrow Then
                d.line(pX, pY - 20, pX, pY, &HCC333333)
            End If
            d.text(a.Text, "Segoe UI Bold", 8, pX + 4, pY - 22, ChartTitleColor)
        Next
    End Sub

    ''' <summary>
    ''' Clearing the dynamic layer removes the track cursor once the mouse leaves the plot area.
    ''' </summary>
    Private Sub chartViewer_MouseLeavePlotArea(sender As Object, e As EventArgs) Handles chartViewer.MouseLeavePlotArea
        Try
            Dim c = TryCast(chartViewer.Chart, XYChart)
            If c IsNot Nothing Then
                c.initDynamicLayer()
                chartViewer.updateDisplay()
            End If
        Catch : End Try
        lblMousePos.Text = "Move mouse over chart..."
    End Sub

    ''' <summary>
    ''' Draws a vertical dashed line at the data x nearest the mouse, marks every visible series'
    ''' value there with a dot, and lists the values in lblMousePos. The flag stops a nested call
    ''' while one is already running.
    ''' </summary>
    Private Sub DrawTrackCursor(c As XYChart, mouseX As Integer)
        If _isDrawingTrackCursor Then Return
        _isDrawingTrackCursor = True
        Try
            Dim d = c.initDynamicLayer()
            Dim pa = c.getPlotArea()
            ' An early Return inside the Try still runs the Finally, so the guard flag is always
            ' reset.
            If pa Is Nothing Then Return
            Dim axisVal As Double = c.getNearestXValue(mouseX)
            Dim xPos As Integer = c.getXCoor(axisVal)
            If xPos < pa.getLeftX() OrElse xPos > pa.getRightX() Then Return

            d.vline(pa.getTopY(), pa.getBottomY(), xPos,
                    d.dashLineColor(ChartAxisColor, &H505))

            Dim timeStr As String
            If _useRelativeMode Then
                timeStr = $"T = {axisVal:F1} min"
            Else
                Try
                    ' Chart.NTime turns chart-time seconds back into a DateTime; if it throws, a
                    ' "?" is shown instead of the time.
                    timeStr = Chart.NTime(axisVal).ToString("HH:mm:ss")
                Catch
                    timeStr = "?"
                End Try
            End If

            Dim readouts As New List(Of String)()
            readouts.Add(timeStr)

            For layerIdx = 0 To c.getLayerCount() - 1
                Dim layer = c.getLayerByZ(layerIdx)
                ' Each layer has its own x array, so the index for the cursor x is looked up per
                ' layer.
                Dim xIdx = layer.getXIndexOf(axisVal)
                For dsIdx = 0 To layer.getDataSetCount() - 1
                    Dim ds = layer.getDataSetByZ(dsIdx)
                    Dim yVal = ds.getPosition(xIdx)
                    Dim dsColor = ds.getDataColor()
                    ' Transparent data sets, the invisible edges of the mean bands, get no dot and
                    ' no readout.
                    If yVal <> Chart.NoValue AndAlso dsColor <> Chart.Transparent Then
                        ' Each data set's own y axis is used, so delta dots land on the right-hand
                        ' scale.
                        Dim yPos = c.getYCoor(yVal, ds.getUseYAxis())
                        If yPos >= pa.getTopY() AndAlso yPos <= pa.getBottomY() Then
                            d.circle(xPos, yPos, 4, 4, dsColor, dsColor)
                            Dim dsName = ds.getDataName()
                            readouts.Add($"{dsName}: {yVal:F1}")
                        End If
                    End If
                Next
            Next

            ' The readout starts with the cursor time, followed by one name and value per series,
            ' with values to one decimal.
            lblMousePos.Text = String.Join("  |  ", readouts)
        Catch
        Finally
            _isDrawingTrackCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' The main chart is rebuilt only when the viewer reports that the visible range needs it. The
    ''' overview is refreshed on every change so its selection stays in step.
    ''' </summary>
    Private Sub chartViewer_ViewPortChanged(sender As Object, e As WinViewPortEventArgs) Handles chartViewer.ViewPortChanged
        If e.NeedUpdateChart Then DrawComparisonChart(chartViewer)
        DrawViewportOverview()
    End Sub

    ''' <summary>
    ''' A double-click restores the full x and y range and redraws, and updateViewPort syncs the
    ''' viewer and the overview control with the reset values.
    ''' </summary>
    Private Sub chartViewer_DoubleClick(sender As Object, e As EventArgs) Handles chartViewer.DoubleClick
        chartViewer.ViewPortLeft = 0
        chartViewer.ViewPortWidth = 1
        chartViewer.ViewPortTop = 0
        chartViewer.ViewPortHeight = 1
        DrawComparisonChart(chartViewer)
        DrawViewportOverview()
        ' Raises the viewer's update cycle so the overview selection matches the reset viewport.
        chartViewer.updateViewPort(True, True)
    End Sub

    Private Sub btnSelectAllParams_Click(sender As Object, e As EventArgs) Handles btnSelectAllParams.Click
        For i = 0 To chkParameters.Items.Count - 1
            chkParameters.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnDeselectAllParams_Click(sender As Object, e As EventArgs) Handles btnDeselectAllParams.Click
        For i = 0 To chkParameters.Items.Count - 1
            chkParameters.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnExportPNG_Click(sender As Object, e As EventArgs) Handles btnExportPNG.Click
        ExportChart("PNG Files (*.png)|*.png", ".png")
    End Sub

    Private Sub btnExportPDF_Click(sender As Object, e As EventArgs) Handles btnExportPDF.Click
        ExportChart("PDF Files (*.pdf)|*.pdf", ".pdf")
    End Sub

    ''' <summary>
    ''' Writes whatever chart the main viewer holds; ChartDirector's makeChart picks the output
    ''' format from the file extension. If the viewer has no chart, nothing is written and no
    ''' message appears.
    ''' </summary>
    Private Sub ExportChart(filter As String, ext As String)
        Try
            Using sfd As New SaveFileDialog()
                sfd.Filter = filter
                ' The default file name carries the current time to the second, so repeated
                ' exports don't clash.
                sfd.FileName = "TrendComparison_" & DateTime.Now.ToString("yyyyMMdd_HHmmss") & ext
                If sfd.ShowDialog() = DialogResult.OK Then
                    If chartViewer.Chart IsNot Nothing Then
                        chartViewer.Chart.makeChart(sfd.FileName)
                        MessageBox.Show("Chart exported successfully.", "Export Complete",
                                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End Using
        Catch ex As Exception
            MessageBox.Show("Export error: " & ex.Message, "Error",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TrendComparisonForm_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' The designer sets KeyPreview, so Escape reaches this handler even when a child control
        ' has focus.
        If e.KeyCode = Keys.Escape Then Me.Close()
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Drops references to the loaded session data before the form finishes closing.
        _sessionData.Clear()
        MyBase.OnFormClosing(e)
    End Sub

End Class
