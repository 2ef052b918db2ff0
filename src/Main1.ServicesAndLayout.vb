Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports System.Runtime.Versioning
Imports System.Threading
Imports ChartDirector

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

#Region "IsLoggingServiceInitialized"
#End Region

#Region "Services"
#End Region

#Region "Timer Controller"
#End Region

#Region "Modbus"
#End Region

#Region "ComPort(s)"
#End Region

#Region "Class Instances"
#End Region

#Region "Chart Manager"
#End Region

#Region "ProcessDataStore"
#End Region

#Region "Public Variables From SetupInfo Class"
#End Region

#Region "Layout Manager"

#End Region

#Region "MCT4 PID/Process Store Writers"


    ' =========================================================================
    ' ZONE PV — routed by MCT4Config (loop → zone assignment)
    ' =========================================================================

    Private Sub WriteMCT4ZonePVToStore(loopNumber As Integer, parsedValue As String)
        ' Any exception, for example SetupInfoTemp being Nothing, drops this one reading silently
        ' and leaves the store unchanged.
        Try
            Dim pv As Double
            ' Text that does not parse as a number returns before any routing, so the zone keeps
            ' whatever value it last held.
            If Not Double.TryParse(parsedValue, pv) Then Return

            ' The zone a loop feeds depends on MCT4Config; for example, with config 1 loop 1
            ' writes zone 2 and loop 2 writes zone 1, while with config 2 each loop keeps its own
            ' number.
            Select Case loopNumber

                Case 1
                    Select Case SetupInfoTemp.MCT4Config
                        Case 0 : _processDataStore.SetZone(1, pv)
                        Case 1 : _processDataStore.SetZone(2, pv)
                        Case 2 : _processDataStore.SetZone(1, pv)
                        Case 3 : _processDataStore.SetZone(1, pv)
                        Case 4 : _processDataStore.SetZone(1, pv)
                    End Select

                Case 2
                    Select Case SetupInfoTemp.MCT4Config
                        ' Config 0 has only one loop, so a loop 2 reading is discarded.
                        Case 0 ' no loop 2
                        Case 1 : _processDataStore.SetZone(1, pv)
                        Case 2 : _processDataStore.SetZone(2, pv)
                        Case 3 : _processDataStore.SetZone(3, pv)
                        Case 4 : _processDataStore.SetZone(2, pv)
                    End Select

                ' Loop 3 is routed only for configs 3 and 4 (to zone 2 and zone 3 respectively);
                ' any other config, or a loop number outside 1 to 3, falls through without a
                ' write.
                Case 3
                    Select Case SetupInfoTemp.MCT4Config
                        Case 3 : _processDataStore.SetZone(2, pv)
                        Case 4 : _processDataStore.SetZone(3, pv)
                    End Select

            End Select

        Catch ex As Exception
            ' swallow
        End Try
    End Sub

    ' =========================================================================
    ' LIMIT
    ' =========================================================================

    Private Sub WriteMCT4LimitToStore(compensatedValue As String)
        Try
            Dim limitValue As Double
            ' The limit always goes to slot 1, and text that does not parse is ignored without
            ' raising an error.
            If Double.TryParse(compensatedValue, limitValue) Then
                _processDataStore.SetLimit(1, limitValue)
            End If
        Catch ex As Exception
            ' swallow
        End Try
    End Sub

    ' =========================================================================
    ' PID — output power and setpoints per loop
    ' =========================================================================

    Private Sub WriteMCT4AllPIDToStore()
        Try
            ' Reads the processor's shared model, so the values reflect the most recent poll
            ' rather than a fresh request to the device.
            Dim dataModel As MCT4DataModel = modbusProcessor.DataModel
            ' Raw setpoints are integers scaled by a power of ten; for example, InputScale 1 gives
            ' a factor of 10, so a raw 1500 becomes 150.0, while InputScale 0 gives a factor of 1
            ' and leaves values as they are.
            Dim scaleFactor As Double = Math.Pow(10, CDbl(SetupInfoTemp.InputScale))

            ' Percent output is turned into a fraction before storing; a raw 75 is stored as 0.75.
            Dim loop1Power As Double = dataModel.Loop1PercentOutput / 100
            Dim loop1Target As Double = dataModel.Loop1TargetSetpoint / scaleFactor
            Dim loop1Current As Double = dataModel.Loop1Setpoint / scaleFactor
            ' The same target value goes into both the PID setpoint slot and the target setpoint
            ' slot, and the same current value into both current-setpoint slots, so readers of
            ' either pair see identical numbers.
            _processDataStore.SetPIDHeatPwr(1, loop1Power)
            _processDataStore.SetPIDSetpoint(1, loop1Target)
            _processDataStore.SetPIDCurrentSP(1, loop1Current)
            _processDataStore.SetTargetSetpoint(1, loop1Target)
            _processDataStore.SetCurrentSetpoint(1, loop1Current)

            ' Loop 2 values are written only for configs 2 and above; for configs 0 and 1 the loop
            ' 2 slots keep whatever they last held.
            If SetupInfoTemp.MCT4Config >= 2 Then
                Dim loop2Power As Double = dataModel.Loop2PercentOutput / 100
                Dim loop2Target As Double = dataModel.Loop2TargetSetpoint / scaleFactor
                Dim loop2Current As Double = dataModel.Loop2Setpoint / scaleFactor
                _processDataStore.SetPIDHeatPwr(2, loop2Power)
                _processDataStore.SetPIDSetpoint(2, loop2Target)
                _processDataStore.SetPIDCurrentSP(2, loop2Current)
                _processDataStore.SetTargetSetpoint(2, loop2Target)
                _processDataStore.SetCurrentSetpoint(2, loop2Current)
            End If

            ' Loop 3 is written only for config 4, and only its power and current setpoint; no
            ' target setpoint is stored for loop 3.
            If SetupInfoTemp.MCT4Config = 4 Then
                Dim loop3Power As Double = dataModel.Loop3PercentOutput / 100
                Dim loop3Current As Double = dataModel.Loop3Setpoint / scaleFactor
                _processDataStore.SetPIDHeatPwr(3, loop3Power)
                _processDataStore.SetPIDCurrentSP(3, loop3Current)
            End If

        Catch ex As Exception
            ' swallow
        End Try
    End Sub

    ' =========================================================================
    ' PROFILE
    ' =========================================================================

    Private Sub WriteMCT4ProfileToStore()
        Try
            Dim dataModel As MCT4DataModel = modbusProcessor.DataModel
            ' Program name, status, step and operational status are copied straight from the model
            ' without conversion.
            _processDataStore.ActiveProfile = dataModel.ProgramName
            _processDataStore.ProfileStatus = dataModel.ProgramStatus
            _processDataStore.CurrentStep = dataModel.CurrentStep
            _processDataStore.CurrentStepType = dataModel.ProgramOperationalStatus
        Catch ex As Exception
            ' swallow
        End Try
    End Sub

    ' =========================================================================
    ' EVENT OUTPUTS
    ' =========================================================================

    Private Sub WriteMCT4EventsToStore()
        Try
            Dim dataModel As MCT4DataModel = modbusProcessor.DataModel
            ' The eight outputs are copied in order from 1 to 8; if a read fails partway, the
            ' earlier outputs are already updated and the later ones keep their old state.
            _processDataStore.SetEventOutput(1, dataModel.Event1Active)
            _processDataStore.SetEventOutput(2, dataModel.Event2Active)
            _processDataStore.SetEventOutput(3, dataModel.Event3Active)
            _processDataStore.SetEventOutput(4, dataModel.Event4Active)
            _processDataStore.SetEventOutput(5, dataModel.Event5Active)
            _processDataStore.SetEventOutput(6, dataModel.Event6Active)
            _processDataStore.SetEventOutput(7, dataModel.Event7Active)
            _processDataStore.SetEventOutput(8, dataModel.Event8Active)
        Catch ex As Exception
            ' swallow
        End Try
    End Sub

#End Region

#Region "Collapsible Layout"
    Private Sub InitializeCollapsibleLayout()
        ' ChartManager must already exist when this runs; otherwise the ?. passes Nothing as the
        ' chart viewer and the layout manager has no chart to size.
        _layoutManager = New CollapsibleLayoutManager(Me, LeftPanel, CenterPanel, RightPanel, TopPanel, ChartManager?.ChartViewer)

        ' The viewport control is attached only when the chart manager supplies one.
        If ChartManager?.ViewPortControl IsNot Nothing Then
            _layoutManager.ViewPortControl = ChartManager.ViewPortControl
            _layoutManager.ViewPortHeight = 60
        End If

        _layoutManager.ChartLeftMargin = 7
        _layoutManager.ChartTopMargin = 10
        _layoutManager.ViewPortHeight = 70
        _layoutManager.CollapsedWidth = 8
        _layoutManager.ChartBottomMargin = 120
        _layoutManager.AnimationDuration = 250
        _layoutManager.Easing = CollapsibleLayoutManager.EasingType.EaseOut
        ' Button theme color is RGB (0, 120, 212).
        _layoutManager.SetButtonTheme(Color.FromArgb(0, 120, 212))
        _layoutManager.ChartBottomMargin = 100

        ' All four layout events feed back into chart redraws; this control ignores the
        ' panel-state event itself.
        AddHandler _layoutManager.PanelStateChanged, AddressOf LayoutManager_PanelStateChanged
        AddHandler _layoutManager.LayoutChanged, AddressOf LayoutManager_LayoutChanged
        AddHandler _layoutManager.ChartResized, AddressOf LayoutManager_ChartResized
        AddHandler _layoutManager.ChartSizeChanged, AddressOf LayoutManager_ChartSizeChanged
    End Sub

    Private Sub LayoutManager_PanelStateChanged(sender As Object, e As CollapsibleLayoutManager.PanelStateChangedEventArgs)
    End Sub

    Private Sub LayoutManager_ChartResized(sender As Object, e As EventArgs)
        ' Redraws the chart after the layout manager resizes it; any exception from the redraw is
        ' swallowed so it cannot escape the resize event.
        Try
            If ChartManager IsNot Nothing Then
                ChartManager.UpdateChart()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LayoutManager_LayoutChanged(sender As Object, e As EventArgs)
        ' Redraws for any layout change; the ?. makes this do nothing once ChartManager has been
        ' cleared during disposal.
        ChartManager?.UpdateChart()
        Dim chartViewer As WinChartViewer = ChartManager?.ChartViewer
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' Runs before the focused child control sees the key; returning True consumes the key.
        ' None of the shortcuts work until the layout manager exists, and until then keys fall
        ' through to the base class.
        If _layoutManager IsNot Nothing Then
            ' keyData is compared as a whole, so the modifiers must match exactly;
            ' Ctrl+Shift+Left, for example, does not toggle the left panel.
            If keyData = (Keys.Control Or Keys.Left) Then
                _layoutManager.ToggleLeftPanel()
                Return True
            End If

            If keyData = (Keys.Control Or Keys.Right) Then
                _layoutManager.ToggleRightPanel()
                Return True
            End If

            ' Ctrl+M and Ctrl+Shift+M are told apart because the equality test includes the Shift
            ' flag.
            If keyData = (Keys.Control Or Keys.M) Then
                _layoutManager.CollapseAll()
                Return True
            End If

            If keyData = (Keys.Control Or Keys.Shift Or Keys.M) Then
                _layoutManager.ExpandAll()
                Return True
            End If

            ' F11 acts as a toggle: if either panel is expanded it collapses both, and it expands
            ' them only when both are already collapsed.
            If keyData = Keys.F11 Then
                If _layoutManager.IsLeftExpanded OrElse _layoutManager.IsRightExpanded Then
                    _layoutManager.CollapseAll()
                Else
                    _layoutManager.ExpandAll()
                End If
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Main1_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Releases the layout manager, the chart manager, the timer controller and the child
        ' forms, clearing each field so that later ?. calls on them do nothing.
        _layoutManager?.Dispose()
        _layoutManager = Nothing

        If ChartManager IsNot Nothing Then
            ' The handler is detached before Dispose so the chart manager no longer holds a
            ' reference back to this control.
            RemoveHandler ChartManager.MousePositionChanged, AddressOf ChartManager_MousePositionChanged
            ChartManager.Dispose()
            ChartManager = Nothing
        End If

        If _chartTimerController IsNot Nothing Then
            _chartTimerController.Dispose()
            _chartTimerController = Nothing
        End If

        ' The IsDisposed check skips forms the user has already closed; Close runs only on forms
        ' that are still open.
        If _analogForm IsNot Nothing AndAlso Not _analogForm.IsDisposed Then
            _analogForm.Close()
        End If

        If _variablesForm IsNot Nothing AndAlso Not _variablesForm.IsDisposed Then
            _variablesForm.Close()
        End If
    End Sub

    Public Sub MaximizeChart()
        ' Same effect as Ctrl+M: collapses both side panels so the chart gets the full width.
        _layoutManager?.CollapseAll()
    End Sub

    Public Sub RestorePanels()
        _layoutManager?.ExpandAll()
    End Sub
#End Region


    'Public properties to expose state to external code
    ' Returns True only if the left panel is currently expanded and visible
    Public ReadOnly Property IsLeftPanelExpanded As Boolean
        Get
            ' Before the layout manager exists, ?. produces Nothing, and If(..., False) turns that
            ' into False.
            Return If(_layoutManager?.IsLeftExpanded, False)
        End Get
    End Property


    Private Sub HistoricalDataMenuItem_Click(sender As Object, e As EventArgs) Handles HistoricalDataMenuItem.Click
        ' Uses a fixed path under CommonApplicationData\ProcessView, separate from _dbPath, so the
        ' viewer always reads the shared ProcessData.db.
        Try
            ' Get the database path
            Dim dbPath As String = System.IO.Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
            "ProcessView",
            "ProcessData.db")

            ' Check if database exists
            If Not System.IO.File.Exists(dbPath) Then
                ' A missing file stops here with a warning that shows the expected path, and no
                ' viewer is created.
                MessageBox.Show(
                "Database not found. Please start a logging session first." & vbCrLf & vbCrLf &
                "Expected location: " & dbPath,
                "Database Not Found",
                MessageBoxButtons.OK,
                MessageBoxIcon.Warning)
                Return
            End If

            ' Check if there's any historical data
            Dim hasData As Boolean = False

            ' Any failure of the count query, such as a missing TimeSeriesData table or a locked
            ' file, leaves hasData False and is reported as no data rather than as an error.
            Try
                Using conn As New System.Data.SQLite.SQLiteConnection("Data Source=" & dbPath & ";Version=3;")
                    conn.Open()
                    Using cmd As New System.Data.SQLite.SQLiteCommand("SELECT COUNT(*) FROM TimeSeriesData", conn)
                        ' COUNT(*) comes back from ExecuteScalar as a 64-bit integer; any count
                        ' above zero lets the viewer open.
                        hasData = Convert.ToInt64(cmd.ExecuteScalar()) > 0
                    End Using
                End Using
            Catch
            End Try

            If Not hasData Then
                MessageBox.Show(
                "No historical data found in database." & vbCrLf & vbCrLf &
                "Data will be available after logging sessions have run.",
                "No Data",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information)
                Return
            End If

            ' Create and show the viewer form
            Dim viewerForm As New HistoricalViewerForm(dbPath, SetupInfoTemp, DataLogSettingsTemp)
            ' Shown modeless with Show, so the live monitor keeps running while the viewer is
            ' open; it receives the current setup and data-log settings objects.
            viewerForm.Show()

        Catch ex As Exception
            ' Any other failure, including one in the viewer's constructor, is reported with the
            ' exception's message.
            MessageBox.Show(
            "Error opening Historical Viewer:" & vbCrLf & vbCrLf & ex.Message,
            "Error",
            MessageBoxButtons.OK,
            MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True if the right panel is expanded and currently visible
    ''' </summary>
    Public ReadOnly Property IsRightPanelExpanded As Boolean
        Get
            ' Returns False before the layout manager exists.
            Return If(_layoutManager?.IsRightExpanded, False)
        End Get
    End Property

#Region "Setup Chart Context Menu"
    ' Add a context menu for panel control (White chart has no chart to manipulate)
    Private Sub SetupChartContextMenu()
        ' Builds menu items whose click handlers mirror the keyboard shortcuts; each lambda uses
        ' ?., so clicking before the layout is initialized does nothing.
        Dim separator As New ToolStripSeparator

        Dim toggleLeftItem As New ToolStripMenuItem("Toggle Left Panel", Nothing,
            Sub(s, e)
                _layoutManager?.ToggleLeftPanel()
            End Sub)

        Dim toggleRightItem As New ToolStripMenuItem("Toggle Right Panel", Nothing,
            Sub(s, e)
                _layoutManager?.ToggleRightPanel()
            End Sub)

        Dim maximizeItem As New ToolStripMenuItem("Maximize Chart", Nothing,
            Sub(s, e)
                _layoutManager?.CollapseAll()
            End Sub)

        Dim restoreItem As New ToolStripMenuItem("Restore Panels", Nothing,
            Sub(s, e)
                _layoutManager?.ExpandAll()
            End Sub)

        ' Add keyboard shortcuts
        toggleLeftItem.ShortcutKeyDisplayString = "Ctrl+Left"
        ' ShortcutKeyDisplayString only changes the text shown in the menu; the keys themselves
        ' are handled in ProcessCmdKey.
        toggleRightItem.ShortcutKeyDisplayString = "Ctrl+Right"
        maximizeItem.ShortcutKeyDisplayString = "Ctrl+M"
        restoreItem.ShortcutKeyDisplayString = "Ctrl+Shift+M"

        Dim chartMenu As New ContextMenuStrip()
        chartMenu.Items.AddRange(New ToolStripItem() {toggleLeftItem, toggleRightItem, separator, maximizeItem, restoreItem})

        Dim chartViewer As WinChartViewer = ChartManager?.ChartViewer
        If chartViewer IsNot Nothing Then
            chartViewer.ContextMenuStrip = chartMenu
        Else
            CenterPanel.ContextMenuStrip = chartMenu
        End If
    End Sub

#End Region


    Private Sub Chart1_MouseMove_1(sender As Object, e As MouseEventArgs)


    End Sub

    Private Sub LogToSQLite(seriesName As String, value As String)
    End Sub

    ''' <summary>
    ''' Logs data directly to SQLite database
    ''' Safe to call - failures don't affect EDAC
    ''' </summary>
    Private Sub LogToSQLite(seriesName As String, value As String, timestamp As DateTime)
        ' Each call opens its own connection, inserts one row and closes it again, so every logged
        ' value costs a full open and close.
        Try
            ' Skip if session not started or db not initialized
            If _currentSessionId <= 0 OrElse String.IsNullOrEmpty(_dbPath) Then Return
            ' The database is never created here; it must already exist and contain a
            ' TimeSeriesData table, or the insert throws and the Catch drops the row.
            If Not IO.File.Exists(_dbPath) Then Return

            ' Open direct SQLite connection for fast inserts (no service overhead)
            Using conn As New System.Data.SQLite.SQLiteConnection($"Data Source={_dbPath};Version=3;")
                conn.Open()
                ' Insert directly to TimeSeriesData
                Dim insertSql As String = "INSERT INTO TimeSeriesData (SessionId, Timestamp, ParameterName, ParameterValue, ParameterUnit, FrequencyType) " &
                                               "VALUES (@sessionId, @timestamp, @paramName, @paramValue, @paramUnit, @freqType)"

                ' Values are passed as parameters, so series names containing quotes cannot break
                ' the SQL statement.
                Using cmd As New System.Data.SQLite.SQLiteCommand(insertSql, conn)
                    cmd.Parameters.AddWithValue("@sessionId", _currentSessionId)
                    ' The timestamp is stored as text with millisecond precision; in this
                    ' fixed-width format, text order matches time order.
                    cmd.Parameters.AddWithValue("@timestamp", timestamp.ToString("yyyy-MM-dd HH:mm:ss.fff"))
                    cmd.Parameters.AddWithValue("@paramName", seriesName)
                    cmd.Parameters.AddWithValue("@paramValue", value)
                    ' Rows from this path carry an empty unit and the FrequencyType "Chart", which
                    ' tags them as chart data.
                    cmd.Parameters.AddWithValue("@paramUnit", "")
                    cmd.Parameters.AddWithValue("@freqType", "Chart")

                    ' Any failure here, such as a locked database, is swallowed by the Catch, so
                    ' logging never interrupts the caller.
                    cmd.ExecuteNonQuery()
                End Using
            End Using

        Catch ex As Exception
            ' Silent failure - don't log errors for SQLite writes
        End Try
    End Sub

    Private Sub LogToSQLite(seriesName As String, value As String, setpoint As Double, timestamp As DateTime)
    End Sub

    ''' <summary>
    ''' Starts a new logging session with timestamp-based session name
    ''' Closes any existing session first
    ''' </summary>
    ''' <returns>Session ID of the new session</returns>
    Public Function StartNewLoggingSession() As Integer
        ' Returns 0 when there is no service or when anything throws; a zero id also keeps
        ' LogToSQLite from writing.
        Try
            If _loggingService Is Nothing Then
                Return 0
            End If

            ' Stop any current session
            If _loggingService.IsLogging Then
                ' Stops the current session first, so only one session is open at a time.
                _loggingService.StopSession()
            End If

            ' Generate session name using WELVIMEX Name + Profile Name + timestamp
            ' Get device name from setup (WELVIMEX Name)
            Dim deviceName As String = "Equipment"
            ' Falls back to "Equipment" when SetupInfoTemp is Nothing; if WelvimexName is empty, the
            ' session name starts with an underscore.
            Try
                If SetupInfoTemp IsNot Nothing Then
                    deviceName = SetupInfoTemp.WelvimexName
                End If
            Catch
            End Try

            ' Get active profile name from ProfileCmBx - only if status is Running or Paused
            ' This ensures we don't label sessions with a profile that's no longer running
            Dim profileName As String = ""
            Try
                ' The status text must be exactly "Running" or "Paused", so other casing or extra
                ' spaces leave the profile segment out.
                Dim status As String = ProfileStatusValue1.Text
                If status = "Running" OrElse status = "Paused" Then
                    If ProfileCmBx.SelectedItem IsNot Nothing Then
                        profileName = ProfileCmBx.SelectedItem.ToString().Trim()
                    End If
                End If
            Catch
            End Try

            ' Build session name: DeviceName_ProfileName_Timestamp
            ' Example: "TM1_Profile5A_2026-01-15_124716"
            Dim sessionName As String = deviceName
            ' For example, device "TM1" with profile "Soak" gives "TM1_Soak_" plus the timestamp,
            ' and with no active profile it gives "TM1_" plus the timestamp.
            If Not String.IsNullOrEmpty(profileName) Then
                sessionName &= "_" & profileName
            End If
            ' The timestamp has one-second resolution, so two sessions started within the same
            ' second get the same name.
            sessionName &= "_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss")

            ' Start new session
            _currentSessionId = _loggingService.StartSession(sessionName)

            ' The same id is kept in _currentSessionId, which is what enables LogToSQLite.
            Return _currentSessionId

        Catch ex As Exception
            Return 0
        End Try
    End Function

    '<summary>
    '' Initializes series visibility based on checkbox settings
    '</summary>
    Private Sub InitializeSeriesVisibility(settings As ChartAppearanceSettings, setupInfo As SetupInfo)
        ' Respect checkbox settings from form - set visibility state
        Try
            ' Only variables whose VarButton is True get a visibility entry, and entries for the
            ' others stay as they are; the keys "Variable 1" through "Variable 16" must match the
            ' chart's series names exactly.
            If setupInfo.VarButton1 = True Then
                ' Assigning through the indexer adds the key if it is missing or overwrites it if
                ' it is there.
                settings.SeriesVisible("Variable 1") = setupInfo.VarCkBx1
            End If


            If setupInfo.VarButton2 = True Then
                settings.SeriesVisible("Variable 2") = setupInfo.VarCkBx2
            End If

            If setupInfo.VarButton3 = True Then
                settings.SeriesVisible("Variable 3") = setupInfo.VarCkBx3
            End If

            If setupInfo.VarButton4 = True Then
                settings.SeriesVisible("Variable 4") = setupInfo.VarCkBx4
            End If

            If setupInfo.VarButton5 = True Then
                settings.SeriesVisible("Variable 5") = setupInfo.VarCkBx5
            End If

            If setupInfo.VarButton6 = True Then
                settings.SeriesVisible("Variable 6") = setupInfo.VarCkBx6
            End If

            If setupInfo.VarButton7 = True Then
                settings.SeriesVisible("Variable 7") = setupInfo.VarCkBx7
            End If

            If setupInfo.VarButton8 = True Then
                settings.SeriesVisible("Variable 8") = setupInfo.VarCkBx8
            End If

            If setupInfo.VarButton9 = True Then
                settings.SeriesVisible("Variable 9") = setupInfo.VarCkBx9
            End If

            If setupInfo.VarButton10 = True Then
                settings.SeriesVisible("Variable 10") = setupInfo.VarCkBx10
            End If

            If setupInfo.VarButton11 = True Then
                settings.SeriesVisible("Variable 11") = setupInfo.VarCkBx11
            End If

            If setupInfo.VarButton12 = True Then
                settings.SeriesVisible("Variable 12") = setupInfo.VarCkBx12
            End If

            If setupInfo.VarButton13 = True Then
                settings.SeriesVisible("Variable 13") = setupInfo.VarCkBx13
            End If

            If setupInfo.VarButton14 = True Then
                settings.SeriesVisible("Variable 14") = setupInfo.VarCkBx14
            End If

            If setupInfo.VarButton15 = True Then
                settings.SeriesVisible("Variable 15") = setupInfo.VarCkBx15
            End If

            If setupInfo.VarButton16 = True Then
                settings.SeriesVisible("Variable 16") = setupInfo.VarCkBx16
            End If

        Catch ex As Exception

        End Try
    End Sub

    ' ========== Save Series Visibility to SetupInfo ==========
    ' Called when profile is saved to persist chart visibility state
    Private Sub SaveSeriesVisibilityToSetupInfo(settings As ChartAppearanceSettings, ByRef setupInfo As SetupInfo)
        Try
            ' Works the opposite way from InitializeSeriesVisibility: the ContainsKey check leaves
            ' a checkbox value unchanged when the chart has no entry for that variable, and ByRef
            ' lets the writes reach the caller's variable even if SetupInfo is a value type.
            If setupInfo.VarButton1 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 1") Then
                setupInfo.VarCkBx1 = settings.SeriesVisible("Variable 1")
            End If

            If setupInfo.VarButton2 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 2") Then
                setupInfo.VarCkBx2 = settings.SeriesVisible("Variable 2")
            End If

            If setupInfo.VarButton3 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 3") Then
                setupInfo.VarCkBx3 = settings.SeriesVisible("Variable 3")
            End If

            If setupInfo.VarButton4 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 4") Then
                setupInfo.VarCkBx4 = settings.SeriesVisible("Variable 4")
            End If

            If setupInfo.VarButton5 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 5") Then
                setupInfo.VarCkBx5 = settings.SeriesVisible("Variable 5")
            End If

            If setupInfo.VarButton6 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 6") Then
                setupInfo.VarCkBx6 = settings.SeriesVisible("Variable 6")
            End If

            If setupInfo.VarButton7 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 7") Then
                setupInfo.VarCkBx7 = settings.SeriesVisible("Variable 7")
            End If

            If setupInfo.VarButton8 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 8") Then
                setupInfo.VarCkBx8 = settings.SeriesVisible("Variable 8")
            End If

            If setupInfo.VarButton9 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 9") Then
                setupInfo.VarCkBx9 = settings.SeriesVisible("Variable 9")
            End If

            If setupInfo.VarButton10 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 10") Then
                setupInfo.VarCkBx10 = settings.SeriesVisible("Variable 10")
            End If

            If setupInfo.VarButton11 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 11") Then
                setupInfo.VarCkBx11 = settings.SeriesVisible("Variable 11")
            End If

            If setupInfo.VarButton12 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 12") Then
                setupInfo.VarCkBx12 = settings.SeriesVisible("Variable 12")
            End If

            If setupInfo.VarButton13 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 13") Then
                setupInfo.VarCkBx13 = settings.SeriesVisible("Variable 13")
            End If

            If setupInfo.VarButton14 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 14") Then
                setupInfo.VarCkBx14 = settings.SeriesVisible("Variable 14")
            End If

            If setupInfo.VarButton15 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 15") Then
                setupInfo.VarCkBx15 = settings.SeriesVisible("Variable 15")
            End If

            If setupInfo.VarButton16 = True AndAlso settings.SeriesVisible.ContainsKey("Variable 16") Then
                setupInfo.VarCkBx16 = settings.SeriesVisible("Variable 16")
            End If

        Catch ex As Exception
            ' Error saving visibility
        End Try
    End Sub

#Region "Public API for Mirroring State"
    ''' <summary>
    ''' Gets the current profile status text
    ''' Returns values like "Running", "Paused", "Off"
    ''' </summary>
    Public Function GetProfileStatus() As String
        ' Reads a control property directly, so like any WinForms control access it must be called
        ' on the UI thread.
        Return ProfileStatusValue1.Text
    End Function

    ''' <summary>
    ''' Sets the ChartTimer enabled state
    ''' </summary>
    Public Sub SetChartTimerEnabled(enabled As Boolean)
        ' Setting Enabled starts or stops the timer's Tick events.
        ChartTimer.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Gets the current ChartTimer interval in milliseconds
    ''' </summary>
    Public Function GetChartTimerInterval() As Double
        ' Interval is an integer number of milliseconds, widened to Double here.
        Return ChartTimer.Interval
    End Function

    ''' <summary>
    ''' Process logging service tick (call from ChartTimer handler)
    ''' </summary>
    Public Sub ProcessLoggingServiceTick()
        Try
            ' Nothing runs while the initialization flag is False.
            If Not _loggingServiceInitialized Then Return


        Catch ex As Exception
        End Try
    End Sub
#End Region

    Private Sub ProfileChartToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Opened modally with this control as owner; Dispose is called explicitly because forms
        ' shown with ShowDialog are not disposed when they close.
        Dim profileEditor = New ProfileEditorForm(Me, ComPort, SetupInfoTemp, DataLogSettingsTemp)
        profileEditor.ShowDialog(Me)
        profileEditor.Dispose()
    End Sub
End Class
