Imports System.Collections.Concurrent
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO

Imports System.Linq
Imports System.Runtime.ExceptionServices

Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Threading

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs one pass of the panel's work per timer tick, in a fixed order: UI and report, profile
    ''' sequencing, link check, then chart, auto-save and form updates only while the link is up.
    ''' Any exception is swallowed, so the timer keeps firing later ticks.
    ''' </summary>
    Private Sub SafeUnifiedTimerTick()

        Try
            If Not Isloaded Then
                Return
            End If

            Dim profileStatus = ProfileStatusValue1.Text

            ' Both timers start before the blink toggle, so MaxTime covers the whole tick.
            lngStart = GetTickCount()
            StopWatch1.Restart()

            ' Toggle the blink label color
            If ChartWriteLbl.ForeColor = Color.Lime Then
                ' The label flips between two greens on every tick that passes the Isloaded check.
                ' This gives a visible heartbeat even when later steps return early.
                ChartWriteLbl.ForeColor = Color.DarkGreen
            Else
                ChartWriteLbl.ForeColor = Color.Lime
            End If

            ' --- 1. Update Form and Report UI Components ---
            UpdateFormAndReport()

            ' --- 2. Handle Profile Start Sequencing (must happen even if ComPort is offline) ---
            If HandleProfileSequence() Then
                ' A sequenced start ends the tick, so chart and run-state work see the new profile
                ' on the next tick.
                Return
            End If

            ' --- 3. Check ComPort Connection at the central point ---
            If Not HandleCommunications() Then
                ' While the link is down the rest of the tick is skipped, so charts, auto-save and
                ' the open helper forms stop updating.
                Return
            End If

            ' Only reset error count if ComPort is connected
            CommErrorCount = 0

            ' --- 4. Determine Active Series for Chart Operations ---
            Dim SeriesCount As Integer = Find.ActiveSeries(SetupInfoTemp, Me, SetupGraph)
            ' A result of -1 ends the tick before any UI or chart update.
            If SeriesCount = -1 Then
                Return
            End If

            ' --- 5. Update UI States based on Profile Status ---
            UpdateUIStates(profileStatus)

            ' --- 6. Handle Run State Changes ---
            ProcessRunStateChanges(profileStatus)

            ' --- 7. Graph and Chart Operations ---
            If GraphStopFlag Then
                UpdateChartOperations(SeriesCount, profileStatus) ' Logic for tolerance bands, chart axis, etc.
            End If

            ' --- 8. Handle Auto-Save ---
            ProcessAutoSave()

            ' --- 9. Handle Forms ---
            If _analogForm IsNot Nothing AndAlso Not _analogForm.IsDisposed Then
                ' Helper forms refresh from live data only while they are open and not disposed; a
                ' closed form is skipped.
                _analogForm.PopulateFromTable()
            End If

            If _variablesForm IsNot Nothing AndAlso Not _variablesForm.IsDisposed Then
                _variablesForm.UpdateValues()
            End If

            ' --- 10. Finalization ---
            StopWatch1.Stop()
            MaxTime = StopWatch1.ElapsedMilliseconds
            lngFinish = GetTickCount()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The compiler removes calls to this method unless DEBUG is defined, so release builds never
    ''' run it.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Sub LogSyncDiagnostic(profileStatus As String)
        Static lastLogTime As DateTime = DateTime.MinValue
        Static logCount As Integer = 0

        ' Static locals keep the five-minute throttle across calls, and it only fires while a
        ' profile is Running and a chart manager exists. Example: calls at minute 0 and minute 3
        ' pass once; a call at minute 5 passes again.
        If DateTime.Now.Subtract(lastLogTime).TotalMinutes >= 5 AndAlso profileStatus = "Running" AndAlso ChartManager IsNot Nothing Then
            lastLogTime = DateTime.Now
            logCount += 1

            Dim viewer = ChartManager.ChartViewer
            Dim chartIndex = ChartManager.DataPointIndex

            Dim firstTime As String
            If DataPointTimes.Count > 0 Then
                firstTime = DataPointTimes(0).ToString("HH:mm:ss")
            End If

            Dim lastTime As String
            If DataPointTimes.Count > 0 Then
                lastTime = DataPointTimes(DataPointTimes.Count - 1).ToString("HH:mm:ss")
            End If

            Dim spanMinutes As Double
            ' The span needs at least two timestamps; with fewer it stays 0.
            If DataPointTimes.Count >= 2 Then
                spanMinutes = (DataPointTimes(DataPointTimes.Count - 1) - DataPointTimes(0)).TotalMinutes
            End If
        End If
    End Sub

    Private Sub UpdateFormAndReport()
        SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit,
                        F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Generate report if flagged
        If ReportGoFlag = True Then
            ' The flag is cleared before the click, so the report is generated once per request
            ' even if the click throws.
            ReportGoFlag = False
            ReportTemp.PDFBtn.PerformClick()
        End If
    End Sub

    Private Function HandleProfileSequence() As Boolean
        ' We need to start the next profile if this profile completes
        If JoinProfileStart And ProfileStatusValue1.Text = "Completed" Then
            JoinProfileStart = False
            ' Selecting the name in the combo box picks the profile that the start button will
            ' run.
            ProfileCmBx.SelectedItem = NextProfile
            ButtonStartProfile.PerformClick()
            If DataTimer.Enabled Then AddUser.Note("Profile " & NextProfile & "Started Next In Profile Sequence", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
            Return True ' Request the timer tick to stop
        End If
        Return False ' Continue execution
    End Function

    Private Function HandleCommunications() As Boolean
        ' The link counts as healthy only when CheckCom.Status returns False and the Modbus
        ' control reports a connection. Every other combination falls to the reconnect path.
        If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) = False And
                ComPort.IsConnected = True Then

            ' The chart timer is enabled again on each healthy tick, so a timer switched off
            ' elsewhere resumes here.
            ChartTimer.Enabled = True

            ' --- Check to See If there is a popup for Coms ---
            If MainStartup.CommsPopUpFlag = True Then
                ' The refresh is clicked and the flag cleared only when a CommsPopUp is actually
                ' open. Otherwise the flag stays set and is checked again next tick.
                If Application.OpenForms.OfType(Of CommsPopUp)().Any Then
                    ' Refresh sits on the Network View tab and clicks only while that tab is shown,
                    ' so it is selected for the click (as the ping check does) and the view restored.
                    Dim shownTab As Integer = MainStartup.MainTab.SelectedIndex
                    MainStartup.MainTab.SelectedIndex = 0
                    MainStartup.RefreshBtn.PerformClick()
                    MainStartup.MainTab.SelectedIndex = shownTab
                    MainStartup.CommsPopUpFlag = False
                End If
            End If
            Return True ' Proceed to the rest of logic

        Else
            If Not Isloaded Then
                Return False
            End If
            ' Without the server flag, the MQTT client is disconnected and the publish timer
            ' stopped. A successful reconnect below turns the publish timer back on.
            If Not MainStartup.ServerEnableFlag Then
                Disconnect.MqttClient()
                MqttSetup.ComLbl.Text = "ProcessView Client Off-Line"
                MqttSetup.ComLbl.ForeColor = Color.Black
                MainStartup.ServerOnPxBx.Visible = False
                MainStartup.ServerOffPxBx.Visible = True
                MqttSetup.ClientIDLbl.Text = "Client ID#:N/A"
                MqttSetup.ComStatusLbl.ForeColor = Color.Black
                MainStartup.PublishTimer.Enabled = False
            End If
            ' --- Continuous communications port failure handling ---

            Dim portName As String = ComPort.Name
            Dim comFilePath As String

            ' Basic portName validation (optional but recommended)
            If Not portName Like "AxMbaxp[1-9]" AndAlso Not portName Like "AxMbaxp1[0-9]" AndAlso Not portName Like "AxMbaxp2[0-9]" Then
                ' Handle invalid port name (log or ignore)
                Dim errorMessage = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Main1: Invalid AxMbaxp name: {portName}. Expected AxMbaxp1 to AxMbaxp29."
                MainStartup.Instance.AddToInMemoryLog(errorMessage)
                Return False
            End If

            ' Skip reconnect attempts made within 500 ms of the last one
            Static lastAttemptTime As DateTime = DateTime.MinValue
            ' Static locals in an instance method are kept per Main1 instance, so each panel
            ' throttles on its own. Calls within 500 ms of the last attempt return False without
            ' trying.
            If DateTime.Now.Subtract(lastAttemptTime).TotalMilliseconds < 500 Then
                Return False
            End If
            lastAttemptTime = DateTime.Now

            ' Get the predefined file path from the ComFilePaths dictionary
            comFilePath = MainStartup.Instance.ComFilePaths(portName)

            ' Create fallback path
            Dim fallbackPath As String = Path.Combine(MainStartup.debugPath, $"FallbackProcessViewCommunicationError_{portName}_{DateTime.Now:yyyyMMdd_HHmmss}.log")

            ' Initialize a new log message
            Dim newMessage As String = ""

            ' Initialize a flag to track if the port was connected
            Dim wasConnected As Boolean = False

            ' Throttle condition for re-opening the port
            Static lastPortOpenTime As DateTime = DateTime.MinValue
            ' After more than three failures, every attempt buffers the give-up message. Otherwise
            ' an Opened Port message is buffered at most once per 10 seconds, and between those no
            ' message is buffered.
            If CommErrorCount > 3 Then
                newMessage = $"{DateTime.Now} 3 Tries and not successful reconnecting {ComPort.Name} For {SetupInfoTemp.WelvimexName}"
            ElseIf DateTime.Now.Subtract(lastPortOpenTime).TotalSeconds >= 10 Then
                newMessage = $"{DateTime.Now} Opened Port And Enabled {ComPort.Name}"
                lastPortOpenTime = DateTime.Now
            End If

            ' Call BufferLogMessage with the history array and key
            If Not String.IsNullOrEmpty(newMessage) Then
                MainStartup.Instance.BufferLogMessage(newMessage, portName, "Main1_HandleCommunications")
            End If
            ' Try to re-open communications
            Try
                ' A reopen is tried only when CheckCom.Status returns True. Otherwise nothing is
                ' counted, and the method just returns False.
                If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString, Me) = True Then
                    ' The license key is applied before each open.
                    ComPort.LicenseKey("YOUR-MBAXP-LICENSE-KEY")
                    ComPort.OpenConnection()

                    ' If successfully reconnected
                    If ComPort.IsConnected = True Then
                        ' On recovery the error flag is reset, the controller address is refreshed
                        ' and buffered messages are written to the port's own log file.
                        ResetError.Flag(SetupInfoTemp)
                        ChangeMain.Address(ComPort, Me, SetupInfoTemp, 0)
                        MainStartup.Instance.FlushLogBuffer(comFilePath, portName)
                        CommErrorCount = 0
                        ' Publishing resumes where the remote PC link is in use (the start enables both
                        ' together); without it the timer would publish through no client.
                        If MainStartup.ServerEnableFlag Then MainStartup.PublishTimer.Enabled = True
                        wasConnected = True ' Indicate that the port was connected
                    Else
                        CommErrorCount += 1
                    End If

                    ' On going offline the counter is reset, so the next round of attempts starts
                    ' from zero, and MaxTime records the time spent so far.
                    If CommErrorCount > 3 Then
                        ' Logging for comFilePath
                        MainStartup.Instance.FlushLogBuffer(comFilePath, portName)
                        StopWatch1.Stop()
                        CommErrorCount = 0
                        MaxTime = StopWatch1.ElapsedMilliseconds

                        ' The grid row and the tab share WELVIMEXRowNumber, with the tab offset by one.
                        ' Example: row 2 unchecks Enabled in grid row 2 and disables tab 3.
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("Enabled").Value = False
                        DataLogInit = False
                        ComPort.Enabled = False
                        Dim SelectedTabIndex As Integer = MainStartup.MainTab.SelectedIndex
                        MainStartup.MainTab.TabPages.Item(SetupInfoTemp.WELVIMEXRowNumber + 1).Enabled = False
                        ' The disabled tab is selected briefly, then the previous selection is
                        ' restored. If the operator was on that tab, the view moves to tab 0.
                        MainStartup.MainTab.SelectedIndex = SetupInfoTemp.WELVIMEXRowNumber + 1
                        If SelectedTabIndex = SetupInfoTemp.WELVIMEXRowNumber + 1 Then
                            MainStartup.MainTab.SelectedIndex = 0
                        Else
                            MainStartup.MainTab.SelectedIndex = SelectedTabIndex
                        End If

                        ' Check if EnableLbl is on or off
                        Dim isEnableOn As Boolean = (EnableLbl.Text = " ON ")
                        '' Add a row to the DataTable with the status
                        Dim newRow As System.Data.DataRow = MainStartup.CommsDataTable.NewRow()
                        newRow("Time Stamp") = DateTime.Now.ToString("M/dd/yyyy hh:mm:ss tt")
                        newRow("Controller") = SetupInfoTemp.WelvimexName
                        newRow("Status") = "Off-Line"
                        ' DataOn is true only when EnableLbl reads exactly " ON ", including its
                        ' surrounding spaces.
                        newRow("DataOn") = isEnableOn
                        MainStartup.CommsDataTable.Rows.Add(newRow)

                        '' Add a row to the DataGridView with the status

                        If MainStartup.CommsPopUpFlag = False Then
                            ' With the flag clear the popup form is shown. With it set, the outage
                            ' is appended to the popup's grid as a red Off-Line row instead. A popup
                            ' left open after an earlier outage came back on line (which cleared the
                            ' flag) is closed first: Show alone loads nothing, and sets no flag.
                            CommsPopUp.Close()
                            CommsPopUp.Show()
                        Else
                            Dim statusValue As String = DateTime.Now.ToString("M/dd/yyyy hh:mm:ss tt")

                            CommsPopUp.ComLogDGV.Rows.Add()
                            Dim newRowDGV As DataGridViewRow = CommsPopUp.ComLogDGV.Rows(CommsPopUp.ComLogDGV.Rows.Count - 1)
                            newRowDGV.Cells("TimeStamp").Value = statusValue
                            newRowDGV.Cells("TimeDiff").Value = "NA"
                            newRowDGV.Cells("Controller").Value = SetupInfoTemp.WelvimexName
                            newRowDGV.Cells("Status").Style.ForeColor = Color.Red
                            newRowDGV.Cells("Status").Value = newRow("Status")
                            newRowDGV.Cells("DataStatus").Value = newRow("DataOn")
                        End If
                    ElseIf MainStartup.CommsPopUpFlag = True Then
                        ' Refresh if CommsPopUp is open and CommsPopUpFlag is true
                        If Application.OpenForms.OfType(Of CommsPopUp)().Any Then
                            ' A non-final failure or a recovery refreshes an open popup so it
                            ' shows the current state.
                            MainStartup.RefreshBtn.PerformClick()
                        End If
                    End If
                    ' Each attempt records a write result: success only when this pass
                    ' reconnected, otherwise a failure note.
                    MainStartup.Instance.LogFileOperation(comFilePath, "Write", wasConnected, If(wasConnected, "", "Failed to write log message"))
                End If
            Catch ex As Exception
                ' Log the exception to fallback path and flush buffer
                MainStartup.Instance.BufferLogMessage($"Error in HandleCommunications: {ex.Message}", portName, "Main1_HandleCommunications")
                ' Errors go to a fallback file named with the port and the current second, instead
                ' of to the port's log file.
                MainStartup.Instance.FlushLogBuffer(fallbackPath, portName)
                MainStartup.Instance.LogFileOperation(comFilePath, "Write", False, ex.Message)
            End Try

            ' This branch always returns False, so even after a successful reconnect the chart
            ' work waits for the next tick.
            Return False ' Stop the timer tick
        End If
    End Function

    ''' <summary>
    ''' Only the Running status changes the UI here. The start button becomes a red STOP button,
    ''' PAUSE is shown and any stop-time display is hidden.
    ''' </summary>
    Private Sub UpdateUIStates(profileStatus As String)
        ' Update STOP button text if chart is active
        Try
            If profileStatus = "Running" Then
                ButtonStartProfile.Text = "STOP"
                ButtonStartProfile.ForeColor = Color.White
                ButtonStartProfile.BackColor = Color.Red

                ButtonPauseProfile.Visible = True
                ButtonPauseProfile.Text = "PAUSE"

                ' The trending label is written only when it differs and the chart is not paused,
                ' so a paused chart keeps its own label.
                If IsChartPaused = False AndAlso GraphStatLbl.Text <> "Trending" Then
                    GraphStatLbl.Text = "Trending"
                    GraphStatLbl.BackColor = Color.Lime
                End If

                If StopTimeValue.Visible = True Then
                    StopTimeValue.Text = ""
                    StopTimeValue.Visible = False
                    TrendStopLbl.Visible = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub ProcessRunStateChanges(profileStatus As String)
        Try
            ' A remote mode (CMode<loop>) for this controller clicks that loop's Auto, Manual or Off button in its Control
            ' window, as the operator does (not while its menu is greyed), unless the loop shows that mode already. The
            ' message that click publishes comes back next, and is passed over.
            Static modeClicked As Integer = -1
            If MainStartup.ControlModeNumber <> 0 AndAlso Me.Name = "ControlMain" & MainStartup.ControlNumber Then
                Dim modeLoop = MainStartup.ControlModeNumber - 1
                Dim request = modeLoop * 3 + MainStartup.ControlMode
                MainStartup.ControlModeNumber = 0
                Dim echo = (request = modeClicked)
                modeClicked = -1
                If Not echo AndAlso ControlMenuItem.Enabled AndAlso {Control.Cmode1Label, Control.Cmode2Label, Control.CMode3Label, Control.CMode4Label}(modeLoop).Text <> {"Auto", "Manual", "Off"}(MainStartup.ControlMode) Then
                    modeClicked = request
                    ControlMenuItem.PerformClick()
                    SafeButtonClick({Control.Auto1Btn, Control.Manual1Btn, Control.Off1Btn, Control.Auto2Btn, Control.Manual2Btn, Control.Off2Btn, Control.Auto3Btn, Control.Manual3Btn, Control.OffBtn3, Control.Auto4Btn, Control.Manual4Btn, Control.OffBtn4}(request))
                End If
            End If
            ' A remote active profile (PAct) for this controller is picked in the panel's profile list.
            If MainStartup.ActiveNumber <> 0 AndAlso Me.Name = "ControlMain" & MainStartup.ActiveNumber Then
                MainStartup.ActiveNumber = 0
                Dim index = ProfileCmBx.Items.Cast(Of Object).ToList().FindIndex(Function(p) p.ToString() = MainStartup.RemoteActiveProfile OrElse p.ToString().EndsWith(":" & MainStartup.RemoteActiveProfile))
                If index >= 0 AndAlso index <> ProfileCmBx.SelectedIndex Then
                    MainStartup.RemoteProfileFlag = True
                    ProfileCmBx.SelectedIndex = index
                End If
            End If
            ' Only channel 0 follows remote commands, and only when RunState differs from the last
            ' command handled. Otherwise LastRunState is synced and nothing is clicked.
            If RunState = LastRunState OrElse SetupInfoTemp.F4ChannelNumber <> 0 Then
                LastRunState = RunState
                Return
            End If
            ' Check for start command
            Select Case RunState
                Case 1 ' Start requested
                    ' If the profile is already Running, LastRunState is not updated. The command
                    ' is then checked again on each tick until the status or RunState changes.
                    If profileStatus <> "Running" Then
                        SafeButtonClick(Me.ButtonStartProfile)
                        LastRunState = 1
                    End If

                ' These states are only recorded, with no button click.
                Case 2, 4, 6 ' Stopped, Resume Requested or other state
                    LastRunState = RunState

                Case 3 ' Pause Requested
                    If profileStatus <> "Paused" Then
                        ' Trace: RunState 3 while Running raises RemotePauseFlag, so the click asks
                        ' nothing, clicks PAUSE once and sets LastRunState to 3. On the next tick
                        ' RunState equals LastRunState, so the method returns early.
                        RemotePauseFlag = True
                        SafeButtonClick(Me.ButtonPauseProfile)
                        LastRunState = 3
                    End If

                Case 5 ' Control Stopped(finished), ready for new command
                    If profileStatus = "Running" Then
                        ' While Running, the start button acts as STOP, so this click stops the
                        ' profile. RemoteStopFlag is set before the click, so it is already set
                        ' while the click is handled.
                        RemoteStopFlag = True
                        SafeButtonClick(Me.ButtonStartProfile)
                        LastRunState = 5
                    End If
            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clicks a button on the UI thread. Invoke marshals the call and waits when it comes from
    ''' another thread. A Nothing or disabled button or any exception is ignored; a button on a page
    ''' not shown is clicked too (PerformClick would drop it).
    ''' </summary>
    Private Sub SafeButtonClick(ByVal button As Button)
        Dim localButton As Button = button ' Capture the button instance

        Try
            ' Check if the button variable is set (not "nothing")
            If localButton Is Nothing OrElse Not localButton.Enabled Then
                Return
            End If

            If Me.InvokeRequired Then
                Me.Invoke(New MethodInvoker(Sub() InvokeOnClick(localButton, EventArgs.Empty)))
            Else
                InvokeOnClick(localButton, EventArgs.Empty)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Draws the tolerance bands, then configures the chart and X axis with False. An exception in
    ''' either step is swallowed so it cannot end the tick.
    ''' </summary>
    Private Sub UpdateChartOperations(SeriesCount As Integer, profileStatus As String)
        Try
            ' Handle Red Tolerance Band Lines
            UpdateToleranceBands(SeriesCount, profileStatus)

            ConfigureChartAndXAxis(False)
        Catch ex As Exception

        End Try
    End Sub
End Class
