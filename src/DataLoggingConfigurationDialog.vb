''' <summary>
''' Redesigned dialog with professional layout using consistent UI controls
''' </summary>
Partial Public Class DataLoggingConfigurationDialog
    Inherits Form

    ''' <summary>
    ''' The settings object that LoadSettings reads and SaveSettings writes. Every preview callback
    ''' and GetSettings hand out this same reference, and Reset Defaults replaces it with a fresh
    ''' clone.
    ''' </summary>
    Private _settings As DataLogSettings
    ''' <summary>
    ''' Controller setup that decides which loops, limits, alarms, analog inputs, event outputs and
    ''' variables appear in the grid. It may be Nothing, and then most categories are left out.
    ''' </summary>
    Private _setupInfo As SetupInfo
    ''' <summary>
    ''' Supplies series display names and the loop configuration. It stays Nothing when setupInfo is
    ''' Nothing or its constructor throws, and every caller then falls back to internal names and
    ''' the SetupInfo flags.
    ''' </summary>
    Private _seriesNameMapper As SeriesNameMapper
    ''' <summary>
    ''' Snapshot cloned before any control is touched, so Reset Defaults returns to the values the
    ''' dialog opened with rather than to anything edited since.
    ''' </summary>
    Private _originalSettings As DataLogSettings
    ''' <summary>
    ''' Optional. When set, it receives _settings after every UI change so the parent can show a
    ''' live preview, and again on Apply.
    ''' </summary>
    Private _previewCallback As Action(Of DataLogSettings)
    ''' <summary>
    ''' Optional. It is called with the Enable Data Logging check state on OK and Apply only.
    ''' </summary>
    Private _loggingStateCallback As Action(Of Boolean)

    ' Parameter tracking
    Private _parameterList As New List(Of ParameterItem)
    ''' <summary>
    ''' Distinct category names in first-seen order; InitializeParameterList sorts them before
    ''' filling the category drop-down.
    ''' </summary>
    Private _categories As New List(Of String)
    ''' <summary>
    ''' Starts True so the Handles-wired events raised while InitializeComponent and LoadSettings
    ''' fill the controls return early instead of saving or previewing. The full constructor clears
    ''' it at its end; the parameterless one never does, so its guarded handlers stay silent.
    ''' </summary>
    Private _isInitializing As Boolean = True

    ''' <summary>
    ''' Builds only the controls: no settings, setup info or parameter list are loaded, and the grid
    ''' handlers are not attached.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters here: the snapshot and mapper come first, then the controls, grid handlers,
    ''' parameter list and LoadSettings, and only after all of them is _isInitializing cleared.
    ''' </summary>
    Public Sub New(settings As DataLogSettings, setupInfo As SetupInfo,
                   Optional previewCallback As Action(Of DataLogSettings) = Nothing,
                   Optional loggingStateCallback As Action(Of Boolean) = Nothing)
        _settings = settings
        _setupInfo = setupInfo
        _previewCallback = previewCallback
        _loggingStateCallback = loggingStateCallback
        ' Cloned before LoadSettings or any event can write into settings.
        _originalSettings = CloneSettings(settings)

        ' Initialize series name mapper
        If _setupInfo IsNot Nothing Then
            ' A failed mapper is not fatal; the dialog then uses internal names and the SetupInfo
            ' zone flags.
            Try
                _seriesNameMapper = New SeriesNameMapper(_setupInfo)
            Catch ex As Exception
                _seriesNameMapper = Nothing
            End Try
        End If

        InitializeComponent()

        ' Set DataGridView to commit changes immediately
        AddHandler dgvParameters.CurrentCellDirtyStateChanged, AddressOf dgvParameters_CurrentCellDirtyStateChanged
        ' Attached after InitializeComponent, so these grid events do not fire while the designer
        ' builds the columns. The dirty-state handler commits each checkbox click so that
        ' CellValueChanged fires at once.
        AddHandler dgvParameters.CellValueChanged, AddressOf dgvParameters_CellValueChanged

        ' Build parameter list
        InitializeParameterList()

        ' Load settings
        LoadSettings()

        ' Wire up Session Control mutual exclusivity
        AddHandler chkLogOnPowerOn.CheckedChanged,
            Sub(s, ev)
                ' When the user turns logging off, the sub-option is disabled and cleared in the
                ' same step.
                chkLogDuringProfile.Enabled = chkLogOnPowerOn.Checked
                If Not chkLogOnPowerOn.Checked Then chkLogDuringProfile.Checked = False
            End Sub
        ' The handler was attached after LoadSettings, so the loaded state has to be applied once
        ' by hand.
        chkLogDuringProfile.Enabled = chkLogOnPowerOn.Checked

        ' From here on, control events save settings and call the preview callback.
        _isInitializing = False
    End Sub

    ''' <summary>
    ''' Build the list of available parameters based on configuration
    ''' Mimics the logic from LogDataMultiLoop
    ''' </summary>
    Private Sub InitializeParameterList()
        ' Cleared because Reset Defaults calls this again on a live dialog.
        _parameterList.Clear()
        _categories.Clear()

        ' Get loop configuration if available
        Dim loopConfig As LoopConfiguration = Nothing
        If _seriesNameMapper IsNot Nothing Then
            ' When present, the mapper's loop configuration takes precedence over the SetupInfo
            ' zone flags for deciding which loops are active.
            loopConfig = _seriesNameMapper.LoopConfig
        End If

        ' Helper to get display name
        Dim GetSeriesName = Function(internalName As String) As String
                                If _seriesNameMapper IsNot Nothing Then
                                    Return _seriesNameMapper.GetDisplayName(internalName)
                                End If
                                Return internalName
                            End Function

        ' One zone counter is shared across all loops, so zone numbers depend on which loops and
        ' cascades exist. For example, loop 1 with cascade takes Zone 1 and Zone 2, and an active
        ' loop 2 then becomes Zone 3.
        Dim loopCount As Integer = 1
        Dim loop1Active As Boolean = False

        ' Check Loop 1 status
        If loopConfig IsNot Nothing Then
            loop1Active = loopConfig.Loop1Enabled
        ElseIf _setupInfo IsNot Nothing Then
            ' Without a loop configuration this is an exact, case-sensitive match on "YES".
            loop1Active = (_setupInfo.ZoneButton1 = "YES")
        End If

        ' Even when the loop configuration reports loop 1 enabled, the loop is dropped unless
        ' ZoneButton1, trimmed and upper-cased, equals "YES". A value of " yes " passes here,
        ' while a Nothing button fails and hides the loop.
        If _setupInfo IsNot Nothing AndAlso loop1Active AndAlso _setupInfo.ZoneButton1?.ToString().Trim().ToUpper() <> "YES" Then
            loop1Active = False
        End If

        If loop1Active Then
            ' The internal name is also the series lookup key. The settings name "ZoneInnerCkBx1"
            ' is what SaveParameterSelections later writes back by reflection.
            _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                "Control Loop 1", "ZoneInnerCkBx1", _settings.ZoneInnerCkBx1))
            loopCount += 1

            ' Cascade comes from the loop configuration when present, otherwise from CascadeUsed1;
            ' a Nothing setupInfo yields False.
            Dim loop1IsCascade As Boolean = If(loopConfig IsNot Nothing, loopConfig.Loop1IsCascade, If(_setupInfo?.CascadeUsed1, False))
            If loop1IsCascade Then
                ' The outer cascade zone takes the next zone number, shifting every later zone up
                ' by one.
                _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                    "Control Loop 1", "ZoneOuterCkBx1", _settings.ZoneOuterCkBx1))
                loopCount += 1
            End If

            ' Setpoint, current setpoint, heat power and cool power are listed for every active
            ' loop, whatever the cascade setting.
            _parameterList.Add(New ParameterItem("PID 1 Setpoint", GetSeriesName("PID 1 Setpoint"),
                "Control Loop 1", "ZoneSPCkBx1", _settings.ZoneSPCkBx1))
            _parameterList.Add(New ParameterItem("PID 1 Current SP", GetSeriesName("PID 1 Current SP"),
                "Control Loop 1", "CurSPCkBx1", _settings.CurSPCkBx1))
            _parameterList.Add(New ParameterItem("PID 1 Heat PWR", GetSeriesName("PID 1 Heat PWR"),
                "Control Loop 1", "ZoneHeatCkBx1", _settings.ZoneHeatCkBx1))
            _parameterList.Add(New ParameterItem("PID 1 Cool PWR", GetSeriesName("PID 1 Cool PWR"),
                "Control Loop 1", "ZoneCoolCkBx1", _settings.ZoneCoolCkBx1))

            ' The category is added only after a loop contributes rows, so an inactive loop leaves
            ' no empty filter entry.
            If Not _categories.Contains("Control Loop 1") Then _categories.Add("Control Loop 1")
        End If

        ' Loop 2
        Dim loop2Active As Boolean = False
        If loopConfig IsNot Nothing Then
            ' Loop 2 follows the same two-step check as loop 1. The configuration, or an exact
            ' "YES", decides first, and then the trimmed, upper-cased ZoneButton2 must also be
            ' "YES".
            loop2Active = loopConfig.Loop2Enabled
        ElseIf _setupInfo IsNot Nothing Then
            loop2Active = (_setupInfo.ZoneButton2 = "YES")
        End If

        If loop2Active AndAlso _setupInfo IsNot Nothing AndAlso _setupInfo.ZoneButton2?.ToString().Trim().ToUpper() <> "YES" Then
            loop2Active = False
        End If

        If loop2Active Then
            _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                "Control Loop 2", "ZoneInnerCkBx2", _settings.ZoneInnerCkBx2))
            loopCount += 1

            ' Same fallback order as loop 1, reading Loop2IsCascade or CascadeUsed2.
            Dim loop2IsCascade As Boolean = If(loopConfig IsNot Nothing, loopConfig.Loop2IsCascade, If(_setupInfo?.CascadeUsed2, False))
            If loop2IsCascade Then
                _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                    "Control Loop 2", "ZoneOuterCkBx2", _settings.ZoneOuterCkBx2))
                loopCount += 1
            End If

            _parameterList.Add(New ParameterItem("PID 2 Setpoint", GetSeriesName("PID 2 Setpoint"),
                "Control Loop 2", "ZoneSPCkBx2", _settings.ZoneSPCkBx2))
            _parameterList.Add(New ParameterItem("PID 2 Current SP", GetSeriesName("PID 2 Current SP"),
                "Control Loop 2", "CurSPCkBx2", _settings.CurSPCkBx2))
            _parameterList.Add(New ParameterItem("PID 2 Heat PWR", GetSeriesName("PID 2 Heat PWR"),
                "Control Loop 2", "ZoneHeatCkBx2", _settings.ZoneHeatCkBx2))
            _parameterList.Add(New ParameterItem("PID 2 Cool PWR", GetSeriesName("PID 2 Cool PWR"),
                "Control Loop 2", "ZoneCoolCkBx2", _settings.ZoneCoolCkBx2))

            If Not _categories.Contains("Control Loop 2") Then _categories.Add("Control Loop 2")
        End If

        ' Loop 3
        Dim loop3Active As Boolean = If(loopConfig IsNot Nothing, loopConfig.Loop3Enabled, False)
        ' Loops 3 and 4 come only from the loop configuration, with no SetupInfo fallback, so
        ' without a mapper they are never listed. They also have no cascade zone.
        If loop3Active AndAlso _setupInfo IsNot Nothing AndAlso _setupInfo.ZoneButton3?.ToString().Trim().ToUpper() <> "YES" Then
            loop3Active = False
        End If

        If loop3Active Then
            ' The zone number continues from loopCount; with loops 1 and 2 active and no cascade,
            ' this is Zone 3.
            _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                "Control Loop 3", "ZoneInnerCkBx3", _settings.ZoneInnerCkBx3))
            loopCount += 1

            _parameterList.Add(New ParameterItem("PID 3 Setpoint", GetSeriesName("PID 3 Setpoint"),
                "Control Loop 3", "ZoneSPCkBx3", _settings.ZoneSPCkBx3))
            _parameterList.Add(New ParameterItem("PID 3 Current SP", GetSeriesName("PID 3 Current SP"),
                "Control Loop 3", "CurSPCkBx3", _settings.CurSPCkBx3))
            _parameterList.Add(New ParameterItem("PID 3 Heat PWR", GetSeriesName("PID 3 Heat PWR"),
                "Control Loop 3", "ZoneHeatCkBx3", _settings.ZoneHeatCkBx3))
            _parameterList.Add(New ParameterItem("PID 3 Cool PWR", GetSeriesName("PID 3 Cool PWR"),
                "Control Loop 3", "ZoneCoolCkBx3", _settings.ZoneCoolCkBx3))

            If Not _categories.Contains("Control Loop 3") Then _categories.Add("Control Loop 3")
        End If

        ' Loop 4
        Dim loop4Active As Boolean = If(loopConfig IsNot Nothing, loopConfig.Loop4Enabled, False)
        If loop4Active AndAlso _setupInfo IsNot Nothing AndAlso _setupInfo.ZoneButton4?.ToString().Trim().ToUpper() <> "YES" Then
            loop4Active = False
        End If

        If loop4Active Then
            ' With every earlier loop active and no cascade this is Zone 4; each cascade before it
            ' pushes the number up by one.
            _parameterList.Add(New ParameterItem($"Zone {loopCount}", GetSeriesName($"Zone {loopCount}"),
                "Control Loop 4", "ZoneInnerCkBx4", _settings.ZoneInnerCkBx4))
            loopCount += 1

            _parameterList.Add(New ParameterItem("PID 4 Setpoint", GetSeriesName("PID 4 Setpoint"),
                "Control Loop 4", "ZoneSPCkBx4", _settings.ZoneSPCkBx4))
            _parameterList.Add(New ParameterItem("PID 4 Current SP", GetSeriesName("PID 4 Current SP"),
                "Control Loop 4", "CurSPCkBx4", _settings.CurSPCkBx4))
            _parameterList.Add(New ParameterItem("PID 4 Heat PWR", GetSeriesName("PID 4 Heat PWR"),
                "Control Loop 4", "ZoneHeatCkBx4", _settings.ZoneHeatCkBx4))
            _parameterList.Add(New ParameterItem("PID 4 Cool PWR", GetSeriesName("PID 4 Cool PWR"),
                "Control Loop 4", "ZoneCoolCkBx4", _settings.ZoneCoolCkBx4))

            If Not _categories.Contains("Control Loop 4") Then _categories.Add("Control Loop 4")
        End If

        ' Tolerance Bands
        If loop1Active Then
            ' Unlike the reads elsewhere, these settings are compared with the exact text
            ' "True", so any other text, including Nothing, loads as unchecked.
            ' SaveParameterSelections writes "True" or "False" back when the property is a String.
            _parameterList.Add(New ParameterItem("High Band", GetSeriesName("High Band"),
                "Tolerance Bands", "HighTolCkBx1", _settings.HighTolCkBx1 = "True"))
            _parameterList.Add(New ParameterItem("Low Band", GetSeriesName("Low Band"),
                "Tolerance Bands", "LowTolCkBx1", _settings.LowTolCkBx1 = "True"))
        End If

        If loop2Active Then
            ' Loop 2 bands use the same exact-text rule as loop 1.
            _parameterList.Add(New ParameterItem("High Band 2", GetSeriesName("High Band 2"),
                "Tolerance Bands", "HighTolCkBx2", _settings.HighTolCkBx2 = "True"))
            _parameterList.Add(New ParameterItem("Low Band 2", GetSeriesName("Low Band 2"),
                "Tolerance Bands", "LowTolCkBx2", _settings.LowTolCkBx2 = "True"))
        End If

        ' One shared category covers both loops' bands.
        If (loop1Active OrElse loop2Active) Then
            If Not _categories.Contains("Tolerance Bands") Then _categories.Add("Tolerance Bands")
        End If

        ' Limits
        If _setupInfo IsNot Nothing AndAlso _setupInfo.LimitButton1 = "YES" Then
            ' Only the limit process value goes through the series mapper; status and the two
            ' setpoints use fixed display names.
            _parameterList.Add(New ParameterItem("Limit 1", GetSeriesName("Limit 1"),
                "Limits", "LimitPVCkBx1", _settings.LimitPVCkBx1))
            _parameterList.Add(New ParameterItem("Limit 1 Status", "Limit 1 Status",
                "Limits", "LimitStatusCkBx1", _settings.LimitStatusCkBx1))
            _parameterList.Add(New ParameterItem("Limit 1 High SP", "Limit 1 High SP",
                "Limits", "LimitHighCkBx1", _settings.LimitHighCkBx1))
            _parameterList.Add(New ParameterItem("Limit 1 Low SP", "Limit 1 Low SP",
                "Limits", "LimitLowCkBx1", _settings.LimitLowCkBx1))
            If Not _categories.Contains("Limits") Then _categories.Add("Limits")
        End If

        ' Both limits share the "Limits" category, which the Contains check adds only once.
        If _setupInfo IsNot Nothing AndAlso _setupInfo.LimitButton2 = "YES" Then
            _parameterList.Add(New ParameterItem("Limit 2", GetSeriesName("Limit 2"),
                "Limits", "LimitPVCkBx2", _settings.LimitPVCkBx2))
            _parameterList.Add(New ParameterItem("Limit 2 Status", "Limit 2 Status",
                "Limits", "LimitStatusCkBx2", _settings.LimitStatusCkBx2))
            _parameterList.Add(New ParameterItem("Limit 2 High SP", "Limit 2 High SP",
                "Limits", "LimitHighCkBx2", _settings.LimitHighCkBx2))
            _parameterList.Add(New ParameterItem("Limit 2 Low SP", "Limit 2 Low SP",
                "Limits", "LimitLowCkBx2", _settings.LimitLowCkBx2))
            If Not _categories.Contains("Limits") Then _categories.Add("Limits")
        End If

        ' Alarms
        Dim F4isSixZone As Boolean = (_setupInfo IsNot Nothing AndAlso (_setupInfo.F4ChannelNumber = 10 OrElse _setupInfo.F4ChannelNumber = 11))
        ' A channel number of 10 or 11 limits the alarms to four and, further down, the event
        ' outputs to two; any other value allows eight of each.
        Dim alarmCount As Integer = If(F4isSixZone, 4, 8)
        ' Each call adds rows only when its AlarmButton equals "YES". With setupInfo Nothing, the
        ' null-conditional read does not compare equal, so no alarms appear.
        If alarmCount >= 1 Then AddAlarmParameters(1, _setupInfo?.AlarmButton1 = "YES")
        If alarmCount >= 2 Then AddAlarmParameters(2, _setupInfo?.AlarmButton2 = "YES")
        If alarmCount >= 3 Then AddAlarmParameters(3, _setupInfo?.AlarmButton3 = "YES")
        If alarmCount >= 4 Then AddAlarmParameters(4, _setupInfo?.AlarmButton4 = "YES")
        If alarmCount >= 5 Then AddAlarmParameters(5, _setupInfo?.AlarmButton5 = "YES")
        If alarmCount >= 6 Then AddAlarmParameters(6, _setupInfo?.AlarmButton6 = "YES")
        If alarmCount >= 7 Then AddAlarmParameters(7, _setupInfo?.AlarmButton7 = "YES")
        If alarmCount >= 8 Then AddAlarmParameters(8, _setupInfo?.AlarmButton8 = "YES")

        ' Analog Inputs
        AddAnalogInputParameters()

        ' Active Profile
        If _setupInfo IsNot Nothing AndAlso _setupInfo.ProfileUsed Then

            ' Profile rows appear only when setupInfo exists and reports ProfileUsed; of these,
            ' only Current Setpoint goes through the series mapper.
            _parameterList.Add(New ParameterItem("Active Profile", "Active Profile",
                "Profile", "ActiveProfileCkBx", _settings.ActiveProfileCkBx))
            _parameterList.Add(New ParameterItem("Profile Status", "Profile Status",
                "Profile", "ProfileStatusCkBx", _settings.ProfileStatusCkBx))
            _parameterList.Add(New ParameterItem("Current Step", "Current Step",
                "Profile", "StepNumCkBx", _settings.StepNumCkBx))
            _parameterList.Add(New ParameterItem("User Name", "User Name",
                "Profile", "UserNameCkBx", _settings.UserNameCkBx))
            _parameterList.Add(New ParameterItem("Current Setpoint", GetSeriesName("Current Setpoint"),
                "Profile", "CurrentSPCkBx", _settings.CurrentSPCkBx))
            ' The second current setpoint follows loop 2's final active state, as computed above.
            If loop2Active Then _parameterList.Add(New ParameterItem("Current Setpoint 2", GetSeriesName("Current Setpoint 2"), "Profile", "CurrentSPCkBx2", _settings.CurrentSPCkBx2))

            If Not _categories.Contains("Profile") Then _categories.Add("Profile")
        End If

        ' Event Outputs

        Dim eventOutputCount As Integer = If(F4isSixZone, 2, 8)
        Dim i As Integer
        Dim eventOutputName As String, isEnabled As Boolean

        ' With setupInfo Nothing, F4isSixZone is False, so all eight event outputs are listed with
        ' generic names.
        For i = 1 To eventOutputCount
            ' Skip non-existent Event Outputs for Six Zone
            If F4isSixZone Then
                Dim outButtonUsed As Boolean = False
                Select Case i
                    ' Case-insensitive match on "USED"; a Nothing button gives False, and that
                    ' output is skipped.
                    Case 1 : outButtonUsed = _setupInfo?.OutButton1?.ToUpper = "USED"
                    Case 2 : outButtonUsed = _setupInfo?.OutButton2?.ToUpper = "USED"
                End Select
                If Not outButtonUsed Then Continue For
            End If

            ' The display name comes from EventTextN when it is set. The settings property is
            ' built as EventOutCkBxN to match the reflection write in SaveParameterSelections.
            eventOutputName = GetEventOutputDisplayName(i)
            isEnabled = GetEventOutputEnabled(i)
            _parameterList.Add(New ParameterItem(
                $"Event Output {i}",
                eventOutputName,
                "Event Outputs",
                $"EventOutCkBx{i}",
                isEnabled))
        Next
        ' This category is added even when the six-zone branch skipped every output; filtering on
        ' it then shows an empty grid.
        If Not _categories.Contains("Event Outputs") Then _categories.Add("Event Outputs")

        ' Digital Inputs (if applicable)
        AddDigitalInputParameters()

        ' Variables
        If Not (_setupInfo IsNot Nothing AndAlso _setupInfo.F4ChannelNumber = 20) Then
            ' A channel number of 20 skips variables entirely; otherwise AddVariableParameters
            ' decides per variable.
            AddVariableParameters()
        End If


        ' Populate category dropdown
        cboCategory.Items.Clear()
        ' "All Categories" stays at index 0, ahead of the alphabetically sorted categories.
        ' PopulateParameterGrid treats it, like an empty filter, as no filter at all.
        cboCategory.Items.Add("All Categories")
        _categories.Sort()
        For Each categoryName As String In _categories
            cboCategory.Items.Add(categoryName)
        Next
        ' The SelectedIndexChanged handler returns early while _isInitializing is True, so the
        ' grid is filled explicitly on the next line instead.
        cboCategory.SelectedIndex = 0

        ' Populate the grid with all parameters
        PopulateParameterGrid()
        ' The count always covers the whole parameter list, not just the filtered rows.
        UpdateParameterCount()
    End Sub

    ''' <summary>
    ''' Add alarm parameters for a specific alarm number
    ''' </summary>
    Private Sub AddAlarmParameters(alarmNum As Integer, isEnabled As Boolean)
        ' A disabled alarm adds nothing, so the "Alarms" category appears only when at least one
        ' alarm is enabled.
        If Not isEnabled Then
            ' Don't show alarm category if not enabled
            Return
        End If

        Dim stat As Boolean = False, high As Boolean = False, low As Boolean = False

        ' Get current settings values based on alarm number
        Select Case alarmNum
            ' Each alarm reads its own three settings; an alarmNum outside 1 to 8 leaves all three
            ' False.
            Case 1
                stat = _settings.AlarmStatCkBx1
                high = _settings.AlarmHighCkBx1
                low = _settings.AlarmLowCkBx1
            Case 2
                stat = _settings.AlarmStatCkBx2
                high = _settings.AlarmHighCkBx2
                low = _settings.AlarmLowCkBx2
            Case 3
                stat = _settings.AlarmStatCkBx3
                high = _settings.AlarmHighCkBx3
                low = _settings.AlarmLowCkBx3
            Case 4
                stat = _settings.AlarmStatCkBx4
                high = _settings.AlarmHighCkBx4
                low = _settings.AlarmLowCkBx4
            Case 5
                stat = _settings.AlarmStatCkBx5
                high = _settings.AlarmHighCkBx5
                low = _settings.AlarmLowCkBx5
            Case 6
                stat = _settings.AlarmStatCkBx6
                high = _settings.AlarmHighCkBx6
                low = _settings.AlarmLowCkBx6
            Case 7
                stat = _settings.AlarmStatCkBx7
                high = _settings.AlarmHighCkBx7
                low = _settings.AlarmLowCkBx7
            Case 8
                stat = _settings.AlarmStatCkBx8
                high = _settings.AlarmHighCkBx8
                low = _settings.AlarmLowCkBx8
        End Select

        ' Add status parameter
        _parameterList.Add(New ParameterItem($"Alarm {alarmNum} Status", $"Alarm {alarmNum} Status",
            "Alarms", $"AlarmStatCkBx{alarmNum}", stat))

        ' Add high alarm parameter
        _parameterList.Add(New ParameterItem($"Alarm {alarmNum} High", $"Alarm {alarmNum} High",
            "Alarms", $"AlarmHighCkBx{alarmNum}", high))

        ' Add low alarm parameter
        _parameterList.Add(New ParameterItem($"Alarm {alarmNum} Low", $"Alarm {alarmNum} Low",
            "Alarms", $"AlarmLowCkBx{alarmNum}", low))

        ' Alarm display names are fixed text and never pass through the series mapper.
        If Not _categories.Contains("Alarms") Then _categories.Add("Alarms")
    End Sub

    ''' <summary>
    ''' Add analog input parameters
    ''' </summary>
    Private Sub AddAnalogInputParameters()
        ' Without setup info no slot flags can be read, so no analog inputs are listed.
        If _setupInfo Is Nothing Then Return

        ' Get series names mapper if available
        Dim GetSeriesName = Function(internalName As String) As String
                                If _seriesNameMapper IsNot Nothing Then
                                    Return _seriesNameMapper.GetDisplayName(internalName)
                                End If
                                Return internalName
                            End Function

        ' Each of the 24 SlotCkBx flags controls exactly one analog input row whose settings
        ' property has the same two-digit suffix, for example SlotCkBx23 with AInCkBx23.
        If _setupInfo.SlotCkBx11 Then AddAnalogInput("Analog 11", GetSeriesName("Analog 11"), "AInCkBx11", _settings.AInCkBx11)
        If _setupInfo.SlotCkBx12 Then AddAnalogInput("Analog 12", GetSeriesName("Analog 12"), "AInCkBx12", _settings.AInCkBx12)
        If _setupInfo.SlotCkBx13 Then AddAnalogInput("Analog 13", GetSeriesName("Analog 13"), "AInCkBx13", _settings.AInCkBx13)
        If _setupInfo.SlotCkBx14 Then AddAnalogInput("Analog 14", GetSeriesName("Analog 14"), "AInCkBx14", _settings.AInCkBx14)

        If _setupInfo.SlotCkBx21 Then AddAnalogInput("Analog 21", GetSeriesName("Analog 21"), "AInCkBx21", _settings.AInCkBx21)
        If _setupInfo.SlotCkBx22 Then AddAnalogInput("Analog 22", GetSeriesName("Analog 22"), "AInCkBx22", _settings.AInCkBx22)
        If _setupInfo.SlotCkBx23 Then AddAnalogInput("Analog 23", GetSeriesName("Analog 23"), "AInCkBx23", _settings.AInCkBx23)
        If _setupInfo.SlotCkBx24 Then AddAnalogInput("Analog 24", GetSeriesName("Analog 24"), "AInCkBx24", _settings.AInCkBx24)

        If _setupInfo.SlotCkBx31 Then AddAnalogInput("Analog 31", GetSeriesName("Analog 31"), "AInCkBx31", _settings.AInCkBx31)
        If _setupInfo.SlotCkBx32 Then AddAnalogInput("Analog 32", GetSeriesName("Analog 32"), "AInCkBx32", _settings.AInCkBx32)
        If _setupInfo.SlotCkBx33 Then AddAnalogInput("Analog 33", GetSeriesName("Analog 33"), "AInCkBx33", _settings.AInCkBx33)
        If _setupInfo.SlotCkBx34 Then AddAnalogInput("Analog 34", GetSeriesName("Analog 34"), "AInCkBx34", _settings.AInCkBx34)

        If _setupInfo.SlotCkBx41 Then AddAnalogInput("Analog 41", GetSeriesName("Analog 41"), "AInCkBx41", _settings.AInCkBx41)
        If _setupInfo.SlotCkBx42 Then AddAnalogInput("Analog 42", GetSeriesName("Analog 42"), "AInCkBx42", _settings.AInCkBx42)
        If _setupInfo.SlotCkBx43 Then AddAnalogInput("Analog 43", GetSeriesName("Analog 43"), "AInCkBx43", _settings.AInCkBx43)
        If _setupInfo.SlotCkBx44 Then AddAnalogInput("Analog 44", GetSeriesName("Analog 44"), "AInCkBx44", _settings.AInCkBx44)

        If _setupInfo.SlotCkBx51 Then AddAnalogInput("Analog 51", GetSeriesName("Analog 51"), "AInCkBx51", _settings.AInCkBx51)
        If _setupInfo.SlotCkBx52 Then AddAnalogInput("Analog 52", GetSeriesName("Analog 52"), "AInCkBx52", _settings.AInCkBx52)
        If _setupInfo.SlotCkBx53 Then AddAnalogInput("Analog 53", GetSeriesName("Analog 53"), "AInCkBx53", _settings.AInCkBx53)
        If _setupInfo.SlotCkBx54 Then AddAnalogInput("Analog 54", GetSeriesName("Analog 54"), "AInCkBx54", _settings.AInCkBx54)

        If _setupInfo.SlotCkBx61 Then AddAnalogInput("Analog 61", GetSeriesName("Analog 61"), "AInCkBx61", _settings.AInCkBx61)
        If _setupInfo.SlotCkBx62 Then AddAnalogInput("Analog 62", GetSeriesName("Analog 62"), "AInCkBx62", _settings.AInCkBx62)
        If _setupInfo.SlotCkBx63 Then AddAnalogInput("Analog 63", GetSeriesName("Analog 63"), "AInCkBx63", _settings.AInCkBx63)
        If _setupInfo.SlotCkBx64 Then AddAnalogInput("Analog 64", GetSeriesName("Analog 64"), "AInCkBx64", _settings.AInCkBx64)
    End Sub

    Private Sub AddAnalogInput(internalName As String, displayName As String,
                              settingsProp As String, enabled As Boolean)
        ' All analog rows share one category, which is added on the first row only.
        _parameterList.Add(New ParameterItem(internalName, displayName,
            "Analog Inputs", settingsProp, enabled))
        If Not _categories.Contains("Analog Inputs") Then _categories.Add("Analog Inputs")
    End Sub

    Private Sub AddDigitalInputParameters()
        ' Add digital inputs if applicable
        ' Digital inputs are not included in Form4 setupInfo class
    End Sub

    Private Sub AddVariableParameters()

        Dim GetSeriesName = Function(internalName As String) As String
                                If _seriesNameMapper IsNot Nothing Then
                                    Return _seriesNameMapper.GetDisplayName(internalName)
                                End If
                                Return internalName
                            End Function

        ' Variables are numbered 1 to 16. With setupInfo Nothing, varUsed stays True and all 16
        ' are listed.
        For i As Integer = 1 To 16
            Dim varUsed As Boolean = True

            ' Check if variable is configured
            If _setupInfo IsNot Nothing Then
                Select Case i
                    ' A variable is listed only when its VarButton equals True.
                    Case 1 : varUsed = (_setupInfo.VarButton1 = True)
                    Case 2 : varUsed = (_setupInfo.VarButton2 = True)
                    Case 3 : varUsed = (_setupInfo.VarButton3 = True)
                    Case 4 : varUsed = (_setupInfo.VarButton4 = True)
                    Case 5 : varUsed = (_setupInfo.VarButton5 = True)
                    Case 6 : varUsed = (_setupInfo.VarButton6 = True)
                    Case 7 : varUsed = (_setupInfo.VarButton7 = True)
                    Case 8 : varUsed = (_setupInfo.VarButton8 = True)
                    Case 9 : varUsed = (_setupInfo.VarButton9 = True)
                    Case 10 : varUsed = (_setupInfo.VarButton10 = True)
                    Case 11 : varUsed = (_setupInfo.VarButton11 = True)
                    Case 12 : varUsed = (_setupInfo.VarButton12 = True)
                    Case 13 : varUsed = (_setupInfo.VarButton13 = True)
                    Case 14 : varUsed = (_setupInfo.VarButton14 = True)
                    Case 15 : varUsed = (_setupInfo.VarButton15 = True)
                    Case 16 : varUsed = (_setupInfo.VarButton16 = True)
                End Select
            End If

            If varUsed Then
                ' GetVariableEnabled maps the index to VarCkBxN, and the same name is stored in
                ' the ParameterItem for saving.
                Dim isEnabled As Boolean = GetVariableEnabled(i)
                _parameterList.Add(New ParameterItem($"Variable {i}", GetSeriesName($"Variable {i}"),
                    "Variables", $"VarCkBx{i}", isEnabled))
                If Not _categories.Contains("Variables") Then _categories.Add("Variables")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Maps an event output index to its EventOutCkBxN setting; an index outside 1 to 8 gives
    ''' False.
    ''' </summary>
    Private Function GetEventOutputEnabled(index As Integer) As Boolean
        Select Case index
            Case 1 : Return _settings.EventOutCkBx1
            Case 2 : Return _settings.EventOutCkBx2
            Case 3 : Return _settings.EventOutCkBx3
            Case 4 : Return _settings.EventOutCkBx4
            Case 5 : Return _settings.EventOutCkBx5
            Case 6 : Return _settings.EventOutCkBx6
            Case 7 : Return _settings.EventOutCkBx7
            Case 8 : Return _settings.EventOutCkBx8
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Same mapping for variables 1 to 16 and their VarCkBxN settings; any other index gives False.
    ''' </summary>
    Private Function GetVariableEnabled(index As Integer) As Boolean
        Select Case index
            Case 1 : Return _settings.VarCkBx1
            Case 2 : Return _settings.VarCkBx2
            Case 3 : Return _settings.VarCkBx3
            Case 4 : Return _settings.VarCkBx4
            Case 5 : Return _settings.VarCkBx5
            Case 6 : Return _settings.VarCkBx6
            Case 7 : Return _settings.VarCkBx7
            Case 8 : Return _settings.VarCkBx8
            Case 9 : Return _settings.VarCkBx9
            Case 10 : Return _settings.VarCkBx10
            Case 11 : Return _settings.VarCkBx11
            Case 12 : Return _settings.VarCkBx12
            Case 13 : Return _settings.VarCkBx13
            Case 14 : Return _settings.VarCkBx14
            Case 15 : Return _settings.VarCkBx15
            Case 16 : Return _settings.VarCkBx16
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' Populate the DataGridView with parameters, optionally filtered by category
    ''' </summary>
    Private Sub PopulateParameterGrid(Optional categoryFilter As String = "")
        ' Clear the grid
        dgvParameters.Rows.Clear()

        ' Filter parameters by category if specified
        Dim filteredParams As New List(Of ParameterItem)
        ' An empty filter or "All Categories" uses _parameterList itself, not a copy, so the rows'
        ' Tag objects are the same items that the rest of the dialog reads and saves.
        If Not String.IsNullOrEmpty(categoryFilter) AndAlso categoryFilter <> "All Categories" Then
            For Each param In _parameterList
                If param.Category = categoryFilter Then
                    filteredParams.Add(param)
                End If
            Next
        Else
            ' Show all parameters
            filteredParams = _parameterList
        End If

        ' Populate grid with parameters
        For Each param In filteredParams
            ' Tag is assigned after the cell values, so CellValueChanged events raised while
            ' filling the row find no ParameterItem and change nothing.
            Dim rowIndex As Integer = dgvParameters.Rows.Add()
            dgvParameters.Rows(rowIndex).Cells("Enabled").Value = param.IsEnabled
            dgvParameters.Rows(rowIndex).Cells("DisplayName").Value = param.DisplayName
            dgvParameters.Rows(rowIndex).Cells("Category").Value = param.Category
            dgvParameters.Rows(rowIndex).Tag = param
        Next
    End Sub

    ''' <summary>
    ''' Update the count label showing selected parameters
    ''' </summary>
    Private Sub UpdateParameterCount()
        Dim totalCount As Integer = _parameterList.Count
        ' For example, 12 listed parameters with 3 checked gives "3 of 12 selected".
        Dim selectedCount As Integer = _parameterList.Where(Function(p) p.IsEnabled).Count()
        lblParameterCount.Text = $"{selectedCount} of {totalCount} selected"
    End Sub

    ''' <summary>
    ''' Load settings into UI controls
    ''' </summary>
    Private Sub LoadSettings()
        ' File settings
        If _settings.LogIntervalValue IsNot Nothing Then
            Dim intervalValue As Decimal
            ' A missing or unparsable interval leaves the control at its current value, which is
            ' 10 on a fresh dialog.
            If Decimal.TryParse(_settings.LogIntervalValue, intervalValue) Then
                ' Clamped to the control's 1 to 999 range because assigning a NumericUpDown value
                ' outside Minimum and Maximum throws. "1500" loads as 999 and "0" as 1.
                nudInterval.Value = Math.Max(1D, Math.Min(999D, intervalValue))
            End If
        End If

        ' Clamped to the three unit entries: a stored 5 selects Hours, and a negative value
        ' selects Seconds.
        cboIntervalUnits.SelectedIndex = Math.Max(0, Math.Min(2, _settings.UnitsCmboBx))
        chkEncrypt.Checked = _settings.EncryptCkBx
        chkBackup.Checked = _settings.BackUpCkBx
        txtBackupPath.Text = If(_settings.BackUpFile IsNot Nothing, _settings.BackUpFile, "")
        chkPromptUser.Checked = _settings.PromptUserCkBx

        ' Session Control
        chkLogDuringProfile.Checked = _settings.DataLogProfCkBx
        ' Loaded after chkLogDuringProfile. On Reset Defaults the exclusivity handler is attached,
        ' so turning this off there also clears the sub-option just loaded.
        chkLogOnPowerOn.Checked = _settings.PowerOnChkBx
        chkPrintAfterProfile.Checked = _settings.PrintProfCkBx
        chkFTPAfterProfile.Checked = _settings.FTPChkBx
        chkPDFAfterProfile.Checked = _settings.PDFProfCkBx
        txtPDFPath.Text = If(_settings.GraphFolderPath IsNot Nothing, _settings.GraphFolderPath, "")

        ' Date format
        Select Case _settings.DateFormat
            ' Any other format, including Nothing, selects MM/dd/yyyy.
            Case "dd/MM/yyyy"
                cboDateFormat.SelectedIndex = 1
            Case "yyyy/MM/dd"
                cboDateFormat.SelectedIndex = 2
            Case Else
                cboDateFormat.SelectedIndex = 0
        End Select

        ' File naming components
        If _settings.ListBx1 IsNot Nothing Then
            ' When ListBx1 is Nothing, the designer's nine default components stay in place, all
            ' checked.
            lstFileComponents.Items.Clear()
            ' Items.Add returns the new item, so its Checked flag is set in the same statement;
            ' the ItemChecked events this raises return early under _isInitializing.
            lstFileComponents.Items.Add(_settings.ListBx1).Checked = _settings.ListCkBx1
            lstFileComponents.Items.Add(_settings.ListBx2).Checked = _settings.ListCkBx2
            lstFileComponents.Items.Add(_settings.ListBx3).Checked = _settings.ListCkBx3
            lstFileComponents.Items.Add(_settings.ListBx4).Checked = _settings.ListCkBx4
            lstFileComponents.Items.Add(_settings.ListBx5).Checked = _settings.ListCkBx5
            lstFileComponents.Items.Add(_settings.ListBx6).Checked = _settings.ListCkBx6
            lstFileComponents.Items.Add(_settings.ListBx7).Checked = _settings.ListCkBx7
            lstFileComponents.Items.Add(_settings.ListBx8).Checked = _settings.ListCkBx8
            ' Without a ninth name only eight items are loaded. SaveSettings then writes none of
            ' the list fields, because it requires at least nine.
            If _settings.ListBx9 IsNot Nothing Then
                lstFileComponents.Items.Add(_settings.ListBx9).Checked = _settings.ListCkBx9
            End If
        End If

        ' The file preview reflects the loaded order and checks, but the date preview label is not
        ' refreshed here.
        UpdateFilePreview()
    End Sub

    ''' <summary>
    ''' Save settings from UI controls
    ''' </summary>
    Private Sub SaveSettings()
        ' File settings
        _settings.LogIntervalValue = nudInterval.Value.ToString()
        ' The index is 0 to 2 once LoadSettings has clamped it, and it is stored as a Short.
        _settings.UnitsCmboBx = CShort(cboIntervalUnits.SelectedIndex)
        _settings.EncryptCkBx = chkEncrypt.Checked
        _settings.BackUpCkBx = chkBackup.Checked
        _settings.BackUpFile = txtBackupPath.Text
        _settings.PromptUserCkBx = chkPromptUser.Checked

        ' Session Control
        _settings.DataLogProfCkBx = chkLogDuringProfile.Checked
        _settings.PowerOnChkBx = chkLogOnPowerOn.Checked
        _settings.PrintProfCkBx = chkPrintAfterProfile.Checked
        _settings.FTPChkBx = chkFTPAfterProfile.Checked
        _settings.PDFProfCkBx = chkPDFAfterProfile.Checked
        ' The folder text is stored as typed; an empty box stores an empty string.
        _settings.GraphFolderPath = txtPDFPath.Text

        ' Date format
        Select Case cboDateFormat.SelectedIndex
            ' With no selection (index -1) the previous DateFormat is kept.
            Case 0
                _settings.DateFormat = "MM/dd/yyyy"
            Case 1
                _settings.DateFormat = "dd/MM/yyyy"
            Case 2
                _settings.DateFormat = "yyyy/MM/dd"
        End Select

        ' File naming components
        If lstFileComponents.Items.Count >= 9 Then
            ' Position in the list is the file-name order: the item at index 0 becomes ListBx1,
            ' and so on through ListBx9.
            _settings.ListBx1 = lstFileComponents.Items(0).Text
            _settings.ListBx2 = lstFileComponents.Items(1).Text
            _settings.ListBx3 = lstFileComponents.Items(2).Text
            _settings.ListBx4 = lstFileComponents.Items(3).Text
            _settings.ListBx5 = lstFileComponents.Items(4).Text
            _settings.ListBx6 = lstFileComponents.Items(5).Text
            _settings.ListBx7 = lstFileComponents.Items(6).Text
            _settings.ListBx8 = lstFileComponents.Items(7).Text
            _settings.ListBx9 = lstFileComponents.Items(8).Text

            _settings.ListCkBx1 = lstFileComponents.Items(0).Checked
            _settings.ListCkBx2 = lstFileComponents.Items(1).Checked
            _settings.ListCkBx3 = lstFileComponents.Items(2).Checked
            _settings.ListCkBx4 = lstFileComponents.Items(3).Checked
            _settings.ListCkBx5 = lstFileComponents.Items(4).Checked
            _settings.ListCkBx6 = lstFileComponents.Items(5).Checked
            _settings.ListCkBx7 = lstFileComponents.Items(6).Checked
            _settings.ListCkBx8 = lstFileComponents.Items(7).Checked
            _settings.ListCkBx9 = lstFileComponents.Items(8).Checked
        End If

        ' Save parameter selections using reflection
        SaveParameterSelections()
    End Sub

    ''' <summary>
    ''' Save parameter selections from DataGridView to DataLogSettings object
    ''' </summary>
    Private Sub SaveParameterSelections()

        Dim enabledCount As Integer = 0
        For Each param In _parameterList
            If param.IsEnabled Then enabledCount += 1

        Next

        ' Save each parameter's enabled state to the corresponding DataLogSettings property
        Dim savedCount As Integer = 0
        Dim skippedCount As Integer = 0

        ' Only parameters listed in the grid are written. Properties for loops, alarms or inputs
        ' that were not listed keep whatever value _settings already had.
        For Each param In _parameterList
            Try
                ' The item's settings name is looked up as a public property of DataLogSettings. A
                ' missing name, or a write that throws, is skipped, and the loop continues.
                Dim prop = _settings.GetType().GetProperty(param.SettingsProperty)
                If prop IsNot Nothing Then
                    ' Check if this is a boolean type or Object type (used for boolean flags in Form1)
                    If prop.PropertyType Is GetType(Boolean) OrElse prop.PropertyType Is GetType(Object) Then
                        ' Boolean and Object properties both receive a Boolean, and String
                        ' properties receive "True" or "False", the text the tolerance bands are
                        ' read against. Properties of any other type are left unchanged.
                        prop.SetValue(_settings, param.IsEnabled)
                        savedCount += 1


                    ElseIf prop.PropertyType Is GetType(String) Then
                        prop.SetValue(_settings, If(param.IsEnabled, "True", "False"))
                        savedCount += 1

                    End If
                Else
                    skippedCount += 1

                End If
            Catch ex As Exception
                skippedCount += 1
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Handle immediate commit of checkbox edits
    ''' </summary>
    Private Sub dgvParameters_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs)
        If dgvParameters.IsCurrentCellDirty Then
            ' Checkbox cells otherwise stay dirty until the cell loses focus; committing here
            ' makes each click raise CellValueChanged immediately.
            dgvParameters.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    ''' <summary>
    ''' Handle cell value changed (checkbox toggle) with immediate preview updates
    ''' </summary>
    Private Sub dgvParameters_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
        ' This also suppresses the per-row events raised by SetAllParameters and
        ' ForceGridSyncToParameters while they hold the flag.
        If _isInitializing Then Return
        ' Header cells report row index -1.
        If e.RowIndex < 0 Then Return

        ' Check if this is the Enabled column
        Dim columnName As String = dgvParameters.Columns(e.ColumnIndex).Name
        ' The name and category columns are read-only; only checkbox changes update a
        ' ParameterItem.
        If columnName <> "Enabled" Then Return

        Dim row As DataGridViewRow = dgvParameters.Rows(e.RowIndex)
        Dim param As ParameterItem = TryCast(row.Tag, ParameterItem)

        If param IsNot Nothing Then
            ' Update parameter state
            Dim cellValue = row.Cells("Enabled").Value
            ' The row's Tag is the same ParameterItem held in _parameterList, so the change
            ' reaches the count, save and filter paths without further copying. A Nothing cell
            ' value converts to False.
            param.IsEnabled = CBool(cellValue)

            ' Update the count
            UpdateParameterCount()

            ' Update parent preview with all current settings
            If _previewCallback IsNot Nothing Then
                ' The whole UI, including every parameter, is written into _settings before the
                ' parent sees it, so the preview is never partial.
                SaveSettings()  ' Save all current UI state to _settings
                _previewCallback(_settings)  ' Send to main form for preview
            End If
        End If
    End Sub

    ''' <summary>
    ''' Handle category filter change
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCategory.SelectedIndexChanged
        ' Suppresses the change raised when InitializeParameterList resets the selection to index
        ' 0.
        If _isInitializing Then Return

        Dim selectedCategory As String = cboCategory.SelectedItem?.ToString()
        ' Rebuilding reads IsEnabled from each ParameterItem, so checks made under another filter
        ' survive the switch.
        PopulateParameterGrid(selectedCategory)
    End Sub

    ''' <summary>
    ''' Select all parameters
    ''' </summary>
    Private Sub btnSelectAll_Click(sender As Object, e As EventArgs) Handles btnSelectAll.Click
        SetAllParameters(True)
    End Sub

    ''' <summary>
    ''' Deselect all parameters
    ''' </summary>
    Private Sub btnDeselectAll_Click(sender As Object, e As EventArgs) Handles btnDeselectAll.Click
        SetAllParameters(False)
    End Sub

    ''' <summary>
    ''' Set all parameters enabled state
    ''' </summary>
    Private Sub SetAllParameters(enabled As Boolean)

        ' Blocks the CellValueChanged handler so that setting many cells does not save and preview
        ' once per row; a single update follows.
        _isInitializing = True

        Dim selectedCategory As String = cboCategory.SelectedItem?.ToString()

        ' Update underlying data model
        For Each param In _parameterList
            ' Only parameters in the visible category change. With "Alarms" selected, for example,
            ' Select All leaves every other category untouched.
            If String.IsNullOrEmpty(selectedCategory) OrElse selectedCategory = "All Categories" OrElse param.Category = selectedCategory Then
                param.IsEnabled = enabled
            End If
        Next

        ' Update UI
        For Each row As DataGridViewRow In dgvParameters.Rows
            ' The grid holds only the filtered rows, so updating every row matches exactly the
            ' items changed above.
            row.Cells("Enabled").Value = enabled
        Next

        ' Cleared before the count and preview so that later user edits are handled normally.
        _isInitializing = False
        UpdateParameterCount()

        If _previewCallback IsNot Nothing Then
            SaveSettings()
            _previewCallback(_settings)
        End If

    End Sub

    ''' <summary>
    ''' Move file component up in order
    ''' </summary>
    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        If lstFileComponents.SelectedItems.Count = 0 Then Return

        ' When several items are selected, only the first one moves.
        Dim selectedIndex As Integer = lstFileComponents.SelectedItems(0).Index
        ' The top item cannot move further up.
        If selectedIndex <= 0 Then Return

        Dim item As ListViewItem = lstFileComponents.Items(selectedIndex)
        ' Removing and reinserting the same ListViewItem keeps its text and check state, and
        ' reselecting it lets repeated clicks keep moving the same item.
        lstFileComponents.Items.RemoveAt(selectedIndex)
        lstFileComponents.Items.Insert(selectedIndex - 1, item)
        item.Selected = True

        ' Only the preview is updated here. The new order reaches _settings on the next
        ' SaveSettings, which another change, Apply or OK triggers.
        UpdateFilePreview()
    End Sub

    ''' <summary>
    ''' Move file component down in order
    ''' </summary>
    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        If lstFileComponents.SelectedItems.Count = 0 Then Return

        Dim selectedIndex As Integer = lstFileComponents.SelectedItems(0).Index
        ' The last item cannot move further down.
        If selectedIndex >= lstFileComponents.Items.Count - 1 Then Return

        Dim item As ListViewItem = lstFileComponents.Items(selectedIndex)
        lstFileComponents.Items.RemoveAt(selectedIndex)
        lstFileComponents.Items.Insert(selectedIndex + 1, item)
        item.Selected = True

        UpdateFilePreview()
    End Sub

    ''' <summary>
    ''' Handle item checked change in file component list
    ''' </summary>
    Private Sub lstFileComponents_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstFileComponents.ItemChecked
        ' Checking or unchecking a component refreshes the preview text and then follows the same
        ' save-and-preview path as the other settings.
        If _isInitializing Then Return
        UpdateFilePreview()
        OnSettingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Handle date format selection change
    ''' </summary>
    Private Sub cboDateFormat_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDateFormat.SelectedIndexChanged
        ' Because this returns during LoadSettings, the date label keeps its designer text until
        ' the user changes the selection.
        If _isInitializing Then Return

        ' Update date preview label
        Select Case cboDateFormat.SelectedIndex
            Case 0
                ' The example always shows the current local date in the chosen order.
                lblDatePreview.Text = DateTime.Now.ToString("MM/dd/yyyy")
            Case 1
                lblDatePreview.Text = DateTime.Now.ToString("dd/MM/yyyy")
            Case 2
                lblDatePreview.Text = DateTime.Now.ToString("yyyy/MM/dd")
        End Select
        OnSettingChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Browse for backup folder
    ''' </summary>
    Private Sub btnBrowseBackup_Click(sender As Object, e As EventArgs) Handles btnBrowseBackup.Click
        ' The folder dialog is disposed when the Using block ends, and cancelling leaves the path
        ' unchanged.
        Using folderBrowser As New FolderBrowserDialog()
            folderBrowser.Description = "Select backup folder"
            If folderBrowser.ShowDialog() = DialogResult.OK Then
                ' Setting Text raises TextChanged, which is wired to OnSettingChanged, so a chosen
                ' folder is previewed like a typed one.
                txtBackupPath.Text = folderBrowser.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Browse for PDF output folder
    ''' </summary>
    Private Sub btnBrowsePDF_Click(sender As Object, e As EventArgs) Handles btnBrowsePDF.Click
        Using folderBrowser As New FolderBrowserDialog()
            folderBrowser.Description = "Select PDF/Graph output folder"
            If folderBrowser.ShowDialog() = DialogResult.OK Then
                ' Same path as the backup folder: the TextChanged event carries the new folder
                ' into the preview.
                txtPDFPath.Text = folderBrowser.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Ticking the FTP box opens FTP Login (site, user, password and port), as the DataLogSetup
    ''' form's FTP box did.
    ''' </summary>
    Private Sub chkFTPAfterProfile_CheckedChanged(sender As Object, e As EventArgs) Handles chkFTPAfterProfile.CheckedChanged
        If Not _isInitializing AndAlso chkFTPAfterProfile.Checked Then
            FTPLogin.Show()
        End If
    End Sub

    ''' <summary>
    ''' Handle setting change - notify parent for preview
    ''' </summary>
    Private Sub OnSettingChanged(sender As Object, e As EventArgs) Handles nudInterval.ValueChanged,
        cboIntervalUnits.SelectedIndexChanged, chkEncrypt.CheckedChanged, chkBackup.CheckedChanged,
        txtBackupPath.TextChanged, chkPromptUser.CheckedChanged, chkLogDuringProfile.CheckedChanged,
        chkLogOnPowerOn.CheckedChanged, chkPrintAfterProfile.CheckedChanged, chkFTPAfterProfile.CheckedChanged,
        chkPDFAfterProfile.CheckedChanged, txtPDFPath.TextChanged

        ' Without a preview callback, the UI is not written to _settings until OK or Apply.
        If _isInitializing OrElse _previewCallback Is Nothing Then Return

        ' Save all UI settings
        SaveSettings()

        ' Send complete settings back for preview
        _previewCallback(_settings)
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with every parameter, copies each row's Enabled value into its
    ''' ParameterItem, then rebuilds with the filter that was selected before.
    ''' </summary>
    Private Sub ForceGridSyncToParameters()
        ' Captured first so the filter can be reapplied afterwards; the unfiltered rebuild below
        ' does not change the combo box selection.
        Dim selectedCategory As String = cboCategory.SelectedItem?.ToString()

        ' Step 1: Temporarily show ALL parameters (no category filter)
        _isInitializing = True
        ' The flag blocks CellValueChanged while the rows are refilled.
        PopulateParameterGrid("")
        _isInitializing = False

        ' Step 2: Sync ALL grid checkboxes to underlying _parameterList
        Dim syncedCount As Integer = 0
        For Each row As DataGridViewRow In dgvParameters.Rows
            Dim param As ParameterItem = TryCast(row.Tag, ParameterItem)
            If param IsNot Nothing Then
                ' A Nothing cell converts to False.
                Dim currentValue As Boolean = CBool(row.Cells("Enabled").Value)

                ' Update parameter if value has changed
                If currentValue <> param.IsEnabled Then
                    param.IsEnabled = currentValue
                    syncedCount += 1
                End If
            End If
        Next


        ' Step 3: Repopulate with saved category filter
        If Not String.IsNullOrEmpty(selectedCategory) Then
            ' Skipped when nothing is selected, which leaves the full list showing; "All
            ' Categories" is also rebuilt unfiltered.
            _isInitializing = True
            PopulateParameterGrid(selectedCategory)
            _isInitializing = False
        End If
    End Sub

    ''' <summary>
    ''' OK syncs and saves but does not call the preview callback; only the logging-state callback
    ''' runs before the dialog closes with DialogResult.OK.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click


        ' Step 1: Force grid sync on all parameters
        ForceGridSyncToParameters()

        ' Step 2: Save all other settings (file options, session control, etc.)
        SaveSettings()

        ' Step 3: Apply logging state
        If _loggingStateCallback IsNot Nothing Then
            ' Receives the saved Enable Data Logging state, not the profile-only sub-option.
            _loggingStateCallback(chkLogOnPowerOn.Checked)
        End If

        ' Setting DialogResult ends a modal ShowDialog; Close also ends the form when it was shown
        ' without ShowDialog.
        DialogResult = DialogResult.OK
        Close()
    End Sub

    ''' <summary>
    ''' Performs the same sync and save as OK, then runs both callbacks and leaves the dialog open
    ''' for further edits.
    ''' </summary>
    Private Sub btnApply_Click(sender As Object, e As EventArgs) Handles btnApply.Click

        ' Force grid sync on all parameters
        ForceGridSyncToParameters()

        ' Save all other settings (file options, session control, etc.)
        SaveSettings()

        ' Apply changes without closing
        If _previewCallback IsNot Nothing Then
            ' Apply sends the preview callback even when no field has changed since the last
            ' preview.
            _previewCallback(_settings)

        End If

        ' Apply logging state
        If _loggingStateCallback IsNot Nothing Then
            _loggingStateCallback(chkLogOnPowerOn.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Reset all settings to defaults
    ''' </summary>
    Private Sub btnResetDefaults_Click(sender As Object, e As EventArgs) Handles btnResetDefaults.Click
        ' The "defaults" here are the settings captured when the dialog opened, not factory
        ' values.
        If MessageBox.Show("Reset all settings to defaults?",
                          "Reset Defaults",
                          MessageBoxButtons.YesNo,
                          MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Restore from original settings
            _settings = CloneSettings(_originalSettings)
            ' The flag covers the whole rebuild, so no grid, list or checkbox event saves or
            ' previews. The parent sees the reset only after a later change, Apply or OK.
            _isInitializing = True
            ' Rebuilding the list rereads every parameter check from the restored clone and resets
            ' the filter to "All Categories".
            InitializeParameterList()
            LoadSettings()
            _isInitializing = False
        End If
    End Sub

    ''' <summary>
    ''' Update file name preview using components from Logging Options
    ''' </summary>
    Private Sub UpdateFilePreview()
        ' Returns without change if either control is missing.
        If lstFileComponents Is Nothing OrElse txtFilePreview Is Nothing Then Return

        ' Build preview from checked components in lstFileComponents
        Dim preview As String = ""
        ' One timestamp is read up front, so all date and time parts in the preview come from the
        ' same instant.
        Dim now As DateTime = DateTime.Now

        For Each item As ListViewItem In lstFileComponents.Items
            If item IsNot Nothing AndAlso item.Checked Then
                ' Items are matched by their visible text. Only the nine known names contribute;
                ' any other text is ignored.
                Select Case item.Text
                    Case "Year"
                        preview &= now.ToString("yyyy") & "-"
                    Case "Month"
                        preview &= now.ToString("MM") & "-"
                    Case "Day"
                        preview &= now.ToString("dd") & "-"
                    Case "Hours"
                        preview &= now.ToString("HH") & "-"
                    Case "Minutes"
                        preview &= now.ToString("mm") & "-"
                    Case "Seconds"
                        ' Seconds end with an underscore rather than a hyphen, which separates the
                        ' time from any text parts that follow.
                        preview &= now.ToString("ss") & "_"
                    Case "Batch ID"
                        preview &= "BatchID_"
                    Case "Controller Name"
                        ' A Nothing controller name, or a Nothing setupInfo, shows "Controller"
                        ' instead.
                        preview &= If(_setupInfo?.WelvimexName, "Controller") & "_"
                    Case "Active Profile"
                        preview &= "Profile_"
                End Select
            End If
        Next

        ' Strips every trailing separator. For example, Hours, Minutes and Seconds checked at
        ' 14:05:09 build "14-05-09_", which becomes "14-05-09.csv"; adding Batch ID and Controller
        ' Name with no name gives "14-05-09_BatchID_Controller.csv".
        preview = preview.TrimEnd("-"c, "_"c)
        ' With nothing checked the preview stays empty, without ".csv".
        If Not String.IsNullOrEmpty(preview) Then
            preview &= ".csv"
        End If

        txtFilePreview.Text = preview
    End Sub

    ''' <summary>
    ''' Get event output display name from setup info
    ''' </summary>
    Private Function GetEventOutputDisplayName(index As Integer) As String
        ' Without setup info every event output gets its generic numbered name.
        If _setupInfo Is Nothing Then Return $"Event Output {index}"

        ' setupInfo contains EventText1 through EventText8
        Dim eventText As String = ""

        Select Case index
            Case 1 : eventText = _setupInfo.EventText1
            Case 2 : eventText = _setupInfo.EventText2
            Case 3 : eventText = _setupInfo.EventText3
            Case 4 : eventText = _setupInfo.EventText4
            Case 5 : eventText = _setupInfo.EventText5
            Case 6 : eventText = _setupInfo.EventText6
            Case 7 : eventText = _setupInfo.EventText7
            Case 8 : eventText = _setupInfo.EventText8
        End Select

        ' If event text is available, use it; otherwise use generic name
        If Not String.IsNullOrWhiteSpace(eventText) Then
            ' Whitespace-only text counts as missing, and any text that is used is trimmed.
            Return eventText.Trim()
        Else
            Return $"Event Output {index}"
        End If
    End Function

    ''' <summary>
    ''' Clone settings object for reset defaults
    ''' </summary>
    Private Function CloneSettings(source As DataLogSettings) As DataLogSettings
        ' Copies every public property that can be both read and written into a new
        ' DataLogSettings. Reference-type values are assigned as they are, so both objects point
        ' to the same instance.
        Dim clone As New DataLogSettings()

        ' Copy all properties using reflection
        For Each prop In GetType(DataLogSettings).GetProperties()
            If prop.CanRead AndAlso prop.CanWrite Then
                Try
                    ' A property whose get or set throws, such as an indexed one, is skipped and
                    ' keeps the new object's default.
                    prop.SetValue(clone, prop.GetValue(source))
                Catch
                    ' Skip properties that can't be copied
                End Try
            End If
        Next

        Return clone
    End Function
    ''' <summary>
    ''' Get the updated settings object
    ''' </summary>
    Public Function GetSettings() As DataLogSettings
        ' After Reset Defaults this is the clone, not the object passed to the constructor, so
        ' callers should read the result here.
        Return _settings
    End Function

    ''' <summary>
    ''' Runs after the constructor has already loaded the controls.
    ''' </summary>
    Private Sub DataLoggingConfigurationDialog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Apply current theme and scale for DPI
        ThemeManager.ApplyTheme(Me, Nothing)
        FormScaler.ScaleForm(Me)

        ' Update DataGridView colors if in dark mode
        If ThemeManager.IsDarkMode Then
            ' In dark mode these controls get theme colours in place of the white and gray the
            ' designer set on them.
            Dim colors = ThemeManager.Colors
            dgvParameters.BackgroundColor = colors.Surface
            txtFilePreview.BackColor = colors.InputBackground
            txtFilePreview.ForeColor = colors.TextPrimary
            lblParameterCount.ForeColor = colors.TextMuted
            lblDatePreview.ForeColor = colors.TextMuted
        End If
    End Sub

    ''' <summary>
    ''' Helper class to track parameter information
    ''' </summary>
    Private Class ParameterItem
        ''' <summary>
        ''' The name that was used as the series lookup key when the item was built.
        ''' </summary>
        Public Property InternalName As String
        Public Property DisplayName As String
        Public Property Category As String
        ''' <summary>
        ''' The one place a parameter's check state lives. Grid rows point at the item through Tag,
        ''' and SetAllParameters, the count and SaveParameterSelections all read or write this
        ''' value.
        ''' </summary>
        Public Property IsEnabled As Boolean
        ''' <summary>
        ''' The exact DataLogSettings property name that SaveParameterSelections writes through
        ''' reflection; if no property has this name, the save skips the item.
        ''' </summary>
        Public Property SettingsProperty As String

        ''' <summary>
        ''' The arguments are, in order, the internal name, display name, category, settings
        ''' property and initial check.
        ''' </summary>
        Public Sub New(internalName As String, displayName As String, category As String,
                      settingsProp As String, enabled As Boolean)
            Me.InternalName = internalName
            Me.DisplayName = displayName
            Me.Category = category
            Me.SettingsProperty = settingsProp
            Me.IsEnabled = enabled
        End Sub
    End Class
End Class
