''' <summary>
''' Holds only Shared methods and keeps no fields. Every step writes into the form objects it is
''' handed and into members reached through MainStartup. Calling it again for another controller
''' therefore changes the same forms and does not build new ones.
''' </summary>
Public Class PMSetupExit

    ''' <summary>
    ''' Save and configure controller addresses and UI elements from SetupInfo
    ''' </summary>
    Public Shared Sub SaveAdresses(ByVal comPort As AxMBAXPLib.AxMbaxp, ByVal controlMain As Main1, setupInfoTemp As SetupInfo, ByVal controlForm As Control1, ByVal alarm1 As Alarm1, ByVal dataLogSetup As DataLogSetup, ByVal setupGraph As SetupGraph, profileEditor As ProfileEditor, tune As Tune, offset As Integer)
        ' The twelve steps run in a fixed order that later steps rely on. Step 4 hides many
        ' setpoint, event and logging controls, and steps 5 and 7 show some of them again for the
        ' zones and outputs in use. Step 12 copies the visibility that step 5 has just set. Steps
        ' 7 to 11 have no Try of their own, so each runs through RunStep. If one of them throws,
        ' the error is shown and the later steps still run, including the profile-unit copy.
        Try
            ' 1. Update Main Startup Tab
            UpdateMainStartupTabs(setupInfoTemp)

            ' 2. Configure Control Addresses
            ConfigureControlAddresses(controlMain)

            ' 3. Communicate with Controller and read Units
            ReadControllerUnits(comPort, setupInfoTemp, controlMain, offset)

            ' 4. Profile and limit related settings
            ConfigureProfileAndLimitUI(controlMain, setupInfoTemp, dataLogSetup)

            ' 5. Zone configurations
            ConfigureZones(controlMain, controlForm, setupInfoTemp, dataLogSetup, setupGraph, profileEditor, tune)

            ' 6. Chart Legend colors
            ConfigureChartLegends(controlMain, setupInfoTemp)

            ' 7. Event output settings
            RunStep(Sub() SaveEventData(controlMain, setupInfoTemp, dataLogSetup, profileEditor))

            ' 8. Alarm settings
            RunStep(Sub() SaveAlarmData(controlMain, alarm1, setupInfoTemp, dataLogSetup))

            ' 9. Tolerance bands
            RunStep(Sub() ConfigureToleranceBands(controlMain, setupInfoTemp))

            ' 10. Limit settings
            RunStep(Sub() ConfigureLimitSettings(controlMain, setupInfoTemp))

            ' 11. Pen check box
            RunStep(Sub() CheckChartEnabled(controlMain, setupInfoTemp))

            ' 12. Setpoint group visibility & naming
            UpdateSetpointGroupBox(controlMain, setupInfoTemp)

            ' Profile units
            setupInfoTemp.ProfileUnits1 = setupInfoTemp.Unit1
            ' Runs last, so when it is reached the setup object's ProfileUnits1 and ProfileUnits2
            ' come from the saved Unit1 and Unit2. They never come from the unit register read in
            ' step 3.
            setupInfoTemp.ProfileUnits2 = setupInfoTemp.Unit2
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Sub RunStep(stepAction As Action)
        Try
            stepAction()
        Catch ex As Exception
            MessageBox.Show("PM Setup Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Renames the startup tab for this controller to WelvimexName. The map covers controller numbers 1
    ''' to 50. Any other WelvimexNumber, for example 0 or 51, matches no key and leaves every tab
    ''' unchanged.
    ''' </summary>
    Private Shared Sub UpdateMainStartupTabs(setupInfoTemp As SetupInfo)
        Try
            ' The map is rebuilt on every call. The key is the controller number and the value is
            ' its tab page on MainStartup.
            Dim tabMap = New Dictionary(Of Integer, TabPage) From {
                {1, MainStartup.WELVIMEX1}, {2, MainStartup.WELVIMEX2}, {3, MainStartup.WELVIMEX3}, {4, MainStartup.WELVIMEX4}, {5, MainStartup.WELVIMEX5},
                {6, MainStartup.WELVIMEX6}, {7, MainStartup.WELVIMEX7}, {8, MainStartup.WELVIMEX8}, {9, MainStartup.WELVIMEX9}, {10, MainStartup.WELVIMEX10},
                {11, MainStartup.WELVIMEX11}, {12, MainStartup.WELVIMEX12}, {13, MainStartup.WELVIMEX13}, {14, MainStartup.WELVIMEX14}, {15, MainStartup.WELVIMEX15},
                {16, MainStartup.WELVIMEX16}, {17, MainStartup.WELVIMEX17}, {18, MainStartup.WELVIMEX18}, {19, MainStartup.WELVIMEX19}, {20, MainStartup.WELVIMEX20},
                {21, MainStartup.WELVIMEX21}, {22, MainStartup.WELVIMEX22}, {23, MainStartup.WELVIMEX23}, {24, MainStartup.WELVIMEX24}, {25, MainStartup.WELVIMEX25},
                {26, MainStartup.WELVIMEX26}, {27, MainStartup.WELVIMEX27}, {28, MainStartup.WELVIMEX28}, {29, MainStartup.WELVIMEX29}, {30, MainStartup.WELVIMEX30},
                {31, MainStartup.WELVIMEX31}, {32, MainStartup.WELVIMEX32}, {33, MainStartup.WELVIMEX33}, {34, MainStartup.WELVIMEX34}, {35, MainStartup.WELVIMEX35},
                {36, MainStartup.WELVIMEX36}, {37, MainStartup.WELVIMEX37}, {38, MainStartup.WELVIMEX38}, {39, MainStartup.WELVIMEX39}, {40, MainStartup.WELVIMEX40},
                {41, MainStartup.WELVIMEX41}, {42, MainStartup.WELVIMEX42}, {43, MainStartup.WELVIMEX43}, {44, MainStartup.WELVIMEX44}, {45, MainStartup.WELVIMEX45},
                {46, MainStartup.WELVIMEX46}, {47, MainStartup.WELVIMEX47}, {48, MainStartup.WELVIMEX48}, {49, MainStartup.WELVIMEX49}, {50, MainStartup.WELVIMEX50}
            }

            If tabMap.ContainsKey(setupInfoTemp.WelvimexNumber) Then
                tabMap(setupInfoTemp.WelvimexNumber).Text = setupInfoTemp.WelvimexName
                ' Only controller 1 copies its port array into MainStartup.ComPortArray1. Any
                ' other controller number only renames its tab.
                If setupInfoTemp.WelvimexNumber = 1 Then
                    MainStartup.ComPortArray1 = setupInfoTemp.ComPortArray
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores the register addresses the monitoring screen polls. They are constants, taken neither
    ''' from the setup nor from the offset, so every controller gets the same map. Some entries
    ''' share a register: CurrentProfileAddr equals ProfileStatusAddr (&amp;H10F6) and LimitTempAddr
    ''' equals ZoneTempAddr2 (&amp;H1C2). Both total-time addresses are set to 0.
    ''' </summary>
    Private Shared Sub ConfigureControlAddresses(controlMain As Main1)
        Try
            controlMain.ZoneTempAddr1 = &H168
            controlMain.ZoneTempAddr2 = &H1C2
            controlMain.SetPoint1Addr = &HA50
            controlMain.SetPoint2Addr = &HAA0
            ' In this table most second-loop addresses lie &H46 above their first-loop match.
            ' Examples are HeatPower &H950 and &H996, and Mode &H938 and &H97E. Setpoint and ramp
            ' addresses differ by &H50 instead, such as &HA50 and &HAA0. Keep the matching gap
            ' when adding a loop-2 entry.
            controlMain.HeatPower1Addr = &H950
            controlMain.CoolPower1Addr = &H952
            controlMain.HeatPower2Addr = &H996
            controlMain.CoolPower2Addr = &H998
            controlMain.Mode1Addr = &H938
            controlMain.Mode2Addr = &H97E
            controlMain.Mode1ActiveAddr = &H93A
            controlMain.Mode2ActiveAddr = &H980
            controlMain.ProfileStatusAddr = &H10F6
            controlMain.StepTypeAddr = &H110C
            controlMain.StepNumberAddr = &H10FA
            controlMain.StepTimeHrAddr = &H118E
            controlMain.StepTimeMinAddr = &H118C
            controlMain.StepTimeSecAddr = &H118A
            controlMain.ProfileDayOfWeekAddr = &H11E4
            controlMain.CascadeRangeLowAddr1 = &HBEA
            controlMain.CascadeRangeHighAddr1 = &HBEC
            controlMain.CascadeFunctionAddr1 = &HBE0
            controlMain.OuterDeadBandAddr1 = &HBE8
            controlMain.RampActionAddr1 = &HA6A
            controlMain.RampScaleAddr1 = &HA6C
            controlMain.RampRateAddr1 = &HA70
            controlMain.RampActionAddr2 = &HABA
            controlMain.RampScaleAddr2 = &HABC
            controlMain.RampRateAddr2 = &HAC0
            controlMain.TotalTimeHrAddr = 0
            controlMain.TotalTimeMinAddr = 0
            controlMain.CurrentProfileAddr = &H10F6
            ' The four alarm status addresses step by &H3C: &H768, &H7A4, &H7E0 and &H81C.
            controlMain.AlarmStatus1Addr = &H768
            controlMain.AlarmStatus2Addr = &H7A4
            controlMain.AlarmStatus3Addr = &H7E0
            controlMain.AlarmStatus4Addr = &H81C
            controlMain.TargetSetpointAddr = &H110A
            controlMain.TargetSetpointAddr2 = &H1152
            controlMain.CurrentSetpointAddr = &H10FC
            controlMain.CurrentSP1Addr = &HA5C
            controlMain.CurrentSP2Addr = &HAAC
            ' High alarm addresses also step by &H3C, from &H758 to &H80C. Each low alarm address
            ' sits 2 above its high alarm, for example &H758 and &H75A.
            controlMain.HighAlarm1Addr = &H758
            controlMain.HighAlarm2Addr = &H794
            controlMain.HighAlarm3Addr = &H7D0
            controlMain.HighAlarm4Addr = &H80C
            controlMain.LowAlarm1Addr = &H75A
            controlMain.LowAlarm2Addr = &H796
            controlMain.LowAlarm3Addr = &H7D2
            controlMain.LowAlarm4Addr = &H80E
            controlMain.Event1Addr = &H110E
            controlMain.Event2Addr = &H1110
            controlMain.CascadeSingleSPAddr1 = &H785
            ' Power, PID, and Autotune Addresses
            controlMain.HeatPBAddr1 = &H942
            controlMain.HeatPBAddr2 = &H988
            controlMain.CoolPBAddr1 = &H944
            controlMain.CoolPBAddr2 = &H98A
            controlMain.IntAddr1 = &H946
            controlMain.IntAddr2 = &H98C
            controlMain.DerAddr1 = &H948
            controlMain.DerAddr2 = &H98E
            controlMain.DeadBandAddr1 = &H94A
            controlMain.DeadBandAddr2 = &H990
            controlMain.AutoSPAddr1 = &H95E
            controlMain.AutoSPAddr2 = &H9A4
            controlMain.AutoAgAddr1 = &H95C
            controlMain.AutoAgAddr2 = &H9A2
            controlMain.AutoStatusAddr1 = &H96C
            controlMain.AutoStatusAddr2 = &H9B2
            controlMain.ManualPwrAddr1 = &HA52
            controlMain.ManualPwrAddr2 = &HAA2
            controlMain.AutotuneAddr1 = &H960
            controlMain.AutotuneAddr2 = &H9A6
            'Limit Control
            controlMain.LimitTempAddr = &H1C2
            controlMain.HiLimitTempAddr = &H2D6
            controlMain.LowLimitTempAddr = &H2D4
            controlMain.ClearLimitAddr = &H2D0
            controlMain.LimitStatusAddr = &H2DA
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Reads one holding register from the controller at NetworkAddr, at address 2970 plus the
    ''' caller's offset. The offset affects only this read. The read is queued on handle 0 and sent
    ''' once. The method then spins on IsBusy without sleeping, counting polls against
    ''' MainStartup.TimeoutCount. The result is turned into a degree-unit string in Units and
    ''' ProfileUnits1.
    ''' </summary>
    Private Shared Sub ReadControllerUnits(comPort As AxMBAXPLib.AxMbaxp, setupInfoTemp As SetupInfo, controlMain As Main1, offset As Integer)
        Try
            comPort.ReadHoldingRegisters(0, setupInfoTemp.NetworkAddr, 2970 + offset, 1, MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            Dim i As Integer = 0
            ' The wait ends when the port is no longer busy or when i reaches TimeoutCount. An
            ' error left over from an earlier call does not shorten the wait.
            Do While comPort.IsBusy(0) AndAlso i < MainStartup.TimeoutCount
                i += 1
                ' The message box appears once, on the poll that reaches the limit. The count
                ' then fails the loop condition, so the loop exits.
                If i = MainStartup.TimeoutCount Then
                    MessageBox.Show("PM Communications Error, Please check serial port settings, Ethernet IP Address, or restart PC")
                    controlMain.CommError = True
                End If
            Loop
            ' Any exit below the limit clears CommError, since the reply arrived in time.
            If (i < MainStartup.TimeoutCount) Then
                controlMain.CommError = False
            End If

            ' Register 0 is read only when the wait ended in time, so after a timeout the units
            ' keep their previous text.
            If controlMain.CommError = False Then
                controlMain.Units = comPort.Register(0, 0)

                ' Worked cases: a reading of 15 gives "°C" in both Units and ProfileUnits1. A reading
                ' of 30, 0 or any other number gives "°F".
                Select Case controlMain.Units
                    Case 30 'Units = F in decimal
                        controlMain.Units = ChrW(176) & "F"
                        controlMain.ProfileUnits1 = ChrW(176) & "F"
                    Case 15 'Units = C in decimal
                        controlMain.Units = ChrW(176) & "C"
                        controlMain.ProfileUnits1 = ChrW(176) & "C"
                    Case Else 'Default to F
                        controlMain.Units = ChrW(176) & "F"
                        controlMain.ProfileUnits1 = ChrW(176) & "F"
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses between the profile view and a plain setpoint view, then hides a fixed set of
    ''' controls that later steps show again where needed. The setpoint view is used only when
    ''' profiles are off and F4ChannelNumber is above 9. For example, ProfileUsed False with channel
    ''' 12 hides the profile panel. ProfileUsed False with channel 5 keeps it.
    ''' </summary>
    Private Shared Sub ConfigureProfileAndLimitUI(controlMain As Main1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup)
        Try
            ' Hidden on every call, whatever the setup holds.
            controlMain.OpenLoopDetectAlarmsMenuItem.Visible = False

            If Not setupInfoTemp.ProfileUsed AndAlso setupInfoTemp.F4ChannelNumber > 9 Then
                With controlMain
                    .ProfilePanel.Visible = False
                    .EventOutPanel.Visible = False
                    .ProfilesMenuItem.Visible = False
                    ' SetPointPanel takes the hidden profile panel's position, so it appears where
                    ' the profile controls were.
                    .SetPointPanel.Location = .ProfilePanel.Location
                    .SetPointPanel.Visible = True
                End With

                ' Update grid cells
                With MainStartup.DataGridView1.Rows(setupInfoTemp.WelvimexNumber - 1)
                    ' The grid row index is WelvimexNumber minus 1, so controller 1 writes row 0. A
                    ' number with no matching row throws. The outer Catch then takes it, and the
                    ' bulk hiding below is skipped for that call.
                    .Cells("ProfileStatus").Value = "NA"
                    .Cells("CurrentStep").Value = "NA"
                    .Cells("StepTime").Value = "NA"
                    .Cells("ActiveProfile").Value = "NA"
                    .Cells("TotalTime").Value = "NA"
                    .Cells("StepNumber").Value = "NA"
                End With

                ' Adjust label positions
                If MainStartup.Win10Flag Then
                    ' The first limit label and value move into the third zone slot. Step 12
                    ' always hides that slot's own label and value, so they do not overlap.
                    controlMain.Limit1Lbl.Location = controlMain.Zone3Lbl.Location
                    controlMain.LimitValue1.Location = controlMain.ZoneValue3.Location
                Else
                    controlMain.Limit1Lbl.Location = controlMain.Zone3Lbl.Location
                    controlMain.LimitValue1.Location = controlMain.ZoneValue3.Location
                End If
            Else
                With controlMain
                    .ProfilePanel.Visible = True
                    .EventOutPanel.Visible = True
                    .ProfilesMenuItem.Visible = True
                    ' This menu item on MainStartup is only shown here. The setpoint branch leaves
                    ' it as it was.
                    MainStartup.ProfileEditorMenuItem.Visible = True
                    .SetPointPanel.Visible = False
                End With
            End If

            ' Make a bunch of controls invisible
            With controlMain
                ' Some of these are shown again later. Zone 1 setup shows CurSPLbl1 and
                ' CurSPValue1. Zone 2 PID setup shows CurrentSetpoint2, TargetSetpoint2 and their
                ' two labels. SaveEventData shows Toggle1, Toggle2 and their texts. Toggles and
                ' event texts 3 to 8 are not shown again by any later step in this class.
                .CurSPLbl1.Visible = False
                .CurSPLbl2.Visible = False
                .CurSPLbl3.Visible = False
                .CurSPLbl4.Visible = False
                .CurSPValue1.Visible = False
                .CurSPValue2.Visible = False
                .CurSPValue3.Visible = False
                .CurSPValue4.Visible = False
                .CurrentSetpoint2.Visible = False
                .TargetSetpoint2.Visible = False
                .TargetSPLbl2.Visible = False
                .CurrentSPLbl2.Visible = False
                .Limit2Lbl.Visible = False
                .LimitValue2.Visible = False
                .LimitLabel2.Visible = False
                .LimitStatus2.Visible = False
                .Toggle3.Visible = False
                .Toggle4.Visible = False
                .Toggle5.Visible = False
                .Toggle6.Visible = False
                .Toggle7.Visible = False
                .Toggle8.Visible = False
                .EventText3.Visible = False
                .EventText4.Visible = False
                .EventText5.Visible = False
                .EventText6.Visible = False
                .EventText7.Visible = False
                .EventText8.Visible = False
                .CascadeInner1.Visible = False
                .CascadeInner2.Visible = False
                .CascadeInnerValueLbl1.Visible = False
                .CascadeInnerValueLbl2.Visible = False
            End With

            ' Adjust data log settings (invisible items)
            Try
                ' The event checkboxes hidden here reappear only in SaveEventData, for outputs
                ' that are in use. TargetSPCkBx2 and CurrentSPCkBx2 reappear only in zone 2 PID
                ' setup. MonitorGrpBx stays hidden.
                With dataLogSetup
                    .MonitorGrpBx.Visible = False
                    .CurSPCkBx1.Visible = False
                    .CurSPCkBx2.Visible = False
                    .CurSPCkBx3.Visible = False
                    .CurSPCkBx4.Visible = False
                    .TargetSPCkBx2.Visible = False
                    .CurrentSPCkBx2.Visible = False
                    .EventOutCkBx1.Visible = False
                    .EventOutCkBx2.Visible = False
                    .EventOutCkBx3.Visible = False
                    .EventOutCkBx4.Visible = False
                    .EventOutCkBx5.Visible = False
                    .EventOutCkBx6.Visible = False
                    .EventOutCkBx7.Visible = False
                    .EventOutCkBx8.Visible = False
                End With
            Catch ex As Exception
            End Try
        Catch es As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts with all four zone panels hidden, then handles zone 1 and zone 2 separately. Panels 3
    ''' and 4 always end hidden. The zone helpers have no Try outside their data-log part. A failure
    ''' while configuring zone 1 lands in this Catch, and zone 2 is then not handled at all.
    ''' </summary>
    Private Shared Sub ConfigureZones(controlMain As Main1, controlForm As Control1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup, setupGraph As SetupGraph, profileEditor As ProfileEditor, tune As Tune)
        Try
            ' Step 1: Hide all zone panels
            controlMain.ZonePanel1.Visible = False
            controlMain.ZonePanel2.Visible = False
            controlMain.ZonePanel3.Visible = False
            controlMain.ZonePanel4.Visible = False

            ' === ZONE 1 CONFIGURATION ===
            If setupInfoTemp.ZoneButton1 = "YES" Then
                controlMain.ZonePanel1.Visible = True

                ' Loop type 0 selects PID and 1 selects cascade. With ZoneButton1 "YES" and any
                ' other loop type, the panel is shown but no labels are set.
                If setupInfoTemp.ZoneLoopComboBox1 = 0 Then
                    ' === OPTION A: PID Loop (combobox = 0) ===
                    ConfigureZone1PidLoop(controlMain, controlForm, setupInfoTemp, dataLogSetup, setupGraph, profileEditor, tune)
                ElseIf setupInfoTemp.ZoneLoopComboBox1 = 1 Then
                    ' === OPTION B: Cascade Loop (combobox = 1) ===
                    ConfigureZone1Cascade(controlMain, controlForm, setupInfoTemp, dataLogSetup, setupGraph, profileEditor, tune)
                End If
            End If

            ' === ZONE 2 CONFIGURATION ===
            If setupInfoTemp.ZoneButton2 = "YES" AndAlso setupInfoTemp.ZoneLoopComboBox2 = 0 Then
                ' Only a PID loop (type 0) is configured for zone 2. "YES" with any other loop
                ' type leaves panel 2 hidden and does not call DisableZone2. A value other than
                ' "YES" or "NO" also leaves zone 2 untouched.
                controlMain.ZonePanel2.Visible = True
                ConfigureZone2PidLoop(controlMain, controlForm, setupInfoTemp, dataLogSetup, setupGraph, profileEditor, tune)

            ElseIf setupInfoTemp.ZoneButton2 = "NO" Then
                ' Clean up Zone 2
                DisableZone2(controlMain, setupGraph, profileEditor)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets up loop 1 as a single PID loop across the control, main, data-log, graph, profile
    ''' editor and tune forms. Every label is built from ZoneName1. For example, "Oven" gives "Oven
    ''' Setpoint", "Oven Current SP", "Oven Heat PWR", and "Oven", a line break, then "Profile
    ''' Target SP". The setpoint controls hidden in step 4 are shown again here.
    ''' </summary>
    Private Shared Sub ConfigureZone1PidLoop(controlMain As Main1, controlForm As Control1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup, setupGraph As SetupGraph, profileEditor As ProfileEditor, tune As Tune)
        ' Control Form Elements
        With controlForm
            .Loop1Temp.Text = setupInfoTemp.ZoneName1
            .ControlGrpBx1.Text = "Control Loop 1"
            .ControlGrpBx1.Visible = True
            .SingleSPCkBx1.Visible = False
            .Monitor1.Visible = False
            .MonitorLbl1.Visible = False
        End With

        ' Main Form Elements
        With controlMain
            .Zone1Lbl.Text = setupInfoTemp.ZoneName1
            ' Hides the third zone slot, which the setpoint view reuses for the limit label and
            ' value.
            .Zone3Lbl.Visible = False
            .ZoneValue3.Visible = False
            .TargetSPLbl1.Text = setupInfoTemp.ZoneName1 & vbCrLf & "Profile Target SP"
            .CurrentSPLbl1.Text = setupInfoTemp.ZoneName1 & vbCrLf & "Profile Current SP"
            .ControlLoopName1 = setupInfoTemp.ZoneName1
            .PV1Title = setupInfoTemp.ZoneName1
            .SPLbl1.Visible = True
            .CurSPLbl1.Visible = True
            .CurSPValue1.Visible = True
            .ZoneValue1.Visible = True
            .SPLbl1.Text = setupInfoTemp.ZoneName1 & " Setpoint"
            .CurSPLbl1.Text = setupInfoTemp.ZoneName1 & " Current SP"
            .PIDHeatLbl1.Visible = True
            .PIDHeatValue1.Visible = True
            .PIDHeatLbl1.Text = setupInfoTemp.ZoneName1 & " Heat PWR"
            .PIDCoolLbl1.Text = setupInfoTemp.ZoneName1 & " Cool PWR"
            ' Replaces the unit string that step 3 read from the controller with the saved Unit1.
            ' Whenever zone 1 is set up this way, the saved value is the one that remains.
            .ProfileUnits1 = setupInfoTemp.Unit1
        End With

        ' Data Log Setup Elements
        Try
            ' The data-log part has its own Try. A failure on that form does not stop the graph,
            ' profile editor and tune updates that follow.
            With dataLogSetup
                .ControlGrpBx1.Visible = True
                ' A single loop logs one input, so only the inner checkbox is kept and it is named
                ' after the zone.
                .ZoneOuterCkBx1.Visible = False
                .ZoneInnerCkBx1.Text = setupInfoTemp.ZoneName1
                .ControlGrpBx1.Text = "Control Loop 1"
                .InputChkBx1.Visible = False
            End With
        Catch ex As Exception
        End Try

        ' Setup Graph Elements
        With setupGraph
            .InputLbl1.Text = setupInfoTemp.ZoneName1
            .SPLabel1.Visible = True
            .PID1Heat.Visible = True
            .PID1Cool.Visible = True
            .SPLabel1.Text = setupInfoTemp.ZoneName1 & " Setpoint"
            .PIDCurSP1.Text = setupInfoTemp.ZoneName1 & " Current SP"
            .PID1Heat.Text = setupInfoTemp.ZoneName1 & " Heat PWR"
            .PID1Cool.Text = setupInfoTemp.ZoneName1 & " Cool PWR"
        End With

        ' Profile Editor & Tune
        profileEditor.ControlGrpBx1.Visible = True
        profileEditor.ControlGrpBx1.Text = "Control Loop 1"
        tune.PIDGrpBx1.Visible = True
    End Sub

    ''' <summary>
    ''' Sets up loop 1 as a cascade that uses both zone names. ZoneName1 names the primary input and
    ''' the main labels. ZoneName2 names the secondary input, the inner checkbox, the control form's
    ''' Loop2Temp and the graph labels. For example, names "Chamber" and "Heater" give "Heater
    ''' Setpoint" on the graph and "Chamber" on Zone1Lbl.
    ''' </summary>
    Private Shared Sub ConfigureZone1Cascade(controlMain As Main1, controlForm As Control1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup, setupGraph As SetupGraph, profileEditor As ProfileEditor, tune As Tune)

        ' Control Form Elements
        With controlForm
            .Loop2Temp.Text = setupInfoTemp.ZoneName2
            .ControlGrpBx1.Text = "Cascade Loop"
            .ControlGrpBx1.Visible = True
            .SingleSPCkBx1.Visible = True
            .Monitor1.Visible = True
            .MonitorLbl1.Visible = True
        End With

        ' Main Form Elements
        With controlMain
            .Zone1Lbl.Text = setupInfoTemp.ZoneName1
            .CascadeInner1.Text = setupInfoTemp.ZoneName2
            ' Shown here so that step 12 also shows PV slot 2. If zone 2 is set to "NO",
            ' DisableZone2 runs after this and hides them again.
            .Zone2Lbl.Visible = True
            .ZoneValue2.Visible = True
            .TargetSPLbl1.Text = setupInfoTemp.ZoneName1 & vbCrLf & "Profile Target SP"
            .CurrentSPLbl1.Text = setupInfoTemp.ZoneName1 & vbCrLf & "Profile Current SP"
            .ControlLoopName1 = setupInfoTemp.ZoneName1
            .CascadeSecInput1 = setupInfoTemp.ZoneName2
            .CascadePriInput1 = setupInfoTemp.ZoneName1
            .PV1Title = setupInfoTemp.ZoneName1

            .SPLbl1.Visible = True
            .CurSPLbl1.Visible = True
            .CurSPValue1.Visible = True
            ' These stay hidden afterwards, because zone 2 PID setup only renames CurSPLbl2 and
            ' never shows it.
            .CurSPLbl2.Visible = False
            .CurSPValue2.Visible = False

            .ProfileUnits1 = setupInfoTemp.Unit1
            ' Both profile unit strings take Unit1, so the cascade shows one unit for both inputs.
            .ProfileUnits2 = setupInfoTemp.Unit1
        End With

        ' Data Log Setup
        Try
            ' A cascade logs both inputs. The inner checkbox carries ZoneName2 and the outer
            ' checkbox carries ZoneName1.
            With dataLogSetup
                .ControlGrpBx1.Text = "Cascade Loop"
                .ControlGrpBx1.Visible = True
                .ZoneInnerCkBx1.Visible = True
                .ZoneOuterCkBx1.Visible = True
                .ZoneInnerCkBx1.Text = setupInfoTemp.ZoneName2
                .ZoneOuterCkBx1.Text = setupInfoTemp.ZoneName1
                .InputChkBx1.Visible = False
            End With
        Catch ex As Exception
        End Try

        ' Setup Graph Elements
        With setupGraph
            ' PIDCurSP1 is not renamed in this branch, unlike the PID branch, so it keeps its
            ' earlier text.
            .InputLbl1.Text = setupInfoTemp.ZoneName2
            .SPLabel1.Visible = True
            .PID1Heat.Visible = True
            .PID1Cool.Visible = True
            .SPLabel1.Text = setupInfoTemp.ZoneName2 & " Setpoint"
            .PID1Heat.Text = setupInfoTemp.ZoneName2 & " Heat PWR"
            .PID1Cool.Text = setupInfoTemp.ZoneName2 & " Cool PWR"
            .PIDGrpBx1.Text = "Cascade Loop"
        End With

        ' Profile Editor & Tune
        profileEditor.ControlGrpBx1.Visible = True
        profileEditor.ControlGrpBx1.Text = "Cascade Loop 1"
        tune.PIDGrpBx1.Visible = True
    End Sub

    ''' <summary>
    ''' Sets up loop 2 as a PID loop, the same way as loop 1 but with ZoneName2 and the second set
    ''' of controls. It shows again the second current and target setpoint controls and their
    ''' data-log checkboxes, all hidden in step 4. ProfileUnits2 on the main form is set from Unit2.
    ''' </summary>
    Private Shared Sub ConfigureZone2PidLoop(controlMain As Main1, controlForm As Control1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup, setupGraph As SetupGraph, profileEditor As ProfileEditor, tune As Tune)

        ' Control Form
        With controlForm
            .Loop2Temp.Text = setupInfoTemp.ZoneName2
            .ControlGrpBx2.Text = "Control Loop 2"
            .ControlGrpBx2.Visible = True
        End With

        ' Main Form
        With controlMain
            .Zone2Lbl.Text = setupInfoTemp.ZoneName2
            .SPLbl2.Visible = True
            .SPValue2.Visible = True
            .PIDCoolLbl2.Visible = True
            .PIDHeatLbl2.Visible = True
            .PIDCoolValue2.Visible = True
            .PIDHeatValue2.Visible = True
            .TargetSPLbl2.Text = setupInfoTemp.ZoneName2 & vbCrLf & "Profile Target SP"
            .CurrentSPLbl2.Text = setupInfoTemp.ZoneName2 & vbCrLf & "Profile Current SP"
            .ControlLoopName2 = setupInfoTemp.ZoneName2
            .SPLbl2.Text = setupInfoTemp.ZoneName2 & " Setpoint"
            .CurSPLbl2.Text = setupInfoTemp.ZoneName2 & " Current SP"
            .PV2Title = setupInfoTemp.ZoneName2
            .PIDHeatLbl2.Text = setupInfoTemp.ZoneName2 & " Heat PWR"
            .PIDCoolLbl2.Text = setupInfoTemp.ZoneName2 & " Cool PWR"
            .CurrentSetpoint2.Visible = True
            .TargetSetpoint2.Visible = True
            .TargetSPLbl2.Visible = True
            .CurrentSPLbl2.Visible = True
            .ProfileUnits2 = setupInfoTemp.Unit2
        End With

        ' Data Log Setup
        Try
            With dataLogSetup
                .ControlGrpBx2.Text = "Control Loop 2"
                .ControlGrpBx2.Visible = True
                .ZoneOuterCkBx2.Visible = False
                .ZoneInnerCkBx2.Text = setupInfoTemp.ZoneName2
                .InputChkBx2.Visible = False
                .TargetSPCkBx2.Visible = True
                .CurrentSPCkBx2.Visible = True
            End With
        Catch ex As Exception
        End Try

        ' Setup Graph
        With setupGraph
            .InputLbl2.Text = setupInfoTemp.ZoneName2
            .SPLabel2.Visible = True
            .PID2Heat.Visible = True
            .PID2Cool.Visible = True
            .SPLabel2.Text = setupInfoTemp.ZoneName2 & " Setpoint"
            .PID2Heat.Text = setupInfoTemp.ZoneName2 & " Heat PWR"
            .PID2Cool.Text = setupInfoTemp.ZoneName2 & " Cool PWR"
            ' This group box is only shown here. DisableZone2 does not hide it.
            .ProfileSPGrpBx2.Visible = True
        End With

        ' Editor and Tune
        profileEditor.ControlGrpBx2.Visible = True
        profileEditor.ControlGrpBx2.Text = "Control Loop 2"
        tune.PIDGrpBx2.Visible = True
    End Sub

    ''' <summary>
    ''' Hides zone 2's labels and values when ZoneButton2 is "NO". ZonePanel2 is already hidden by
    ''' the first step of ConfigureZones. SPLabel2 is hidden here, and step 12 later sets it from
    ''' SPLbl2, which is also hidden, so both agree. The data-log and control form entries for zone
    ''' 2 are not changed here.
    ''' </summary>
    Private Shared Sub DisableZone2(controlMain As Main1, setupGraph As SetupGraph, profileEditor As ProfileEditor)

        With controlMain
            .SPLbl2.Visible = False
            .SPLabel2.Visible = False
            .PIDHeatLbl2.Visible = False
            .PIDCoolLbl2.Visible = False
            .Zone2Lbl.Visible = False
            .ZoneValue2.Visible = False
            .SPValue2.Visible = False
            .PIDHeatValue2.Visible = False
            .PIDCoolValue2.Visible = False
        End With

        With setupGraph
            .PIDCurSP2.Visible = False
            .CurSPBtn2.Visible = False
            .CurSPCkBx2.Visible = False
        End With

        profileEditor.ControlGrpBx2.Visible = False
    End Sub

    ''' <summary>
    ''' Must run last, because it copies visibility that the zone steps decided. The PV value and
    ''' label, setpoint value, label and button for slots 1 and 2 follow the matching zone controls.
    ''' Slots 3 and 4 are always hidden. For example, zone 2 set to "NO" hides SPLbl2, so SPLabel2
    ''' and SPBtn2 are hidden too.
    ''' </summary>
    Private Shared Sub UpdateSetpointGroupBox(controlMain As Main1, setupInfoTemp As SetupInfo)
        Try
            With controlMain
                .SP1Value.Visible = .SPValue1.Visible
                .SP2Value.Visible = .SPValue2.Visible
                .SP3Value.Visible = False
                .SP4Value.Visible = False
                .SPLabel1.Visible = .SPLbl1.Visible
                .SPLabel2.Visible = .SPLbl2.Visible
                .SPLabel3.Visible = False
                .SPLabel4.Visible = False
                .SPBtn1.Visible = .SPLbl1.Visible
                .SPBtn2.Visible = .SPLbl2.Visible
                .SPBtn3.Visible = False
                .SPBtn4.Visible = False
                ' The setpoint buttons can be clicked only while ControlMenuItem is enabled.
                .SPBtn1.Enabled = .ControlMenuItem.Enabled
                .SPBtn2.Enabled = .ControlMenuItem.Enabled
                ' PV slot 1 follows Zone1Lbl. No step in this class hides that label, so the slot
                ' keeps whatever visibility Zone1Lbl already had.
                .PVValue1.Visible = .Zone1Lbl.Visible
                .PVLabel1.Visible = .Zone1Lbl.Visible
                .PVValue2.Visible = .Zone2Lbl.Visible
                .PVLabel2.Visible = .Zone2Lbl.Visible
                .PVValue3.Visible = False
                .PVLabel3.Visible = False
                .PVValue4.Visible = False
                .PVLabel4.Visible = False
                .Zone3Lbl.Visible = False
                .ZoneValue3.Visible = False
                .SPValue3.Visible = False
                .SPLbl3.Visible = False
                .PIDHeatLbl3.Visible = False
                .PIDHeatValue3.Visible = False
                .PIDCoolLbl3.Visible = False
                .PIDCoolValue3.Visible = False
                .Zone4Lbl.Visible = False
                .ZoneValue4.Visible = False
                .SPValue4.Visible = False
                .SPLbl4.Visible = False
                .PIDHeatLbl4.Visible = False
                .PIDHeatValue4.Visible = False
                .PIDCoolLbl4.Visible = False
                .PIDCoolValue4.Visible = False
                ' The PV names are set even when their labels are hidden.
                .PVLabel1.Text = setupInfoTemp.ZoneName1
                .PVLabel2.Text = setupInfoTemp.ZoneName2
            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Shared Sub ConfigureChartLegends(controlMain As Main1, setupInfoTemp As SetupInfo)
    End Sub

    ''' <summary>
    ''' Handles event outputs 1 and 2. Only the exact text "Not Used" hides an output; any other
    ''' value, including an empty one, shows it. There is no Try here. A null EventText1 throws at
    ''' Replace, and SaveAdresses shows the error and goes on to the alarm step.
    ''' </summary>
    Private Shared Sub SaveEventData(controlMain As Main1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup, profileEditor As ProfileEditor)
        controlMain.EventText1.Text = setupInfoTemp.EventText1
        controlMain.EventText2.Text = setupInfoTemp.EventText2

        ' In the "Not Used" branch the data-log checkbox is not touched, so it stays hidden from
        ' step 4.
        If setupInfoTemp.OutButton1 = "Not Used" Then
            controlMain.EventText1.Visible = False
            controlMain.Toggle1.Visible = False
            profileEditor.EventCmboBx1.Visible = False
            profileEditor.EventOutLbl1.Visible = False
        Else
            controlMain.EventText1.Visible = True
            controlMain.Toggle1.Visible = True
            ' EventGrpBx is only ever shown here. When both outputs are unused, it keeps its
            ' earlier state.
            dataLogSetup.EventGrpBx.Visible = True
            dataLogSetup.EventOutCkBx1.Visible = True
            ' Line breaks become spaces for the checkbox. For example, "Door" and a line feed,
            ' then "Open", becomes "Door Open". The profile editor label below keeps the break.
            dataLogSetup.EventOutCkBx1.Text = setupInfoTemp.EventText1.Replace(vbLf, " ")
            profileEditor.EventCmboBx1.Visible = True
            profileEditor.EventOutLbl1.Visible = True
            profileEditor.EventOutLbl1.Text = setupInfoTemp.EventText1
        End If

        If setupInfoTemp.OutButton2 = "Not Used" Then
            controlMain.EventText2.Visible = False
            controlMain.Toggle2.Visible = False
            profileEditor.EventCmboBx2.Visible = False
            profileEditor.EventOutLbl2.Visible = False
        Else
            controlMain.EventText2.Visible = True
            controlMain.Toggle2.Visible = True
            dataLogSetup.EventGrpBx.Visible = True
            dataLogSetup.EventOutCkBx2.Visible = True
            dataLogSetup.EventOutCkBx2.Text = setupInfoTemp.EventText2.Replace(vbLf, " ")
            profileEditor.EventCmboBx2.Visible = True
            profileEditor.EventOutLbl2.Visible = True
            profileEditor.EventOutLbl2.Text = setupInfoTemp.EventText2
        End If

        ' This overrides step 4. Even in the setpoint view, a used output brings the event panel
        ' back.
        If setupInfoTemp.OutButton1 = "Not Used" AndAlso setupInfoTemp.OutButton2 = "Not Used" Then
            controlMain.EventOutPanel.Visible = False
        Else
            controlMain.EventOutPanel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Handles alarms 1 to 4, with text flattened the same way as the event outputs. The alarm form
    ''' copies the main form's labels, so both show identical text. All four data-log alarm group
    ''' boxes are hidden first, and then only the boxes for used alarms are shown. Alarms 5 to 8 on
    ''' the main form are always hidden.
    ''' </summary>
    Private Shared Sub SaveAlarmData(controlMain As Main1, alarm1 As Alarm1, setupInfoTemp As SetupInfo, dataLogSetup As DataLogSetup)
        With controlMain
            .AlarmLbl1.Text = setupInfoTemp.AlarmText1.Replace(vbLf, " ")
            alarm1.AlarmLabel1.Text = .AlarmLbl1.Text
            .AlarmLbl2.Text = setupInfoTemp.AlarmText2.Replace(vbLf, " ")
            alarm1.AlarmLabel2.Text = .AlarmLbl2.Text
            .AlarmLbl3.Text = setupInfoTemp.AlarmText3.Replace(vbLf, " ")
            alarm1.AlarmLabel3.Text = .AlarmLbl3.Text
            .AlarmLbl4.Text = setupInfoTemp.AlarmText4.Replace(vbLf, " ")
            alarm1.AlarmLabel4.Text = .AlarmLbl4.Text
        End With

        With dataLogSetup
            .AlarmGrpBx1.Visible = False
            .AlarmGrpBx2.Visible = False
            .AlarmGrpBx3.Visible = False
            .AlarmGrpBx4.Visible = False
            ' For example, "Over Temp" gives "Over Temp", a line break, then "Status". The high
            ' and low checkboxes get " High SP" and " Low SP", each with a leading space.
            .AlarmStatCkBx1.Text = setupInfoTemp.AlarmText1.Replace(vbLf, " ") & vbLf & "Status"
            .AlarmStatCkBx2.Text = setupInfoTemp.AlarmText2.Replace(vbLf, " ") & vbLf & "Status"
            .AlarmStatCkBx3.Text = setupInfoTemp.AlarmText3.Replace(vbLf, " ") & vbLf & "Status"
            .AlarmStatCkBx4.Text = setupInfoTemp.AlarmText4.Replace(vbLf, " ") & vbLf & "Status"
            .AlarmHighCkBx1.Text = setupInfoTemp.AlarmText1.Replace(vbLf, " ") & vbLf & " High SP"
            .AlarmLowCkBx1.Text = setupInfoTemp.AlarmText1.Replace(vbLf, " ") & vbLf & " Low SP"
            .AlarmHighCkBx2.Text = setupInfoTemp.AlarmText2.Replace(vbLf, " ") & vbLf & " High SP"
            .AlarmLowCkBx2.Text = setupInfoTemp.AlarmText2.Replace(vbLf, " ") & vbLf & " Low SP"
            .AlarmHighCkBx3.Text = setupInfoTemp.AlarmText3.Replace(vbLf, " ") & vbLf & " High SP"
            .AlarmLowCkBx3.Text = setupInfoTemp.AlarmText3.Replace(vbLf, " ") & vbLf & " Low SP"
            .AlarmHighCkBx4.Text = setupInfoTemp.AlarmText4.Replace(vbLf, " ") & vbLf & " High SP"
            .AlarmLowCkBx4.Text = setupInfoTemp.AlarmText4.Replace(vbLf, " ") & vbLf & " Low SP"
        End With

        If setupInfoTemp.AlarmButton1 = "Not Used" Then
            controlMain.AlarmLbl1.Visible = False
            controlMain.AlarmStatus1.Visible = False
            alarm1.AlarmGrpBx1.Visible = False
            dataLogSetup.AlarmHighCkBx1.Visible = False
            dataLogSetup.AlarmLowCkBx1.Visible = False
            dataLogSetup.AlarmStatCkBx1.Visible = False
        Else
            controlMain.AlarmLbl1.Visible = True
            controlMain.AlarmStatus1.Visible = True
            alarm1.AlarmGrpBx1.Visible = True
            dataLogSetup.AlarmHighCkBx1.Visible = True
            dataLogSetup.AlarmLowCkBx1.Visible = True
            dataLogSetup.AlarmStatCkBx1.Visible = True
            dataLogSetup.AlarmGrpBx1.Visible = True
        End If

        If setupInfoTemp.AlarmButton2 = "Not Used" Then
            controlMain.AlarmLbl2.Visible = False
            controlMain.AlarmStatus2.Visible = False
            alarm1.AlarmGrpBx2.Visible = False
            dataLogSetup.AlarmHighCkBx2.Visible = False
            dataLogSetup.AlarmLowCkBx2.Visible = False
            dataLogSetup.AlarmStatCkBx2.Visible = False
        Else
            controlMain.AlarmLbl2.Visible = True
            controlMain.AlarmStatus2.Visible = True
            alarm1.AlarmGrpBx2.Visible = True
            dataLogSetup.AlarmHighCkBx2.Visible = True
            dataLogSetup.AlarmLowCkBx2.Visible = True
            dataLogSetup.AlarmStatCkBx2.Visible = True
            dataLogSetup.AlarmGrpBx2.Visible = True
        End If

        If setupInfoTemp.AlarmButton3 = "Not Used" Then
            controlMain.AlarmLbl3.Visible = False
            controlMain.AlarmStatus3.Visible = False
            alarm1.AlarmGrpBx3.Visible = False
            dataLogSetup.AlarmHighCkBx3.Visible = False
            dataLogSetup.AlarmLowCkBx3.Visible = False
            dataLogSetup.AlarmStatCkBx3.Visible = False
        Else
            controlMain.AlarmLbl3.Visible = True
            controlMain.AlarmStatus3.Visible = True
            alarm1.AlarmGrpBx3.Visible = True
            dataLogSetup.AlarmHighCkBx3.Visible = True
            dataLogSetup.AlarmLowCkBx3.Visible = True
            dataLogSetup.AlarmStatCkBx3.Visible = True
            dataLogSetup.AlarmGrpBx3.Visible = True
        End If

        If setupInfoTemp.AlarmButton4 = "Not Used" Then
            controlMain.AlarmLbl4.Visible = False
            controlMain.AlarmStatus4.Visible = False
            alarm1.AlarmGrpBx4.Visible = False
            dataLogSetup.AlarmHighCkBx4.Visible = False
            dataLogSetup.AlarmLowCkBx4.Visible = False
            dataLogSetup.AlarmStatCkBx4.Visible = False
        Else
            controlMain.AlarmLbl4.Visible = True
            controlMain.AlarmStatus4.Visible = True
            alarm1.AlarmGrpBx4.Visible = True
            dataLogSetup.AlarmHighCkBx4.Visible = True
            dataLogSetup.AlarmLowCkBx4.Visible = True
            dataLogSetup.AlarmStatCkBx4.Visible = True
            dataLogSetup.AlarmGrpBx4.Visible = True
        End If

        With controlMain
            .AlarmLbl5.Visible = False
            .AlarmStatus5.Visible = False
            .AlarmLbl6.Visible = False
            .AlarmStatus6.Visible = False
            .AlarmLbl7.Visible = False
            .AlarmStatus7.Visible = False
            .AlarmLbl8.Visible = False
            .AlarmStatus8.Visible = False
        End With

        ' The panel is shown when at least one of the four alarms is used. Step 9 repeats this
        ' same test and sets the panel again.
        If setupInfoTemp.AlarmButton1 = "Not Used" AndAlso setupInfoTemp.AlarmButton2 = "Not Used" AndAlso
           setupInfoTemp.AlarmButton3 = "Not Used" AndAlso setupInfoTemp.AlarmButton4 = "Not Used" Then
            controlMain.AlarmPanel.Visible = False
        Else
            controlMain.AlarmPanel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Copies the two high and two low band flags onto the main form. When all four alarms are "Not
    ''' Used", it also hides both alarm menu items and the startup grid's AlarmState column. When
    ''' any alarm is used, Alarms58MenuItem is not touched and keeps its earlier state.
    ''' </summary>
    Private Shared Sub ConfigureToleranceBands(controlMain As Main1, setupInfoTemp As SetupInfo)
        With controlMain
            .HighToleranceAlarm1 = setupInfoTemp.BandHighCkBx
            .HighToleranceAlarm2 = setupInfoTemp.BandHighCkBx2
            .LowToleranceAlarm1 = setupInfoTemp.BandLowCkBx
            .LowToleranceAlarm2 = setupInfoTemp.BandLowCkBx2
            If setupInfoTemp.AlarmButton1 = "Not Used" AndAlso setupInfoTemp.AlarmButton2 = "Not Used" AndAlso
               setupInfoTemp.AlarmButton3 = "Not Used" AndAlso setupInfoTemp.AlarmButton4 = "Not Used" Then
                .AlarmPanel.Visible = False
                .Alarms14MenuItem.Visible = False
                .Alarms58MenuItem.Visible = False
                MainStartup.DataGridView1.Columns("AlarmState").Visible = False
            Else
                .AlarmPanel.Visible = True
                .Alarms14MenuItem.Visible = True
                .Alarms14MenuItem.Text = "Alarms 1-4"
                MainStartup.DataGridView1.Columns("AlarmState").Visible = True
            End If

        End With
    End Sub

    ''' <summary>
    ''' The limit controls are shown when LimitButton1 is "YES" or MCTLimit is true. Or evaluates
    ''' both sides every time.
    ''' </summary>
    Private Shared Sub ConfigureLimitSettings(controlMain As Main1, setupInfoTemp As SetupInfo)
        If setupInfoTemp.LimitButton1 = "YES" Or setupInfoTemp.MCTLimit = True Then
            controlMain.LimitPanel.Visible = True
            controlMain.LimitStatusPanel.Visible = True
            Limit.Limit1GrpBx.Visible = True
            controlMain.LimitMenuItem.Visible = True
            controlMain.LimitStatusPanel.Visible = True
        Else
            controlMain.LimitPanel.Visible = False
            controlMain.LimitStatusPanel.Visible = False
            Limit.Limit1GrpBx.Visible = False
            controlMain.LimitMenuItem.Visible = False
            controlMain.LimitStatusPanel.Visible = False
        End If
    End Sub

    Private Shared Sub CheckChartEnabled(controlMain As Main1, setupInfoTemp As SetupInfo)
        ' Check to see if any graph Pens are checked
        Dim boolChartEnabled As Boolean
        ' The flag is true when any of the 24 pen flags or the four band flags is set.
        boolChartEnabled = setupInfoTemp.PenCkBx1 OrElse setupInfoTemp.PenCkBx2 OrElse setupInfoTemp.PenCkBx3 OrElse
                           setupInfoTemp.PenCkBx4 OrElse setupInfoTemp.PenCkBx5 OrElse setupInfoTemp.PenCkBx6 OrElse
                           setupInfoTemp.PenCkBx7 OrElse setupInfoTemp.PenCkBx8 OrElse setupInfoTemp.PenCkBx9 OrElse
                           setupInfoTemp.PenCkBx10 OrElse setupInfoTemp.PenCkBx11 OrElse setupInfoTemp.PenCkBx12 OrElse
                           setupInfoTemp.PenCkBx13 OrElse setupInfoTemp.PenCkBx14 OrElse setupInfoTemp.PenCkBx15 OrElse
                           setupInfoTemp.PenCkBx16 OrElse setupInfoTemp.PenCkBx17 OrElse setupInfoTemp.PenCkBx18 OrElse
                           setupInfoTemp.PenCkBx19 OrElse setupInfoTemp.PenCkBx20 OrElse setupInfoTemp.PenCkBx21 OrElse
                           setupInfoTemp.PenCkBx22 OrElse setupInfoTemp.PenCkBx23 OrElse setupInfoTemp.PenCkBx24 OrElse
                           setupInfoTemp.BandHighCkBx OrElse setupInfoTemp.BandLowCkBx OrElse setupInfoTemp.BandHighCkBx2 OrElse
                           setupInfoTemp.BandLowCkBx2

        boolChartEnabled = Not boolChartEnabled
        ' This menu item is hidden on every call.
        controlMain.AnalogInputsMenuItem.Visible = False

    End Sub

End Class
