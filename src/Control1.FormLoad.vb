Imports System.Drawing.Printing
Imports Profile

Partial Public Class Control1
    Inherits System.Windows.Forms.Form

    ' Functions controlling PRGMAX   
    '*********************************************


    Private Sub Control1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Everything below sits in one Try. An exception anywhere ends the handler with its
        ' message shown and skips the remaining steps, including SyncTabVisibility and setting
        ' IsLoaded.
        Try
            ' Theming runs first, before any scaling or visibility change, so the scaler and the
            ' later Visible toggles act on controls that already carry the theme's settings.
            ThemeManager.ApplyTheme(Me)

            ' The OS version is read once; only its Major and Minor parts are compared below.
            Dim OS As Version = Environment.OSVersion.Version

            ' Scaling happens when the OS reports exactly major 6, minor 1, or when the
            ' DisplayScale flag on the main menus is True. Any other version with the flag False
            ' keeps the designer size.
            If (OS.Major = 6 And OS.Minor = 1) OrElse (MainStartup.Menus.DisplayScale = True) Then
                FormScaler.ScaleForm(Me)
            End If
            ' Centering comes after scaling because CenterToScreen positions the form from its
            ' current size. Centering first would place the form by its unscaled size.
            Me.CenterToScreen()

            'Set user accesss capabilities in Text property of forms
            Call SelectForm.Used(Me.Text,
                                     ControlMain, ComPort, SetupInfoTemp, Me,
                                     Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData,
                                     SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp,
                                     Variables, Analog, Database, ReportSettingsTemp, Tolerance, PIDSets)


            ' The whole layout and every controller read depend on the main control form being
            ' loaded. When it isn't, the designer layout is left untouched and the handler goes
            ' straight to SyncTabVisibility.
            If ControlMain.Isloaded Then
                Dim Port As Integer = CInt(SetupInfoTemp.NetworkAddr)

                'Set layout for PRGMAX
                Auto1Btn.Visible = False
                ' This run of assignments hides every mode button, mode label, single-setpoint
                ' box, monitor and power setpoint for loops 1 and 2, and all four group boxes. The
                ' channel-number branches below switch on only what the configuration names, so
                ' anything they don't re-show stays hidden.
                Auto2Btn.Visible = False
                Manual1Btn.Visible = False
                Manual2Btn.Visible = False
                Off1Btn.Visible = False
                Off2Btn.Visible = False
                ControlModeLbl1.Visible = False
                ControlModeLbl2.Visible = False
                Cmode1Label.Visible = False
                Cmode2Label.Visible = False
                SingleSPCkBx2.Visible = False
                MonitorLbl2.Visible = False
                Monitor2.Visible = False
                PowerSP1.Visible = False
                PowerSP2.Visible = False
                ControlGrpBx1.Visible = False
                ControlGrpBx2.Visible = False
                ControlGrpBx3.Visible = False
                ControlGrpBx4.Visible = False

                ' This branch is taken for a channel number below 4 other than 0, such as 1 or 3.
                ' A value of 0 falls to the next block, and 4 or above skips this one. Ramp
                ' controls are hidden for all of these values, and only the zone-button flags
                ' decide which loops appear.
                If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                    RampActionCmboBx1.Visible = False
                    RampActionCmboBx2.Visible = False
                    RampActionCmboBx3.Visible = False
                    RampActionCmboBx4.Visible = False
                    RampLbl1.Visible = False
                    RampLbl2.Visible = False
                    RampLbl3.Visible = False
                    RampLbl4.Visible = False
                    RampScaleLbl1.Visible = False
                    RampScaleLbl2.Visible = False
                    RampRateLbl1.Visible = False
                    RampRateLbl2.Visible = False
                    RampScaleCmboBx1.Visible = False
                    RampScaleCmboBx2.Visible = False
                    RampRateBtn1.Visible = False
                    RampRateLbl1.Visible = False
                    RampRateBtn2.Visible = False
                    RampRateLbl2.Visible = False
                    ' Only the loop-1 layouts depend on ZoneButton1 being "YES". The ZoneButton2
                    ' and ZoneButton3 tests stand after that block, as in the other channel paths,
                    ' so with ZoneButton1 "NO" zone 3 can still take loop 1.
                    If SetupInfoTemp.ZoneButton1 = "YES" Then
                        ' ZoneLoopComboBox1 picks the loop-1 layout. 0 gives a plain loop titled
                        ' with ZoneName1, 1 gives a cascade title built from CascadePriInput1, and
                        ' 8 sets the name and setpoint with the group box hidden. Any other value
                        ' leaves group box 1 hidden from the reset above.
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1 & " Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                        End If
                        ' In the cascade layout the monitor label takes the secondary cascade
                        ' input text from the main form, and the title uses the primary one. For
                        ' example, a CascadePriInput1 of "Oven" gives the title "Oven Cascade Loop
                        ' 1".
                        If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = ControlMain.CascadePriInput1 & " Cascade Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                            MonitorLbl1.Text = ControlMain.CascadeSecInput1
                        End If
                        ' The loop name and setpoint are set, but group box 1 is explicitly kept
                        ' hidden for this combo value.
                        If SetupInfoTemp.ZoneLoopComboBox1 = 8 Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.Visible = False
                            ClosedLoopSP1.Visible = True
                        End If
                    End If
                    ' Loop 2 as a plain loop needs ZoneButton2 "YES" and ZoneLoopComboBox2 at
                    ' 0. Its title pairs ZoneName2 with the fixed loop-2 suffix.
                    If SetupInfoTemp.ZoneButton2 = "YES" Then
                        If SetupInfoTemp.ZoneLoopComboBox2 = 0 Then
                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2 & " Control Loop 2"
                            ClosedLoopSP2.Visible = True
                            ControlGrpBx2.Visible = True
                        End If
                    End If
                    ' ZoneButton3 drives loop 2's cascade layout. With ZoneLoopComboBox3 at 1,
                    ' group box 2 shows a fixed cascade title, the single-setpoint box, and
                    ' the cascade secondary input as monitor text.
                    If SetupInfoTemp.ZoneButton3 = "YES" Then
                        If SetupInfoTemp.ZoneLoopComboBox3 = 1 Then
                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.TitleText = "Cascade Loop 2"
                            SingleSPCkBx2.Visible = True
                            ControlGrpBx2.Visible = True
                            ClosedLoopSP2.Visible = True
                            MonitorLbl2.Text = ControlMain.CascadeSecInput1
                        End If
                        If SetupInfoTemp.ZoneLoopComboBox3 = 0 And SetupInfoTemp.ZoneButton1 = "NO" Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName3
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                        End If
                    End If
                    ' This test runs after the ZoneButton2 and ZoneButton3 blocks, so a
                    ' ZoneLoopComboBox2 of 1 always ends with group box 2 hidden. For example,
                    ' ZoneButton3 "YES" with ZoneLoopComboBox3 at 1 and ZoneLoopComboBox2 at 1
                    ' leaves only loop 2's name and setpoint set.
                    If SetupInfoTemp.ZoneLoopComboBox2 = 1 Then
                        Loop2Temp.Text = SetupInfoTemp.ZoneName2
                        ControlGrpBx2.Visible = False
                        ClosedLoopSP2.Visible = True
                    End If
                End If 'If SetupInfoTemp.F4ChannelNumber < 4 Then

                ' Channel number 0 selects the layout from WELVIMEXConfig. It then reads each shown
                ' loop's current mode from the controller and swaps the setpoint controls to
                ' match.
                If SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' WELVIMEXConfig is compared as a string. A value not listed, such as "5", matches
                    ' no case, so every loop stays hidden. None of the mode reads below then runs,
                    ' because each is gated on its group box being visible.
                    Select Case SetupInfoTemp.WELVIMEXConfig

                        Case "1"

                            'Boiler
                            If SetupInfoTemp.Loop1 = "YES" Then

                                ' Each enabled loop in these cases turns on its Auto, Manual and
                                ' Off buttons plus its mode labels. The mode text itself comes
                                ' from the register reads after the Select.
                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                SingleSPCkBx1.Visible = False
                                MonitorLbl1.Visible = False
                                Monitor1.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ' The fixed title is replaced two lines down by ZoneName1, so the
                                ' group box shows the zone name. The same pattern repeats for the
                                ' other loops in the cases below.
                                ControlGrpBx1.TitleText = "Control Loop 1"
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1

                            End If
                        ' Loop 2 is added on the same terms as loop 1, and each loop is gated only
                        ' by its own Loop flag. Loop1 "NO" with Loop2 "YES" shows only the second
                        ' group box.
                        Case "2"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                SingleSPCkBx1.Visible = False
                                MonitorLbl1.Visible = False
                                Monitor1.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = "Control Loop 1"
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                            ' Loop 2 hides its single-setpoint box and monitor, giving a plain
                            ' single-input loop titled ZoneName2.
                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName2
                                ControlGrpBx2.TitleText = "Control Loop 2"
                                ClosedLoopSP2.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                        ' Loop 3 gets mode buttons, labels and a group box titled ZoneName3. Its
                        ' setpoint controls are left to the Manual test after the reads, which
                        ' shows either PowerSP3 or ClosedLoopSP3.
                        Case "3"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                SingleSPCkBx1.Visible = False
                                MonitorLbl1.Visible = False
                                Monitor1.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = "Control Loop 1"
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then
                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName2
                                ControlGrpBx2.TitleText = "Control Loop 2"
                                ClosedLoopSP2.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName3

                            End If

                        ' There are four plain loops here, each gated by its own Loop flag. Loop 4
                        ' mirrors loop 3, with ZoneName4 as its title.
                        Case "4"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                SingleSPCkBx1.Visible = False
                                MonitorLbl1.Visible = False
                                Monitor1.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = "Control Loop 1"
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName2
                                ControlGrpBx2.TitleText = "Control Loop 2"
                                ClosedLoopSP2.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName3
                            End If

                            If SetupInfoTemp.Loop4 = "YES" Then

                                Auto4Btn.Visible = True
                                Manual4Btn.Visible = True
                                OffBtn4.Visible = True
                                ControlModeLbl4.Visible = True
                                CMode4Label.Visible = True
                                ControlGrpBx4.Visible = True
                                ControlGrpBx4.TitleText = SetupInfoTemp.ZoneName4
                            End If

                        ' This is a single cascade loop: the loop text comes from CascadePriInput1
                        ' and the monitor label from CascadeSecInput1, both from the main form.
                        ' ClosedLoopSP1 isn't set here; the Manual test after the reads decides
                        ' between it and PowerSP1.
                        Case "6"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                ControlGrpBx1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                        ' Cascade loop 1 is joined by a second loop whose title is ZoneName3 and
                        ' whose loop text copies the main form's Zone2Lbl caption. From loop 2 on,
                        ' the zone name used is one number higher than the loop number.
                        Case "7"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                ControlGrpBx1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If
                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Loop2Temp.Text = ControlMain.Zone2Lbl.Text
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                        ' A third loop is added with the same shift: ZoneName4 titles group box 3,
                        ' and the loop text is copied from the main form's Zone3Lbl.
                        Case "8"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                ControlGrpBx1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Loop2Temp.Text = ControlMain.Zone2Lbl.Text
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName4
                                Loop3Temp.Text = ControlMain.Zone3Lbl.Text

                            End If

                        ' This case carries the shift through to four loops: ZoneName5 titles
                        ' group box 4, and Loop4Temp copies Zone4Lbl's caption.
                        Case "9"

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                ControlGrpBx1.Visible = True
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                ControlGrpBx2.Visible = True
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Loop2Temp.Text = ControlMain.Zone2Lbl.Text
                                SingleSPCkBx2.Visible = False
                                MonitorLbl2.Visible = False
                                Monitor2.Visible = False
                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName4
                                Loop3Temp.Text = ControlMain.Zone3Lbl.Text
                            End If

                            If SetupInfoTemp.Loop4 = "YES" Then

                                Auto4Btn.Visible = True
                                Manual4Btn.Visible = True
                                OffBtn4.Visible = True
                                ControlModeLbl4.Visible = True
                                CMode4Label.Visible = True
                                ControlGrpBx4.Visible = True
                                ControlGrpBx4.TitleText = SetupInfoTemp.ZoneName5
                                Loop4Temp.Text = ControlMain.Zone4Lbl.Text

                            End If

                        ' Both loops use the cascade layout with their single-setpoint boxes and
                        ' monitors visible. Their setpoint controls are still settled by the
                        ' Manual test after the reads.
                        Case "A" 'Control with CAS in Zone 2

                            If SetupInfoTemp.Loop1 = "YES" Then
                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                ' MonitorLbl1 and Loop1Temp are each assigned twice in this block,
                                ' and the later assignments win. The loop shows ZoneName1 and the
                                ' monitor shows CASInnerName1, not the cascade input texts from
                                ' the main form.
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                                SingleSPCkBx1.Visible = True
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                                Monitor1.Visible = True
                                MonitorLbl1.Visible = True

                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then
                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                ' Loop 2 likewise ends with ZoneName3 as both loop text and title,
                                ' and CASInnerName2 as monitor text. The cascade input texts set
                                ' first are replaced before the form is shown.
                                MonitorLbl2.Text = ControlMain.CascadeSecInput2
                                Loop2Temp.Text = ControlMain.CascadePriInput2
                                SingleSPCkBx2.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName3
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                SingleSPCkBx2.Visible = True
                                ControlGrpBx2.Visible = True
                                ClosedLoopSP2.Visible = True
                                MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Monitor2.Visible = True
                                MonitorLbl2.Visible = True

                            End If

                        ' This case repeats case A's two cascade loops and adds a plain third
                        ' loop. ZoneName5 supplies both the title and the loop text of group box
                        ' 3.
                        Case "B" 'Control with CAS in Zone 1

                            If SetupInfoTemp.Loop1 = "YES" Then

                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                                SingleSPCkBx1.Visible = True
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                                Monitor1.Visible = True
                                MonitorLbl1.Visible = True
                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                MonitorLbl2.Text = ControlMain.CascadeSecInput2
                                Loop2Temp.Text = ControlMain.CascadePriInput2
                                SingleSPCkBx2.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName3
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                SingleSPCkBx2.Visible = True
                                ControlGrpBx2.Visible = True
                                ClosedLoopSP2.Visible = True
                                MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Monitor2.Visible = True
                                MonitorLbl2.Visible = True
                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName5
                                Loop3Temp.Text = SetupInfoTemp.ZoneName5

                            End If

                        ' This case adds a fourth plain loop on top of case B's three. ZoneName6
                        ' supplies both its title and its loop text.
                        Case "C"

                            If SetupInfoTemp.Loop1 = "YES" Then
                                Auto1Btn.Visible = True
                                Manual1Btn.Visible = True
                                Off1Btn.Visible = True
                                ControlModeLbl1.Visible = True
                                Cmode1Label.Visible = True
                                MonitorLbl1.Text = ControlMain.CascadeSecInput1
                                Loop1Temp.Text = ControlMain.CascadePriInput1
                                SingleSPCkBx2.Visible = False
                                Loop1Temp.Text = SetupInfoTemp.ZoneName1
                                ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                                SingleSPCkBx1.Visible = True
                                ControlGrpBx1.Visible = True
                                ClosedLoopSP1.Visible = True
                                MonitorLbl1.Text = SetupInfoTemp.CASInnerName1
                                Monitor1.Visible = True
                                MonitorLbl1.Visible = True

                            End If

                            If SetupInfoTemp.Loop2 = "YES" Then

                                Auto2Btn.Visible = True
                                Manual2Btn.Visible = True
                                Off2Btn.Visible = True
                                ControlModeLbl2.Visible = True
                                Cmode2Label.Visible = True
                                MonitorLbl2.Text = ControlMain.CascadeSecInput2
                                Loop2Temp.Text = ControlMain.CascadePriInput2
                                SingleSPCkBx2.Visible = True
                                Loop2Temp.Text = SetupInfoTemp.ZoneName3
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                SingleSPCkBx2.Visible = True
                                ControlGrpBx2.Visible = True
                                ClosedLoopSP2.Visible = True
                                MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                                ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                                Monitor2.Visible = True
                                MonitorLbl2.Visible = True

                            End If

                            If SetupInfoTemp.Loop3 = "YES" Then

                                Auto3Btn.Visible = True
                                Manual3Btn.Visible = True
                                OffBtn3.Visible = True
                                ControlModeLbl3.Visible = True
                                CMode3Label.Visible = True
                                ControlGrpBx3.Visible = True
                                ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName5
                                Loop3Temp.Text = SetupInfoTemp.ZoneName5

                            End If

                            If SetupInfoTemp.Loop4 = "YES" Then

                                Auto4Btn.Visible = True
                                Manual4Btn.Visible = True
                                OffBtn4.Visible = True
                                ControlModeLbl4.Visible = True
                                CMode4Label.Visible = True
                                ControlGrpBx4.Visible = True
                                ControlGrpBx4.TitleText = SetupInfoTemp.ZoneName6
                                Loop4Temp.Text = SetupInfoTemp.ZoneName6

                            End If

                    End Select

                    ' NetworkAddr is converted with CInt, so a value such as "3" gives node 3. A
                    ' non-numeric value throws into the Catch, which shows its message and ends the
                    ' handler before any read.
                    Dim Addr As Integer = CInt(SetupInfoTemp.NetworkAddr)
                    ' Each visible loop gets one read of its mode register, and hidden loops are
                    ' skipped. A group box hidden above therefore never triggers controller
                    ' traffic.
                    If ControlGrpBx1.Visible Then
                        ' One holding register is requested on handle 0 at Mode1ActiveAddr plus
                        ' RuiOffset; for example, 100 plus 2 reads register 102. UpdateOnce then
                        ' asks for a single poll. Every read in this handler reuses handle 0, so
                        ' each one must finish before the next read reconfigures the handle and
                        ' before Register(0, 0) is taken.
                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode1ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        ' TimeOut counts loop passes, not time. The wait ends when the port stops
                        ' being busy, when the count reaches MainStartup.TimeoutCount, or at once
                        ' if CommError is already set. With TimeoutCount 3 and the port still
                        ' busy, passes 1 and 2 do nothing, and pass 3 shows the message and sets
                        ' CommError, which ends the loop.
                        Dim TimeOut As Integer = 0
                        ' Each pass only increments the counter, so the length of the wait depends
                        ' on how fast the loop runs. The load handler doesn't return until the
                        ' loop ends.
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            ' The message appears only on the pass where the count reaches the
                            ' limit; the loop test then fails, so it is shown at most once per
                            ' read.
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("117" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        ' A wait that ended below the limit clears CommError. This includes the
                        ' case where the loop never ran because CommError was already True, which
                        ' leaves TimeOut at 0. With a TimeoutCount of 0 the loop never runs, and
                        ' since 0 is not below 0 the flag is left as it was.
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If

                        ' Register(0, 0) is the first value held for handle 0, and it is read
                        ' whether or not the wait timed out. A value equal to none of the three
                        ' ControlMode members shows as Error.
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode1Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode1Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode1Label.Text = "Off"
                            Case Else
                                Cmode1Label.Text = "Error"
                        End Select
                    End If

                    ' Loop 2 follows the same read, wait and decode steps at Mode2ActiveAddr plus
                    ' RuiOffset, writing its result to Cmode2Label.
                    If ControlGrpBx2.Visible Then

                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode2ActiveAddr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim TimeOut As Integer = 0
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("138" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode2Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode2Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode2Label.Text = "Off"
                            Case Else
                                Cmode2Label.Text = "Error"
                        End Select

                    End If

                    ' Loop 3 reads Mode3ActiveAddr through the same shared handle. Its timeout
                    ' message also reports TimeoutCount and the current CommError value.
                    If ControlGrpBx3.Visible Then

                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode3ActiveAddr, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim TimeOut As Integer = 0
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("118" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC " & "Count:" & MainStartup.TimeoutCount.ToString & " " & "ErrorFlag:" & ControlMain.CommError.ToString)
                                ControlMain.CommError = True
                            End If
                        Loop
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If

                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                CMode3Label.Text = "Auto"
                            Case ControlMode.Manual
                                CMode3Label.Text = "Manual"
                            Case ControlMode.Off
                                CMode3Label.Text = "Off"
                            Case Else
                                CMode3Label.Text = "Error"
                        End Select
                    End If

                    ' Loop 4 repeats the read, wait and decode pattern at Mode4ActiveAddr, writing
                    ' into CMode4Label.
                    If ControlGrpBx4.Visible Then
                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode4ActiveAddr, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim TimeOut As Integer = 0
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("119" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                CMode4Label.Text = "Auto"
                            Case ControlMode.Manual
                                CMode4Label.Text = "Manual"
                            Case ControlMode.Off
                                CMode4Label.Text = "Off"
                            Case Else
                                CMode4Label.Text = "Error"
                        End Select
                    End If

                    ' A loop whose label reads Manual shows its power setpoint and hides the
                    ' closed-loop setpoint. Any other text, including Error or text left from
                    ' before when no read ran, shows the closed-loop setpoint instead. These tests
                    ' read label text, so they must follow the reads.
                    If Cmode1Label.Text = "Manual" Then
                        PowerSP1.Visible = True
                        ClosedLoopSP1.Visible = False
                    Else
                        PowerSP1.Visible = False
                        ClosedLoopSP1.Visible = True
                    End If
                    If Cmode2Label.Text = "Manual" Then
                        PowerSP2.Visible = True
                        ClosedLoopSP2.Visible = False
                    Else
                        PowerSP2.Visible = False
                        ClosedLoopSP2.Visible = True
                    End If
                    If CMode3Label.Text = "Manual" Then
                        PowerSP3.Visible = True
                        ClosedLoopSP3.Visible = False
                    Else
                        PowerSP3.Visible = False
                        ClosedLoopSP3.Visible = True
                    End If
                    If CMode4Label.Text = "Manual" Then
                        PowerSP4.Visible = True
                        ClosedLoopSP4.Visible = False
                    Else
                        PowerSP4.Visible = False
                        ClosedLoopSP4.Visible = True
                    End If
                    ' Both single-setpoint status helpers receive the setup, main form, node
                    ' address, this form, port and Tolerance form, and they run after the mode
                    ' reads. The checkbox tests below run after them, so those tests see whatever
                    ' check states these calls leave.
                    CheckSingleSP.Status1(SetupInfoTemp, ControlMain, Addr, Me, ComPort, Tolerance)
                    CheckSingleSP.Status2(SetupInfoTemp, ControlMain, Addr, Me, ComPort, Tolerance)
                    ' When loop 1's single-setpoint box is checked, its loop text switches to the
                    ' cascade secondary input. This overrides the zone or cascade name set in the
                    ' Select.
                    If SingleSPCkBx1.Checked = True Then
                        Loop1Temp.Text = ControlMain.CascadeSecInput1
                    End If
                    ' The title must equal the text exactly; a title built from a zone name above
                    ' matches only if the name itself is that text. On a match, loop 2's texts
                    ' revert to the main form's cascade inputs. The single-setpoint test after it
                    ' can then replace Loop2Temp again.
                    If ControlGrpBx2.TitleText = "Cascade Loop 2" Then
                        MonitorLbl2.Text = ControlMain.CascadeSecInput2
                        Loop2Temp.Text = ControlMain.CascadePriInput2
                    End If
                    If SingleSPCkBx2.Checked = True Then
                        Loop2Temp.Text = ControlMain.CascadeSecInput2
                    End If

                    ' Process values and the loop-1 monitor are copied once from the main form's
                    ' zone labels as text. Nothing in this handler refreshes them afterwards.
                    PV1.Text = ControlMain.ZoneValue1.Text
                    PV2.Text = ControlMain.ZoneValue2.Text
                    PV3.Text = ControlMain.ZoneValue3.Text
                    PV4.Text = ControlMain.ZoneValue4.Text
                    Monitor1.Text = ControlMain.ZoneValue1.Text

                End If 'If SetupInfoTemp.F4ChannelNumber = 0 Then


                'single loop controller with opional analog input
                If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                    ' This block is reached only for channel number 10, the one value above 9 and
                    ' below 11. Loops 3 and 4 are hidden, and only loops 1 and 2 are laid out from
                    ' the zone-button flags.
                    ControlGrpBx3.Visible = False
                    ControlGrpBx4.Visible = False
                    ' NetworkAddr gets the same CInt conversion as in the channel-0 path, so a
                    ' non-numeric value ends the handler through the Catch, with its message.
                    Dim Addr As Integer = CInt(SetupInfoTemp.NetworkAddr)
                    SingleSPCkBx2.Visible = False
                    MonitorLbl2.Visible = False
                    Monitor2.Visible = False

                    ' With AutoCheck off, a click no longer flips the box by itself. The current
                    ' state is then inverted once here: Checked becomes Unchecked and the reverse,
                    ' while Indeterminate is left as it is. The SingleSPCkBx1 test further down
                    ' sees this toggled state, before the box is finally set from
                    ' SingleSetpointEnabled1.
                    SingleSPCkBx1.AutoCheck = False
                    Select Case SingleSPCkBx1.CheckState
                        Case CheckState.Unchecked
                            SingleSPCkBx1.CheckState = CheckState.Checked
                        Case CheckState.Checked
                            SingleSPCkBx1.CheckState = CheckState.Unchecked
                    End Select


                    ' Loop 1's mode is read as soon as ZoneButton1 is "YES", before
                    ' ZoneLoopComboBox1 decides whether group box 1 shows. The read therefore runs
                    ' even when the combo value leaves the box hidden.
                    If SetupInfoTemp.ZoneButton1 = "YES" Then
                        Auto1Btn.Visible = True
                        Manual1Btn.Visible = True
                        Off1Btn.Visible = True
                        ControlModeLbl1.Visible = True
                        Cmode1Label.Visible = True

                        ' This path reads Mode1Addr plus RuiOffset rather than the ActiveAddr
                        ' register used for channel 0. It uses the same shared handle 0, counted
                        ' wait and CommError handling.
                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode1Addr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim TimeOut As Integer = 0
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("120" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode1Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode1Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode1Label.Text = "Off"
                            Case Else
                                Cmode1Label.Text = "Error"
                        End Select

                        ' Combo value 0 gives a plain loop with the fixed loop-1 title. Value 1
                        ' titles the loop with ZoneName1 and exposes the single-setpoint box.
                        ' Other values keep group box 1 hidden.
                        If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                        End If

                        If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            SingleSPCkBx1.Visible = True
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                        End If

                    Else
                        ' With ZoneButton1 anything other than "YES", loop 1 is hidden and its
                        ' read is skipped, so Cmode1Label keeps the text it had.
                        ControlGrpBx1.Visible = False
                    End If

                    If SetupInfoTemp.ZoneButton2 = "YES" Then
                        Auto2Btn.Visible = True
                        Manual2Btn.Visible = True
                        Off2Btn.Visible = True
                        ControlModeLbl2.Visible = True
                        Cmode2Label.Visible = True
                        ' Only combo value 0 leaves group box 2 showing at the end of this block.
                        If SetupInfoTemp.ZoneLoopComboBox2 = 0 Then
                            ControlGrpBx2.Visible = True
                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.TitleText = "Control Loop 2"
                            ClosedLoopSP2.Visible = True
                        End If
                        ' For value 1 the box is shown and then hidden again in the same block.
                        ' The read gated on its visibility below is therefore skipped, and only
                        ' the name and setpoint are set.
                        If SetupInfoTemp.ZoneLoopComboBox2 = 1 Then
                            ControlGrpBx2.Visible = True
                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.Visible = False
                            ClosedLoopSP2.Visible = True
                        End If
                    Else
                        ControlGrpBx2.Visible = False
                    End If
                    ' Loop 2's mode is read only when group box 2 ended up visible, which means
                    ' ZoneButton2 "YES" with ZoneLoopComboBox2 at 0. The result decodes into
                    ' Cmode2Label the same way as loop 1.
                    If ControlGrpBx2.Visible Then
                        ComPort.ReadHoldingRegisters(0, Addr, ControlMain.Mode2Addr + SetupInfoTemp.RuiOffset, 1, MainStartup.UpdateRate0)
                        ComPort.UpdateOnce(0)
                        Dim TimeOut As Integer = 0
                        Do While ComPort.IsBusy(0) And TimeOut < MainStartup.TimeoutCount And Not ControlMain.CommError
                            TimeOut = TimeOut + 1
                            If TimeOut = MainStartup.TimeoutCount Then
                                MessageBox.Show("56" & "-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                                ControlMain.CommError = True
                            End If
                        Loop
                        If TimeOut < MainStartup.TimeoutCount Then
                            ControlMain.CommError = False
                        End If
                        Select Case ComPort.Register(0, 0)
                            Case ControlMode.Auto
                                Cmode2Label.Text = "Auto"
                            Case ControlMode.Manual
                                Cmode2Label.Text = "Manual"
                            Case ControlMode.Off
                                Cmode2Label.Text = "Off"
                            Case Else
                                Cmode2Label.Text = "Error"
                        End Select
                    Else
                        ControlGrpBx2.Visible = False
                    End If

                    ' The setpoint choice for loops 1 and 2 follows the labels just read. When a
                    ' read was skipped, the label keeps its earlier text and the choice follows
                    ' that.
                    If Cmode1Label.Text = "Manual" Then
                        PowerSP1.Visible = True
                        ClosedLoopSP1.Visible = False
                    Else
                        PowerSP1.Visible = False
                        ClosedLoopSP1.Visible = True
                    End If
                    If Cmode2Label.Text = "Manual" Then
                        PowerSP2.Visible = True
                        ClosedLoopSP2.Visible = False
                    Else
                        PowerSP2.Visible = False
                        ClosedLoopSP2.Visible = True
                    End If

                    ' This matches only an exact title. The titles assigned in this path are the
                    ' fixed loop-1 text or ZoneName1, so a match depends on the title already
                    ' holding that text.
                    If ControlGrpBx1.TitleText = "Cascade Loop 1" Then
                        MonitorLbl1.Text = ControlMain.CascadeSecInput1
                        Loop1Temp.Text = ControlMain.CascadePriInput1
                    End If
                    ' This test runs after the cascade test, so a checked box overrides Loop1Temp
                    ' with the cascade secondary input. The state tested is the one toggled at the
                    ' top of this block, not yet SingleSetpointEnabled1.
                    If SingleSPCkBx1.Checked = True Then
                        Loop1Temp.Text = ControlMain.CascadeSecInput1
                    End If
                    If ControlGrpBx2.TitleText = "Cascade Loop 2" Then
                        MonitorLbl2.Text = ControlMain.CascadeSecInput2
                        Loop2Temp.Text = ControlMain.CascadePriInput2
                    End If
                    If SingleSPCkBx2.Checked = True Then
                        Loop2Temp.Text = ControlMain.CascadeSecInput2
                    End If

                    ' Only loops 1 and 2 exist in this path, so only PV1 and PV2 are copied.
                    PV1.Text = ControlMain.ZoneValue1.Text
                    PV2.Text = ControlMain.ZoneValue2.Text
                    Monitor1.Text = ControlMain.ZoneValue1.Text

                    ' The final check state comes from the main form's SingleSetpointEnabled1
                    ' flag, replacing the toggle at the start of this block. Texts already chosen
                    ' from the earlier state are not recomputed.
                    If ControlMain.SingleSetpointEnabled1 Then
                        SingleSPCkBx1.Checked = True
                    Else
                        SingleSPCkBx1.Checked = False
                    End If

                End If 'single loop controller with opional analog input 10
                ' Channel number 20 has no ramp or cooling-power controls and no Off buttons for
                ' loops 1 to 3. It picks its layout from MCT4Config and reads no modes from the
                ' controller.
                If SetupInfoTemp.F4ChannelNumber = 20 Then

                    RampActionCmboBx1.Visible = False
                    RampActionCmboBx2.Visible = False
                    RampActionCmboBx3.Visible = False
                    RampActionCmboBx4.Visible = False
                    RampLbl1.Visible = False
                    RampLbl2.Visible = False
                    RampLbl3.Visible = False
                    RampLbl4.Visible = False
                    RampScaleLbl1.Visible = False
                    RampScaleLbl2.Visible = False
                    RampRateLbl1.Visible = False
                    RampRateLbl2.Visible = False
                    RampScaleCmboBx1.Visible = False
                    RampScaleCmboBx2.Visible = False
                    RampRateBtn1.Visible = False
                    RampRateLbl1.Visible = False
                    RampRateBtn2.Visible = False
                    RampRateLbl2.Visible = False
                    CoolPower1.Visible = False
                    CoolPower2.Visible = False
                    CoolPower3.Visible = False
                    CoolPower4.Visible = False
                    CoolPwrLbl1.Visible = False
                    CoolPwrLbl2.Visible = False
                    CoolPwrLbl3.Visible = False
                    CoolPwrLbl4.Visible = False
                    Off1Btn.Visible = False
                    Off2Btn.Visible = False
                    OffBtn3.Visible = False

                    ' MCT4Config is compared as a number, and only 0 to 4 are handled. Any other
                    ' value shows no loop.
                    Select Case SetupInfoTemp.MCT4Config
                        Case 0 ' Zone 1 and Zone 2 pid control
                            Auto1Btn.Visible = True
                            Manual1Btn.Visible = True
                            ControlModeLbl1.Visible = True
                            Cmode1Label.Visible = True
                            SingleSPCkBx1.Visible = False
                            MonitorLbl1.Visible = False
                            Monitor1.Visible = False
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                        ' This case shows loop 1 with cascade input texts from the main form and
                        ' hides both single-setpoint boxes. Its setpoint control is chosen by the
                        ' common Manual test below.
                        Case 1 'Zone 1 Control with CAS in Zone 2

                            Auto1Btn.Visible = True
                            Manual1Btn.Visible = True
                            ControlModeLbl1.Visible = True
                            Cmode1Label.Visible = True
                            MonitorLbl1.Text = ControlMain.CascadeSecInput1
                            Loop1Temp.Text = ControlMain.CascadePriInput1
                            SingleSPCkBx2.Visible = False
                            ControlGrpBx1.Visible = True
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            SingleSPCkBx1.Visible = False
                        ' Loop 1 is laid out as in case 0, plus a plain loop 2 titled ZoneName2.
                        ' Both loops get Auto and Manual buttons but no Off button.
                        Case 2 ' Control Zone 1, Control Zone 2
                            Auto1Btn.Visible = True
                            Manual1Btn.Visible = True
                            ControlModeLbl1.Visible = True
                            Cmode1Label.Visible = True
                            SingleSPCkBx1.Visible = False
                            MonitorLbl1.Visible = False
                            Monitor1.Visible = False
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1

                            Auto2Btn.Visible = True
                            Manual2Btn.Visible = True
                            ControlModeLbl2.Visible = True
                            Cmode2Label.Visible = True

                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.TitleText = "Control Loop 2"
                            ClosedLoopSP2.Visible = True
                            ControlGrpBx2.Visible = True
                            ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2
                            SingleSPCkBx2.Visible = False
                            MonitorLbl2.Visible = False
                            Monitor2.Visible = False
                        ' Loop 2 gets its group box, setpoint, single-setpoint box and
                        ' CASInnerName2 monitor. Auto2Btn and Manual2Btn stay hidden from the
                        ' reset at the top, since this case doesn't show them.
                        Case 3 ' zone 1 cas mode 
                            Auto1Btn.Visible = True
                            Manual1Btn.Visible = True
                            ControlModeLbl1.Visible = True
                            Cmode1Label.Visible = True
                            SingleSPCkBx1.Visible = False
                            SingleSPCkBx2.Visible = False
                            MonitorLbl1.Visible = False
                            Monitor1.Visible = False
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1


                            Loop2Temp.Text = SetupInfoTemp.ZoneName3
                            ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                            SingleSPCkBx2.Visible = True
                            ControlGrpBx2.Visible = True
                            ClosedLoopSP2.Visible = True
                            MonitorLbl2.Text = SetupInfoTemp.CASInnerName2
                            ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName3
                            Monitor2.Visible = True
                            MonitorLbl2.Visible = True
                        ' Loops 1 and 2 are laid out as in case 2, and loop 3 is added with Auto
                        ' and Manual buttons and a group box titled ZoneName3. Loop 3's setpoint
                        ' controls are not touched here or in the common tail, which handles loops
                        ' 1 and 2 only.
                        Case 4 ' zone 1 and zone 2
                            Auto1Btn.Visible = True
                            Manual1Btn.Visible = True
                            ControlModeLbl1.Visible = True
                            Cmode1Label.Visible = True
                            SingleSPCkBx1.Visible = False
                            SingleSPCkBx2.Visible = False
                            MonitorLbl1.Visible = False
                            Monitor1.Visible = False
                            Loop1Temp.Text = SetupInfoTemp.ZoneName1
                            ControlGrpBx1.TitleText = "Control Loop 1"
                            ControlGrpBx1.Visible = True
                            ClosedLoopSP1.Visible = True
                            ControlGrpBx1.TitleText = SetupInfoTemp.ZoneName1
                            Auto2Btn.Visible = True
                            Manual2Btn.Visible = True
                            ControlModeLbl2.Visible = True
                            Cmode2Label.Visible = True
                            Loop2Temp.Text = SetupInfoTemp.ZoneName2
                            ControlGrpBx2.TitleText = "Control Loop 2"
                            ClosedLoopSP2.Visible = True
                            ControlGrpBx2.Visible = True
                            ControlGrpBx2.TitleText = SetupInfoTemp.ZoneName2
                            SingleSPCkBx2.Visible = False
                            MonitorLbl2.Visible = False
                            Monitor2.Visible = False

                            Auto3Btn.Visible = True
                            Manual3Btn.Visible = True
                            ControlModeLbl3.Visible = True
                            CMode3Label.Visible = True
                            ControlGrpBx3.Visible = True
                            ControlGrpBx3.TitleText = SetupInfoTemp.ZoneName3
                    End Select

                End If

                ' This tail runs for every channel number once the main form is loaded, including
                ' values that entered none of the blocks above. It reapplies the Manual test for
                ' loops 1 and 2. For channel 20 this acts on label text that no read in this
                ' handler set.
                If Cmode1Label.Text = "Manual" Then
                    PowerSP1.Visible = True
                    ClosedLoopSP1.Visible = False
                Else
                    PowerSP1.Visible = False
                    ClosedLoopSP1.Visible = True
                End If
                If Cmode2Label.Text = "Manual" Then
                    PowerSP2.Visible = True
                    ClosedLoopSP2.Visible = False
                Else
                    PowerSP2.Visible = False
                    ClosedLoopSP2.Visible = True
                End If

                ' Loop 1's cascade texts are applied only for the exact title. The test runs
                ' before the single-setpoint test, so a checked box still has the final say over
                ' Loop1Temp.
                If ControlGrpBx1.TitleText = "Cascade Loop 1" Then

                    MonitorLbl1.Text = ControlMain.CascadeSecInput1
                    Loop1Temp.Text = ControlMain.CascadePriInput1

                End If
                If SingleSPCkBx1.Checked = True Then
                    Loop1Temp.Text = ControlMain.CascadeSecInput1
                End If


                ' The loop 1 and 2 process values are copied from the main form again here. Every
                ' channel path therefore ends with them set, including paths that copied them
                ' earlier.
                PV1.Text = ControlMain.ZoneValue1.Text
                PV2.Text = ControlMain.ZoneValue2.Text
                Monitor1.Text = ControlMain.ZoneValue1.Text

            End If


            ' This runs whether or not the main form was loaded, and after every visibility change
            ' above.
            SyncTabVisibility()
            ' IsLoaded becomes True only when the handler reaches this point without an exception;
            ' the Catch leaves it unchanged otherwise.
            IsLoaded = True


        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub


End Class
