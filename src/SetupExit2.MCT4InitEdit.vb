Partial Public Class SetupExit2
    ''' <summary>
    ''' Copies the layout chosen on an MCT4SetupEdit form into SetupInfoTemp, then reshapes the
    ''' monitoring, control, tuning, data-log, alarm and profile-editor screens to match it. The
    ''' steps run in a fixed order: read the edit form, set the zone buttons by MCT4Config, call
    ''' MCT4Set.Labels, re-read the same values, hide every optional control, and then show only
    ''' what the zone buttons, event outputs, alarm flags, PV names and MCT4Config call for. State
    ''' is shared through SetupInfoTemp, the Setup cascade flags and default form instances such as
    ''' MainStartup and Tune. It sets control properties directly, so it must run on the UI thread.
    ''' </summary>
    Public Shared Sub MCT4InitEdit(SetupInfoTemp As SetupInfo, ControlMain As Main1, SetupEdit As MCT4SetupEdit, ControlForm As Control1, DataLogSetup As DataLogSetup, DataLogSettingsTemp As DataLogSettings)
        ' A SelectedIndex of -1 (nothing chosen) or any value above 4 matches no case in either
        ' configuration switch below. ZoneButton1 to 3 then keep their incoming values, and no
        ' loop controls are shown again after the reset.
        SetupInfoTemp.MCT4Config = SetupEdit.CtrlTypeCmBx.SelectedIndex
        ' Buttons 4 to 6 are forced to "NO" for every configuration; only ZoneButton1 to 3 are
        ' decided by the MCT4Config selection below.
        SetupInfoTemp.ZoneButton4 = "NO"
        SetupInfoTemp.ZoneButton5 = "NO"
        SetupInfoTemp.ZoneButton6 = "NO"
        ' The cascade flags are cleared both on Setup and on this SetupInfo, and again right after
        ' MCT4Set.Labels. Every configuration, including the cascade ones 1 and 3, therefore
        ' leaves this method with all four flags False.
        Profile.Utility.Setup.Cascade1 = False
        SetupInfoTemp.CascadeUsed1 = False
        Profile.Utility.Setup.Cascade2 = False
        SetupInfoTemp.CascadeUsed2 = False
        ' Units travel from the edit form's unit labels through ControlMain into SetupInfoTemp, so
        ' the main form and the stored settings hold the same text; e.g. a label reading "°C" ends
        ' up in both ProfileUnits1 fields.
        ControlMain.ProfileUnits1 = SetupEdit.CntrlUnitLbl1.Text
        ControlMain.ProfileUnits2 = SetupEdit.CntrlUnitLbl2.Text
        ControlMain.ProfileUnits3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.ProfileUnits1 = ControlMain.ProfileUnits1
        SetupInfoTemp.ProfileUnits2 = ControlMain.ProfileUnits2
        SetupInfoTemp.ProfileUnits3 = ControlMain.ProfileUnits3
        ' Loop types are stored as the label text shown on the edit form, not as an index.
        SetupInfoTemp.LoopType1 = SetupEdit.LoopLbl1.Text
        SetupInfoTemp.LoopType2 = SetupEdit.LoopLbl2.Text
        SetupInfoTemp.LoopType3 = SetupEdit.LoopLbl3.Text
        ' Unit and LoopUnits are both filled from the same unit label. This is why the later Unit1
        ' = LoopUnits1 style assignments in the configuration switch leave the value unchanged.
        SetupInfoTemp.Unit1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.Unit2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.Unit3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.LoopUnits1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.LoopUnits2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.LoopUnits3 = SetupEdit.CntrlUnitLbl3.Text
        ' The input-scale index is used directly as the decimal precision for temperature, process
        ' and percent values alike. For example, index 2 sets all three precision properties to 2,
        ' and index -1 (no selection) is passed through as -1.
        SetupInfoTemp.InputScale = SetupEdit.InputScaleCmBx.SelectedIndex
        ControlMain.modbusProcessor.TemperatureDecimalPrecision = SetupInfoTemp.InputScale
        ControlMain.modbusProcessor.ProcessDecimalPrecision = SetupInfoTemp.InputScale
        ControlMain.modbusProcessor.PercentDecimalPrecision = SetupInfoTemp.InputScale
        ' PV numbers flow the opposite way from the units: they are taken from ControlMain into
        ' the settings, not from the edit form.
        SetupInfoTemp.PV1Number = ControlMain.PV1Number
        SetupInfoTemp.PV2Number = ControlMain.PV2Number
        SetupInfoTemp.PV3Number = ControlMain.PV3Number
        ' These checkbox states drive the per-alarm show/hide blocks, the data-log alarm group
        ' boxes, and the alarm panel and menus further down.
        SetupInfoTemp.AlarmUsed1 = SetupEdit.AlmCkBx1.Checked
        SetupInfoTemp.AlarmUsed2 = SetupEdit.AlmCkBx2.Checked
        SetupInfoTemp.AlarmUsed3 = SetupEdit.AlmCkBx3.Checked
        SetupInfoTemp.AlarmUsed4 = SetupEdit.AlmCkBx4.Checked
        SetupInfoTemp.AlarmUsed5 = SetupEdit.AlmCkBx5.Checked
        SetupInfoTemp.AlarmUsed6 = SetupEdit.AlmCkBx6.Checked
        SetupInfoTemp.AlarmUsed7 = SetupEdit.AlmCkBx7.Checked
        SetupInfoTemp.AlarmUsed8 = SetupEdit.AlmCkBx8.Checked
        ' Names are stored even for alarms whose checkbox is clear; whether they are shown depends
        ' only on the matching AlarmUsed flag.
        SetupInfoTemp.AlarmName1 = SetupEdit.AlmTxBx1.Text
        SetupInfoTemp.AlarmName2 = SetupEdit.AlmTxBx2.Text
        SetupInfoTemp.AlarmName3 = SetupEdit.AlmTxBx3.Text
        SetupInfoTemp.AlarmName4 = SetupEdit.AlmTxBx4.Text
        SetupInfoTemp.AlarmName5 = SetupEdit.AlmTxBx5.Text
        SetupInfoTemp.AlarmName6 = SetupEdit.AlmTxBx6.Text
        SetupInfoTemp.AlarmName7 = SetupEdit.AlmTxBx7.Text
        SetupInfoTemp.AlarmName8 = SetupEdit.AlmTxBx8.Text
        ' Any exception while renaming the MainStartup entry is caught and ignored, so a failure
        ' here never stops the rest of the setup from being applied.
        Try

            ' WelvimexNumber selects which of the fifty MainStartup entries WELVIMEX1 to WELVIMEX50 takes WelvimexName
            ' as its text; e.g. WelvimexNumber 7 renames WELVIMEX7. A number of 0, a negative number or one
            ' above 50 matches no case and leaves every entry as it was.
            Select Case (SetupInfoTemp.WelvimexNumber)
                Case 1
                    MainStartup.WELVIMEX1.Text = SetupInfoTemp.WelvimexName
                Case 2
                    MainStartup.WELVIMEX2.Text = SetupInfoTemp.WelvimexName
                Case 3
                    MainStartup.WELVIMEX3.Text = SetupInfoTemp.WelvimexName
                Case 4
                    MainStartup.WELVIMEX4.Text = SetupInfoTemp.WelvimexName
                Case 5
                    MainStartup.WELVIMEX5.Text = SetupInfoTemp.WelvimexName
                Case 6
                    MainStartup.WELVIMEX6.Text = SetupInfoTemp.WelvimexName
                Case 7
                    MainStartup.WELVIMEX7.Text = SetupInfoTemp.WelvimexName
                Case 8
                    MainStartup.WELVIMEX8.Text = SetupInfoTemp.WelvimexName
                Case 9
                    MainStartup.WELVIMEX9.Text = SetupInfoTemp.WelvimexName
                Case 10
                    MainStartup.WELVIMEX10.Text = SetupInfoTemp.WelvimexName
                Case 11
                    MainStartup.WELVIMEX11.Text = SetupInfoTemp.WelvimexName
                Case 12
                    MainStartup.WELVIMEX12.Text = SetupInfoTemp.WelvimexName
                Case 13
                    MainStartup.WELVIMEX13.Text = SetupInfoTemp.WelvimexName
                Case 14
                    MainStartup.WELVIMEX14.Text = SetupInfoTemp.WelvimexName
                Case 15
                    MainStartup.WELVIMEX15.Text = SetupInfoTemp.WelvimexName
                Case 16
                    MainStartup.WELVIMEX16.Text = SetupInfoTemp.WelvimexName
                Case 17
                    MainStartup.WELVIMEX17.Text = SetupInfoTemp.WelvimexName
                Case 18
                    MainStartup.WELVIMEX18.Text = SetupInfoTemp.WelvimexName
                Case 19
                    MainStartup.WELVIMEX19.Text = SetupInfoTemp.WelvimexName
                Case 20
                    MainStartup.WELVIMEX20.Text = SetupInfoTemp.WelvimexName
                Case 21
                    MainStartup.WELVIMEX21.Text = SetupInfoTemp.WelvimexName
                Case 22
                    MainStartup.WELVIMEX22.Text = SetupInfoTemp.WelvimexName
                Case 23
                    MainStartup.WELVIMEX23.Text = SetupInfoTemp.WelvimexName
                Case 24
                    MainStartup.WELVIMEX24.Text = SetupInfoTemp.WelvimexName
                Case 25
                    MainStartup.WELVIMEX25.Text = SetupInfoTemp.WelvimexName
                Case 26
                    MainStartup.WELVIMEX26.Text = SetupInfoTemp.WelvimexName
                Case 27
                    MainStartup.WELVIMEX27.Text = SetupInfoTemp.WelvimexName
                Case 28
                    MainStartup.WELVIMEX28.Text = SetupInfoTemp.WelvimexName
                Case 29
                    MainStartup.WELVIMEX29.Text = SetupInfoTemp.WelvimexName
                Case 30
                    MainStartup.WELVIMEX30.Text = SetupInfoTemp.WelvimexName
                Case 31
                    MainStartup.WELVIMEX31.Text = SetupInfoTemp.WelvimexName
                Case 32
                    MainStartup.WELVIMEX32.Text = SetupInfoTemp.WelvimexName
                Case 33
                    MainStartup.WELVIMEX33.Text = SetupInfoTemp.WelvimexName
                Case 34
                    MainStartup.WELVIMEX34.Text = SetupInfoTemp.WelvimexName
                Case 35
                    MainStartup.WELVIMEX35.Text = SetupInfoTemp.WelvimexName
                Case 36
                    MainStartup.WELVIMEX36.Text = SetupInfoTemp.WelvimexName
                Case 37
                    MainStartup.WELVIMEX37.Text = SetupInfoTemp.WelvimexName
                Case 38
                    MainStartup.WELVIMEX38.Text = SetupInfoTemp.WelvimexName
                Case 39
                    MainStartup.WELVIMEX39.Text = SetupInfoTemp.WelvimexName
                Case 40
                    MainStartup.WELVIMEX40.Text = SetupInfoTemp.WelvimexName
                Case 41
                    MainStartup.WELVIMEX41.Text = SetupInfoTemp.WelvimexName
                Case 42
                    MainStartup.WELVIMEX42.Text = SetupInfoTemp.WelvimexName
                Case 43
                    MainStartup.WELVIMEX43.Text = SetupInfoTemp.WelvimexName
                Case 44
                    MainStartup.WELVIMEX44.Text = SetupInfoTemp.WelvimexName
                Case 45
                    MainStartup.WELVIMEX45.Text = SetupInfoTemp.WelvimexName
                Case 46
                    MainStartup.WELVIMEX46.Text = SetupInfoTemp.WelvimexName
                Case 47
                    MainStartup.WELVIMEX47.Text = SetupInfoTemp.WelvimexName
                Case 48
                    MainStartup.WELVIMEX48.Text = SetupInfoTemp.WelvimexName
                Case 49
                    MainStartup.WELVIMEX49.Text = SetupInfoTemp.WelvimexName
                Case 50
                    MainStartup.WELVIMEX50.Text = SetupInfoTemp.WelvimexName
            End Select
        Catch ex As Exception

        End Try

        ' This first pass decides which of the three zones are on and captures the cascade
        ' inner-loop names. Configuration 0 turns on one zone, 1 and 2 turn on two, and 3 and 4
        ' turn on all three. A value outside 0 to 4 sets nothing, leaving ZoneButton1 to 3 and
        ' CASInnerName1/2 as they came in.
        Select Case SetupInfoTemp.MCT4Config
            Case 0  'Single PID Setpoint indipendent soft ramp
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneButton1 = "YES"
                SetupInfoTemp.ZoneButton2 = "NO"
                SetupInfoTemp.ZoneButton3 = "NO"
            Case 1  'Inner/outer cascade loop single setpoint soft ramp
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                ' In the single-setpoint cascade the second name box holds the inner loop, so
                ' ZoneName2 and CASInnerName1 carry the same text. Later lines use either one for
                ' the inner loop's labels.
                SetupInfoTemp.CASInnerName1 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneButton1 = "YES"
                SetupInfoTemp.ZoneButton2 = "YES"
                SetupInfoTemp.ZoneButton3 = "NO"
            ' Two independent loops: zones 1 and 2 on, zone 3 off, and no cascade inner name is
            ' captured.
            Case 2  'Dual PID setpoint
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneButton1 = "YES"
                SetupInfoTemp.ZoneButton2 = "YES"
                SetupInfoTemp.ZoneButton3 = "NO"
            ' Both loops are on here and the third box names the second cascade.
            Case 3  'Double Inner/outer cascade loop setpoints
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                ' For the double cascade the third name box serves both as the second cascade's
                ' inner name and as ZoneName3, so CASInnerName2 and ZoneName3 always hold the same
                ' text after this case.
                SetupInfoTemp.CASInnerName2 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneButton1 = "YES"
                SetupInfoTemp.ZoneButton2 = "YES"
                SetupInfoTemp.ZoneButton3 = "YES"
            ' All three zones are on with no cascade names. The zone-3 handling further down then
            ' chooses between the zone 2 and zone 3 readouts by ZoneLoopComboBox3.
            Case 4  'Triple Setpoint
                SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
                SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
                SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
                SetupInfoTemp.ZoneButton1 = "YES"
                SetupInfoTemp.ZoneButton2 = "YES"
                SetupInfoTemp.ZoneButton3 = "YES"
        End Select


        ' MCT4Set.Labels is called after the zone buttons and names are in place, but before the
        ' reset and show logic below. For every control in the reset list that follows, whatever
        ' visibility this call leaves is replaced.
        MCT4Set.Labels(SetupInfoTemp, ControlMain, Control1, DataLogSettingsTemp, DataLogSetup)
        ' The flags are cleared again after MCT4Set.Labels, so they end False however that call
        ' left them.
        Profile.Utility.Setup.Cascade1 = False
        SetupInfoTemp.CascadeUsed1 = False
        Profile.Utility.Setup.Cascade2 = False
        SetupInfoTemp.CascadeUsed2 = False
        ' All three zone names are re-read from the edit form whatever the configuration. Even
        ' configuration 0 therefore stores ZoneName2 and ZoneName3 from the second and third
        ' boxes, and any change MCT4Set.Labels made to these fields is replaced.
        SetupInfoTemp.ZoneName1 = SetupEdit.CntrlTxBx1.Text
        SetupInfoTemp.ZoneName2 = SetupEdit.CntrlTxBx2.Text
        SetupInfoTemp.ZoneName3 = SetupEdit.CntrlTxBx3.Text
        ' Units, loop types and unit fields are re-read the same way as at the start, so the
        ' values used below match the edit form after MCT4Set.Labels has run.
        ControlMain.ProfileUnits1 = SetupEdit.CntrlUnitLbl1.Text
        ControlMain.ProfileUnits2 = SetupEdit.CntrlUnitLbl2.Text
        ControlMain.ProfileUnits3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.ProfileUnits1 = ControlMain.ProfileUnits1
        SetupInfoTemp.ProfileUnits2 = ControlMain.ProfileUnits2
        SetupInfoTemp.ProfileUnits3 = ControlMain.ProfileUnits3
        SetupInfoTemp.LoopType1 = SetupEdit.LoopLbl1.Text
        SetupInfoTemp.LoopType2 = SetupEdit.LoopLbl2.Text
        SetupInfoTemp.LoopType3 = SetupEdit.LoopLbl3.Text
        SetupInfoTemp.Unit1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.Unit2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.Unit3 = SetupEdit.CntrlUnitLbl3.Text
        SetupInfoTemp.LoopUnits1 = SetupEdit.CntrlUnitLbl1.Text
        SetupInfoTemp.LoopUnits2 = SetupEdit.CntrlUnitLbl2.Text
        SetupInfoTemp.LoopUnits3 = SetupEdit.CntrlUnitLbl3.Text


        ' PV numbers are taken from ControlMain again, so the settings carry the main form's
        ' numbers as they stand after MCT4Set.Labels.
        SetupInfoTemp.PV1Number = ControlMain.PV1Number
        SetupInfoTemp.PV2Number = ControlMain.PV2Number
        SetupInfoTemp.PV3Number = ControlMain.PV3Number

        ' The MainStartup rename is applied again with the same 1 to 50 rule and swallowed
        ' exceptions, so the entry shows WelvimexName as it stands after MCT4Set.Labels.
        Try
            Select Case (SetupInfoTemp.WelvimexNumber)
                Case 1
                    MainStartup.WELVIMEX1.Text = SetupInfoTemp.WelvimexName
                Case 2
                    MainStartup.WELVIMEX2.Text = SetupInfoTemp.WelvimexName
                Case 3
                    MainStartup.WELVIMEX3.Text = SetupInfoTemp.WelvimexName
                Case 4
                    MainStartup.WELVIMEX4.Text = SetupInfoTemp.WelvimexName
                Case 5
                    MainStartup.WELVIMEX5.Text = SetupInfoTemp.WelvimexName
                Case 6
                    MainStartup.WELVIMEX6.Text = SetupInfoTemp.WelvimexName
                Case 7
                    MainStartup.WELVIMEX7.Text = SetupInfoTemp.WelvimexName
                Case 8
                    MainStartup.WELVIMEX8.Text = SetupInfoTemp.WelvimexName
                Case 9
                    MainStartup.WELVIMEX9.Text = SetupInfoTemp.WelvimexName
                Case 10
                    MainStartup.WELVIMEX10.Text = SetupInfoTemp.WelvimexName
                Case 11
                    MainStartup.WELVIMEX11.Text = SetupInfoTemp.WelvimexName
                Case 12
                    MainStartup.WELVIMEX12.Text = SetupInfoTemp.WelvimexName
                Case 13
                    MainStartup.WELVIMEX13.Text = SetupInfoTemp.WelvimexName
                Case 14
                    MainStartup.WELVIMEX14.Text = SetupInfoTemp.WelvimexName
                Case 15
                    MainStartup.WELVIMEX15.Text = SetupInfoTemp.WelvimexName
                Case 16
                    MainStartup.WELVIMEX16.Text = SetupInfoTemp.WelvimexName
                Case 17
                    MainStartup.WELVIMEX17.Text = SetupInfoTemp.WelvimexName
                Case 18
                    MainStartup.WELVIMEX18.Text = SetupInfoTemp.WelvimexName
                Case 19
                    MainStartup.WELVIMEX19.Text = SetupInfoTemp.WelvimexName
                Case 20
                    MainStartup.WELVIMEX20.Text = SetupInfoTemp.WelvimexName
                Case 21
                    MainStartup.WELVIMEX21.Text = SetupInfoTemp.WelvimexName
                Case 22
                    MainStartup.WELVIMEX22.Text = SetupInfoTemp.WelvimexName
                Case 23
                    MainStartup.WELVIMEX23.Text = SetupInfoTemp.WelvimexName
                Case 24
                    MainStartup.WELVIMEX24.Text = SetupInfoTemp.WelvimexName
                Case 25
                    MainStartup.WELVIMEX25.Text = SetupInfoTemp.WelvimexName
                Case 26
                    MainStartup.WELVIMEX26.Text = SetupInfoTemp.WelvimexName
                Case 27
                    MainStartup.WELVIMEX27.Text = SetupInfoTemp.WelvimexName
                Case 28
                    MainStartup.WELVIMEX28.Text = SetupInfoTemp.WelvimexName
                Case 29
                    MainStartup.WELVIMEX29.Text = SetupInfoTemp.WelvimexName
                Case 30
                    MainStartup.WELVIMEX30.Text = SetupInfoTemp.WelvimexName
                Case 31
                    MainStartup.WELVIMEX31.Text = SetupInfoTemp.WelvimexName
                Case 32
                    MainStartup.WELVIMEX32.Text = SetupInfoTemp.WelvimexName
                Case 33
                    MainStartup.WELVIMEX33.Text = SetupInfoTemp.WelvimexName
                Case 34
                    MainStartup.WELVIMEX34.Text = SetupInfoTemp.WelvimexName
                Case 35
                    MainStartup.WELVIMEX35.Text = SetupInfoTemp.WelvimexName
                Case 36
                    MainStartup.WELVIMEX36.Text = SetupInfoTemp.WelvimexName
                Case 37
                    MainStartup.WELVIMEX37.Text = SetupInfoTemp.WelvimexName
                Case 38
                    MainStartup.WELVIMEX38.Text = SetupInfoTemp.WelvimexName
                Case 39
                    MainStartup.WELVIMEX39.Text = SetupInfoTemp.WelvimexName
                Case 40
                    MainStartup.WELVIMEX40.Text = SetupInfoTemp.WelvimexName
                Case 41
                    MainStartup.WELVIMEX41.Text = SetupInfoTemp.WelvimexName
                Case 42
                    MainStartup.WELVIMEX42.Text = SetupInfoTemp.WelvimexName
                Case 43
                    MainStartup.WELVIMEX43.Text = SetupInfoTemp.WelvimexName
                Case 44
                    MainStartup.WELVIMEX44.Text = SetupInfoTemp.WelvimexName
                Case 45
                    MainStartup.WELVIMEX45.Text = SetupInfoTemp.WelvimexName
                Case 46
                    MainStartup.WELVIMEX46.Text = SetupInfoTemp.WelvimexName
                Case 47
                    MainStartup.WELVIMEX47.Text = SetupInfoTemp.WelvimexName
                Case 48
                    MainStartup.WELVIMEX48.Text = SetupInfoTemp.WelvimexName
                Case 49
                    MainStartup.WELVIMEX49.Text = SetupInfoTemp.WelvimexName
                Case 50
                    MainStartup.WELVIMEX50.Text = SetupInfoTemp.WelvimexName
            End Select


        Catch ex As Exception

        End Try

        ' Reset phase: every optional control on Control1, ProfileEditor, ControlMain, Tune,
        ' DataLogSetup and SoftAlarms is hidden first. The branches below then only need to switch
        ' things on, and anything they leave alone stays hidden. Controls not listed here, such as
        ' DataLogSetup.HighTolCkBx2 or Tune.CascadeRangeGrpBx2, keep whatever visibility an
        ' earlier save gave them.
        Control1.ControlGrpBx1.Visible = False
        Control1.ControlGrpBx2.Visible = False
        Control1.ControlGrpBx3.Visible = False
        Control1.ControlGrpBx4.Visible = False
        ' Of these editor groups, only ControlGrpBx1 (configurations 0 and 3) and ControlGrpBx3
        ' (configuration 4) are switched back on below; groups 2 and 4 stay hidden after every
        ' save.
        ProfileEditor.ControlGrpBx1.Visible = False
        ProfileEditor.ControlGrpBx2.Visible = False
        ProfileEditor.ControlGrpBx3.Visible = False
        ProfileEditor.ControlGrpBx4.Visible = False
        ' The cascade monitors come back only for the cascade configurations: the set numbered 1
        ' for configuration 1, and the set numbered 2 for configuration 3.
        Control1.MonitorLbl1.Visible = False
        Control1.Monitor1.Visible = False
        Control1.MonitorLbl2.Visible = False
        Control1.Monitor2.Visible = False
        Control1.SingleSPCkBx1.Visible = False
        Control1.SingleSPCkBx2.Visible = False
        ' Zone readouts 1 to 3 are shown again by the zone-button checks and the configuration
        ' switch; Zone4Lbl and ZoneValue4 are not switched on anywhere in this method.
        ControlMain.Zone1Lbl.Visible = False
        ControlMain.ZoneValue1.Visible = False
        ControlMain.Zone2Lbl.Visible = False
        ControlMain.ZoneValue2.Visible = False
        ControlMain.Zone3Lbl.Visible = False
        ControlMain.ZoneValue3.Visible = False
        ControlMain.Zone4Lbl.Visible = False
        ControlMain.ZoneValue4.Visible = False
        ' SPValue1 to 3 and SPLbl1 to 3 return per loop in the configuration switch. The SPBtn,
        ' SPLabel and SP1Value to SP3Value controls, and SPValue4 and SPLbl4, are not made visible
        ' again in this method.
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
        ' Heat power readouts 1 to 3 return with their active loop; the cool power labels and
        ' values, and the fourth heat readout, stay hidden after this method.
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
        ' Current-setpoint readouts follow the same pattern: numbers 1 to 3 come back with their
        ' loop, and number 4 never does here.
        ControlMain.CurSPValue1.Visible = False
        ControlMain.CurSPLbl1.Visible = False
        ControlMain.CurSPValue2.Visible = False
        ControlMain.CurSPLbl2.Visible = False
        ControlMain.CurSPValue3.Visible = False
        ControlMain.CurSPLbl3.Visible = False
        ControlMain.CurSPValue4.Visible = False
        ControlMain.CurSPLbl4.Visible = False
        ' CascadeInner1 and its value label come back only for configuration 1; configuration 3
        ' renames CascadeInner2 and shows it with its value label.
        ControlMain.CascadeInner1.Visible = False
        ControlMain.CascadeInnerValueLbl1.Visible = False
        ControlMain.CascadeInner2.Visible = False
        ControlMain.CascadeInnerValueLbl2.Visible = False
        ' The Tune groups shown again below are PIDGrpBx2 and OuterPIDGrpBx2 for configuration 3,
        ' and PIDGrpBx3 for configuration 4. PIDGrpBx1, PIDGrpBx4 and OuterPIDGrpBx1 stay hidden
        ' after every save.
        Tune.PIDGrpBx1.Visible = False
        Tune.PIDGrpBx2.Visible = False
        Tune.PIDGrpBx3.Visible = False
        Tune.PIDGrpBx4.Visible = False
        Tune.OuterPIDGrpBx1.Visible = False
        Tune.OuterPIDGrpBx2.Visible = False
        ' On the data-log screen, ControlGrpBx1 returns for every configuration 0 to 4,
        ' ControlGrpBx2 for 2 to 4, and ControlGrpBx3 only for 4. The input checkboxes, limit
        ' groups and monitor group are not shown again here, and EventGrpBx returns as soon as any
        ' event output is in use.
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
        DataLogSetup.MonitorGrpBx.Visible = False
        DataLogSetup.EventGrpBx.Visible = False
        ' Each event-output log checkbox is hidden here and only switched on in the in-use branch
        ' below, which is why the "Not Used" branches do not touch them.
        DataLogSetup.EventOutCkBx1.Visible = False
        DataLogSetup.EventOutCkBx2.Visible = False
        DataLogSetup.EventOutCkBx3.Visible = False
        DataLogSetup.EventOutCkBx4.Visible = False
        DataLogSetup.EventOutCkBx5.Visible = False
        DataLogSetup.EventOutCkBx6.Visible = False
        DataLogSetup.EventOutCkBx7.Visible = False
        DataLogSetup.EventOutCkBx8.Visible = False
        ' These two are hidden again with the other setpoint log checkboxes further down, and they
        ' reappear only when PV2Name is not empty.
        DataLogSetup.TargetSPCkBx2.Visible = False
        DataLogSetup.CurrentSPCkBx2.Visible = False
        ' Every save sets the trend to running and resets the graph units selection to its first
        ' entry, discarding any earlier choice on SetupGraph.
        SetupGraph.TrendRunCkBx.Checked = True
        SetupGraph.UnitsCmboBx.SelectedIndex = 0
        ' Soft-alarm groups 1 to 3 come back through the zone-button checks below; groups 4 to 8
        ' stay hidden after this method.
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
        ' ProfilePanel and the profile menu items are shown for every configuration. The
        ' EventOutPanel value set here is provisional, because it is recalculated after each pass
        ' over the event outputs.
        ControlMain.SetPointPanel.Visible = False
        ControlMain.ProfilePanel.Visible = True
        ControlMain.EventOutPanel.Visible = True
        ControlMain.ProfilesMenuItem.Visible = True
        MainStartup.ProfileEditorMenuItem.Visible = True
        ' Every chart call uses ?. so when ChartManager is Nothing, all axis and series updates
        ' are skipped without error and the form updates still run.
        ControlMain.ChartManager?.SetRightAxisTitle("Humidity % RH\Power %")
        ' Series are addressed by fixed keys such as "Zone 1" and "PID 1 Setpoint", even after
        ' SetSeriesDisplayName gives them a zone name below. The YES branch enables only the zone
        ' trace and its legend. The PID 1 setpoint and power series are touched only when the zone
        ' is off, so with the zone on they keep their earlier state.
        If SetupInfoTemp.ZoneButton1 = "YES" Then
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
            SoftAlarms.AlarmGrpBx1.Visible = True
        Else
            ' With zone 1 off, its zone trace and all four PID 1 series (current SP, setpoint,
            ' heat power and cool power) are disabled and dropped from the legend.
            ControlMain.Zone1Lbl.Visible = False
            ControlMain.ZoneValue1.Visible = False
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Current SP", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 1 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 1 Cool PWR", False)
        End If
        ' Zone 2 follows the same rule as zone 1, including soft-alarm group 2 coming on with the
        ' zone. In configuration 1 this zone is the cascade inner loop, and its trace is later
        ' renamed to CASInnerName1.
        If SetupInfoTemp.ZoneButton2 = "YES" Then
            Dim SPTemp As Boolean = Setup.Cascade1
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", True)
            SoftAlarms.AlarmGrpBx2.Visible = True
        Else
            ControlMain.ZoneValue2.Visible = False
            ControlMain.Zone2Lbl.Visible = False
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 2", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 2", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Current SP", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 2 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 2 Cool PWR", False)
        End If
        ' ZoneLoopComboBox3 decides where zone 3's readout appears: 0 shows the zone 2 readout,
        ' and any other value shows the zone 3 readout. For example, configuration 4 with
        ' ZoneLoopComboBox3 = 1 shows ZoneValue3 here. Configuration 3 later forces the zone 2
        ' readout on and the zone 3 readout off, whatever this chose.
        If SetupInfoTemp.ZoneButton3 = "YES" And SetupInfoTemp.ZoneButton1 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox3 = 0 Then
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True
            Else
                ControlMain.ZoneValue3.Visible = True
                ControlMain.Zone3Lbl.Visible = True
            End If
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
            SoftAlarms.AlarmGrpBx3.Visible = True
        ElseIf SetupInfoTemp.ZoneButton3 = "YES" And SetupInfoTemp.ZoneButton1 = "NO" Then
            If SetupInfoTemp.ZoneLoopComboBox3 = 0 Then
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True
            Else
                ControlMain.ZoneValue3.Visible = True
                ControlMain.Zone3Lbl.Visible = True
            End If
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", True)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", True)
            SoftAlarms.AlarmGrpBx3.Visible = True
        Else
            ' With zone 3 off, its readout and all PID 3 series are hidden and removed from the
            ' legend.
            ControlMain.ZoneValue3.Visible = False
            ControlMain.Zone3Lbl.Visible = False
            ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 3", False)
            ControlMain.ChartManager?.SetSeriesEnabled("Zone 3", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Current SP", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Current SP", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Setpoint", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Heat PWR", False)
            ControlMain.ChartManager?.SetSeriesEnabled("PID 3 Cool PWR", False)
            ControlMain.ChartManager?.SetSeriesLegendVisible("PID 3 Cool PWR", False)

            ' Clearing PV names here has knock-on effects. PV3Name and PV4Name are always cleared,
            ' and PV1Name and PV2Name only when their zone is off. A cleared name blanks its PV
            ' title and keeps its Target SP and Current SP log checkboxes further down hidden. For
            ' example, configuration 0 sets ZoneButton2 to "NO" in the selection above, so PV2Name
            ' becomes empty and TargetSPCkBx2 is not shown.
            If SetupInfoTemp.ZoneButton1 <> "YES" Then SetupInfoTemp.PV1Name = ""
            If SetupInfoTemp.ZoneButton2 <> "YES" Then SetupInfoTemp.PV2Name = ""
            SetupInfoTemp.PV3Name = ""
            SetupInfoTemp.PV4Name = ""
            ControlMain.PV1Title = SetupInfoTemp.PV1Name
            ControlMain.PV2Title = SetupInfoTemp.PV2Name
            ControlMain.PV3Title = SetupInfoTemp.PV3Name
            ControlMain.PV4Title = SetupInfoTemp.PV4Name
        End If
        ' Every event label gets its text whether or not the output is used; only visibility
        ' depends on the matching OutButton.
        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8

        ' Only the exact text "Not Used" marks an output as unused. An OutButton holding Nothing
        ' or any other text is treated as in use.
        If SetupInfoTemp.OutButton1 = "Not Used" Then
            ControlMain.EventText1.Visible = False
            ControlMain.Toggle1.Visible = False
            ProfileEditor.EventCmboBx1.Visible = False
            ProfileEditor.EventOutLbl1.Visible = False
        Else
            ' In this first pass the log checkbox gets the event text with its line breaks intact;
            ' the second pass after the configuration switch replaces it with a single-line
            ' version.
            ControlMain.EventText1.Visible = True
            ControlMain.Toggle1.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx1.Visible = True
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1
            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If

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
            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2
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
            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3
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
            ProfileEditor.EventCmboBx4.Visible = True
            ProfileEditor.EventOutLbl4.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx4.Visible = True
            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4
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
            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5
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
            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6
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
            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7
            ProfileEditor.EventCmboBx7.Visible = True
            ProfileEditor.EventOutLbl7.Visible = True
            ProfileEditor.EventOutLbl7.Text = SetupInfoTemp.EventText7
        End If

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
            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8
            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True
            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If

        ' And binds tighter than Or, so this reads as (all eight outputs "Not Used") Or
        ' (ProfileUsed is False). For example, output 3 in use with ProfileUsed False still hides
        ' the panel here, although the final check at the end of the method decides again without
        ' ProfileUsed.
        If SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" _
            And SetupInfoTemp.OutButton5 = "Not Used" And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used" Or SetupInfoTemp.ProfileUsed = False Then
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True
        End If

        ' A bare Catch covers this whole block, so one failing assignment skips every label after
        ' it, including the hiding of the four data-log alarm groups.
        Try
            ' Alarm 1 and 2 names are always copied to the main form and then mirrored onto
            ' Alarm1's labels.
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
            Alarm1.AlarmLabel1.Text = ControlMain.AlarmLbl1.Text

            ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmName2
            Alarm1.AlarmLabel2.Text = ControlMain.AlarmLbl2.Text

            ' For alarms 3 to 8, the name is written only when the matching AlarmName is not
            ' Nothing.
            If SetupInfoTemp.AlarmName3 IsNot Nothing Then
                Alarm1.AlarmLabel3.Text = SetupInfoTemp.AlarmName3
            End If

            If SetupInfoTemp.AlarmName4 IsNot Nothing Then
                Alarm1.AlarmLabel4.Text = SetupInfoTemp.AlarmName4
            End If

            If SetupInfoTemp.AlarmName5 IsNot Nothing Then
                ' Alarms 5 to 8 live on the Alarm2 form, and alarms 1 to 4 on Alarm1.
                Alarm2.AlarmLbl5.Text = SetupInfoTemp.AlarmName5
            End If

            If SetupInfoTemp.AlarmName6 IsNot Nothing Then
                Alarm2.AlarmLabel6.Text = SetupInfoTemp.AlarmName6
            End If

            If SetupInfoTemp.AlarmName7 IsNot Nothing Then
                Alarm2.AlarmLabel7.Text = SetupInfoTemp.AlarmName7
            End If

            If SetupInfoTemp.AlarmName8 IsNot Nothing Then
                Alarm2.AlarmLabel8.Text = SetupInfoTemp.AlarmName8
            End If

            ' Each of the four data-log alarm groups holds a pair of alarms. They are hidden here
            ' and shown again below when either alarm of the pair is used: 1 and 2 share group 1,
            ' 3 and 4 group 2, 5 and 6 group 3, and 7 and 8 group 4. For example, if only alarm 6
            ' is in use, group 3 is the only visible group.
            DataLogSetup.AlarmGrpBx1.Visible = False
            DataLogSetup.AlarmGrpBx2.Visible = False
            DataLogSetup.AlarmGrpBx3.Visible = False
            DataLogSetup.AlarmGrpBx4.Visible = False

            If SetupInfoTemp.AlarmText1 IsNot Nothing Then
                ' Line feeds inside the alarm text become spaces so the name stays on one line,
                ' and then a line feed puts the suffix on a second line. For example, "Over" +
                ' vbLf + "Temp" gives "Over Temp", a line feed, then " High SP". Only vbLf is
                ' replaced, so a carriage return in the text stays.
                DataLogSetup.AlarmHighCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText2 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText3 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx3.Text = SetupInfoTemp.AlarmText3.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx3.Text = SetupInfoTemp.AlarmText3.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText4 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx4.Text = SetupInfoTemp.AlarmText4.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx4.Text = SetupInfoTemp.AlarmText4.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText5 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx5.Text = SetupInfoTemp.AlarmText5.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx5.Text = SetupInfoTemp.AlarmText5.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText6 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx6.Text = SetupInfoTemp.AlarmText6.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx6.Text = SetupInfoTemp.AlarmText6.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText7 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx7.Text = SetupInfoTemp.AlarmText7.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx7.Text = SetupInfoTemp.AlarmText7.Replace(vbLf, " ") + vbLf + " Low SP"
            End If
            If SetupInfoTemp.AlarmText8 IsNot Nothing Then
                DataLogSetup.AlarmHighCkBx8.Text = SetupInfoTemp.AlarmText8.Replace(vbLf, " ") + vbLf + " High SP"
                DataLogSetup.AlarmLowCkBx8.Text = SetupInfoTemp.AlarmText8.Replace(vbLf, " ") + vbLf + " Low SP"
            End If

        Catch

        End Try


        ' Each alarm's block shows or hides its main-form label and status, its Alarm1 or Alarm2
        ' group, and its three log checkboxes. The hide branch leaves the shared data-log group
        ' alone, since the other alarm of the pair may still need it.
        If SetupInfoTemp.AlarmUsed1 = False Then
            ControlMain.AlarmLbl1.Visible = False
            ControlMain.AlarmStatus1.Visible = False

            Alarm1.AlarmGrpBx1.Visible = False
            DataLogSetup.AlarmHighCkBx1.Visible = False
            DataLogSetup.AlarmLowCkBx1.Visible = False
            DataLogSetup.AlarmStatCkBx1.Visible = False
        Else
            ' For alarms 1 and 2, the main label is rewritten from AlarmName unconditionally;
            ' alarms 3 to 8 do so only when their AlarmText is set.
            ControlMain.AlarmLbl1.Visible = True
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
            ControlMain.AlarmStatus1.Visible = True

            Alarm1.AlarmGrpBx1.Visible = True
            DataLogSetup.AlarmHighCkBx1.Visible = True
            DataLogSetup.AlarmLowCkBx1.Visible = True
            DataLogSetup.AlarmStatCkBx1.Visible = True
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed2 = False Then
            ControlMain.AlarmLbl2.Visible = False
            ControlMain.AlarmStatus2.Visible = False

            Alarm1.AlarmGrpBx2.Visible = False
            DataLogSetup.AlarmHighCkBx2.Visible = False
            DataLogSetup.AlarmLowCkBx2.Visible = False
            DataLogSetup.AlarmStatCkBx2.Visible = False
        Else
            ControlMain.AlarmLbl2.Visible = True
            ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmName2
            ControlMain.AlarmStatus2.Visible = True

            Alarm1.AlarmGrpBx2.Visible = True
            DataLogSetup.AlarmHighCkBx2.Visible = True
            DataLogSetup.AlarmLowCkBx2.Visible = True
            DataLogSetup.AlarmStatCkBx2.Visible = True
            ' Alarm 2 shares data-log group 1 with alarm 1.
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If


        If SetupInfoTemp.AlarmUsed3 = False Then
            ControlMain.AlarmLbl3.Visible = False
            ControlMain.AlarmStatus3.Visible = False

            Alarm1.AlarmGrpBx3.Visible = False
            DataLogSetup.AlarmHighCkBx3.Visible = False
            DataLogSetup.AlarmLowCkBx3.Visible = False
            DataLogSetup.AlarmStatCkBx3.Visible = False
        Else
            ControlMain.AlarmLbl3.Visible = True
            If SetupInfoTemp.AlarmText3 IsNot Nothing Then
                ControlMain.AlarmLbl3.Text = SetupInfoTemp.AlarmName3
            End If
            ControlMain.AlarmStatus3.Visible = True

            Alarm1.AlarmGrpBx3.Visible = True
            DataLogSetup.AlarmHighCkBx3.Visible = True
            DataLogSetup.AlarmLowCkBx3.Visible = True
            DataLogSetup.AlarmStatCkBx3.Visible = True
            ' Alarms 3 and 4 share data-log group 2.
            DataLogSetup.AlarmGrpBx2.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed4 = False Then
            ControlMain.AlarmLbl4.Visible = False
            ControlMain.AlarmStatus4.Visible = False

            Alarm1.AlarmGrpBx4.Visible = False
            DataLogSetup.AlarmHighCkBx4.Visible = False
            DataLogSetup.AlarmLowCkBx4.Visible = False
            DataLogSetup.AlarmStatCkBx4.Visible = False
        Else
            Alarm1.AlarmGrpBx4.Visible = True
            ControlMain.AlarmLbl4.Visible = True
            If SetupInfoTemp.AlarmText4 IsNot Nothing Then
                ControlMain.AlarmLbl4.Text = SetupInfoTemp.AlarmName4
            End If
            ControlMain.AlarmStatus4.Visible = True

            DataLogSetup.AlarmHighCkBx4.Visible = True
            DataLogSetup.AlarmLowCkBx4.Visible = True
            DataLogSetup.AlarmStatCkBx4.Visible = True
            DataLogSetup.AlarmGrpBx2.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed5 = False Then
            ControlMain.AlarmLbl5.Visible = False
            ControlMain.AlarmStatus5.Visible = False

            ' On Alarm2 the groups are named GroupBox5 to GroupBox8 rather than AlarmGrpBx.
            Alarm2.GroupBox5.Visible = False
            DataLogSetup.AlarmHighCkBx5.Visible = False
            DataLogSetup.AlarmLowCkBx5.Visible = False
            DataLogSetup.AlarmStatCkBx5.Visible = False
        Else
            Alarm2.GroupBox5.Visible = True
            ControlMain.AlarmLbl5.Visible = True
            If SetupInfoTemp.AlarmText5 IsNot Nothing Then
                ControlMain.AlarmLbl5.Text = SetupInfoTemp.AlarmName5
            End If
            ControlMain.AlarmStatus5.Visible = True

            DataLogSetup.AlarmHighCkBx5.Visible = True
            DataLogSetup.AlarmLowCkBx5.Visible = True
            DataLogSetup.AlarmStatCkBx5.Visible = True
            ' Alarms 5 and 6 share data-log group 3.
            DataLogSetup.AlarmGrpBx3.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed6 = False Then
            ControlMain.AlarmLbl6.Visible = False
            ControlMain.AlarmStatus6.Visible = False

            Alarm2.GroupBox6.Visible = False
            DataLogSetup.AlarmHighCkBx6.Visible = False
            DataLogSetup.AlarmLowCkBx6.Visible = False
            DataLogSetup.AlarmStatCkBx6.Visible = False
        Else
            Alarm2.GroupBox6.Visible = True
            ControlMain.AlarmLbl6.Visible = True
            If SetupInfoTemp.AlarmText6 IsNot Nothing Then
                ControlMain.AlarmLbl6.Text = SetupInfoTemp.AlarmName6
            End If
            ControlMain.AlarmStatus6.Visible = True

            DataLogSetup.AlarmHighCkBx6.Visible = True
            DataLogSetup.AlarmLowCkBx6.Visible = True
            DataLogSetup.AlarmStatCkBx6.Visible = True
            DataLogSetup.AlarmGrpBx3.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed7 = False Then
            ControlMain.AlarmLbl7.Visible = False
            ControlMain.AlarmStatus7.Visible = False

            Alarm2.GroupBox7.Visible = False
            DataLogSetup.AlarmHighCkBx7.Visible = False
            DataLogSetup.AlarmLowCkBx7.Visible = False
            DataLogSetup.AlarmStatCkBx7.Visible = False
        Else
            Alarm2.GroupBox7.Visible = True
            ControlMain.AlarmLbl7.Visible = True
            If SetupInfoTemp.AlarmText7 IsNot Nothing Then
                ControlMain.AlarmLbl7.Text = SetupInfoTemp.AlarmName7
            End If
            ControlMain.AlarmStatus7.Visible = True

            DataLogSetup.AlarmHighCkBx7.Visible = True
            DataLogSetup.AlarmLowCkBx7.Visible = True
            DataLogSetup.AlarmStatCkBx7.Visible = True
            ' Alarms 7 and 8 share data-log group 4.
            DataLogSetup.AlarmGrpBx4.Visible = True
        End If

        If SetupInfoTemp.AlarmUsed8 = False Then
            ControlMain.AlarmLbl8.Visible = False
            ControlMain.AlarmStatus8.Visible = False

            Alarm2.GroupBox8.Visible = False
            DataLogSetup.AlarmHighCkBx8.Visible = False
            DataLogSetup.AlarmLowCkBx8.Visible = False
            DataLogSetup.AlarmStatCkBx8.Visible = False
        Else
            Alarm2.GroupBox8.Visible = True
            ControlMain.AlarmLbl8.Visible = True
            If SetupInfoTemp.AlarmText8 IsNot Nothing Then
                ControlMain.AlarmLbl8.Text = SetupInfoTemp.AlarmName8
            End If
            ControlMain.AlarmStatus8.Visible = True

            DataLogSetup.AlarmHighCkBx8.Visible = True
            DataLogSetup.AlarmLowCkBx8.Visible = True
            DataLogSetup.AlarmStatCkBx8.Visible = True
            DataLogSetup.AlarmGrpBx4.Visible = True
        End If

        ' The alarm panel and both alarm menu items are hidden only when all eight alarms are off;
        ' with any alarm on, the panel is shown.
        If SetupInfoTemp.AlarmUsed1 = False And SetupInfoTemp.AlarmUsed2 = False And SetupInfoTemp.AlarmUsed3 = False And SetupInfoTemp.AlarmUsed4 = False _
            And SetupInfoTemp.AlarmUsed5 = False And SetupInfoTemp.AlarmUsed6 = False And SetupInfoTemp.AlarmUsed7 = False And SetupInfoTemp.AlarmUsed8 = False Then
            ControlMain.AlarmPanel.Visible = False
            ControlMain.Alarms14MenuItem.Visible = False
            ControlMain.Alarms58MenuItem.Visible = False
        Else
            ControlMain.AlarmPanel.Visible = True
            ' In this branch each menu item is shown when any alarm of its range is in use and
            ' hidden otherwise. For example, with only alarm 5 in use, Alarms58MenuItem is turned
            ' on and Alarms14MenuItem is turned off.
            If Not (SetupInfoTemp.AlarmUsed1 = False And SetupInfoTemp.AlarmUsed2 = False And SetupInfoTemp.AlarmUsed3 = False And SetupInfoTemp.AlarmUsed4 = False) Then
                ControlMain.Alarms14MenuItem.Visible = True
            Else
                ControlMain.Alarms14MenuItem.Visible = False
            End If
            If Not (SetupInfoTemp.AlarmUsed5 = False And SetupInfoTemp.AlarmUsed6 = False And SetupInfoTemp.AlarmUsed7 = False And SetupInfoTemp.AlarmUsed8 = False) Then
                ControlMain.Alarms58MenuItem.Visible = True
            Else
                ControlMain.Alarms58MenuItem.Visible = False
            End If
        End If

        ' PV titles follow the PV names, which may have been cleared in the zone-3 Else above;
        ' configurations 0 and 3 later overwrite PV1Title with ZoneName1.
        ControlMain.PV1Title = SetupInfoTemp.PV1Name
        ControlMain.PV2Title = SetupInfoTemp.PV2Name
        ControlMain.PV3Title = SetupInfoTemp.PV3Name
        ' PV units take the profile units, which hold the unit label text from the edit form.
        ControlMain.PVUnits1 = SetupInfoTemp.ProfileUnits1
        ControlMain.PVUnits2 = SetupInfoTemp.ProfileUnits2
        ControlMain.PVUnits3 = SetupInfoTemp.ProfileUnits3
        ' All four pairs are hidden before the PV name checks. There is no check for a fourth PV
        ' name, so TargetSPCkBx4 and CurrentSPCkBx4 stay hidden after this method.
        DataLogSetup.TargetSPCkBx.Visible = False
        DataLogSetup.TargetSPCkBx2.Visible = False
        DataLogSetup.TargetSPCkBx3.Visible = False
        DataLogSetup.TargetSPCkBx4.Visible = False
        DataLogSetup.CurrentSPCkBx.Visible = False
        DataLogSetup.CurrentSPCkBx2.Visible = False
        DataLogSetup.CurrentSPCkBx3.Visible = False
        DataLogSetup.CurrentSPCkBx4.Visible = False
        ' SPLabel1 to 3 copy the SPLbl text before the configuration switch renames SPLbl1 to 3.
        ' They therefore carry the labels as they stand at this point, not the names applied by
        ' this save.
        ControlMain.SPLabel1.Text = ControlMain.SPLbl1.Text
        ControlMain.SPLabel2.Text = ControlMain.SPLbl2.Text
        ControlMain.SPLabel3.Text = ControlMain.SPLbl3.Text
        ' An empty PV name (or Nothing, which VB compares equal to "") hides both setpoint log
        ' checkboxes for that PV; otherwise they are labelled and shown.
        If SetupInfoTemp.PV1Name = "" Then
            DataLogSetup.TargetSPCkBx.Visible = False
            DataLogSetup.CurrentSPCkBx.Visible = False
        Else
            ' vbNewLine splits the label over two lines; e.g. PV1Name "Chamber" gives "Chamber"
            ' above "Target SP".
            DataLogSetup.TargetSPCkBx.Text = SetupInfoTemp.PV1Name & vbNewLine & "Target SP"
            DataLogSetup.CurrentSPCkBx.Text = SetupInfoTemp.PV1Name & vbNewLine & "Current SP"
            DataLogSetup.TargetSPCkBx.Visible = True
            DataLogSetup.CurrentSPCkBx.Visible = True
        End If
        If SetupInfoTemp.PV2Name = "" Then
            DataLogSetup.TargetSPCkBx2.Visible = False
            DataLogSetup.CurrentSPCkBx2.Visible = False
        Else
            DataLogSetup.TargetSPCkBx2.Text = SetupInfoTemp.PV2Name & vbNewLine & "Target SP"
            DataLogSetup.CurrentSPCkBx2.Text = SetupInfoTemp.PV2Name & vbNewLine & "Current SP"
            DataLogSetup.TargetSPCkBx2.Visible = True
            DataLogSetup.CurrentSPCkBx2.Visible = True
        End If
        If SetupInfoTemp.PV3Name = "" Then
            DataLogSetup.TargetSPCkBx3.Visible = False
            DataLogSetup.CurrentSPCkBx3.Visible = False
        Else
            DataLogSetup.TargetSPCkBx3.Text = SetupInfoTemp.PV3Name & vbNewLine & "Target SP"
            DataLogSetup.CurrentSPCkBx3.Text = SetupInfoTemp.PV3Name & vbNewLine & "Current SP"
            DataLogSetup.TargetSPCkBx3.Visible = True
            DataLogSetup.CurrentSPCkBx3.Visible = True
        End If

        ' This second pass by configuration shows and names each active loop's controls on the
        ' main form, control form, data-log screen, graph setup, tuning screen, profile editor and
        ' chart. A value outside 0 to 4 matches no case, leaving every loop control hidden by the
        ' reset.
        Select Case SetupInfoTemp.MCT4Config
            ' Configuration 0 is a single loop: everything is named after ZoneName1, and the
            ' cascade monitor and single-setpoint box on the control form are hidden.
            Case 0 'Single Temp indipendent soft ramp
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone3Lbl.Visible = False
                ControlMain.ZoneValue3.Visible = False
                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Current SP"
                ' PV1Title takes ZoneName1 here, overriding the PV1Name value set before the
                ' switch.
                ControlMain.PV1Title = SetupInfoTemp.ZoneName1
                ControlForm.SingleSPCkBx1.Visible = False
                ControlForm.Monitor1.Visible = False
                ControlForm.MonitorLbl1.Visible = False
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.CurSPValue1.Visible = True
                ControlMain.ZoneValue1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ' Configurations 0 and 3 label loop 1's setpoint " Setpoint", while the cascade
                ' and dual-loop cases use " Target SP".
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Setpoint"
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"

                ' Both cascade primary inputs are filled even for a single loop. CascadePriInput2
                ' takes ZoneName2, which was re-read from the second name box above.
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2
                ' A failure in any of these data-log assignments is swallowed and skips the rest
                ' of them. The outer checkbox is hidden, and the inner one is named after
                ' ZoneName1 but its visibility is left as it was. The group gets the fixed title
                ' "Control Loop 1" rather than the zone name used by the other configurations.
                Try
                    DataLogSetup.ControlGrpBx1.Visible = True
                    DataLogSetup.ZoneOuterCkBx1.Visible = False
                    DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.ControlGrpBx1.Text = "Control Loop 1"
                    DataLogSetup.InputChkBx1.Visible = False
                Catch

                End Try

                ' The stored setting for input 1 is cleared to match the hidden InputChkBx1. It
                ' sits inside its own Try, so a failure here does not affect the lines that
                ' follow.
                Try
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch

                End Try
                ' Only configurations 0 and 3 make SPLabel1 and PID1Heat visible on SetupGraph;
                ' the others only rename them.
                SetupGraph.SPLabel1.Visible = True
                SetupGraph.PID1Heat.Visible = True
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                ' The editor group title combines the zone name and loop number; e.g. ZoneName1
                ' "Oven" gives "Oven Control Loop 1".
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop 1"
                ' Unit1 came from the same unit label as ProfileUnits1 at the re-read above, so
                ' this keeps ControlMain.ProfileUnits1 on that text.
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            ' Configuration 1 is a single-setpoint cascade: ZoneName1 is the outer loop, and
            ' CASInnerName1 (the second name box) is the inner loop. Control1.ControlGrpBx1 and
            ' ProfileEditor.ControlGrpBx1 are not switched on in this case, so they stay hidden
            ' from the reset.
            Case 1
                SetupInfoTemp.Unit1 = SetupInfoTemp.LoopUnits1
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.ZoneValue1.Visible = True
                ControlMain.Zone1Lbl.Visible = True
                Control1.MonitorLbl1.Visible = True
                Control1.Monitor1.Visible = True
                ' CASInnerName1 was set from the second name box only when the first selection
                ' also saw configuration 1, so here it holds the same text as ZoneName2.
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
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"
                ' ZoneName2 holds the same text as CASInnerName1 in this configuration, so the
                ' inner readout and the monitor label show the same name.
                ControlMain.CascadeInner1.Text = SetupInfoTemp.ZoneName2
                DataLogSetup.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Visible = True
                DataLogSetup.ZoneOuterCkBx1.Text = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ' CascadeSecInput1 is set here and again after the data-log lines. Both values
                ' come from the second name box, so the later write does not change it.
                ControlMain.CascadeSecInput1 = SetupInfoTemp.ZoneName2

                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                ' This configuration builds the profile setpoint labels from PV1Name rather than
                ' ZoneName1. The first selection sets ZoneButton1 to "YES" for configuration 1, so
                ' the zone-3 check above keeps PV1Name and it heads the label.
                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.PV1Name & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.PV1Name & vbNewLine & "Profile Current SP"

                ' The series are still addressed by their fixed keys; only the name passed here
                ' comes from the zone, e.g. "Oven Current SP" for ZoneName1 "Oven".
                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 1", SetupInfoTemp.ZoneName1)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Current SP", SetupInfoTemp.ZoneName1 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName1 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName1 & " " & "Power")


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

                ' On the data-log screen, group 1 carries both the outer checkbox (ZoneName1) and
                ' the inner checkbox (CASInnerName1) for the cascade.
                DataLogSetup.ControlGrpBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Visible = True
                DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.CASInnerName1
                ControlMain.CascadeSecInput1 = SetupInfoTemp.CASInnerName1

                ' The "Zone 2" trace was enabled above because ZoneButton2 is "YES" here, and it
                ' is shown under the inner loop's name.
                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 2", SetupInfoTemp.CASInnerName1)

            ' Configuration 2 has two independent loops. Loops 1 and 2 are set up the same way,
            ' each with its own zone, setpoint, current SP and power readouts and its own data-log
            ' group. The control-form groups, editor groups and tune groups are not switched on in
            ' this case.
            Case 2 'Dual temp soft ramp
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

                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 1", SetupInfoTemp.ZoneName1)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Current SP", SetupInfoTemp.ZoneName1 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName1 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName1 & " " & "Power")

                ' The tolerance checkboxes are not in the reset list. Once shown by configuration
                ' 2, 3 or 4, they stay visible after later saves with configuration 0 or 1.
                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True

                ' Loop 2 repeats loop 1's pattern with ZoneName2 and the index-2 controls.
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

                ' Unlike configuration 1, each loop shows only its outer checkbox on the data-log
                ' screen, and the inner ones are hidden.
                DataLogSetup.ControlGrpBx2.Text = SetupInfoTemp.ZoneName2
                DataLogSetup.ControlGrpBx2.Visible = True
                DataLogSetup.ZoneOuterCkBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Visible = False
                DataLogSetup.ZoneOuterCkBx2.Text = SetupInfoTemp.ZoneName2

                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName2

                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName2 & " Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName2 & " Power"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Power"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"

                ' The zone-2 check above enabled only the "Zone 2" trace; the PID 2 series renamed
                ' here keep whatever enabled state they had.
                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 2", SetupInfoTemp.ZoneName2)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Current SP", SetupInfoTemp.ZoneName2 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Setpoint", SetupInfoTemp.ZoneName2 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Heat PWR", SetupInfoTemp.ZoneName2 & " " & "Power")

            ' Configuration 3 has two setpoints with a cascade on the second. Loop 1 is set up as
            ' in configuration 0. Loop 2's controls carry the second cascade, with ZoneName3 as
            ' its outer loop and CASInnerName2 as its inner loop. Both names came from the third
            ' name box, so they hold the same text, and ZoneName2 only briefly feeds
            ' CascadePriInput2.
            Case 3 'Cascade Inner/Outter Dual Setpoint
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.Zone3Lbl.Visible = False
                ControlMain.ZoneValue3.Visible = False
                ControlMain.TargetSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Target SP"
                ControlMain.CurrentSPLbl1.Text = SetupInfoTemp.ZoneName1 & vbNewLine & "Profile Current SP"
                ' As in configuration 0, PV1Title is replaced with ZoneName1 here.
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

                ' CascadePriInput2 takes ZoneName2 here but is overwritten with ZoneName3 further
                ' down, so ZoneName3 is the value that remains.
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2
                ' The data-log handling matches configuration 0, including the swallowed
                ' exceptions and the fixed "Control Loop 1" title.
                Try
                    DataLogSetup.ControlGrpBx1.Visible = True
                    DataLogSetup.ZoneOuterCkBx1.Visible = False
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
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop 1"
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1

                ' ProfileSPGrpBx2 on SetupGraph is made visible only in this configuration and is
                ' not hidden by the reset, so it stays visible on later saves.
                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True
                SetupGraph.ProfileSPGrpBx2.Visible = True
                ' Loop 2's main-form readout shows the outer loop of the second cascade, named by
                ' ZoneName3 even though it sits in the zone 2 slot.
                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True

                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName3
                ControlMain.ZoneValue2.Visible = True
                ControlMain.Zone2Lbl.Visible = True
                ' This forces the zone 3 readout off, overriding the ZoneLoopComboBox3 choice made
                ' in the zone-3 check above.
                ControlMain.ZoneValue3.Visible = False
                ControlMain.Zone3Lbl.Visible = False

                ' The inner name goes into MonitorLbl2's text, as configuration 1 does for
                ' MonitorLbl1.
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

                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName3 & " Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName3 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName3 & " Power"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"

                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName3
                ' These three fixed values are written only in configuration 3; other
                ' configurations leave RampActionAddr2, RampScaleAddr2 and RampRateAddr2 as they
                ' were.
                ControlMain.RampActionAddr2 = 4254
                ControlMain.RampScaleAddr2 = 4256
                ControlMain.RampRateAddr2 = 4258

                ' The "Zone 3" trace carries the outer name and "Zone 4" the inner name, while the
                ' PID 2 series are renamed after ZoneName3. The "Zone 4" series is renamed, but
                ' its enabled state is not changed anywhere in this method.
                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 3", SetupInfoTemp.ZoneName3)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Current SP", SetupInfoTemp.ZoneName3 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Setpoint", SetupInfoTemp.ZoneName3 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Heat PWR", SetupInfoTemp.ZoneName3 & " " & "Power")
                ' The tuning screen shows the outer and inner PID groups and the cascade range
                ' group for loop 2. CascadeRangeGrpBx2 is not in the reset list, so it stays
                ' visible afterwards.
                Tune.OuterPIDGrpBx2.Visible = True

                ' No other configuration sets these captions back, so after a configuration-3 save
                ' they keep "Inner PID Loop" and "Inner Dead Band".
                Tune.InnerPIDGrpBx2.Text = "Inner PID Loop"
                Tune.DeadBandBtn2.Text = "Inner Dead Band"
                Tune.CascadeRangeGrpBx2.Visible = True
                Tune.PIDGrpBx2.Visible = True
                DataLogSetup.ControlGrpBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Visible = True
                DataLogSetup.ZoneInnerCkBx2.Text = SetupInfoTemp.CASInnerName2
                ControlMain.CascadeSecInput2 = SetupInfoTemp.CASInnerName2

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 4", SetupInfoTemp.CASInnerName2)


                ' CascadeInner2 is renamed and shown together with its value label.
                ControlMain.CascadeInner2.Text = SetupInfoTemp.CASInnerName2
                ControlMain.CascadeInner2.Visible = True
                ControlMain.CascadeInnerValueLbl2.Visible = True
            ' Configuration 4 has three independent loops. Loops 1 and 2 are set up as in
            ' configuration 2, and loop 3 gets its own readouts, tuning group, data-log group and
            ' editor group.
            Case 4 'Triple PID Setpoint 
                ' ZoneTempAddr1 gets a fixed value only in this configuration; the other
                ' configurations leave it as it was.
                ControlMain.ZoneTempAddr1 = 2820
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

                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Target SP"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Power"
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Target SP"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Power"
                SetupGraph.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 1", SetupInfoTemp.ZoneName1)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Current SP", SetupInfoTemp.ZoneName1 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Setpoint", SetupInfoTemp.ZoneName1 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 1 Heat PWR", SetupInfoTemp.ZoneName1 & " " & "Power")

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

                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName2 & " Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName2 & " Current SP"
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName2 & " Power"
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName2 & " " & "Target SP"
                SetupGraph.PIDCurSP2.Text = SetupInfoTemp.ZoneName2 & " " & "Current SP"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Power"
                SetupGraph.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 2", SetupInfoTemp.ZoneName2)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Current SP", SetupInfoTemp.ZoneName2 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Setpoint", SetupInfoTemp.ZoneName2 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 2 Heat PWR", SetupInfoTemp.ZoneName2 & " " & "Power")
                DataLogSetup.HighTolCkBx2.Visible = True
                DataLogSetup.LowTolCkBx2.Visible = True
                ' Loop 3 takes its name and units from the third name box and third unit label;
                ' Unit3 and LoopUnits3 already hold the same text.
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
                ' PIDGrpBx3 is the only Tune group switched on in this configuration, so loops 1
                ' and 2 have no Tune group shown.
                Tune.PIDGrpBx3.Visible = True

                DataLogSetup.ControlGrpBx3.Text = SetupInfoTemp.ZoneName3
                DataLogSetup.ControlGrpBx3.Visible = True
                ' Group 3's inner checkbox is named after ZoneName3, but its visibility is not
                ' set, so it keeps what it had; group 3's outer checkbox is not touched.
                DataLogSetup.ZoneInnerCkBx3.Text = SetupInfoTemp.ZoneName3

                ControlMain.ControlLoopName3 = SetupInfoTemp.ZoneName3

                ControlMain.SPLbl3.Text = SetupInfoTemp.ZoneName3 & " Target SP"
                ControlMain.CurSPLbl3.Text = SetupInfoTemp.ZoneName3 & " Current SP"
                ControlMain.PIDHeatLbl3.Text = SetupInfoTemp.ZoneName3 & " Power"
                SetupGraph.SPLabel3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID3Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 3", SetupInfoTemp.ZoneName3)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Current SP", SetupInfoTemp.ZoneName3 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Setpoint", SetupInfoTemp.ZoneName3 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Heat PWR", SetupInfoTemp.ZoneName3 & " " & "Power")

                ' The loop 3 block runs a second time with identical values, so the end state is
                ' the same as after the first pass.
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

                ControlMain.SPLbl3.Text = SetupInfoTemp.ZoneName3 & " Target SP"
                ControlMain.CurSPLbl3.Text = SetupInfoTemp.ZoneName3 & " Current SP"
                ControlMain.PIDHeatLbl3.Text = SetupInfoTemp.ZoneName3 & " Power"
                SetupGraph.SPLabel3.Text = SetupInfoTemp.ZoneName3 & " " & "Target SP"
                SetupGraph.PIDCurSP3.Text = SetupInfoTemp.ZoneName3 & " " & "Current SP"
                SetupGraph.PID3Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Power"

                ControlMain.ChartManager?.SetSeriesDisplayName("Zone 3", SetupInfoTemp.ZoneName3)
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Current SP", SetupInfoTemp.ZoneName3 & " " & "Current SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Setpoint", SetupInfoTemp.ZoneName3 & " " & "Target SP")
                ControlMain.ChartManager?.SetSeriesDisplayName("PID 3 Heat PWR", SetupInfoTemp.ZoneName3 & " " & "Power")
                ' Only editor group 3 is switched on here; editor groups 1 and 2 stay hidden in
                ' this configuration.
                ProfileEditor.ControlGrpBx3.Visible = True

        End Select
        ' Event texts are copied to the main form again after the configuration switch.
        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8

        ' This second pass over the event outputs follows the same visibility rules as the first.
        ' It differs only in writing a single-line text to each data-log checkbox.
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
            ' ToString() is called on EventText1, so a Nothing text with output 1 in use throws
            ' NullReferenceException outside any Try, ending the method before the later outputs
            ' and the final panel check. Replacements run in the order vbCrLf, vbLf, vbCr, so a
            ' CRLF pair becomes one space; "Door" + vbCrLf + "Open" becomes "Door Open".
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ' The editor label keeps the raw text with its line breaks, unlike the data-log
            ' checkbox above.
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If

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
            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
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
            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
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
            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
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
            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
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
            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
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
            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
            ProfileEditor.EventCmboBx7.Visible = True
            ProfileEditor.EventOutLbl7.Visible = True
            ProfileEditor.EventOutLbl7.Text = SetupInfoTemp.EventText7
        End If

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
            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8.ToString().Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True
            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If

        ' This final check ignores ProfileUsed and is the last write to EventOutPanel, so it
        ' decides the panel's visibility on exit. For example, ProfileUsed False with output 2 in
        ' use ends with the panel shown.
        If SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" _
            And SetupInfoTemp.OutButton5 = "Not Used" And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used" Then
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True
        End If
    End Sub
End Class
