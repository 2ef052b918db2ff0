Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Diagnostics.Eventing
Imports System.Drawing.Printing
Imports System.IO
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Threading
Imports AxMBAXPLib
Imports ChartDirector
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.Logging
Imports MQTTnet
Imports MQTTnet.Client
Imports MQTTnet.Formatter
Imports MQTTnet.Protocol
Imports Nancy.Responses

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' Runs the controller's data log, one timer tick at a time. SafeDataTimerTick checks the timer
    ''' interval, notes the first tick's time, resets the diagnostics and then calls
    ''' ProcessDataLogging. That method reads status label texts and picks a path: start or continue
    ''' logging (name the file once, point paths at it, bind the table), mark autostart, or run the
    ''' end sequence. The end sequence writes a step summary row, appends the data, turns the UI off
    ''' and stops the timer. Shared fields such as DataLogFile, FullPath and DataLogInit carry state
    ''' between ticks, and every control access goes through the Safe helpers so any thread may call
    ''' them.
    ''' </summary>
    Private Sub Button1_Click_3(sender As Object, e As EventArgs)
        Try
            'This is where you would enter your code for what you would like to occur when the button is clicked.
            Dim Result As Integer

            ' MessageBox.Show returns a DialogResult, stored as Integer here; nothing is reset
            ' unless the user picks Yes.
            Result = MessageBox.Show("Are you sure you want to switch the graphing mode?  All current displayed trend data points will be lost", "Warning", MessageBoxButtons.YesNo)

            If Result = DialogResult.Yes Then
                'reset flag
                GraphStopFlag = True

                'create GUI control references 
                ChartTimer.Enabled = True

                SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                'update setup
                SetProfileGraph.Parameters(Me)

                'restart timer

                If SetupInfoTemp.SampleRateValue IsNot Nothing Then
                    Time = Now()


                    ' GraphSampleRate picks the DateAdd unit: 0 means seconds ("s"), 1 minutes
                    ' ("n"), 2 hours ("h"). For example, rate 1 with SampleRateValue "5" sets
                    ' MinHourTimer five minutes after Time.
                    Select Case SetupInfoTemp.GraphSampleRate
                        Case 0
                            MinHourTimer = DateAdd("s", Convert.ToDouble(SetupInfoTemp.SampleRateValue), Time)
                        Case 1
                            MinHourTimer = DateAdd("n", Convert.ToDouble(SetupInfoTemp.SampleRateValue), Time)
                        Case 2
                            MinHourTimer = DateAdd("h", Convert.ToDouble(SetupInfoTemp.SampleRateValue), Time)
                    End Select


                Else
                    ' Without a configured sample rate, it falls back to a fixed 4-second step
                    ' after Time.
                    MinHourTimer = DateAdd("s", 4, Time)
                End If


                GraphMode = GraphModeEnum.Continuous

                SwitchGraphMode(GraphModeEnum.Continuous)

                Dim CurrentDateTime As DateTime = DateTime.Now

                Dim GraphFrequency As Double = Convert.ToDouble(SetupInfoTemp.SampleRateValue)

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub DataTimer_Tick(sender As Object, e As EventArgs) Handles DataTimer.Tick
        ' TryEnter does not block: if another tick still holds locObj, this tick is skipped rather
        ' than queued. The Finally releases the lock only on the path where it was taken.
        If Monitor.TryEnter(locObj) Then
            Try
                If Me.InvokeRequired Then
                End If
                SafeDataTimerTick()
            Catch ex As Exception
                SafeShowMessage(String.Format("Timer error: {0}", ex.Message))
            Finally
                Monitor.Exit(locObj)
            End Try
        End If

    End Sub

    'Handles the main logic for data logging and timer management
    Private Sub SafeDataTimerTick()
        ' Progress marker passed ByRef down the call chain so the error message can show how far
        ' the tick got: 0 before logging, 1 in active logging, 2 while paths are set, 3 after
        ' them, 5 after the step summary.
        Dim lineNumber As Integer = 0

        Try
            ' A failed check leaves the tick at once; no logging work runs with a bad interval.
            If Not ValidateTimerInterval() Then
                Exit Sub
            End If

            InitializeTimerTick()

            DiagnosticCode = 0
            ' Restart alone would also zero the stopwatch; either way StopWatch2 times this tick
            ' from here.
            StopWatch2.Reset()
            StopWatch2.Restart()

            ProcessDataLogging(lineNumber)

        Catch ex As Exception
            Dim LogErrorMessage As String = $"{ex.Message} Data Logging Error: {lineNumber} Diagnostic: {DiagnosticCode}"

            ' Every exception rethrown from the helpers below ends here, so one message reports
            ' both the progress marker and DiagnosticCode.
            SafeShowMessage(LogErrorMessage)
        End Try
    End Sub

    'Validates the timer interval to ensure it is within the acceptable range
    Private Function ValidateTimerInterval() As Boolean
        Try
            ' A non-positive interval disables DataTimer so the bad setting cannot keep firing.
            ' The Catch also returns False, so any failure in the check skips the tick.
            If DataTimer.Interval <= 0 Or DataTimer.Interval > Integer.MaxValue Then
                DataTimer.Enabled = False

                SafeShowMessage("Invalid timer interval. Timer stopped.")
                Return False
            End If

            Return True
        Catch
            Return False
        End Try
    End Function

    Private Sub InitializeTimerTick()

        Try
            If isFirstTick Then
                ' Ticks divided by TicksPerMillisecond gives the current UTC time in milliseconds
                ' as a Double. Adding the interval gives the expected time of the next tick; with
                ' Interval 1000 it is one second later. This runs only on the first tick, because
                ' the flag is cleared next.
                nextTickTime = CLng(DateTime.UtcNow.Ticks / TimeSpan.TicksPerMillisecond + DataTimer.Interval)
                isFirstTick = False
            End If
        Catch
        End Try
    End Sub

    'Manages the core data logging functionality
    Private Sub ProcessDataLogging(ByRef lineNumber As Integer)
        Try
            SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The collector is optional; when present it is given the current Variables reference
            ' on every tick.
            If _dataCollector IsNot Nothing Then
                _dataCollector.SetVariablesForm(Variables)
            End If

            ' Logging work runs only when CheckCom.Status returns False for the configured port
            ' and ComPort reports a connection; otherwise the tick does nothing more.
            If Not CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) AndAlso ComPort.IsConnected() Then
                If ShouldStartDataLogging() Then
                    lineNumber = 1
                    ProcessActiveDataLogging(lineNumber)
                Else
                    HandleInactiveLogging()
                End If

                ' The stop check follows the start or inactive branch in the same tick, so an OFF
                ' label with DataLogInit set ends the session in this tick.
                If ShouldStopDataLogging() Then
                    ProcessDataLoggingEnd(lineNumber)
                End If
            End If

        Catch ex As Exception
            ' Rethrown unchanged so SafeDataTimerTick's handler reports it with the current
            ' lineNumber.
            Throw
        End Try

    End Sub

    Private Function ShouldStartDataLogging() As Boolean
        Try
            Dim dataLogStatus As String = SafeGetControlText(EnableLbl)
            Dim profileStatus As String = SafeGetControlText(ProfileStatusValue1)
            Dim stepType As String = SafeGetControlText(StepTypeValue1)

            ' All terms must hold: the label contains "ON" or reads "Autostart", the profile
            ' status and step type are not their placeholder or excluded texts, a profile is
            ' selected, and DataLogHaltFlag is clear. The Catch returns False, so any failure here
            ' means logging does not start.
            Return ((dataLogStatus.Contains("ON") Or dataLogStatus = "Autostart") And
            profileStatus <> "Profile Status" And
            profileStatus <> "Calendar" And
            ProfileCmBx.SelectedIndex <> -1 And
            stepType <> "Autostart" And
            stepType <> "Unknown" And
            stepType <> "Step Type" And
            Not DataLogHaltFlag)

        Catch
            Return False
        End Try

    End Function

    Private Function ShouldStopDataLogging() As Boolean
        Try
            ' Both the OFF label and DataLogInit are needed. ProcessDataLoggingEnd clears
            ' DataLogInit first, so the end sequence runs once per session even if a later step
            ' throws.
            Return SafeGetControlText(EnableLbl).Contains("OFF") And DataLogInit
        Catch
            Return False
        End Try

    End Function

    Private Sub ProcessActiveDataLogging(ByRef lineNumber As Integer)

        Try
            SetDataLoggingUIState(True)

            ' The file name is built only while DataLogFile is empty, so later ticks keep the same
            ' file.
            InitializeDataLogFile()

            lineNumber = 1
            SafeSetControlText(ViewData.FileLbl, If(DataLogSettingsTemp.EncryptCkBx, DataLogFile.Replace(".csv", "_csv.encrypt"), DataLogFile))

            If SafeGetControlText(EnableLbl).Contains("OFF") And DataLogInit Then
                SetupPathsForAppendData(lineNumber)
            Else
                ProcessNormalDataLogging(lineNumber)
            End If

            UpdateDataGridView()

        Catch
            Throw
        End Try
    End Sub

    Private Sub ProcessNormalDataLogging(ByRef lineNumber As Integer)
        Try
            ' Counts the commas in the header: total length minus the length with commas removed.
            ' For "Time,PV,SP", that is 10 − 8 = 2, so HeaderCnt > 1 means at least three columns.
            HeaderCnt = HeaderRow.Count - HeaderRow.Replace(",", "").Count

            If HeaderCnt > 1 Then

                If DisplayViewData() Then
                    SetupDataPaths(lineNumber)
                    lineNumber = 3

                Else
                    ' When DisplayViewData returns False, the pending DataRow is cleared instead
                    ' of being kept.
                    DataRow = ""
                End If
            End If
        Catch
            Throw
        End Try
    End Sub

    Private Sub SetupDataPaths(ByRef lineNumber As Integer)
        Try
            lineNumber = 2

            ' The staging folder under the user's temp directory is created on demand, so a first
            ' run needs no setup.
            Dim tempLogFolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
            If Not Directory.Exists(tempLogFolder) Then
                Directory.CreateDirectory(tempLogFolder)
            End If

            tempLogFolder = tempLogFolder & "\" & Path.GetFileName(DataLogFile)

            ' With the encrypt box unchecked, FullPath is the real log file. When checked,
            ' FullPath and FolderPath point at a file of the same name inside DataLogTemp.
            If DataLogSettingsTemp.EncryptCkBx = False Then
                FullPath = DataLogFile
            Else
                FullPath = Path.GetFullPath(tempLogFolder)
                FolderPath = Path.GetDirectoryName(tempLogFolder)
            End If

            Try
                FileName2 = Path.GetFileName(FullPath)
                ' The table is bound only when FullPath has a directory part. Errors here are
                ' shown but not rethrown, so the tick goes on.
                If Path.GetDirectoryName(FullPath) <> "" Then
                    ViewData.DataLogTable = StoreDataTable
                End If
            Catch ex As Exception
                SafeShowMessage($"{ex.Message} Read CSV Data Error!!!")
            End Try

        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same path setup as SetupDataPaths, except that errors while binding are silently ignored and
    ''' lineNumber is moved to 3 here.
    ''' </summary>
    Private Sub SetupPathsForAppendData(ByRef lineNumber As Integer)
        Try
            lineNumber = 2

            Dim tempLogFolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
            If Not Directory.Exists(tempLogFolder) Then
                Directory.CreateDirectory(tempLogFolder)
            End If

            tempLogFolder = tempLogFolder & "\" & Path.GetFileName(DataLogFile)

            If DataLogSettingsTemp.EncryptCkBx = False Then
                FullPath = DataLogFile
            Else
                FullPath = Path.GetFullPath(tempLogFolder)
                FolderPath = Path.GetDirectoryName(tempLogFolder)
            End If

            Try
                FileName2 = Path.GetFileName(FullPath)
                If Path.GetDirectoryName(FullPath) <> "" Then
                    ViewData.DataLogTable = StoreDataTable
                End If
            Catch ex As Exception
            End Try
            lineNumber = 3
        Catch
            Throw
        End Try
    End Sub

    Private Sub HandleInactiveLogging()
        Try
            Dim stepType As String = SafeGetControlText(StepTypeValue1)
            Dim profileStatus As String = SafeGetControlText(ProfileStatusValue1)
            Dim dataLogStatus As String = SafeGetControlText(EnableLbl)

            ' The label switches to "Autostart" when the step is Autostart or the profile is
            ' calendar-driven, unless it reads exactly "OFF". ShouldStartDataLogging treats
            ' "Autostart" as a start condition on the next tick.
            If (stepType = "Autostart" Or profileStatus = "Calendar") And dataLogStatus <> "OFF" Then
                SafeSetControlText(EnableLbl, "Autostart")
            End If

            If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) = True And OneTimeFlag = False And dataLogStatus = " On " Then
                OneTimeFlag = True
            End If
        Catch
        End Try
    End Sub

    Private Sub ProcessDataLoggingEnd(ByRef lineNumber As Integer)
        Try
            ' Cleared before anything else so a failure later in this sequence cannot make
            ' ShouldStopDataLogging trigger it again.
            DataLogInit = False

            ' The band values must be copied before the summary row is built, because that row
            ' reads HighTol1, LowTol1, HighTol2 and LowTol2.
            UpdateToleranceValues()

            ProcessStepSummaryData(lineNumber)

            ' FullPath must be set before WriteDataToFile runs. Unlike the start path, this does
            ' not create the temp folder.
            SetupFinalDataPaths()

            WriteDataToFile()

            SetDataLoggingUIState(False)

            ProcessEncryption()

            HandleFTPUpload()

            ShowReportsIfNeeded()

            ' lineNumber is 5 by now, so a failure while printing or making the PDF reports that
            ' stage.
            ProcessPrintingAndPDF(lineNumber)

            SafeRefreshControl(ViewData)

        Catch
            Throw
        End Try
    End Sub

    Private Sub UpdateToleranceValues()
        Try
            HighTol1 = SetupInfoTemp.BandHigh
            LowTol1 = SetupInfoTemp.BandLow
            HighTol2 = SetupInfoTemp.BandHigh2
            LowTol2 = SetupInfoTemp.BandLow2
        Catch
        End Try
    End Sub

    Private Sub ProcessStepSummaryData(ByRef lineNumber As Integer)
        Try
            ' A row is added only for a step past the first, with more than one data point, and
            ' when an event or reset flag is set. Rows.Add fills columns by position, so this
            ' argument order must match SummaryStepData's column order.
            If StepCurrentNum > 1 And StepDataPts > 1 And (EventFlag Or ResetFlag) Then
                SummaryStepData.Rows.Add(StepCurrentNum, StepCurrentType, StepDataPts,
                                          StepMaxOutPVError, StepMinOutPVError, StepAvgDataError,
                                          StepStdDevError, Convert.ToDouble(HighTol1), Convert.ToDouble(LowTol1),
                                          StepMaxPVOuter, StepMinPVOuter, StepMaxPVInner, StepMinPVInner,
                                          StepMaxOutPVError2, StepMinOutPVError2, StepAvgDataError2,
                                          StepStdDevError2, Convert.ToDouble(HighTol2), Convert.ToDouble(LowTol2),
                                          StepMaxPVOuter2, StepMinPVOuter2, StepMaxPVInner2, StepMinPVInner2,
                                          StepStartTime, StepEndTime, PVStdDevError, PVStdDevError2,
                                          TargetSP, TargetSP2, PVAvg, PVAvg2)

                ' Clearing EventFlag means the same step is not summarized twice unless another
                ' event sets it again.
                LastStep = False
                EventFlag = False
            End If

            lineNumber = 5

        Catch
            Throw
        End Try
    End Sub

    Private Sub SetupFinalDataPaths()
        Try
            Dim tempLogFolder As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")

            tempLogFolder = tempLogFolder & "\" & Path.GetFileName(DataLogFile)

            If DataLogSettingsTemp.EncryptCkBx = False Then
                FullPath = DataLogFile
            Else
                FullPath = Path.GetFullPath(tempLogFolder)
                FolderPath = Path.GetDirectoryName(tempLogFolder)
            End If
        Catch
        End Try
    End Sub

    Private Sub WriteDataToFile()
        Try
            ' After the append, the timer is disabled, so no more ticks run until something
            ' re-enables DataTimer.
            AppendData.Write(Me, SetupInfoTemp, ViewData, DataLogSetup, DataLogSettingsTemp)
            DataLogInit = False
            DataTimer.Enabled = False
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The ON and OFF states are exact opposites for the label text, its colour and which of the
    ''' two picture boxes is visible. The label texts " ON " and "OFF" are what the start and stop
    ''' checks look for.
    ''' </summary>
    Private Sub SetDataLoggingUIState(isActive As Boolean)
        Try
            If isActive Then
                SafeSetControlText(EnableLbl, " ON ")
                SafeSetControlColor(EnableLbl, Color.Green, Color.Transparent)
                SafeSetControlVisibility(DataLogOffPxBx, False)
                SafeSetControlVisibility(DataLogPxBx, True)
            Else
                SafeSetControlText(EnableLbl, "OFF")
                SafeSetControlColor(EnableLbl, Color.Gray, Color.Transparent)
                SafeSetControlVisibility(DataLogOffPxBx, True)
                SafeSetControlVisibility(DataLogPxBx, False)
            End If
        Catch
        End Try
    End Sub

    Private Sub InitializeDataLogFile()
        Try
            ' VB treats Nothing as equal to "", so a never-set name and an empty name both lead to
            ' a new one.
            If DataLogFile Is Nothing Or DataLogFile = "" Then
                Dim currentDateTime As DateTime = DateTime.Now()
                Dim date1 As String = GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp)

                If DataLogSettingsTemp.PromptUserCkBx = False Then
                    ' Name pattern: folder, backslash, GetDate value, underscore, WelvimexName, ".csv".
                    ' For example, folder "C:\Logs", date part "D" and name "Oven1" give
                    ' "C:\Logs\D_Oven1.csv". The backup path uses the same pattern under
                    ' BackUpFile.
                    DataLogFile = DataLogSettingsTemp.DataFileFolderPath & "\" & date1 & "_" & SetupInfoTemp.WelvimexName & ".csv"
                    BackupPath = DataLogSettingsTemp.BackUpFile & "\" & date1 & "_" & SetupInfoTemp.WelvimexName & ".csv"
                Else
                    ' When users are prompted, a space and the entered user text come before the
                    ' extension in both names.
                    DataLogFile = DataLogSettingsTemp.DataFileFolderPath & "\" & date1 & "_" & SetupInfoTemp.WelvimexName & " " & MainStartup.UserValueText & ".csv"
                    BackupPath = DataLogSettingsTemp.BackUpFile & "\" & date1 & "_" & SetupInfoTemp.WelvimexName & " " & MainStartup.UserValueText & ".csv"
                End If

                Select Case SafeGetControlText(ProfileStatusValue1)
                    Case "Running", "Paused"
                        ' For a running or paused profile, the active profile name is read from
                        ' the startup grid at this controller's row and trimmed, then added to
                        ' both file names. Both keep the .csv ending whether or not the log is
                        ' encrypted; ProcessActiveDataLogging shows the encrypted name from it.
                        Dim profileName As String = MainStartup.DataGridView1.Item("ActiveProfile", SetupInfoTemp.WELVIMEXRowNumber).Value.ToString.Trim

                        DataLogFile = DataLogFile.Replace(".csv", "") + " " & profileName & ".csv"
                        BackupPath = BackupPath.Replace(".csv", "") & " " & profileName & ".csv"
                End Select
                SafeShowMessage($"{DataLogFile} has been created from software startup!")
            End If

        Catch ex As Exception
            SafeShowMessage($"{ex.Message} Data Log File Name Error!!!")
        End Try
    End Sub

    'Safely gets the text of a control from any thread
    Private Function SafeGetControlText(control As Control) As String
        Try
            If control IsNot Nothing Then
                If Me.InvokeRequired Then
                    ' Invoke runs the lambda on the UI thread and waits for it. The Object it
                    ' returns becomes the String result.
                    Return Me.Invoke(Function(c As Control) c.Text, control)
                Else
                    Return control.Text
                End If
            End If
            ' A null control or any failure yields an empty string, so callers can call Contains
            ' on the result without a null check.
            Return ""
        Catch
            Return ""
        End Try
    End Function

    'Sets the text of a control safely
    Private Sub SafeSetControlText(control As Control, text As String)
        Try
            If control IsNot Nothing Then
                ' Invoke is synchronous, so the calling thread waits until the UI thread has set
                ' the text. Any exception is swallowed and the control keeps its old text.
                If Me.InvokeRequired Then
                    Me.Invoke(Sub(c As Control, t As String)
                                  c.Text = t
                              End Sub, control, text)
                Else
                    control.Text = text
                End If
            End If
        Catch
        End Try
    End Sub

    'Safely sets the color of a control
    Private Sub SafeSetControlColor(control As Control, foreColor As Color, backColor As Color)
        Try
            If control IsNot Nothing Then
                ' Both colours are set in one marshalled call, so the control never shows the new
                ' fore colour with the old back colour.
                If Me.InvokeRequired Then
                    Me.Invoke(Sub(c As Control, fc As Color, bc As Color)
                                  c.ForeColor = fc
                                  c.BackColor = bc
                              End Sub, control, foreColor, backColor)
                Else
                    control.ForeColor = foreColor
                    control.BackColor = backColor
                End If
            End If
        Catch
        End Try
    End Sub

    'Safely sets the visibility of a control
    Private Sub SafeSetControlVisibility(control As Control, visible As Boolean)
        Try
            If control IsNot Nothing Then
                If Me.InvokeRequired Then
                    Me.Invoke(Sub(c As Control, v As Boolean)
                                  c.Visible = v
                              End Sub, control, visible)
                Else
                    control.Visible = visible
                End If
            End If
        Catch
        End Try
    End Sub

    'Safely shows messages to the user
    Private Sub SafeShowMessage(message As String)
        Try
            If Me.InvokeRequired Then
                ' The message box is modal and Invoke waits, so the calling thread stays blocked
                ' until the user closes the box.
                Me.Invoke(Sub(m As String)
                              MessageBox.Show(m)
                          End Sub, message)
            Else
                MessageBox.Show(message)
            End If
        Catch
        End Try
    End Sub

    'Safely refreshes a control
    Private Sub SafeRefreshControl(control As Control)
        Try
            If control IsNot Nothing Then
                If Me.InvokeRequired Then
                    ' Refresh repaints at once rather than only invalidating, so the view shows
                    ' the final data before the end sequence returns.
                    Me.Invoke(Sub(c As Control)
                                  c.Refresh()
                              End Sub, control)
                Else
                    control.Refresh()
                End If
            End If
        Catch
        End Try
    End Sub


End Class
