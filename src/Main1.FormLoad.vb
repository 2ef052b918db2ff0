Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading
Imports ChartDirector
Imports MBAXPLib
Imports Nancy.Json


Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ' Define the required property for chart view area
    Private ReadOnly Property WinChartViewer1 As ChartDirector.WinChartViewer
        Get
            ' Returns Nothing until ChartManager exists, so callers must allow for a missing chart
            ' viewer during early load.
            Return ChartManager?.ChartViewer
        End Get
    End Property
    ' --- Properties ---
    Private ReadOnly Property WinViewPortControl1 As ChartDirector.WinViewPortControl
        Get
            ' Follows the same rule as WinChartViewer1: Nothing while ChartManager is unset.
            Return ChartManager?.ViewPortControl
        End Get
    End Property

    Private WithEvents HistoricalDataMenuItem As ToolStripMenuItem

    ''' <summary>
    ''' Builds the screen in a fixed order: settings load, data structures, logging, the
    ''' device-specific layout, the overview-grid status, scaling, layout and theme. Any exception
    ''' skips every later step and is shown in a message, so a failure in the middle leaves the grid,
    ''' theme and timers unset.
    ''' </summary>
    Private Sub Main1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Chart.setLicenseCode("YOUR-CHARTDIRECTOR-LICENSE-CODE")
            Dim avaliableColors As ThemeManager.ThemeColors = ThemeManager.Colors

            ' Collapsible layout will be initialized in InitializeCollapsibleLayout()
            ' after all controls are properly positioned

            ' Initialize toggle switches array after InitializeComponent
            _toleranceToggles = New ModernToggleSwitch() {Toggle1, Toggle2, Toggle3, Toggle4, Toggle5, Toggle6, Toggle7, Toggle8}



            ' Setup basic form properties
            ConfigureBasicFormProperties()

            ' Initialize chart and communication settings
            InitializeChartAndCommunication()

            ' Configure update rates based on device type
            ConfigureUpdateRates()

            ' Initialize data structures and load settings
            InitializeDataStructures()

            ' Load file paths and configuration
            LoadConfigurationFiles()

            ' Configure MCT4-specific settings
            ConfigureControllerSpecificSettings()

            ' Initialize trending and timers
            InitializeTrendingAndTimers()

            ' Setup UI and combo boxes
            ConfigureUserInterface()

            ' Initialize data logging components
            ConfigureDataLogging()

            ' Final UI updates
            PerformFinalUIUpdates()

            ' Create WELVIMEX data tables after all UI configuration
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ' The WELVIMEX tables are built only for channel number 0, and only after the UI steps
                ' above.
                CreateWELVIMEXDataTables()
            End If

            UpdateDurationDisplay()

            ' Initialize DataLoggingService FIRST
            InitializeDataLoggingService()

            ' Registers this control with the logging service before chart feeding begins.
            _loggingService.SetControlMain(Me)

            ' Disable old data timer after DataLoggingService is started
            DisableOldDataTimer()

            If _loggingService IsNot Nothing Then

                ' Chart feeding starts only after the older data timer has been switched off just
                ' above.
                _loggingService.StartChartFeeding()
            End If

            ' Initialize Zone Alarm System with real-time PV monitoring
            InitializeZoneAlarmSystem()

            ' Initialize Series Name Mapper for trend labels
            _seriesNameMapper = New SeriesNameMapper(SetupInfoTemp)


            ' Initial recording state: the start button is shown and enabled, stop is hidden and
            ' disabled, and the status label reads "Recording / Trends Off" on green.
            RecordingBtn.Enabled = True
            RecordingBtn.Visible = True
            StopRecordBtn.Visible = False
            StopRecordBtn.Enabled = False
            RecordStatusLbl.Text = "Recording" & vbCrLf & "Trends Off"
            RecordStatusLbl.BackColor = Color.LimeGreen


            ' Channel number 20 selects the MCT-4 environmental chamber layout; no other channel
            ' value gets these visibility changes, precision settings or the data-model
            ' subscription.
            If SetupInfoTemp.F4ChannelNumber = 20 Then
                MainStartup.SavePDFFlag = False
                'Environmental Chamber MCT-4
                SetPointPanel.Visible = False
                TimeLbl.Visible = True

                ' The ramp unit decides the time format: 0 gives HH:MM, 1 gives MM:SS, and any
                ' other value or Nothing falls back to HH:MM.
                If SetupInfoTemp.MCT4RampUnit IsNot Nothing Then
                    If SetupInfoTemp.MCT4RampUnit = 0 Then
                        TimeLbl.Text = "HH:MM"
                    ElseIf SetupInfoTemp.MCT4RampUnit = 1 Then
                        TimeLbl.Text = "MM:SS"
                    Else
                        TimeLbl.Text = "HH:MM"
                    End If
                Else
                    TimeLbl.Text = "HH:MM"
                End If

                ' The MCT-4 layout has no cascade or cooling PID readouts, so those fields are
                ' hidden and both cascade flags are cleared for code that reads them later.
                CascadeInnerValueLbl1.Visible = False
                CascadeInnerValueLbl2.Visible = False
                CascadeInner1.Visible = False
                CascadeInner2.Visible = False
                PIDCoolLbl1.Visible = False
                PIDCoolLbl2.Visible = False
                PIDCoolLbl3.Visible = False
                PIDCoolValue1.Visible = False
                PIDCoolValue2.Visible = False
                Cascade1Used = False
                Cascade2Used = False


                ' The fourth loop's setpoint, zone, PID and SP fields are hidden for every MCT-4
                ' configuration.
                CurSPLbl4.Visible = False
                CurSPValue4.Visible = False
                Zone4Lbl.Visible = False
                ZoneValue4.Visible = False

                PIDCoolLbl4.Visible = False
                PIDCoolValue4.Visible = False
                Zone4Lbl.Visible = False
                ZoneValue4.Visible = False

                PIDHeatLbl4.Visible = False
                PIDHeatValue4.Visible = False
                SPLbl4.Visible = False
                SPValue4.Visible = False
                BatchMapMenuItem.Visible = False
                SetupInfoTemp.LimitName1 = "Limit"
                DiagMenuItem.Visible = True

                ' Configuration 4 brings back the third loop's current setpoint, heat PID and zone
                ' while keeping its SP entry and cooling PID hidden.
                If SetupInfoTemp.MCT4Config = 4 Then
                    SPLbl3.Visible = False
                    SPValue3.Visible = False
                    CurSPValue3.Visible = True
                    CurSPLbl3.Visible = True
                    PIDHeatLbl3.Visible = True
                    PIDHeatValue3.Visible = True
                    PIDCoolValue3.Visible = False
                    PIDCoolLbl3.Visible = False
                    Zone3Lbl.Visible = True
                    ZoneValue3.Visible = True
                End If

                ' Runs after every visibility change above.
                MCT4Set.Labels(SetupInfoTemp, Me, My.Forms.Control1, DataLogSettingsTemp, DataLogSetup)

                ' The first limit label is shown only when MCTLimit is True; the second limit
                ' label and status stay hidden in this layout in every case.
                If SetupInfoTemp.MCTLimit = True Then
                    Limit1Lbl.Visible = True
                    Limit1Lbl.Text = "LIMIT"
                End If
                LimitLabel2.Visible = False
                LimitStatus2.Visible = False

                ' All three display precisions come from the same InputScale, so temperature,
                ' process and percent values show the same number of decimals.
                modbusProcessor.TemperatureDecimalPrecision = SetupInfoTemp.InputScale
                modbusProcessor.ProcessDecimalPrecision = SetupInfoTemp.InputScale
                modbusProcessor.PercentDecimalPrecision = SetupInfoTemp.InputScale

                ' Set before SetupDataBinding so binding sees a loaded control; it is set again
                ' further down for every device type.
                Isloaded = True

                SetupDataBinding()


                ' Subscribe to model property changes
                If modbusProcessor IsNot Nothing AndAlso modbusProcessor.DataModel IsNot Nothing Then
                    ' Subscribing only after the binding is set up means
                    ' OnDataModelPropertyChanged fires only for changes made after this point.
                    AddHandler modbusProcessor.DataModel.PropertyChanged, AddressOf OnDataModelPropertyChanged
                End If
            End If

            ' WELVIMEXRowNumber must be a valid index into the startup grid; checking Rows.Count > 0
            ' only makes sure the grid is not empty.
            If My.Forms.MainStartup.DataGridView1.Rows.Count > 0 Then
                My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Value = (modbusProcessor.DataModel.ProgramStatus)

                ' Completed shows as white text on blue in the grid and sets the local status
                ' label's background to white.
                If modbusProcessor.DataModel.ProgramStatus = "Completed" Then
                    ProfileStatusValue1.BackColor = Color.White
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.BackColor = Color.Blue
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.ForeColor = Color.White

                End If


                ' Paused shows black on yellow in the grid and sets a yellow background on the
                ' local label.
                If modbusProcessor.DataModel.ProgramStatus = "Paused" Then
                    ProfileStatusValue1.BackColor = Color.Yellow
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.BackColor = Color.Yellow
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.ForeColor = Color.Black
                End If

                ' Running shows black on lime and is the only status that also writes the label
                ' text. Any other status leaves the colours as they were.
                If modbusProcessor.DataModel.ProgramStatus = "Running" Then
                    ProfileStatusValue1.BackColor = Color.Lime
                    ProfileStatusValue1.Text = "Running"
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.BackColor = Color.Lime
                    My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("ProfileStatus").Style.ForeColor = Color.Black
                End If


            End If

            If My.Forms.MainStartup.DataGridView1.Rows.Count > 0 Then
                ' Copies the step time remaining into the grid once at load.
                My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("StepTime").Value = modbusProcessor.DataModel.StepTimeRemaining
            End If

            If My.Forms.MainStartup.DataGridView1.Rows.Count > 0 Then
                ' Total time is always shown as "NA" at load.
                My.Forms.MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("TotalTime").Value = "NA"
            End If


            ' Initialize our custom FormScaler with design size and scale
            InitializeFormScaling()


            ' Then configure and start timers
            MediumUpdateTimer.Enabled = True

            InitializeCollapsibleLayout()

            ' ==========================================
            ' THEME IMPLEMENTATION START
            ' ==========================================

            ' Apply current theme to this control (and all child controls including ChartManager)
            ThemeManager.ApplyTheme(Me)

            ' Update all theme icons
            UpdateAllThemeIcons()

            ' Subscribe to theme changes for this form
            AddHandler ThemeManager.ThemeChanged, AddressOf OnThemeChangedForMain1

            ' Update button text to match current theme
            If ThemeManager.IsDarkMode Then
                ' The theme button names the mode it switches to, so dark mode shows "Light Mode".
                My.Forms.MainStartup.btnToggleTheme.Text = "☀️ Light Mode"
            Else
                My.Forms.MainStartup.btnToggleTheme.Text = "🌙 Dark Mode"
            End If

            ' ==========================================
            ' THEME IMPLEMENTATION END
            ' ==========================================

            ' Initialize ChartTimerController for interval-based chart timer management
            _chartTimerController = New ChartTimerController(Me)

            ' Runs for every device type, not only the MCT-4 branch.
            Isloaded = True


            ' Force layout manager to update with the new window size
            If _layoutManager IsNot Nothing Then
                ' Forces the layout manager to re-apply the layout after scaling and theming.
                _layoutManager.ForceUpdateLayout()
            End If

            ' Alarm 1 is marked as used with the string values "Used" and "True", and the alarms
            ' menu item is shown on every load that gets this far.
            SetupInfoTemp.AlarmButton1 = "Used"
            SetupInfoTemp.AlarmUsed1 = "True"
            Alarms58MenuItem.Visible = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Main1 failed to load: " & ex.Message, "Load Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub
#Region "Main1_Load Helper Methods"
    ''' <summary>
    ''' Wires up the shared forms and serial settings, then fills DataLogSettingsTemp from the
    ''' database, with appearance overrides from XML, before any series are built.
    ''' </summary>
    Private Sub InitializeChartAndCommunication()
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData,
                       SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph,
                       PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' The port timeout comes from the startup form's ComTimeout.
        ComPort.Timeout = My.Forms.MainStartup.ComTimeout
        ' Resets the auto-save clock for this load.
        AutoSaveElapsedTime = 0.0

        ' CRITICAL: Load DataLogSettings BEFORE ViewModel creates series
        Try
            ' The database lives under the common application data folder at
            ' ProcessView\ProcessData.db.
            Dim dbPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "ProcessData.db")
            Dim dataLogManager As New DataLogConfigurationManager(dbPath)
            Dim deviceType As String = CStr(SetupInfoTemp.WelvimexName)
            Dim rowNumber As Integer = CInt(SetupInfoTemp.WelvimexNumber)

            ' The configuration is looked up by the controller number taken from WelvimexNumber;
            ' Nothing leaves DataLogSettingsTemp as it was.
            Dim dataLogConfig = dataLogManager.LoadConfiguration(rowNumber)
            If dataLogConfig IsNot Nothing Then
                ' Copy the loaded settings to the global DataLogSettingsTemp instance
                CopyDataLogSettings(dataLogConfig, DataLogSettingsTemp)

                ' CRITICAL: Load user colors from XML file (overrides defaults from database)
                Try
                    ' The name carries an WELVIMEX prefix (for example, controller 3 gives
                    ' DataLogSettingsWELVIMEX3.XML), so this is a different file from the
                    ' DataLogSettings3.XML that LoadDataLogSettings reads.
                    Dim settingsFileName As String = $"DataLogSettingsWELVIMEX{rowNumber}.XML"
                    Dim filepath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", settingsFileName)
                    If File.Exists(filepath) Then
                        Dim xmlDataLogSettings = GetDataLogSettings.Readfile(New DataLogSettings(), settingsFileName)
                        If xmlDataLogSettings IsNot Nothing Then
                            ' Only the appearance fields picked out by ChartAppearanceSettings are
                            ' written back onto DataLogSettingsTemp, so all other database values
                            ' remain in place.
                            Dim uiSettings = ChartAppearanceSettings.FromDataLogSettings(xmlDataLogSettings)
                            uiSettings.SaveToDataLogSettings(DataLogSettingsTemp)
                        End If
                    End If
                Catch ex As Exception
                    ' If XML load fails, we still have database colors - not critical
                End Try
            End If
        Catch ex As Exception
            ' If loading fails, continue with defaults - not critical

        End Try

        ' _dataCollector may still be Nothing at this point, and then the Variables form is not
        ' passed on.
        If _dataCollector IsNot Nothing Then
            _dataCollector.SetVariablesForm(Variables)
        End If
    End Sub

    ' Helper to copy DataLogSettings properties via reflection
    Private Sub CopyDataLogSettings(source As DataLogSettings, target As DataLogSettings)
        ' If either argument is Nothing, nothing is copied.
        If source Is Nothing OrElse target Is Nothing Then Exit Sub
        ' Every public property of DataLogSettings is considered; read-only and write-only ones
        ' are skipped.
        Dim props = GetType(DataLogSettings).GetProperties()
        For Each prop In props
            Try
                If prop.CanRead AndAlso prop.CanWrite Then
                    Dim value = prop.GetValue(source, Nothing)
                    ' Values are assigned as they are, so reference-typed values end up shared
                    ' between source and target.
                    prop.SetValue(target, value, Nothing)
                End If
            Catch ex As Exception
                ' Ignore property copy errors

            End Try
        Next

    End Sub

    ''' <summary>
    ''' Scaling is skipped on Windows 7 (OS version 6.1) and whenever the startup menu's
    ''' DisplayScale is True.
    ''' </summary>
    Private Sub InitializeFormScaling()
        Dim osVersion As Version = Environment.OSVersion.Version
        Dim isWindows7 As Boolean = (osVersion.Major = 6 And osVersion.Minor = 1)
        If Not (isWindows7 Or MainStartup.Menus.DisplayScale = True) Then
            FormScaler.RegisterDesignSize(Me)
            FormScaler.ScaleControl(Me)
            ' The menu is scaled after ScaleControl, using the LastFontScale it reads at that
            ' point.
            FormScaler.ScaleMenu(MenuStrip2, FormScaler.LastFontScale)
        End If
    End Sub

    Private Sub ConfigureBasicFormProperties()
        ' Double buffering reduces flicker during the frequent redraws.
        Me.DoubleBuffered = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Channel number 0 gets 3000 and every other channel gets 4500; all ten update rates on the
    ''' startup form are set to the same value.
    ''' </summary>
    Private Sub ConfigureUpdateRates()
        ' Configure update rates based on device type
        Dim rate As Integer = If(SetupInfoTemp.F4ChannelNumber = 0, 3000, 4500)
        MainStartup.UpdateRate1 = rate
        MainStartup.UpdateRate2 = rate
        MainStartup.UpdateRate3 = rate
        MainStartup.UpdateRate4 = rate
        MainStartup.UpdateRate5 = rate
        MainStartup.UpdateRate6 = rate
        MainStartup.UpdateRate7 = rate
        MainStartup.UpdateRate8 = rate
        MainStartup.UpdateRate9 = rate
        MainStartup.UpdateRate10 = rate
    End Sub

    ''' <summary>
    ''' The step summary table is always built; cascade inputs are set only when an IP address is
    ''' configured.
    ''' </summary>
    Private Sub InitializeDataStructures()
        CreateSummaryStepDataTable()
        StartStepTxBx.Text = "1"
        If SetupInfoTemp.IPAddress IsNot Nothing Then
            InitializeCascadeInputs()
        End If
    End Sub

    ''' <summary>
    ''' DataColumnCollection.Add throws on a duplicate column name, so this must run only once for
    ''' each SummaryStepData table.
    ''' </summary>
    Private Sub CreateSummaryStepDataTable()
        With SummaryStepData.Columns
            .Add("StepNumber", GetType(Integer))
            .Add("StepType", GetType(String))
            .Add("StepDataPts", GetType(Integer))

            .Add("StepMaxError", GetType(Double))
            .Add("StepMinError", GetType(Double))
            .Add("StepAvgError", GetType(Double))
            .Add("StepStdError", GetType(Double))
            .Add("TolHigh", GetType(Double))
            .Add("TolLow", GetType(Double))
            .Add("MaxPVOuter", GetType(Double))
            .Add("MinPVOuter", GetType(Double))
            .Add("MaxPVInner", GetType(Double))
            .Add("MinPVInner", GetType(Double))

            ' The second set repeats the first with a "2" suffix so two loops can be summarised in
            ' the same row.
            .Add("StepMaxError2", GetType(Double))
            .Add("StepMinError2", GetType(Double))
            .Add("StepAvgError2", GetType(Double))
            .Add("StepStdError2", GetType(Double))
            .Add("TolHigh2", GetType(Double))
            .Add("TolLow2", GetType(Double))
            .Add("MaxPVOuter2", GetType(Double))
            .Add("MinPVOuter2", GetType(Double))
            .Add("MaxPVInner2", GetType(Double))
            .Add("MinPVInner2", GetType(Double))

            .Add("StartTime", GetType(Date))
            .Add("EndTime", GetType(Date))

            .Add("PVStdDev", GetType(Double))
            .Add("PVStdDev2", GetType(Double))

            .Add("TargetSP", GetType(Double))
            .Add("TargetSP2", GetType(Double))

            .Add("PVAvg", GetType(Double))
            .Add("PVAvg2", GetType(Double))
        End With
    End Sub

    ''' <summary>
    ''' Both the primary and secondary cascade inputs of each loop start as that loop's zone name.
    ''' </summary>
    Private Sub InitializeCascadeInputs()
        CascadeSecInput1 = SetupInfoTemp.ZoneName1
        CascadePriInput1 = SetupInfoTemp.ZoneName1
        CascadeSecInput2 = SetupInfoTemp.ZoneName2
        CascadePriInput2 = SetupInfoTemp.ZoneName2
    End Sub

    ''' <summary>
    ''' Settings files are read only when an IP address is set; otherwise FolderPath and DateFormat
    ''' stay as they were.
    ''' </summary>
    Private Sub LoadConfigurationFiles()
        If SetupInfoTemp.IPAddress IsNot Nothing Then
            LoadDataLogSettings()
            LoadReportSettings()
            ' FolderPath is read after the file load so it picks up the value from the XML.
            FolderPath = DataLogSettingsTemp.DataFileFolderPath
            ' An empty or "0" date format falls back to MM/dd/yyyy.
            If String.IsNullOrEmpty(DataLogSettingsTemp.DateFormat) Or DataLogSettingsTemp.DateFormat = "0" Then
                DataLogSettingsTemp.DateFormat = "MM/dd/yyyy"
            End If
        End If
    End Sub

    ''' <summary>
    ''' For controller 3, for example, this reads DataLogSettings3.XML, stores the result in
    ''' MainStartup.DataLogSettings3 and writes it back to the same file.
    ''' </summary>
    Private Sub LoadDataLogSettings()
        Dim settingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim settingsFileName As String = $"DataLogSettings{SetupInfoTemp.WelvimexNumber}.XML"
        Dim dataLogSettingsFile = Path.Combine(settingsFolder, settingsFileName)

        If File.Exists(dataLogSettingsFile) Then
            DataLogSettingsTemp = GetDataLogSettings.Readfile(DataLogSettingsTemp, settingsFileName)
            StoreDataLogSettingsInMemory()
            Try
                ' The read settings are written straight back; a failed write is ignored and the
                ' in-memory settings are kept.
                File1.SaveXML(dataLogSettingsFile, DataLogSettingsTemp, GetType(DataLogSettings))
            Catch
                ' Ignore save errors
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works like LoadDataLogSettings but never writes the file back; a missing file leaves
    ''' ReportSettingsTemp unchanged.
    ''' </summary>
    Private Sub LoadReportSettings()
        Dim settingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        Dim settingsFileName As String = $"ReportSettings{SetupInfoTemp.WelvimexNumber}.XML"
        Dim reportSettingsFile = Path.Combine(settingsFolder, settingsFileName)

        If File.Exists(reportSettingsFile) Then
            ReportSettingsTemp = GetReport.Readfile(ReportSettingsTemp, settingsFileName)
            StoreReportSettingsInMemory()
        End If
    End Sub

    ''' <summary>
    ''' Controllers 1 to 5 are handled here directly and 6 to 50 are passed to helpers in blocks of
    ''' ten; any number outside 1 to 50 is not stored.
    ''' </summary>
    Private Sub StoreDataLogSettingsInMemory()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 1
                MainStartup.DataLogSettings1 = DataLogSettingsTemp
            Case 2
                MainStartup.DataLogSettings2 = DataLogSettingsTemp
            Case 3
                MainStartup.DataLogSettings3 = DataLogSettingsTemp
            Case 4
                MainStartup.DataLogSettings4 = DataLogSettingsTemp
            Case 5
                MainStartup.DataLogSettings5 = DataLogSettingsTemp
            Case 6 To 10
                StoreDataLogSettings6To10()
            Case 11 To 20
                StoreDataLogSettings11To20()
            Case 21 To 30
                StoreDataLogSettings21To30()
            Case 31 To 40
                StoreDataLogSettings31To40()
            Case 41 To 50
                StoreDataLogSettings41To50()
        End Select
    End Sub

    ''' <summary>
    ''' Handles controller numbers 6 to 10 only; it is reached from StoreDataLogSettingsInMemory.
    ''' </summary>
    Private Sub StoreDataLogSettings6To10()
        Select Case SetupInfoTemp.WelvimexNumber
            Case 6
                MainStartup.DataLogSettings6 = DataLogSettingsTemp
            Case 7
                MainStartup.DataLogSettings7 = DataLogSettingsTemp
            Case 8
                MainStartup.DataLogSettings8 = DataLogSettingsTemp
            Case 9
                MainStartup.DataLogSettings9 = DataLogSettingsTemp
            Case 10
                MainStartup.DataLogSettings10 = DataLogSettingsTemp
        End Select
    End Sub

#End Region
End Class
