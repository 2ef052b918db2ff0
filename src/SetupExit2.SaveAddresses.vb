Partial Public Class SetupExit2

    ''' <summary>
    ''' Applies a saved setup for one controller to the shared forms, then reads that controller's
    ''' temperature units. First it writes the controller's name to its label on the startup screen
    ''' and turns each zone's loop selection into a register address on ControlMain. Next it hides
    ''' every zone, setpoint, PID, alarm and logging control, then shows again only what the enabled
    ''' zones, cascade flags and profile mode call for, adjusting chart series and axis titles as it
    ''' goes. It then links loop names to setpoint slots, hands the same arguments to
    ''' SetExit.SaveValues and the CheckSingleSP status checks, and sets the band series and chart
    ''' viewer from the pen flags. Last, it polls one Modbus register to set the units text before
    ''' Check.RightAxis runs, so that call sees the new units.
    ''' </summary>
    Public Shared Sub SaveAdresses(SetupInfoTemp As SetupInfo,
                                   ControlMain As Main1, Control1 As Control1, Alarm1 As Alarm1, Alarm2 As Alarm2, SetupGraph As SetupGraph,
                                   Tune As Tune, DataLogSetup As DataLogSetup, SoftAlarms As SoftAlarms,
                                   ComPort As AxMBAXPLib.AxMbaxp, ProfileEditor As ProfileEditor, Variables As Variables)

        ' Counts polls of the busy Modbus request further down and is compared with
        ' MainStartup.TimeoutCount to decide whether the read timed out.
        Dim Status As Integer
        ' The outer Try has an empty Catch, so an exception at any point skips every remaining
        ' step and shows no message, including the units read and Check.RightAxis.
        Try

            'Write WELVIMEX names in Main1 Screen
            Select Case SetupInfoTemp.WelvimexNumber

                ' WelvimexNumber picks which of the fifty startup labels gets the name; for example, 7
                ' writes WelvimexName into WELVIMEX7. Any number outside 1 to 50 matches no case, so no
                ' label changes.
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

            ' An exception inside this inner Try skips the rest of the zone, visibility and
            ' loop-name steps, and also the SaveValues and CheckSingleSP calls; its Catch shows
            ' the message. The band, chart-viewer and units steps after it still run.
            Try

                If SetupEdit.LPBtn1.Text = "YES" Then
                    If SetupEdit.LoopLbl1.Text.Contains("Cascade") Then

                    End If
                End If
                ' Indices 0 to 7 of each zone's loop selection map to fixed addresses. On the
                ' first controller, loops 1 to 4 step by 160 (2820, 2980, 3140, 3300); the others
                ' step by 2 (4180/4182, 4380/4382). Index 8 and any unlisted value leave the
                ' zone's previous address unchanged. For example, index 2 gives 3140.
                Select Case SetupInfoTemp.ZoneLoopComboBox1

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr1 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr1 = 2980

                    Case 2 'WELVIMEX  1 Loop 3
                        ControlMain.ZoneTempAddr1 = 3140

                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr1 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr1 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr1 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr1 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr1 = 4382

                    Case 8 'Flow/Trip
                End Select
                ' Zone 2 uses the same index-to-address table as zone 1, written to ZoneTempAddr2.
                Select Case SetupInfoTemp.ZoneLoopComboBox2

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr2 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr2 = 2980

                    Case 2 'WELVIMEX  1 Loop 3
                        ControlMain.ZoneTempAddr2 = 3140

                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr2 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr2 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr2 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr2 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr2 = 4382


                    Case 8 'Flow/Trip


                End Select
                ' Zone 3 uses the same table, written to ZoneTempAddr3.
                Select Case SetupInfoTemp.ZoneLoopComboBox3

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr3 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr3 = 2980

                    Case 2 'WELVIMEX  1 Loop 3
                        ControlMain.ZoneTempAddr3 = 3140
                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr3 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr3 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr3 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr3 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr3 = 4382


                    Case 8 'Flow/Trip


                End Select
                ' Zone 4 uses the same table, written to ZoneTempAddr4.
                Select Case SetupInfoTemp.ZoneLoopComboBox4

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr4 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr4 = 2980
                    Case 2 'WELVIMEX  1 Loop 3
                        ControlMain.ZoneTempAddr4 = 3140

                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr4 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr4 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr4 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr4 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr4 = 4382


                    Case 8 'Flow/Trip


                End Select
                ' Zone 5 follows the same table except at index 2, where the cascade flags can
                ' change the result.
                Select Case SetupInfoTemp.ZoneLoopComboBox5

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr5 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr5 = 2980
                    Case 2 'WELVIMEX  1 Loop 3
                        ' When both Setup.Cascade1 and Setup.Cascade2 are True, index 2 for zone 5
                        ' reads 2820, the loop 1 address, instead of 3140. With either flag False
                        ' it keeps 3140.
                        If Setup.Cascade1 = True And Setup.Cascade2 = True Then
                            ControlMain.ZoneTempAddr5 = 2820
                        Else
                            ControlMain.ZoneTempAddr5 = 3140
                        End If

                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr5 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr5 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr5 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr5 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr5 = 4382


                    Case 8 'Flow/Trip


                End Select
                ' Zone 6 uses the unmodified table, written to ZoneTempAddr6.
                Select Case SetupInfoTemp.ZoneLoopComboBox6

                    Case 0 'WELVIMEX  1 Loop 1
                        ControlMain.ZoneTempAddr6 = 2820

                    Case 1 'WELVIMEX  1 Loop 2
                        ControlMain.ZoneTempAddr6 = 2980
                    Case 2 'WELVIMEX  1 Loop 3
                        ControlMain.ZoneTempAddr6 = 3140
                    Case 3 ' WELVIMEX 1 Loop 4
                        ControlMain.ZoneTempAddr6 = 3300

                    Case 4 '' WELVIMEX 2  Loop  1
                        ControlMain.ZoneTempAddr6 = 4180


                    Case 5 '' WELVIMEX 2  Loop 2
                        ControlMain.ZoneTempAddr6 = 4182


                    Case 6 '' WELVIMEX 3  Loop 1
                        ControlMain.ZoneTempAddr6 = 4380


                    Case 7 ' WELVIMEX 3 Loop 2
                        ControlMain.ZoneTempAddr6 = 4382


                    Case 8 'Flow/Trip


                End Select

                ' Everything below is first hidden, so the later branches only need to turn on
                ' what the current setup uses. Without this reset, controls left visible by an
                ' earlier setup would stay on screen. Of the controls hidden here, this method
                ' itself only shows again the cascade labels, setpoint panel, zone labels and soft
                ' alarm groups. Any other control stays hidden unless the later calls change it.
                Control1.ControlGrpBx1.Visible = False
                Control1.ControlGrpBx2.Visible = False
                Control1.ControlGrpBx3.Visible = False
                Control1.ControlGrpBx4.Visible = False
                ProfileEditor.ControlGrpBx1.Visible = False
                ProfileEditor.ControlGrpBx2.Visible = False
                ProfileEditor.ControlGrpBx3.Visible = False
                ProfileEditor.ControlGrpBx4.Visible = False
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
                ' The PID heat and cool readouts for all four loops are hidden here and are not
                ' shown again anywhere in this method.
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
                ' Hiding the cascade readouts here is overridden a few lines down, where each pair
                ' is set directly from its cascade flag.
                ControlMain.CascadeInner1.Visible = False
                ControlMain.CascadeInnerValueLbl1.Visible = False
                ControlMain.CascadeInner2.Visible = False
                ControlMain.CascadeInnerValueLbl2.Visible = False
                Tune.PIDGrpBx1.Visible = False
                Tune.PIDGrpBx2.Visible = False
                Tune.PIDGrpBx3.Visible = False
                Tune.PIDGrpBx4.Visible = False
                Tune.OuterPIDGrpBx1.Visible = False
                Tune.OuterPIDGrpBx2.Visible = False
                ' The data-log group boxes, input, event and setpoint checkboxes are all hidden.
                ' This method never shows them again.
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
                DataLogSetup.EventOutCkBx1.Visible = False
                DataLogSetup.EventOutCkBx2.Visible = False
                DataLogSetup.EventOutCkBx3.Visible = False
                DataLogSetup.EventOutCkBx4.Visible = False
                DataLogSetup.EventOutCkBx5.Visible = False
                DataLogSetup.EventOutCkBx6.Visible = False
                DataLogSetup.EventOutCkBx7.Visible = False
                DataLogSetup.EventOutCkBx8.Visible = False
                DataLogSetup.TargetSPCkBx2.Visible = False
                DataLogSetup.CurrentSPCkBx2.Visible = False
                ' The trend-run box is checked and the units combo reset to its first entry every
                ' time the setup is applied, whatever the user chose before.
                SetupGraph.TrendRunCkBx.Checked = True
                SetupGraph.UnitsCmboBx.SelectedIndex = 0
                ' All eight soft-alarm groups start hidden. The zone branches below show only
                ' groups 1 to 6, so groups 7 and 8 stay hidden after this method.
                SoftAlarms.AlarmGrpBx1.Visible = False
                SoftAlarms.AlarmGrpBx2.Visible = False
                SoftAlarms.AlarmGrpBx3.Visible = False
                SoftAlarms.AlarmGrpBx4.Visible = False
                SoftAlarms.AlarmGrpBx5.Visible = False
                SoftAlarms.AlarmGrpBx6.Visible = False
                SoftAlarms.AlarmGrpBx7.Visible = False
                SoftAlarms.AlarmGrpBx8.Visible = False
                ' Each cascade readout pair follows its own flag, so Cascade1 controls only the
                ' first pair and Cascade2 only the second.
                If Setup.Cascade1 = True Then
                    ControlMain.CascadeInner1.Visible = True
                    ControlMain.CascadeInnerValueLbl1.Visible = True
                Else
                    ControlMain.CascadeInner1.Visible = False
                    ControlMain.CascadeInnerValueLbl1.Visible = False
                End If
                If Setup.Cascade2 = True Then
                    ControlMain.CascadeInner2.Visible = True
                    ControlMain.CascadeInnerValueLbl2.Visible = True
                Else
                    ControlMain.CascadeInner2.Visible = False
                    ControlMain.CascadeInnerValueLbl2.Visible = False
                End If
                ' With no profile in use and F4ChannelNumber equal to 0, the station runs on a
                ' fixed setpoint. The setpoint panel takes the profile panel's place, the profile
                ' panel, event outputs and both profile menu items are hidden, and the right axis
                ' is titled for power only. Any other combination takes the Else branch and
                ' restores the profile controls.
                If SetupInfoTemp.ProfileUsed = False And SetupInfoTemp.F4ChannelNumber = 0 Then
                    ControlMain.SetPointPanel.Visible = True
                    ControlMain.SetPointPanel.Location = ControlMain.ProfilePanel.Location
                    ControlMain.ProfilePanel.Visible = False
                    ControlMain.EventOutPanel.Visible = False
                    ControlMain.ProfilesMenuItem.Visible = False
                    MainStartup.ProfileEditorMenuItem.Visible = False
                    'Set Pressure to Power Units
                    ControlMain.ChartManager?.SetRightAxisTitle("Power %")


                    'Remove Profile data from Main 1 screen
                    ' The grid row index is WelvimexNumber minus 1, so controller 1 writes row 0. A
                    ' controller added after the first has no row yet here (its row is made when its
                    ' polling starts), so the texts are written only to a row that exists and the
                    ' rest of the inner block still runs.
                    If SetupInfoTemp.WelvimexNumber <= MainStartup.DataGridView1.Rows.Count Then
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("ProfileStatus").Value = "NA"
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("CurrentStep").Value = "NA"
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("StepTime").Value = "NA"
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("ActiveProfile").Value = "NA"
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("TotalTime").Value = "NA"
                        MainStartup.DataGridView1.Rows(SetupInfoTemp.WelvimexNumber - 1).Cells("StepNumber").Value = "NA"
                    End If
                    ' The graph status label moves to one of two fixed positions, y 75 or y 140,
                    ' depending on MainStartup.Win10Flag.
                    If MainStartup.Win10Flag = True Then
                        ControlMain.GraphStatLbl.Location = New Point(44, 75)
                    Else
                        ControlMain.GraphStatLbl.Location = New Point(44, 140)
                    End If

                Else
                    ' In profile mode the setpoint panel is hidden and the profile panel, event
                    ' outputs and both profile menu items are shown again. The right axis title
                    ' then names both humidity and power.
                    ControlMain.SetPointPanel.Visible = False
                    ControlMain.ProfilePanel.Visible = True
                    ControlMain.EventOutPanel.Visible = True
                    ControlMain.ProfilesMenuItem.Visible = True
                    MainStartup.ProfileEditorMenuItem.Visible = True

                    ControlMain.ChartManager?.SetRightAxisTitle("Humidity % RH\Power %")


                End If

                ' Both dead band buttons get their caption reset on every call.
                Tune.DeadBandBtn1.Text = "Dead Band"
                Tune.DeadBandBtn2.Text = "Dead Band"

                ' A zone set to "YES" turns on its chart series, legend entry and soft-alarm
                ' group, but it does not show the zone's label and value again. Those stay hidden
                ' from the reset unless a later branch shows them. Any value other than "YES",
                ' including an empty string, takes the Else branch and also disables the loop's
                ' current SP, setpoint, heat and cool power series.
                If SetupInfoTemp.ZoneButton1 = "YES" Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 1", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 1", True)
                    SoftAlarms.AlarmGrpBx1.Visible = True
                Else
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
                ' Zone 2 follows the same pattern as zone 1, using the "Zone 2" and "PID 2" series
                ' and alarm group 2.
                If SetupInfoTemp.ZoneButton2 = "YES" Then
                    If Setup.Cascade1 = True Then

                    End If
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
                ' With zones 3 and 1 both "YES", the zone 3 reading goes in the second label slot
                ' when its loop selection is index 0, and in the third slot otherwise.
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
                    ' When zone 3 is "YES" and zone 1 is exactly "NO", the same slot choice
                    ' applies, and the "Zone 3" series and alarm group 3 are enabled. If zone 1
                    ' holds any other text, this branch is not taken and zone 3 falls to the Else
                    ' branch below.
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
                    ' The Else branch turns off every zone 3 and PID 3 series and legend entry.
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
                End If
                ' Inside this branch ZoneButton4 is already "YES", so the inner test comes down to
                ' whether zone 4's loop selection is index 3. Only then is the fourth label slot
                ' shown.
                If SetupInfoTemp.ZoneButton4 = "YES" Then
                    If (SetupInfoTemp.ZoneButton4 = "YES" Or SetupInfoTemp.ZoneButton6 = "YES") And SetupInfoTemp.ZoneLoopComboBox4 = 3 Then
                        ControlMain.ZoneValue4.Visible = True

                        ControlMain.Zone4Lbl.Visible = True
                    Else
                        ControlMain.ZoneValue4.Visible = False

                        ControlMain.Zone4Lbl.Visible = False
                    End If
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", True)

                    ' Whether or not the fourth label slot is shown, an enabled zone 4 always
                    ' turns on its chart series and alarm group 4.
                    SoftAlarms.AlarmGrpBx4.Visible = True
                Else
                    ControlMain.ZoneValue4.Visible = False
                    ControlMain.Zone4Lbl.Visible = False
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 4", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 4", False)
                    ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Current SP", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Current SP", False)
                    ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Setpoint", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Setpoint", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Heat PWR", False)
                    ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Heat PWR", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("PID 4 Cool PWR", False)
                    ControlMain.ChartManager?.SetSeriesLegendVisible("PID 4 Cool PWR", False)
                End If
                ' Zone 5 switches only its chart series, legend entry and alarm group. No label
                ' slot or PID series is touched.
                If SetupInfoTemp.ZoneButton5 = "YES" Then
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 5", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", True)
                    SoftAlarms.AlarmGrpBx5.Visible = True

                Else
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 5", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 5", False)

                End If
                ' This comes after the zone 4 branch, so an enabled zone 6 shows the fourth label
                ' slot again even if zone 4 hid it.
                If SetupInfoTemp.ZoneButton6 = "YES" Then
                    ControlMain.ZoneValue4.Visible = True

                    ControlMain.Zone4Lbl.Visible = True
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 6", True)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", True)
                    SoftAlarms.AlarmGrpBx6.Visible = True

                Else
                    ControlMain.ChartManager?.SetSeriesLegendVisible("Zone 6", False)
                    ControlMain.ChartManager?.SetSeriesEnabled("Zone 6", False)

                End If
                ' All four names are cleared first, so any setpoint slot that no enabled loop
                ' connects to ends up with an empty title.
                SetupInfoTemp.PV1Name = ""
                SetupInfoTemp.PV2Name = ""
                SetupInfoTemp.PV3Name = ""
                SetupInfoTemp.PV4Name = ""

                ' Each loop N is tested against setpoint slots 1 to 4. If loop N's button reads
                ' "YES" and its label contains "is connected", a CR-LF line break and "to SPk",
                ' loop N's name goes into PVkName and PVNNumber becomes k. A label without that
                ' exact line break never matches.
                If Setup.SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP1") And Setup.LPBtn1.Text = "YES" Then

                    SetupInfoTemp.PV1Name = Setup.CntrlTxBx1.Text
                    SetupInfoTemp.PV1Number = 1


                End If
                If Setup.SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP2") And Setup.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.PV2Name = Setup.CntrlTxBx1.Text
                    SetupInfoTemp.PV1Number = 2

                End If
                If Setup.SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP3") And Setup.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.PV3Name = Setup.CntrlTxBx1.Text
                    SetupInfoTemp.PV1Number = 3

                End If
                If Setup.SPLbl1.Text.Contains("is connected" & vbCrLf & "to SP4") And Setup.LPBtn1.Text = "YES" Then
                    SetupInfoTemp.PV4Name = Setup.CntrlTxBx1.Text
                    SetupInfoTemp.PV1Number = 4

                End If

                ' Because loops are checked in order 1 to 4, a later loop linked to the same slot
                ' overwrites the earlier loop's name. For example, if loops 1 and 3 both read "to
                ' SP2", PV2Name ends up holding loop 3's name.
                If Setup.SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP1") And Setup.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.PV1Name = Setup.CntrlTxBx2.Text
                    SetupInfoTemp.PV2Number = 1

                End If
                If Setup.SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP2") And Setup.LPBtn2.Text = "YES" Then

                    SetupInfoTemp.PV2Name = Setup.CntrlTxBx2.Text
                    SetupInfoTemp.PV2Number = 2

                End If
                If Setup.SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP3") And Setup.LPBtn2.Text = "YES" Then

                    SetupInfoTemp.PV3Name = Setup.CntrlTxBx2.Text
                    SetupInfoTemp.PV2Number = 3

                End If
                If Setup.SPLbl2.Text.Contains("is connected" & vbCrLf & "to SP4") And Setup.LPBtn2.Text = "YES" Then
                    SetupInfoTemp.PV4Name = Setup.CntrlTxBx2.Text
                    SetupInfoTemp.PV2Number = 4

                End If
                If Setup.SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP1") And Setup.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.PV1Name = Setup.CntrlTxBx3.Text
                    SetupInfoTemp.PV3Number = 1


                End If
                If Setup.SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP2") And Setup.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.PV2Name = Setup.CntrlTxBx3.Text
                    SetupInfoTemp.PV3Number = 2

                End If

                If Setup.SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP3") And Setup.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.PV3Name = Setup.CntrlTxBx3.Text
                    SetupInfoTemp.PV3Number = 3

                End If
                If Setup.SPLbl3.Text.Contains("is connected" & vbCrLf & "to SP4") And Setup.LPBtn3.Text = "YES" Then
                    SetupInfoTemp.PV4Name = Setup.CntrlTxBx3.Text
                    SetupInfoTemp.PV3Number = 4

                End If
                ' Loop 4 is checked last, so its link takes precedence for whichever slot it
                ' names.
                If Setup.SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP1") And Setup.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.PV1Name = Setup.CntrlTxBx4.Text
                    SetupInfoTemp.PV4Number = 1

                End If
                If Setup.SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP2") And Setup.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.PV2Name = Setup.CntrlTxBx4.Text
                    SetupInfoTemp.PV4Number = 2

                End If
                If Setup.SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP3") And Setup.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.PV3Name = Setup.CntrlTxBx4.Text
                    SetupInfoTemp.PV4Number = 3

                End If
                If Setup.SPLbl4.Text.Contains("is connected" & vbCrLf & "to SP4") And Setup.LPBtn4.Text = "YES" Then
                    SetupInfoTemp.PV4Name = Setup.CntrlTxBx4.Text
                    SetupInfoTemp.PV4Number = 4

                End If

                ' The resolved names become ControlMain's four titles. Empty names from the reset
                ' carry through as empty titles.
                ControlMain.PV1Title = SetupInfoTemp.PV1Name
                ControlMain.PV2Title = SetupInfoTemp.PV2Name
                ControlMain.PV3Title = SetupInfoTemp.PV3Name
                ControlMain.PV4Title = SetupInfoTemp.PV4Name

                ' SaveValues receives the same arguments this method received. It runs only after
                ' addresses, visibility and loop titles are settled, because it is inside the
                ' inner Try after those steps.
                SetExit.SaveValues(SetupInfoTemp, ControlMain, Control1, Alarm1, Alarm2, SetupGraph,
                        Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)
                ' The two status checks use the controller's network address and the shared port.
                ' They run only if nothing earlier in the inner block threw.
                CheckSingleSP.Status1(SetupInfoTemp, ControlMain, SetupInfoTemp.NetworkAddr, Control1, ComPort, Tolerance)
                CheckSingleSP.Status2(SetupInfoTemp, ControlMain, SetupInfoTemp.NetworkAddr, Control1, ComPort, Tolerance)

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

            ' A band series is enabled only when its band flag and its pen flag are both set: pen
            ' 17 for the first High and Low Bands, pen 24 for the second. Otherwise it is
            ' disabled, even if the band flag alone is set.
            If SetupInfoTemp.BandHighCkBx = True And SetupInfoTemp.PenCkBx17 = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("High Band", True)
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("High Band", False)
            End If
            If SetupInfoTemp.BandHighCkBx2 = True And SetupInfoTemp.PenCkBx24 = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", True)
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("High Band 2", False)
            End If
            If SetupInfoTemp.BandLowCkBx = True And SetupInfoTemp.PenCkBx17 = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Low Band", True)
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Low Band", False)
            End If
            If SetupInfoTemp.BandLowCkBx2 = True And SetupInfoTemp.PenCkBx24 = True Then
                ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", True)
            Else
                ControlMain.ChartManager?.SetSeriesEnabled("Low Band 2", False)
            End If
            ' The viewer is disabled only when all 24 pen flags and all four band flags are False.
            ' A single True flag keeps it enabled. The Nothing check skips both branches when no
            ' chart manager exists.
            If SetupInfoTemp.PenCkBx1 = False And SetupInfoTemp.PenCkBx2 = False And SetupInfoTemp.PenCkBx3 = False _
                                            And SetupInfoTemp.PenCkBx4 = False And SetupInfoTemp.PenCkBx5 = False _
                                            And SetupInfoTemp.PenCkBx6 = False And SetupInfoTemp.PenCkBx7 = False _
                                            And SetupInfoTemp.PenCkBx8 = False And SetupInfoTemp.PenCkBx9 = False _
                                            And SetupInfoTemp.PenCkBx10 = False And SetupInfoTemp.PenCkBx11 = False _
                                            And SetupInfoTemp.PenCkBx12 = False And SetupInfoTemp.PenCkBx13 = False _
                                            And SetupInfoTemp.PenCkBx14 = False And SetupInfoTemp.PenCkBx15 = False _
                                            And SetupInfoTemp.PenCkBx16 = False And SetupInfoTemp.PenCkBx17 = False _
                                            And SetupInfoTemp.PenCkBx18 = False And SetupInfoTemp.PenCkBx19 = False _
                                            And SetupInfoTemp.PenCkBx20 = False And SetupInfoTemp.PenCkBx21 = False _
                                            And SetupInfoTemp.PenCkBx22 = False And SetupInfoTemp.PenCkBx23 = False _
                                            And SetupInfoTemp.BandHighCkBx = False And SetupInfoTemp.BandLowCkBx = False _
                                            And SetupInfoTemp.PenCkBx24 = False And SetupInfoTemp.BandHighCkBx2 = False _
                                            And SetupInfoTemp.BandLowCkBx2 = False Then

                If Not ControlMain.ChartManager Is Nothing Then ControlMain.ChartManager.ChartViewer.Enabled = False
            Else
                If Not ControlMain.ChartManager Is Nothing Then ControlMain.ChartManager.ChartViewer.Enabled = True

            End If
            ' The tolerance alarm flags copy the band flags directly, without the pen-flag
            ' condition used for the chart series above.
            ControlMain.HighToleranceAlarm1 = SetupInfoTemp.BandHighCkBx
            ControlMain.HighToleranceAlarm2 = SetupInfoTemp.BandHighCkBx2
            ControlMain.LowToleranceAlarm1 = SetupInfoTemp.BandLowCkBx
            ControlMain.LowToleranceAlarm2 = SetupInfoTemp.BandLowCkBx2

            Status = 0
            ' Request slot 0 is set to read one holding register at 1328 from the controller at
            ' NetworkAddr, and UpdateOnce starts that read. The address is converted to Short, so
            ' a value outside the Short range throws, and the outer Catch then skips the units
            ' step.
            ComPort.ReadHoldingRegisters(0, CType(SetupInfoTemp.NetworkAddr, Short), 1328, 1,
                        MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            Status = 0
            ' The loop counts polls while slot 0 stays busy and stops at TimeoutCount. An error
            ' left over from an earlier call does not shorten the wait.
            While ComPort.IsBusy(0) And Status < MainStartup.TimeoutCount

                Status = Status + 1

                ' With a TimeoutCount of 3 and the port busy throughout, Status goes 1, 2, 3. On
                ' the third pass the message appears and CommError is set, and the count ends the
                ' loop.
                If Status = MainStartup.TimeoutCount Then
                    MessageBox.Show("WELVIMEX Communications Error Reading Temperature Units, Please check serial port settings, Ethernet " & _
                    "IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If

            End While
            ' Any finish below the limit clears CommError, since the reply arrived in time.
            If Status < MainStartup.TimeoutCount Then
                ControlMain.CommError = False


            End If
            ' The first value of request slot 0 is read back only when no communication error is
            ' set, so after a timeout Units keeps its previous text.
            If ControlMain.CommError = False Then
                ControlMain.Units = ComPort.Register(0, 0)

                ' A raw value of exactly 30 selects the degree sign (character 176) followed by F.
                ' Every other value, including a zero reading, selects the degree sign
                ' followed by C.
                If ControlMain.Units = 30 Then

                    ControlMain.Units = Chr(176) & "F"
                Else

                    ControlMain.Units = Chr(176) & "C"

                End If
            End If

            ' RightAxis runs last so it sees the units text just set and the axis titles chosen
            ' earlier in this method.
            Check.RightAxis(SetupInfoTemp, ControlMain)
        Catch

        End Try

    End Sub

End Class
