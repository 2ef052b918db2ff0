''' <summary>
''' Configures which controls are shown, and what they are labelled, across several forms for the
''' four-zone controller model, driven by one SetupInfo record. Labels works in a fixed order. It
''' first hides every zone, setpoint, power, cascade, data-log, alarm and event control it manages,
''' then applies the loop layout chosen by MCT4Config, then the limit readings, the alarm rows and
''' finally the event outputs. The later sections only turn on what the setup needs, so the reset
''' must come first; otherwise controls left over from an earlier call with another configuration
''' would stay visible. Some forms are reached through the parameters and others, such as Control1,
''' ProfileEditor, SetupGraph, Tune and SoftAlarms, through their form names, so one call changes
''' both sets.
''' </summary>
Public Class MCT4Set

    ''' <summary>
    ''' Reads the stored setup and writes almost only to form controls and ControlMain properties.
    ''' The exceptions are SetupInfoTemp.Unit1 and Unit3, which some cases refresh from LoopUnits1
    ''' and LoopUnits3, and DataLogSettingsTemp.InputCkBx1, which cases 0 and 3 clear. No control
    ''' state is read back, so calling it again with the same setup leaves the screens as they were.
    ''' None of the ByRef parameters is reassigned; only members of the objects they refer to
    ''' change.
    ''' </summary>
    Public Shared Sub Labels(SetupInfoTemp As SetupInfo, ByRef ControlMain As Main1, ByRef ControlForm As Control1, ByRef DataLogSettingsTemp As DataLogSettings, ByRef DataLogSetup As DataLogSetup)

        ' Hides the per-loop group boxes on the control form and the profile editor. Only cases 0
        ' and 3 show Control1's first box again, and only cases 0, 3 and 4 show one of the profile
        ' editor's boxes.
        Control1.ControlGrpBx1.Visible = False
        Control1.ControlGrpBx2.Visible = False
        Control1.ControlGrpBx3.Visible = False
        Control1.ControlGrpBx4.Visible = False
        ProfileEditor.ControlGrpBx1.Visible = False
        ProfileEditor.ControlGrpBx2.Visible = False
        ProfileEditor.ControlGrpBx3.Visible = False
        ProfileEditor.ControlGrpBx4.Visible = False

        ' Resets every per-zone readout on the main screen, along with the monitor rows and
        ' single-setpoint checkboxes on the control form. This gives the Select Case below a blank
        ' starting point, where each case turns on only the rows its loops use.
        Control1.MonitorLbl1.Visible = False
        Control1.Monitor1.Visible = False
        Control1.MonitorLbl2.Visible = False
        Control1.Monitor2.Visible = False
        Control1.SingleSPCkBx1.Visible = False
        Control1.SingleSPCkBx2.Visible = False
        ControlMain.Zone1Lbl.Visible = False
        ControlMain.ZoneValue1.Visible = False
        ControlMain.Zone2Lbl.Visible = False
        ControlMain.ZoneValue2.Visible = False
        ControlMain.Zone3Lbl.Visible = False
        ControlMain.ZoneValue3.Visible = False
        ControlMain.Zone4Lbl.Visible = False
        ControlMain.ZoneValue4.Visible = False
        ControlMain.Limit2Lbl.Visible = False
        ControlMain.LimitValue2.Visible = False
        ControlMain.SPValue1.Visible = False
        ControlMain.SPLbl1.Visible = False
        ControlMain.SP1Value.Visible = False
        ControlMain.SPLabel1.Visible = False
        ControlMain.SPBtn1.Visible = False
        ControlMain.SPValue2.Visible = False
        ControlMain.SPLbl2.Visible = False
        ControlMain.SP2Value.Visible = False
        ControlMain.SPLabel2.Visible = False
        ControlMain.SPBtn2.Visible = False
        ControlMain.SPValue3.Visible = False
        ControlMain.SPLbl3.Visible = False
        ControlMain.SP3Value.Visible = False
        ControlMain.SPLabel3.Visible = False
        ControlMain.SPBtn3.Visible = False
        ControlMain.SPValue4.Visible = False
        ControlMain.SPLbl4.Visible = False
        ControlMain.SP4Value.Visible = False
        ControlMain.SPLabel4.Visible = False
        ControlMain.SPBtn4.Visible = False
        ' Heat power rows are hidden here, and each case shows them again for its own loops. The
        ' cool power rows that follow are not made visible again anywhere in this method.
        ControlMain.PIDHeatLbl1.Visible = False
        ControlMain.PIDHeatLbl2.Visible = False
        ControlMain.PIDHeatLbl3.Visible = False
        ControlMain.PIDHeatLbl4.Visible = False
        ControlMain.PIDHeatValue1.Visible = False
        ControlMain.PIDHeatValue2.Visible = False
        ControlMain.PIDHeatValue3.Visible = False
        ControlMain.PIDHeatValue4.Visible = False
        ControlMain.PIDCoolLbl1.Visible = False
        ControlMain.PIDCoolLbl2.Visible = False
        ControlMain.PIDCoolLbl3.Visible = False
        ControlMain.PIDCoolLbl4.Visible = False
        ControlMain.PIDCoolValue1.Visible = False
        ControlMain.PIDCoolValue2.Visible = False
        ControlMain.PIDCoolValue3.Visible = False
        ControlMain.PIDCoolValue4.Visible = False
        ControlMain.CurSPValue1.Visible = False
        ControlMain.CurSPLbl1.Visible = False
        ControlMain.CurSPValue2.Visible = False
        ControlMain.CurSPLbl2.Visible = False
        ControlMain.CurSPValue3.Visible = False
        ControlMain.CurSPLbl3.Visible = False
        ControlMain.CurSPValue4.Visible = False
        ControlMain.CurSPLbl4.Visible = False
        ' Cascade inner readouts exist only for loops 1 and 2. Case 1 shows the first; case 3 sets
        ' the second one's caption and shows it.
        ControlMain.CascadeInner1.Visible = False
        ControlMain.CascadeInnerValueLbl1.Visible = False
        ControlMain.CascadeInner2.Visible = False
        ControlMain.CascadeInnerValueLbl2.Visible = False
        ' The tuning form's PID group boxes are hidden here, and nothing later in this method
        ' makes them visible again.
        Tune.PIDGrpBx1.Visible = False
        Tune.PIDGrpBx2.Visible = False
        Tune.PIDGrpBx3.Visible = False
        Tune.PIDGrpBx4.Visible = False
        Tune.OuterPIDGrpBx1.Visible = False
        Tune.OuterPIDGrpBx2.Visible = False

        ' Resets the data-log setup form's loop groups and its input, limit, setpoint and event
        ' checkboxes. The event group and its checkboxes come back only for outputs not marked
        ' "Not Used", and the limit group comes back only when MCTLimit is set.
        DataLogSetup.ControlGrpBx1.Visible = False
        DataLogSetup.ControlGrpBx2.Visible = False
        DataLogSetup.ControlGrpBx3.Visible = False
        DataLogSetup.ControlGrpBx4.Visible = False
        DataLogSetup.InputChkBx1.Visible = False
        DataLogSetup.InputChkBx2.Visible = False
        DataLogSetup.InputChkBx3.Visible = False
        DataLogSetup.InputChkBx4.Visible = False
        DataLogSetup.InputChkBx5.Visible = False
        DataLogSetup.InputChkBx6.Visible = False
        DataLogSetup.InputChkBx7.Visible = False
        DataLogSetup.InputChkBx8.Visible = False
        DataLogSetup.LimitGrpBx1.Visible = False
        DataLogSetup.LimitGrpBx2.Visible = False
        DataLogSetup.TargetSPCkBx3.Visible = False
        DataLogSetup.TargetSPCkBx3.Visible = False
        DataLogSetup.CurrentSPCkBx3.Visible = False
        DataLogSetup.CurSPCkBx1.Visible = False
        DataLogSetup.CurSPCkBx2.Visible = False
        DataLogSetup.ZoneOuterCkBx1.Visible = False
        DataLogSetup.ZoneOuterCkBx2.Visible = False
        DataLogSetup.ZoneCoolCkBx1.Visible = False
        DataLogSetup.ZoneCoolCkBx2.Visible = False
        DataLogSetup.TargetSPCkBx4.Visible = False
        DataLogSetup.CurrentSPCkBx4.Visible = False
        DataLogSetup.MonitorGrpBx.Visible = False
        DataLogSetup.EventGrpBx.Visible = False
        DataLogSetup.EventOutCkBx1.Visible = False
        DataLogSetup.EventOutCkBx2.Visible = False
        DataLogSetup.EventOutCkBx3.Visible = False
        DataLogSetup.EventOutCkBx4.Visible = False
        DataLogSetup.EventOutCkBx5.Visible = False
        DataLogSetup.EventOutCkBx6.Visible = False
        DataLogSetup.EventOutCkBx7.Visible = False
        DataLogSetup.EventOutCkBx8.Visible = False
        DataLogSetup.CurSPCkBx1.Visible = False
        DataLogSetup.CurrentSPCkBx2.Visible = False
        DataLogSetup.TargetSPCkBx2.Visible = False
        DataLogSetup.CurrentSPCkBx2.Visible = False


        ' With the limit option on, the data-log limit group shows only its status and PV
        ' checkboxes. For example, MCTLimit = True leaves LimitHighCkBx1 and LimitLowCkBx1 hidden
        ' while LimitStatusCkBx1 and LimitPVCkBx1 appear. With MCTLimit False the group stays
        ' hidden from the reset. The main-screen limit panels are handled separately after the
        ' Select Case.
        If SetupInfoTemp.MCTLimit = True Then
            DataLogSetup.LimitGrpBx1.Visible = True
            DataLogSetup.LimitHighCkBx1.Visible = False
            DataLogSetup.LimitLowCkBx1.Visible = False
            DataLogSetup.LimitStatusCkBx1.Visible = True
            DataLogSetup.LimitPVCkBx1.Visible = True
        End If

        ' Puts the graph setup back to trend running and the first units entry on every call.
        ' Setting SelectedIndex to 0 needs at least one item in UnitsCmboBx: on an empty combo box
        ' WinForms throws ArgumentOutOfRangeException, and the rest of this method does not run.
        SetupGraph.TrendRunCkBx.Checked = True
        SetupGraph.UnitsCmboBx.SelectedIndex = 0


        ' The soft-alarm group boxes are all hidden, and this method never shows them again. The
        ' main-screen alarm rows further down are the ones driven by AlarmUsed1 to AlarmUsed8.
        SoftAlarms.AlarmGrpBx1.Visible = False
        SoftAlarms.AlarmGrpBx2.Visible = False
        SoftAlarms.AlarmGrpBx3.Visible = False
        SoftAlarms.AlarmGrpBx4.Visible = False
        SoftAlarms.AlarmGrpBx5.Visible = False
        SoftAlarms.AlarmGrpBx6.Visible = False
        SoftAlarms.AlarmGrpBx7.Visible = False
        SoftAlarms.AlarmGrpBx8.Visible = False

        ControlMain.CascadeInner1.Visible = False
        ControlMain.CascadeInnerValueLbl1.Visible = False
        ControlMain.CascadeInner2.Visible = False
        ControlMain.CascadeInnerValueLbl2.Visible = False

        ' For this model the main screen always uses the profile panel rather than the manual
        ' setpoint panel. It also shows the profile and soak timer menu items, including the
        ' profile editor entry on the startup form. EventOutPanel is turned on here but is decided
        ' again at the end from the eight OutButton values.
        ControlMain.SetPointPanel.Visible = False
        ControlMain.ProfilePanel.Visible = True
        ControlMain.EventOutPanel.Visible = True
        ControlMain.ProfilesMenuItem.Visible = True
        ControlMain.SoakTimerMenuItem.Visible = True
        ControlMain.SoakTimerSetupMenuItem.Visible = True
        ControlMain.AddSoakTimerMenuItem.Visible = True
        MainStartup.ProfileEditorMenuItem.Visible = True


        ' Alarm rows and event toggles start hidden. The alarm section reveals only the rows whose
        ' AlarmUsed flag is set, while the event section sets each toggle's visibility explicitly
        ' either way.
        ControlMain.AlarmStatus1.Visible = False
        ControlMain.AlarmLbl1.Visible = False
        ControlMain.AlarmStatus2.Visible = False
        ControlMain.AlarmLbl2.Visible = False
        ControlMain.AlarmStatus3.Visible = False
        ControlMain.AlarmLbl3.Visible = False
        ControlMain.AlarmStatus4.Visible = False
        ControlMain.AlarmLbl4.Visible = False
        ControlMain.AlarmStatus5.Visible = False
        ControlMain.AlarmLbl5.Visible = False
        ControlMain.AlarmStatus6.Visible = False
        ControlMain.AlarmLbl6.Visible = False
        ControlMain.AlarmStatus7.Visible = False
        ControlMain.AlarmLbl7.Visible = False
        ControlMain.AlarmStatus8.Visible = False
        ControlMain.AlarmLbl8.Visible = False
        ControlMain.EventText1.Visible = False
        ControlMain.Toggle1.Visible = False
        ControlMain.EventText2.Visible = False
        ControlMain.Toggle2.Visible = False
        ControlMain.EventText3.Visible = False
        ControlMain.Toggle3.Visible = False
        ControlMain.EventText4.Visible = False
        ControlMain.Toggle4.Visible = False
        ControlMain.EventText5.Visible = False
        ControlMain.Toggle5.Visible = False
        ControlMain.EventText6.Visible = False
        ControlMain.Toggle6.Visible = False
        ControlMain.EventText7.Visible = False
        ControlMain.Toggle7.Visible = False
        ControlMain.EventText8.Visible = False
        ControlMain.Toggle8.Visible = False

        ' Zone and limit panels start hidden, so the configuration cases and the MCTLimit check
        ' alone decide them. An MCT4Config outside 0 to 4 falls into Case Else, which leaves every
        ' zone panel hidden.
        ControlMain.ZonePanel1.Visible = False
        ControlMain.ZonePanel2.Visible = False
        ControlMain.ZonePanel3.Visible = False
        ControlMain.ZonePanel4.Visible = False
        ControlMain.LimitPanel.Visible = False
        ControlMain.LimitStatusPanel.Visible = False

        ' MCT4Config picks the loop layout. In the cases below, 0 is one plain loop named
        ' ZoneName1 and 1 is one cascade loop whose secondary input ends up as CASInnerName1. 2 is
        ' two plain loops, ZoneName1 and ZoneName2, and 3 is loop 1 as in case 0 plus a cascade
        ' second loop named ZoneName3 with inner input CASInnerName2. 4 is three plain loops,
        ' ZoneName1 to ZoneName3.
        Select Case SetupInfoTemp.MCT4Config


            ' Single plain loop: only zone 1 is shown, and its setpoint labels read "Setpoint"
            ' rather than "Target SP". The cascade monitor and single-setpoint controls are hidden
            ' through the ControlForm parameter, while the group box and Loop1Temp are set through
            ' the Control1 form name.
            Case 0

                ControlMain.ZonePanel1.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone3Lbl.Visible = False

                ControlMain.ZoneValue3.Visible = False

                ' The profile title labels put the zone name and the caption on separate lines
                ' through vbNewLine, so ZoneName1 = "Oven" shows "Oven" with "Profile Target SP"
                ' on the line below.
                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Current SP"
                ControlMain.PV1Title = SetupInfoTemp.ZoneName1

                ControlForm.SingleSPCkBx1.Visible = False
                ControlForm.Monitor1.Visible = False
                ControlForm.MonitorLbl1.Visible = False

                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.CurSPValue1.Visible = True
                ControlMain.ZoneValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Setpoint"
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"

                ' Both primary cascade inputs are named even though this layout shows only one
                ' loop, so CascadePriInput2 takes ZoneName2.
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2

                ' An exception from any assignment in this Try is discarded, and the assignments
                ' after it in the block are skipped. For example, if setting ZoneInnerCkBx1.Text
                ' fails, ControlGrpBx1 is already visible but keeps its old caption, and the
                ' method carries on with the next Try.
                Try
                    DataLogSetup.ControlGrpBx1.Visible = True

                    DataLogSetup.ZoneOuterCkBx1.Visible = False

                    ' In this layout the zone's name goes on the inner checkbox while the outer
                    ' one stays hidden. The group caption is the fixed text "Control Loop 1"
                    ' rather than the zone name.
                    DataLogSetup.ZoneInnerCkBx1.Visible = True
                    DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.ControlGrpBx1.Text = "Control Loop 1"
                    DataLogSetup.InputChkBx1.Visible = False
                Catch

                End Try
                ' Clears the first input flag in the saved data-log settings to match the hidden
                ' InputChkBx1. Any exception from the assignment is ignored.
                Try
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch

                End Try

                ' Graph labels follow the pattern zone name, a space, then "Setpoint", "Current
                ' SP" or "Power". With ZoneName1 = "Oven", the setpoint label reads "Oven
                ' Setpoint".
                SetupGraph.SPLabel1.Visible = True
                SetupGraph.PID1Heat.Visible = True
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " " & "Control Loop 1"
                ' This case copies Unit1 into ProfileUnits1 as stored. Cases 1, 2 and 4 instead
                ' refresh Unit1 from LoopUnits1 first.
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            ' Single cascade loop: Unit1 is refreshed from LoopUnits1, and the control form's
            ' first monitor row and single-setpoint checkbox are shown. The main screen also shows
            ' the cascade inner readout next to the zone 1 rows.
            Case 1
                ControlMain.ZonePanel1.Visible = True
                SetupInfoTemp.Unit1 = SetupInfoTemp.LoopUnits1
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.ZoneValue1.Visible = True
                ControlMain.Zone1Lbl.Visible = True
                Control1.MonitorLbl1.Visible = True
                Control1.Monitor1.Visible = True
                Control1.MonitorLbl1.Text = SetupInfoTemp.CASInnerName1

                ControlMain.SPValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.CurSPValue1.Visible = True
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True

                Control1.SingleSPCkBx1.Visible = True

                ControlMain.CascadeInner1.Visible = True
                ControlMain.CascadeInnerValueLbl1.Visible = True

                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                ' The main screen's inner-loop caption, the control form's monitor label and the
                ' data-log inner checkbox all take CASInnerName1.
                ControlMain.CascadeInner1.Text = SetupInfoTemp.CASInnerName1
                DataLogSetup.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Text = SetupInfoTemp.ZoneName1
                ' CascadeSecInput1 is set to ZoneName2 here and assigned again at the end of this
                ' case, so it finishes holding CASInnerName1.
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadeSecInput1 = SetupInfoTemp.ZoneName2

                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " " & "Cascade Loop"
                ' In this case the profile title labels use PV1Name, where cases 0 and 3 use the
                ' zone name.
                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.PV1Name & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.PV1Name & vbNewLine & "Profile Current SP"

                Control1.MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                Control1.MonitorLbl1.Visible = True
                Control1.Monitor1.Visible = True
                Control1.SingleSPCkBx1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.CurSPValue1.Visible = True
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True
                ControlMain.CascadeInnerValueLbl1.Visible = True
                ControlMain.CascadeInner1.Visible = True
                ' The loop 1 data-log group shows the inner checkbox, captioned CASInnerName1,
                ' next to the outer one captioned ZoneName1, so both loops of the cascade appear
                ' under one group.
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.CASInnerName1
                ControlMain.CascadeSecInput1 = SetupInfoTemp.CASInnerName1

            ' Two plain loops: zones 1 and 2 each get a panel, a value, target and current
            ' setpoint rows and a power row. The data-log form lists each loop's outer checkbox
            ' with the inner one hidden, and no cascade readouts are shown.
            Case 2
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZonePanel2.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.ZoneValue1.Visible = True
                SetupInfoTemp.Unit1 = SetupInfoTemp.LoopUnits1
                ControlMain.SPValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.CurSPValue1.Visible = True
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Visible = False
                DataLogSetup.ZoneOuterCkBx1.Text = SetupInfoTemp.ZoneName1
                DataLogSetup.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " " & "Control Loop"

                ' The loop 2 tolerance checkboxes are shown in cases 2, 3 and 4; the reset at the
                ' top does not touch them.
                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True

                ' Slot 2 in this layout uses ZoneName2 throughout. In case 3 the same slot carries
                ' ZoneName3.
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName2
                ControlMain.Zone2Lbl.Visible = True
                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName2
                ControlMain.ZoneValue2.Visible = True
                ControlMain.SPValue2.Visible = True
                ControlMain.SPLbl2.Visible = True
                ControlMain.CurSPValue2.Visible = True
                ControlMain.CurSPLbl2.Visible = True
                ControlMain.PIDHeatValue2.Visible = True
                ControlMain.PIDHeatLbl2.Visible = True
                DataLogSetup.ControlGrpBx2.Text = SetupInfoTemp.ZoneName2
                DataLogSetup.ControlGrpBx2.Visible = True
                DataLogSetup.ZoneOuterCkBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Visible = False
                DataLogSetup.ZoneOuterCkBx2.Text = SetupInfoTemp.ZoneName2
                ' Loop 2's target and current setpoint checkboxes, hidden in the reset, are shown
                ' for every layout with a second loop.
                DataLogSetup.TargetSPCkBx2.Visible = True
                DataLogSetup.CurrentSPCkBx2.Visible = True
                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName2
                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Power"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Power"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " " & "Control Loop"

            ' Loop 1 is set up just as in case 0. A cascade second loop is then added whose outer
            ' zone is ZoneName3 but which uses the slot 2 controls, such as Zone2Lbl, SPLbl2 and
            ' ControlGrpBx2. ZoneValue3 and Zone3Lbl stay hidden.
            Case 3

                ControlMain.ZonePanel1.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone3Lbl.Visible = False

                ControlMain.ZoneValue3.Visible = False

                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Current SP"
                ControlMain.PV1Title = SetupInfoTemp.ZoneName1

                ControlForm.SingleSPCkBx1.Visible = False
                ControlForm.Monitor1.Visible = False
                ControlForm.MonitorLbl1.Visible = False

                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.CurSPValue1.Visible = True
                ControlMain.ZoneValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Setpoint"
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"

                ' CascadePriInput2 starts as ZoneName2 here, but the loop 2 section below assigns
                ' ZoneName3, which is the value it keeps.
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2

                Try
                    DataLogSetup.ControlGrpBx1.Visible = True

                    DataLogSetup.ZoneOuterCkBx1.Visible = False

                    DataLogSetup.ZoneInnerCkBx1.Visible = True
                    DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.ControlGrpBx1.Text = "Control Loop 1"
                    DataLogSetup.InputChkBx1.Visible = False
                Catch

                End Try
                Try
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch

                End Try

                SetupGraph.SPLabel1.Visible = True
                SetupGraph.PID1Heat.Visible = True
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " " & "Control Loop 1"
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1

                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True


                ' Shows the graph's second profile setpoint group, which no other case touches.
                SetupGraph.ProfileSPGrpBx2.Visible = True
                DataLogSetup.TargetSPCkBx2.Visible = True
                DataLogSetup.CurrentSPCkBx2.Visible = True

                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True
                ControlMain.ZoneValue3.Visible = False
                ControlMain.Zone3Lbl.Visible = False

                ' Here the inner loop name CASInnerName2 becomes MonitorLbl2's caption.
                Control1.MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                Control1.MonitorLbl2.Visible = True
                Control1.Monitor2.Visible = True

                Control1.SingleSPCkBx2.Visible = True

                ControlMain.SPValue2.Visible = True
                ControlMain.SPLbl2.Visible = True
                ControlMain.CurSPValue2.Visible = True
                ControlMain.CurSPLbl2.Visible = True
                ControlMain.PIDHeatValue2.Visible = True
                ControlMain.PIDHeatLbl2.Visible = True
                DataLogSetup.ControlGrpBx2.Text = SetupInfoTemp.ZoneName3
                DataLogSetup.ControlGrpBx2.Visible = True
                DataLogSetup.ZoneOuterCkBx2.Visible = True

                DataLogSetup.ZoneOuterCkBx2.Text = SetupInfoTemp.ZoneName3
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName3
                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName3
                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName3 & " " & "Power"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " " & "Cascade Loop"

                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName3

                ' The ramp action, scale and rate values for loop 2 are given fixed numbers only
                ' in this case. Other configurations leave whatever ControlMain already holds for
                ' them.
                ControlMain.RampActionAddr2 = 4254
                ControlMain.RampScaleAddr2 = 4256
                ControlMain.RampRateAddr2 = 4258
                ControlMain.ZonePanel2.Visible = True
                DataLogSetup.ControlGrpBx2.Visible = True
                ' The loop 2 data-log group shows both the outer checkbox (ZoneName3) and the
                ' inner checkbox (CASInnerName2). ControlMain's secondary input and inner caption
                ' for loop 2 also take CASInnerName2.
                DataLogSetup.ZoneInnerCkBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Text = SetupInfoTemp.CASInnerName2
                ControlMain.CascadeSecInput2 = SetupInfoTemp.CASInnerName2
                ControlMain.CascadeInner2.Text = SetupInfoTemp.CASInnerName2
                ControlMain.CascadeInner2.Visible = True
                ControlMain.CascadeInnerValueLbl2.Visible = True

            ' Three plain loops using zone slots 1 to 3, with Unit1 and Unit3 refreshed from
            ' LoopUnits1 and LoopUnits3. Loop 2's power labels read "Heat PWR", where loops 1 and
            ' 3 read "Power".
            Case 4
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZonePanel2.Visible = True
                ControlMain.ZonePanel3.Visible = True
                ' ZoneTempAddr1 gets a fixed value only in this configuration.
                ControlMain.ZoneTempAddr1 = 2820 'MCT4
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.ZoneValue1.Visible = True
                SetupInfoTemp.Unit1 = SetupInfoTemp.LoopUnits1
                ControlMain.SPValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.CurSPValue1.Visible = True
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True
                DataLogSetup.TargetSPCkBx2.Visible = True
                DataLogSetup.CurrentSPCkBx2.Visible = True
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Visible = False
                DataLogSetup.ZoneOuterCkBx1.Text = SetupInfoTemp.ZoneName1
                DataLogSetup.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " " & "Control Loop"

                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True

                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName2
                ControlMain.Zone2Lbl.Visible = True
                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName2
                ControlMain.ZoneValue2.Visible = True
                ControlMain.SPValue2.Visible = True
                ControlMain.SPLbl2.Visible = True
                ControlMain.CurSPValue2.Visible = True
                ControlMain.CurSPLbl2.Visible = True
                ControlMain.PIDHeatValue2.Visible = True
                ControlMain.PIDHeatLbl2.Visible = True
                DataLogSetup.ControlGrpBx2.Text = SetupInfoTemp.ZoneName2
                DataLogSetup.ControlGrpBx2.Visible = True
                DataLogSetup.ZoneOuterCkBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Visible = False
                DataLogSetup.ZoneOuterCkBx2.Text = SetupInfoTemp.ZoneName2
                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName2
                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName2 & " " & "Heat PWR"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Heat PWR"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " " & "Control Loop"

                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True

                ' Zone 3 appears only in this layout. Its panel, readouts, graph labels and
                ' data-log group caption all take ZoneName3, and ControlLoopName3 is set from the
                ' same name.
                SetupInfoTemp.Unit3 = SetupInfoTemp.LoopUnits3
                Control1.Loop3Temp.Text = SetupInfoTemp.ZoneName3
                ControlMain.Zone3Lbl.Visible = True
                ControlMain.Zone3Lbl.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue3.Visible = True
                ControlMain.SPValue3.Visible = True
                ControlMain.SPLbl3.Visible = True
                ControlMain.CurSPValue3.Visible = True
                ControlMain.CurSPLbl3.Visible = True
                ControlMain.PIDHeatValue3.Visible = True
                ControlMain.PIDHeatLbl3.Visible = True
                DataLogSetup.ControlGrpBx3.Text = SetupInfoTemp.ZoneName3
                DataLogSetup.ControlGrpBx3.Visible = True
                DataLogSetup.ZoneInnerCkBx3.Text = SetupInfoTemp.ZoneName3
                ControlMain.ControlLoopName3 = SetupInfoTemp.ZoneName3
                ControlMain.SPLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                ControlMain.CurSPLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                ControlMain.PIDHeatLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Power"
                SetupGraph.SPLabel3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID3Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"

                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True

                SetupInfoTemp.Unit3 = SetupInfoTemp.LoopUnits3
                Control1.Loop3Temp.Text = SetupInfoTemp.ZoneName3
                ControlMain.Zone3Lbl.Visible = True
                ControlMain.Zone3Lbl.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue3.Visible = True
                ControlMain.SPValue3.Visible = True
                ControlMain.SPLbl3.Visible = True
                ControlMain.CurSPValue3.Visible = True
                ControlMain.CurSPLbl3.Visible = True
                ControlMain.PIDHeatValue3.Visible = True
                ControlMain.PIDHeatLbl3.Visible = True
                DataLogSetup.ControlGrpBx3.Text = SetupInfoTemp.ZoneName3
                DataLogSetup.ControlGrpBx3.Visible = True
                DataLogSetup.ZoneInnerCkBx3.Text = SetupInfoTemp.ZoneName3
                ControlMain.ControlLoopName3 = SetupInfoTemp.ZoneName3
                ControlMain.SPLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                ControlMain.CurSPLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                ControlMain.PIDHeatLbl3.Text = SetupInfoTemp.ZoneName3 & " " & "Power"
                SetupGraph.SPLabel3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID3Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"

                ' Only the third profile-editor group is shown for this layout; its other groups
                ' stay hidden from the reset.
                ProfileEditor.ControlGrpBx3.Visible = True

            ' Any other configuration value changes nothing in this block. All zone panels and
            ' loop controls stay hidden, and only the limit, alarm and event sections below apply.
            Case Else
        End Select

        ' The main-screen limit panel, status panel and limit 1 readout follow MCTLimit in both
        ' directions. Limit2Lbl and LimitValue2 were hidden in the reset and stay hidden.
        If SetupInfoTemp.MCTLimit = True Then
            ControlMain.LimitPanel.Visible = True
            ControlMain.LimitStatusPanel.Visible = True
            ControlMain.Limit1Lbl.Visible = True
            ControlMain.LimitValue1.Visible = True
        Else
            ControlMain.LimitPanel.Visible = False
            ControlMain.LimitStatusPanel.Visible = False
            ControlMain.Limit1Lbl.Visible = False
            ControlMain.LimitValue1.Visible = False
        End If

        '###############################################################################
        'Make alarm visible

        If SetupInfoTemp.AlarmUsed1 = True Then
            ' Each alarm row appears only when its AlarmUsed flag is set, and then takes its
            ' caption from the matching AlarmName. Unused rows keep the hidden state from the
            ' reset and whatever caption they already had.
            ControlMain.AlarmStatus1.Visible = True
            ControlMain.AlarmLbl1.Visible = True
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
        End If

        If SetupInfoTemp.AlarmUsed2 = True Then
            ControlMain.AlarmStatus2.Visible = True
            ControlMain.AlarmLbl2.Visible = True
            ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmName2
        End If

        If SetupInfoTemp.AlarmUsed3 = True Then
            ControlMain.AlarmStatus3.Visible = True
            ControlMain.AlarmLbl3.Visible = True
            ControlMain.AlarmLbl3.Text = SetupInfoTemp.AlarmName3
        End If

        If SetupInfoTemp.AlarmUsed4 = True Then
            ControlMain.AlarmStatus4.Visible = True
            ControlMain.AlarmLbl4.Visible = True
            ControlMain.AlarmLbl4.Text = SetupInfoTemp.AlarmName4
        End If


        If SetupInfoTemp.AlarmUsed5 = True Then
            ControlMain.AlarmStatus5.Visible = True
            ControlMain.AlarmLbl5.Visible = True
            ControlMain.AlarmLbl5.Text = SetupInfoTemp.AlarmName5
        End If

        If SetupInfoTemp.AlarmUsed6 = True Then
            ControlMain.AlarmStatus6.Visible = True
            ControlMain.AlarmLbl6.Visible = True
            ControlMain.AlarmLbl6.Text = SetupInfoTemp.AlarmName6
        End If

        If SetupInfoTemp.AlarmUsed7 = True Then
            ControlMain.AlarmStatus7.Visible = True
            ControlMain.AlarmLbl7.Visible = True
            ControlMain.AlarmLbl7.Text = SetupInfoTemp.AlarmName7
        End If

        If SetupInfoTemp.AlarmUsed8 = True Then
            ControlMain.AlarmStatus8.Visible = True
            ControlMain.AlarmLbl8.Visible = True
            ControlMain.AlarmLbl8.Text = SetupInfoTemp.AlarmName8
        End If

        ' AlarmPanel follows the alarm flags. With AlarmUsed3 alone set, row 3 and the
        ' panel show; with no alarm used, the panel is hidden.
        If SetupInfoTemp.AlarmUsed1 = True Or SetupInfoTemp.AlarmUsed2 = True Or SetupInfoTemp.AlarmUsed3 = True Or SetupInfoTemp.AlarmUsed4 = True Or SetupInfoTemp.AlarmUsed5 = True Or SetupInfoTemp.AlarmUsed6 = True Or SetupInfoTemp.AlarmUsed7 = True _
Or SetupInfoTemp.AlarmUsed8 = True Then

            ControlMain.AlarmPanel.Visible = True
        Else
            ControlMain.AlarmPanel.Visible = False
        End If

        'End alarm visible section


        '###############################################################

        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8

        ' An output marked exactly "Not Used" hides its main-screen text and toggle and its
        ' profile-editor combo box and label. Any other value shows them and also reveals the
        ' data-log event group with that output's checkbox. The captions copied just above are set
        ' for all eight outputs whether they are used or not.
        If SetupInfoTemp.OutButton1 = "Not Used" Then
            ControlMain.EventText1.Visible = False
            ControlMain.Toggle1.Visible = False
            ProfileEditor.EventCmboBx1.Visible = False


            ProfileEditor.EventOutLbl1.Visible = False
        Else
            ControlMain.EventText1.Visible = True
            ControlMain.Toggle1.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx1.Visible = True

            ' The checkbox caption is flattened to one line, while the main screen and profile
            ' editor keep the text's line breaks. Line feeds are replaced first, then carriage
            ' returns, so the vbNewLine replace finds nothing left and a CR LF pair becomes two
            ' spaces; "Zone A" & vbCrLf & "Vent" becomes "Zone A  Vent".
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ' The profile editor label gets EventText1 unchanged, line breaks included.
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If
        ' Outputs 2 to 8 repeat the same pattern with their own OutButton, EventText and numbered
        ' controls.
        If SetupInfoTemp.OutButton2 = "Not Used" Then
            ControlMain.EventText2.Visible = False
            ControlMain.Toggle2.Visible = False
            ProfileEditor.EventCmboBx2.Visible = False


            ProfileEditor.EventOutLbl2.Visible = False
        Else
            ControlMain.EventText2.Visible = True
            ControlMain.Toggle2.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx2.Visible = True

            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
           Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx2.Visible = True
            ProfileEditor.EventOutLbl2.Visible = True
            ProfileEditor.EventOutLbl2.Text = SetupInfoTemp.EventText2
        End If
        If SetupInfoTemp.OutButton3 = "Not Used" Then
            ControlMain.EventText3.Visible = False
            ControlMain.Toggle3.Visible = False
            ProfileEditor.EventCmboBx3.Visible = False


            ProfileEditor.EventOutLbl3.Visible = False
        Else
            ControlMain.EventText3.Visible = True
            ControlMain.Toggle3.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx3.Visible = True

            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx3.Visible = True
            ProfileEditor.EventOutLbl3.Visible = True
            ProfileEditor.EventOutLbl3.Text = SetupInfoTemp.EventText3
        End If
        If SetupInfoTemp.OutButton4 = "Not Used" Then
            ControlMain.EventText4.Visible = False
            ControlMain.Toggle4.Visible = False
            ProfileEditor.EventCmboBx4.Visible = False


            ProfileEditor.EventOutLbl4.Visible = False
        Else
            ControlMain.EventText4.Visible = True
            ControlMain.Toggle4.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx4.Visible = True

            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx4.Visible = True
            ProfileEditor.EventOutLbl4.Visible = True
            ProfileEditor.EventOutLbl4.Text = SetupInfoTemp.EventText4
        End If
        If SetupInfoTemp.OutButton5 = "Not Used" Then
            ControlMain.EventText5.Visible = False
            ControlMain.Toggle5.Visible = False
            ProfileEditor.EventCmboBx5.Visible = False


            ProfileEditor.EventOutLbl5.Visible = False
        Else
            ControlMain.EventText5.Visible = True
            ControlMain.Toggle5.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx5.Visible = True

            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx5.Visible = True
            ProfileEditor.EventOutLbl5.Visible = True
            ProfileEditor.EventOutLbl5.Text = SetupInfoTemp.EventText5
        End If
        If SetupInfoTemp.OutButton6 = "Not Used" Then
            ControlMain.EventText6.Visible = False
            ControlMain.Toggle6.Visible = False
            ProfileEditor.EventCmboBx6.Visible = False


            ProfileEditor.EventOutLbl6.Visible = False
        Else
            ControlMain.EventText6.Visible = True
            ControlMain.Toggle6.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx6.Visible = True

            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx6.Visible = True
            ProfileEditor.EventOutLbl6.Visible = True
            ProfileEditor.EventOutLbl6.Text = SetupInfoTemp.EventText6
        End If
        If SetupInfoTemp.OutButton7 = "Not Used" Then
            ControlMain.EventText7.Visible = False
            ControlMain.Toggle7.Visible = False
            ProfileEditor.EventCmboBx7.Visible = False


            ProfileEditor.EventOutLbl7.Visible = False
        Else
            ControlMain.EventText7.Visible = True
            ControlMain.Toggle7.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx7.Visible = True

            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx7.Visible = True
            ProfileEditor.EventOutLbl7.Visible = True
            ProfileEditor.EventOutLbl7.Text = SetupInfoTemp.EventText7
        End If
        ' Output 8 is the last. No branch hides DataLogSetup.EventGrpBx again, so it ends visible
        ' if any one of the eight outputs is used.
        If SetupInfoTemp.OutButton8 = "Not Used" Then
            ControlMain.EventText8.Visible = False
            ControlMain.Toggle8.Visible = False
            ProfileEditor.EventCmboBx8.Visible = False


            ProfileEditor.EventOutLbl8.Visible = False
        Else
            ControlMain.EventText8.Visible = True
            ControlMain.Toggle8.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx8.Visible = True

            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8.ToString().Replace(vbLf, " ").
            Replace(vbCr, " ").
            Replace(vbNewLine, " ")


            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True
            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If

        ' The event panel is hidden only when all eight outputs read "Not Used"; one used output,
        ' such as OutButton5, is enough to show it. This replaces the True set before the Select
        ' Case, so the panel's final state depends only on the OutButton values.
        If SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" And SetupInfoTemp.OutButton5 = "Not Used" _
            And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used" _
        Then
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True
        End If
    End Sub
End Class
