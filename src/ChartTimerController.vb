Imports System.Diagnostics
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms

''' <summary>
''' Handles chart timer events for Main1 form
''' Extracted to reduce complexity and improve error handling
''' </summary>
Public Class ChartTimerController
    Implements IDisposable

    ''' <summary>
    ''' The owning form. Every step reads or writes its state, so each tick only coordinates work
    ''' through it and keeps little state of its own.
    ''' </summary>
    Private ReadOnly _main1 As Main1
    ''' <summary>
    ''' Guard object for Monitor.TryEnter in HandleTimerTick. A tick that finds it held is dropped
    ''' rather than queued.
    ''' </summary>
    Private ReadOnly _lockObj As New Object()
    ''' <summary>
    ''' Times one pass of SafeUnifiedTimerTick. The elapsed milliseconds are copied into MaxTime at
    ''' the end of a full pass, or when a controller is taken offline.
    ''' </summary>
    Private ReadOnly _stopWatch As New Stopwatch()
    ''' <summary>
    ''' Starts at DateTime.MinValue so the five-minute check in OutputDiagnostics passes on the
    ''' first Running tick.
    ''' </summary>
    Private _lastDiagnosticTime As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Counts how many diagnostic snapshots OutputDiagnostics has taken.
    ''' </summary>
    Private _diagnosticCount As Integer = 0

    ' Chart state tracking for shadow removal
    Private _lastConfiguredPointCount As Integer = -1
    Private _lastConfigMode As String = ""
    Private _lastGraphMode As Integer = -1

    ''' <summary>
    ''' Tick count taken when the timed part of a pass starts. _lngFinish takes the matching value
    ''' only when the pass reaches its end.
    ''' </summary>
    Private _lngStart As Long = 0
    Private _lngFinish As Long = 0
    ''' <summary>
    ''' Set once by Dispose(Boolean) so a second Dispose call does nothing.
    ''' </summary>
    Private _disposed As Boolean = False

    ''' <summary>
    ''' Win32 GetTickCount gives the milliseconds since the system started.
    ''' </summary>
    Private Declare Function GetTickCount Lib "kernel32" () As Long

    ' Expose timer status publicly for Main1 to check
    Public Property IsProcessing As Boolean = False

    ''' <summary>
    ''' A null form is rejected here, so every later member can use _main1 without a null check.
    ''' </summary>
    Public Sub New(ByVal main1 As Main1)
        If main1 Is Nothing Then
            Throw New ArgumentNullException(NameOf(main1))
        End If

        _main1 = main1
    End Sub

#Region "Timer Processing"

    ''' <summary>
    ''' Handles the chart timer tick event with thread-safe execution
    ''' </summary>
    Public Sub HandleTimerTick(sender As Object, e As EventArgs)
        ' Try to acquire lock immediately - if timer processing is happening, skip this tick
        If Monitor.TryEnter(_lockObj) Then
            ' This path is reached only after TryEnter has succeeded, so the outer Finally always
            ' owns the lock it releases.
            Try
                ' Set processing status
                IsProcessing = True
                ' Ensure UI thread safety
                If _main1.InvokeRequired Then
                    ' BeginInvoke queues the work on the UI thread and returns at once. The
                    ' Finally below then releases the lock, so the queued pass runs outside the
                    ' lock and without the chart timer being disabled.
                    _main1.BeginInvoke(New MethodInvoker(AddressOf SafeUnifiedTimerTick))
                    Return
                End If

                ' Disable chart timer during processing to prevent reentrancy
                _main1.SetChartTimerEnabled(False)
                ' The chart timer is turned off before the work and back on in the Finally. This
                ' holds even when the pass throws, so a failure never leaves the timer stopped.
                Try
                    ' Wrap timer processing in try-catch to prevent exceptions from propagating
                    Try
                        ' SafeUnifiedTimerTick also catches everything itself, so this inner catch
                        ' only sees what escapes that.
                        SafeUnifiedTimerTick()
                    Catch ex As Exception
                        ' Log the error but don't let it propagate and crash the application
                    End Try
                Finally
                    ' Re-enable chart timer after processing completes
                    _main1.SetChartTimerEnabled(True)
                End Try

            Catch ex As Exception
                ' Log the error but don't let it propagate and crash the application
            Finally
                ' Always clear processing status and release lock
                IsProcessing = False
                ' Runs on every path out of the Try, including the early BeginInvoke return, so
                ' the lock is never left held.
                Monitor.Exit(_lockObj)
            End Try
        Else
            ' Lock is held by another timer tick - skip this tick to prevent reentrancy
            ' Do nothing - just return and let the next timer tick attempt processing
        End If
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order and several of them end the pass early. A profile-sequence
    ''' start, a failed link check or an ActiveSeries result of -1 each skip the UI, run-state,
    ''' chart, auto-save, MaxTime and logging-service steps for this tick.
    ''' </summary>
    Private Sub SafeUnifiedTimerTick()
        Try
            ' Exit early if form is not loaded to prevent COM port access errors
            If Not _main1.Isloaded Then Return

            ' Get profile status once to avoid repeated calls
            Dim profileStatus = _main1.GetProfileStatus()

            ' The profile status read above is reused by the later steps. HandleProfileSequence
            ' and ProcessAutoSave read it again themselves.
            OutputDiagnostics(profileStatus)

            _lngStart = GetTickCount() And &HFFFFFFFFL
            ' Timing starts after diagnostics and covers the form, report, communication and chart
            ' work.
            _stopWatch.Restart()
            UpdateFormAndReport()

            ' True means the next profile in a sequence was just started. The rest of the tick is
            ' skipped, so the next tick works with the new profile.
            If HandleProfileSequence() Then
                Return
            End If

            ' HandleCommunications returns True only on the healthy-link path. Any recovery
            ' attempt, or a rejected control name, ends the tick here.
            If Not HandleCommunications() Then
                Return
            End If

            ' Reached only with a healthy link, so the reconnect failure count starts over from
            ' zero.
            _main1.CommErrorCount = 0

            ' An ActiveSeries result of -1 ends the tick before any run-state or chart work.
            Dim seriesCount As Integer = Find.ActiveSeries(_main1.SetupInfoTemp, _main1, _main1.SetupGraph)
            If seriesCount = -1 Then
                Return
            End If

            UpdateUIStates(profileStatus)
            ProcessRunStateChanges(profileStatus)

            ' Chart, tolerance-band and axis work runs only while GraphStopFlag is set. Auto-save
            ' timing below runs either way.
            If _main1.GraphStopFlag Then
                UpdateChartOperations(seriesCount, profileStatus)
            End If

            ProcessAutoSave()

            _stopWatch.Stop()
            ' MaxTime holds the duration of the last full pass, not a running maximum.
            _main1.MaxTime = _stopWatch.ElapsedMilliseconds
            _lngFinish = GetTickCount() And &HFFFFFFFFL
            _main1.ProcessLoggingServiceTick()

        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

    ''' <summary>
    ''' Takes at most one snapshot every five minutes, and only while the profile is Running and a
    ''' ChartManager exists. The snapshot holds the viewer, the data point index, the first and last
    ''' DataPointTimes as HH:mm:ss, and the span in minutes. All of these stay in local variables.
    ''' </summary>
    Private Sub OutputDiagnostics(profileStatus As String)
        Dim currentTime = DateTime.Now
        ' With _lastDiagnosticTime at DateTime.MinValue the difference is huge, so the first
        ' Running tick always passes the time check.
        If currentTime.Subtract(_lastDiagnosticTime).TotalMinutes < 5 OrElse profileStatus <> "Running" OrElse _main1.ChartManager Is Nothing Then
            Return
        End If

        ' The time is stamped before reading chart state. A later failure in this method still
        ' counts toward the five-minute spacing.
        _lastDiagnosticTime = DateTime.Now
        _diagnosticCount += 1

        Dim viewPortStart = _main1.ChartManager.ChartViewer
        Dim dataPointIndex = _main1.ChartManager.DataPointIndex
        Dim dataPointTimes = _main1.DataPointTimes
        ' With no recorded times, both first and last come out as empty strings.
        Dim firstTime As String = If(dataPointTimes.Count > 0, dataPointTimes(0).ToString("HH:mm:ss"), "")
        Dim lastTime As String = If(dataPointTimes.Count > 0, dataPointTimes(dataPointTimes.Count - 1).ToString("HH:mm:ss"), "")
        ' For example, a first time of 10:00:00 and a last time of 10:12:30 give a span of 12.5.
        ' Fewer than two times give 0.
        Dim timeSpan As Double = If(dataPointTimes.Count >= 2, (dataPointTimes(dataPointTimes.Count - 1) - dataPointTimes(0)).TotalMinutes, 0)
    End Sub

    Private Sub UpdateFormAndReport()
        SelectForm.Used(_main1.Name, _main1, _main1.ComPort, _main1.SetupInfoTemp, _main1.Control, _main1.Alarm11, _main1.Alarm22, _main1.Filename, _main1.Tune, _main1.DataLogSetup, _main1.Limit, _main1.ViewData, _main1.SetupEdit, _main1.F4SetupEdit, _main1.SoftAlarms, _main1.ProfileEditor, _main1.SetupGraph, _main1.PMSetupEdit, _main1.DataLogSettingsTemp, _main1.Variables, _main1.Analog, _main1.Database, _main1.ReportSettingsTemp, _main1.Tolerance, _main1.PidSets)

        ' ReportGoFlag is a one-shot request. It is cleared before the click, so each raise
        ' produces at most one PDF click.
        If Not _main1.ReportGoFlag Then Return

        _main1.ReportGoFlag = False
        ' If ReportTemp is Nothing the request is still consumed, and no click happens.
        _main1.ReportTemp?.PDFBtn.PerformClick()
    End Sub

    Private Function HandleProfileSequence() As Boolean
        ' The status is read again here instead of using the value passed into the tick. VB's And
        ' evaluates both sides, so GetProfileStatus is called even when JoinProfileStart is False.
        If _main1.JoinProfileStart And _main1.GetProfileStatus() = "Completed" Then
            _main1.JoinProfileStart = False
            ' The next profile is selected in the combo box before the start button is clicked.
            ' The click then starts that profile.
            _main1.ProfileCmBx.SelectedItem = _main1.NextProfile
            _main1.ButtonStartProfile.PerformClick()
            If _main1.DataTimer.Enabled Then AddUser.Note("Profile " & _main1.NextProfile & "Started Next In Profile Sequence", _main1, _main1.ViewData, _main1.DataLogSetup, _main1.DataLogSettingsTemp)
            Return True
        End If
        Return False
    End Function

    Private Function HandleCommunications() As Boolean
        ' The healthy case is a CheckCom.Status of False while the port reports connected. A True
        ' status sends the code down the recovery branch below.
        Dim commStatus = CheckCom.Status(_main1.SetupInfoTemp.ComPortNumber.ToString(), _main1)
        If commStatus = False And _main1.ComPort.IsConnected() Then
            ' Turning the chart timer on here overlaps with HandleTimerTick, whose Finally enables
            ' it again anyway.
            _main1.SetChartTimerEnabled(True)
            ' Update CommsPopUp datagridview when communication is restored
            If MainStartup.CommsPopUpFlag AndAlso Application.OpenForms.OfType(Of CommsPopUp)().Any() Then
                ' The CommsPopUp grid is refreshed once. The flag is then cleared so later healthy
                ' ticks do not click again.
                MainStartup.RefreshBtn.PerformClick()
                MainStartup.CommsPopUpFlag = False
            End If

            Return True
        Else
            ' Recovery work happens only while the form is loaded. Otherwise the method simply
            ' reports failure.
            If _main1.Isloaded Then
                ' Only disconnect MQTT if it wasn't disabled by user setting (ServerEnableFlag preserves state set by MainStartup)
                If Not MainStartup.ServerEnableFlag Then
                    ' Takes the MQTT client offline and switches the status labels, indicator
                    ' images and publish timer to the off state. This is skipped when
                    ' ServerEnableFlag is set.
                    Disconnect.MqttClient()
                    MqttSetup.ComLbl.Text = "ProcessView Client Off-Line"
                    MqttSetup.ComLbl.ForeColor = Color.Black
                    MainStartup.ServerOnPxBx.Visible = False
                    MainStartup.ServerOffPxBx.Visible = True
                    MqttSetup.ClientIDLbl.Text = "Client ID#:N/A"
                    MqttSetup.ComStatusLbl.ForeColor = Color.Black
                    MainStartup.PublishTimer.Enabled = False
                End If

                ' The ActiveX port's control name keys the log file path, the log buffer and the
                ' throttled messages.
                Dim axMbaxpName As String = CType(_main1.ComPort, Control).Name

                ' Validate that this is one of the expected AxMbaxp controls (AxMbaxp1-AxMbaxp29)
                If Not (axMbaxpName Like "AxMbaxp[1-9]" OrElse axMbaxpName Like "AxMbaxp1[0-9]" OrElse axMbaxpName Like "AxMbaxp2[0-9]") Then
                    ' A name outside the accepted range ends recovery before any reconnect
                    ' attempt. For example, AxMbaxp30 and AxMbaxp07 are both rejected, while
                    ' AxMbaxp20 matches the 2[0-9] pattern.
                    Dim errorMessage As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Main1: Invalid AxMbaxp name: {axMbaxpName}. Expected AxMbaxp1 to AxMbaxp29."
                    MainStartup.Instance.AddToInMemoryLog(errorMessage)
                    Return False
                End If

                ' Use the pre-generated file path for this AxMbaxp
                Dim commProtocolFile As String = MainStartup.Instance.ComFilePaths(axMbaxpName)

                ' Create fallback file path in case the primary one is locked
                Dim fallbackPath As String = Path.Combine(MainStartup.debugPath, $"FallbackProcessViewCommunicationError_{axMbaxpName}_{DateTime.Now:yyyyMMdd_HHmmss}.log")

                ' Throttle communication error logging - log every try after 3 failures, otherwise once every 10 seconds
                Dim commErrorMessage As String = ""
                ' Becomes True only after a successful reconnect, and is passed to
                ' LogFileOperation as the write outcome.
                Dim needsFileWrite As Boolean = False
                ' A Static local in an instance method keeps its value between calls, per
                ' controller instance. So each controller throttles its own messages.
                Static lastCommErrorLogTime As DateTime = DateTime.MinValue

                ' When the failure count is above 3, every attempt is logged. Otherwise one
                ' message is logged per 10 seconds. Because the stamp starts at MinValue, the
                ' first failing tick always logs.
                If _main1.CommErrorCount > 3 Then
                    commErrorMessage = $"{DateTime.Now} 3 Tries and not successful reconnecting {CType(_main1.ComPort, Control).Name} For {_main1.SetupInfoTemp.WelvimexName}"
                ElseIf DateTime.Now.Subtract(lastCommErrorLogTime).TotalSeconds >= 10 Then
                    ' Log throttled message every 10 seconds during persistent communication failures
                    commErrorMessage = $"{DateTime.Now} Opened Port And Enabled {CType(_main1.ComPort, Control).Name}"
                    ' The stamp moves only on the throttled branch, so the above-3 messages do not
                    ' delay the next throttled one.
                    lastCommErrorLogTime = DateTime.Now
                End If

                ' Buffer the communication error message for later writing
                If Not String.IsNullOrEmpty(commErrorMessage) Then
                    ' Messages are held in a buffer keyed by control name. They reach disk only
                    ' when FlushLogBuffer runs, either on reconnect, on offline handling or on an
                    ' error.
                    MainStartup.Instance.BufferLogMessage(commErrorMessage, axMbaxpName, "Main1_HandleCommunications")
                End If

                ' Handle PC communication changes
                Try
                    ' The link status is checked a second time. A True result leads to a reconnect
                    ' attempt that licenses and opens the ActiveX connection.
                    If CheckCom.Status(_main1.SetupInfoTemp.ComPortNumber.ToString(), _main1) = True Then
                        _main1.ComPort.LicenseKey("YOUR-MBAXP-LICENSE-KEY")
                        _main1.ComPort.OpenConnection()

                        ' A reconnect counts as restored whenever the port is connected, whatever
                        ' the failure count.
                        If _main1.ComPort.IsConnected() Then
                            ' On restore, error flags are cleared, the controller address is
                            ' reapplied, buffered messages are written to the primary file, the
                            ' count is zeroed and MQTT publishing resumes.
                            ResetError.Flag(_main1.SetupInfoTemp)
                            ChangeMain.Address(_main1.ComPort, _main1, _main1.SetupInfoTemp, 0)

                            ' Communication restored - flush buffered log messages using the pre-configured path
                            MainStartup.Instance.FlushLogBuffer(commProtocolFile, axMbaxpName)
                            ' Only reset communication error count on successful connection
                            _main1.CommErrorCount = 0
                            MainStartup.PublishTimer.Enabled = True
                            needsFileWrite = True
                        Else
                            ' Failed to connect - increment error count
                            _main1.CommErrorCount += 1S
                        End If

                        ' Handle communication failure actions when error threshold is reached
                        If _main1.CommErrorCount > 3 Then
                            ' Runs in the same pass as the increment that pushes the count past 3.
                            ' That makes the fourth consecutive failed attempt the one that takes
                            ' the controller offline.
                            HandleCommunicationFailure(commProtocolFile, axMbaxpName)
                        End If
                    Else
                        ' Check if CommsPopUp form exists and is loaded, refresh it if it does
                        If MainStartup.CommsPopUpFlag AndAlso Application.OpenForms.OfType(Of CommsPopUp)().Any() Then
                            ' When no reconnect is attempted, the CommsPopUp grid is still
                            ' refreshed if the popup is open.
                            MainStartup.RefreshBtn.PerformClick()
                        End If
                    End If

                    ' Write the single log message if needed
                    MainStartup.Instance.LogFileOperation(commProtocolFile, "Write", needsFileWrite, If(needsFileWrite, "", "Failed to write log message"))
                Catch ex As Exception
                    ' Buffer the error message and use fallback path if primary path fails
                    MainStartup.Instance.BufferLogMessage($"Error in HandleCommunications: {ex.Message}", axMbaxpName, "Main1_HandleCommunications")
                    ' When recovery throws, the buffered messages, including this error, go to a
                    ' new timestamped fallback file rather than the primary one.
                    MainStartup.Instance.FlushLogBuffer(fallbackPath, axMbaxpName)

                    ' Log the failure to write to primary path
                    MainStartup.Instance.LogFileOperation(commProtocolFile, "Write", False, ex.Message)
                End Try

                ' Pauses the calling thread for 500 ms after every recovery pass. On the normal
                ' timer path this is the UI thread.
                Thread.Sleep(500)
            End If

            ' Recovery never resumes the tick. A restored link is only used from the next tick,
            ' once the first status check passes.
            Return False
        End If
    End Function

    ''' <summary>
    ''' Takes a controller that failed repeatedly out of service. It writes pending log lines,
    ''' zeroes the failure count so a later cycle starts fresh, unticks the controller's Enabled
    ''' cell, stops data logging, disables the port control and its tab, and records an Off-Line
    ''' entry for the communications popup.
    ''' </summary>
    Private Sub HandleCommunicationFailure(primaryLogPath As String, axMbaxpName As String)
        ' Flush any buffered log messages now that communication has failed
        MainStartup.Instance.FlushLogBuffer(primaryLogPath, axMbaxpName)

        _stopWatch.Stop()
        _main1.CommErrorCount = 0
        _main1.MaxTime = _stopWatch.ElapsedMilliseconds
        ' WELVIMEXRowNumber is this controller's row in the startup grid. Its tab page sits at that row
        ' plus one.
        MainStartup.DataGridView1.Rows(CInt(_main1.SetupInfoTemp.WELVIMEXRowNumber)).Cells("Enabled").Value = False
        _main1.DataLogInit = False
        _main1.ComPort.Enabled = False

        Dim tabIndex = MainStartup.MainTab.SelectedIndex
        ' The controller's tab is disabled and briefly selected. The user's previous tab is then
        ' restored, except that when the user was on this controller's tab, the selection falls
        ' back to tab 0. For example, row 2 maps to tab 3, and a user on tab 3 ends up on tab 0.
        MainStartup.MainTab.TabPages.Item(_main1.SetupInfoTemp.WELVIMEXRowNumber + 1).Enabled = False
        MainStartup.MainTab.SelectedIndex = CInt(_main1.SetupInfoTemp.WELVIMEXRowNumber + 1)
        If tabIndex = (_main1.SetupInfoTemp.WELVIMEXRowNumber + 1) Then
            MainStartup.MainTab.SelectedIndex = 0
        Else
            MainStartup.MainTab.SelectedIndex = tabIndex
        End If

        ' DataOn is True only when the enable label reads exactly " ON ", including the spaces.
        Dim buttonEnabled = (_main1.EnableLbl.Text = " ON ")
        ' Every offline event is stored in CommsDataTable, whether or not the popup is open.
        Dim dr As DataRow = MainStartup.CommsDataTable.NewRow()
        dr("Time Stamp") = DateTime.Now.ToString("M/dd/yyyy hh:mm:ss tt")
        dr("Controller") = _main1.SetupInfoTemp.WelvimexName
        dr("Status") = "Off-Line"
        dr("DataOn") = buttonEnabled
        MainStartup.CommsDataTable.Rows.Add(dr)
        If MainStartup.CommsPopUpFlag = False Then
            ' When the popup is not already open it is shown. When it is open, the entry is added
            ' straight to its grid instead.
            CommsPopUp.Show()
        Else
            Dim timestamp As String = DateTime.Now.ToString("M/dd/yyyy hh:mm:ss tt")

            ' Add new row to CommsPopUp ComLogDGV
            CommsPopUp.ComLogDGV.Rows.Add()
            ' Each cell is written to the last row, which is the one just added. TimeDiff has no
            ' previous reading and is set to NA.
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("TimeStamp").Value = timestamp
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("TimeDiff").Value = "NA"
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("Controller").Value = _main1.SetupInfoTemp.WelvimexName
            ' The status cell is shown in red. Its value and DataStatus are copied from the table
            ' row built above.
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("Status").Style.ForeColor = Color.Red
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("Status").Value = dr("Status")
            CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1).Cells("DataStatus").Value = dr("DataOn")
        End If
    End Sub

    Private Sub UpdateUIStates(profileStatus As String)
        Try
            ' The buttons are switched into their running look only. Nothing here restores them
            ' for other states.
            If profileStatus = "Running" Then
                _main1.ButtonStartProfile.Text = "STOP"
                _main1.ButtonStartProfile.ForeColor = Color.White
                _main1.ButtonStartProfile.BackColor = Color.Red
                _main1.ButtonPauseProfile.Visible = True
                _main1.ButtonPauseProfile.Text = "PAUSE"
            End If
        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the remote run-state code in RunState: 1 start, 3 pause, 5 stop, with 2, 4 and 6
    ''' only recorded. Each action is guarded by the current profile status, so a code that stays
    ''' set does not click again once the status matches. For example, with RunState 3 while
    ''' Running, pause is clicked and RemotePauseFlag is raised. On the next tick the status is
    ''' Paused and nothing happens.
    ''' </summary>
    Private Sub ProcessRunStateChanges(profileStatus As String)
        Try
            ' Set LastRunState when RunState matches LastRunState OR when SetupInfoTemp has a channel number
            If _main1.RunState = _main1.LastRunState OrElse _main1.SetupInfoTemp.F4ChannelNumber <> 0 Then
                UpdateLastRunState()
            End If

            Select Case _main1.RunState
                Case 1 ' "Start"
                    If profileStatus <> "Running" Then
                        SafeButtonClick(_main1.ButtonStartProfile)
                        _main1.LastRunState = 1
                    End If
                Case 2, 4, 6 ' Other states - just update LastRunState
                    _main1.LastRunState = _main1.RunState
                Case 3 ' "Pause"
                    If profileStatus <> "Paused" Then
                        _main1.RemotePauseFlag = True
                        SafeButtonClick(_main1.ButtonPauseProfile)
                        _main1.LastRunState = 3
                    End If
                Case 5 ' "Stop"
                    If profileStatus = "Running" Then
                        _main1.RemoteStopFlag = True
                        ' Stop is sent through the start button, which shows STOP while Running.
                        ' RemoteStopFlag is raised before the click, so it is already set while
                        ' the click runs.
                        SafeButtonClick(_main1.ButtonStartProfile)
                        _main1.LastRunState = 5
                    End If
            End Select
        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

    ''' <summary>
    ''' Copies RunState into LastRunState for codes 1 to 6. Any other value leaves LastRunState
    ''' unchanged.
    ''' </summary>
    Private Sub UpdateLastRunState()
        Select Case _main1.RunState
            Case 1 : _main1.LastRunState = 1
            Case 2 : _main1.LastRunState = 2
            Case 3 : _main1.LastRunState = 3
            Case 4 : _main1.LastRunState = 4
            Case 5 : _main1.LastRunState = 5
            Case 6 : _main1.LastRunState = 6
        End Select
    End Sub

    ''' <summary>
    ''' A Nothing button is ignored. Off the UI thread, Invoke waits for the click to finish before
    ''' returning.
    ''' </summary>
    Private Sub SafeButtonClick(button As Button)
        Try
            If button IsNot Nothing Then
                If _main1.InvokeRequired Then
                    _main1.Invoke(New MethodInvoker(Sub() button.PerformClick()))
                Else
                    button.PerformClick()
                End If
            End If
        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

    ''' <summary>
    ''' The four steps share one Try, so an exception in any step skips the steps after it,
    ''' including the chart and X-axis configuration.
    ''' </summary>
    Private Sub UpdateChartOperations(seriesCount As Integer, profileStatus As String)
        Try
            ManageDataPointMemory()
            UpdateChartTimeSampleRate()
            UpdateToleranceBands(seriesCount, profileStatus)
            _main1.ConfigureChartAndXAxis(False)
        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

#Region "Chart Operations"

    Private Sub ManageDataPointMemory()
        ' DataPointTimes accumulate without memory limits.
        ' Memory is managed at profile start (cleared) and manual save (cleared).
    End Sub

    Private Sub UpdateChartTimeSampleRate()

    End Sub
#End Region

    ''' <summary>
    ''' Skips all work unless seriesCount is a valid index below the chart's series count.
    ''' </summary>
    Private Sub UpdateToleranceBands(seriesCount As Integer, profileStatus As String)
        ' Because seriesCount is a count from ActiveSeries, it must still be below GetSeriesCount
        ' to pass.
        If _main1.ChartManager Is Nothing OrElse seriesCount < 0 OrElse seriesCount >= _main1.ChartManager.GetSeriesCount() Then Return

        ' Check if condition fails (else branch)
        ' Condition: (GraphMode=0 And Terminated) Or... (complex condition)
        If Not ((_main1.GraphMode = 0 And profileStatus = "Terminated") Or (_main1.GraphMode = 1 And profileStatus = "Running") Or profileStatus = "Calendar" Or (_main1.GraphMode = 0 And profileStatus = "Running") Or _main1.LoadingData.Visible = True Or (_main1.GraphMode = 1 And profileStatus = "Terminated") Or (_main1.GraphMode = 1 And profileStatus <> "Completed") Or (_main1.GraphMode = 0 And profileStatus = "Completed") Or (_main1.BatchOverideFlg And _main1.EOPTrendRunFlag) Or _main1.SetupInfoTemp.ProfileUsed = False Or profileStatus = "Idle") Then
            ' The big condition holds for GraphMode 1 with any status except Completed, and for
            ' GraphMode 0 when Running, Terminated or Completed. It also holds for Calendar or
            ' Idle, a visible loading indicator, a batch override with EOP trend, or an unused
            ' profile. For example, GraphMode 0 while Paused lands here and only updates the
            ' paused indicators.
            If profileStatus = "Paused" AndAlso _main1.PauseFlg Then
                _main1.StopRecordBtn.Visible = False
                _main1.RecordingBtn.Visible = True
                _main1.GraphStatLbl.Text = "Paused"
                _main1.GraphStatLbl.BackColor = Color.Yellow
            End If
            Return
        End If

        ' If condition is true (if branch)
        Try
            If Not _main1.ChartManager Is Nothing Then
                _main1.ChartManager.ChartViewer.Enabled = True
            End If
        Catch ex As Exception
            ' Chart viewer enabling failed
            Return
        End Try

        ' GetSeriesPointCount accepts index and returns point count
        Try
            ' The point count of series 0 becomes Chart1Accumulator. If reading it fails, the
            ' method returns before chart data processing.
            _main1.Chart1Accumulator = _main1.ChartManager.GetSeriesPointCount(0)
        Catch ex As Exception
            ' GetSeriesPointCount failed
            Return
        End Try

        ' Process chart data
        _main1.ChartDataProcess(seriesCount, profileStatus)

        ' Handle axis recalculation and tolerance band processing
        If _main1.AxisRecalcFlag Then
            ' AxisRecalcFlag is cleared only after all four axis limits are set. If a conversion
            ' fails, the flag stays set and the next tick tries again.
            Try
                _main1.ChartManager.SetLeftAxisMin(Convert.ToDouble(_main1.SetupInfoTemp.YaxisMinL))
                _main1.ChartManager.SetLeftAxisMax(Convert.ToDouble(_main1.SetupInfoTemp.YaxisMaxL))
                _main1.ChartManager.SetRightAxisMin(Convert.ToDouble(_main1.SetupInfoTemp.YaxisMinR))
                _main1.ChartManager.SetRightAxisMax(Convert.ToDouble(_main1.SetupInfoTemp.YaxisMaxR))
                _main1.AxisRecalcFlag = False
            Catch ex As Exception
                ' Axis setting failed
            End Try
        End If

        ' Process tolerance band logic
        ProcessToleranceLogic(profileStatus)
    End Sub

    ''' <summary>
    ''' Compares each zone's PV with its tolerance band. Only the first breach is latched, because
    ''' an alarm is set only while the alarm code is 0. Zone 1 uses 2 for low and 1 for high, and
    ''' zone 2 uses 4 for low and 3 for high. Nothing here clears the codes. Every latch also needs
    ''' EventFlag.
    ''' </summary>
    Private Sub ProcessToleranceLogic(profileStatus As String)
        Try
            ' Get current PV values based on zones
            Dim PV1 As Double = GetPV1Value()
            Dim PV2 As Double = GetPV2Value()

            ' Process Setpoint 1 tolerance bands if active
            If _main1.SetpointTemperature <> "---" AndAlso _main1.SetpointTemperature <> "----" Then
                Try
                    ' An empty or unparsable band text leaves HB1 at its previous value, and
                    ' likewise for LB1.
                    If Not String.IsNullOrEmpty(_main1.BandHighTxt) Then
                        _main1.HB1 = Convert.ToDouble(_main1.BandHighTxt)
                    End If
                Catch
                    ' HB1 conversion failed
                End Try

                Try
                    _main1.LB1 = _main1.BandLow
                Catch
                    ' LB1 conversion failed
                End Try

                ' Check low tolerance alarm - optimized
                If (_main1.SetupInfoTemp.LowBandTolCkBx1 And _main1.SetupInfoTemp.AutoSave) Or (_main1.SetupInfoTemp.LowBandTolCkBx1) Then
                    ' The check runs whenever LowBandTolCkBx1 is set, because the AutoSave term
                    ' cannot change the result. Low is tested before high. With LB1 100, HB1 90
                    ' and PV1 95, code 2 is latched and the high test is skipped.
                    If (PV1 < _main1.LB1 AndAlso _main1.ToleranceAlarm = 0) And _main1.EventFlag Then
                        _main1.ToleranceAlarm = 2
                        _main1.ToleranceAlarmFlag1 = True
                    End If
                End If

                ' Check high tolerance alarm - optimized
                If (_main1.SetupInfoTemp.HighBandTolCkBx1 And _main1.SetupInfoTemp.AutoSave) Or (_main1.SetupInfoTemp.HighBandTolCkBx1) Then
                    If (PV1 > _main1.HB1 AndAlso _main1.ToleranceAlarm = 0) And _main1.EventFlag Then
                        _main1.ToleranceAlarm = 1
                        _main1.ToleranceAlarmFlag1 = True
                    End If
                End If
            End If

            ' Process Setpoint 2 tolerance bands if active
            If _main1.SetpointTemperature2 <> "---" AndAlso _main1.SetpointTemperature2 <> "----" Then
                Try
                    If Not String.IsNullOrEmpty(_main1.BandHighTxt2) Then
                        _main1.HB2 = Convert.ToDouble(_main1.BandHighTxt2)
                    End If
                Catch
                    ' HB2 conversion failed
                End Try

                Try
                    _main1.LB2 = _main1.BandLow2
                Catch
                    ' LB2 conversion failed
                End Try

                ' Check low tolerance alarm - optimized
                If (_main1.SetupInfoTemp.LowBandTolCkBx2 And _main1.SetupInfoTemp.AutoSave) Or (_main1.SetupInfoTemp.LowBandTolCkBx2) Then
                    ' ResetFlag2 is cleared on every tick where the zone 2 low band check is
                    ' enabled, whatever PV2 reads.
                    _main1.ResetFlag2 = False
                    If (PV2 < _main1.LB2 AndAlso _main1.ToleranceAlarm2 = 0) And _main1.EventFlag Then
                        _main1.ToleranceAlarm2 = 4
                        _main1.ToleranceAlarmFlag2 = True
                    End If
                End If

                ' Check high tolerance alarm - optimized
                If (_main1.SetupInfoTemp.HighBandTolCkBx2 And _main1.SetupInfoTemp.AutoSave) Or (_main1.SetupInfoTemp.HighBandTolCkBx2) Then
                    If (PV2 > _main1.HB2 AndAlso _main1.ToleranceAlarm2 = 0) And _main1.EventFlag Then
                        _main1.ToleranceAlarm2 = 3
                        _main1.ToleranceAlarmFlag2 = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

    ''' <summary>
    ''' With SingleSP1 set, zone 1 is always used. Otherwise PV1Number 0 and 1 both map to zone 1,
    ''' and 2 to 4 map to zones 2 to 4. Other numbers, or a value that fails to convert, give 0.
    ''' </summary>
    Private Function GetPV1Value() As Double
        Try
            If Not _main1.SingleSP1 Then
                Select Case _main1.SetupInfoTemp.PV1Number
                    Case 0, 1 : Return Convert.ToDouble(_main1.ZonePV1)
                    Case 2 : Return Convert.ToDouble(_main1.ZonePV2)
                    Case 3 : Return Convert.ToDouble(_main1.ZonePV3)
                    Case 4 : Return Convert.ToDouble(_main1.ZonePV4)
                End Select
            Else
                Return Convert.ToDouble(_main1.ZonePV1)
            End If
        Catch
            Return 0
        End Try
        Return 0
    End Function

    Private Function GetPV2Value() As Double
        Try
            ' With SingleSP2 set, zone 2 is used. Otherwise the mapping depends on WELVIMEXConfig.
            ' Configs 1 to 4 map PV2Number 0 and 1 to zone 1 and 2 to 4 to zones 2 to 4. Configs 6
            ' to 9 and A to C shift by one, so 1 to 3 map to zones 2 to 4. Any other combination
            ' gives 0.
            If Not _main1.SingleSP2 Then
                Select Case _main1.SetupInfoTemp.WELVIMEXConfig
                    Case "1", "2", "3", "4"
                        Select Case _main1.SetupInfoTemp.PV2Number
                            Case 0, 1 : Return Convert.ToDouble(_main1.ZonePV1)
                            Case 2 : Return Convert.ToDouble(_main1.ZonePV2)
                            Case 3 : Return Convert.ToDouble(_main1.ZonePV3)
                            Case 4 : Return Convert.ToDouble(_main1.ZonePV4)
                        End Select
                    Case "6", "7", "8", "9", "A", "B", "C"
                        Select Case _main1.SetupInfoTemp.PV2Number
                            Case 1 : Return Convert.ToDouble(_main1.ZonePV2)
                            Case 2 : Return Convert.ToDouble(_main1.ZonePV3)
                            Case 3 : Return Convert.ToDouble(_main1.ZonePV4)
                        End Select
                End Select
            Else
                Return Convert.ToDouble(_main1.ZonePV2)
            End If
        Catch
            Return 0
        End Try
        Return 0
    End Function

    Private Sub ProcessAutoSave()
        Try
            ' The status is read again here. Leaving Running or turning AutoSave off resets the
            ' elapsed time to 0, so a pause restarts the count.
            If _main1.SetupInfoTemp.AutoSave = True And _main1.GetProfileStatus() = "Running" Then
                ' Each tick adds the nominal timer interval in seconds, not the time that actually
                ' passed.
                _main1.AutoSaveElapsedTime += _main1.GetChartTimerInterval() / 1000
                Dim AutoSaveTime As Double = 0
                ' AutoSaveTime code 0 means minutes, 1 hours and 3 days. For example, a frequency
                ' of 15 with code 0 gives 900 seconds, and at a 1000 ms interval the flag is
                ' raised on the 901st tick. Any other code leaves 0, which raises the flag on the
                ' first tick.
                Select Case _main1.SetupInfoTemp.AutoSaveTime
                    Case 0 : AutoSaveTime = (_main1.SetupInfoTemp.AutoSaveFreq * 60)
                    Case 1 : AutoSaveTime = (_main1.SetupInfoTemp.AutoSaveFreq * 60 * 60)
                    Case 3 : AutoSaveTime = (_main1.SetupInfoTemp.AutoSaveFreq * 60 * 60 * 24)
                End Select

                ' The elapsed time is not reset here when the flag is raised. While nothing else
                ' resets it, the flag is raised again on every later Running tick.
                If _main1.AutoSaveElapsedTime > AutoSaveTime Then
                    _main1.SummarySaveFlag = True
                End If
            Else
                _main1.AutoSaveElapsedTime = 0
            End If
        Catch ex As Exception
            ' Individual operations handle their own logging
        End Try
    End Sub

#End Region

#Region "IDisposable Support"

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not _disposed Then
            ' Only the stopwatch is stopped. The form and lock object are used here but belong
            ' elsewhere.
            If disposing Then
                ' Dispose managed resources
                _stopWatch?.Stop()
                ' _main1 and _lockObj don't need disposal as they're not owned by this class
            End If

            _disposed = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' No finalizer is declared, so Dispose(True) is the only path that does any work.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
