Imports MBAXPLib

''' <summary>
''' Sets up Modbus polling for one controller. StartPolling picks a family routine from
''' SetupInfo.F4ChannelNumber, and that routine defines numbered register blocks on the Modbus
''' control; each block names a slave, a start address (usually a Main1 address field plus
''' RuiOffset), a register count and an update rate. Most routines then connect and read the units
''' register once through block 0, waiting with a counted busy loop, and store the result in
''' Main1.Units0, Units and CommError. After that they enable periodic updates only for the blocks
''' that the zone, limit, alarm and loop settings call for. Several block numbers are defined more
''' than once on one path, so the order of calls decides which definition comes before a block is
''' enabled.
''' </summary>
Public Class ReadAllParameters
    ''' <summary>
    ''' Entry point. It reads the slave address and RuiOffset once from SetupInfoTemp and passes
    ''' them to the family routine, so every block on that path uses the same slave and offset.
    ''' </summary>
    Public Shared Sub StartPolling(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1)
        ' An exception from any branch is caught by the Catch below and not rethrown. Blocks
        ' defined before the failing call stay defined, and the caller learns of the failure
        ' through ControlMain.CommError.
        Try
            Dim SlaveAddress As Integer = SetupInfoTemp.NetworkAddr
            Dim Offset As Integer = SetupInfoTemp.RuiOffset
            Dim F4Name As String = SetupInfoTemp.WelvimexName
            ' Assigning 1 to a Boolean gives True. The Select Case below therefore compares each
            ' Case expression against True, which turns it into an if/else-if chain on the channel
            ' number.
            Dim SortF4 As Boolean = 1
            Dim FirstPass As Boolean = True

            ' The first Case whose comparison is True wins. Channel 0 goes to WELVIMEX, 1 to 3 to F4,
            ' 10 to 11 to PM and 20 to MCT4. Any other number, such as 5 or 12, matches no Case,
            ' so no blocks are defined and no connection is opened.
            Select Case SortF4
                Case (SetupInfoTemp.F4ChannelNumber = 0) : StartPolling_WELVIMEX(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)
                Case (SetupInfoTemp.F4ChannelNumber >= 1 And SetupInfoTemp.F4ChannelNumber <= 3) : StartPolling_F4(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)
                Case (SetupInfoTemp.F4ChannelNumber >= 10 And SetupInfoTemp.F4ChannelNumber <= 11) : StartPolling_PM(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)
                Case (SetupInfoTemp.F4ChannelNumber = 20) : StartPolling_MCT4(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

            End Select
        Catch ex As Exception
            ControlMain.CommError = True
            MessageBox.Show(ex.Message, "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' WELVIMEX path. It defines blocks 29 to 101 and 240 to 251 at fixed local rates, connects, reads
    ''' units from address 1328 plus Offset, and reads the current profile and the Modbus units
    ''' register through block 0. It enables nothing directly and leaves enabling to
    ''' WELVIMEXEnable.Comms.
    ''' </summary>
    Private Shared Sub StartPolling_WELVIMEX(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)
        ' Local update rates used only by the block definitions in this routine. The other family
        ' routines take their rates from MainStartup.UpdateRate0, UpdateRate1 and UpdateRate2
        ' instead.
        Dim FastRate As Integer = 1000
        Dim MiddleRate As Integer = 2000
        Dim SlowRate As Integer = 5000

        ' Runs before any block is defined or the port is connected, so whatever it does happens
        ' ahead of every read in this routine.
        SetExit.SaveValues(SetupInfoTemp, ControlMain, Control1, Alarm1, Alarm2, SetupGraph, Tune, DataLogSetup, SoftAlarms, ComPort, ProfileEditor, Variables)

        ' Block numbers 29 to 88 carry different addresses and sizes here than in the F4 and PM
        ' helpers. Only one family routine runs per StartPolling call, so the two numbering
        ' schemes never mix in one pass.
        ComPort.ReadHoldingRegisters(29, SlaveAddress, ControlMain.LowLimitTempAddr + Offset, 40, MiddleRate)
        ComPort.ReadHoldingRegisters(30, SlaveAddress, ControlMain.LowLimitTempAddr2 + Offset, 40, MiddleRate)
        ' NetworkAddr is the same value as SlaveAddress. These two profile blocks take their
        ' address without Offset, unlike the limit blocks around them.
        ComPort.ReadHoldingRegisters(31, SetupInfoTemp.NetworkAddr, ControlMain.ProfileDataStartAddr, 40, FastRate)
        ComPort.ReadHoldingRegisters(32, SetupInfoTemp.NetworkAddr, ControlMain.NumberFileStepsAddr, 10, FastRate)

        ' One 38-register block per high alarm 1 to 8. In the F4 and PM helpers the same alarms
        ' are read as 4-register blocks 42 to 49.
        ComPort.ReadHoldingRegisters(33, SlaveAddress, ControlMain.HighAlarm1Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(34, SlaveAddress, ControlMain.HighAlarm2Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(35, SlaveAddress, ControlMain.HighAlarm3Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(36, SlaveAddress, ControlMain.HighAlarm4Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(37, SlaveAddress, ControlMain.HighAlarm5Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(38, SlaveAddress, ControlMain.HighAlarm6Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(39, SlaveAddress, ControlMain.HighAlarm7Addr + Offset, 38, MiddleRate)
        ComPort.ReadHoldingRegisters(40, SlaveAddress, ControlMain.HighAlarm8Addr + Offset, 38, MiddleRate)


        ' The analog-input blocks read 2 registers each from absolute addresses with no Offset
        ' added. A change to RuiOffset therefore does not move them.
        ComPort.ReadHoldingRegisters(41, SlaveAddress, ControlMain.AnalogInAddr11, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(42, SlaveAddress, ControlMain.AnalogInAddr12, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(43, SlaveAddress, ControlMain.AnalogInAddr13, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(44, SlaveAddress, ControlMain.AnalogInAddr14, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(45, SlaveAddress, ControlMain.AnalogInAddr21, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(46, SlaveAddress, ControlMain.AnalogInAddr22, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(47, SlaveAddress, ControlMain.AnalogInAddr23, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(48, SlaveAddress, ControlMain.AnalogInAddr24, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(49, SlaveAddress, ControlMain.AnalogInAddr31, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(50, SlaveAddress, ControlMain.AnalogInAddr32, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(51, SlaveAddress, ControlMain.AnalogInAddr33, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(52, SlaveAddress, ControlMain.AnalogInAddr34, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(53, SlaveAddress, ControlMain.AnalogInAddr41, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(54, SlaveAddress, ControlMain.AnalogInAddr42, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(55, SlaveAddress, ControlMain.AnalogInAddr43, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(56, SlaveAddress, ControlMain.AnalogInAddr44, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(57, SlaveAddress, ControlMain.AnalogInAddr51, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(58, SlaveAddress, ControlMain.AnalogInAddr52, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(59, SlaveAddress, ControlMain.AnalogInAddr53, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(60, SlaveAddress, ControlMain.AnalogInAddr54, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(61, SlaveAddress, ControlMain.AnalogInAddr61, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(62, SlaveAddress, ControlMain.AnalogInAddr62, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(63, SlaveAddress, ControlMain.AnalogInAddr63, 2, MiddleRate)
        ComPort.ReadHoldingRegisters(64, SlaveAddress, ControlMain.AnalogInAddr64, 2, MiddleRate)
        ' Each variable block reads 6 registers, except block 80 for VariableType16, which reads
        ' 40. Keep that size in mind if the block is ever renumbered.
        ComPort.ReadHoldingRegisters(65, SlaveAddress, ControlMain.VariableType1 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(66, SlaveAddress, ControlMain.VariableType2 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(67, SlaveAddress, ControlMain.VariableType3 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(68, SlaveAddress, ControlMain.VariableType4 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(69, SlaveAddress, ControlMain.VariableType5 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(70, SlaveAddress, ControlMain.VariableType6 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(71, SlaveAddress, ControlMain.VariableType7 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(72, SlaveAddress, ControlMain.VariableType8 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(73, SlaveAddress, ControlMain.VariableType9 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(74, SlaveAddress, ControlMain.VariableType10 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(75, SlaveAddress, ControlMain.VariableType11 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(76, SlaveAddress, ControlMain.VariableType12 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(77, SlaveAddress, ControlMain.VariableType13 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(78, SlaveAddress, ControlMain.VariableType14 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(79, SlaveAddress, ControlMain.VariableType15 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(80, SlaveAddress, ControlMain.VariableType16 + Offset, 40, MiddleRate)
        ComPort.ReadHoldingRegisters(81, SlaveAddress, ControlMain.VariableType17 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(82, SlaveAddress, ControlMain.VariableType18 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(83, SlaveAddress, ControlMain.VariableType19 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(84, SlaveAddress, ControlMain.VariableType20 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(85, SlaveAddress, ControlMain.VariableType21 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(86, SlaveAddress, ControlMain.VariableType22 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(87, SlaveAddress, ControlMain.VariableType23 + Offset, 6, MiddleRate)
        ComPort.ReadHoldingRegisters(88, SlaveAddress, ControlMain.VariableType24 + Offset, 6, MiddleRate)

        ' These two blocks use literal addresses plus Offset rather than a Main1 field, so with an
        ' Offset of 10 block 100 starts at 16578.
        ComPort.ReadHoldingRegisters(100, SlaveAddress, 16568 + Offset, 60, MiddleRate)
        ComPort.ReadHoldingRegisters(101, SlaveAddress, 16822 + Offset, 8, MiddleRate)


        ' The 125-register blocks use the largest count that one Modbus Read Holding Registers
        ' request allows. Raising any of them would exceed what the protocol can return in one
        ' reply.
        ComPort.ReadHoldingRegisters(240, SlaveAddress, ControlMain.CascadeMode1Addr + Offset, 125, MiddleRate)
        ComPort.ReadHoldingRegisters(241, SlaveAddress, ControlMain.OuterIntAddr1 + Offset, 76, MiddleRate)
        ComPort.ReadHoldingRegisters(242, SlaveAddress, ControlMain.CascadeMode2Addr + Offset, 125, MiddleRate)
        ComPort.ReadHoldingRegisters(243, SlaveAddress, ControlMain.OuterIntAddr2 + Offset, 76, MiddleRate)
        ComPort.ReadHoldingRegisters(244, SlaveAddress, ControlMain.Mode1Addr + Offset, 125, MiddleRate) '250
        ComPort.ReadHoldingRegisters(245, SlaveAddress, ControlMain.Integral31 + Offset, 32, MiddleRate) '249
        ComPort.ReadHoldingRegisters(246, SlaveAddress, ControlMain.Mode2Addr + Offset, 125, MiddleRate)
        ComPort.ReadHoldingRegisters(247, SlaveAddress, ControlMain.Integral32 + Offset, 32, MiddleRate) '249 
        ComPort.ReadHoldingRegisters(248, SlaveAddress, ControlMain.Mode3Addr + Offset, 125, MiddleRate)
        ComPort.ReadHoldingRegisters(249, SlaveAddress, ControlMain.Integral33 + Offset, 32, MiddleRate)
        ComPort.ReadHoldingRegisters(250, SlaveAddress, ControlMain.Mode4Addr + Offset, 125, MiddleRate)
        ComPort.ReadHoldingRegisters(251, SlaveAddress, ControlMain.Integral34 + Offset, 32, MiddleRate) '249

        ' Connecting comes after the block definitions and before ReadAndSetUnits. The units read
        ' needs an open connection, because it uses UpdateOnce and then waits on IsBusy.
        SetupBaudRateAndConnect(ComPort, SetupInfoTemp)

        ' Must be assigned before ReadAndSetUnits, which reads ControlMain.UnitsAddr + Offset.
        ' With an Offset of 0 the units register is 1328, and with 5 it is 1333.
        ControlMain.UnitsAddr = 1328

        ReadAndSetUnits(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

        ' Skipped when the units read timed out; ReadAndSetUnits also sets Units0 to 0 in that
        ' case. A controller that truly returns 0 skips it as well.
        If ControlMain.CommError = False And ControlMain.Units0 <> 0 Then
            SetTemperatureUnits(ControlMain)
            ' Block 0 is defined again, now as 20 registers at the current profile address.
            ' ReadCurrentProfile only triggers one update of block 0 and waits for it to finish.
            ComPort.ReadHoldingRegisters(0, SlaveAddress, ControlMain.CurrentProfileAddr + Offset, 20, MainStartup.UpdateRate0)

            ReadCurrentProfile(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

            ' Block 0 is defined a third time, as the single Modbus units register, so Register(0,
            ' 0) below returns that register and not the profile data.
            ComPort.ReadHoldingRegisters(0, SlaveAddress, ControlMain.ModbusUnitsAddr + Offset, 1, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)

            Dim Count As Integer = 0

            ' The timeout counts loop passes, not elapsed time. The loop ends when block 0 is no
            ' longer busy or when Count reaches TimeoutCount.
            While ComPort.IsBusy(0) = True And Count < MainStartup.TimeoutCount
                Count += 1
                If Count = MainStartup.TimeoutCount Then
                    MessageBox.Show("3-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                    ControlMain.CommError = True
                End If
            End While
            ' Any run that ends below TimeoutCount clears CommError, including one where the loop
            ' was skipped. With TimeoutCount 1000 and the port still busy, Count reaches 1000, the
            ' message shows, and CommError stays True.
            If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

            ' Units0 is overwritten after SetTemperatureUnits has already built Units from the
            ' earlier value. This routine does not rebuild the Units string from the new value.
            ControlMain.Units0 = ComPort.Register(0, 0)
        End If

        ' Runs whether or not the units reads above succeeded or were skipped.
        Read.WELVIMEXUnits(SetupInfoTemp, ControlMain, ComPort)

        WELVIMEXEnable.Comms(SetupInfoTemp, ComPort)

        ' Block 232 is only defined here for ComType True. This routine has no UpdateEnable call
        ' for it.
        If SetupInfoTemp.ComType = True Then
            ComPort.ReadHoldingRegisters(232, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 1, MainStartup.UpdateRate1)
        End If


    End Sub

    ''' <summary>
    ''' F4 path for channels 1 to 3. It defines single-register zone and mode blocks plus the shared
    ''' helper blocks, connects, reads units from 901, and then enables blocks by loop type, zone,
    ''' limit and alarm settings.
    ''' </summary>
    Private Shared Sub StartPolling_F4(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)

        'rates of 5000 with probing
        'rates of 10000 without probing
        ComPort.ReadHoldingRegisters(1, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ' Blocks 1 and 12 read the same ZoneTempAddr1 register. EnableCommonPolling enables both
        ' together when ZoneButton1 is "YES".
        ComPort.ReadHoldingRegisters(12, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(2, SlaveAddress, ControlMain.ZoneTempAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(3, SlaveAddress, ControlMain.ZoneTempAddr3 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(4, SlaveAddress, ControlMain.TargetSetpointAddr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(5, SlaveAddress, ControlMain.CurrentSetpointAddr + Offset, 4, MainStartup.UpdateRate1)
        ReadCommonRegisters(ComPort, SlaveAddress, ControlMain, Offset)
        ComPort.ReadHoldingRegisters(25, SlaveAddress, ControlMain.SetPoint1Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(26, SlaveAddress, ControlMain.SetPoint2Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(27, SlaveAddress, ControlMain.Mode1Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(28, SlaveAddress, ControlMain.Mode2Addr + Offset, 1, MainStartup.UpdateRate1)
        ' Block 29 starts as 10 registers here. Further down it is defined again with 1 register
        ' just before it is enabled.
        ComPort.ReadHoldingRegisters(29, SlaveAddress, ControlMain.HeatPower1Addr + Offset, 10, MainStartup.UpdateRate1)
        ReadHeatPower2AndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ReadEventsAndAlarms(ComPort, SlaveAddress, ControlMain, Offset)
        ReadProfileNames(ComPort, SlaveAddress, ControlMain, Offset)
        ReadCascadeAndRampData(ComPort, SlaveAddress, ControlMain, Offset)
        ComPort.ReadHoldingRegisters(96, SlaveAddress, ControlMain.F4WaitAddr + Offset, 4, MainStartup.UpdateRate1)
        ReadLoops3And4(ComPort, SlaveAddress, ControlMain, Offset)
        ComPort.ReadHoldingRegisters(111, SlaveAddress, ControlMain.Mode3Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(112, SlaveAddress, ControlMain.Mode4Addr + Offset, 1, MainStartup.UpdateRate1)
        ReadExtendedZonesAndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ' Blocks 122 and 123 start as 14-register IntAddr blocks. Later in this routine they are
        ' defined again as 7-register HeatPB blocks before they are enabled.
        ComPort.ReadHoldingRegisters(122, SlaveAddress, ControlMain.IntAddr1 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ComPort.ReadHoldingRegisters(123, SlaveAddress, ControlMain.IntAddr2 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ComPort.ReadHoldingRegisters(124, SlaveAddress, ControlMain.IntAddr3 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ComPort.ReadHoldingRegisters(125, SlaveAddress, ControlMain.IntAddr4 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ReadCascadeControlAndAutotune(ComPort, SlaveAddress, ControlMain, Offset)

        ' Block 170 uses a literal rate of 5000 and no Offset, unlike the blocks around it. No
        ' UpdateEnable call in this document names it.
        ComPort.ReadHoldingRegisters(170, SlaveAddress, ControlMain.StartAddr1, 75, 5000)
        ReadDigitalInputs(ComPort, SlaveAddress, ControlMain, Offset)

        SetupBaudRateAndConnect(ComPort, SetupInfoTemp)

        ' Must come before ReadAndSetUnits, which reads ControlMain.UnitsAddr + Offset.
        ControlMain.UnitsAddr = 901

        ReadAndSetUnits(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

        ' Maps the raw F4 units value onto the codes that SetTemperatureUnits tests. Raw 0 becomes
        ' 30, which shows °F; any other raw value, for example 1, becomes 15, which shows °C.
        If ControlMain.CommError = False Then
            If ControlMain.Units0 = 0 Then
                ControlMain.Units0 = 30
            Else
                ControlMain.Units0 = 15
            End If
        End If

        ' When CommError is False, the mapping above has already made Units0 either 30 or 15, so
        ' the Units0 test only matters after a comm error.
        If ControlMain.CommError = False And ControlMain.Units0 <> 0 Then
            SetTemperatureUnits(ControlMain)
            ' Here the profile block is 10 registers, against 20 on the WELVIMEX path.
            ComPort.ReadHoldingRegisters(0, SlaveAddress, ControlMain.CurrentProfileAddr + Offset, 10, MainStartup.UpdateRate0)
            ReadCurrentProfile(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)
        End If

        ' Event blocks 34 to 41 and cool-power blocks 19 and 23 are enabled on every F4 run,
        ' whatever the zone and loop settings are.
        ComPort.UpdateEnable(34)
        ComPort.UpdateEnable(35)
        ComPort.UpdateEnable(36)
        ComPort.UpdateEnable(37)
        ComPort.UpdateEnable(38)
        ComPort.UpdateEnable(39)
        ComPort.UpdateEnable(40)
        ComPort.UpdateEnable(41)
        ComPort.UpdateEnable(19)
        ComPort.UpdateEnable(23)

        'poll heatpower 1 even if overridden by cascae.  Otherwise, profile hold doesn't work.

        ComPort.ReadHoldingRegisters(29, SlaveAddress, ControlMain.HeatPower1Addr + Offset, 1, MainStartup.UpdateRate1)
        ' Enables the one-register definition of block 29 made just above, not the ten-register
        ' one from earlier in this routine.
        ComPort.UpdateEnable(29)

        ' Block 30 was defined in ReadHeatPower2AndLimits with 10 registers and is defined again
        ' here with 1 register before it is enabled.
        ComPort.ReadHoldingRegisters(30, SlaveAddress, ControlMain.HeatPower2Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.UpdateEnable(30)

        ' Blocks 122 and 123 are moved from the IntAddr definitions to the heat PB addresses with
        ' 7 registers each, then enabled.
        ComPort.ReadHoldingRegisters(122, SlaveAddress, ControlMain.HeatPBAddr1 + Offset, 7, MainStartup.UpdateRate1)
        ComPort.UpdateEnable(122)

        ComPort.ReadHoldingRegisters(123, SlaveAddress, ControlMain.HeatPBAddr2 + Offset, 7, MainStartup.UpdateRate1)
        ComPort.UpdateEnable(123)

        ' Digital input blocks 184 to 187 from ReadDigitalInputs; only this F4 path enables them.
        ComPort.UpdateEnable(184)
        ComPort.UpdateEnable(185)
        ComPort.UpdateEnable(186)
        ComPort.UpdateEnable(187)

        ' Adds the limit, zone, alarm and setpoint blocks chosen by SetupInfoTemp. The loop-type
        ' selects below only add further blocks to that set.
        EnableCommonPolling(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

        ' Block 162 holds CascadeSingleSPAddr1 as defined in ReadCascadeControlAndAutotune.
        ComPort.UpdateEnable(162)
        TuneComs.Enable(ComPort, SetupInfoTemp)


        ' For loop 1, index 0 and 1 share blocks 29, 19 and 25, some of which are already enabled
        ' above. Index 1 adds the cascade blocks, and index 2 enables only the current setpoint.
        Select Case SetupInfoTemp.ZoneLoopComboBox1
            Case 0 'hot/cool
                ComPort.UpdateEnable(29)
                ComPort.UpdateEnable(19)
                ComPort.UpdateEnable(25)
                ComPort.UpdateEnable(122)
            Case 1 'cascade
                ComPort.UpdateEnable(29)
                ComPort.UpdateEnable(19)
                ComPort.UpdateEnable(25)
                ComPort.UpdateEnable(126)
                ComPort.UpdateEnable(127)
                ComPort.UpdateEnable(154)
                ComPort.UpdateEnable(156)
                ComPort.UpdateEnable(138)
            Case 2 ' on/off
                ComPort.UpdateEnable(25) 'current setpoint
        End Select

        ' For loop 2 the on/off choice is index 1, whereas for loop 1 it is index 2. An index 2
        ' here matches no Case and enables nothing extra.
        Select Case SetupInfoTemp.ZoneLoopComboBox2
            Case 0 'hot/cool
                ComPort.UpdateEnable(30)
                ComPort.UpdateEnable(23)
                ComPort.UpdateEnable(26)
                ComPort.UpdateEnable(123)
            Case 1 'on/off
                ComPort.UpdateEnable(26)
        End Select

        ' Index 0 for loop 3 enables the loop 1 and cascade blocks; none of the loop 3 blocks 107
        ' or 109 are enabled by this select.
        Select Case SetupInfoTemp.ZoneLoopComboBox3
            Case 0 'hot/cool
                ComPort.UpdateEnable(29)
                ComPort.UpdateEnable(19)
                ComPort.UpdateEnable(25)
                ComPort.UpdateEnable(126)
                ComPort.UpdateEnable(127)
                ComPort.UpdateEnable(154)
            Case 1 'on/off
                ComPort.UpdateEnable(25)
        End Select

        ' Block 233 has the same address as blocks 1 and 12. It is defined and enabled only when
        ' ComType is True.
        If SetupInfoTemp.ComType = True Then
            ComPort.ReadHoldingRegisters(233, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 1, MainStartup.UpdateRate1)
            ComPort.UpdateEnable(233)
        End If


    End Sub

    ''' <summary>
    ''' PM path for channels 10 and 11. Most zone and setpoint blocks read 2 registers here. It
    ''' reads units from 1838 without remapping, and ties loop blocks to ZoneButton1 and
    ''' ZoneButton2.
    ''' </summary>
    Private Shared Sub StartPolling_PM(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)
        'Start PM
        ComPort.ReadHoldingRegisters(1, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(12, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(2, SlaveAddress, ControlMain.ZoneTempAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(4, SlaveAddress, ControlMain.TargetSetpointAddr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(5, SlaveAddress, ControlMain.CurrentSetpointAddr + Offset, 2, MainStartup.UpdateRate1)
        ' Block 5 is defined twice in a row. EnableCommonPolling later enables block 5 with
        ' whichever definition came last.
        ComPort.ReadHoldingRegisters(5, SlaveAddress, ControlMain.CurrentSP1Addr + Offset, 2, MainStartup.UpdateRate1) 'dupilcate
        ' Blocks 9 and 10 hold the loop 2 target and current setpoints. They are enabled
        ' unconditionally near the end of this routine.
        ComPort.ReadHoldingRegisters(9, SlaveAddress, ControlMain.TargetSetpointAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(10, SlaveAddress, ControlMain.CurrentSP2Addr + Offset, 2, MainStartup.UpdateRate1)
        ReadCommonRegisters(ComPort, SlaveAddress, ControlMain, Offset)
        ComPort.ReadHoldingRegisters(25, SlaveAddress, ControlMain.SetPoint1Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(26, SlaveAddress, ControlMain.SetPoint2Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(27, SlaveAddress, ControlMain.Mode1Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(28, SlaveAddress, ControlMain.Mode2Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(29, SlaveAddress, ControlMain.HeatPower1Addr + Offset, 4, MainStartup.UpdateRate1)
        ReadHeatPower2AndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ReadEventsAndAlarms(ComPort, SlaveAddress, ControlMain, Offset)
        ReadProfileNames(ComPort, SlaveAddress, ControlMain, Offset)
        ReadCascadeAndRampData(ComPort, SlaveAddress, ControlMain, Offset)
        ' ReadVariables has an empty body, so this call defines no blocks.
        ReadVariables(ComPort, SlaveAddress, ControlMain, Offset)
        ReadLoops3And4(ComPort, SlaveAddress, ControlMain, Offset)
        ComPort.ReadHoldingRegisters(111, SlaveAddress, ControlMain.Mode3Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(112, SlaveAddress, ControlMain.Mode4Addr + Offset, 1, MainStartup.UpdateRate1)
        ReadExtendedZonesAndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ' On PM, blocks 122 and 123 are defined once, as 14-register HeatPB blocks, and are not
        ' redefined later.
        ComPort.ReadHoldingRegisters(122, SlaveAddress, ControlMain.HeatPBAddr1 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ComPort.ReadHoldingRegisters(123, SlaveAddress, ControlMain.HeatPBAddr2 + Offset, 14, MainStartup.UpdateRate1) 'route vs cascade
        ReadCascadeControlAndAutotune(ComPort, SlaveAddress, ControlMain, Offset)

        ComPort.ReadHoldingRegisters(170, SlaveAddress, ControlMain.StartAddr1, 75, 5000)
        ReadDigitalInputs(ComPort, SlaveAddress, ControlMain, Offset)

        SetupBaudRateAndConnect(ComPort, SetupInfoTemp)

        ' Must precede ReadAndSetUnits, since that method reads ControlMain.UnitsAddr + Offset.
        ControlMain.UnitsAddr = 1838

        ReadAndSetUnits(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

        ' Unlike F4, the raw value is used as read. Raw 30 shows °F, raw 15 or any other non-zero
        ' value shows °C, and 0 leaves Units unchanged.
        If ControlMain.CommError = False And ControlMain.Units0 <> 0 Then
            SetTemperatureUnits(ControlMain)
        End If

        ' The test is an exact string comparison with "YES". Any other text, including "Yes",
        ' skips all of the loop 1 enables.
        If SetupInfoTemp.ZoneButton1 = "YES" Then
            ' Same address and size as the earlier block 29 definition, repeated just before it is
            ' enabled.
            ComPort.ReadHoldingRegisters(29, SlaveAddress, ControlMain.HeatPower1Addr + Offset, 4, MainStartup.UpdateRate1)

            ComPort.UpdateEnable(29)
            ComPort.UpdateEnable(27)
            ComPort.UpdateEnable(25)
            ComPort.UpdateEnable(122)
            ComPort.UpdateEnable(142)
            ComPort.UpdateEnable(146)
            ComPort.UpdateEnable(88)
            ComPort.UpdateEnable(92)
            ComPort.UpdateEnable(93)
            ComPort.UpdateEnable(84) ' Ramp Rate
            ' Block 71 is MathSourceEAddr from ReadCascadeAndRampData. It is enabled only when
            ' loop 1 is set to index 1.
            If SetupInfoTemp.ZoneLoopComboBox1 = 1 Then ComPort.UpdateEnable(71) 'Casade SP
        End If

        'Second loop
        If SetupInfoTemp.ZoneButton2 = "YES" Then

            ' Block 30 is defined again with 4 registers, replacing the 10-register layout that
            ' ReadHeatPower2AndLimits uses before enabling.
            ComPort.ReadHoldingRegisters(30, SlaveAddress, ControlMain.HeatPower2Addr + Offset, 4, MainStartup.UpdateRate1)

            ComPort.UpdateEnable(30)
            ComPort.UpdateEnable(28)
            ComPort.UpdateEnable(26)
            ComPort.UpdateEnable(123)
            ComPort.UpdateEnable(143)
            ComPort.UpdateEnable(147)
            ComPort.UpdateEnable(89)
            ComPort.UpdateEnable(85) ' Ramp Rate

        End If

        ' Channels 10 and 11 pass the channel test inside, so zone blocks 1, 12, 2, 3 and 113 to
        ' 115 follow the zone buttons here too.
        EnableCommonPolling(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)
        ComPort.UpdateEnable(9)
        ComPort.UpdateEnable(10)
        TuneComs.Enable(ComPort, SetupInfoTemp)
        ' Block 234 repeats ZoneTempAddr1 as a single register when ComType is True.
        If SetupInfoTemp.ComType = True Then
            ComPort.ReadHoldingRegisters(234, SlaveAddress, ControlMain.ZoneTempAddr1 + Offset, 1, MainStartup.UpdateRate1)
            ComPort.UpdateEnable(234)
        End If


    End Sub

    ''' <summary>
    ''' MCT4 path for channel 20. It reads one 100-register block from address 0 and defines the
    ''' shared helper blocks. It enables only block 180 plus the limit and alarm blocks.
    ''' </summary>
    Private Shared Sub StartPolling_MCT4(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)

        'Start MCT4
        ComPort.ReadHoldingRegisters(180, SlaveAddress, 0, 100, MainStartup.UpdateRate1)
        ' These helper blocks are defined on MCT4 too, but apart from the limit and alarm blocks,
        ' none of them is enabled on this path.
        ReadCommonRegisters(ComPort, SlaveAddress, ControlMain, Offset)
        ReadHeatPower2AndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ReadEventsAndAlarms(ComPort, SlaveAddress, ControlMain, Offset)
        ReadProfileNames(ComPort, SlaveAddress, ControlMain, Offset)
        ReadCascadeAndRampData(ComPort, SlaveAddress, ControlMain, Offset)
        ReadLoops3And4(ComPort, SlaveAddress, ControlMain, Offset)
        ReadExtendedZonesAndLimits(ComPort, SlaveAddress, ControlMain, Offset)
        ReadCascadeControlAndAutotune(ComPort, SlaveAddress, ControlMain, Offset)

        ComPort.ReadHoldingRegisters(170, SlaveAddress, ControlMain.StartAddr1, 75, 5000)
        ReadDigitalInputs(ComPort, SlaveAddress, ControlMain, Offset)

        SetupBaudRateAndConnect(ComPort, SetupInfoTemp)

        ' UnitsAddr is not assigned on this path, so the read uses whatever value
        ' ControlMain.UnitsAddr already holds.
        ReadAndSetUnits(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

        If ControlMain.CommError = False And ControlMain.Units0 <> 0 Then
            SetTemperatureUnits(ControlMain)
        End If
        ComPort.UpdateEnable(180) 'Read 1 to 100
        ' Unlike EnableCommonPolling, this variant leaves zone blocks and blocks 4 and 5 disabled.
        EnableCommonPolling_MCT4(ComPort, SetupInfoTemp, ControlMain, SlaveAddress, Offset)

    End Sub

    ''' <summary>
    ''' Defines blocks 16 to 24 for the F4, PM and MCT4 paths. It covers limit status, profile rate
    ''' and time, cool powers, profile edit, active profile, step count and Modbus units. None of
    ''' these blocks are enabled here.
    ''' </summary>
    Private Shared Sub ReadCommonRegisters(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ' Limit status is the only block here on UpdateRate2, the same rate as the limit
        ' temperature blocks 31 to 33 that it is enabled with.
        ComPort.ReadHoldingRegisters(16, SlaveAddress, ControlMain.LimitStatusAddr + Offset, 1, MainStartup.UpdateRate2)
        ComPort.ReadHoldingRegisters(17, SlaveAddress, ControlMain.ProfileRateAddr1 + Offset, 10, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(18, SlaveAddress, ControlMain.ProfileTimeAddr1 + Offset, 12, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(19, SlaveAddress, ControlMain.CoolPower1Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(20, SlaveAddress, ControlMain.ProfileEditNumber + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(21, SlaveAddress, ControlMain.ActiveProfileAddr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(22, SlaveAddress, ControlMain.ProfileStepCountAddr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(23, SlaveAddress, ControlMain.CoolPower2Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(24, SlaveAddress, ControlMain.ModbusUnitsAddr + Offset, 1, MainStartup.UpdateRate1)
    End Sub

    ''' <summary>
    ''' Defines heat power 2 as block 30 and the limit temperature blocks 31 to 33. The limit blocks
    ''' are enabled together with block 16 when LimitButton1 is "YES".
    ''' </summary>
    Private Shared Sub ReadHeatPower2AndLimits(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ' The F4 and PM routines later define block 30 again with a smaller count before enabling
        ' it.
        ComPort.ReadHoldingRegisters(30, SlaveAddress, ControlMain.HeatPower2Addr + Offset, 10, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(31, SlaveAddress, ControlMain.LimitTempAddr + Offset, 2, MainStartup.UpdateRate2)
        ComPort.ReadHoldingRegisters(32, SlaveAddress, ControlMain.HiLimitTempAddr + Offset, 2, MainStartup.UpdateRate2)
        ComPort.ReadHoldingRegisters(33, SlaveAddress, ControlMain.LowLimitTempAddr + Offset, 2, MainStartup.UpdateRate2)
    End Sub

    ''' <summary>
    ''' Defines blocks 34 to 41 for events 1 to 8, blocks 42 to 49 for high alarms 1 to 8, and
    ''' blocks 50 to 55 for alarm statuses 3 to 8.
    ''' </summary>
    Private Shared Sub ReadEventsAndAlarms(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ComPort.ReadHoldingRegisters(34, SlaveAddress, ControlMain.Event1Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(35, SlaveAddress, ControlMain.Event2Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(36, SlaveAddress, ControlMain.Event3Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(37, SlaveAddress, ControlMain.Event4Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(38, SlaveAddress, ControlMain.Event5Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(39, SlaveAddress, ControlMain.Event6Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(40, SlaveAddress, ControlMain.Event7Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(41, SlaveAddress, ControlMain.Event8Addr + Offset, 1, MainStartup.UpdateRate1)
        ' Each high alarm block reads 4 registers. EnableCommonPolling enables block 42 for
        ' AlarmUsed1, up to block 49 for AlarmUsed8.
        ComPort.ReadHoldingRegisters(42, SlaveAddress, ControlMain.HighAlarm1Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(43, SlaveAddress, ControlMain.HighAlarm2Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(44, SlaveAddress, ControlMain.HighAlarm3Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(45, SlaveAddress, ControlMain.HighAlarm4Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(46, SlaveAddress, ControlMain.HighAlarm5Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(47, SlaveAddress, ControlMain.HighAlarm6Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(48, SlaveAddress, ControlMain.HighAlarm7Addr + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(49, SlaveAddress, ControlMain.HighAlarm8Addr + Offset, 4, MainStartup.UpdateRate1)
        ' There are status blocks only for alarms 3 to 8. This is why alarms 1 and 2 enable a
        ' single block each in the polling helpers.
        ComPort.ReadHoldingRegisters(50, SlaveAddress, ControlMain.AlarmStatus3Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(51, SlaveAddress, ControlMain.AlarmStatus4Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(52, SlaveAddress, ControlMain.AlarmStatus5Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(53, SlaveAddress, ControlMain.AlarmStatus6Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(54, SlaveAddress, ControlMain.AlarmStatus7Addr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(55, SlaveAddress, ControlMain.AlarmStatus8Addr + Offset, 1, MainStartup.UpdateRate1)
    End Sub

    ''' <summary>
    ''' Defines 100-register blocks for profile names 1 to 13 and 20-register blocks for names 14
    ''' and 18 to 28. Block numbers 70 to 72 are skipped here because ReadCascadeAndRampData uses
    ''' them.
    ''' </summary>
    Private Shared Sub ReadProfileNames(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)

        ' Names 1 to 8 add Offset; names 9 onward use their addresses unchanged.
        ComPort.ReadHoldingRegisters(56, SlaveAddress, ControlMain.ProfileNameAddr1 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(57, SlaveAddress, ControlMain.ProfileNameAddr2 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(58, SlaveAddress, ControlMain.ProfileNameAddr3 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(59, SlaveAddress, ControlMain.ProfileNameAddr4 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(60, SlaveAddress, ControlMain.ProfileNameAddr5 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(61, SlaveAddress, ControlMain.ProfileNameAddr6 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(62, SlaveAddress, ControlMain.ProfileNameAddr7 + Offset, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(63, SlaveAddress, ControlMain.ProfileNameAddr8 + Offset, 100, MainStartup.UpdateRate1)

        ComPort.ReadHoldingRegisters(64, SlaveAddress, ControlMain.ProfileNameAddr9, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(65, SlaveAddress, ControlMain.ProfileNameAddr10, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(66, SlaveAddress, ControlMain.ProfileNameAddr11, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(67, SlaveAddress, ControlMain.ProfileNameAddr12, 100, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(68, SlaveAddress, ControlMain.ProfileNameAddr13, 100, MainStartup.UpdateRate1)
        ' From name 14 on, each block is 20 registers. Names 15 to 17 have no block in this
        ' method.
        ComPort.ReadHoldingRegisters(69, SlaveAddress, ControlMain.ProfileNameAddr14, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(73, SlaveAddress, ControlMain.ProfileNameAddr18, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(74, SlaveAddress, ControlMain.ProfileNameAddr19, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(75, SlaveAddress, ControlMain.ProfileNameAddr20, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(76, SlaveAddress, ControlMain.ProfileNameAddr21, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(77, SlaveAddress, ControlMain.ProfileNameAddr22, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(78, SlaveAddress, ControlMain.ProfileNameAddr23, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(79, SlaveAddress, ControlMain.ProfileNameAddr24, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(80, SlaveAddress, ControlMain.ProfileNameAddr25, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(81, SlaveAddress, ControlMain.ProfileNameAddr26, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(82, SlaveAddress, ControlMain.ProfileNameAddr27, 20, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(83, SlaveAddress, ControlMain.ProfileNameAddr28, 20, MainStartup.UpdateRate1)
    End Sub

    ''' <summary>
    ''' Defines block 70 for cascade heat power, block 71 for the math source, and blocks 84 to 95
    ''' for ramp rates, ramp actions and current setpoints 1 to 4.
    ''' </summary>
    Private Shared Sub ReadCascadeAndRampData(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ComPort.ReadHoldingRegisters(70, SlaveAddress, ControlMain.CascadeHeatPwrAddr1 + Offset, 18, MainStartup.UpdateRate1)
        ' Enabled only on the PM path, and only when loop 1 is set to index 1.
        ComPort.ReadHoldingRegisters(71, SlaveAddress, ControlMain.MathSourceEAddr + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(72, SlaveAddress, ControlMain.RampRateAddr4 + Offset, 2, MainStartup.UpdateRate1)

        ' Ramp rate blocks 84 and 85 are enabled by the PM zone buttons. The F4 path does not
        ' enable them.
        ComPort.ReadHoldingRegisters(84, SlaveAddress, ControlMain.RampRateAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(85, SlaveAddress, ControlMain.RampRateAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(86, SlaveAddress, ControlMain.RampRateAddr3 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(87, SlaveAddress, ControlMain.RampRateAddr4 + Offset, 2, MainStartup.UpdateRate1)

        ComPort.ReadHoldingRegisters(88, SlaveAddress, ControlMain.RampActionAddr1 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(89, SlaveAddress, ControlMain.RampActionAddr2 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(90, SlaveAddress, ControlMain.RampActionAddr3 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(91, SlaveAddress, ControlMain.RampActionAddr4 + Offset, 3, MainStartup.UpdateRate1)

        ' Current setpoint blocks 92 and 93 are enabled by PM ZoneButton1 and ZoneButton2.
        ComPort.ReadHoldingRegisters(92, SlaveAddress, ControlMain.CurrentSP1Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(93, SlaveAddress, ControlMain.CurrentSP2Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(94, SlaveAddress, ControlMain.CurrentSP3Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(95, SlaveAddress, ControlMain.CurrentSP4Addr + Offset, 2, MainStartup.UpdateRate1)
    End Sub
    ''' <summary>
    ''' Defines no blocks; callers that invoke it get no variable reads from it.
    ''' </summary>
    Private Shared Sub ReadVariables(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)

    End Sub

    ''' <summary>
    ''' Defines heat power and setpoint blocks 107 to 110 for loops 3 and 4. Nothing in this
    ''' document enables them.
    ''' </summary>
    Private Shared Sub ReadLoops3And4(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ComPort.ReadHoldingRegisters(107, SlaveAddress, ControlMain.HeatPower3Addr + Offset, 10, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(108, SlaveAddress, ControlMain.HeatPower4Addr + Offset, 10, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(109, SlaveAddress, ControlMain.SetPoint3Addr + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(110, SlaveAddress, ControlMain.SetPoint4Addr + Offset, 2, MainStartup.UpdateRate1)
    End Sub

    ''' <summary>
    ''' Defines zone temperature blocks 113 to 115 for zones 4 to 6, loop 3 setpoint blocks 116 and
    ''' 117, and second-limit blocks 118 to 121.
    ''' </summary>
    Private Shared Sub ReadExtendedZonesAndLimits(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)

        ' EnableCommonPolling enables blocks 113 to 115 from ZoneButton4 to ZoneButton6, but only
        ' on the F4 and PM paths.
        ComPort.ReadHoldingRegisters(113, SlaveAddress, ControlMain.ZoneTempAddr4 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(114, SlaveAddress, ControlMain.ZoneTempAddr5 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(115, SlaveAddress, ControlMain.ZoneTempAddr6 + Offset, 3, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(116, SlaveAddress, ControlMain.TargetSetpointAddr3 + Offset, 4, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(117, SlaveAddress, ControlMain.CurrentSetpointAddr3 + Offset, 4, MainStartup.UpdateRate1)
        ' Blocks 118 to 121 are enabled together when LimitButton2 is "YES".
        ComPort.ReadHoldingRegisters(118, SlaveAddress, ControlMain.LimitTempAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(119, SlaveAddress, ControlMain.HiLimitTempAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(120, SlaveAddress, ControlMain.LowLimitTempAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(121, SlaveAddress, ControlMain.LimitStatusAddr2 + Offset, 1, MainStartup.UpdateRate1)

    End Sub

    ''' <summary>
    ''' Defines the cascade inner and outer control blocks, deadbands, autotune setpoint,
    ''' aggressiveness and status blocks, mode-active blocks, monitor temperature and open-loop
    ''' blocks. Only a few of them are enabled, by the F4 and PM loop settings.
    ''' </summary>
    Private Shared Sub ReadCascadeControlAndAutotune(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)

        ' Blocks 126 and 127 are enabled on F4 when loop 1 or loop 3 picks a cascade or hot/cool
        ' index.
        ComPort.ReadHoldingRegisters(126, SlaveAddress, ControlMain.CascadeInnerCtrAddr1 + Offset, 8, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(127, SlaveAddress, ControlMain.CascadeOuterCtrAddr1 + Offset, 8, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(128, SlaveAddress, ControlMain.CascadeInnerDeadBDAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(129, SlaveAddress, ControlMain.CascadeInnerDeadBDAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(130, SlaveAddress, ControlMain.CascadeInnerCtrAddr2 + Offset, 8, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(131, SlaveAddress, ControlMain.CascadeOuterCtrAddr2 + Offset, 8, MainStartup.UpdateRate1)

        ComPort.ReadHoldingRegisters(140, SlaveAddress, ControlMain.DeadBandAddr3 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(141, SlaveAddress, ControlMain.DeadBandAddr4 + Offset, 2, MainStartup.UpdateRate1)
        ' Autotune setpoint blocks 142 and 143 and aggressiveness blocks 146 and 147 are enabled
        ' on PM through ZoneButton1 and ZoneButton2.
        ComPort.ReadHoldingRegisters(142, SlaveAddress, ControlMain.AutoSPAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(143, SlaveAddress, ControlMain.AutoSPAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(144, SlaveAddress, ControlMain.AutoSPAddr3 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(145, SlaveAddress, ControlMain.AutoSPAddr4 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(146, SlaveAddress, ControlMain.AutoAgAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(147, SlaveAddress, ControlMain.AutoAgAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(148, SlaveAddress, ControlMain.AutoAgAddr3 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(149, SlaveAddress, ControlMain.AutoAgAddr4 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(150, SlaveAddress, ControlMain.AutoStatusAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(151, SlaveAddress, ControlMain.AutoStatusAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(152, SlaveAddress, ControlMain.AutoStatusAddr3 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(153, SlaveAddress, ControlMain.AutoStatusAddr4 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(154, SlaveAddress, ControlMain.OuterDeadBandAddr1 + Offset, 6, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(155, SlaveAddress, ControlMain.CascadeFunctionAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(156, SlaveAddress, ControlMain.CascadeFunctionAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(157, SlaveAddress, ControlMain.OuterDeadBandAddr2 + Offset, 6, MainStartup.UpdateRate1)

        ComPort.ReadHoldingRegisters(158, SlaveAddress, ControlMain.Mode1ActiveAddr + Offset, 8, MainStartup.UpdateRate1) 'not sure about 159. P pb?
        ComPort.ReadHoldingRegisters(159, SlaveAddress, ControlMain.Mode2ActiveAddr + Offset, 8, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(160, SlaveAddress, ControlMain.OuterDerAddr1 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(161, SlaveAddress, ControlMain.OuterDerAddr2 + Offset, 2, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(162, SlaveAddress, ControlMain.CascadeSingleSPAddr1 + Offset, 1, MainStartup.UpdateRate1)

        ' Takes its base address from MainStartup, not from ControlMain, although Offset is still
        ' added.
        ComPort.ReadHoldingRegisters(164, SlaveAddress, MainStartup.MonitorTempAddr1 + Offset, 8, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(165, SlaveAddress, ControlMain.OpenLoopAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(166, SlaveAddress, ControlMain.OpenLoopAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(167, SlaveAddress, ControlMain.OpenLoopAddr3 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(168, SlaveAddress, ControlMain.OpenLoopAddr4 + Offset, 1, MainStartup.UpdateRate1)

    End Sub

    ''' <summary>
    ''' Defines one single-register block per digital input, numbered 184 to 187.
    ''' </summary>
    Private Shared Sub ReadDigitalInputs(ComPort As AxMBAXPLib.AxMbaxp, SlaveAddress As Integer, ControlMain As Main1, Offset As Integer)
        ComPort.ReadHoldingRegisters(184, SlaveAddress, ControlMain.DigitalAddr1 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(185, SlaveAddress, ControlMain.DigitalAddr2 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(186, SlaveAddress, ControlMain.DigitalAddr3 + Offset, 1, MainStartup.UpdateRate1)
        ComPort.ReadHoldingRegisters(187, SlaveAddress, ControlMain.DigitalAddr4 + Offset, 1, MainStartup.UpdateRate1)
    End Sub

    ''' <summary>
    ''' Applies the configured baud rate and opens the port if it is not already connected. Callers
    ''' run this after their block definitions and before the units read.
    ''' </summary>
    Private Shared Sub SetupBaudRateAndConnect(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo)

        ' Only 9600 and 19200 are handled; any other configured rate leaves ComPort.BaudRate as it
        ' already is.
        Select Case SetupInfoTemp.BaudRate
            Case 9600 : ComPort.BaudRate = enumBaud._9600
            Case 19200 : ComPort.BaudRate = enumBaud._19200
        End Select

        ComPort.GetLastError()

        ' Already-open connections are reused, so calling StartPolling again does not reopen the
        ' port.
        If ComPort.IsConnected = False Then
            ComPort.OpenConnection()

        End If

    End Sub

    ''' <summary>
    ''' Defines block 0 as the single units register at UnitsAddr + Offset and requests one update.
    ''' It waits with a counted busy loop, then stores the register in Units0, or stores 0 and shows
    ''' a second message if the wait timed out.
    ''' </summary>
    Private Shared Sub ReadAndSetUnits(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)
        ' The caller must set ControlMain.UnitsAddr first. Block 0 is redefined here, so any
        ' earlier definition of block 0 is no longer what UpdateOnce reads.
        ComPort.ReadHoldingRegisters(0, SlaveAddress, ControlMain.UnitsAddr + Offset, 1, 25)
        ComPort.UpdateOnce(0)

        Dim Count As Integer = 0

        ' Count advances once per pass with no delay, so the real timeout depends on how fast the
        ' loop runs.
        While ComPort.IsBusy(0) = True And Count < MainStartup.TimeoutCount
            Count += 1
            If Count = MainStartup.TimeoutCount Then
                MessageBox.Show(ControlMain, "1-Communications Error, Please check serial port settings, Ethernet IP Address and/or restart PC", "Communications Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ControlMain.CommError = True
            End If
        End While
        ' CommError is cleared whenever Count stayed below TimeoutCount, even when it was already
        ' True from an earlier run.
        If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

        ' After a timeout the operator sees two boxes: the detailed one from the loop, then this
        ' short one. Units0 becomes 0, which makes callers skip SetTemperatureUnits.
        If ControlMain.CommError = False Then
            ControlMain.Units0 = ComPort.Register(0, 0)
        Else
            MessageBox.Show("Communication Error")
            ControlMain.Units0 = 0
        End If

    End Sub

    ''' <summary>
    ''' Builds the Units string from Units0 using the degree sign, Chr(176). Only the value 30
    ''' selects Fahrenheit.
    ''' </summary>
    Private Shared Sub SetTemperatureUnits(ControlMain As Main1)
        ' Units0 30 gives "°F". 15, 1 or any other value, including 0, gives "°C", though callers
        ' skip this method when Units0 is 0.
        If ControlMain.Units0 = 30 Then
            ControlMain.Units = Chr(176) & "F"
        Else
            ControlMain.Units = Chr(176) & "C"
        End If
    End Sub

    ''' <summary>
    ''' Triggers one update of whatever block 0 was last defined as and waits for it. It stores no
    ''' register values itself; it only sets or clears CommError by the same counting rule as
    ''' ReadAndSetUnits.
    ''' </summary>
    Private Shared Sub ReadCurrentProfile(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)
        ComPort.UpdateOnce(0)
        Dim Count As Integer = 0

        While ComPort.IsBusy(0) = True And Count < MainStartup.TimeoutCount And ControlMain.CommError = False
            Count += 1
            If Count = MainStartup.TimeoutCount Then
                MessageBox.Show("2-Communications Error, Please check serial port settings, Ethernet IP Adress and or restart PC")
                ControlMain.CommError = True
            End If
        End While
        If Count < MainStartup.TimeoutCount Then ControlMain.CommError = False

    End Sub

    ''' <summary>
    ''' Enables the limit, zone, alarm and setpoint blocks for the F4 and PM paths from the
    ''' operator's button and alarm settings. The blocks must already have been defined by the
    ''' helpers above.
    ''' </summary>
    Friend Shared Sub EnableCommonPolling(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)

        ' LimitButton1 "YES" enables limit temperature blocks 31 to 33 and limit status block 16
        ' together.
        If SetupInfoTemp.LimitButton1 = "YES" Then
            ComPort.UpdateEnable(31)
            ComPort.UpdateEnable(32)
            ComPort.UpdateEnable(33)
            ComPort.UpdateEnable(16)
        End If
        If SetupInfoTemp.LimitButton2 = "YES" Then
            ComPort.UpdateEnable(118)
            ComPort.UpdateEnable(119)
            ComPort.UpdateEnable(120)
            ComPort.UpdateEnable(121)
        End If


        ' Only the F4 and PM routines call this method. Their channel numbers, 1 to 3 and 10 to
        ' 11, always pass this test, so the zone blocks always follow the zone buttons.
        If SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber <> 20 Then
            If SetupInfoTemp.ZoneButton1 = "YES" Then
                ComPort.UpdateEnable(1)
                ComPort.UpdateEnable(12)
            End If
            If SetupInfoTemp.ZoneButton2 = "YES" Then ComPort.UpdateEnable(2)
            If SetupInfoTemp.ZoneButton3 = "YES" Then ComPort.UpdateEnable(3)
            If SetupInfoTemp.ZoneButton4 = "YES" Then ComPort.UpdateEnable(113)
            If SetupInfoTemp.ZoneButton5 = "YES" Then ComPort.UpdateEnable(114)
            If SetupInfoTemp.ZoneButton6 = "YES" Then ComPort.UpdateEnable(115)
        End If


        ' In a single-line If, every statement after Then, including those after a colon, runs
        ' only when the condition is True. Each alarm from 3 to 8 therefore enables both its
        ' status block and its 4-register alarm block.
        If SetupInfoTemp.AlarmUsed1 = True Then ComPort.UpdateEnable(42)
        If SetupInfoTemp.AlarmUsed2 = True Then ComPort.UpdateEnable(43)
        If SetupInfoTemp.AlarmUsed3 = True Then ComPort.UpdateEnable(50) : ComPort.UpdateEnable(44)
        If SetupInfoTemp.AlarmUsed4 = True Then ComPort.UpdateEnable(51) : ComPort.UpdateEnable(45)
        If SetupInfoTemp.AlarmUsed5 = True Then ComPort.UpdateEnable(52) : ComPort.UpdateEnable(46)
        If SetupInfoTemp.AlarmUsed6 = True Then ComPort.UpdateEnable(53) : ComPort.UpdateEnable(47)
        If SetupInfoTemp.AlarmUsed7 = True Then ComPort.UpdateEnable(54) : ComPort.UpdateEnable(48)
        If SetupInfoTemp.AlarmUsed8 = True Then ComPort.UpdateEnable(55) : ComPort.UpdateEnable(49)

        ' Target and current setpoint blocks 4 and 5 are enabled on every F4 and PM run, whatever
        ' the settings are.
        ComPort.UpdateEnable(4)
        ComPort.UpdateEnable(5)

    End Sub

    ''' <summary>
    ''' MCT4 version of EnableCommonPolling. It applies the same limit and alarm rules but enables
    ''' no zone blocks and does not enable blocks 4 and 5.
    ''' </summary>
    Friend Shared Sub EnableCommonPolling_MCT4(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, SlaveAddress As Integer, Offset As Integer)

        If SetupInfoTemp.LimitButton1 = "YES" Then
            ComPort.UpdateEnable(31)
            ComPort.UpdateEnable(32)
            ComPort.UpdateEnable(33)
            ComPort.UpdateEnable(16)
        End If
        If SetupInfoTemp.LimitButton2 = "YES" Then
            ComPort.UpdateEnable(118)
            ComPort.UpdateEnable(119)
            ComPort.UpdateEnable(120)
            ComPort.UpdateEnable(121)
        End If


        ' Same alarm-to-block pairing as EnableCommonPolling, so alarm 5, for example, enables
        ' status block 52 and alarm block 46.
        If SetupInfoTemp.AlarmUsed1 = True Then ComPort.UpdateEnable(42)
        If SetupInfoTemp.AlarmUsed2 = True Then ComPort.UpdateEnable(43)
        If SetupInfoTemp.AlarmUsed3 = True Then ComPort.UpdateEnable(50) : ComPort.UpdateEnable(44)
        If SetupInfoTemp.AlarmUsed4 = True Then ComPort.UpdateEnable(51) : ComPort.UpdateEnable(45)
        If SetupInfoTemp.AlarmUsed5 = True Then ComPort.UpdateEnable(52) : ComPort.UpdateEnable(46)
        If SetupInfoTemp.AlarmUsed6 = True Then ComPort.UpdateEnable(53) : ComPort.UpdateEnable(47)
        If SetupInfoTemp.AlarmUsed7 = True Then ComPort.UpdateEnable(54) : ComPort.UpdateEnable(48)
        If SetupInfoTemp.AlarmUsed8 = True Then ComPort.UpdateEnable(55) : ComPort.UpdateEnable(49)


    End Sub

End Class
