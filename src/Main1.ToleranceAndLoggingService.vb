Imports System.Collections.Concurrent
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text
Imports ChartDirector
Imports ChartDirector.Chart
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' This is the utility called by ChartScreenIntiliazation and ChartTimer_Tick. It calcuates the HIGH and LOW
    ''' band alarm settings and then calls the checkup values routine to determine if the HIGH or LOW alarm has been reached.
    ''' </summary>
    ''' <param name="SeriesCount"></param>
    ''' <remarks></remarks>
    Private Sub UpdateToleranceBands(ByVal SeriesCount As Object, ByVal profileStatus As String)
        ' Without a chart manager there is nothing to chart or check, so the whole update is
        ' skipped, including the alarm checks and the paused-state display.
        If ChartManager Is Nothing Then Return
        Dim seriesIndex As Integer
        ' SeriesCount arrives as an Object and is parsed from its string form. A null, a
        ' non-numeric value, or an index outside 0 to GetSeriesCount()-1 ends the update early.
        If Not Integer.TryParse(SeriesCount?.ToString(), seriesIndex) OrElse seriesIndex < 0 OrElse seriesIndex >= ChartManager.GetSeriesCount() Then
            Return
        End If

        Try
            If ChartManager IsNot Nothing Then ChartManager.ChartViewer.Enabled = True
        Catch exception As Exception
            Return
        End Try

        Try
            ' The accumulator always takes its count from series 0, whatever index was passed. If
            ' the read throws, the update ends here.
            Chart1Accumulator = ChartManager.GetSeriesPointCount(0)
        Catch exception As Exception
            Return
        End Try

        'CHECK IF AXIS HAS BEEN CHANGED
        If AxisRecalcFlag Then
            Try
                ' AxisRecalcFlag is cleared only after all four conversions and setters succeed.
                ' If any of them throws, the flag stays set and the axes are applied again on the
                ' next call.
                ChartManager.SetLeftAxisMin(Convert.ToDouble(SetupInfoTemp.YaxisMinL))
                ChartManager.SetLeftAxisMax(Convert.ToDouble(SetupInfoTemp.YaxisMaxL))
                ChartManager.SetRightAxisMin(Convert.ToDouble(SetupInfoTemp.YaxisMinR))
                ChartManager.SetRightAxisMax(Convert.ToDouble(SetupInfoTemp.YaxisMaxR))
                AxisRecalcFlag = False
            Catch ex As Exception
            End Try
        End If

        ' When SingleSP1 is false, PV1Number picks the source zone: 0 and 1 both read zone 1, and
        ' 2 to 4 read the matching zone. Any other number leaves PV1 and ZoneLabel1 holding their
        ' previous values.
        If Not SingleSP1 Then
            Select Case SetupInfoTemp.PV1Number
                Case 0, 1
                    PV1 = Convert.ToDouble(ZonePV1)
                    ZoneLabel1 = Zone1Lbl.Text
                Case 2
                    PV1 = Convert.ToDouble(ZonePV2)
                    ZoneLabel1 = Zone2Lbl.Text
                Case 3
                    PV1 = Convert.ToDouble(ZonePV3)
                    ZoneLabel1 = Zone3Lbl.Text
                Case 4
                    PV1 = Convert.ToDouble(ZonePV4)
                    ZoneLabel1 = Zone4Lbl.Text
            End Select
        Else
            PV1 = Convert.ToDouble(ZonePV1)
            ZoneLabel1 = Zone1Lbl.Text
        End If

        If Not SingleSP2 Then
            ' WELVIMEXConfig decides how PV2Number maps to a zone. Any config outside the two listed
            ' groups leaves PV2 and ZoneLabel2 unchanged from the last call.
            Select Case SetupInfoTemp.WELVIMEXConfig
                Case "1", "2", "3", "4"
                    Select Case SetupInfoTemp.PV2Number
                        Case 0, 1
                            PV2 = Convert.ToDouble(ZonePV1)
                            ZoneLabel2 = Zone1Lbl.Text
                        Case 2
                            PV2 = Convert.ToDouble(ZonePV2)
                            ZoneLabel2 = Zone2Lbl.Text
                        Case 3
                            PV2 = Convert.ToDouble(ZonePV3)
                            ZoneLabel2 = Zone3Lbl.Text
                        Case 4
                            PV2 = Convert.ToDouble(ZonePV4)
                            ZoneLabel2 = Zone4Lbl.Text
                    End Select
                ' In these configs the value comes from the zone one above PV2Number, while the
                ' label comes from the zone equal to it. For example, PV2Number 2 reads ZonePV3
                ' and takes Zone2Lbl's text. PV2Number 0 or 4 matches no case and changes nothing.
                Case "6", "7", "8", "9", "A", "B", "C"
                    Select Case SetupInfoTemp.PV2Number
                        Case 1
                            PV2 = Convert.ToDouble(ZonePV2)
                            ZoneLabel2 = Zone1Lbl.Text
                        Case 2
                            PV2 = Convert.ToDouble(ZonePV3)
                            ZoneLabel2 = Zone2Lbl.Text
                        Case 3
                            PV2 = Convert.ToDouble(ZonePV4)
                            ZoneLabel2 = Zone3Lbl.Text
                    End Select
            End Select
        Else
            PV2 = Convert.ToDouble(ZonePV2)
            ZoneLabel2 = Zone2Lbl.Text
        End If

        ' A setpoint shown as three or four dashes skips the zone 1 band parsing and alarm checks
        ' entirely.
        If SetpointTemperature <> "---" AndAlso SetpointTemperature <> "----" Then

            Try
                ' An empty high-band text keeps the previous HB1. A conversion failure shows a
                ' message box and also keeps the old limit.
                If Not String.IsNullOrEmpty(BandHighTxt) Then
                    HB1 = Convert.ToDouble(BandHighTxt)
                End If
            Catch e As Exception
                MessageBox.Show("Error7")
            End Try

            Try
                LB1 = Convert.ToDouble(BandLow)
            Catch e As Exception
                MessageBox.Show("Error9")
            End Try

            ' ResetFlag is cleared before the event mode is read, because GetToleranceEventFlag
            ' sets it back to True in mode 1. The resulting EventFlag is also reused for the zone
            ' 2 checks below.
            ResetFlag = False 

            'If Resetflag = False then No tolerance event has been acknowledged by the operator. 
            EventFlag = GetToleranceEventFlag()
            ' Low is checked before high. Because CheckToleranceAlarm does nothing once the state
            ' is non-zero, whichever band trips first is the one that stays latched: 2 for low, 1
            ' for high.
            If SetupInfoTemp.LowBandTolCkBx1 Then
                CheckToleranceAlarm(PV1, LB1, False, 2, ToleranceAlarm, ToleranceAlarmFlag1, EventFlag)
            End If

            If SetupInfoTemp.HighBandTolCkBx1 Then
                CheckToleranceAlarm(PV1, HB1, True, 1, ToleranceAlarm, ToleranceAlarmFlag1, EventFlag)
            End If
        End If
        If SetpointTemperature2 <> "---" AndAlso SetpointTemperature2 <> "----" Then

            Try
                If Not String.IsNullOrEmpty(BandHighTxt2) Then
                    HB2 = Convert.ToDouble(BandHighTxt2)
                End If
            Catch e As Exception
                MessageBox.Show("Error8")
            End Try

            Try
                LB2 = Convert.ToDouble(BandLow2)
            Catch e As Exception
                MessageBox.Show("Error10")
            End Try

            ' ResetFlag2 is cleared only when the zone 2 low-band check is enabled. Zone 2 uses
            ' codes 4 for low and 3 for high, so both zones can be told apart.
            If SetupInfoTemp.LowBandTolCkBx2 Then
                ResetFlag2 = False
                CheckToleranceAlarm(PV2, LB2, False, 4, ToleranceAlarm2, ToleranceAlarmFlag2, EventFlag)
            End If

            If SetupInfoTemp.HighBandTolCkBx2 Then
                CheckToleranceAlarm(PV2, HB2, True, 3, ToleranceAlarm2, ToleranceAlarmFlag2, EventFlag)
            End If
        End If
        ' Paused is shown only when the caller reports "Paused" and PauseFlg is also set. Neither
        ' condition alone changes the buttons or the status label.
        If profileStatus = "Paused" AndAlso PauseFlg Then
            StopRecordBtn.Visible = False
            RecordingBtn.Visible = True

            GraphStatLbl.Text = "Paused"
            GraphStatLbl.BackColor = Color.Yellow
        End If
    End Sub


    ''' <summary>
    ''' Maps the tolerance event mode to whether alarms may be raised at all. Mode 0 never allows
    ''' them. Mode 1 always allows them and marks the reset. Mode 2 allows them only while the step
    ''' type label reads "Soak". Modes 3 to 10 follow one toggle each.
    ''' </summary>
    Private Function GetToleranceEventFlag() As Boolean
        Select Case DataLogSettingsTemp.TolEventCmBx
            Case 0
                Return False
            Case 1
                ResetFlag = True
                Return True
            Case 2
                Return (StepTypeValue1.Text = "Soak")
            Case 3 To 10
                If _toleranceToggles Is Nothing Then Return False
                ' Modes 3 to 10 map to toggle indexes 0 to 7. For example, mode 5 gives index 2. A
                ' missing array or an index past its end yields False.
                Dim toggleIndex As Integer = DataLogSettingsTemp.TolEventCmBx - 3
                If toggleIndex < 0 OrElse toggleIndex >= _toleranceToggles.Length Then Return False
                ' A toggle counts only when it is both checked and visible, so a hidden but
                ' checked toggle does not enable alarms.
                Return _toleranceToggles(toggleIndex).Checked AndAlso _toleranceToggles(toggleIndex).Visible

        End Select
        Return False
    End Function


    ''' <summary>
    ''' Latches a band alarm through the ByRef arguments, so the caller's own state and flag fields
    ''' are updated. Nothing here clears them, so an alarm stays set until other code resets the
    ''' state to 0.
    ''' </summary>
    Private Sub CheckToleranceAlarm(ByVal pvValue As Double, ByVal bandLimit As Double, ByVal isHigh As Boolean,
                                     ByVal alarmValue As Integer, ByRef alarmState As Integer, ByRef alarmFlag As Boolean,
                                     ByVal eventActive As Boolean)
        If Not eventActive OrElse alarmState <> 0 Then Return
        ' The comparisons are strict. With a high limit of 105, a PV of 105.0 does not trip, while
        ' 105.1 sets the state to alarmValue and the flag to True. Low limits work the same way in
        ' the other direction.
        If (isHigh AndAlso pvValue > bandLimit) OrElse (Not isHigh AndAlso pvValue < bandLimit) Then
            alarmState = alarmValue
            alarmFlag = True
        End If
    End Sub

    Private Sub ProcessAutoSave()
        Try
            ' Both conditions are always evaluated because the operator is And rather than
            ' AndAlso. A null settings object throws, and the empty Catch silently ignores it.
            If SetupInfoTemp.AutoSave = True And ProfileStatusValue1.Text = "Running" Then
                ' Each tick adds the timer interval converted to seconds. For example, a 1000 ms
                ' interval adds 1.0 per tick while running.
                AutoSaveElapsedTime += ChartTimer.Interval / 1000
                Dim TargetSeconds As Double = 0.0

                ' Frequency is converted to seconds: 5 minutes becomes 300. Any unit value other
                ' than 0, 1 or 3, including 2, leaves the target at 0, so the flag is raised on
                ' the first running tick.
                Select Case SetupInfoTemp.AutoSaveTime
                    Case 0 'minutes                                       
                        TargetSeconds = (SetupInfoTemp.AutoSaveFreq * 60)
                    Case 1 'hours                                         
                        TargetSeconds = (SetupInfoTemp.AutoSaveFreq * 3600)
                    Case 3 'days                                          
                        TargetSeconds = (SetupInfoTemp.AutoSaveFreq * 86400)
                End Select

                'If the elapsed time is geater than the 'Save After' value, actually save the file
                If AutoSaveElapsedTime > TargetSeconds Then
                    SummarySaveFlag = True
                End If
            Else
                ' Leaving the Running state or turning auto-save off restarts the countdown from
                ' zero.
                AutoSaveElapsedTime = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Disable the old historical database TimerEvent so it stops recording.
    ''' DataLoggingService now handles all data collection.
    ''' </summary>
    Private Sub DisableOldDataTimer()
        Try
            If DataTimer IsNot Nothing Then
                DataTimer.Enabled = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' ============================================================
    ' Data Log Viewer Integration - Historical Data Viewer
    ' ============================================================

    Private Sub ShowDataLogViewer()
        Try
            ' Only one log viewer is kept open. An existing, undisposed instance is brought
            ' forward instead of creating a second one.
            If _dataLogViewer IsNot Nothing AndAlso Not _dataLogViewer.IsDisposed Then
                _dataLogViewer.BringToFront()
                _dataLogViewer.Focus()
                Return
            End If

            ' _dbPath and _databaseManager are assigned in InitializeDataLoggingService, so
            ' opening the viewer before that runs passes their unset values.
            _dataLogViewer = New DataLogViewerDialog(_dbPath, _databaseManager)
            ' Clearing the field when the form closes lets the next call build a fresh viewer
            ' rather than touching a closed one.
            AddHandler _dataLogViewer.FormClosed, Sub(sender, args)
                                                       _dataLogViewer = Nothing
                                                   End Sub
            _dataLogViewer.Show()
        Catch ex As Exception
            MessageBox.Show($"Error opening data log viewer: {ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ============================================================
    ' Data Logging Service Initialization and Control
    ' ============================================================

    ''' <summary>
    ''' Initialize the data logging service with components.
    ''' </summary>
    Private Sub InitializeDataLoggingService()
        Try
            ' The same CommonApplicationData path is rebuilt independently in
            ' HistoricalDataViewerMenuItem_Click. Both must change together, or the viewer will
            ' look for a different file than the one being logged to.
            Dim appDataPath As String = Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                "ProcessView",
                "ProcessData.db")

            _dbPath = appDataPath

            Dim dbDirectory As String = Path.GetDirectoryName(appDataPath)
            If Not Directory.Exists(dbDirectory) Then
                Directory.CreateDirectory(dbDirectory)
            End If

            ' The equipment name falls back to "Unknown" when no setup info exists. It becomes
            ' "Equipment" when reading the name throws.
            Dim equipmentName As String = "Unknown"
            Try
                If SetupInfoTemp IsNot Nothing Then
                    equipmentName = SetupInfoTemp.WelvimexName
                End If
            Catch
                equipmentName = "Equipment"
            End Try

            ' The log interval defaults to 10 seconds and is scaled by units: 0 is seconds, 1 is
            ' minutes and 2 is hours. For example, 5 with units 1 gives 300. An unparsable value
            ' or an unknown unit keeps 10, and unlike GetDataLogIntervalFromSettings there is no
            ' 4-second minimum here.
            Dim logIntervalSeconds As Integer = 10
            Try
                If DataLogSettingsTemp IsNot Nothing Then
                    Dim intervalValue As Integer = 0
                    If Integer.TryParse(DataLogSettingsTemp.LogIntervalValue, intervalValue) Then
                        Select Case DataLogSettingsTemp.UnitsCmboBx
                            Case 0 : logIntervalSeconds = intervalValue
                            Case 1 : logIntervalSeconds = intervalValue * 60
                            Case 2 : logIntervalSeconds = intervalValue * 3600
                        End Select
                    End If
                End If
            Catch ex As Exception
            End Try

            Dim samplingInterval As Integer = 4

            _loggingConfig = New LoggingConfiguration(equipmentName, samplingInterval, logIntervalSeconds)

            ' The database manager must exist before parameter definitions are read and before the
            ' logging service is built, since both use it.
            _databaseManager = New DatabaseManager(appDataPath)
            _parameterDefinitions = _databaseManager.GetAllParameterDefinitions()

            ' Initialize ProcessDataStore (decoupled data storage component)
            _processDataStore = New ProcessDataStore()

            ' Initialize ParameterUnitsHelper for unit conversion
            _unitsHelper = New ParameterUnitsHelper(SetupInfoTemp)

            ' Create DataCollector with configuration (not in background yet - just instantiated)
            _dataCollector = New DataCollector(Me, _loggingConfig, DataLogSettingsTemp, SetupInfoTemp)
            ' The collector is linked to the process data store before it is handed to the logging
            ' service.
            _dataCollector.SetProcessDataStore(_processDataStore)  ' Link collector to store
            _loggingService = New DataLoggingService(
                _databaseManager,
                _dataCollector,
                _loggingConfig,
                _ChartManager,
                SetupInfoTemp,
                DataLogSettingsTemp,
                Variables)

            ' The flag is set only when every step above succeeded. StartDataLoggingSession,
            ' StopDataLoggingSession and IsDataLoggingActive all test it, so a partial failure
            ' leaves logging inert even if some fields were assigned.
            _loggingServiceInitialized = True
        Catch ex As Exception
            MessageBox.Show($"Failed to initialize data logging service:{vbCrLf}{ex.Message}", "Initialization Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Refresh DataCollector settings from SetupInfoTemp and DataLogSettingsTemp.
    ''' </summary>
    Public Sub RefreshDataCollectorSettings()
        ' Exceptions from the refresh are swallowed, so a failed refresh leaves the collector's
        ' previous settings in place without notice.
        Try
            If _dataCollector IsNot Nothing Then
                _dataCollector.RefreshSettings()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Event handler for logging session started
    ''' </summary>
    Private Sub OnLoggingSessionStarted(sessionId As Integer, sessionName As String)
        Try
            ' An event raised off the UI thread is passed to it with Invoke, which blocks that
            ' thread until the UI thread finishes the refresh. A call made on the UI thread
            ' refreshes directly.
            If InvokeRequired Then
                Invoke(Sub() RefreshDataCollectorSettings())
            Else
                RefreshDataCollectorSettings()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Event handler for logging session ended
    ''' </summary>
    Private Sub OnLoggingSessionEnded(sessionId As Integer)
        Try
            If InvokeRequired Then
                Invoke(Sub() RefreshDataCollectorSettings())
            Else
                RefreshDataCollectorSettings()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Event handler for logging errors
    ''' </summary>
    Private Sub OnLoggingError(errorMessage As String)
    End Sub

    ''' <summary>
    ''' Start a data logging session
    ''' </summary>
    Public Sub StartDataLoggingSession(sessionName As String)
        Try
            If Not _loggingServiceInitialized Then Return
            ' Starting while a session is already active is ignored, so the existing session and
            ' _currentSessionId are kept.
            If _loggingService.IsLogging Then Return
            _currentSessionId = _loggingService.StartSession(sessionName)
        Catch ex As Exception
            MessageBox.Show($"Failed to start logging session:{vbCrLf}{ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Stop the current logging session
    ''' </summary>
    Public Sub StopDataLoggingSession()
        Try
            If Not _loggingServiceInitialized Then Return
            ' Stopping when no session is active is a no-op rather than an error.
            If Not _loggingService.IsLogging Then Return
            _loggingService.StopSession()
        Catch ex As Exception
            MessageBox.Show($"Failed to stop logging session:{vbCrLf}{ex.Message}", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Check if data logging is currently active
    ''' </summary>
    Public Function IsDataLoggingActive() As Boolean
        Try
            ' Reports False both before initialization and when the service throws, so callers
            ' cannot tell those cases from "not logging".
            If Not _loggingServiceInitialized Then Return False
            Return _loggingService.IsLogging
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get current logging session information
    ''' </summary>
    Public Function GetLoggingSessionInfo() As String
        Try
            ' This checks the service object rather than the initialized flag.
            If _loggingService Is Nothing Then Return "Logging service not initialized"
            Return _loggingService.GetSessionInfo()
        Catch ex As Exception
            Return "Error getting session info"
        End Try
    End Function

    Private Sub Main1_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        ' The handler runs on every visibility change. _sessionStarted makes the automatic start
        ' happen once, and it is set only when a session actually starts, so with PowerOnChkBx off
        ' each later show checks again.
        If Me.Visible AndAlso Not _sessionStarted Then
            Try
                If _loggingService IsNot Nothing AndAlso Not _loggingService.IsLogging Then
                    Dim equipmentName As String = "Equipment"
                    Try
                        If SetupInfoTemp IsNot Nothing Then equipmentName = SetupInfoTemp.WelvimexName
                    Catch
                    End Try

                    Dim profileName As String = ""
                    Try
                        ' A profile name is added only while the profile status reads Running or
                        ' Paused. Otherwise the session name carries no profile part.
                        Select Case ProfileStatusValue1.Text
                            Case "Running", "Paused"
                                If ProfileCmBx.SelectedItem IsNot Nothing Then
                                    profileName = ProfileCmBx.SelectedItem.ToString().Trim()
                                End If
                        End Select
                    Catch
                    End Try

                    ' Only start logging session if Power On Start is enabled
                    If DataLogSettingsTemp.PowerOnChkBx Then
                        ' The session name joins the equipment name, an optional profile name and
                        ' a timestamp with underscores. For example, "Oven3" with profile "RampA"
                        ' gives "Oven3_RampA_" followed by the time in yyyy-MM-dd_HHmmss form.
                        Dim sessionName As String = equipmentName
                        If Not String.IsNullOrEmpty(profileName) Then sessionName &= "_" & profileName
                        sessionName &= "_" & DateTime.Now.ToString("yyyy-MM-dd_HHmmss")

                        _currentSessionId = _loggingService.StartSession(sessionName)
                        _sessionStarted = True
                    End If
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub HistoricalDataViewerMenuItem_Click(sender As Object, e As EventArgs) Handles HistoricalDataViewerMenuItem.Click
        Try
            ' The path is rebuilt here rather than taken from _dbPath, so this works even if the
            ' logging service never initialized.
            Dim dbPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "ProcessData.db")

            If Not File.Exists(dbPath) Then
                MessageBox.Show("Database not found. Please start a logging session first." & vbCrLf & vbCrLf & "Expected location: " & dbPath, "Database Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Unlike ShowDataLogViewer, each click opens a new viewer window. A missing profile
            ' selection passes Nothing as the profile name.
            Dim viewer As New HistoricalViewerForm(dbPath, SetupInfoTemp, DataLogSettingsTemp)
            viewer.SetLiveChartManager(ChartManager)
            viewer.SetExportContext(BatchInfo, UserNotes,
                                    ProfileCmBx.SelectedItem?.ToString(),
                                    PV1Title,
                                    GlobalVariables.Version)
            viewer.Show()
        Catch ex As Exception
            MessageBox.Show("Error opening Historical Viewer:" & vbCrLf & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Diagnostic method to verify DataLoggingService is properly initialized and running.
    ''' Displays buffer status, session information and the database path.
    ''' </summary>
    Public Sub RunLoggingDiagnostics()
        Try
            If _loggingService Is Nothing Then
                MessageBox.Show("Logging service not initialized", "Logging Diagnostics", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The report joins session info, buffer status and database path. Any exception while
            ' building or showing it is ignored silently.
            Dim diagnostics As New StringBuilder()
            diagnostics.AppendLine("=== DataLoggingService Diagnostics ===")
            diagnostics.AppendLine(_loggingService.GetSessionInfo())
            diagnostics.AppendLine("Buffer Status: " & _loggingService.GetBufferStatus())
            diagnostics.AppendLine("Database Path: " & _dbPath)

            MessageBox.Show(diagnostics.ToString(), "Logging Diagnostics", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Converts the data log interval from SetupForm into total seconds.
    ''' </summary>
    Private Function GetDataLogIntervalFromSettings() As Integer
        Try
            ' A value CInt cannot convert throws, and the Catch returns the 10-second default.
            Dim intervalValue As Integer = CInt(DataLogSettingsTemp.LogIntervalValue)
            Select Case DataLogSettingsTemp.UnitsCmboBx
                Case 0  ' Seconds
                    ' Seconds are floored at 4, so a setting of 2 becomes 4. Minutes and hours get
                    ' no floor, so 0 minutes returns 0.
                    Return Math.Max(intervalValue, 4)
                Case 1  ' Minutes
                    Return intervalValue * 60
                Case 2  ' Hours
                    Return intervalValue * 3600
                Case Else
                    Return 10
            End Select
        Catch ex As Exception
            Return 10  ' Default to 10 seconds if parsing fails
        End Try
    End Function

    ''' <summary>
    ''' Clean up any resources being used.
    ''' </summary>
    ''' <param name="disposing">True if managed resources should be disposed; otherwise, false.</param>
    <System.Diagnostics.DebuggerNonUserCodeAttribute()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Designer components are released only on an explicit dispose, while the base dispose
            ' always runs through Finally even if that release throws.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
