Option Strict Off

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Pause and resume share one button; the branch is chosen by the button text that
    ''' UpdateUIButtonsForStatus sets ("PAUSE" or "RESUME"). Any exception inside the Try is shown
    ''' to the user in a message.
    ''' </summary>
    Private Sub ButtonPauseProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPauseProfile.Click 'to pause or resume profile
        SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

        Try
            If ButtonPauseProfile.Text = "PAUSE" Then   ' Are we pausing?
                Dim yn As DialogResult = Windows.Forms.DialogResult.Yes
                ' Only a local pause with StopNumber 0 asks for confirmation. Otherwise yn stays
                ' Yes, so a remote pause goes ahead and clears RemotePauseFlag.
                If (RemotePauseFlag = False) And (MainStartup.StopNumber = 0) Then
                    yn = MessageBox.Show("Are you sure you want to pause the Profile?", "Pause Profile", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                Else
                    RemotePauseFlag = False
                End If


                ' A nonzero StopNumber forces the pause even without a Yes answer or a "Running"
                ' label.
                If (yn = Windows.Forms.DialogResult.Yes And ProfileStatusValue1.Text = "Running") Or (MainStartup.StopNumber <> 0) Then

                    ' The login dialog appears only when re-authentication is enabled. Otherwise
                    ' the next check passes on the checkbox alone.
                    If MainStartup.Menus.ReAuthenticationCkBx = True Then
                        Login1.ShowDialog()
                    Else
                    End If

                    ' Login1.DialogResult is read even when the dialog was not shown in this
                    ' click. The re-authentication-off and LastRunState = 1 terms make its value
                    ' irrelevant in those cases.
                    If ((Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Or (LastRunState = 1)) Then
                        If ProfileStatusValue1.Text = "Running" Or LastRunState = 1 Then
                            ' The audit entry is written before the controller write, so it is
                            ' recorded even if the write later fails.
                            AddAudit.Controller(Me, "NA", "NA", "Profile " & Convert.ToString(ProfileCmBx.SelectedItem).Trim & " Paused", SetupInfoTemp, DataLogSettingsTemp)

                            ' Register and value depend on the channel number. Channel 0 uses one
                            ' fixed register and value. Channels 1 to 3 write 1 to
                            ' Address.F4HoldAddr. Channel numbers above 9 and below 11 write to
                            ' 4360 plus RuiOffset (RuiOffset 5 gives 4365). Every other number,
                            ' including 4 to 9 and 11 and up, writes 1 to register 15.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, &H40B6, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, &H92&)
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.F4HoldAddr, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, 1)
                            ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4360 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, &H92&)
                            Else
                                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 15, MainStartup.UpdateRate0)
                                ComPort.set_Register(0, 0, 1)
                            End If

                            ' A failed write only shows a message. The audit entry is already
                            ' stored and the data log note below is still added.
                            ComPort.UpdateOnce(0)
                            If Not WaitFor.F4CommOK(ComPort) = True Then
                                MessageBox.Show("Profile Pause Error")
                            End If
                            ' A note goes into the data log only while the logging timer runs.
                            If DataTimer.Enabled Then
                                AddUser.Note("Profile Paused by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)

                            End If
                        Else
                            MessageBox.Show("Profile is not currently running, Pause action aborted")
                        End If
                        ' Login1 is disposed on every path after the login check, whether or not
                        ' it was shown.
                        Login1.Dispose()
                    Else

                        MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                        Login1.Dispose()
                    End If
                End If

            ElseIf ButtonPauseProfile.Text = "RESUME" Then   'previously paused profile
                ' Resume has no confirmation prompt and no LastRunState bypass; only the login
                ' check applies.
                If MainStartup.Menus.ReAuthenticationCkBx = True Then
                    Login1.ShowDialog()
                Else
                End If
                If (Login1.DialogResult = Windows.Forms.DialogResult.OK And MainStartup.LoginFlag) Or (MainStartup.Menus.ReAuthenticationCkBx = False) Then
                    If ProfileStatusValue1.Text = "Paused" Then
                        ' With nothing selected, the first profile is selected so the audit entry
                        ' has a name. An empty list makes this assignment throw, and the Catch
                        ' ends the click with a message.
                        If ProfileCmBx.SelectedIndex <> -1 Then
                            AddAudit.Controller(Me, "NA", "NA", "Profile " & ProfileCmBx.SelectedItem.ToString.Trim & " Resumed", SetupInfoTemp, DataLogSettingsTemp)
                        Else
                            ProfileCmBx.SelectedIndex = 0
                            AddAudit.Controller(Me, "NA", "NA", "Profile " & ProfileCmBx.SelectedItem.ToString.Trim & " Resumed", SetupInfoTemp, DataLogSettingsTemp)
                        End If

                        ' Same channel routing as the pause branch, with resume registers and
                        ' values. Register 15 gets 0 here, where pause wrote 1.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, &H40B4, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, &H93&)
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Address.F4ResumeAddr, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, 1)
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4360 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, &H93&)
                        Else
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 15, MainStartup.UpdateRate0)
                            ComPort.set_Register(0, 0, 0)
                        End If


                        ' As with pause, a failed send only shows a message after the audit entry
                        ' is already written.
                        ComPort.UpdateOnce(0)
                        If Not WaitFor.F4CommOK(ComPort) = True Then
                            MessageBox.Show("Profile Resume Error, Try again")
                        End If

                        If DataTimer.Enabled Then
                            AddUser.Note("Profile Resumed by User", Me, ViewData, DataLogSetup, DataLogSettingsTemp)
                        End If
                    Else
                        MessageBox.Show("Profile is not paused, Resume action is aborted")
                    End If
                    Login1.Dispose()
                Else
                    MessageBox.Show("Invalid Login Attempt, Parameter will not be changed!")
                    Login1.Dispose()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error processing profile pause or resume: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs whenever the status label text changes. Button styling is updated for every status. The
    ''' controller is read once and that snapshot is passed to the running or completed handler.
    ''' "CALENDAR" only restyles the buttons, because no handler case matches it.
    ''' </summary>
    Private Sub ProfileStatusValue1_TextChanged_1(sender As Object, e As EventArgs) Handles ProfileStatusValue1.TextChanged
        ' Main orchestrator - routes to appropriate status handler
        Try
            If Not Isloaded Then Exit Sub

            SelectForm.Used(Me.Name, Me, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Dim currentStatus As String = ProfileStatusValue1.Text

            ' Always update UI button styling based on status
            UpdateUIButtonsForStatus(currentStatus)

            ' Get fresh controller data once for all status handlers
            Dim controllerStatus = GetControllerProfileStatus()

            ' Route to appropriate status handler
            Select Case currentStatus.ToUpper
                Case "RUNNING"
                    HandleRunningStatus(controllerStatus)

                Case "PAUSED"
                    HandlePausedStatus()

                ' HandleCompletedStatus receives the same controller snapshot as the running
                ' handler.
                Case "COMPLETED", "TERMINATED", "OFF", "IDLE"
                    HandleCompletedStatus(controllerStatus)

            End Select

        Catch ex As Exception
            MessageBox.Show("Error processing profile status change: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Comparison is case-insensitive through ToUpper. The texts set here are the exact strings
    ''' ButtonPauseProfile_Click tests, so changing them changes which branch a click takes.
    ''' </summary>
    Private Sub UpdateUIButtonsForStatus(status As String)
        ' Updates button text, colors, and visibility based on current profile status
        Select Case status.ToUpper
            Case "RUNNING", "CALENDAR"
                ButtonStartProfile.Text = "STOP"
                ButtonStartProfile.ForeColor = Color.FromArgb(255, 255, 255)
                ButtonStartProfile.BackColor = Color.FromArgb(192, 57, 43)

                ButtonPauseProfile.Visible = True
                ButtonPauseProfile.Text = "PAUSE"
                ButtonPauseProfile.ForeColor = Color.FromArgb(25, 25, 25)
                ButtonPauseProfile.BackColor = Color.FromArgb(243, 156, 18)

            Case "PAUSED"
                ButtonStartProfile.Text = "STOP"
                ButtonStartProfile.ForeColor = Color.FromArgb(255, 255, 255)
                ButtonStartProfile.BackColor = Color.FromArgb(192, 57, 43)

                ButtonPauseProfile.Visible = True
                ButtonPauseProfile.Text = "RESUME"
                ButtonPauseProfile.ForeColor = Color.FromArgb(25, 25, 25)
                ButtonPauseProfile.BackColor = Color.FromArgb(230, 230, 230)

            Case Else ' IDLE, OFF, COMPLETED, TERMINATED
                ButtonStartProfile.Text = "START"
                ButtonStartProfile.ForeColor = Color.FromArgb(255, 255, 255)
                ButtonStartProfile.BackColor = Color.FromArgb(39, 174, 96)

                ButtonPauseProfile.Visible = False
                ' The text is reset to "PAUSE" while hidden, so the next run shows a pause button
                ' rather than a stale resume button.
                ButtonPauseProfile.Text = "PAUSE"
        End Select
    End Sub

    ''' <summary>
    ''' Starts from ProfileStatus 0, communication OK, and the current stepInfo step type. Channels
    ''' 1 to 9 read one holding register at F4ResStateAddr. A failed check or an exception
    ''' marks communication as failed and leaves the status at 0. Channel 20 maps the processor's
    ''' ProgramStatus text: "Running" becomes 0, "Paused" 1, "Completed" 2, and any other text
    ''' leaves 0. All other channels return the defaults.
    ''' </summary>
    Private Function GetControllerProfileStatus() As ControllerStatusInfo
        ' Retrieves the current status and communication state from the controller
        Dim statusInfo As New ControllerStatusInfo
        statusInfo.ProfileStatus = 0
        statusInfo.CommunicationOK = True
        statusInfo.StepType = 0  ' Default to Manual if unavailable

        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber <= 9 Then
            Try
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, Address.F4ResStateAddr, 1, MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    statusInfo.ProfileStatus = ComPort.get_Register(0, 0)
                Else
                    statusInfo.CommunicationOK = False
                End If
            Catch ex As Exception
                statusInfo.CommunicationOK = False
            End Try

        ElseIf SetupInfoTemp.F4ChannelNumber = 20 Then
            Select Case modbusProcessor.DataModel.ProgramStatus
                Case "Running"
                    statusInfo.ProfileStatus = 0
                Case "Paused"
                    statusInfo.ProfileStatus = 1
                Case "Completed"
                    statusInfo.ProfileStatus = 2
            End Select
        End If

        Return statusInfo
    End Function


    ''' <summary>
    ''' Marks the profile as running and resets the trend labels. It starts the chart only in graph
    ''' mode 1, then hands the same snapshot to the logging setup.
    ''' </summary>
    Private Sub HandleRunningStatus(controllerStatus As ControllerStatusInfo)
        ' Handles UI and data logging setup when profile is running

        ProfileRunFlag = True

        ' Update button states
        ResumeButton.Hide()
        ' The resume button is hidden but left enabled, ready for when it is shown again.
        ResumeButton.Enabled = True
        StopTrendButton.Visible = False

        ' Setup graph display
        GraphStatLbl.Text = "Trending"
        GraphStatLbl.BackColor = Color.Lime
        If GraphMode = GraphModeEnum.Batch Then
            StartChart()
            GraphStopFlag = True
            If ChartManager IsNot Nothing Then ChartManager.DisplayPaused = False
        End If

        StopTimeValue.Text = ""
        StopTimeValue.Visible = False
        TrendStopLbl.Visible = False

        ' Check if data logging should be configured
        SetupDataLoggingForRunning(controllerStatus)
    End Sub

    ''' <summary>
    ''' For channel 0 and channels above 9, the status is forced to 2, so only DataLogProfCkBx
    ''' decides. Channel 20 reporting "Running" (0) therefore still logs. Channels 1 to 9 log only
    ''' when the register read returns 2. A known step type creates the file and starts logging.
    ''' Step type 0 only sets AutoStartStep.
    ''' </summary>
    Private Sub SetupDataLoggingForRunning(controllerStatus As ControllerStatusInfo)
        ' Manages data logging file creation and initialization when running
        ' controllerStatus.ProfileStatus and StepType passed as parameter

        ' Override ProfileStatus for special channels to ensure logging can occur
        If SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber > 9 Then
            controllerStatus.ProfileStatus = 2  ' Allow logging even if profile status bit isn't set
        End If

        ' Only proceed with logging if: not disabled globally AND profile status allows it
        If Not (DataLogSettingsTemp.DataLogProfCkBx AndAlso controllerStatus.ProfileStatus = 2) Then
            Exit Sub  ' Data logging disabled for this channel/profile
        End If

        ' Check if step type is determined (communication working)
        If controllerStatus.StepType = 0 AndAlso controllerStatus.CommunicationOK Then
            ' Controller hasn't determined the step type yet
            AutoStartStep = True
        ElseIf controllerStatus.StepType <> 0 AndAlso controllerStatus.CommunicationOK Then
            ' Step type is known, ready to set up logging
            SetupDataLoggingFile()
            InitializeDataLogging()
        End If
    End Sub

    ''' <summary>
    ''' The log file name is folder, date part, underscore, the user's entry, then the extension.
    ''' With folder Logs, date part T, entry A1 and encryption on, the name is
    ''' "Logs\T_A1_csv.encrypt". If the dialog is cancelled, DataLogFile keeps its previous value,
    ''' and InitializeDataLogging uses it.
    ''' </summary>
    Private Sub SetupDataLoggingFile()
        ' Prompts for log file name if configured and creates new log file
        If DataLogSettingsTemp.PromptUserCkBx AndAlso PausedFlag = False Then
            ' ShowDialog cannot show a form that is already visible, so it is hidden first.
            DataLogUserValue.Visible = False
            If DataLogUserValue.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Dim NewFileNameFlag As String = If(DataLogSettingsTemp.EncryptCkBx, "_csv.encrypt", ".csv")
                DataLogFile = $"{DataLogSetup.DataLogPathLbl.Text}\{GetDate.Values(DataLogSettingsTemp, ControlMain, SetupInfoTemp)}_{MainStartup.UserValueText}{NewFileNameFlag}"

                ViewData.FileLbl.Text = DataLogFile
            End If
            ' The dialog is disposed whether OK or Cancel was chosen.
            DataLogUserValue.Dispose()
            PausedFlag = False
        End If
    End Sub

    ''' <summary>
    ''' The grid is cleared after the running check, so a repeated "Running" event keeps the
    ''' viewer. It does not create a second file, because the check exits when the timer is already
    ''' enabled.
    ''' </summary>
    Private Sub InitializeDataLogging()
        ' Sets up the log file on UI and begins logging if file creation succeeds

        ViewData.FileLbl.Text = DataLogFile

        ' Don't restart logging if already running
        If DataTimer.Enabled Then Exit Sub

        ViewData.DataViewerDGV.DataSource = Nothing
        ViewData.DataViewerDGV.Rows.Clear()
        ViewData.DataViewerDGV.Columns.Clear()

        ' The file is created before the header row is built. The header result only chooses
        ' between enabling and disabling logging.
        CreateDataFile.Save(DataLogSetup, Me, SetupInfoTemp, DataLogSettingsTemp)
        If Build.HeaderRow(Me, DataLogSettingsTemp, Alarm11, Limit, SetupInfoTemp, DataLogSetup) Then
            EnableDataLogging()
        Else
            DisableDataLogging()
        End If

        ' The data timer starts even when the header row could not be built.
        StartDataTimer()

        InitializeStepDataTracking()
    End Sub
    ''' <summary>
    ''' The timer stops itself while it works and restarts at the end, so a slow controller read
    ''' cannot stack ticks. An exception is traced, not passed on, and the timer is restarted.
    ''' </summary>
    Private Sub MediumUpdateTimer_Tick(sender As Object, e As EventArgs) Handles MediumUpdateTimer.Tick
        MediumUpdateTimer.Stop()
        Try
        Dim formatString As String = "{0:0.00}"
        Select Case SetupInfoTemp.InputScale
            Case 0
            Case 1
            Case 2
            Case 3
        End Select
        ' AnalogScale 0 to 3 gives that many decimal places. Any other value keeps two. With scale
        ' 3, a limit of 12.3456 shows as "12.346" followed by Unit1.
        Select Case SetupInfoTemp.AnalogScale
            Case 0
                formatString = "{0:0}"
            Case 1
                formatString = "{0:0.0}"
            Case 2
                formatString = "{0:0.00}"
            Case 3
                formatString = "{0:0.000}"
        End Select

        ' Controller values are refreshed for every channel. The data store updates and limit
        ' display run only for channel 0.
        WELVIMEXLogic.Values(ComPort, SetupInfoTemp, Me, Control, Alarm11, Alarm22, Limit, Tune, SetupInfoTemp.WELVIMEXRowNumber, SetupGraph, DataLogSetup, ProfileEditor, Variables, Analog, IOpenLoop1)
        If SetupInfoTemp.F4ChannelNumber = 0 Then
            AnalogStoreUpdater.Update(AnalogDataTable, _processDataStore)
            VariableStoreUpdater.Update(VariableDataTable, _processDataStore)
            ProfileStoreUpdater.Update(ProfileDataTable, _processDataStore)
            ' The web page's process value, as the MCT4 handler writes it (Main1.DataModelChanged.vb); the setpoint
            ' cells that UpdateUI writes follow a filled PV1 cell.
            Try
                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value = Zone1Lbl.Text & "=" & ZoneValue1.Text
            Catch
            End Try
            WELVIMEXProfile.UpdateUI(ComPort, SetupInfoTemp.WELVIMEXRowNumber, MainStartup.Alarm1, Me, Alarm11, SetupInfoTemp)

            ' The limit display uses the analog scale, not the input scale.
            LimitValue1.Text = String.Format(formatString, WELVIMEXDataTable.Rows(0)("LimitTemp1")) & SetupInfoTemp.Unit1

        End If
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError("Medium update failed: " & ex.Message)
        Finally
            MediumUpdateTimer.Start()
        End Try
    End Sub

End Class
