Imports System.Math
Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    Private Sub ConfigurePMController()
        ' Combo index 0 becomes profile 1; with nothing selected SelectedIndex is -1 and 0 is
        ' written.
        Dim PMChannel As Integer = ProfileCmBx.SelectedIndex + 1
        'select the Profile Number
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4340 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(PMChannel)
        ComPort.UpdateOnce(0)
        WaitFor.F4CommOK(ComPort)
        ' This second write is queued in slot 0 but not sent here; StartControllerProfile's
        ' UpdateOnce(0) sends it, so the configure step must come directly before the start.
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4360 + SetupInfoTemp.RuiOffset, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(77)
    End Sub

    Private Sub ConfigureMCT4Controller()
        'select the new profile number
        Dim ProfileNumber As Integer = Integer.Parse(StartStepTxBx.Text)
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 14, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(ProfileNumber)
        ComPort.UpdateOnce(0)
        WaitFor.F4CommOK(ComPort)
        'Re-select run of ramp/soak
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 15, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = CShort(0)
    End Sub


    Private Sub StartControllerProfile()
        'start the controler
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            ProfileStartFlag = True
            AddAudit.Controller(Me, "NA", "NA", $"Profile {ProfileCmBx.SelectedItem.ToString().Trim()} Started", SetupInfoTemp, DataLogSettingsTemp)
            ProfileStatusValue1.BackColor = Color.Lime
            ProfileStatusValue1.Text = "Running"
            ProfileRunFlag = True
            UpdateSetpointLabels()
            TimeFlag = False
        Else
            ' Only code 3 gets a specific message; any other code gets the generic retry text.
            Dim result As Integer = ComPort.GetResult(0)
            Dim err_msg As String = ""
            Select Case result
                Case 3
                    err_msg = "Start Profile Rejected, Make sure the controller is not in Edit Mode"
                Case Else
                    err_msg = "Profile Start Error, try again"
            End Select
            MessageBox.Show(err_msg)
            ' The message box is shown first, then the exception stops the caller, so the running
            ' flags and the Running label stay unset when the start fails.
            Throw New Exception($"Controller communication failed with error code: {result}")
        End If


    End Sub

    Private Sub UpdateSetpointLabels()
        ' Update display for Target SP to show only Setpoint
        SPLbl1.Text = SPLbl1.Text.Replace("Target SP", "Setpoint")
        SetupGraph.SPLabel1.Text = SetupGraph.SPLabel1.Text.Replace("Target SP", "Setpoint")
        SPLbl2.Text = SPLbl2.Text.Replace("Target SP", "Setpoint")
        SetupGraph.SPLabel2.Text = SetupGraph.SPLabel2.Text.Replace("Target SP", "Setpoint")
    End Sub
    ''' <summary>
    ''' Order matters: each read reuses slot 0 and updates its labels before the next read replaces
    ''' the registers. An exception from the step or step-timing read stops the rest. A failed
    ''' profile-timing read shows a message box instead and lets the sequence finish.
    ''' </summary>
    Private Sub ReadProfileStatus()
        ReadStepInformation()
        ReadStepTiming()
        ReadProfileTiming()
        SetupAxisScaling()
    End Sub

    Private Sub ReadStepInformation()
        ' The register count matches what the step-type decoders index: three for channel 0 (type
        ' at index 2) and two for channels 1 to 3 (type at index 1). Channel numbers not listed,
        ' such as 20, set up no read here before UpdateOnce.
        Select Case SetupInfoTemp.F4ChannelNumber
            Case 0
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, StepNumberAddr, 3, MainStartup.UpdateRate0)
            Case 1 To 3 'Ramp/Soak
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, StepNumberAddr, 2, MainStartup.UpdateRate0)
            Case -2, 10
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, StepNumberAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
        End Select
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            UpdateStepDisplay()
        Else
            Throw New Exception("Failed to read step information")
        End If
    End Sub

    Private Sub UpdateStepDisplay()
        ' Negative channel numbers such as -2 also pass this test; in this branch a Completed or
        ' Terminated status forces the step label to 0.
        If SetupInfoTemp.F4ChannelNumber < 4 AndAlso SetupInfoTemp.F4ChannelNumber <> 0 Then
            If ProfileStatusValue1.Text = "Completed" Or ProfileStatusValue1.Text = "Terminated" Then
                StepNumber.Text = "0"
            Else
                StepNumber.Text = ComPort.Register(0, 0).ToString
            End If
            TotalStepLbl.Text = ReadTotal.StepsF4(Me, ComPort, SetupInfoTemp)
        ElseIf SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
            StepNumber.Text = ComPort.Register(0, 0).ToString
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                TotalStepLbl.Text = ReadTotal.StepsWELVIMEX(Me, ComPort, SetupInfoTemp)
            End If
        ElseIf SetupInfoTemp.F4ChannelNumber = 20 Then
            ' For channel 20 the total comes from the processor's DataModel, not from a register
            ' read.
            TotalStepLbl.Text = modbusProcessor.DataModel.TotalSteps.ToString()
        End If
        ' Runs for every channel, including ones that matched no branch above.
        UpdateStepType()
    End Sub

    Private Sub UpdateStepType()
        ' Channel numbers that match none of the branches (not 0, not below 4, not 10, not 20)
        ' leave StepTypeValue1 as it was.
        If SetupInfoTemp.F4ChannelNumber = 0 Then
            UpdateWELVIMEXStepType()
        ElseIf SetupInfoTemp.F4ChannelNumber < 4 AndAlso SetupInfoTemp.F4ChannelNumber <> 0 Then
            UpdateF4StepType()
        ElseIf SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
            ' For channel 10 no step type is decoded; this only refreshes the total-step label.
            TotalStepLbl.Text = ReadTotal.StepsPM(Me, ComPort, SetupInfoTemp)
        ElseIf SetupInfoTemp.F4ChannelNumber = 20 Then
            UpdateMCT4StepType()
        End If

    End Sub
    Private Sub UpdateWELVIMEXStepType()
        ' Index 2 is the third of the three registers ReadStepInformation reads for channel 0; any
        ' code not listed shows Unknown.
        Select Case ComPort.Register(0, 2)
            Case 87
                StepTypeValue1.Text = "Soak"
            Case 1928
                StepTypeValue1.Text = "Ramp Time"
            Case 81
                StepTypeValue1.Text = "Ramp Rate"
            Case 1542
                StepTypeValue1.Text = "Wait For"
            Case 1927
                StepTypeValue1.Text = "Inst Change"
            Case 27
                StepTypeValue1.Text = "End"
            Case Else
                StepTypeValue1.Text = "Unknown"
        End Select
    End Sub

    Private Sub UpdateMCT4StepType()
        StepTypeValue1.Text = modbusProcessor.DataModel.ProgramOperationalStatus
    End Sub

    Private Sub UpdateF4StepType()
        ' Index 1 is the second of the two registers read for channels 1 to 3; codes 0 to 5 map in
        ' order and anything else shows Unknown.
        Select Case ComPort.Register(0, 1)
            Case 0
                StepTypeValue1.Text = "Autostart"
            Case 1
                StepTypeValue1.Text = "Ramp Time"
            Case 2
                StepTypeValue1.Text = "Ramp Rate"
            Case 3
                StepTypeValue1.Text = "Soak"
            Case 4
                StepTypeValue1.Text = "Jump"
            Case 5
                StepTypeValue1.Text = "End"
            Case Else
                StepTypeValue1.Text = "Unknown"
        End Select
    End Sub

    Private Sub ReadStepTiming()
        ' Channels 0 and 10 read six registers with RuiOffset added; channels below 4 other than 0
        ' read three without it; channel 20 sets up no read because its times come from the
        ' DataModel.
        If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, StepTimeSecAddr + SetupInfoTemp.RuiOffset, 6, MainStartup.UpdateRate0)
        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, StepTimeSecAddr, 3, MainStartup.UpdateRate0)
        End If
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) Then
            UpdateStepTimeDisplay()
        Else
            Throw New Exception("Failed to read step timing")
        End If
    End Sub

    Private Sub UpdateStepTimeDisplay()
        If SetupInfoTemp.F4ChannelNumber <> 20 Then
            Dim Time2,
            Time1,
            Time0 As String
            If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
                ' Channels 0 and 10 use every other register of the six and show them in reverse order:
                ' with registers 0, 2 and 4 holding 5, 30 and 1 the label becomes 01:30:05. The 00
                ' format pads single digits but does not truncate, so 123 stays 123.
                Time2 = String.Format("{0:00}", ComPort.Register(0, 0))
                Time1 = String.Format("{0:00}", ComPort.Register(0, 2))
                Time0 = String.Format("{0:00}", ComPort.Register(0, 4))
            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                ' Channels 1 to 3 show the three registers in read order, e.g. 2, 15 and 40 give
                ' 02:15:40.
                Time0 = String.Format("{0:00}", ComPort.Register(0, 0))
                Time1 = String.Format("{0:00}", ComPort.Register(0, 1))
                Time2 = String.Format("{0:00}", ComPort.Register(0, 2))

                If ProfileStatusValue1.Text = "Completed" Or ProfileStatusValue1.Text = "Terminated" Then
                    StepTimeRemainLbl.Text = "00:00:00"
                    Exit Sub
                End If
                ' Any first value above 23 is shown as Autostart instead of a time, e.g. 25 in
                ' register 0.
                If Integer.Parse(Time0) > 23 Then
                    StepTimeRemainLbl.Text = "Autostart"
                    Exit Sub
                End If
            End If
            StepTimeRemainLbl.Text = $"{Time0}:{Time1}:{Time2}"
        ElseIf SetupInfoTemp.F4ChannelNumber = 20 Then
            StepTimeRemainLbl.Text = modbusProcessor.DataModel.StepTimeRemaining
        End If
    End Sub

    Private Sub ReadProfileTiming()
        ' True only for channel 0 or 20; every other channel leaves TotalTimeRaimLbl unchanged.
        If Not (SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber <> 20) Then
            If SetupInfoTemp.F4ChannelNumber = 0 Then
                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ProfileStatusAddr, 6, MainStartup.UpdateRate0)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    Dim ProfileTime1 As String = String.Format("{0:00}", ComPort.Register(0, 2))
                    Dim ProfileTime0 As String = String.Format("{0:00}", ComPort.Register(0, 4))
                    ' Only two registers are shown and the last field is fixed as --, so registers
                    ' 4 and 2 holding 3 and 7 give 03:07:--.
                    TotalTimeRaimLbl.Text = $"{ProfileTime0}:{ProfileTime1}:--"
                Else
                    ' Unlike the other reads, this failure does not throw, so ReadProfileStatus
                    ' still reaches SetupAxisScaling.
                    MessageBox.Show("Error reading total time")
                End If
            Else
                TotalTimeRaimLbl.Text = modbusProcessor.DataModel.TimeRemaining
            End If
        End If
    End Sub

    Public Sub SetupAxisScaling()

    End Sub
    Private Sub SetupProfileTracking()
        ' One Date.Now value feeds every part of the start time, so the parts cannot straddle a
        ' second or midnight.
        Dim T As Date = Date.Now
        Dim Today As String = T.ToString("HH:mm:ss")
        Dim Month As String = MonthName(T.Month)
        ' Built from WelvimexNumber, e.g. 2 gives SettingsWELVIMEX2.XML, and passed to CheckProfileChange
        ' below.
        Dim FileName As String = $"SettingsWELVIMEX{SetupInfoTemp.WelvimexNumber}.XML"
        ' The weekday name comes from the DayOfWeek enum and the month name from MonthName in the
        ' current culture, followed by the day, the year and the 24-hour time.
        RunStartTime = $"{T.DayOfWeek}, {Month} {T.Day}, {T.Year}, {Today}"
        ProfileName = ProfileCmBx.SelectedItem.ToString()
        ' Copying the ID fields here fixes the run record: reassigning OperaterID, UnloadID,
        ' BatchID or the product IDs later does not change these values.
        OperatorName = OperaterID
        UnloadNameOp = UnloadID
        Batch = BatchID
        Product1 = ProductID
        Product2 = ProductID2
        ProfileCompleted = 3
        ' Both tolerance alarm counters start at zero for each new run.
        ToleranceAlarm = 0
        ToleranceAlarm2 = 0
        ' Check if the selected profile matches the current profile
        ChangeFlag = CheckProfileChange(FileName)
    End Sub

End Class
