''' <summary>
''' Applies a saved controller setup to the open forms in one pass. First it names the controller's
''' graph legend tab and stores fixed Modbus register addresses on the main form. It then queries
''' the controller for its active profile, temperature units, three display divisors and two alarm
''' sources. Next it hides every zone, event and alarm control and shows again only those the setup
''' enables, and finally writes the digital-input registers for each enabled input. All Modbus
''' traffic reuses update group 0 of the ActiveX control, so each request is configured, sent once
''' and waited on before the next request reconfigures that group.
''' </summary>
Public Class F4SetupExit

    ''' <summary>
    ''' Runs top to bottom with no early exit, even after a communications timeout. The control
    ''' changes only work because the blocks run in this order: everything is hidden first, then
    ''' zones 1, 2 and 3 are applied, then the "NO" blocks, events and alarms. A later block that
    ''' touches the same label replaces the earlier text or visibility. Because it sets form
    ''' controls directly, shows message boxes and spins in wait loops, it must be called on the UI
    ''' thread, and the window stays unresponsive until every request finishes.
    ''' </summary>
    Public Shared Sub SaveAdresses(ComPort As AxMBAXPLib.AxMbaxp, ControlMain As Main1, SetupInfoTemp As SetupInfo, ControlForm As Control1, DataLogSetup As DataLogSetup, SetupGraph As SetupGraph, ProfileEditor As ProfileEditor, DataLogSettingsTemp As DataLogSettings)

        ' Holds the ActiveX return codes, which are overwritten without being examined, and is
        ' also the counter for each busy wait, so it is set back to 0 before every wait loop.
        ' Whether a request worked is judged only by IsBusy, the counter and CommError.
        Dim ResVal As Integer
        Dim F4ProfileNumber As Short
        ' Collects the result of all digital-input writes so that only one error message is shown
        ' at the end, however many of those writes failed.
        Dim CommandOK As Boolean
        'set the f4 names in the graph legend tabs
        Select Case (SetupInfoTemp.WelvimexNumber)
            ' Only the legend tab matching the controller number gets the setup name. Any number
            ' outside 1 to 50, such as 0 or 51, matches no case and leaves every tab unchanged.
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
        'set all of the addresses
        ControlMain.ZoneTempAddr1 = 100
        ControlMain.ZoneTempAddr2 = 104
        ControlMain.ZoneTempAddr3 = 108
        ControlMain.SetPoint1Addr = 300
        ControlMain.SetPoint2Addr = 319
        ControlMain.HeatPower1Addr = 103
        ControlMain.CoolPower1Addr = 107
        ControlMain.HeatPower2Addr = 111
        ControlMain.CoolPower2Addr = 115
        ControlMain.Mode1Addr = 2730
        ControlMain.ProfileStatusAddr = 200
        ControlMain.StepTypeAddr = 4102
        ControlMain.StepNumberAddr = 4101
        ControlMain.StepTimeHrAddr = 4119
        ControlMain.StepTimeMinAddr = 4120
        ControlMain.StepTimeSecAddr = 4119
        ControlMain.TotalTimeHrAddr = 0
        ControlMain.TotalTimeMinAddr = 0
        ControlMain.AlarmStatus1Addr = 102
        ControlMain.AlarmStatus2Addr = 106
        ControlMain.ZoneTempAddr1 = 100
        ControlMain.ZoneTempAddr2 = 104
        ControlMain.ZoneTempAddr3 = 108
        ControlMain.TargetSetpointAddr = 4129
        ControlMain.TargetSetpointAddr2 = 4130
        ControlMain.CurrentSetpointAddr = 4122
        ControlMain.SetPoint1Addr = 300
        ControlMain.SetPoint2Addr = 319
        ControlMain.HighAlarm1Addr = 302
        ControlMain.HighAlarm2Addr = 321
        ControlMain.LowAlarm1Addr = 302
        ControlMain.LowAlarm2Addr = 321
        ' Event output addresses are spaced 10 apart, so event n uses 2000 + 10 × (n − 1). For
        ' example, Event5Addr is 2040 and Event8Addr is 2070.
        ControlMain.Event1Addr = 2000
        ControlMain.Event2Addr = 2010
        ControlMain.Event3Addr = 2020
        ControlMain.Event4Addr = 2030
        ControlMain.Event5Addr = 2040
        ControlMain.Event6Addr = 2050
        ControlMain.Event7Addr = 2060
        ControlMain.Event8Addr = 2070
        ControlMain.CascadeSingleSPAddr1 = 1925
        ControlMain.IntAddr1 = 500
        ControlMain.IntAddr2 = 2500
        'hide all zones, part of f4 setup change
        ControlMain.OpenLoopDetectAlarmsMenuItem.Visible = False
        ' Everything starts hidden so that controls left visible by an earlier call do not survive
        ' a change of zone setup. The zone blocks below turn on again only what the new setup
        ' uses.
        ControlMain.ZonePanel1.Visible = False
        ControlMain.ZonePanel2.Visible = False
        ControlMain.ZonePanel3.Visible = False
        ControlMain.ZonePanel4.Visible = False
        ControlMain.ZoneSetpointsCard1.Visible = False
        ControlMain.ZoneSetpointsCard2.Visible = False
        ControlMain.LimitPanel.Visible = False
        ControlMain.ZoneValue1.Visible = False
        ControlMain.Zone1Lbl.Visible = False
        ControlMain.ZoneValue2.Visible = False
        ControlMain.Zone2Lbl.Visible = False
        ControlMain.ZoneValue3.Visible = False
        ControlMain.Zone3Lbl.Visible = False
        ControlMain.ZoneValue4.Visible = False
        ControlMain.Zone4Lbl.Visible = False
        ControlMain.SPValue1.Visible = False
        ControlMain.SPLbl1.Visible = False
        ControlMain.SPValue2.Visible = False
        ControlMain.SPLbl2.Visible = False
        ControlMain.SPValue3.Visible = False
        ControlMain.SPLbl3.Visible = False
        ControlMain.SPValue4.Visible = False
        ControlMain.SPLbl4.Visible = False
        ControlMain.CascadeInner1.Visible = False
        ControlMain.CascadeInner2.Visible = False
        ControlMain.CascadeInnerValueLbl1.Visible = False
        ControlMain.CascadeInnerValueLbl2.Visible = False
        ControlMain.PIDHeatLbl1.Visible = False
        ControlMain.PIDHeatValue1.Visible = False
        ControlMain.PIDCoolLbl1.Visible = False
        ControlMain.PIDCoolValue1.Visible = False
        ControlMain.PIDHeatLbl2.Visible = False
        ControlMain.PIDHeatValue2.Visible = False
        ControlMain.PIDCoolLbl2.Visible = False
        ControlMain.PIDCoolValue2.Visible = False
        ControlMain.PIDHeatLbl3.Visible = False
        ControlMain.PIDHeatValue3.Visible = False
        ControlMain.PIDCoolLbl3.Visible = False
        ControlMain.PIDCoolValue3.Visible = False
        ControlMain.PIDHeatLbl4.Visible = False
        ControlMain.PIDHeatValue4.Visible = False
        ControlMain.PIDCoolLbl4.Visible = False
        ControlMain.PIDCoolValue4.Visible = False
        'Read this to find out what loop type is being used in the currently selected F4 Profile
        'query the F4 for current F4 profile
        ResVal = ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 4000, MainStartup.UpdateRate0)
        ResVal = ComPort.set_Register(0, 0, 1)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        ResVal = 0
        ' Spins without sleeping while group 0 is busy. The counter counts loop passes, not time,
        ' so how long it waits before giving up depends on MainStartup.TimeoutCount and on machine
        ' speed. On the pass where the counter reaches the limit, the numbered message appears and
        ' CommError is set, and the loop ends. The wait runs even if CommError is already true on
        ' entry. The same block follows every request below, each with its own message
        ' number, so a report identifies which request stalled.
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("193-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        ' Any wait that ended below the limit counts as success and clears CommError. That
        ' includes a loop that never ran because the control was already idle. After a timeout
        ' the counter equals the limit, so the flag stays set.
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False
        'read back the f4 profile number
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4ProfileNumberAddr, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ' The preceding lines reconfigured group 0 as a one-register read of F4ProfileNumberAddr
        ' and started it. The counter is reset here so this wait gets the full limit again.
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("194-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False
        'determine what current profile is the F4 in then put the appropriate numebr in the current profile address
        F4ProfileNumber = ComPort.get_Register(0, 0)
        ' Cleared on every call. No branch of the profile selection sets it back to true.
        ControlMain.F4ProfileIsZero = False
        ' Profiles 0 and 1 both map to 3500, and every later profile adds 10. The rule is 3500 +
        ' 10 × (n − 1) for n from 1 to 40, so profile 5 gives 3540 and profile 40 gives 3890. A
        ' number outside 0 to 40 matches no case and leaves CurrentProfileAddr as it was.
        Select Case (F4ProfileNumber)
            Case 0
                ControlMain.CurrentProfileAddr = 3500
            Case 1
                ControlMain.CurrentProfileAddr = 3500
            Case 2
                ControlMain.CurrentProfileAddr = 3510
            Case 3
                ControlMain.CurrentProfileAddr = 3520
            Case 4
                ControlMain.CurrentProfileAddr = 3530
            Case 5
                ControlMain.CurrentProfileAddr = 3540
            Case 6
                ControlMain.CurrentProfileAddr = 3550
            Case 7
                ControlMain.CurrentProfileAddr = 3560
            Case 8
                ControlMain.CurrentProfileAddr = 3570
            Case 9
                ControlMain.CurrentProfileAddr = 3580
            Case 10
                ControlMain.CurrentProfileAddr = 3590
            Case 11
                ControlMain.CurrentProfileAddr = 3600
            Case 12
                ControlMain.CurrentProfileAddr = 3610
            Case 13
                ControlMain.CurrentProfileAddr = 3620
            Case 14
                ControlMain.CurrentProfileAddr = 3630
            Case 15
                ControlMain.CurrentProfileAddr = 3640
            Case 16
                ControlMain.CurrentProfileAddr = 3650
            Case 17
                ControlMain.CurrentProfileAddr = 3660
            Case 18
                ControlMain.CurrentProfileAddr = 3670
            Case 19
                ControlMain.CurrentProfileAddr = 3680
            Case 20
                ControlMain.CurrentProfileAddr = 3690
            Case 21
                ControlMain.CurrentProfileAddr = 3700
            Case 22
                ControlMain.CurrentProfileAddr = 3710
            Case 23
                ControlMain.CurrentProfileAddr = 3720
            Case 24
                ControlMain.CurrentProfileAddr = 3730
            Case 25
                ControlMain.CurrentProfileAddr = 3740
            Case 26
                ControlMain.CurrentProfileAddr = 3750
            Case 27
                ControlMain.CurrentProfileAddr = 3760
            Case 28
                ControlMain.CurrentProfileAddr = 3770
            Case 29
                ControlMain.CurrentProfileAddr = 3780
            Case 30
                ControlMain.CurrentProfileAddr = 3790
            Case 31
                ControlMain.CurrentProfileAddr = 3800
            Case 32
                ControlMain.CurrentProfileAddr = 3810
            Case 33
                ControlMain.CurrentProfileAddr = 3820
            Case 34
                ControlMain.CurrentProfileAddr = 3830
            Case 35
                ControlMain.CurrentProfileAddr = 3840
            Case 36
                ControlMain.CurrentProfileAddr = 3850
            Case 37
                ControlMain.CurrentProfileAddr = 3860
            Case 38
                ControlMain.CurrentProfileAddr = 3870
            Case 39
                ControlMain.CurrentProfileAddr = 3880
            Case 40
                ControlMain.CurrentProfileAddr = 3890
        End Select

        'first zone defaults
        Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
            ' The empty Catch swallows any exception. If one assignment fails, the remaining lines
            ' in the same Try are skipped without notice while the method carries on. The same
            ' holds for every Try block in this method, so keep the order of lines inside each one
            ' in mind when adding to it.
            DataLogSetup.MonitorGrpBx.Visible = False
            DataLogSetup.CurSPCkBx1.Visible = False
            DataLogSetup.CurSPCkBx2.Visible = False
            DataLogSetup.CurSPCkBx3.Visible = False
            DataLogSetup.CurSPCkBx4.Visible = False
        Catch
        End Try
        ' Reads register 901 through group 0. Its value selects the display temperature units set
        ' a few lines below.
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 901, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("196-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False
        ' A raw value of 0 turns Units into the degree sign followed by "F". Any other value turns
        ' it into the degree sign followed by "C". After a timeout the register is not read and
        ' the units keep their previous text. ProfileUnits1 set here lasts only when no later
        ' zone branch runs: enabling zone 1, or zone 3 with loop type 0, replaces it with
        ' SetupInfoTemp.Unit1.
        If ControlMain.CommError = False Then
            ControlMain.Units = ComPort.get_Register(0, 0)
            If ControlMain.Units = 0 Then
                ControlMain.Units = Chr(176) & "F"
                ControlMain.ProfileUnits1 = Chr(176) & "F"
            Else
                ControlMain.Units = Chr(176) & "C"
                ControlMain.ProfileUnits1 = Chr(176) & "C"
            End If
        End If

        ' The first of three identical divisor reads. Each reads one register whose address is
        ' held on the main form, waits, and then turns the raw code into a multiplier of ten.
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4DivisorAddr1, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("197-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ControlMain.F4Divisor1 = ComPort.get_Register(0, 0)
        ' The raw code replaces the value and is then mapped in place: 0 becomes 1, 1 becomes 10,
        ' 2 becomes 100 and 3 becomes 1000. A code of 4 or more, or a stale value after a timeout,
        ' is left as the raw number.
        Select Case ControlMain.F4Divisor1
            Case 0
                ControlMain.F4Divisor1 = 1
            Case 1
                ControlMain.F4Divisor1 = 10
            Case 2
                ControlMain.F4Divisor1 = 100
            Case 3
                ControlMain.F4Divisor1 = 1000
        End Select

        ' Same read and mapping as the first divisor, using F4DivisorAddr2 and stored in
        ' F4Divisor2.
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4DivisorAddr2, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("198-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ' Mapped with the same code table: raw 2 becomes 100, and anything above 3 stays raw.
        ControlMain.F4Divisor2 = ComPort.get_Register(0, 0)
        Select Case ControlMain.F4Divisor2
            Case 0
                ControlMain.F4Divisor2 = 1
            Case 1
                ControlMain.F4Divisor2 = 10
            Case 2
                ControlMain.F4Divisor2 = 100
            Case 3
                ControlMain.F4Divisor2 = 1000
        End Select

        ' Same read and mapping again, using F4DivisorAddr3 and stored in F4Divisor3. All three
        ' divisors must be read before the alarm sources below, which copy one of them.
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4DivisorAddr3, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("199-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ControlMain.F4Divisor3 = ComPort.get_Register(0, 0)
        Select Case ControlMain.F4Divisor3
            Case 0
                ControlMain.F4Divisor3 = 1
            Case 1
                ControlMain.F4Divisor3 = 10
            Case 2
                ControlMain.F4Divisor3 = 100
            Case 3
                ControlMain.F4Divisor3 = 1000
        End Select
        'read Alarm setups for F4
        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4AlarmDivAddr1, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ' The preceding lines started a read of F4AlarmDivAddr1. Its value says which of the three
        ' divisors alarm 1 follows.
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("200-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ' A source of 0, 1 or 2 copies F4Divisor1, 2 or 3 into F4AlarmDivisor1. For example,
        ' source 1 with F4Divisor2 = 10 gives an alarm divisor of 10. Any other source leaves
        ' F4AlarmDivisor1 at its previous value.
        ControlMain.F4Alarm1Source = ComPort.get_Register(0, 0)
        Select Case ControlMain.F4Alarm1Source
            Case 0
                ControlMain.F4AlarmDivisor1 = ControlMain.F4Divisor1
            Case 1
                ControlMain.F4AlarmDivisor1 = ControlMain.F4Divisor2
            Case 2
                ControlMain.F4AlarmDivisor1 = ControlMain.F4Divisor3
        End Select

        ResVal = ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.F4AlarmDivAddr2, 1, MainStartup.UpdateRate0)
        'set the F4 setup as current profile
        ResVal = ComPort.UpdateOnce(0)
        ResVal = 0
        'make the program wait until MBAX isn't busy any more or until 5 seconds elapses
        Do While (ComPort.IsBusy(0) And ResVal < MainStartup.TimeoutCount)
            ResVal = ResVal + 1
            If ResVal = MainStartup.TimeoutCount Then
                MessageBox.Show("201-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                'determine if there is a communications error and set the flag
                ControlMain.CommError = True
            End If
        Loop
        If ResVal < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ' Alarm 2 uses the same source-to-divisor rule as alarm 1 and writes F4AlarmDivisor2. An
        ' unmatched source again keeps the old divisor.
        ControlMain.F4Alarm2Source = ComPort.get_Register(0, 0)
        Select Case ControlMain.F4Alarm2Source
            Case 0
                ControlMain.F4AlarmDivisor2 = ControlMain.F4Divisor1
            Case 1
                ControlMain.F4AlarmDivisor2 = ControlMain.F4Divisor2
            Case 2
                ControlMain.F4AlarmDivisor2 = ControlMain.F4Divisor3
        End Select


        'clear all db channel selections.  This is to make sure that output channels do not get crossed
        'if the loop type is changed for a particular zone
        ControlMain.CurSPLbl1.Visible = False
        ' Current-setpoint and zone 2 profile setpoint displays start hidden. The zone 1 and zone
        ' 2 branches below show them again only for loop types that have a setpoint.
        ControlMain.CurSPLbl2.Visible = False
        ControlMain.CurSPLbl3.Visible = False
        ControlMain.CurSPLbl4.Visible = False
        ControlMain.CurSPValue1.Visible = False
        ControlMain.CurSPValue2.Visible = False
        ControlMain.CurSPValue3.Visible = False
        ControlMain.CurSPValue4.Visible = False
        ControlMain.CurrentSetpoint2.Visible = False
        ControlMain.TargetSetpoint2.Visible = False
        ControlMain.TargetSPLbl2.Visible = False
        ControlMain.CurrentSPLbl2.Visible = False
        ControlMain.SetPointPanel.Visible = False
        ' These two data-log checkboxes are shown again only when zone 2 is a control loop (loop
        ' type 0).
        Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
            DataLogSetup.TargetSPCkBx2.Visible = False
            DataLogSetup.CurrentSPCkBx2.Visible = False
        Catch
        End Try
        ' The graph setup's analog group and current-setpoint controls are hidden, and no branch
        ' below shows them again. The zone blocks only rename and show the setpoint and heat/cool
        ' power traces.
        SetupGraph.AnalogGrpBx.Visible = False
        SetupGraph.CurSPBtn1.Visible = False
        SetupGraph.CurSPBtn2.Visible = False
        SetupGraph.CurSPBtn3.Visible = False
        SetupGraph.CurSPBtn4.Visible = False
        SetupGraph.CurSPCkBx1.Visible = False
        SetupGraph.CurSPCkBx2.Visible = False
        SetupGraph.CurSPCkBx3.Visible = False
        SetupGraph.CurSPBtn4.Visible = False
        SetupGraph.PIDCurSP1.Visible = False
        SetupGraph.PIDCurSP2.Visible = False
        SetupGraph.PIDCurSP3.Visible = False
        SetupGraph.PIDCurSP4.Visible = False
        SetupGraph.ProfileSPGrpBx2.Visible = False
        ' Trend running is forced on every time the setup is applied, whatever the user had chosen
        ' before.
        SetupGraph.TrendRunCkBx.Checked = True
        SetupGraph.UnitsCmboBx.SelectedIndex = 0            'this is a work-around on how to force the graph to start graphing again after the temperature units change
        'if the setup button has been changed
        ProfileEditor.ControlGrpBx1.Visible = False
        ProfileEditor.ControlGrpBx2.Visible = False
        DataLogSetup.ControlGrpBx1.Visible = False
        DataLogSetup.ControlGrpBx2.Visible = False
        ' All eight event-output log checkboxes start hidden. Only the outputs not marked "Not
        ' Used" in the event section below get theirs back, with the event name as text.
        DataLogSetup.EventOutCkBx1.Visible = False
        DataLogSetup.EventOutCkBx2.Visible = False
        DataLogSetup.EventOutCkBx3.Visible = False
        DataLogSetup.EventOutCkBx4.Visible = False
        DataLogSetup.EventOutCkBx5.Visible = False
        DataLogSetup.EventOutCkBx6.Visible = False
        DataLogSetup.EventOutCkBx7.Visible = False
        DataLogSetup.EventOutCkBx8.Visible = False
        ' The zone 2 tolerance checkboxes are shown again only when zone 2 is enabled, whatever
        ' its loop type.
        DataLogSetup.HighTolCkBx2.Visible = False
        DataLogSetup.LowTolCkBx2.Visible = False
        'select actions based on how zones are used
        If (SetupInfoTemp.ZoneButton1 = "YES") Then
            ' Loop type 0 sets zone 1 up as a single control loop named after ZoneName1. Labels
            ' are built by suffixing that name, so "Chamber" gives "Chamber Setpoint", "Chamber
            ' Current SP", "Chamber Heat PWR" and "Chamber Cool PWR". The single-setpoint and
            ' monitor controls on the control form are hidden because they belong only to the
            ' cascade layout.
            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZoneSetpointsCard1.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ' Zone 3's display slot is hidden here because in this layout zone 1 has no outer
                ' loop. The zone 3 block further down can show it again.
                ControlMain.Zone3Lbl.Visible = False
                ControlMain.ZoneValue3.Visible = False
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
                ControlMain.PIDCoolLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDCoolValue1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Heat PWR"
                ControlMain.PIDCoolLbl1.Text = SetupInfoTemp.ZoneName1 & " Cool PWR"
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName1
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2
                ' Zone 1 is logged through the control-loop group. Its outer-loop checkbox and its
                ' monitor-input checkbox are hidden, so only the inner checkbox, named after
                ' ZoneName1, remains.
                Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
                    DataLogSetup.ControlGrpBx1.Visible = True
                    DataLogSetup.ZoneOuterCkBx1.Visible = False
                    DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.ControlGrpBx1.Text = "Control Loop 1"
                    DataLogSetup.InputChkBx1.Visible = False
                Catch
                End Try
                ' Clears the saved "log zone 1 as a plain input" choice so that a zone used as a
                ' control loop is not also logged as a monitor input.
                Try 'put this in case program is used on a Driver 3 which does not have an InputCkBx1
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch
                End Try
                SetupGraph.SPLabel1.Visible = True
                SetupGraph.PID1Heat.Visible = True
                SetupGraph.PID1Cool.Visible = True
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                SetupGraph.PIDCurSP1.Text = SetupInfoTemp.ZoneName1 & " " & "Current SP"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Heat PWR"
                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName1 & " " & "Cool PWR"
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Control Loop 1"
                ' Each zone 1 loop type ends by taking the profile units from the setup. This
                ' replaces the units read from the controller a little earlier.
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            End If
            ' Loop type 1 treats zone 1 as a cascade. Zone 1's name labels the inner (secondary)
            ' input, while ZoneName3 becomes the primary input, the loop name and the first trend
            ' title. The control form's single-setpoint and monitor controls are shown for this
            ' layout, and zone 3's display slot is turned on.
            If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZoneSetpointsCard1.Visible = True
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = "Cascade 1"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.HeatPBAddr1 = 2600
                ControlMain.CascadeInner1.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone3Lbl.Visible = True
                ControlMain.ZoneValue3.Visible = True
                ' The loop and trend title come from zone 3, not zone 1, in the cascade layout. A
                ' change of ZoneName3 therefore renames the whole first control loop.
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName3
                ControlMain.CascadeSecInput1 = SetupInfoTemp.ZoneName1              'can't use cascadeinner1.text because a project may not use a cascade function
                ControlMain.CascadePriInput1 = SetupInfoTemp.ZoneName3
                ControlMain.PV1Title = SetupInfoTemp.ZoneName3
                ControlForm.SingleSPCkBx1.Visible = True
                ControlForm.Monitor1.Visible = True
                ControlForm.MonitorLbl1.Visible = True
                ControlMain.SPLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDCoolValue1.Visible = True
                ControlMain.SPValue1.Visible = True
                ControlMain.CurSPLbl1.Visible = True
                ControlMain.CurSPValue1.Visible = True
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.ZoneValue1.Visible = True
                ControlMain.PIDHeatLbl1.Visible = True
                ControlMain.PIDCoolLbl1.Visible = True
                ControlMain.PIDHeatValue1.Visible = True
                ControlMain.PIDCoolValue1.Visible = True
                Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
                    DataLogSetup.ControlGrpBx1.Text = "Cascade 1"
                    DataLogSetup.ControlGrpBx1.Visible = True
                    DataLogSetup.ZoneInnerCkBx1.Visible = True
                    DataLogSetup.ZoneInnerCkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.InputChkBx1.Visible = False
                Catch
                End Try
                Try 'put this in case program is used on a Driver 3 which does not have an InputCkBx1
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch
                End Try
                SetupGraph.SPLabel1.Visible = True
                SetupGraph.PID1Heat.Visible = True
                SetupGraph.PID1Cool.Visible = True
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Heat PWR"
                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName1 & " " & "Cool PWR"
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = SetupInfoTemp.ZoneName1 & " Cascade Loop"
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            End If
            ' Loop type 2 shows zone 1 only as a monitored value. The control group on the control
            ' form is hidden, and zone 1 appears as a checkbox in the data-log monitor group
            ' instead of the control-loop group.
            If SetupInfoTemp.ZoneLoopComboBox1 = 2 Then
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZoneSetpointsCard1.Visible = True
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName1

                Control1.ControlGrpBx1.Visible = False
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName1
                ControlMain.PV1Title = SetupInfoTemp.ZoneName1
                Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
                    DataLogSetup.MonitorGrpBx.Visible = True
                    DataLogSetup.InputChkBx1.Text = SetupInfoTemp.ZoneName1
                    DataLogSetup.InputChkBx1.Visible = True
                    DataLogSetup.ControlGrpBx1.Visible = False
                Catch
                End Try
                ' Clears every saved control-loop logging choice for zone 1, so a log set up while
                ' zone 1 was a control loop does not keep recording setpoint or power columns for
                ' a zone that now only monitors.
                Try 'put this in try block to act like Driver 3
                    DataLogSettingsTemp.ZoneInnerCkBx1 = False
                    DataLogSettingsTemp.ZoneOuterCkBx1 = False
                    DataLogSettingsTemp.TargetSPCkBx = False
                    DataLogSettingsTemp.CurrentSPCkBx = False
                    DataLogSettingsTemp.CurSPCkBx1 = False
                    DataLogSettingsTemp.ZoneHeatCkBx1 = False
                    DataLogSettingsTemp.ZoneCoolCkBx1 = False
                Catch
                End Try
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            End If
        End If
        ' Zone 2's panel, setpoint card and tolerance checkboxes are shown for any loop type. Each
        ' loop type then decides which labels and graph traces go with them.
        If (SetupInfoTemp.ZoneButton2 = "YES") Then
            ControlMain.ZonePanel2.Visible = True
            ControlMain.ZoneSetpointsCard2.Visible = True
            DataLogSetup.HighTolCkBx2.Visible = True
            DataLogSetup.LowTolCkBx2.Visible = True
            ' Loop type 0 makes zone 2 a second control loop. It shows its setpoint, current
            ' setpoint and heat/cool power on the main form, adds the profile target and current
            ' setpoint readouts, and shows zone 2's group in the profile editor and the data-log
            ' setup.
            If SetupInfoTemp.ZoneLoopComboBox2 = 0 Then
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName2
                Control1.ControlGrpBx2.Text = "Control Loop 2"
                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName2
                ControlMain.Zone2Lbl.Visible = True
                ControlMain.ZoneValue2.Visible = True
                ControlMain.SPLbl2.Visible = True
                ControlMain.CurSPValue2.Visible = True
                ControlMain.CurSPLbl2.Visible = True
                ControlMain.SPValue2.Visible = True
                ControlMain.PIDCoolLbl2.Visible = True
                ControlMain.PIDHeatLbl2.Visible = True
                ControlMain.PIDCoolValue2.Visible = True
                ControlMain.PIDHeatValue2.Visible = True
                ControlMain.HeatPBAddr2 = 2500
                'Names the target and current SP text boxes on main screen
                ControlMain.TargetSPLbl2.Text = SetupInfoTemp.ZoneName2 & (vbNewLine) & " Profile Target SP"
                ControlMain.CurrentSPLbl2.Text = SetupInfoTemp.ZoneName2 & (vbNewLine) & "Profile Current SP"
                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName2
                ControlMain.SPLbl2.Text = SetupInfoTemp.ZoneName2 & " Target SP"
                ControlMain.CurSPLbl2.Text = SetupInfoTemp.ZoneName2 & " Current SP"
                ControlMain.PV2Title = SetupInfoTemp.ZoneName2
                ControlMain.PIDHeatLbl2.Text = SetupInfoTemp.ZoneName2 & " Heat PWR"
                ControlMain.PIDCoolLbl2.Text = SetupInfoTemp.ZoneName2 & " Cool PWR"
                ControlMain.CascadePriInput2 = SetupInfoTemp.ZoneName2
                Try 'put this in case program is used on a Driver 2 which does not have a DataLogsetup.Controlgrpbx1
                    DataLogSetup.ControlGrpBx2.Text = "Control Loop 2"
                    DataLogSetup.ControlGrpBx2.Visible = True
                    DataLogSetup.ZoneOuterCkBx2.Visible = False
                    DataLogSetup.ZoneInnerCkBx2.Text = SetupInfoTemp.ZoneName2
                    DataLogSetup.InputChkBx2.Visible = False
                    DataLogSetup.TargetSPCkBx2.Visible = True
                    DataLogSetup.CurrentSPCkBx2.Visible = True
                Catch
                End Try
                Try 'put this in case program is used on a Driver 3 which does not have a InputCkBx2 on the dataloggersetup page
                    DataLogSettingsTemp.InputCkBx2 = False
                Catch
                End Try
                SetupGraph.SPLabel2.Visible = True
                SetupGraph.PID2Heat.Visible = True
                SetupGraph.PID2Cool.Visible = True
                SetupGraph.SPLabel2.Text = SetupInfoTemp.ZoneName2 & " " & "Setpoint"
                SetupGraph.PID2Heat.Text = SetupInfoTemp.ZoneName2 & " " & "Heat PWR"
                SetupGraph.PID2Cool.Text = SetupInfoTemp.ZoneName2 & " " & "Cool PWR"
                SetupGraph.ProfileSPGrpBx2.Visible = True
                ControlMain.CurrentSetpoint2.Visible = True
                ControlMain.TargetSetpoint2.Visible = True
                ControlMain.TargetSPLbl2.Visible = True
                ControlMain.CurrentSPLbl2.Visible = True
                ProfileEditor.ControlGrpBx2.Visible = True
                ProfileEditor.ControlGrpBx2.Text = SetupInfoTemp.ZoneName2 & " Control Loop"
                ControlMain.ProfileUnits2 = SetupInfoTemp.Unit2
            End If
            ' Loop type 1 makes zone 2 a monitored input. It appears in the data-log monitor
            ' group, and its setpoint and power labels and graph traces are hidden again after the
            ' zone 2 panel is shown.
            If SetupInfoTemp.ZoneLoopComboBox2 = 1 Then
                ControlMain.ZonePanel2.Visible = True
                Control1.Loop2Temp.Text = SetupInfoTemp.ZoneName2
                Control1.ControlGrpBx2.Visible = False
                ControlMain.Zone2Lbl.Text = SetupInfoTemp.ZoneName2
                ControlMain.ControlLoopName2 = SetupInfoTemp.ZoneName2
                ControlMain.PV2Title = SetupInfoTemp.ZoneName2
                Try 'put this in case program is used on a Driver 2 which does not have a InputChkBx2 or DataLogsetup.monitorgrpbx on the dataloggerSetup page
                    DataLogSetup.MonitorGrpBx.Visible = True
                    DataLogSetup.MonitorGrpBx.Text = "F4 Monitor"
                    DataLogSetup.InputChkBx2.Text = SetupInfoTemp.ZoneName2
                    DataLogSetup.InputChkBx2.Visible = True
                    ' Zone 3's monitor checkbox is hidden here. If zone 3 is enabled with loop
                    ' type 1, the zone 3 block further down shows it again, because that block
                    ' runs later.
                    DataLogSetup.InputChkBx3.Visible = False
                    DataLogSetup.ControlGrpBx2.Visible = False
                    DataLogSetup.MonitorGrpBx.Visible = True
                    DataLogSetup.InputChkBx2.Text = SetupInfoTemp.ZoneName2
                    DataLogSetup.InputChkBx2.Visible = True
                    DataLogSetup.ControlGrpBx2.Visible = False
                Catch
                End Try
                Try 'put this in case program is used on a Driver 3 which does not have a ZoneInnerCkBx2 on the dataloggersetup page
                    ' Clears zone 2's saved control-loop logging choices, just as zone 1's are
                    ' cleared for a monitored zone 1.
                    DataLogSettingsTemp.ZoneInnerCkBx2 = False
                    DataLogSettingsTemp.ZoneOuterCkBx2 = False
                    DataLogSettingsTemp.TargetSPCkBx2 = False
                    DataLogSettingsTemp.CurrentSPCkBx2 = False
                    DataLogSettingsTemp.CurSPCkBx2 = False
                    DataLogSettingsTemp.ZoneHeatCkBx2 = False
                    DataLogSettingsTemp.ZoneCoolCkBx2 = False
                Catch
                End Try
                ControlMain.SPLbl2.Visible = False
                ControlMain.PIDHeatLbl2.Visible = False
                ControlMain.PIDCoolLbl2.Visible = False
                ControlMain.SPValue2.Visible = False
                ControlMain.PIDCoolValue2.Visible = False
                ControlMain.PIDHeatValue2.Visible = False
                SetupGraph.SPLabel2.Visible = False
                SetupGraph.PID2Heat.Visible = False
                SetupGraph.PID2Cool.Visible = False
                ControlMain.ProfileUnits2 = SetupInfoTemp.Unit2
            End If
        End If
        'put display changes here so names come out OK
        If (SetupInfoTemp.ZoneButton3 = "YES") Then
            ' Loop type 0 for zone 3 takes over zone 1's display as the outer loop of a cascade.
            ' Because this runs after the zone 1 block, it replaces zone 1's setpoint,
            ' current-setpoint and power captions and its graph trace names with ZoneName3. It
            ' also turns on the outer-loop logging checkbox.
            If SetupInfoTemp.ZoneLoopComboBox3 = 0 Then
                ControlMain.ZonePanel1.Visible = True
                ControlMain.ZoneSetpointsCard1.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName3
                Control1.ControlGrpBx1.Text = "Cascade 1"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.HeatPBAddr1 = 2600
                ControlMain.Zone3Lbl.Visible = True
                ControlMain.Zone3Lbl.Text = SetupInfoTemp.ZoneName3
                ControlMain.ControlLoopName1 = SetupInfoTemp.ZoneName3
                ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName3 & " Setpoint"
                ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName3 & " Current SP"
                ControlMain.PV1Title = SetupInfoTemp.ZoneName3
                ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName3 & " Heat PWR"
                ControlMain.PIDCoolLbl1.Text = SetupInfoTemp.ZoneName3 & " Cool PWR"
                Try 'put this in try block so that program will work if there are only 3 zones in Dataloggersetup window
                    DataLogSetup.ControlGrpBx1.Text = "Cascade 1"
                    DataLogSetup.ControlGrpBx1.Visible = True
                    DataLogSetup.ZoneOuterCkBx1.Visible = True
                    DataLogSetup.ZoneOuterCkBx1.Text = SetupInfoTemp.ZoneName3
                    DataLogSetup.InputChkBx3.Visible = False
                Catch
                End Try
                Try 'put this in case program is used on a Driver 3 which does not have an InputCkBx1
                    DataLogSettingsTemp.InputCkBx1 = False
                Catch
                End Try
                SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName3 & " " & "Setpoint"
                SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName3 & " " & "Heat PWR"
                SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName3 & " " & "Cool PWR"
                ProfileEditor.ControlGrpBx1.Visible = True
                ProfileEditor.ControlGrpBx1.Text = "Cascade Loop 1"
                ControlMain.ProfileUnits1 = SetupInfoTemp.Unit1
            End If
            ' Loop type 1 treats zone 3 as a separate monitored input. Zone 1's control loop gets
            ' back its own name and captions, zone 3's panel is shown, and zone 3 is added to the
            ' data-log monitor group.
            If SetupInfoTemp.ZoneLoopComboBox3 = 1 Then
                ControlMain.ZonePanel3.Visible = True
                Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
                Control1.ControlGrpBx1.Text = "Control Loop 1"
                Control1.ControlGrpBx1.Visible = True
                ControlMain.HeatPBAddr1 = 2600
                ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
                ControlMain.Zone1Lbl.Visible = True
                ControlMain.ZoneValue1.Visible = True
                ControlMain.PV1Title = SetupInfoTemp.ZoneName1

                ControlMain.Zone3Lbl.Text = SetupInfoTemp.ZoneName3
                Try 'put this in case program is used on a Driver 2 which does not have a InputChkBx2 or DataLogsetup.monitorgrpbx on the dataloggerSetup page
                    DataLogSetup.MonitorGrpBx.Visible = True
                    DataLogSetup.MonitorGrpBx.Text = "F4 Monitor"
                    DataLogSetup.InputChkBx3.Text = SetupInfoTemp.ZoneName3
                    DataLogSetup.InputChkBx3.Visible = True
                Catch
                End Try
            Else
                ' Any zone 3 loop type other than 1, including type 0, leaves zone 3 out of the
                ' monitor group.
                DataLogSetup.InputChkBx3.Visible = False
            End If
        End If
        'put this in so that an extra zone section does not show in data acquisition, the issue is that selecting Pulse output generates a phantom "zone"
        If (SetupInfoTemp.ZoneButton2 = "NO") Then
            ' Applies only when zone 2 is exactly "NO". It hides every zone 2 main-form readout,
            ' graph control and profile-editor group that a zone 2 loop choice might have shown. A
            ' value that is neither "YES" nor "NO" runs neither block.
            ControlMain.SPLbl2.Visible = False
            ControlMain.PIDHeatLbl2.Visible = False
            ControlMain.PIDCoolLbl2.Visible = False
            ControlMain.Zone2Lbl.Visible = False
            ControlMain.ZoneValue2.Visible = False
            ControlMain.SPValue2.Visible = False
            ControlMain.PIDHeatValue2.Visible = False
            ControlMain.PIDCoolValue2.Visible = False
            SetupGraph.PIDCurSP2.Visible = False
            SetupGraph.CurSPBtn2.Visible = False
            SetupGraph.CurSPCkBx2.Visible = False
            ProfileEditor.ControlGrpBx2.Visible = False
        End If
        If (SetupInfoTemp.ZoneButton3 = "NO") Then
            ' Runs after the zone 1 block, so it replaces some of zone 1's loop choice. Captions
            ' and trace names go back to ZoneName1, the control group is named "Control Loop 1"
            ' and made visible, and the cascade-only single-setpoint and monitor controls are
            ' hidden. For example, zone 1 set to cascade with zone 3 "NO" ends up looking like a
            ' plain control loop on the control form.
            ControlMain.SPLbl3.Visible = False
            ControlMain.PIDHeatLbl3.Visible = False
            ControlMain.PIDCoolLbl3.Visible = False
            ControlMain.Zone3Lbl.Visible = False
            ControlMain.ZoneValue3.Visible = False
            ControlMain.Zone3Lbl.Visible = False
            ControlMain.ZoneValue3.Visible = False
            ControlMain.SPLbl1.Text = SetupInfoTemp.ZoneName1 & " Setpoint"
            ControlMain.CurSPLbl1.Text = SetupInfoTemp.ZoneName1 & " Current SP"
            ControlMain.PIDHeatLbl1.Text = SetupInfoTemp.ZoneName1 & " Heat PWR"
            ControlMain.PIDCoolLbl1.Text = SetupInfoTemp.ZoneName1 & " Cool PWR"
            SetupGraph.PIDCurSP3.Visible = False
            SetupGraph.CurSPBtn3.Visible = False
            SetupGraph.CurSPCkBx3.Visible = False
            SetupGraph.SPLabel1.Text = SetupInfoTemp.ZoneName1 & " " & "Setpoint"
            SetupGraph.PID1Heat.Text = SetupInfoTemp.ZoneName1 & " " & "Heat PWR"
            SetupGraph.PID1Cool.Text = SetupInfoTemp.ZoneName1 & " " & "Cool PWR"
            Control1.Loop1Temp.Text = SetupInfoTemp.ZoneName1
            Control1.ControlGrpBx1.Text = "Control Loop 1"
            Control1.ControlGrpBx1.Visible = True
            ControlMain.Zone1Lbl.Text = SetupInfoTemp.ZoneName1
            ControlMain.Zone3Lbl.Visible = False
            ControlMain.ZoneValue3.Visible = False
            ControlForm.SingleSPCkBx1.Visible = False
            ControlForm.Monitor1.Visible = False
            ControlForm.MonitorLbl1.Visible = False
        End If
        'do event change
        ControlMain.EventText1.Text = SetupInfoTemp.EventText1
        ControlMain.EventText2.Text = SetupInfoTemp.EventText2
        ControlMain.EventText3.Text = SetupInfoTemp.EventText3
        ControlMain.EventText4.Text = SetupInfoTemp.EventText4
        ControlMain.EventText5.Text = SetupInfoTemp.EventText5
        ControlMain.EventText6.Text = SetupInfoTemp.EventText6
        ControlMain.EventText7.Text = SetupInfoTemp.EventText7
        ControlMain.EventText8.Text = SetupInfoTemp.EventText8
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''search down this line for all occurances
        If SetupInfoTemp.OutButton1 = "Not Used" Then
            ' An output marked "Not Used" loses its main-form label and toggle and its
            ' profile-editor step selector. Any other value shows them, together with its data-log
            ' checkbox, which was hidden earlier in the method.
            ControlMain.EventText1.Visible = False
            ControlMain.Toggle1.Visible = False
            ProfileEditor.EventCmboBx1.Visible = False
            ProfileEditor.EventOutLbl1.Visible = False
        Else
            ControlMain.EventText1.Visible = True
            ControlMain.Toggle1.Visible = True
            DataLogSetup.EventGrpBx.Visible = True
            DataLogSetup.EventOutCkBx1.Visible = True
            ' The log checkbox caption must stay on one line. Each line feed and each carriage
            ' return is replaced by a space, so "Door", CR, LF, "Open" becomes "Door  Open" with
            ' two spaces.
            DataLogSetup.EventOutCkBx1.Text = SetupInfoTemp.EventText1.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
            ProfileEditor.EventCmboBx1.Visible = True
            ProfileEditor.EventOutLbl1.Visible = True
            ProfileEditor.EventOutLbl1.Text = SetupInfoTemp.EventText1
        End If
        ' Outputs 2 to 8 follow the same pattern as output 1, each tied to its own OutButton,
        ' EventText, toggle, combo box and checkbox.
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
            DataLogSetup.EventOutCkBx2.Text = SetupInfoTemp.EventText2.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx3.Text = SetupInfoTemp.EventText3.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx4.Text = SetupInfoTemp.EventText4.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx5.Text = SetupInfoTemp.EventText5.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx6.Text = SetupInfoTemp.EventText6.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx7.Text = SetupInfoTemp.EventText7.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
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
            DataLogSetup.EventOutCkBx8.Text = SetupInfoTemp.EventText8.ToString.Replace(ControlChars.Lf, " "c).Replace(ControlChars.Cr, " "c).Replace(ControlChars.CrLf, " "c) 'this will make sure there are no carriage returns in the DataLogSetup.eventOutckbx(itterator) field that might have been caused due to a name change in the setup page
            ProfileEditor.EventCmboBx8.Visible = True
            ProfileEditor.EventOutLbl8.Visible = True
            ProfileEditor.EventOutLbl8.Text = SetupInfoTemp.EventText8
        End If
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''above this line
        'if none of the event outputs are there remove theseventpanel
        If SetupInfoTemp.OutButton1 = "Not Used" And SetupInfoTemp.OutButton2 = "Not Used" And SetupInfoTemp.OutButton3 = "Not Used" And SetupInfoTemp.OutButton4 = "Not Used" And SetupInfoTemp.OutButton5 = "Not Used" And SetupInfoTemp.OutButton6 = "Not Used" And SetupInfoTemp.OutButton7 = "Not Used" And SetupInfoTemp.OutButton8 = "Not Used" Then
            ' The whole event panel is hidden only when all eight outputs are "Not Used". A single
            ' used output keeps it visible.
            ControlMain.EventOutPanel.Visible = False
        Else
            ControlMain.EventOutPanel.Visible = True
        End If
        'do the same for alarms
        ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmText1.Replace(ControlChars.Lf, " "c)
        ' The alarm window's label copies the main-form alarm text at this point. If the alarm is
        ' in use, AlarmLbl1 is later replaced by AlarmName1, but this copy keeps the
        ' line-feed-free AlarmText1.
        Alarm1.AlarmLabel1.Text = ControlMain.AlarmLbl1.Text
        ControlMain.AlarmLbl2.Text = SetupInfoTemp.AlarmText2.Replace(ControlChars.Lf, " "c)
        Alarm1.AlarmLabel2.Text = ControlMain.AlarmLbl2.Text
        'clear all that has to do with alarms first
        DataLogSetup.AlarmGrpBx1.Visible = False
        ' All four alarm log group boxes start hidden. Only the groups switched on again in the
        ' alarm 1 and alarm 2 branches below reappear.
        DataLogSetup.AlarmGrpBx2.Visible = False
        DataLogSetup.AlarmGrpBx3.Visible = False
        DataLogSetup.AlarmGrpBx4.Visible = False
        ' The alarm log captions deliberately put a line break between the alarm name and
        ' "Status", "High SP" or "Low SP". Only line feeds inside the alarm name itself are turned
        ' into spaces.
        DataLogSetup.AlarmStatCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(ControlChars.Lf, " "c) + vbLf + "Status"
        DataLogSetup.AlarmStatCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(ControlChars.Lf, " "c) + vbLf + "Status"
        DataLogSetup.AlarmHighCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(ControlChars.Lf, " "c) + vbLf + " High SP"
        DataLogSetup.AlarmLowCkBx1.Text = SetupInfoTemp.AlarmText1.Replace(ControlChars.Lf, " "c) + vbLf + " Low SP"
        DataLogSetup.AlarmHighCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(ControlChars.Lf, " "c) + vbLf + " High SP"
        DataLogSetup.AlarmLowCkBx2.Text = SetupInfoTemp.AlarmText2.Replace(ControlChars.Lf, " "c) + vbLf + " Low SP"
        'do changes based on what changed in setup
        If SetupInfoTemp.AlarmButton1 = "Not Used" Then
            ' An unused alarm hides its main-form label and status, its group on the alarm window
            ' and its three log checkboxes. Its captions were still set just above.
            ControlMain.AlarmLbl1.Visible = False
            ControlMain.AlarmStatus1.Visible = False
            Alarm1.AlarmGrpBx1.Visible = False
            DataLogSetup.AlarmHighCkBx1.Visible = False
            DataLogSetup.AlarmLowCkBx1.Visible = False
            DataLogSetup.AlarmStatCkBx1.Visible = False
        Else
            ControlMain.AlarmLbl1.Visible = True
            ' A used alarm's main-form label shows AlarmName1, replacing the AlarmText1 caption
            ' set a few lines earlier. The two setup fields can therefore differ between the main
            ' form and the alarm window.
            ControlMain.AlarmLbl1.Text = SetupInfoTemp.AlarmName1
            ControlMain.AlarmStatus1.Visible = True
            Alarm1.AlarmGrpBx1.Visible = True
            DataLogSetup.AlarmHighCkBx1.Visible = True
            DataLogSetup.AlarmLowCkBx1.Visible = True
            DataLogSetup.AlarmStatCkBx1.Visible = True
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If
        ' Alarm 2 follows the same show/hide pattern as alarm 1, driven by AlarmButton2.
        If SetupInfoTemp.AlarmButton2 = "Not Used" Then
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
            DataLogSetup.AlarmGrpBx1.Visible = True
        End If
        If SetupInfoTemp.AlarmButton1 = "Not Used" And SetupInfoTemp.AlarmButton2 = "Not Used" Then
            ' The alarm panel stays visible if either alarm is in use. The block that follows
            ' repeats the test and also sets the alarm menu items.
            ControlMain.AlarmPanel.Visible = False
        Else
            ControlMain.AlarmPanel.Visible = True
        End If
        If SetupInfoTemp.AlarmButton1 = "Not Used" And SetupInfoTemp.AlarmButton2 = "Not Used" Then
            ' With no alarm in use, both alarm menu items are hidden. With any alarm in use, only
            ' the first item is shown, along with the AlarmState column of the startup grid.
            ' Alarms58MenuItem is only ever hidden here.
            ControlMain.AlarmPanel.Visible = False
            ControlMain.Alarms14MenuItem.Visible = False
            ControlMain.Alarms58MenuItem.Visible = False
        Else
            ControlMain.AlarmPanel.Visible = True
            ControlMain.Alarms14MenuItem.Visible = True
            MainStartup.DataGridView1.Columns.Item("AlarmState").Visible = True
        End If
        If SetupInfoTemp.PenCkBx1 = False And SetupInfoTemp.PenCkBx2 = False And SetupInfoTemp.PenCkBx3 = False And SetupInfoTemp.PenCkBx4 = False And SetupInfoTemp.PenCkBx5 = False And SetupInfoTemp.PenCkBx6 = False And SetupInfoTemp.PenCkBx7 = False And SetupInfoTemp.PenCkBx8 = False And SetupInfoTemp.PenCkBx9 = False And SetupInfoTemp.PenCkBx10 = False And SetupInfoTemp.PenCkBx11 = False And SetupInfoTemp.PenCkBx12 = False And SetupInfoTemp.PenCkBx13 = False And SetupInfoTemp.PenCkBx14 = False And SetupInfoTemp.PenCkBx15 = False And SetupInfoTemp.PenCkBx16 = False And SetupInfoTemp.PenCkBx17 = False And SetupInfoTemp.PenCkBx18 = False And SetupInfoTemp.PenCkBx19 = False And SetupInfoTemp.PenCkBx20 = False And SetupInfoTemp.PenCkBx21 = False And SetupInfoTemp.PenCkBx22 = False And SetupInfoTemp.PenCkBx23 = False And SetupInfoTemp.BandHighCkBx = False And SetupInfoTemp.BandLowCkBx = False And SetupInfoTemp.PenCkBx24 = False And SetupInfoTemp.BandHighCkBx2 = False And SetupInfoTemp.BandLowCkBx2 = False = False Then
            'Alarm conditions visible (prior to this if statement) controls showing main form and deciding if window class will be displayed
        End If
        ' The band (tolerance) alarm choices from the setup pass straight to the main form for
        ' both zones, with no dependence on the alarm buttons above.
        ControlMain.HighToleranceAlarm1 = SetupInfoTemp.BandHighCkBx
        ControlMain.HighToleranceAlarm2 = SetupInfoTemp.BandHighCkBx2
        ControlMain.LowToleranceAlarm1 = SetupInfoTemp.BandLowCkBx
        ControlMain.LowToleranceAlarm2 = SetupInfoTemp.BandLowCkBx2
        'Define digital inputs.  They are set to wait for an event so a program can skip to next step
        'based on existing conditions
        CommandOK = True
        ' Each enabled digital input n (1 to 4) gets two one-register writes: 10 into 1058 + 2n,
        ' then 1 into 1059 + 2n. Input 3, for example, writes 10 to 1064 and then 1 to 1065. A
        ' failed write does not stop the later ones.
        If SetupInfoTemp.DigitalInUsed1 = True Then
            ' A one-register write is configured in group 0. The value is placed in slot 0 next
            ' and then sent with UpdateOnce, in the same order as the single-register write at the
            ' top of the method.
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1060, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 10)
            ResVal = ComPort.UpdateOnce(0)
            ' Each write is confirmed through WaitFor.F4CommOK before group 0 is reused. Any
            ' result other than true clears CommandOK.
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False

            'if digital input is used, this needs to be set as well
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1061, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 1)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
        End If
        ' Inputs 2, 3 and 4 repeat the two writes, each with register addresses 2 and 4 and 6
        ' higher than input 1.
        If SetupInfoTemp.DigitalInUsed2 = True Then
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1062, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 10)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
            'if digital input is used, this needs to be set as well
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1063, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 1)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
        End If
        If SetupInfoTemp.DigitalInUsed3 = True Then
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1064, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 10)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
            'if digital input is used, this needs to be set as well
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1065, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 1)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
        End If
        If SetupInfoTemp.DigitalInUsed4 = True Then
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1066, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 10)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
            'if digital input is used, this needs to be set as well
            ResVal = ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, 1067, 1, MainStartup.UpdateRate0)
            'now set registers
            ResVal = ComPort.set_Register(0, 0, 1)
            ResVal = ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) <> True Then CommandOK = False
        End If
        ' One message covers every failed digital-input write. Nothing is retried, and the
        ' visible-control changes above stay in place either way.
        If CommandOK = False Then MessageBox.Show("Communication Error trying to set digital input as Wait for Event")
        ' The analog-inputs menu item is hidden on every call, whatever the setup.
        ControlMain.AnalogInputsMenuItem.Visible = False
        ' Copies the setup's units into its own profile-unit fields. This keeps SetupInfoTemp
        ' consistent with the ProfileUnits values the zone branches gave the main form.
        SetupInfoTemp.ProfileUnits1 = SetupInfoTemp.Unit1
        SetupInfoTemp.ProfileUnits2 = SetupInfoTemp.Unit2

    End Sub

End Class
