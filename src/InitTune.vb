''' <summary>
''' Prepares the tuning window for the loops the controller is set up to run, then enables each
''' loop's heat and cool band controls to match the control action read from the device. The single
''' shared Display call first hides every loop panel. One of three layouts, chosen by
''' F4ChannelNumber, then shows and titles panels from SetupInfo flags, zone names and titles held
''' by the main window. Afterwards, for each panel left visible, in order 1 to 4, it queues one
''' holding-register read on ComPort, polls until the read is done or times out, and maps the
''' returned code to the Enabled state of that panel's controls. The titles set in the first part
''' also decide which register address each read uses. A timeout sets CommError on the main window,
''' which cuts short every later wait.
''' </summary>
Public Class InitTune
    ''' <summary>
    ''' Function to display the tuning page 
    ''' </summary>
    ''' <param name="SetupInfoTemp">Setup Info class containing the global setup info</param>
    ''' <param name="ComPort">Serial comunications instance</param>
    ''' <param name="Tune">The tuning window</param>
    ''' <param name="ControlMain">The main window</param>
    Public Shared Sub Display(SetupInfoTemp As SetupInfo, ComPort As AxMBAXPLib.AxMbaxp, Tune As Tune, ControlMain As Main1)
        ' Holds the raw control-action code returned by each read; the same variable is reused for
        ' panels 1 to 4, so each Select Case must come right after its own read.
        Dim iResp As Short
        ' Device address for every Modbus read below, taken once from the setup info.
        Dim NetworkAddr As Integer = SetupInfoTemp.NetworkAddr

        ' Every panel and cascade range box starts hidden so that panels left on by an earlier
        ' call for another configuration do not stay on; the layouts below only ever turn panels
        ' on, and the reads further down run only for panels that end up visible.
        Tune.PIDGrpBx1.Visible = False
        Tune.PIDGrpBx2.Visible = False
        Tune.PIDGrpBx3.Visible = False
        Tune.PIDGrpBx4.Visible = False
        Tune.OuterPIDGrpBx1.Visible = False
        Tune.OuterPIDGrpBx2.Visible = False
        Tune.CascadeRangeGrpBx1.Visible = False
        Tune.CascadeRangeGrpBx2.Visible = False
        ' F4ChannelNumber picks one of three layouts: above 9, any value below 4 except 0, or
        ' exactly 0. Values from 4 through 9 match none of them, so every panel stays hidden and
        ' no register is read.
        If SetupInfoTemp.F4ChannelNumber > 9 Then

            ' Panel 1 is shown here only when ZoneButton1 is exactly "YES"; a ZoneLoopComboBox
            ' value of 0 gives a plain loop titled from the main window's PV1Title.
            If ((SetupInfoTemp.ZoneButton1 = "YES") AndAlso SetupInfoTemp.ZoneLoopComboBox1 = 0 AndAlso SetupInfoTemp.ZoneLoopComboBox1 = 0) Then
                Tune.PIDGrpBx1.Visible = True
                ' This exact "Control Loop 1" text is what the read section compares against to
                ' choose ControlActionAddr1 for panel 1.
                Tune.PIDGrpBx1.Text = "Control Loop 1"
                Tune.OuterPIDGrpBx1.Visible = False
                Tune.InnerPIDGrpBx1.Text = ControlMain.PV1Title & " PID Loop"
                ' The dead band button caption switches between "Dead Band" for a plain loop and
                ' "Outer Dead Band" for a cascade.
                Tune.DeadBandBtn1.Text = "Dead Band"
            End If
            'if input 1 is cascaded
            If ((SetupInfoTemp.ZoneButton1 = "YES") AndAlso SetupInfoTemp.ZoneLoopComboBox1 = 1) Then
                ' Cascade form of panel 1: the outer group takes its title from CascadePriInput1
                ' and the cascade range box is shown; InnerPIDGrpBx1 is not retitled in this
                ' block, so it keeps whatever caption it already had.
                Tune.PIDGrpBx1.Text = "Cascade Loop 1"
                Tune.OuterPIDGrpBx1.Visible = True
                Tune.OuterPIDGrpBx1.Text = ControlMain.CascadePriInput1 & " Outer PID Loop"
                Tune.PIDGrpBx1.Visible = True
                Tune.CascadeRangeGrpBx1.Visible = True
                Tune.DeadBandBtn1.Text = "Outer Dead Band"
            End If

            ' Panel 2 appears in this layout only as a plain loop, when ZoneButton2 is "YES" and
            ' its combo is 0.
            If ((SetupInfoTemp.ZoneButton2 = "YES") AndAlso SetupInfoTemp.ZoneLoopComboBox2 = 0) Then
                ' The read section matches this exact "Control Loop 2" text to pick
                ' ControlActionAddr2 when Cascade1Used is false.
                Tune.PIDGrpBx2.Text = "Control Loop 2"
                Tune.OuterPIDGrpBx2.Visible = False
                Tune.InnerPIDGrpBx2.Text = ControlMain.PV2Title & " PID Loop"
                Tune.PIDGrpBx2.Visible = True
                Tune.DeadBandBtn2.Text = "Dead Band"
            End If

            If (SetupInfoTemp.ZoneLoopComboBox2 = 1) Then
                Tune.PIDGrpBx1.Text = "Cascade Loop 1"
                Tune.OuterPIDGrpBx1.Visible = True
                Tune.InnerPIDGrpBx1.Text = ControlMain.CascadeSecInput1 & " Inner PID Loop"
                Tune.PIDGrpBx1.Visible = True
                Tune.CascadeRangeGrpBx1.Visible = True
                Tune.DeadBandBtn2.Text = "Outer Dead Band"
            End If

        End If



        'If Input 1 is cascade and Input 2 is standalone 
        If ((SetupInfoTemp.F4ChannelNumber < 4) And SetupInfoTemp.F4ChannelNumber <> 0) Then
            ' With ZoneLoopComboBox1 at 0, panel 1 is a plain loop whose inner title is the fixed
            ' text " PID Loop", with no input name in front.
            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                Tune.PIDGrpBx1.Visible = True
                ' Same exact title as in the first layout, so the read for panel 1 uses
                ' ControlActionAddr1 here too.
                Tune.PIDGrpBx1.Text = "Control Loop 1"
                Tune.OuterPIDGrpBx1.Visible = False
                Tune.InnerPIDGrpBx1.Text = " PID Loop"
            End If
            ' With ZoneLoopComboBox1 at 1, panel 1 becomes a cascade with its outer group and
            ' range box shown; only the inner title is set, so the outer group keeps its existing
            ' caption.
            If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
                Tune.PIDGrpBx1.Text = "Cascade Loop 1"
                Tune.OuterPIDGrpBx1.Visible = True
                Tune.InnerPIDGrpBx1.Text = "Inner PID Loop"
                Tune.PIDGrpBx1.Visible = True
                Tune.CascadeRangeGrpBx1.Visible = True
            End If
            ' Panel 2 has no cascade form in this layout and is shown only when its combo is 0.
            If SetupInfoTemp.ZoneLoopComboBox2 = 0 Then
                Tune.PIDGrpBx2.Text = "Control Loop 2"
                Tune.OuterPIDGrpBx2.Visible = False
                Tune.InnerPIDGrpBx2.Text = ControlMain.PV2Title & " PID Loop"
                Tune.PIDGrpBx2.Visible = True
            End If
        End If

        'If Input 1 is stand alone and Input 2 is cascade 
        If (SetupInfoTemp.F4ChannelNumber = 0) Then

            ' WELVIMEXConfig is compared as a string code. Each listed code decides how many panels
            ' exist and whether panel 1, and from "A" on also panel 2, is a cascade. A code not
            ' listed, such as "5", leaves all panels hidden. Within each case a panel is shown
            ' only if its LoopN flag is exactly "YES".
            Select Case SetupInfoTemp.WELVIMEXConfig
                Case "1"
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ' Codes "1" to "4" give plain loops only: code N can show panels 1 to N,
                        ' each titled from the zone name with the same number plus " Control
                        ' Loop".
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                        Tune.OuterPIDGrpBx1.Visible = False
                        Tune.InnerPIDGrpBx1.Text = " PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                    End If


                Case "2"
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                        Tune.OuterPIDGrpBx1.Visible = False
                        Tune.InnerPIDGrpBx1.Text = " PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                    End If


                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        ' Panel 2's inner title uses PV2Title from the main window, while panel
                        ' 1's inner title stays the fixed " PID Loop" text.
                        Tune.InnerPIDGrpBx2.Text = ControlMain.PV2Title & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                    End If

                Case "3"
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                        Tune.OuterPIDGrpBx1.Visible = False
                        Tune.InnerPIDGrpBx1.Text = " PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        Tune.InnerPIDGrpBx2.Text = ControlMain.PV2Title & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True

                    End If
                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ' Panels 3 and 4 have no inner or outer sub-groups to set, only their own
                        ' title and visibility.
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If

                Case "4"
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                        Tune.OuterPIDGrpBx1.Visible = False
                        Tune.InnerPIDGrpBx1.Text = " PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        Tune.InnerPIDGrpBx2.Text = ControlMain.PV2Title & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True

                    End If
                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If

                    'Input 4
                    If SetupInfoTemp.Loop4 = "YES" Then
                        Tune.PIDGrpBx4.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                        Tune.PIDGrpBx4.Visible = True
                    End If

                Case "6"
                    's1, NotUsed, s3, NotUsed
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        ' Codes "6" to "C" all make panel 1 a cascade: the outer group is titled
                        ' from ZoneName1, the inner group from CASInnerName1 in the setup info,
                        ' and the first range box is shown.
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                Case "7"
                    's1, NotUsed, s3, NotUsed
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ' From code "7" on, panel 2 takes its titles from ZoneName3, not
                        ' ZoneName2. Under codes "7" to "9" each zone name number runs one ahead
                        ' of the panel number; for example, code "9" titles panel 2 from
                        ' ZoneName3, panel 3 from ZoneName4 and panel 4 from ZoneName5.
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        Tune.InnerPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                    End If

                Case "8"
                    's1, NotUsed, s3, s4
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        Tune.InnerPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                    End If
                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If
                Case "9"
                    's1, NotUsed, s4, s5
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Control Loop"
                        Tune.OuterPIDGrpBx2.Visible = False
                        Tune.InnerPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                    End If

                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName4 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If

                    'Input4 
                    If SetupInfoTemp.Loop4 = "YES" Then
                        Tune.PIDGrpBx4.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                        Tune.PIDGrpBx4.Visible = True
                    End If
                Case "A"
                    's1, s2, s3, NotUsed
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        ' Codes "A", "B" and "C" also make panel 2 a cascade: outer title from
                        ' ZoneName3, inner title from the main window's CascadeSecInput2, and the
                        ' second range box shown. The group title is written twice with the same
                        ' value, so the second write changes nothing.
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.OuterPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Outer PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True

                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.InnerPIDGrpBx2.Text = ControlMain.CascadeSecInput2 & " Inner PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True
                    End If

                Case "B"
                    's1, s2, s4,  NotUsed
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.OuterPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Outer PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True

                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.InnerPIDGrpBx2.Text = ControlMain.CascadeSecInput2 & " Inner PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True
                    End If
                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        ' With panel 2 as a cascade, codes "B" and "C" run two zone names ahead
                        ' for later panels: panel 3 is titled from ZoneName5 and, under "C", panel
                        ' 4 from ZoneName6.
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If

                Case "C"
                    's1, s2, s4, s6
                    'Input 1
                    If SetupInfoTemp.Loop1 = "YES" Then
                        Tune.PIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Outer PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                        Tune.OuterPIDGrpBx1.Visible = True
                        Tune.InnerPIDGrpBx1.Text = SetupInfoTemp.CASInnerName1 & " Inner PID Loop"
                        Tune.PIDGrpBx1.Visible = True
                        Tune.CascadeRangeGrpBx1.Visible = True
                    End If

                    'Input 2
                    If SetupInfoTemp.Loop2 = "YES" Then
                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.OuterPIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Outer PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True

                        Tune.PIDGrpBx2.Text = SetupInfoTemp.ZoneName3 & " Cascade Loop"
                        Tune.OuterPIDGrpBx2.Visible = True
                        Tune.InnerPIDGrpBx2.Text = ControlMain.CascadeSecInput2 & " Inner PID Loop"
                        Tune.PIDGrpBx2.Visible = True
                        Tune.CascadeRangeGrpBx2.Visible = True
                    End If

                    'Input 3
                    If SetupInfoTemp.Loop3 = "YES" Then
                        Tune.PIDGrpBx3.Text = SetupInfoTemp.ZoneName5 & " Control Loop"
                        Tune.PIDGrpBx3.Visible = True
                    End If
                    'Input 4
                    If SetupInfoTemp.Loop4 = "YES" Then
                        Tune.PIDGrpBx4.Text = SetupInfoTemp.ZoneName6 & " Control Loop"
                        Tune.PIDGrpBx4.Visible = True
                    End If

            End Select

        End If

        'Disable Heat button for CoolOnly and disable cool button for HeatOnly
        If Tune.PIDGrpBx1.Visible = True Then
            ' The register is chosen by the exact title set above. Only the literal "Control Loop
            ' 1" reads ControlActionAddr1; every other title, including zone-named and cascade
            ' titles, reads CascadeControlActionAddr1. Changing a title string above therefore
            ' changes which register is read.
            If Tune.PIDGrpBx1.Text = "Control Loop 1" Then
                ' Every read uses index 0 of the ActiveX control for the request, the send, the
                ' busy check and the result. Each panel's value must therefore be taken from
                ' Register before the next panel queues its own read.
                ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr1, 1, 500)
            Else
                ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.CascadeControlActionAddr1, 1, 500)
            End If
            ' UpdateOnce sends the queued read. The loop then polls IsBusy until the reply
            ' arrives, the TimeoutCount passes run out, or CommError is already set.
            ComPort.UpdateOnce(0)
            Dim TimeCount As Integer = 0
            ' TimeCount counts loop passes, not milliseconds, so the real wait depends on how fast
            ' IsBusy returns. With a TimeoutCount of 1000, the 1000th pass shows the message and
            ' sets CommError, and the loop then stops because TimeCount is no longer below the
            ' limit.
            Do While ComPort.IsBusy(0) And TimeCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                TimeCount += 1
                If TimeCount = MainStartup.TimeoutCount Then
                    MessageBox.Show("202-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ' Every wait checks CommError, so setting it here makes each later wait in
                    ' this call end at once. The message therefore shows at most once per call,
                    ' and never if CommError was already set on entry.
                    ControlMain.CommError = True
                End If
            Loop
            ' Register(0, 0) gives the first value returned by the read queued on index 0.
            iResp = ComPort.Register(0, 0)
            ' Only the four codes below change the panel's controls; any other value matches no
            ' Case and leaves each button and label with the Enabled state it already had, which
            ' may come from an earlier call. The outer heat and cool controls follow the inner
            ' ones in every case.
            Select Case iResp
                Case 62 'Off
                    Tune.HeatPBBtn1.Enabled = False
                    Tune.HeatPBLbl1.Enabled = False
                    Tune.CoolPBBtn1.Enabled = False
                    Tune.CoolPBLbl1.Enabled = False
                    Tune.OuterHeatPBBtn1.Enabled = False
                    Tune.OuterHeatPBLbl1.Enabled = False
                    Tune.OuterCoolPBBtn1.Enabled = False
                    Tune.OuterCoolPBLbl1.Enabled = False
                Case 20 'Cool Only
                    Tune.HeatPBBtn1.Enabled = False
                    Tune.HeatPBLbl1.Enabled = False
                    Tune.CoolPBBtn1.Enabled = True
                    Tune.CoolPBLbl1.Enabled = True
                    Tune.OuterHeatPBBtn1.Enabled = False
                    Tune.OuterHeatPBLbl1.Enabled = False
                    Tune.OuterCoolPBBtn1.Enabled = True
                    Tune.OuterCoolPBLbl1.Enabled = True
                Case 36 'Heat Only
                    Tune.HeatPBBtn1.Enabled = True
                    Tune.HeatPBLbl1.Enabled = True
                    Tune.CoolPBBtn1.Enabled = False
                    Tune.CoolPBLbl1.Enabled = False
                    Tune.OuterHeatPBBtn1.Enabled = True
                    Tune.OuterHeatPBLbl1.Enabled = True
                    Tune.OuterCoolPBBtn1.Enabled = False
                    Tune.OuterCoolPBLbl1.Enabled = False
                Case 13 'Heat Cool
                    Tune.HeatPBBtn1.Enabled = True
                    Tune.HeatPBLbl1.Enabled = True
                    Tune.CoolPBBtn1.Enabled = True
                    Tune.CoolPBLbl1.Enabled = True
                    Tune.OuterHeatPBBtn1.Enabled = True
                    Tune.OuterHeatPBLbl1.Enabled = True
                    Tune.OuterCoolPBBtn1.Enabled = True
                    Tune.OuterCoolPBLbl1.Enabled = True
            End Select
        End If

        'for a single loop controller the control action address for loop 1 is also
        'used to load the current control action of loop 2. therefore if cascade 1 is used
        'and the tune page shows "Control Loop 1" in the loop 2 object, load it with the
        'contents of addr 1 instead of addr 2
        If Tune.PIDGrpBx2.Visible = True Then
            ' When Cascade1Used is false, the exact title "Control Loop 2" picks
            ' ControlActionAddr2 and any other title picks CascadeControlActionAddr2.
            If ControlMain.Cascade1Used = False Then

                If Tune.PIDGrpBx2.Text = "Control Loop 2" Then
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr2, 1, 500)
                Else
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.CascadeControlActionAddr2, 1, 500)
                End If
            Else
                If Tune.PIDGrpBx2.Text = "Control Loop 1" Then
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr1, 1, 500)
                Else
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.CascadeControlActionAddr2, 1, 500)
                End If
            End If
            ' Same send-and-poll wait as for panel 1, with message number 203 so that a failure on
            ' panel 2 can be told apart.
            ComPort.UpdateOnce(0)
            Dim TimeCount As Integer = 0
            Do While ComPort.IsBusy(0) And TimeCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                TimeCount += 1
                If TimeCount = MainStartup.TimeoutCount Then
                    MessageBox.Show("203-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            iResp = ComPort.Register(0, 0)
            ' Panel 2 maps the same four codes to its own inner and outer heat and cool controls;
            ' here the outer cool label is named OuterCoolLbl2.
            Select Case iResp
                Case 62 'Off
                    Tune.HeatPBBtn2.Enabled = False
                    Tune.HeatPBLbl2.Enabled = False
                    Tune.CoolPBBtn2.Enabled = False
                    Tune.CoolPBLbl2.Enabled = False
                    Tune.OuterHeatPBBtn2.Enabled = False
                    Tune.OuterHeatPBLbl2.Enabled = False
                    Tune.OuterCoolPBBtn2.Enabled = False
                    Tune.OuterCoolLbl2.Enabled = False
                Case 20 'Cool Only
                    Tune.HeatPBBtn2.Enabled = False
                    Tune.HeatPBLbl2.Enabled = False
                    Tune.CoolPBBtn2.Enabled = True
                    Tune.CoolPBLbl2.Enabled = True
                    Tune.OuterHeatPBBtn2.Enabled = False
                    Tune.OuterHeatPBLbl2.Enabled = False
                    Tune.OuterCoolPBBtn2.Enabled = True
                    Tune.OuterCoolLbl2.Enabled = True
                Case 36 'Heat Only
                    Tune.HeatPBBtn2.Enabled = True
                    Tune.HeatPBLbl2.Enabled = True
                    Tune.CoolPBBtn2.Enabled = False
                    Tune.CoolPBLbl2.Enabled = False
                    Tune.OuterHeatPBBtn2.Enabled = True
                    Tune.OuterHeatPBLbl2.Enabled = True
                    Tune.OuterCoolPBBtn2.Enabled = False
                    Tune.OuterCoolLbl2.Enabled = False
                Case 13 'Heat Cool
                    Tune.HeatPBBtn2.Enabled = True
                    Tune.HeatPBLbl2.Enabled = True
                    Tune.CoolPBBtn2.Enabled = True
                    Tune.CoolPBLbl2.Enabled = True
                    Tune.OuterHeatPBBtn2.Enabled = True
                    Tune.OuterHeatPBLbl2.Enabled = True
                    Tune.OuterCoolPBBtn2.Enabled = True
                    Tune.OuterCoolLbl2.Enabled = True
            End Select
        End If

        ' Panels 3 and 4 have no outer PID group, so their reads only toggle the inner heat and
        ' cool buttons and labels.
        If Tune.PIDGrpBx3.Visible = True Then
            ' The first branch runs unless both Cascade1Used and Cascade2Used are true; it queues
            ' a read only when panel 3's title contains "Control".
            If ControlMain.Cascade1Used = False Or ControlMain.Cascade2Used = False Then
                If Tune.PIDGrpBx3.Text.Contains("Control") Then
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr3, 1, 500)
                End If
            Else
                If Tune.PIDGrpBx4.Text.Contains("Control") Then
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr2, 1, 500)
                Else
                    ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.CascadeControlActionAddr2, 1, 500)
                End If
            End If
            ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr3, 1, 500)

            ' Same wait as for the earlier panels, with message number 204.
            ComPort.UpdateOnce(0)
            Dim TimeCount As Integer = 0
            Do While ComPort.IsBusy(0) And TimeCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                TimeCount += 1
                If TimeCount = MainStartup.TimeoutCount Then
                    MessageBox.Show("204-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            iResp = ComPort.Register(0, 0)
            ' Same code mapping as for panels 1 and 2, applied only to panel 3's four inner
            ' controls; an unlisted code leaves them unchanged.
            Select Case iResp
                Case 62 'Off
                    Tune.HeatPBBtn3.Enabled = False
                    Tune.HeatPBLbl3.Enabled = False
                    Tune.CoolPBBtn3.Enabled = False
                    Tune.CoolPBLbl3.Enabled = False
                Case 20 'Cool Only
                    Tune.HeatPBBtn3.Enabled = False
                    Tune.HeatPBLbl3.Enabled = False
                    Tune.CoolPBBtn3.Enabled = True
                    Tune.CoolPBLbl3.Enabled = True
                Case 36 'Heat Only
                    Tune.HeatPBBtn3.Enabled = True
                    Tune.HeatPBLbl3.Enabled = True
                    Tune.CoolPBBtn3.Enabled = False
                    Tune.CoolPBLbl3.Enabled = False
                Case 13 'Heat Cool
                    Tune.HeatPBBtn3.Enabled = True
                    Tune.HeatPBLbl3.Enabled = True
                    Tune.CoolPBBtn3.Enabled = True
                    Tune.CoolPBLbl3.Enabled = True
            End Select
        End If

        ' Panel 4 always reads ControlActionAddr4 with no title check, since the layouts above
        ' only ever give panel 4 a plain loop title.
        If Tune.PIDGrpBx4.Visible = True Then
            ComPort.ReadHoldingRegisters(0, NetworkAddr, ControlMain.ControlActionAddr4, 1, 500)
            ComPort.UpdateOnce(0)
            Dim TimeCount As Integer = 0
            Do While ComPort.IsBusy(0) And TimeCount < MainStartup.TimeoutCount And ControlMain.CommError = False
                TimeCount += 1
                If TimeCount = MainStartup.TimeoutCount Then
                    ' Message number 205 marks a timeout on panel 4's read, which is the last read
                    ' of the call.
                    MessageBox.Show("205-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            Loop
            iResp = ComPort.Register(0, 0)
            ' Same mapping as for panel 3, applied to panel 4's heat and cool buttons and labels.
            Select Case iResp
                Case 62 'Off
                    Tune.HeatPBBtn4.Enabled = False
                    Tune.HeatPBLbl4.Enabled = False
                    Tune.CoolPBBtn4.Enabled = False
                    Tune.CoolPBLbl4.Enabled = False
                Case 20 'Cool Only
                    Tune.HeatPBBtn4.Enabled = False
                    Tune.HeatPBLbl4.Enabled = False
                    Tune.CoolPBBtn4.Enabled = True
                    Tune.CoolPBLbl4.Enabled = True
                Case 36 'Heat Only
                    Tune.HeatPBBtn4.Enabled = True
                    Tune.HeatPBLbl4.Enabled = True
                    Tune.CoolPBBtn4.Enabled = False
                    Tune.CoolPBLbl4.Enabled = False
                Case 13 'Heat Cool
                    Tune.HeatPBBtn4.Enabled = True
                    Tune.HeatPBLbl4.Enabled = True
                    Tune.CoolPBBtn4.Enabled = True
                    Tune.CoolPBLbl4.Enabled = True
            End Select
        End If

    End Sub
End Class
