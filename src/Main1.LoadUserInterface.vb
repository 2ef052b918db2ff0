Imports System.IO.Ports
Imports System.Math
Imports System.Threading
Imports Microsoft.Office.Interop
Imports MBAXPLib

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    Private Sub ConfigureDigitalInputsVisibility()
        ' Channel numbers 1 to 3 take the F4 layout. Remove followed by Add moves DigitalInPanel
        ' from the center panel into the left panel. It then takes the limit-status panel's
        ' position, and that panel is hidden.
        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Then
            CenterPanel.Controls.Remove(DigitalInPanel)
            LeftPanel.Controls.Add(DigitalInPanel)
            DigitalInPanel.Location = LimitStatusPanel.Location
            DigitalInPanel.Visible = True
            LimitStatusPanel.Visible = False
        Else
            DigitalInPanel.Visible = False
        End If
        ' Channel numbers 10 to 19 move SetPointPanel into the left panel in the same way. It
        ' takes ProfilePanel's position, and ProfilePanel is hidden. Every other value only hides
        ' SetPointPanel.
        If (SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber < 20) Then
            CenterPanel.Controls.Remove(SetPointPanel)
            LeftPanel.Controls.Add(SetPointPanel)
            SetPointPanel.Location = ProfilePanel.Location
            SetPointPanel.Visible = True
            ProfilePanel.Visible = False
        Else
            SetPointPanel.Visible = False
        End If
    End Sub

    Private Sub ReadControllerProfiles()
        ' Chooses the profile source by channel number: 1 to 3 read F4 names, 0 reads WELVIMEX alarm
        ' names, and 10 fills the fixed PM names. Values 4 to 9 and 11 and above read nothing.
        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Then
            ReadF4Profiles()
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ReadWELVIMEXAlarmNames()
            ProfileStepNumber = 0
        ElseIf (SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber < 11) Then
            ReadPMProfiles()
            ProfileStepNumber = 1
        End If
    End Sub

    Private Sub ReadF4Profiles()
        ' The pause flag stays set for the whole name read and is cleared only after the address
        ' is switched back. Communications are disabled before any profile names are read.
        MainStartup.PauseSerialComPort = True
        Disable.Communications(SetupInfoTemp, Me, ComPort)
        ReadF4Profile.F4Names(Me, ComPort, SetupInfoTemp, ProfileEditor)
        ChangeMain.Address(ComPort, Me, SetupInfoTemp, 0)
        MainStartup.PauseSerialComPort = False
    End Sub

    Private Sub ReadWELVIMEXAlarmNames()
        ' Any exception from the alarm-name read sets CommError and is not rethrown.
        ' ReadControllerProfiles therefore still sets ProfileStepNumber to 0 afterwards.
        Try
            AlarmNames.ReadAll(ComPort, SetupInfoTemp, Me)
        Catch ex As Exception
            CommError = True
        End Try
    End Sub

    Private Sub ReadPMProfiles()
        ' PM names are fixed labels and are not read from the controller.
        ProfileNameArray(0) = "Profile 1"
        ProfileNameArray(1) = "Profile 2"
        ProfileNameArray(2) = "Profile 3"
        ProfileNameArray(3) = "Profile 4"
    End Sub

    Private Sub ConfigureUserInterface()
        ' Runs in this order: controller-specific displays, user-access menus, visibility and
        ' chart start-up, graph popup initialisation, and profile controls. The four zone titles
        ' are then set from the loop configuration built from the same setup.
        ConfigureControllerSpecificDisplays()
        ConfigureUserAccess()
        ConfigureVisibilityAndTiming()
        InitializeGraphAndDisplay()
        ConfigureProfileUI()
        Dim LoopConfig As LoopConfiguration = LoopConfiguration.ConfigureControlLoops(SetupInfoTemp)
        ZonePanel1.TitleText = LoopConfig.Loop1PrimaryInput
        ZonePanel2.TitleText = LoopConfig.Loop2PrimaryInput
        ZonePanel3.TitleText = LoopConfig.Loop3PrimaryInput
        ZonePanel4.TitleText = LoopConfig.Loop4PrimaryInput
    End Sub

    Private Sub ConfigureControllerSpecificDisplays()
        ' Channel numbers 1 to 3 get the F4 displays and lose the remote-control menu item.
        ' Channel numbers 10 and 20 also lose the remote-control item, and their total-time labels
        ' are hidden as well.
        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Then
            InitF4.Displays(Me, DataLogSetup)
            RemoteControlMenuItem.Visible = False
        ElseIf ((SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber < 11)) Or (SetupInfoTemp.F4ChannelNumber = 20) Then
            RemoteControlMenuItem.Visible = False
            TotalTimeLbl.Visible = False
            TotalTimeRaimLbl.Visible = False
        End If
        If SetupInfoTemp.F4ChannelNumber <> 0 Then
        End If
    End Sub

    Private Sub ConfigureUserAccess()
        'Set up display configs for different users
        Display.MainMenus()
        Display.Menus(SetupInfoTemp, Me)
        ' The auto-login combo text picks the role display. Any value other than the three role
        ' names is handled the same way as "None". With no user made yet, the supervisor's, as at the start.
        Select Case If(MainStartup.UserTable.Rows.Count = 0, "Supervisor", MainStartup.Menus.AutoLoginCmbBx)
            Case "None"
                ConfigureNoUserLogin()
            Case "Operator"
                Menu1.OpDisplay(SetupInfoTemp, Me)
            Case "Technician"
                Menu1.TechDisplay(SetupInfoTemp, Me)
            Case "Supervisor"
                Menu1.SupDisplay(SetupInfoTemp, Me)
            Case Else
                ConfigureNoUserLogin()
        End Select
    End Sub

    Private Sub ConfigureNoUserLogin()
        ' With no login, the user flag is cleared, the label shows no user, and only the start-up
        ' menus and displays are applied.
        MainStartup.UserLoginLbl.Text = "Current User: None"
        MainStartup.UserLoggedInFlg = False
        Display.StartUpMenus()
        SetMenu.StartupDisplays()
    End Sub

    Private Sub ConfigureVisibilityAndTiming()
        ' The loading label and the control become visible before trending starts.
        ' StartGraph.Trending runs before ChartTimer is enabled, so the timer's first tick finds
        ' the trend already set up.
        LoadingData.Visible = True
        Me.Visible = True
        StartGraph.Trending(SetupInfoTemp, Me, Me.SetupGraph, MainStartup.Menus, Me.Analog)
        DurationLabel.Text = "Viewable Area Duration (Time): No Data"
        ChartTimer.Enabled = True
        ' Initialize and apply chart appearance settings
        Try
            ' Appearance is applied only if a chart manager exists. Any failure here is ignored,
            ' so the rest of start-up continues with the current appearance.
            If ChartManager IsNot Nothing Then
                Dim appearanceSettings As ChartAppearanceSettings = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)
                ChartManager.ApplyAppearanceSettings(appearanceSettings)
            End If
        Catch ex As Exception
            ' An error here doesn't stop the configuration process
        End Try
    End Sub

    Private Sub InitializeGraphAndDisplay()
        ' The flag is True only for the length of the simulated Return click. The graph setup form
        ' is then hidden.
        ShowGraphPopupFlag = True
        SetupGraph.ReturnBtn.PerformClick()
        ShowGraphPopupFlag = False
        SetupGraph.Hide()
    End Sub

    Private Sub ConfigurePenCheckboxes()
        ' A pen whose checkbox is hidden has its saved setting forced to False. This is done for
        ' pens 1 to 5.
        If SetupGraph.PenChkBx1.Visible = False Then
            SetupInfoTemp.PenCkBx1 = False
        End If
        If SetupGraph.PenChkBx2.Visible = False Then
            SetupInfoTemp.PenCkBx2 = False
        End If
        If SetupGraph.PenChkBx3.Visible = False Then
            SetupInfoTemp.PenCkBx3 = False
        End If
        If SetupGraph.PenChkBx4.Visible = False Then
            SetupInfoTemp.PenCkBx4 = False
        End If
        If SetupGraph.PenChkBx5.Visible = False Then
            SetupInfoTemp.PenCkBx5 = False
        End If
        ' FirstTimeFlag2 is reset to 0 before the pens are checked, so this block runs only once.
        ' On that pass every visible pen checkbox from 1 to 6 is checked.
        If MainStartup.FirstTimeFlag2 = 1 Then
            MainStartup.FirstTimeFlag2 = 0
            If SetupGraph.PenChkBx1.Visible = True Then
                SetupGraph.PenChkBx1.Checked = True
            End If
            If SetupGraph.PenChkBx1.Visible = True Then
                SetupGraph.PenChkBx1.Checked = True
            End If
            If SetupGraph.PenChkBx2.Visible = True Then
                SetupGraph.PenChkBx2.Checked = True
            End If
            If SetupGraph.PenChkBx3.Visible = True Then
                SetupGraph.PenChkBx3.Checked = True
            End If
            If SetupGraph.PenChkBx4.Visible = True Then
                SetupGraph.PenChkBx4.Checked = True
            End If
            If SetupGraph.PenChkBx5.Visible = True Then
                SetupGraph.PenChkBx5.Checked = True
            End If
            If SetupGraph.PenChkBx6.Visible = True Then
                SetupGraph.PenChkBx6.Checked = True
            End If
        End If
    End Sub

    Private Sub ConfigureProfileUI()
        ' Runs in this order: single-setpoint status, current profile read, start and pause
        ' buttons based on the status label, joined profiles, and auto-report flag.
        ConfigureSingleSetpointStatus()
        ConfigureCurrentProfile()
        ConfigureProfileButtons()
        LoadJoinedProfiles()
        ConfigureAutoReportStatus()
    End Sub

    Private Sub ConfigureSingleSetpointStatus()
        ' Single-setpoint mode is set when zone loop 1 is 0 and the channel number is 1 to 8. The
        ' single-setpoint check runs afterwards in every case, with NetworkAddr converted by CInt.
        If (SetupInfoTemp.ZoneLoopComboBox1 = 0) And (SetupInfoTemp.F4ChannelNumber <> 0) And (SetupInfoTemp.F4ChannelNumber < 9) Then
            SingleSP1 = True
        End If
        CheckSingleSP.Status1(SetupInfoTemp, Me, CInt(SetupInfoTemp.NetworkAddr), Control, ComPort, Tolerance)
    End Sub

    Private Sub ConfigureCurrentProfile()
        ' Dispatch by channel number: 1 to 3 go to F4, 10 to PM, and 0 to WELVIMEX. Every other value
        ' falls to the MCT4 handler.
        SWVersionLbl.Visible = False
        SWRevisionLbl.Visible = False
        If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Then
            ConfigureF4CurrentProfile()
        ElseIf (SetupInfoTemp.F4ChannelNumber > 9) And (SetupInfoTemp.F4ChannelNumber < 11) Then
            ConfigurePMCurrentProfile()
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
            ConfigureWELVIMEXCurrentProfile()
        Else
            ConfigureMCT4CurrentProfile()
        End If
    End Sub

    Private Sub ConfigureF4CurrentProfile()
        Try
            ' A failed read returns profile 1 and step 0. The step value of 0 then leads into
            ' SetF4ProfileNumber.
            Dim profileNumber As Integer = ReadCurrentProfileF4()
            Dim stepNumber As Integer = ReadCurrentStepF4()
            ' Profile numbers are 1-based and combo indexes are 0-based. For example, profile 3
            ' selects index 2. A profile of 0 is treated as profile 1.
            If profileNumber = 0 Then
                profileNumber = 1
                ProfileCmBx.SelectedIndex = 0
            Else
                ProfileCmBx.SelectedIndex = profileNumber - 1
            End If
            ' A step of 0 is the only case in which the profile number is written back to the
            ' controller.
            If stepNumber = 0 Then
                SetF4ProfileNumber(profileNumber)
            End If
            ReadF4SoftwareVersion()
        Catch ex As Exception
            CommError = True
        End Try
    End Sub

    Private Sub ConfigureMCT4CurrentProfile()
    End Sub

    Private Function ReadCurrentProfileF4() As Integer
        ' Reads one holding register at 4100 from the controller's network address.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4100, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            Return ComPort.Register(0, 0)
        Else
            CommError = True
            ' On failure this returns 1 rather than 0, so the caller selects the first profile
            ' instead of treating the value as unset.
            Return 1
        End If
    End Function

    Private Function ReadCurrentStepF4() As Integer
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4101, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            Return ComPort.Register(0, 0)
        Else
            CommError = True
            ' On failure this returns 0, which the caller treats the same as a step of 0.
            Return 0
        End If
    End Function

    Private Sub SetF4ProfileNumber(profileNumber As Integer)
        Dim addr1 As Integer = 0
        Dim addr2 As Integer = 0

        ' Retrieve profile number
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4100, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
            ' When the read fails, GetResult(0) is called and addr1 stays 0. It is then handled
            ' like a controller value of 0.
            addr1 = ComPort.Register(0, 0)
        Else
            ComPort.GetResult(0)
            CommError = True
        End If

        ' Determine initial profile selection
        If addr1 = 0 Then
            addr1 = 1
            ProfileCmBx.SelectedIndex = 0
        Else
            ProfileCmBx.SelectedIndex = addr1 - 1
        End If

        ' Retrieve profile step
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4101, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = True Then
            addr2 = ComPort.Register(0, 0)
        Else
            ComPort.GetResult(0)
            CommError = True
            addr2 = -1
        End If

        ' Set the profile if step is zero
        If addr2 = 0 Then
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, &HFA0, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = addr1
            ComPort.UpdateOnce(0)
            If Not WaitFor.F4CommOK(ComPort) = True Then
                ComPort.GetResult(0)
                CommError = True
            End If
        End If

        'Display versions info
        SWVersionLbl.Visible = True
        SWRevisionLbl.Visible = True
        ' Reads two registers starting at 3. Register(0, 0) holds the software number and
        ' Register(0, 1) holds the revision.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 3, 2, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        Dim fixAddr1 As Short = 0
        Dim fixAddr2 As Short = 0

        If WaitFor.F4CommOK(ComPort) = True Then
            fixAddr2 = ComPort.Register(0, 1)
            fixAddr1 = ComPort.Register(0, 0)
            ' The revision is stored as hundredths. For example, a raw value of 215 is shown as
            ' "2.15".
            SWRevisionLbl.Text = "F4 Software Revision: " & (Convert.ToDecimal(fixAddr2.ToString()) / 100).ToString("F2")
            SWVersionLbl.Text = "F4 Software Number: " & fixAddr1.ToString()

        Else
            ComPort.GetResult(0)
            CommError = True
        End If
    End Sub

    Private Sub ReadF4SoftwareVersion()
        ' Reads the same two version registers as SetF4ProfileNumber. The labels are made visible
        ' only when the read succeeds.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 3, 2, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            Dim fixAddr2 As Short = ComPort.Register(0, 1)
            Dim fixAddr1 As Short = ComPort.Register(0, 0)
            SWRevisionLbl.Text = $"F4 Software Revision: {Convert.ToDecimal(fixAddr2) / 100:F2}"
            SWVersionLbl.Text = $"F4 Software Number: {fixAddr1}"
            SWVersionLbl.Visible = True
            SWRevisionLbl.Visible = True
        Else
            CommError = True
        End If
    End Sub

    Private Sub ConfigurePMCurrentProfile()
        Try
            ' The PM profile register address is shifted by RuiOffset, so the same code serves
            ' different offsets.
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H10F8 + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) Then
                Dim addr1 As Integer = ComPort.Register(0, 0)
                ' A value of 0 clears the selection. A non-zero value is the 1-based profile
                ' number, so a value of 2 selects index 1. An empty combo gets no selection.
                If addr1 = 0 Then
                    addr1 = 1
                    ProfileCmBx.SelectedIndex = -1
                ElseIf ProfileCmBx.Items.Count > 0 Then
                    ProfileCmBx.SelectedIndex = addr1 - 1
                Else
                    ProfileCmBx.SelectedIndex = -1
                End If
            Else
                CommError = True
            End If
        Catch ex As Exception
            CommError = True
        End Try
    End Sub

    Private Sub ConfigureWELVIMEXCurrentProfile()
        Try
            ' This works like the PM read, except that the 1-based profile number selects the
            ' item numbered "n:" (the list skips unnamed profiles, so n - 1 is not always its
            ' index; none matching clears the selection), and a value of 0 or an empty combo
            ' selects index 0 instead of clearing the selection.
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H40CC, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) Then
                Dim addr1 As Integer = ComPort.Register(0, 0)
                If addr1 = 0 Then
                    addr1 = 1
                    ProfileCmBx.SelectedIndex = 0
                ElseIf ProfileCmBx.Items.Count > 0 Then
                    ProfileCmBx.SelectedIndex = ProfileCmBx.FindString(addr1 & ":")
                Else
                    ProfileCmBx.SelectedIndex = 0
                End If
            Else
                CommError = True
            End If
        Catch ex As Exception
            CommError = True
        End Try
    End Sub

    Private Sub ConfigureProfileButtons()
        ' The buttons follow the status label text. "Running" shows STOP with PAUSE, and "Paused"
        ' shows STOP in black with RESUME. Any other text shows START with the pause button
        ' hidden.
        Select Case ProfileStatusValue1.Text
            Case "Running"
                ButtonStartProfile.Text = "STOP"
                ButtonStartProfile.ForeColor = Color.White
                ButtonPauseProfile.Visible = True
                ButtonPauseProfile.Text = "PAUSE"
            Case "Paused"
                ButtonStartProfile.Text = "STOP"
                ButtonStartProfile.ForeColor = Color.Black
                ButtonPauseProfile.Visible = True
                ButtonPauseProfile.Text = "RESUME"
            Case Else
                ButtonStartProfile.Text = "START"
                ButtonStartProfile.ForeColor = Color.White
                ButtonPauseProfile.Visible = False
                ButtonPauseProfile.Text = "PAUSE"
        End Select
    End Sub

    Private Sub LoadJoinedProfiles()
        ' A Nothing array adds nothing. Because entries are appended without clearing, calling
        ' this twice would add each name twice.
        If SetupInfoTemp.JoinedProfiles IsNot Nothing Then
            For counter As Integer = 0 To SetupInfoTemp.JoinedProfiles.Length - 1
                JoinedProfiles.Add(SetupInfoTemp.JoinedProfiles(counter))
            Next
        End If
    End Sub

    Private Sub ConfigureAutoReportStatus()
        ' Copies the report checkbox setting into the global save-PDF flag.
        MainStartup.SavePDFFlag = ReportSettingsTemp.ReportCkBx
    End Sub

    Private Sub ConfigureDataLogging()
        ' The setpoint and rate labels and the backup path are set before the interval is
        ' configured. ArrayTimer is enabled last, so it never ticks with these settings unset.
        ConfigureSetpointVisibility()
        ConfigureRateLabels()
        BackupPath = DataLogSettingsTemp.BackUpFile

        ConfigureDataLogInterval()
        ArrayTimer.Enabled = True
    End Sub

    Private Sub ConfigureSetpointVisibility()
        ' "Profile Status" counts as an active status here along with Running and Paused. Every
        ' other status shows "--" for total steps.
        If (((ProfileStatusValue1.Text = "Running") = True) Or ((ProfileStatusValue1.Text = "Paused") = True) Or (ProfileStatusValue1.Text = "Profile Status")) Then
            ' The current and target setpoints are copied to the zone labels only while Zone1Lbl
            ' is visible.
            If Zone1Lbl.Visible = True Then
                CurSPLbl1.Visible = True
                CurSPValue1.Visible = True
                CurSPValue1.Text = CurrentSetpoint1.Text
                SPValue1.Text = TargetSetpoint1.Text
            End If
            ReadTotalStepsInProfile()
        Else
            TotalStepLbl.Text = "--"
        End If
    End Sub

    Private Sub ReadTotalStepsInProfile()
        Try
            ' Dispatch by channel number: 0 reads WELVIMEX steps, 1 to 8 read F4 steps, and all other
            ' values read PM steps. Any exception shows "--".
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                TotalStepLbl.Text = ReadTotal.StepsWELVIMEX(Me, ComPort, SetupInfoTemp)
            ElseIf (SetupInfoTemp.F4ChannelNumber <> 0) And (SetupInfoTemp.F4ChannelNumber < 9) Then
                TotalStepLbl.Text = ReadTotal.StepsF4(Me, ComPort, SetupInfoTemp)
            Else
                TotalStepLbl.Text = ReadTotal.StepsPM(Me, ComPort, SetupInfoTemp)
            End If
        Catch ex As Exception
            TotalStepLbl.Text = "--"
        End Try
    End Sub

    Private Sub ConfigureRateLabels()
        ' Only channel number 0 keeps the rate labels. All other models hide both rate label and
        ' value pairs.
        If (SetupInfoTemp.F4ChannelNumber = 0) Then 'WELVIMEX F4P or F4PID
            'sets rate1 label to appropriate ramp units
            ConfigureWELVIMEXRampUnits()
        Else
            'disables last rates
            RateLbl1.Visible = False
            RateValueLbl1.Visible = False
            RateLbl2.Visible = False
            RateValueLbl2.Visible = False
        End If
    End Sub

End Class
