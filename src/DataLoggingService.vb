Option Explicit On
Imports Profile.Logging.DatabaseManager
Imports Profile.Logging.DataCollector

''' <summary>
''' Coordinates two Windows Forms timers over one DataCollector. The chart timer feeds the live
''' trend and, while a trend recording runs, buffers rows for the database. The data log timer
''' buffers rows only while a session is logging. Both buffers are written through
''' DatabaseManager.LogDataPoints. Per-session parameter snapshots pair a resolved display name and
''' units with the chart and data log flags read from SetupInfo and DataLogSettings. Both timers
''' tick on the UI thread, so the handlers and the indicator updates share that thread with the
''' form.
''' </summary>
Public Class DataLoggingService
    ' Components
    Private _databaseManager As DatabaseManager
    ''' <summary>
    ''' Supplies the current readings as keyed values on every tick. The constructor hands it the
    ''' Variables form, and RefreshDataLogSettings tells it to reload its settings.
    ''' </summary>
    Private _dataCollector As DataCollector
    ''' <summary>
    ''' Read for the two timer intervals in seconds, and for the equipment name and frequencies
    ''' written with each new session.
    ''' </summary>
    Private _config As LoggingConfiguration
    ''' <summary>
    ''' Source of zone, PID, limit, variable, analog and event output names and of the chart pen
    ''' checkboxes. It is replaced by RefreshSetupInfo, and most lookups return a default or False
    ''' when it is Nothing.
    ''' </summary>
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' Source of the data log checkboxes and of DataLogProfCkBx, which limits data log ticks to
    ''' times when a profile is running. It is replaced by RefreshDataLogSettings.
    ''' </summary>
    Private _dataLogSettings As DataLogSettings
    ''' <summary>
    ''' Gives the units stored with each session parameter. It must be handed the current loop
    ''' configuration before a snapshot is captured.
    ''' </summary>
    Private _unitsHelper As ParameterUnitsHelper

    ' Timers
    Private _chartTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Ticks every DataLogFrequencySeconds while a session is logging. Unlike the chart timer,
    ''' StopSession stops it.
    ''' </summary>
    Private _dataLogTimer As System.Windows.Forms.Timer

    ' State
    Private _currentSessionId As Integer = 0
    ''' <summary>
    ''' Used only for the GetSessionInfo text, and cleared to an empty string when the session
    ''' stops.
    ''' </summary>
    Private _currentSessionName As String = ""
    ''' <summary>
    ''' Set when a session starts; GetSessionInfo subtracts it from the current time to show the
    ''' elapsed time.
    ''' </summary>
    Private _sessionStartTime As DateTime
    ''' <summary>
    ''' Gates both the data log tick and the database half of the chart tick. The chart itself is
    ''' fed whether or not this is set.
    ''' </summary>
    Private _isLogging As Boolean = False

    ' Data buffers
    Private _chartBuffer As New List(Of LoggedDataPoint)
    ''' <summary>
    ''' Holds data log rows between flushes. A flush happens once two rows are present or when the
    ''' session stops.
    ''' </summary>
    Private _dataLogBuffer As New List(Of LoggedDataPoint)
    ''' <summary>
    ''' Guards both buffers so that an add, a flush and GetBufferStatus never see a list mid-change.
    ''' The same lock also covers the database write inside each flush.
    ''' </summary>
    Private ReadOnly _bufferLock As New Object

    ''' <summary>
    ''' Receives chart points and reports whether a trend recording is running and under which
    ''' session id. Chart rows are logged under that id rather than _currentSessionId.
    ''' </summary>
    Private _chartManager As RealTimeChartManager

    ' === PERFORMANCE: Cached objects to avoid repeated reflection/allocation ===
    Private _cachedLoopConfig As LoopConfiguration = Nothing
    ''' <summary>
    ''' Internal names whose pen is checked in SetupInfo, compared without regard to case. When the
    ''' set is empty the chart tick lets every collected key through, so an empty set means chart
    ''' all rather than chart none.
    ''' </summary>
    Private _chartEnabledKeys As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ' Cached reference to Main1 for UI updates (set by SetDataLoggingService call)
    Private _controlMain As Main1 = Nothing

    ''' <summary>
    ''' Store the Main1 form reference for data logging indicator updates
    ''' </summary>
    Public Sub SetControlMain(controlMain As Main1)
        ' Kept only for the indicator controls and the profile status label. While it is Nothing
        ' the indicators are left alone, and a profile-gated data log never sees a running
        ' profile.
        _controlMain = controlMain
    End Sub

    ''' <summary>
    ''' Update DataLogPxBx and DataLogOffPxBx visibility to match data logging state
    ''' </summary>
    Private Sub UpdateDataLogIndicators(isOn As Boolean)
        ' The Nothing check and the empty Catch make this a no-op before SetControlMain is called
        ' or whenever the form's controls can't be reached.
        If _controlMain IsNot Nothing Then
            Try
                ' The two picture boxes are always set opposite to each other, so exactly one of
                ' them is visible after every call.
                _controlMain.DataLogPxBx.Visible = isOn
                _controlMain.DataLogOffPxBx.Visible = Not isOn
                ' Also update the DataLogStateLbl text
                _controlMain.DataLogStateLbl.Text = If(isOn, "ON", "OFF")
                ' Set label color to green when ON, black when OFF
                _controlMain.DataLogStateLbl.ForeColor = If(isOn,
                    If(ThemeManager.IsDarkMode, Color.FromArgb(72, 187, 120), Color.Green),
                    If(ThemeManager.IsDarkMode, Color.FromArgb(160, 175, 190), Color.Black))
            Catch
                ' Ignore errors if control is not available
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Only wires components together; nothing runs until StartChartFeeding or StartSession starts
    ''' a timer.
    ''' </summary>
    Public Sub New(databaseManager As DatabaseManager, dataCollector As DataCollector, config As LoggingConfiguration, chartManager As RealTimeChartManager, setupInfo As SetupInfo, dataLogSettings As DataLogSettings, variableform As Variables)
        _databaseManager = databaseManager
        _dataCollector = dataCollector
        _config = config
        _chartManager = chartManager
        _setupInfo = setupInfo
        _dataLogSettings = dataLogSettings
        ' The Variables form is passed through to the collector here and is not kept by this
        ' class.
        _dataCollector.SetVariablesForm(variableform)
        ' The helper gets no loop configuration from this class here; StartSession and
        ' RefreshSetupInfo give it one later.
        _unitsHelper = New ParameterUnitsHelper(_setupInfo)

        ' Build cached enabled key set for fast membership testing
        BuildChartEnabledKeySet()

        ' Setup chart logging timer
        _chartTimer = New System.Windows.Forms.Timer()
        ' Seconds become milliseconds, e.g. a ChartFrequencySeconds of 5 gives 5000. A Windows
        ' Forms Timer rejects intervals below 1, so a frequency of 0 throws here. The interval is
        ' set only once, so later configuration changes do not reach a service that is already
        ' built; the data log timer follows RefreshDataLogSettings.
        _chartTimer.Interval = _config.ChartFrequencySeconds * 1000

        ' Setup data log timer
        _dataLogTimer = New System.Windows.Forms.Timer()
        ' Same conversion for the data log, e.g. 60 seconds gives 60000 milliseconds.
        _dataLogTimer.Interval = _config.DataLogFrequencySeconds * 1000

        ' Wire up events
        AddHandler _chartTimer.Tick, AddressOf OnChartTimerTick
        ' Both handlers are attached before either timer can start, so no tick goes unhandled.
        AddHandler _dataLogTimer.Tick, AddressOf OnDataLogTimerTick
    End Sub


    ''' <summary>
    ''' Starts only the chart timer, giving a live trend with no logging session. The Enabled check
    ''' makes repeated calls harmless.
    ''' </summary>
    Public Sub StartChartFeeding()
        'real time trend is always on

        If _chartTimer IsNot Nothing AndAlso Not _chartTimer.Enabled Then
            ' Once started, the chart timer runs for the life of the service, because StopSession
            ' never stops it.
            _chartTimer.Start()

        End If
    End Sub

    ''' <summary>
    ''' Refresh the DataLogSettings reference after a save from the settings dialog.
    ''' Also refreshes the DataCollector settings so live data collection picks up changes.
    ''' If logging is active, also re-snapshots the parameter configuration.
    ''' </summary>
    Public Sub RefreshDataLogSettings(newSettings As DataLogSettings)
        ' The new object replaces the old reference; nothing is carried over from the earlier
        ' settings.
        _dataLogSettings = newSettings
        ' The saved interval (seconds, minutes or hours) takes effect at once, for the next session
        ' and for the running one.
        Dim interval As Integer
        If Integer.TryParse(newSettings.LogIntervalValue, interval) AndAlso interval > 0 AndAlso newSettings.UnitsCmboBx >= 0 AndAlso newSettings.UnitsCmboBx <= 2 Then
            _config.DataLogFrequencySeconds = interval * {1, 60, 3600}(newSettings.UnitsCmboBx)
            _dataLogTimer.Interval = _config.DataLogFrequencySeconds * 1000
        End If
        ' The collector re-reads its own settings, since it decides what CollectAll returns for
        ' the data log rows.
        _dataCollector.RefreshSettings()
        ' Outside a session only the references change, and the next StartSession snapshot uses
        ' the new settings.
        If _isLogging AndAlso _currentSessionId > 0 Then
            ' Re-snapshot the parameter configuration with the new settings
            CaptureParameterConfiguration(_currentSessionId)
            ' Also refresh the chart enabled key set
            BuildChartEnabledKeySet()
        End If
    End Sub

    ''' <summary>
    ''' Refresh the SetupInfo reference after a save from the Setup dialog.
    ''' Updates the units helper so loop configuration is re-evaluated
    ''' and rebuilds the chart enabled key set.
    ''' </summary>
    Public Sub RefreshSetupInfo(newSetupInfo As SetupInfo)
        ' The units helper, the loop configuration and the chart key set all derive from
        ' SetupInfo, so each is refreshed below in dependency order.
        _setupInfo = newSetupInfo
        _unitsHelper.UpdateSetupInfo(newSetupInfo)
        ' Must come before GetCachedLoopConfig, which would otherwise return the configuration
        ' built from the old SetupInfo.
        InvalidateLoopConfigCache()
        ' Re-evaluate loop configuration on the units helper
        Dim loopConfig = GetCachedLoopConfig()
        ' Unlike RefreshDataLogSettings, this does not re-snapshot the parameter configuration of
        ' a running session.
        _unitsHelper.UpdateLoopConfig(loopConfig)
        ' Rebuild chart enabled keys since pen settings may have changed
        BuildChartEnabledKeySet()
    End Sub

    ''' <summary>
    ''' Returns the new session id, or 0 when the database gives no positive id or anything throws.
    ''' Callers test for 0 to learn that the session did not start.
    ''' </summary>
    Public Function StartSession(sessionName As String) As Integer
        Dim sessionStarted As Boolean = False
        Try
            ' Create session in database
            _currentSessionId = _databaseManager.CreateSession(sessionName, _config.EquipmentName, _config.ChartFrequencySeconds, _config.DataLogFrequencySeconds)

            ' A non-positive id from CreateSession leaves _isLogging off and the timers untouched.
            If _currentSessionId > 0 Then
                _currentSessionName = sessionName
                _sessionStartTime = DateTime.Now
                _isLogging = True
                sessionStarted = True
                ' The indicator is turned on as soon as the session exists, before any data log
                ' tick has run.
                UpdateDataLogIndicators(True)

                ' Update ParameterUnitsHelper with current loop configuration
                Dim loopConfig = GetCachedLoopConfig()
                ' Must run before CaptureParameterConfiguration, because the snapshot reads units
                ' through this helper.
                _unitsHelper.UpdateLoopConfig(loopConfig)

                ' Snapshot parameter configuration for this session
                CaptureParameterConfiguration(_currentSessionId)

                ' Start timers
                _chartTimer.Start()
                ' Starting the chart timer again has no effect if StartChartFeeding already
                ' started it. The first data log tick comes one full interval after this call.
                _dataLogTimer.Start()

                Return _currentSessionId
            Else
                Return 0
            End If

        Catch ex As Exception
            ' Any exception is swallowed and reported only as 0.
            If sessionStarted Then
                Try
                    _databaseManager.EndSession(_currentSessionId)
                Catch
                End Try
                _isLogging = False
                UpdateDataLogIndicators(False)
                _currentSessionId = 0
                _currentSessionName = ""
            End If
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Stores one row per parameter that is enabled for the chart or the data log and, for event
    ''' outputs, marked "Used" in SetupInfo. Display name and units are resolved now, so the session
    ''' keeps the names in force at capture time.
    ''' </summary>
    Private Sub CaptureParameterConfiguration(sessionId As Integer)
        Try
            ' Filter to only parameters that are enabled (either chart or datalog)
            Dim configItems As New List(Of SessionParameterConfigItem)()

            ' Get all parameter definitions
            Dim allParams As List(Of ParameterDefinition) = _databaseManager.GetAllParameterDefinitions()

            ' Runs over every parameter defined in the database, not just those collected, so the
            ' snapshot reflects the settings rather than the live values.
            For Each paramDef In allParams
                ' Check if enabled for chart or datalog
                Dim displayName As String = GetDisplayNameForParameter(paramDef)
                ' Chart flags come from the SetupInfo pens and data log flags from
                ' DataLogSettings, so the two can differ for one parameter.
                Dim enabledChart As Boolean = IsEnabledForChart(paramDef)
                Dim enabledDataLog As Boolean = IsEnabledForDataLog(paramDef)
                ' Display name and units are worked out for every parameter, even those that the
                ' checks below then drop.
                Dim units As String = _unitsHelper.GetUnitsForParameter(paramDef.InternalName)

                If enabledChart OrElse enabledDataLog Then
                    ' Only include if the parameter is actually being collected (not an inactive event output)
                    Dim shouldInclude As Boolean = IsEventOutputUsed(paramDef.InternalName)

                    ' For example, "Event Output 3" with OutButton3 not "Used" is dropped even if
                    ' its data log box is ticked. Names other than event outputs always pass.
                    If shouldInclude Then
                        ' Example: "Zone 1" with pen 1 checked and ZoneInnerCkBx1 false is stored
                        ' with IsEnabledChart True and IsEnabledDataLog False.
                        configItems.Add(New SessionParameterConfigItem() With {
                            .ParameterId = paramDef.ParameterId,
                            .DisplayName = displayName,
                            .Units = units,
                            .IsEnabledChart = enabledChart,
                            .IsEnabledDataLog = enabledDataLog
                        })
                    End If
                End If
            Next

            ' Delete existing config for this session and save fresh snapshot
            _databaseManager.DeleteSessionParameterConfig(sessionId)
            ' Deleting first makes each capture replace the session's earlier rows instead of
            ' adding duplicates when it is called again mid-session.
            _databaseManager.SaveSessionParameterConfig(sessionId, configItems)

        Catch ex As Exception
            ' Silently ignore errors during parameter config capture
        End Try
    End Sub

    ''' <summary>
    ''' Check if an event output parameter is actually being used/collected by the system.
    ''' Returns True if the parameter should be included in the session configuration.
    ''' </summary>
    Private Function IsEventOutputUsed(internalName As String) As Boolean
        ' If no setup info available, include all parameters
        If _setupInfo Is Nothing Then
            ' With no SetupInfo, every event output counts as used.
            Return True
        End If

        ' Check event output buttons - only count if "Used"
        Select Case internalName
            ' The comparison is exact and case-sensitive, so "used" or " Used" does not count.
            Case "Event Output 1" : Return _setupInfo.OutButton1 = "Used"
            Case "Event Output 2" : Return _setupInfo.OutButton2 = "Used"
            Case "Event Output 3" : Return _setupInfo.OutButton3 = "Used"
            Case "Event Output 4" : Return _setupInfo.OutButton4 = "Used"
            Case "Event Output 5" : Return _setupInfo.OutButton5 = "Used"
            Case "Event Output 6" : Return _setupInfo.OutButton6 = "Used"
            Case "Event Output 7" : Return _setupInfo.OutButton7 = "Used"
            Case "Event Output 8" : Return _setupInfo.OutButton8 = "Used"
            Case Else
                ' Non-event output parameters are always used
                Return True
        End Select
    End Function

    ''' <summary>
    ''' Maps an internal name to the name configured in SetupInfo, falling back to a fixed label
    ''' when that field is Nothing or blank. Names with no case here, and any exception, give
    ''' DefaultDisplayName.
    ''' </summary>
    Private Function GetDisplayNameForParameter(paramDef As ParameterDefinition) As String
        ' Get the dynamic display name using cached config
        If _setupInfo Is Nothing Then
            Return paramDef.DefaultDisplayName
        End If

        ' The Try also guards reads of loopConfig members, which throw when no configuration could
        ' be built.
        Try
            ' Use cached loop configuration (avoids per-parameter ConfigureControlLoops calls)
            Dim loopConfig = GetCachedLoopConfig()

            Select Case paramDef.InternalName
                ' Zone names
                Case "Zone 1" : Return SafeGetString(_setupInfo.ZoneName1, "Zone 1")
                ' With Loop1IsCascade set, the Zone 2 reading is named by CASInnerName1 rather
                ' than ZoneName2.
                Case "Zone 2"
                    ' Check if Zone 2 is Cascade Master for Loop 1
                    If loopConfig.Loop1IsCascade Then
                        Return SafeGetString(_setupInfo.CASInnerName1, "Zone 2")
                    Else
                        Return SafeGetString(_setupInfo.ZoneName2, "Zone 2")
                    End If
                ' Example: Loop1IsCascade False and Loop2IsCascade True gives CASInnerName2. With
                ' Loop1IsCascade True the loop 2 flag is never consulted and ZoneName3 is used.
                Case "Zone 3"
                    ' Check if Zone 3 is Cascade Master for Loop 1 or Loop 2
                    If loopConfig.Loop1IsCascade Then
                        Return SafeGetString(_setupInfo.ZoneName3, "Zone 3")
                    ElseIf loopConfig.Loop2IsCascade Then
                        Return SafeGetString(_setupInfo.CASInnerName2, "Zone 3")
                    Else
                        Return SafeGetString(_setupInfo.ZoneName3, "Zone 3")
                    End If
                ' Zone 4 takes CASInnerName2 only when both loops are cascade. With both flags
                ' set, Zone 2 shows CASInnerName1, Zone 3 shows ZoneName3 and Zone 4 shows
                ' CASInnerName2.
                Case "Zone 4"
                    ' Check if Zone 4 is Cascade Master for both Loop 1 and Loop 2 (special case)
                    If loopConfig.Loop1IsCascade AndAlso loopConfig.Loop2IsCascade Then
                        Return SafeGetString(_setupInfo.CASInnerName2, "Zone 4")
                    Else
                        Return SafeGetString(_setupInfo.ZoneName4, "Zone 4")
                    End If
                ' Because of this mapping, Zone 5 and Zone 3 can end up with the same display
                ' name.
                Case "Zone 5" : Return SafeGetString(_setupInfo.ZoneName3, "Zone 5")  ' Zone 5 not in SetupInfo, uses Zone 3
                Case "Zone 6" : Return SafeGetString(_setupInfo.ZoneName4, "Zone 6")  ' Zone 6 not in SetupInfo, uses Zone 4

                ' PID power parameters
                Case "PID 1 Heat PWR" : Return SafeGetString(loopConfig.Loop1PrimaryInput, "PID 1") & " Heat PWR"
                ' Heat and cool power share one prefix, the loop's primary input. A primary input
                ' of "Oven" gives "Oven Heat PWR" and "Oven Cool PWR"; a blank input gives "PID 1
                ' Cool PWR".
                Case "PID 1 Cool PWR" : Return SafeGetString(loopConfig.Loop1PrimaryInput, "PID 1") & " Cool PWR"
                Case "PID 2 Heat PWR" : Return SafeGetString(loopConfig.Loop2PrimaryInput, "PID 2") & " Heat PWR"
                Case "PID 2 Cool PWR" : Return SafeGetString(loopConfig.Loop2PrimaryInput, "PID 2") & " Cool PWR"
                Case "PID 3 Heat PWR" : Return SafeGetString(loopConfig.Loop3PrimaryInput, "PID 3") & " Heat PWR"
                Case "PID 3 Cool PWR" : Return SafeGetString(loopConfig.Loop3PrimaryInput, "PID 3") & " Cool PWR"
                Case "PID 4 Heat PWR" : Return SafeGetString(loopConfig.Loop4PrimaryInput, "PID 4") & " Heat PWR"
                Case "PID 4 Cool PWR" : Return SafeGetString(loopConfig.Loop4PrimaryInput, "PID 4") & " Cool PWR"

                ' PID setpoints (dynamic - use PID names)
                Case "PID 1 Setpoint" : Return SafeGetString(loopConfig.Loop1PrimaryInput, "PID 1") & " Setpoint"
                Case "PID 2 Setpoint" : Return SafeGetString(loopConfig.Loop2PrimaryInput, "PID 2") & " Setpoint"
                Case "PID 3 Setpoint" : Return SafeGetString(loopConfig.Loop3PrimaryInput, "PID 3") & " Setpoint"
                Case "PID 4 Setpoint" : Return SafeGetString(loopConfig.Loop4PrimaryInput, "PID 4") & " Setpoint"

                ' PID current setpoints
                Case "PID 1 Current SP" : Return SafeGetString(loopConfig.Loop1PrimaryInput, "PID 1") & " Current SP"
                Case "PID 2 Current SP" : Return SafeGetString(loopConfig.Loop2PrimaryInput, "PID 2") & " Current SP"
                Case "PID 3 Current SP" : Return SafeGetString(loopConfig.Loop3PrimaryInput, "PID 3") & " Current SP"
                Case "PID 4 Current SP" : Return SafeGetString(loopConfig.Loop4PrimaryInput, "PID 4") & " Current SP"

                ' Current setpoints (based on primary input)
                Case "Current Setpoint" : Return SafeGetString(loopConfig.Loop1PrimaryInput, "Zone 1") & " Current Setpoint"
                ' The fallback prefix here is "Zone 2", not "PID 2", so a blank loop 2 input gives
                ' "Zone 2 Current Setpoint".
                Case "Current Setpoint 2" : Return SafeGetString(loopConfig.Loop2PrimaryInput, "Zone 2") & " Current Setpoint"

                ' Limit names
                Case "Limit 1" : Return SafeGetString(_setupInfo.LimitName1, "Limit 1")
                ' Limit names come straight from SetupInfo, with no loop configuration involved.
                Case "Limit 2" : Return SafeGetString(_setupInfo.LimitName2, "Limit 2")

                ' Band settings (tolerance bands) - dynamic based on zone names
                Case "High Band" : Return SafeGetString(_setupInfo.ZoneName1, "Zone 1") & " High Band"
                ' Both band pairs are named after zone names, never after the cascade names. A
                ' ZoneName1 of "Top" gives "Top High Band" and "Top Low Band".
                Case "Low Band" : Return SafeGetString(_setupInfo.ZoneName1, "Zone 1") & " Low Band"
                Case "High Band 2" : Return SafeGetString(_setupInfo.ZoneName2, "Zone 2") & " High Band"
                Case "Low Band 2" : Return SafeGetString(_setupInfo.ZoneName2, "Zone 2") & " Low Band"

                ' Variable text parameters (user-defined variable names)
                Case "Variable 1" : Return SafeGetString(_setupInfo.VarText1, "Variable 1")
                ' Variables 1 to 16 map one to one onto VarText1 to VarText16.
                Case "Variable 2" : Return SafeGetString(_setupInfo.VarText2, "Variable 2")
                Case "Variable 3" : Return SafeGetString(_setupInfo.VarText3, "Variable 3")
                Case "Variable 4" : Return SafeGetString(_setupInfo.VarText4, "Variable 4")
                Case "Variable 5" : Return SafeGetString(_setupInfo.VarText5, "Variable 5")
                Case "Variable 6" : Return SafeGetString(_setupInfo.VarText6, "Variable 6")
                Case "Variable 7" : Return SafeGetString(_setupInfo.VarText7, "Variable 7")
                Case "Variable 8" : Return SafeGetString(_setupInfo.VarText8, "Variable 8")
                Case "Variable 9" : Return SafeGetString(_setupInfo.VarText9, "Variable 9")
                Case "Variable 10" : Return SafeGetString(_setupInfo.VarText10, "Variable 10")
                Case "Variable 11" : Return SafeGetString(_setupInfo.VarText11, "Variable 11")
                Case "Variable 12" : Return SafeGetString(_setupInfo.VarText12, "Variable 12")
                Case "Variable 13" : Return SafeGetString(_setupInfo.VarText13, "Variable 13")
                Case "Variable 14" : Return SafeGetString(_setupInfo.VarText14, "Variable 14")
                Case "Variable 15" : Return SafeGetString(_setupInfo.VarText15, "Variable 15")
                Case "Variable 16" : Return SafeGetString(_setupInfo.VarText16, "Variable 16")

                ' Analog input names (Slot Tx Bx)
                Case "Analog 11" : Return SafeGetString(_setupInfo.SlotTxBx11, "Analog 11")
                ' The two digits in each analog name select the SlotTxBx field with the same
                ' digits, from 11 through 64; there are no 15 or 25 style entries.
                Case "Analog 12" : Return SafeGetString(_setupInfo.SlotTxBx12, "Analog 12")
                Case "Analog 13" : Return SafeGetString(_setupInfo.SlotTxBx13, "Analog 13")
                Case "Analog 14" : Return SafeGetString(_setupInfo.SlotTxBx14, "Analog 14")
                Case "Analog 21" : Return SafeGetString(_setupInfo.SlotTxBx21, "Analog 21")
                Case "Analog 22" : Return SafeGetString(_setupInfo.SlotTxBx22, "Analog 22")
                Case "Analog 23" : Return SafeGetString(_setupInfo.SlotTxBx23, "Analog 23")
                Case "Analog 24" : Return SafeGetString(_setupInfo.SlotTxBx24, "Analog 24")
                Case "Analog 31" : Return SafeGetString(_setupInfo.SlotTxBx31, "Analog 31")
                Case "Analog 32" : Return SafeGetString(_setupInfo.SlotTxBx32, "Analog 32")
                Case "Analog 33" : Return SafeGetString(_setupInfo.SlotTxBx33, "Analog 33")
                Case "Analog 34" : Return SafeGetString(_setupInfo.SlotTxBx34, "Analog 34")
                Case "Analog 41" : Return SafeGetString(_setupInfo.SlotTxBx41, "Analog 41")
                Case "Analog 42" : Return SafeGetString(_setupInfo.SlotTxBx42, "Analog 42")
                Case "Analog 43" : Return SafeGetString(_setupInfo.SlotTxBx43, "Analog 43")
                Case "Analog 44" : Return SafeGetString(_setupInfo.SlotTxBx44, "Analog 44")
                Case "Analog 51" : Return SafeGetString(_setupInfo.SlotTxBx51, "Analog 51")
                Case "Analog 52" : Return SafeGetString(_setupInfo.SlotTxBx52, "Analog 52")
                Case "Analog 53" : Return SafeGetString(_setupInfo.SlotTxBx53, "Analog 53")
                Case "Analog 54" : Return SafeGetString(_setupInfo.SlotTxBx54, "Analog 54")
                Case "Analog 61" : Return SafeGetString(_setupInfo.SlotTxBx61, "Analog 61")
                Case "Analog 62" : Return SafeGetString(_setupInfo.SlotTxBx62, "Analog 62")
                Case "Analog 63" : Return SafeGetString(_setupInfo.SlotTxBx63, "Analog 63")
                Case "Analog 64" : Return SafeGetString(_setupInfo.SlotTxBx64, "Analog 64")

                ' Event output names
                Case "Event Output 1" : Return SafeGetString(_setupInfo.EventText1, "Event Output 1")
                ' Event output text is used whether or not the output is marked "Used"; that check
                ' is made separately in IsEventOutputUsed.
                Case "Event Output 2" : Return SafeGetString(_setupInfo.EventText2, "Event Output 2")
                Case "Event Output 3" : Return SafeGetString(_setupInfo.EventText3, "Event Output 3")
                Case "Event Output 4" : Return SafeGetString(_setupInfo.EventText4, "Event Output 4")
                Case "Event Output 5" : Return SafeGetString(_setupInfo.EventText5, "Event Output 5")
                Case "Event Output 6" : Return SafeGetString(_setupInfo.EventText6, "Event Output 6")
                Case "Event Output 7" : Return SafeGetString(_setupInfo.EventText7, "Event Output 7")
                Case "Event Output 8" : Return SafeGetString(_setupInfo.EventText8, "Event Output 8")

                ' Default: use stored display name
                Case Else
                    ' Names such as "Active Profile" or "User Name" reach this point and keep
                    ' their stored name.
                    Return paramDef.DefaultDisplayName
            End Select
        Catch ex As Exception
            ' On error, fall back to default
            Return paramDef.DefaultDisplayName
        End Try
    End Function

    ''' <summary>
    ''' Safely get string value from potentially Nothing object
    ''' </summary>
    Private Function SafeGetString(value As Object, defaultValue As String) As String
        ' Any object is accepted and its ToString is used, so a non-string value becomes its text
        ' form.
        If value Is Nothing Then Return defaultValue
        Dim strValue As String = value.ToString().Trim()
        ' Whitespace-only text trims to empty and also gets the default: "  " gives the default,
        ' while " Oven " gives "Oven".
        Return If(String.IsNullOrEmpty(strValue), defaultValue, strValue)
    End Function

    ''' <summary>
    ''' Checks if a parameter is enabled for chart based on _setupInfo pen checkboxes.
    ''' </summary>
    Private Function IsEnabledForChart(paramDef As ParameterDefinition) As Boolean
        ' Without SetupInfo nothing counts as charted. That leaves the key set empty, which the
        ' chart tick treats as letting every key through.
        If _setupInfo Is Nothing Then Return False

        Try
            ' Pen numbers are not sequential by group: the setpoints use pens 17 and 20 to 24, the
            ' limits use 18 and 19, and pens 7 and 8 are not read here.
            Select Case paramDef.InternalName
                ' Zone checkboxes
                Case "Zone 1" : Return IsChecked(_setupInfo.PenCkBx1)
                Case "Zone 2" : Return IsChecked(_setupInfo.PenCkBx2)
                Case "Zone 3" : Return IsChecked(_setupInfo.PenCkBx3)
                Case "Zone 4" : Return IsChecked(_setupInfo.PenCkBx4)
                Case "Zone 5" : Return IsChecked(_setupInfo.PenCkBx5)
                Case "Zone 6" : Return IsChecked(_setupInfo.PenCkBx6)

                ' PID power checkboxes
                Case "PID 1 Heat PWR" : Return IsChecked(_setupInfo.PenCkBx9)
                Case "PID 1 Cool PWR" : Return IsChecked(_setupInfo.PenCkBx10)
                Case "PID 2 Heat PWR" : Return IsChecked(_setupInfo.PenCkBx11)
                Case "PID 2 Cool PWR" : Return IsChecked(_setupInfo.PenCkBx12)
                Case "PID 3 Heat PWR" : Return IsChecked(_setupInfo.PenCkBx13)
                Case "PID 3 Cool PWR" : Return IsChecked(_setupInfo.PenCkBx14)
                Case "PID 4 Heat PWR" : Return IsChecked(_setupInfo.PenCkBx15)
                Case "PID 4 Cool PWR" : Return IsChecked(_setupInfo.PenCkBx16)

                ' PID setpoint checkboxes
                Case "PID 1 Setpoint" : Return IsChecked(_setupInfo.PenCkBx20)
                Case "PID 2 Setpoint" : Return IsChecked(_setupInfo.PenCkBx21)
                Case "PID 3 Setpoint" : Return IsChecked(_setupInfo.PenCkBx22)
                Case "PID 4 Setpoint" : Return IsChecked(_setupInfo.PenCkBx23)

                ' Setpoint checkboxes
                Case "Current Setpoint" : Return IsChecked(_setupInfo.PenCkBx17)
                Case "Current Setpoint 2" : Return IsChecked(_setupInfo.PenCkBx24)

                ' Current SP checkboxes
                Case "PID 1 Current SP" : Return IsChecked(_setupInfo.PIDCurSPCkBx1)
                Case "PID 2 Current SP" : Return IsChecked(_setupInfo.PIDCurSPCkBx2)
                Case "PID 3 Current SP" : Return IsChecked(_setupInfo.PIDCurSPCkBx3)
                Case "PID 4 Current SP" : Return IsChecked(_setupInfo.PIDCurSPCkBx4)

                ' Limit checkboxes
                Case "Limit 1" : Return IsChecked(_setupInfo.PenCkBx18)
                Case "Limit 2" : Return IsChecked(_setupInfo.PenCkBx19)

                ' Band checkboxes
                Case "High Band" : Return IsChecked(_setupInfo.BandHighCkBx)
                Case "Low Band" : Return IsChecked(_setupInfo.BandLowCkBx)
                Case "High Band 2" : Return IsChecked(_setupInfo.BandHighCkBx2)
                Case "Low Band 2" : Return IsChecked(_setupInfo.BandLowCkBx2)

                ' Variable checkboxes
                Case "Variable 1" : Return IsChecked(_setupInfo.VarCkBx1)
                Case "Variable 2" : Return IsChecked(_setupInfo.VarCkBx2)
                Case "Variable 3" : Return IsChecked(_setupInfo.VarCkBx3)
                Case "Variable 4" : Return IsChecked(_setupInfo.VarCkBx4)
                Case "Variable 5" : Return IsChecked(_setupInfo.VarCkBx5)
                Case "Variable 6" : Return IsChecked(_setupInfo.VarCkBx6)
                Case "Variable 7" : Return IsChecked(_setupInfo.VarCkBx7)
                Case "Variable 8" : Return IsChecked(_setupInfo.VarCkBx8)
                Case "Variable 9" : Return IsChecked(_setupInfo.VarCkBx9)
                Case "Variable 10" : Return IsChecked(_setupInfo.VarCkBx10)
                Case "Variable 11" : Return IsChecked(_setupInfo.VarCkBx11)
                Case "Variable 12" : Return IsChecked(_setupInfo.VarCkBx12)
                Case "Variable 13" : Return IsChecked(_setupInfo.VarCkBx13)
                Case "Variable 14" : Return IsChecked(_setupInfo.VarCkBx14)
                Case "Variable 15" : Return IsChecked(_setupInfo.VarCkBx15)
                Case "Variable 16" : Return IsChecked(_setupInfo.VarCkBx16)

                ' Analog checkboxes - require both slot checkbox AND analog pen checkbox
                Case "Analog 11" : Return IsChecked(_setupInfo.SlotCkBx11) AndAlso IsChecked(_setupInfo.AinPenCkBx11)
                ' An analog channel is charted only when both its slot box and its pen box are
                ' checked; either one alone gives False.
                Case "Analog 12" : Return IsChecked(_setupInfo.SlotCkBx12) AndAlso IsChecked(_setupInfo.AinPenCkBx12)
                Case "Analog 13" : Return IsChecked(_setupInfo.SlotCkBx13) AndAlso IsChecked(_setupInfo.AinPenCkBx13)
                Case "Analog 14" : Return IsChecked(_setupInfo.SlotCkBx14) AndAlso IsChecked(_setupInfo.AinPenCkBx14)
                Case "Analog 21" : Return IsChecked(_setupInfo.SlotCkBx21) AndAlso IsChecked(_setupInfo.AinPenCkBx21)
                Case "Analog 22" : Return IsChecked(_setupInfo.SlotCkBx22) AndAlso IsChecked(_setupInfo.AinPenCkBx22)
                Case "Analog 23" : Return IsChecked(_setupInfo.SlotCkBx23) AndAlso IsChecked(_setupInfo.AinPenCkBx23)
                Case "Analog 24" : Return IsChecked(_setupInfo.SlotCkBx24) AndAlso IsChecked(_setupInfo.AinPenCkBx24)
                Case "Analog 31" : Return IsChecked(_setupInfo.SlotCkBx31) AndAlso IsChecked(_setupInfo.AinPenCkBx31)
                Case "Analog 32" : Return IsChecked(_setupInfo.SlotCkBx32) AndAlso IsChecked(_setupInfo.AinPenCkBx32)
                Case "Analog 33" : Return IsChecked(_setupInfo.SlotCkBx33) AndAlso IsChecked(_setupInfo.AinPenCkBx33)
                Case "Analog 34" : Return IsChecked(_setupInfo.SlotCkBx34) AndAlso IsChecked(_setupInfo.AinPenCkBx34)
                Case "Analog 41" : Return IsChecked(_setupInfo.SlotCkBx41) AndAlso IsChecked(_setupInfo.AinPenCkBx41)
                Case "Analog 42" : Return IsChecked(_setupInfo.SlotCkBx42) AndAlso IsChecked(_setupInfo.AinPenCkBx42)
                Case "Analog 43" : Return IsChecked(_setupInfo.SlotCkBx43) AndAlso IsChecked(_setupInfo.AinPenCkBx43)
                Case "Analog 44" : Return IsChecked(_setupInfo.SlotCkBx44) AndAlso IsChecked(_setupInfo.AinPenCkBx44)
                Case "Analog 51" : Return IsChecked(_setupInfo.SlotCkBx51) AndAlso IsChecked(_setupInfo.AinPenCkBx51)
                Case "Analog 52" : Return IsChecked(_setupInfo.SlotCkBx52) AndAlso IsChecked(_setupInfo.AinPenCkBx52)
                Case "Analog 53" : Return IsChecked(_setupInfo.SlotCkBx53) AndAlso IsChecked(_setupInfo.AinPenCkBx53)
                Case "Analog 54" : Return IsChecked(_setupInfo.SlotCkBx54) AndAlso IsChecked(_setupInfo.AinPenCkBx54)
                Case "Analog 61" : Return IsChecked(_setupInfo.SlotCkBx61) AndAlso IsChecked(_setupInfo.AinPenCkBx61)
                Case "Analog 62" : Return IsChecked(_setupInfo.SlotCkBx62) AndAlso IsChecked(_setupInfo.AinPenCkBx62)
                Case "Analog 63" : Return IsChecked(_setupInfo.SlotCkBx63) AndAlso IsChecked(_setupInfo.AinPenCkBx63)
                Case "Analog 64" : Return IsChecked(_setupInfo.SlotCkBx64) AndAlso IsChecked(_setupInfo.AinPenCkBx64)

                Case Else
                    ' Event outputs, the profile fields and the user name all fall through to
                    ' here, so none of them is charted by this check.
                    Return False
            End Select
        Catch ex As Exception
            ' An exception while reading SetupInfo is treated as not charted.
            Return False
        End Try
    End Function

    ' === PERFORMANCE: Build the chart enabled key set ONCE instead of checking every parameter every tick ===
    Private Sub BuildChartEnabledKeySet()
        ' Cleared before the Try, so a failed load leaves an empty set, which the chart tick
        ' treats as allow-all.
        _chartEnabledKeys.Clear()
        Try
            ' Reads every parameter definition from the database. This happens in the constructor
            ' and on the two refresh paths, never per tick.
            Dim allParams As List(Of ParameterDefinition) = _databaseManager.GetAllParameterDefinitions()
            For Each paramDef In allParams
                ' Skip event outputs
                If paramDef.InternalName.StartsWith("Event Output") Then Continue For
                If IsEnabledForChart(paramDef) Then
                    ' Keys are internal names, so they must match the keys CollectAll produces for
                    ' the chart tick's Contains test to succeed.
                    _chartEnabledKeys.Add(paramDef.InternalName)
                End If
            Next
        Catch ex As Exception
            ' Silent
        End Try
    End Sub

    ''' <summary>
    ''' Checks if a parameter is enabled for data logging based on _dataLogSettings checkboxes.
    ''' </summary>
    Private Function IsEnabledForDataLog(paramDef As ParameterDefinition) As Boolean
        ' Without DataLogSettings no parameter is flagged for the data log, so a snapshot keeps
        ' only the chart-enabled ones.
        If _dataLogSettings Is Nothing Then Return False

        Try
            ' Stays False for any name with no case below.
            Dim result As Boolean = False

            Select Case paramDef.InternalName

                ' Zones 1 and 2 read ZoneInnerCkBx1 and ZoneOuterCkBx1, and zones 3 and 4 read the
                ' index 2 pair. Zones 5 and 6 read ZoneInnerCkBx3 and ZoneInnerCkBx4.
                Case "Zone 1"
                    result = _dataLogSettings.ZoneInnerCkBx1
                Case "Zone 2"
                    result = _dataLogSettings.ZoneOuterCkBx1
                Case "Zone 3"
                    result = _dataLogSettings.ZoneInnerCkBx2
                Case "Zone 4"
                    result = _dataLogSettings.ZoneOuterCkBx2
                Case "Zone 5"
                    result = _dataLogSettings.ZoneInnerCkBx3
                Case "Zone 6"
                    result = _dataLogSettings.ZoneInnerCkBx4


                Case "PID 1 Heat PWR"
                    result = _dataLogSettings.ZoneHeatCkBx1
                Case "PID 1 Cool PWR"
                    result = _dataLogSettings.ZoneCoolCkBx1
                Case "PID 2 Heat PWR"
                    result = _dataLogSettings.ZoneHeatCkBx2
                Case "PID 2 Cool PWR"
                    result = _dataLogSettings.ZoneCoolCkBx2
                Case "PID 3 Heat PWR"
                    result = _dataLogSettings.ZoneHeatCkBx3
                Case "PID 3 Cool PWR"
                    result = _dataLogSettings.ZoneCoolCkBx3
                Case "PID 4 Heat PWR"
                    result = _dataLogSettings.ZoneHeatCkBx4
                Case "PID 4 Cool PWR"
                    result = _dataLogSettings.ZoneCoolCkBx4

                Case "PID 1 Setpoint"
                    result = _dataLogSettings.ZoneSPCkBx1
                Case "PID 2 Setpoint"
                    result = _dataLogSettings.ZoneSPCkBx2
                Case "PID 3 Setpoint"
                    result = _dataLogSettings.ZoneSPCkBx3
                Case "PID 4 Setpoint"
                    result = _dataLogSettings.ZoneSPCkBx4

                Case "Current Setpoint"
                    result = _dataLogSettings.CurrentSPCkBx
                Case "Current Setpoint 2"
                    result = _dataLogSettings.CurrentSPCkBx2

                ' Current PID Setpoint (per-loop enable flags in DataLogSettings)
                Case "PID 1 Current SP"
                    result = _dataLogSettings.CurSPCkBx1
                Case "PID 2 Current SP"
                    result = _dataLogSettings.CurSPCkBx2
                Case "PID 3 Current SP"
                    result = _dataLogSettings.CurSPCkBx3
                Case "PID 4 Current SP"
                    result = _dataLogSettings.CurSPCkBx4

                Case "Limit 1"
                    result = _dataLogSettings.LimitPVCkBx1
                Case "Limit 2"
                    result = _dataLogSettings.LimitPVCkBx2


                ' The band boxes go through ParseBool. Only "TRUE", "YES" or "1",
                ' in any case, counts, and other text gives False without an exception.
                Case "High Band"
                    result = ParseBool(_dataLogSettings.HighTolCkBx1)
                Case "Low Band"
                    result = ParseBool(_dataLogSettings.LowTolCkBx1)
                Case "High Band 2"
                    result = ParseBool(_dataLogSettings.HighTolCkBx2)
                Case "Low Band 2"
                    result = ParseBool(_dataLogSettings.LowTolCkBx2)


                Case "Variable 1"
                    result = _dataLogSettings.VarCkBx1
                Case "Variable 2"
                    result = _dataLogSettings.VarCkBx2
                Case "Variable 3"
                    result = _dataLogSettings.VarCkBx3
                Case "Variable 4"
                    result = _dataLogSettings.VarCkBx4
                Case "Variable 5"
                    result = _dataLogSettings.VarCkBx5
                Case "Variable 6"
                    result = _dataLogSettings.VarCkBx6
                Case "Variable 7"
                    result = _dataLogSettings.VarCkBx7
                Case "Variable 8"
                    result = _dataLogSettings.VarCkBx8
                Case "Variable 9"
                    result = _dataLogSettings.VarCkBx9
                Case "Variable 10"
                    result = _dataLogSettings.VarCkBx10
                Case "Variable 11"
                    result = _dataLogSettings.VarCkBx11
                Case "Variable 12"
                    result = _dataLogSettings.VarCkBx12
                Case "Variable 13"
                    result = _dataLogSettings.VarCkBx13
                Case "Variable 14"
                    result = _dataLogSettings.VarCkBx14
                Case "Variable 15"
                    result = _dataLogSettings.VarCkBx15
                Case "Variable 16"
                    result = _dataLogSettings.VarCkBx16


                ' Event outputs are flagged here but never for the chart, so their snapshot rows
                ' carry the data log flag alone.
                Case "Event Output 1"
                    result = _dataLogSettings.EventOutCkBx1
                Case "Event Output 2"
                    result = _dataLogSettings.EventOutCkBx2
                Case "Event Output 3"
                    result = _dataLogSettings.EventOutCkBx3
                Case "Event Output 4"
                    result = _dataLogSettings.EventOutCkBx4
                Case "Event Output 5"
                    result = _dataLogSettings.EventOutCkBx5
                Case "Event Output 6"
                    result = _dataLogSettings.EventOutCkBx6
                Case "Event Output 7"
                    result = _dataLogSettings.EventOutCkBx7
                Case "Event Output 8"
                    result = _dataLogSettings.EventOutCkBx8

                ' The profile and user fields have data log boxes, but the chart tick excludes
                ' them through ChartExcludedParameters.
                Case "Active Profile"
                    result = _dataLogSettings.ActiveProfileCkBx
                Case "Profile Status"
                    result = _dataLogSettings.ProfileStatusCkBx
                Case "Current Step"
                    result = _dataLogSettings.StepNumCkBx
                Case "User Name"
                    result = _dataLogSettings.UserNameCkBx

                ' Unlike the chart check, the data log check for an analog channel reads a single
                ' box and ignores the slot box.
                Case "Analog 11"
                    result = _dataLogSettings.AInCkBx11
                Case "Analog 12"
                    result = _dataLogSettings.AInCkBx12
                Case "Analog 13"
                    result = _dataLogSettings.AInCkBx13
                Case "Analog 14"
                    result = _dataLogSettings.AInCkBx14
                Case "Analog 21"
                    result = _dataLogSettings.AInCkBx21
                Case "Analog 22"
                    result = _dataLogSettings.AInCkBx22
                Case "Analog 23"
                    result = _dataLogSettings.AInCkBx23
                Case "Analog 24"
                    result = _dataLogSettings.AInCkBx24
                Case "Analog 31"
                    result = _dataLogSettings.AInCkBx31
                Case "Analog 32"
                    result = _dataLogSettings.AInCkBx32
                Case "Analog 33"
                    result = _dataLogSettings.AInCkBx33
                Case "Analog 34"
                    result = _dataLogSettings.AInCkBx34
                Case "Analog 41"
                    result = _dataLogSettings.AInCkBx41
                Case "Analog 42"
                    result = _dataLogSettings.AInCkBx42
                Case "Analog 43"
                    result = _dataLogSettings.AInCkBx43
                Case "Analog 44"
                    result = _dataLogSettings.AInCkBx44
                Case "Analog 51"
                    result = _dataLogSettings.AInCkBx51
                Case "Analog 52"
                    result = _dataLogSettings.AInCkBx52
                Case "Analog 53"
                    result = _dataLogSettings.AInCkBx53
                Case "Analog 54"
                    result = _dataLogSettings.AInCkBx54
                Case "Analog 61"
                    result = _dataLogSettings.AInCkBx61
                Case "Analog 62"
                    result = _dataLogSettings.AInCkBx62
                Case "Analog 63"
                    result = _dataLogSettings.AInCkBx63
                Case "Analog 64"
                    result = _dataLogSettings.AInCkBx64

                Case Else
                    result = False
            End Select

            Return result
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Booleans pass through unchanged. Strings count as true when they read "TRUE", "YES" or "1"
    ''' in any case after trimming. Every other type, such as an Integer 1, gives False.
    ''' </summary>
    Private Function IsChecked(value As Object) As Boolean
        ' Handle values that could be bool or string
        If value Is Nothing Then Return False
        If TypeOf value Is Boolean Then Return CBool(value)
        If TypeOf value Is String Then
            Dim strVal As String = value.ToString().Trim().ToUpper()
            Return strVal = "TRUE" OrElse strVal = "YES" OrElse strVal = "1"
        End If
        Return False
    End Function

    ''' <summary>
    ''' Differs from IsChecked by converting any type through ToString, so an Integer 1 gives True
    ''' here.
    ''' </summary>
    Private Function ParseBool(value As Object) As Boolean
        If value Is Nothing Then Return False
        Dim strValue As String = value.ToString().Trim().ToUpper()
        Return strValue = "TRUE" OrElse strValue = "YES" OrElse strValue = "1"
    End Function

    ''' <summary>
    ''' Ends the logging session but leaves the chart timer running, so the live trend continues
    ''' after logging stops.
    ''' </summary>
    Public Sub StopSession()
        ' The outer Try swallows database errors from ending the session.
        Try
            ' Stop timers
            _dataLogTimer.Stop()

            ' Flush any remaining buffered data
            Try
                FlushChartBuffer()
            Catch
            End Try
            ' Both buffers are flushed before statistics are calculated, so the last rows are in
            ' the database when CalculateAndSaveStatistics runs.
            Try
                FlushDataLogBuffer()
            Catch
            End Try

            If _currentSessionId > 0 Then
                ' Calculate and save statistics
                Try
                    ' Has its own Try, so a statistics failure does not stop the session from
                    ' being ended in the database.
                    Dim statsManager As New SessionStatisticsManager(_databaseManager.DatabasePath)
                    statsManager.CalculateAndSaveStatistics(_currentSessionId)
                Catch
                End Try

                ' End session in database
                _databaseManager.EndSession(_currentSessionId)

            End If

            ' Reset state
            _isLogging = False
            ' The indicator is switched off whether or not a session id existed.
            UpdateDataLogIndicators(False)
            ' Zero marks no session for UpdateSessionParameterConfig, UpdateSingleParameterConfig
            ' and RefreshDataLogSettings.
            _currentSessionId = 0
            _currentSessionName = ""

        Catch ex As Exception
        End Try
    End Sub

    ' Parameters excluded from chart collection
    Private Shared ReadOnly ChartExcludedParameters As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) From {
        "Current Step",
        "Current Step Type",
        "Profile Status",
        "Active Profile",
        "User Name"
    }

    ''' <summary>
    ''' Null or empty keys are never excluded here. Because the set ignores case, "user name" is
    ''' excluded just like "User Name".
    ''' </summary>
    Private Shared Function ShouldExcludeFromChart(parameterKey As String) As Boolean
        If String.IsNullOrEmpty(parameterKey) Then Return False
        Return ChartExcludedParameters.Contains(parameterKey)
    End Function

    ''' <summary>
    ''' One CollectAll result and one timestamp serve both the chart and the database row, so the
    ''' stored row matches what the chart plotted on that tick.
    ''' </summary>
    Private Sub OnChartTimerTick(sender As Object, e As EventArgs)
        Try
            ' === PERFORMANCE: Single CollectAll() call per tick, reused for chart and logging ===
            Dim parameters = _dataCollector.CollectAll()
            ' Taken once per tick before the loop, so every point plotted on this tick shares the
            ' same time.
            Dim currentTimestamp = DateTime.Now

            ' Add data points to chart - only for parameters selected for chart
            If _chartManager IsNot Nothing AndAlso parameters.Count > 0 Then
                ' Validate each parameter before adding
                For Each param In parameters
                    ' Each parameter has its own Try, so one bad value skips only that parameter
                    ' and not the rest of the tick.
                    Try

                        ' Skip empty values and error indicators
                        If String.IsNullOrEmpty(param.Value) OrElse param.Value = "N/A" Then Continue For

                        ' Skip "Current Step", "Profile Status", etc.
                        If ShouldExcludeFromChart(param.Key) Then Continue For

                        ' Check if this parameter is enabled for chart logging
                        ' === PERFORMANCE: Use pre-built HashSet instead of calling IsEnabledForChart ===
                        If _chartEnabledKeys.Count > 0 AndAlso Not _chartEnabledKeys.Contains(param.Key) Then
                            ' Example: with the key set {"Zone 1"}, a "Zone 2" reading is skipped;
                            ' with an empty set, both readings pass.
                            Continue For
                        End If

                        ' Parse numeric values - convert event outputs to 100/0
                        Dim numericValue As Double

                        ' Special handling for event outputs: convert "ON"/"OFF" to 100/0
                        If param.Key.StartsWith("EventOutput_") Then
                            ' Keys that begin with "EventOutput_" take this branch before any
                            ' number parsing. "1" or "on" in any case plots as 100.
                            If param.Value = "1" OrElse param.Value.ToUpper() = "ON" Then
                                numericValue = 100
                            Else
                                ' Anything else, such as "OFF" or "0", plots as 0.
                                numericValue = 0
                            End If
                        ElseIf Not Double.TryParse(param.Value, numericValue) Then
                            ' The current culture is used for parsing, so "12.5" gives 12.5 where
                            ' the period is the decimal separator. Text that does not parse, such
                            ' as "Idle", is skipped.
                            Continue For
                        End If

                        ' Pass the chart timestamp to ensure consistency
                        ' Each parameter gets this same timestamp, preventing time axis drift
                        _chartManager.AddDataPoint(param.Key, numericValue, currentTimestamp)

                    Catch ex As Exception
                        ' Skip this parameter if it causes an error
                        Continue For
                    End Try
                Next

                ' Increment data point index for chart update frequency control
                _chartManager.IncrementDataPointIndex()

                ' Trigger chart update check (rebuild logic handles update frequency)
                _chartManager.UpdateChart()
            End If

            ' Buffer data for database logging with the SAME timestamp used for chart
            ' Only log if session is active and trend is being recorded
            If Not _isLogging Then Exit Sub

            ' Chart rows are stored only while the chart manager's trend recording runs, even when
            ' a session is logging.
            If _chartManager IsNot Nothing AndAlso _chartManager.IsTrendRecording Then
                ' Chart rows go under the trend session's id, which can differ from
                ' _currentSessionId.
                Dim trendSessionId = _chartManager.CurrentTrendSessionId

                ' Create LoggedDataPoint with the chart's timestamp for consistency
                Dim dataPoint As New LoggedDataPoint()
                dataPoint.SessionId = trendSessionId
                dataPoint.Timestamp = currentTimestamp  ' Use same timestamp as chart data!
                dataPoint.FrequencyType = "Chart"
                ' The whole CollectAll result is stored, including parameters the chart skipped as
                ' excluded, disabled or non-numeric.
                dataPoint.Parameters = parameters

                SyncLock _bufferLock
                    _chartBuffer.Add(dataPoint)

                End SyncLock

                ' Flush if buffer is full
                If _chartBuffer.Count >= 3 Then
                    ' At three rows a flush writes them together, so a 5 second chart interval
                    ' writes about every 15 seconds.
                    FlushChartBuffer()
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fires every DataLogFrequencySeconds. Each tick that passes the gates adds one row under
    ''' _currentSessionId.
    ''' </summary>
    Private Sub OnDataLogTimerTick(sender As Object, e As EventArgs)
        If Not _isLogging Then Exit Sub

        Try

            ' If logging is enabled (restricted by running profile status)
            If _dataLogSettings IsNot Nothing AndAlso _dataLogSettings.DataLogProfCkBx Then
                ' Only log if a profile is currently running
                Dim isRunning As Boolean = False
                ' Without the form reference isRunning stays False, so a profile-gated data log
                ' stores nothing.
                If _controlMain IsNot Nothing Then
                    ' The match is exact text against the label, so any other status, such as
                    ' "Paused", counts as not running.
                    isRunning = (_controlMain.ProfileStatusValue1.Text = "Running")
                End If
                If Not isRunning Then
                    ' No profile running, turn off the datalog indicator
                    UpdateDataLogIndicators(False)
                    ' The timer keeps ticking, and logging resumes on the first tick after the
                    ' label reads "Running" again.
                    Exit Sub
                End If

            End If


            ' Collect all parameters - DataCollector will filter based on settings
            Dim parameters = _dataCollector.CollectAll()

            ' Create LoggedDataPoint

            Dim dataPoint As New LoggedDataPoint()
            dataPoint.SessionId = _currentSessionId
            dataPoint.Timestamp = DateTime.Now
            dataPoint.FrequencyType = "DataLog"
            ' The collection is stored as returned; unlike the chart tick, nothing is parsed or
            ' skipped here.
            dataPoint.Parameters = parameters

            ' DataCollector already filters based on _dataLogSettings, so no need to filter again
            ' Turn on the datalog indicator since a data point is being collected
            UpdateDataLogIndicators(True)

            SyncLock _bufferLock
                _dataLogBuffer.Add(dataPoint)

            End SyncLock

            ' Flush if buffer is full (2 samples max)
            If _dataLogBuffer.Count >= 2 Then
                ' Two rows trigger a write, so a 60 second interval writes every 2 minutes.
                ' StopSession flushes any single leftover row.
                FlushDataLogBuffer()
            End If


        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Holding the lock across LogDataPoints means no row can be added between the write and the
    ''' Clear.
    ''' </summary>
    Private Sub FlushChartBuffer()
        SyncLock _bufferLock
            If _chartBuffer.Count > 0 Then
                ' If LogDataPoints throws, Clear is skipped and the rows stay buffered for the
                ' next flush.
                _databaseManager.LogDataPoints(_chartBuffer)
                _chartBuffer.Clear()

            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Follows the same pattern for data log rows. Both flushes share one lock, so they never run
    ''' at the same time.
    ''' </summary>
    Private Sub FlushDataLogBuffer()
        SyncLock _bufferLock
            If _dataLogBuffer.Count > 0 Then
                _databaseManager.LogDataPoints(_dataLogBuffer)
                _dataLogBuffer.Clear()

            End If
        End SyncLock
    End Sub

    Public ReadOnly Property IsLogging As Boolean
        Get
            ' Set only by StartSession after a positive id and cleared by StopSession.
            Return _isLogging
        End Get
    End Property

    Public ReadOnly Property CurrentSessionId As Integer
        Get
            ' Zero whenever no session is active.
            Return _currentSessionId
        End Get
    End Property

    Public Function GetSessionInfo() As String
        If Not _isLogging Then Return "No active session"

        ' Time elapsed since StartSession. A session started 1 hour, 5 minutes and 3 seconds ago
        ' shows "1h 5m 3s".
        Dim duration = DateTime.Now.Subtract(_sessionStartTime)
        Return $"Session: {_currentSessionName} (ID: {_currentSessionId}), Duration: {CInt(Math.Floor(duration.TotalHours))}h {duration.Minutes}m {duration.Seconds}s"
    End Function

    Public Function GetBufferStatus() As String
        ' Counts are read under the lock so they describe both buffers at one moment. With normal
        ' flushing they stay below 3 and 2.
        SyncLock _bufferLock
            Return $"Chart: {_chartBuffer.Count}, DataLog: {_dataLogBuffer.Count}"
        End SyncLock
    End Function

    ''' <summary>
    ''' Returns the cached LoopConfiguration, creating it (and caching it) only once per settings refresh.
    ''' Use InvalidateLoopConfigCache() to force re-creation when settings change.
    ''' </summary>
    Private Function GetCachedLoopConfig() As LoopConfiguration
        ' Built on first use and reused until InvalidateLoopConfigCache. With no SetupInfo and
        ' nothing cached, it returns Nothing.
        If _cachedLoopConfig Is Nothing AndAlso _setupInfo IsNot Nothing Then
            _cachedLoopConfig = LoopConfiguration.ConfigureControlLoops(_setupInfo)
        End If
        Return _cachedLoopConfig
    End Function

    ''' <summary>
    ''' Invalidates the cached LoopConfiguration. Must be called when SetupInfo changes.
    ''' </summary>
    Public Sub InvalidateLoopConfigCache()
        ' Only clears the cache; the next GetCachedLoopConfig rebuilds it from whatever SetupInfo
        ' is current.
        _cachedLoopConfig = Nothing
    End Sub

    ''' <summary>
    ''' Raised when the session parameter config is updated mid-session
    ''' (e.g. from the Settings dialog changing chart/data log parameter assignments).
    ''' </summary>
    Public Event SessionParameterConfigChanged As EventHandler(Of SessionParameterConfigChangedEventArgs)

    ''' <summary>
    ''' Re-captures the parameter configuration for the current session and raises
    ''' SessionParameterConfigChanged.
    ''' </summary>
    Public Sub UpdateSessionParameterConfig()
        ' Outside a logging session nothing is captured and the event is not raised.
        If _isLogging AndAlso _currentSessionId > 0 Then
            CaptureParameterConfiguration(_currentSessionId)
            ' Raised after the new snapshot is saved, so handlers that read the database see the
            ' updated rows.
            RaiseEvent SessionParameterConfigChanged(Me, New SessionParameterConfigChangedEventArgs(_currentSessionId))
        End If
    End Sub

    ''' <summary>
    ''' Update a single parameter's visibility in the current session's saved config.
    ''' </summary>
    Public Sub UpdateSingleParameterConfig(internalName As String, isEnabledChart As Boolean, isEnabledDataLog As Boolean)
        If _isLogging AndAlso _currentSessionId > 0 Then
            ' Names the database does not know return no id and are ignored.
            Dim paramId = _databaseManager.GetParameterId(internalName)
            If paramId.HasValue Then
                ' Builds a stub definition whose default name is the internal name. A name with no
                ' case in GetDisplayNameForParameter is therefore stored under its internal name.
                Dim displayName = GetDisplayNameForParameter(New ParameterDefinition() With {
                    .ParameterId = paramId.Value,
                    .InternalName = internalName,
                    .DefaultDisplayName = internalName
                })
                Dim units = _unitsHelper.GetUnitsForParameter(internalName)
                ' Changes one row in place. Unlike CaptureParameterConfiguration, it does not
                ' check IsEventOutputUsed, so the caller's flags are stored as given.
                _databaseManager.UpsertSessionParameterConfig(_currentSessionId, paramId.Value, displayName, units, isEnabledChart, isEnabledDataLog)
            End If
        End If
    End Sub

End Class
