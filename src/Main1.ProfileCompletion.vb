Imports System.IO

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl


    ' FORMS DECLARED HERE
    'initialize profile data collection for outer and inner error values


    ' Enhanced initialization methods
    Private Sub EnableDataLogging()
        ' Turning logging on also clears LastStep and binds the database grid to SQLDataTable. The
        ' padded " ON " text set here is what StartDataTimer later checks.
        EnableLbl.Text = " ON "
        EnableLbl.ForeColor = Color.Green
        EnableLbl.BackColor = Color.Transparent
        DataLogInit = True
        LastStep = False
        DataLogOffPxBx.Visible = False
        DataLogPxBx.Visible = True
        Database.SQLDataDGV.DataSource = SQLDataTable
    End Sub

    Private Sub DisableDataLogging()
        ' This mirrors EnableDataLogging but leaves LastStep and the database grid binding
        ' untouched.
        EnableLbl.Text = " OFF "
        DataLogInit = False
        EnableLbl.ForeColor = Color.Gray
        EnableLbl.BackColor = Color.Transparent
        DataLogOffPxBx.Visible = True
        DataLogPxBx.Visible = False
    End Sub

    Private Sub StartDataTimer()
        ' The timer starts only when it is idle, a log file path is set and the label reads
        ' exactly " ON ", so repeated calls do not restart it.
        If DataTimer.Enabled = False AndAlso Not String.IsNullOrEmpty(DataLogFile) AndAlso EnableLbl.Text = " ON " Then
            ' The interval is converted to milliseconds by unit, e.g. 2 minutes gives 2 × 1000 ×
            ' 60 = 120000. A value that exceeds Int32 milliseconds (about 596 hours) makes CInt
            ' throw OverflowException.
            Dim logInterval As Double = DataLogSettingsTemp.LogIntervalValue
            Select Case DataLogSettingsTemp.UnitsCmboBx
                Case 0 'seconds
                    ' Second values of 4 or less are skipped, so the timer keeps whatever Interval
                    ' it already had.
                    If logInterval > 4 Then
                        DataTimer.Interval = CInt(logInterval * 1000)
                    End If
                Case 1 'minutes
                    DataTimer.Interval = CInt(logInterval * 1000 * 60)
                Case 2 'hours
                    DataTimer.Interval = CInt(logInterval * 1000 * 60 * 60)
            End Select

            ' A data row of two characters or fewer counts as no data. The timer stays off and the
            ' operator is warned.
            If DataRow.Length > 2 Then
                DataTimer.Enabled = True
            Else
                MessageBox.Show("Data Log Error, No Data Present! Data Logging is not enabled!")
            End If
        End If
    End Sub

    Private Sub InitializeStepDataTracking()
        ' Maxima start at -100000 and minima at 100000. Any reading inside that band therefore
        ' wins the first max/min comparison, e.g. a first outer PV of 25.0 exceeds -100000 and
        ' becomes the maximum.
        SummaryStepData.Clear()
        StepDataPts = 0
        StepMaxOutPVError = -100000
        StepMinOutPVError = 100000
        StepAvgDataError = 0
        StepStdDevError = 0
        PVStdDevError = 0
        StepMaxPVOuter = -100000
        StepMinPVOuter = 100000
        StepMinPVInner = 100000
        StepMaxPVInner = -100000
        StepMaxOutPVError2 = -100000
        StepMinOutPVError2 = 100000
        StepAvgDataError2 = 0
        StepStdDevError2 = 0
        StepMaxPVOuter2 = -100000
        StepMinPVOuter2 = 100000
        StepMaxPVInner2 = -100000
        StepMinPVInner2 = 100000
        PVAvg = 0
        PVAvg2 = 0
        MaxPVOuter = -100000
        MinPVOuter = 100000
        MaxPVInner = -100000
        MinPVInner = 100000
        MaxPVOuter2 = -100000
        MinPVOuter2 = 100000
        MaxPVInner2 = -100000
        MinPVInner2 = 100000
        PVOuterValue = 0
        PVError = 0
        PVData = 0
        PVOuterValue2 = 0
        PVError2 = 0
        PVData2 = 0
    End Sub

    Private Sub HandlePausedStatus()
        PausedFlag = True
        ButtonPauseProfile.Text = "RESUME"
    End Sub

    Private Sub HandleCompletedStatus(ByVal controllerStatus As ControllerStatusInfo)
        ' The label is upper-cased so it matches the end-state list in any casing. The same
        ' upper-cased value is later passed on to HandlePostCompletionActions.
        Dim profileStatusText As String = ProfileStatusValue1.Text.ToUpper()

        ' Check if profile is completed/terminated/off/idle
        If Not (Not {"COMPLETED", "TERMINATED", "OFF", "IDLE"}.Contains(profileStatusText) _
           Or (controllerStatus.ProfileStatus <> 0 And SetupInfoTemp.F4ChannelNumber <> 20) _
           Or (Not controllerStatus.ProfileStatus = 2 And SetupInfoTemp.F4ChannelNumber = 20)) Then

            ' This block is reached only when the label shows one of the four end states and the
            ' controller's numeric status agrees: 0 on ordinary channels, or 2 when
            ' F4ChannelNumber is 20. For example, channel 20 with status 0 is skipped. The run
            ' flag is captured here because ResetProfileFlags clears it before the post-completion
            ' check.
            Dim wasProfileRunning As Boolean = ProfileRunFlag

            ' Handle profile completion
            ProcessProfileCompletion()
            ' ProcessProfileCompletion and HandleJoinedProfiles run before the reset below so that
            ' they still see ProfileRunFlag set (for the end time and the next joined profile).
            HandleJoinedProfiles()
            ResetProfileFlags()
            UpdateSetpointLabelsAfterCompletion()
            ResetProfileDisplayColors()
            ResetStepInformation()

            ' Handle post-completion tasks if profile was running
            If wasProfileRunning Then
                ' Uploads and trend handling run only for a run that was in progress. A later call
                ' that still reports an end state finds the flag already cleared and skips them.
                HandlePostCompletionActions(profileStatusText)
            End If

            ' Freeze chart if in graph mode 1
            If GraphMode = GraphModeEnum.Batch Then
                ' In batch mode the finished plot is frozen, so later samples are dropped by
                ' SafeAddDataPoint.
                FreezeChart()
            End If

            UpdateDurationDisplay()
        End If
    End Sub

    Public Sub FreezeChart()
        Try
            ' The flag is set first so that IsChartReadyForData turns False at once, even if a
            ' later UI step throws and the exception is swallowed.
            IsChartFrozen = True
            GraphStopFlag = False

            ' Use Real-Time Chart Manager's built-in pause if available
            If ChartManager IsNot Nothing Then
                ChartManager.DisplayPaused = True
            End If

            ' Update UI to reflect paused state
            StopTimeValue.Text = Format(Date.Now, DataLogSettingsTemp.DateFormat & " HH:mm:ss")
            StopTimeValue.Visible = True
            TrendStopLbl.Visible = True
            GraphStatLbl.Text = "Paused"
            GraphStatLbl.BackColor = Color.Yellow

        Catch ex As Exception
            ' Handle error silently
        End Try
    End Sub

    Private Sub UpdateTrackbarForFrozenState()
    End Sub

    Public Sub StartChart()
        ' Clearing all three chart flags makes IsChartReadyForData True again, so SafeAddDataPoint
        ' resumes feeding the chart. Any failure in this method is swallowed silently.
        Try
            ' Reset all chart state flags
            IsChartFrozen = False
            IsChartStopped = False
            IsChartPaused = False

            If ChartManager IsNot Nothing Then
                ' Clear existing data
                ChartManager.ClearAllData()
            End If

            ' Clear buffered data points when starting fresh
            If BufferedDataPoints IsNot Nothing Then
                BufferedDataPoints.Clear()
            End If

            ' Reset data point tracking
            DataPointTimes.Clear()
            ' This resets the control's own index. ConfigureChartAndXAxis reads the chart
            ' manager's DataPointIndex, not this field.
            DataPointIndex = 0

            ' Configure chart AFTER clearing (this is important)
            Try
                ' The call comes after clearing so it sees the emptied chart. In trend mode, if
                ' the manager's count reads 0, it resets tracking again and sets GraphStopFlag
                ' True.
                ConfigureChartAndXAxis()
            Catch configEx As Exception
                ' Handle configuration errors silently
            End Try

            ' Update UI
            If GraphStatLbl IsNot Nothing Then
                ' Only trend mode gets the green "Trending" status here. In batch mode the
                ' existing text and back colour stay, and only the fore colour changes.
                If GraphMode = GraphModeEnum.Continuous Then
                    GraphStatLbl.Text = "Trending"
                    GraphStatLbl.BackColor = Color.Lime
                End If
                GraphStatLbl.ForeColor = Color.Black
            End If

            If StopTrendButton IsNot Nothing Then
                ' A fresh start hides the stop-trend button and shows Resume.
                ' HandleGraphModeActions reverses this for trend mode when a profile ends.
                StopTrendButton.Enabled = False
                StopTrendButton.Visible = False
            End If

            If ResumeButton IsNot Nothing Then
                ResumeButton.Visible = True
            End If

        Catch ex As Exception
            ' Handle errors silently
        End Try
    End Sub

    ' Chart configuration method to handle both dynamic scroll and auto-scroll mode
    Public Sub ConfigureChartAndXAxis(Optional ByVal forceReconfigure As Boolean = False)
        Try
            If ChartManager Is Nothing Then Exit Sub

            ' Static variables to track state and prevent excessive reconfiguration
            Static lastDataPointCount As Integer = -1
            ' Static locals keep their values across calls on this instance. Their starting values
            ' of -1 and empty ensure the first call always sees a change in count and mode.
            Static lastGraphMode As String = ""
            Static lastChartModeInt As Integer = -1

            ' Determine the active series index
            Dim ActiveSer As Integer = Find.ActiveSeries(SetupInfoTemp, Me, SetupGraph)
            ' A result of -1 returns before any chart setting or remembered state is touched.
            If ActiveSer = -1 Then Exit Sub ' Exit if no active series

            ' Get the current DataPoint count
            Dim currentDataPointCount As Integer = 0
            Dim seriesNames As List(Of String) = ChartManager.GetSeriesNames()
            ' The point count is read only when the series list is long enough to hold the active
            ' index. Otherwise it stays 0, which in trend mode triggers the full reset below.
            If seriesNames.Count > ActiveSer Then
                currentDataPointCount = If(ChartManager IsNot Nothing, ChartManager.DataPointIndex, 0)
            End If

            ' Check for any state changes
            Dim stateChanged As Boolean = False
            Dim currentGraphMode As String
            ' The mode label switches at 500 points in trend mode: 500 gives "TREND_CUSTOM" and
            ' 501 gives "TREND_AUTO". Batch mode always gives "BATCH_CUSTOM" and turns auto-scroll
            ' off without touching point tracking.
            If GraphMode = GraphModeEnum.Continuous Then ' Trend mode
                currentGraphMode = If(currentDataPointCount <= 500, "TREND_CUSTOM", "TREND_AUTO")
            Else ' Batch mode
                currentGraphMode = "BATCH_CUSTOM"
            End If

            If forceReconfigure OrElse
           lastDataPointCount <> currentDataPointCount OrElse
           lastGraphMode <> currentGraphMode OrElse
           lastChartModeInt <> GraphMode Then ' Add check for mode changes
                stateChanged = True
            End If

            Dim pointsSinceChange As Integer = currentDataPointCount Mod 100

            ' Handle different behavior based on graph mode
            If GraphMode = GraphModeEnum.Continuous Then ' Trend mode

                If currentDataPointCount <= 500 Then
                    ' Reset counter ONLY during active trending AND only at the very beginning
                    If forceReconfigure OrElse currentDataPointCount = 0 Then
                        ' Only a forced call or an empty chart reaches this reset, so a running
                        ' trend under 500 points is not wiped on every call. The reset clears this
                        ' control's tracking and the chart, then sets GraphStopFlag.
                        DataPointIndex = 0
                        DataPointTimes.Clear()
                        ChartManager.ClearAllData()
                        GraphStopFlag = True
                    End If
                    ' Dynamic mode - reset scroll when needed to stay in sync with data points
                    ChartManager.AutoScroll = True
                Else
                    ' Auto-scroll mode - enable auto-scrolling for high traffic periods
                    ChartManager.AutoScroll = True ' True is best for trend mode as it makes screen follow data
                End If

            Else ' Batch mode

                ' The key issue: DataPointIndex should NOT be reset here
                ChartManager.AutoScroll = False
            End If

            ' Only a forced call redraws the chart immediately. Other calls just adjust settings.
            If forceReconfigure Then
                ChartManager.UpdateChart()
            End If

            ' Update tracking variables for next comparison
            lastDataPointCount = currentDataPointCount
            ' The remembered values update only after a pass completes. If an exception is
            ' swallowed above, the old values stay, and the next call still sees a change.
            lastGraphMode = currentGraphMode
            lastChartModeInt = GraphMode

        Catch ex As Exception
        End Try
    End Sub

    ' Check if chart is in a state where data should be added
    Public Function IsChartReadyForData() As Boolean
        ' Both flags must be clear. StartChart clears them, and FreezeChart sets the frozen one.
        Return Not IsChartFrozen AndAlso Not IsChartStopped
    End Function

    ' Safely add data point with chart state checking
    Public Sub SafeAddDataPoint(ByVal seriesName As String, ByVal xValue As Object, ByVal yValue As Double)
        Try
            ' Only add data if chart is active and not frozen
            If IsChartReadyForData() AndAlso ChartManager IsNot Nothing Then
                ' Points arriving while the chart is frozen or stopped, or that make the manager
                ' throw, are lost without any indication to the caller.
                ChartManager.AddDataPoint(seriesName, yValue)
            End If
        Catch ex As Exception
            ' Handle error silently
        End Try
    End Sub

    ' Emergency stop method
    Public Sub EmergencyStopChart()
    End Sub

    ' Check chart state
    Public Function GetChartStatus() As String
    End Function

    Private Sub ProcessProfileCompletion()
        ' Only an active run records an end time. RunEndTime reads as the weekday name, month
        ' name, day of month and year, followed by a 24-hour HH:mm:ss time.
        If ProfileRunFlag Then
            Dim currentDate As DateTime = DateTime.Now
            Dim formattedTime As String = currentDate.ToString("HH:mm:ss")
            Dim formattedDay As String = MonthName(currentDate.Month)
            RunEndTime = $"{currentDate.DayOfWeek}, {formattedDay} {currentDate.Day}, {currentDate.Year}, {formattedTime}"
            If StepTypeValue1.Text = "End" Then
                ProfileCompleted = 1
            Else
                ProfileCompleted = 2
            End If

            ' Only show the stop time in Graph Mode 1 or when not in trend run mode
            If GraphMode = GraphModeEnum.Batch Or Not SetupInfoTemp.TrendRunFlag Then
                ' The stop time uses the logging date format followed by a 24-hour time. It is
                ' shown in batch mode or whenever TrendRunFlag is off.
                StopTimeValue.Text = Format(Date.Now, DataLogSettingsTemp.DateFormat & " HH:mm:ss")
                StopTimeValue.Visible = True
                TrendStopLbl.Visible = True
            End If
        End If
    End Sub

    Private Sub ResetProfileFlags()
        ProfileRunFlag = False
        PausedFlag = False
        WaitEventLbl.Visible = False
    End Sub

    Private Sub HandleJoinedProfiles()
        ' The flag is cleared first so that it is True only when this completion finds a successor
        ' profile.
        JoinProfileStart = False

        If SetupInfoTemp.JoinProfileCkBx AndAlso ProfileRunFlag AndAlso StepTypeValue1.Text = "End" Then
            For i As Integer = 0 To JoinedProfiles.Count - 1

                ' The last entry has no successor, so the loop exits before comparing it.
                ' Finishing the final joined profile leaves JoinProfileStart False and falls
                ' through to the UI reset.
                If i = JoinedProfiles.Count - 1 Then Exit For

                ' For example, entries "A ", "B", "C" with "A" selected give NextProfile "B".
                If Convert.ToString(ProfileCmBx.SelectedItem) = JoinedProfiles(i).TrimEnd Then
                    NextProfile = JoinedProfiles(i + 1).TrimEnd
                    JoinProfileStart = True
                    Exit For
                End If
            Next

            ' When no successor was found, the panel returns to its idle START state with the
            ' batch box hidden.
            If Not JoinProfileStart Then
                ResetUIForCompletedSequence()
            End If
        End If
    End Sub

    Private Sub ResetUIForCompletedSequence()
        StopRecordBtn.Hide()
        RecordingBtn.Show()
        ButtonStartProfile.Text = "START"
        ButtonStartProfile.ForeColor = Color.ForestGreen
        ButtonPauseProfile.Visible = False
        ButtonPauseProfile.Text = "PAUSE"
        BatchGrpBx.Visible = False
        CalenderLbl.Text = ""
        GraphStatLbl.Text = "Paused"
        GraphStatLbl.BackColor = Color.Yellow
    End Sub

    Private Sub UpdateSetpointLabelsAfterCompletion()
        If RampEnabled1 Then
            ' Repeating the replacement is harmless, because text already reading "Target SP" no
            ' longer contains "Setpoint". Both the panel label and SetupGraph's label change for
            ' each ramp-enabled channel.
            SPLbl1.Text = SPLbl1.Text.Replace("Setpoint", "Target SP")
            SetupGraph.SPLabel1.Text = SetupGraph.SPLabel1.Text.Replace("Setpoint", "Target SP")
        End If

        If RampEnabled2 Then
            SPLbl2.Text = SPLbl2.Text.Replace("Setpoint", "Target SP")
            SetupGraph.SPLabel2.Text = SetupGraph.SPLabel2.Text.Replace("Setpoint", "Target SP")
        End If
    End Sub

    Private Sub ResetProfileDisplayColors()
        Dim formName As String = ""
        For Each form As Form In Application.OpenForms
            If form.Text = formName Then
                Exit Sub
            End If
        Next
    End Sub

    Private Sub ResetStepInformation()
        ' Step and time displays go back to zero, and the total time keeps dashed seconds.
        StepNumber.Text = "0"
        StepTimeRemainLbl.Text = "00:00:00"
        TotalTimeRaimLbl.Text = "00:00:--"
    End Sub

    Private Sub HandlePostCompletionActions(ByVal status As String)
        ' While chaining into a joined profile, none of the end-of-run logging, upload or freeze
        ' steps run.
        If Not JoinProfileStart Then
            GraphStatLbl.Text = "Profile End"
            GraphStatLbl.BackColor = Color.Yellow

            ' A completion note is added only while the log timer is running and the status is
            ' COMPLETED or OFF. TERMINATED and IDLE ends add no note.
            If DataTimer.Enabled Then
                If status = "COMPLETED" OrElse status = "OFF" Then
                    AddUser.Note("Profile Completed", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                    PausedFlag = False
                End If
            End If

            ' The steps run in a fixed order: stop the logging display, FTP the log file, set the
            ' graph buttons, upload to the database, then decide whether the trend freezes. A log
            ' the data timer still has to end is sent once it is ended (ProcessDataLoggingEnd).
            HandleDataLoggingShutdown()
            If Not (DataTimer.Enabled AndAlso ShouldStopDataLogging()) Then HandleFTPUpload()
            HandleGraphModeActions(status)
            HandleDatabaseUpload()
            HandleTrendFreezing()
        End If
    End Sub

    Private Sub HandleDataLoggingShutdown()
        If DataLogSettingsTemp.DataLogProfCkBx AndAlso (EnableLbl.Text.Contains("ON") OrElse EnableLbl.ForeColor = Color.Green) Then
            ' This writes an unpadded "OFF", unlike the " OFF " that DisableDataLogging sets. Only
            ' the label, the icons and a pending autostart (a Running seen at step type 0) change
            ' here; DataLogInit is left as it was. The autostart goes with the log: the step number
            ' shown again after ResetStepInformation would switch it back on (StepNumber_TextChanged).
            AutoStartStep = False
            EnableLbl.Text = "OFF"
            EnableLbl.ForeColor = Color.Gray
            EnableLbl.BackColor = Color.Transparent
            ' DataFile keeps only the file name part of the log path.
            DataFile = Path.GetFileName(DataLogFile)
            DataLogOffPxBx.Visible = True
            DataLogPxBx.Visible = False
        End If
    End Sub

    Private Sub HandleFTPUpload()
        If DataLogSettingsTemp.FTPChkBx Then
            Try
                ' Backslashes become forward slashes so that a site entered Windows-style forms a
                ' slash-separated FTP path.
                Dim FTPSite1 As String = MainStartup.Menus.FTPSite.Replace("\", "/")
                Dim FTPUsername As String = MainStartup.Menus.FTPUserName
                Dim FTPPassword As String = MainStartup.Menus.FTPPW

                ' A False result and a thrown exception both only show a message. The rest of the
                ' end-of-run handling continues either way.
                If Not UploadFTPFiles(FTPSite1, FTPUsername, FTPPassword, DataLogFile, False) Then
                    MessageBox.Show("FTP Upload Failed after Profile Ended!")
                End If
            Catch ex As Exception
                MessageBox.Show("FTP Upload Error: " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub HandleGraphModeActions(ByVal status As String)
        Select Case status
            Case "TERMINATED", "COMPLETED", "OFF", "IDLE"
                ' In trend mode the chart keeps trending after the profile ends and offers the
                ' stop-trend button. In batch mode Resume is only hidden.
                If GraphMode = GraphModeEnum.Continuous Then
                    StopTrendButton.Enabled = True
                    StopTrendButton.Show()
                    ResumeButton.Hide()
                    PausedFlag = False
                    BatchGrpBx.Visible = False
                    GraphStatLbl.Text = "Trending"
                    GraphStatLbl.BackColor = Color.Lime
                ElseIf GraphMode = GraphModeEnum.Batch Then
                    ResumeButton.Visible = False
                    PausedFlag = False
                    BatchGrpBx.Visible = False
                End If
        End Select
    End Sub

    Private Sub HandleDatabaseUpload()
        ' The database upload runs only in trend mode with the database option checked.
        If DataLogSettingsTemp.DBCkBx AndAlso GraphMode = GraphModeEnum.Continuous Then
            Try
                Dim formFound As Boolean = False

                For Each form As Form In Application.OpenForms
                    If form.Name = Database.Name Then
                        formFound = True
                        Exit For
                    End If
                Next

                ' The flag is set before the simulated click, so it is already True when the
                ' upload button's handler runs.
                SQLFlag = True

                If formFound Then
                    ' Button.PerformClick raises Click only when the button can be selected, which
                    ' needs its form visible. The form is therefore shown around the click and
                    ' hidden again. Any error is shown in a message.
                    Database.Show()
                    Database.UpLoadBtn.PerformClick()
                    Database.Hide()
                Else
                    Database.Show()
                    Database.UpLoadBtn.PerformClick()
                    Database.Hide()
                End If
            Catch ex As Exception
                MessageBox.Show("Database Upload Error: " & ex.Message)
            End Try
        End If
    End Sub

    Private Sub HandleTrendFreezing()
        ' The raw status label is compared case-sensitively against "Completed" and "End", unlike
        ' the upper-cased status used elsewhere. The trend freezes only when trend-run is off and
        ' no joined profile follows.
        If Not SetupInfoTemp.TrendRunFlag AndAlso Not JoinProfileStart AndAlso (ProfileStatusValue1.Text = "Completed" OrElse ProfileStatusValue1.Text = "End") Then
            ' Freeze trend by setting the stop time label and showing resume button
            ConfigureFrozenTrend()
        Else
            ' Only update graph related info but not changing the freeze state
            ConfigureContinuousTrend()
        End If
    End Sub

    Public Sub ConfigureFrozenTrend()
        ' Set the stop time and show relevant labels for a frozen trend
        StopTimeValue.Text = Format(Date.Now, DataLogSettingsTemp.DateFormat & " HH:mm:ss")
        ' Unlike FreezeChart, this leaves IsChartFrozen untouched, so SafeAddDataPoint keeps
        ' accepting points. Only the displays and GraphStopFlag change.
        StopTimeValue.Visible = True
        TrendStopLbl.Visible = True
        ResumeButton.Show()
        ResumeButton.Visible = False
        StopRecordBtn.Hide()
        GraphStatLbl.Text = "Paused"
        GraphStatLbl.BackColor = Color.Yellow
        GraphStopFlag = False
    End Sub

    Private Sub ConfigureContinuousTrend()
        If GraphMode = GraphModeEnum.Continuous Then
            ' In trend mode the stop time is hidden while TrendStopLbl stays visible. Batch mode
            ' displays are left as they are.
            StopTimeValue.Visible = False
            TrendStopLbl.Visible = True
        End If

    End Sub
    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Dim result As MsgBoxResult
        result = MsgBox("Are you sure you want to clear the graph?  All data will be lost on the graph", MsgBoxStyle.YesNo, "Clear Trend")

    End Sub

    Private Sub Profiles110MenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub SavePDFBtn_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub PrintBtn_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Redraws the chart's view port, which refreshes DurationLabel with the span now shown.
    ''' </summary>
    Private Sub UpdateDurationDisplay()
        ChartManager?.ChartViewer?.updateViewPort(True, False)
    End Sub

End Class
