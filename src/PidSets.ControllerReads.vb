Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads loop ControlLoopNumber into the first set of arrays: WELVIMEXPidSets1, PIDSetCrsOverValue1,
    ''' and slot 0 of CrossOvrType1, PIDSetsTotal1 and PidSetActive1. Six request, transfer and
    ''' check rounds run in order, and a failed round is skipped without stopping the rest.
    ''' </summary>
    Public Shared Sub ReadWELVIMEXData1(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlLoopNumber As Integer)
        Dim ControlLoopOffset% 'Offset for each control loop addresses

        ' Each loop's registers sit 160 addresses after the previous loop's. Loop 0 uses the base
        ' addresses and loop 2 uses base + 320.
        ControlLoopOffset = 160
        ' pid 1 details for welvimex
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + ControlLoopNumber * ControlLoopOffset, 12, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' Float indices 0, 1, 3 and 5 of the 12-register block are kept, and indices 2 and 4 are
        ' dropped. They are stored out of order so that entries 0 to 3 hold hpb1, cpb1, INT1 and
        ' der1, which is the order InitWELVIMEXDisplays expects.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.WELVIMEXPidSets1(2) = ComPort.Float(0, 0)  'INT1
            ControlMain.WELVIMEXPidSets1(3) = ComPort.Float(0, 1)  'der1
            ControlMain.WELVIMEXPidSets1(0) = ComPort.Float(0, 3)  'hpb1
            ControlMain.WELVIMEXPidSets1(1) = ComPort.Float(0, 5)  'cpb1
        End If
        'pid 2 setup for F4
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HPB2Addr + ControlLoopNumber * ControlLoopOffset, 32, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' k walks the 16 floats of the 32-register block from 0 to 15 while i fills WELVIMEXPidSets1
        ' entries 4 to 19. Float 0 lands in entry 4 and float 15 in entry 19, after the four
        ' values stored above.
        Dim k As Integer = 0
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 4 To 19
                ControlMain.WELVIMEXPidSets1(i) = (ComPort.Float(0, k))
                ControlMain.WELVIMEXPidSets1(i) = ComPort.Float(0, k) 'For AFv3.1 code the cross over value is at the end of the array of pid set values
                k = k + 1
            Next
        End If
        'PID Crossover type
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrTypeAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' The crossover type is a single raw register, stored without conversion.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.CrossOvrType1(0) = ComPort.Register(0, 0)
        End If
        'Read Crossover data
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrAddr + ControlLoopNumber * ControlLoopOffset, 8, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' Eight registers give four floats, one crossover value per PIDSetCrsOverValue1 slot.
        ' InitCrossoverDisplays shows them for the PID 1 zone.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetCrsOverValue1(0) = ComPort.Float(0, 0)
            ControlMain.PIDSetCrsOverValue1(1) = ComPort.Float(0, 1)
            ControlMain.PIDSetCrsOverValue1(2) = ComPort.Float(0, 2)
            ControlMain.PIDSetCrsOverValue1(3) = ComPort.Float(0, 3)
        End If
        'read number of pid sets for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PidSetNumAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' CInt turns the raw register into an integer count. This method owns slot 0, and
        ' ReadWELVIMEXData2 to ReadWELVIMEXData4 write slots 1 to 3 of the same array.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetsTotal1(0) = CInt(ComPort.Register(0, 0))
        End If
        'read active pid set num for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetActiveAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' The active set number for this loop goes to slot 0 of PidSetActive1.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PidSetActive1(0) = CInt(ComPort.Register(0, 0))
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as ReadWELVIMEXData1 but writes WELVIMEXPidSets2, PIDSetCrsOverValue2 and slot
    ''' 1 of the shared type, total and active arrays. Here the crossover values are read before the
    ''' crossover type.
    ''' </summary>
    Public Shared Sub ReadWELVIMEXData2(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlLoopNumber As Integer)
        Dim ControlLoopOffset% 'Offset for each control loop addresses

        ControlLoopOffset = 160
        ' pid 1 details for welvimex
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + ControlLoopNumber * ControlLoopOffset, 12, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' WELVIMEXPidSets2 entries 0 to 3 take floats 3, 5, 0 and 1 of the block, the same layout as
        ' the first loop.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.WELVIMEXPidSets2(2) = ComPort.Float(0, 0)  'INT1
            ControlMain.WELVIMEXPidSets2(3) = ComPort.Float(0, 1)  'der1
            ControlMain.WELVIMEXPidSets2(0) = ComPort.Float(0, 3)  'hpb1
            ControlMain.WELVIMEXPidSets2(1) = ComPort.Float(0, 5)  'cpb1
        End If
        'pid 2 setup for F4
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HPB2Addr + ControlLoopNumber * ControlLoopOffset, 32, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        Dim k As Integer = 0
        ' Floats 0 to 15 of the 32-register block go to WELVIMEXPidSets2 entries 4 to 19.
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 4 To 19
                ControlMain.WELVIMEXPidSets2(i) = (ComPort.Float(0, k))
                k = k + 1
            Next
        End If
        'Read Crossover data
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrAddr + ControlLoopNumber * ControlLoopOffset, 8, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' This stores four floats from eight registers; the Cascade and PID 1 zones never show
        ' them, only the PID 2 zone does.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetCrsOverValue2(0) = ComPort.Float(0, 0)
            ControlMain.PIDSetCrsOverValue2(1) = ComPort.Float(0, 1)
            ControlMain.PIDSetCrsOverValue2(2) = ComPort.Float(0, 2)
            ControlMain.PIDSetCrsOverValue2(3) = ComPort.Float(0, 3)
        End If
        'PID Crossover type
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrTypeAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' CrossOvrType1 is one array shared by all four methods. Slot 1 belongs to this method.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.CrossOvrType1(1) = ComPort.Register(0, 0)
        End If
        'read number of pid sets for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PidSetNumAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' CInt converts the register into this loop's set count in PIDSetsTotal1 slot 1.
            ControlMain.PIDSetsTotal1(1) = CInt(ComPort.Register(0, 0))
        End If
        'read active pid set num for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetActiveAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PidSetActive1(1) = CInt(ComPort.Register(0, 0))
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps as ReadWELVIMEXData2, writing WELVIMEXPidSets3, PIDSetCrsOverValue3 and slot 2
    ''' of the shared type, total and active arrays.
    ''' </summary>
    Public Shared Sub ReadWELVIMEXData3(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlLoopNumber As Integer)
        Dim ControlLoopOffset% 'Offset for each control loop addresses

        ControlLoopOffset = 160
        ' pid 1 details for welvimex
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + ControlLoopNumber * ControlLoopOffset, 12, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.WELVIMEXPidSets3(2) = ComPort.Float(0, 0)  'INT1
            ControlMain.WELVIMEXPidSets3(3) = ComPort.Float(0, 1)  'der1
            ControlMain.WELVIMEXPidSets3(0) = ComPort.Float(0, 3)  'hpb1
            ControlMain.WELVIMEXPidSets3(1) = ComPort.Float(0, 5)  'cpb1
        End If
        'pid 2 setup for F4
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HPB2Addr + ControlLoopNumber * ControlLoopOffset, 32, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        Dim k As Integer = 0
        ' Floats 0 to 15 fill WELVIMEXPidSets3 entries 4 to 19.
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 4 To 19
                ControlMain.WELVIMEXPidSets3(i) = (ComPort.Float(0, k))
                k = k + 1
            Next
        End If
        'Read Crossover data
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrAddr + ControlLoopNumber * ControlLoopOffset, 8, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' The PID 3 zone of InitCrossoverDisplays shows these four values.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetCrsOverValue3(0) = ComPort.Float(0, 0)
            ControlMain.PIDSetCrsOverValue3(1) = ComPort.Float(0, 1)
            ControlMain.PIDSetCrsOverValue3(2) = ComPort.Float(0, 2)
            ControlMain.PIDSetCrsOverValue3(3) = ComPort.Float(0, 3)
        End If
        'PID Crossover type
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrTypeAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Slot 2 of CrossOvrType1 holds this method's crossover type.
            ControlMain.CrossOvrType1(2) = ComPort.Register(0, 0)
        End If
        'read number of pid sets for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PidSetNumAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetsTotal1(2) = ComPort.Register(0, 0)
        End If
        'read active pid set num for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetActiveAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PidSetActive1(2) = ComPort.Register(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Follows the same steps for the fourth arrays: WELVIMEXPidSets4, PIDSetCrsOverValue4 and slot 3 of
    ''' the shared arrays. ControlLoopNumber picks the register addresses, while the method picks
    ''' where results land. For example, calling this method with loop 0 stores loop 0's data in the
    ''' fourth arrays.
    ''' </summary>
    Public Shared Sub ReadWELVIMEXData4(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlLoopNumber As Integer)
        Dim ControlLoopOffset% 'Offset for each control loop addresses

        ControlLoopOffset = 160
        ' pid 1 details for welvimex
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + ControlLoopNumber * ControlLoopOffset, 12, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.WELVIMEXPidSets4(2) = ComPort.Float(0, 0)  'INT1
            ControlMain.WELVIMEXPidSets4(3) = ComPort.Float(0, 1)  'der1
            ControlMain.WELVIMEXPidSets4(0) = ComPort.Float(0, 3)  'hpb1
            ControlMain.WELVIMEXPidSets4(1) = ComPort.Float(0, 5)  'cpb1
        End If
        'pid 2 setup for F4
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.HPB2Addr + ControlLoopNumber * ControlLoopOffset, 32, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        Dim k As Integer = 0
        ' Floats 0 to 15 fill WELVIMEXPidSets4 entries 4 to 19.
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 4 To 19
                ControlMain.WELVIMEXPidSets4(i) = (ComPort.Float(0, k))
                k = k + 1
            Next
        End If
        'Read Crossover data
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrAddr + ControlLoopNumber * ControlLoopOffset, 8, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        ' The PID 4 zone of InitCrossoverDisplays shows these four values.
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDSetCrsOverValue4(0) = ComPort.Float(0, 0)
            ControlMain.PIDSetCrsOverValue4(1) = ComPort.Float(0, 1)
            ControlMain.PIDSetCrsOverValue4(2) = ComPort.Float(0, 2)
            ControlMain.PIDSetCrsOverValue4(3) = ComPort.Float(0, 3)
        End If
        'PID Crossover type
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetCrsOvrTypeAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.CrossOvrType1(3) = ComPort.Register(0, 0)
        End If
        'read number of pid sets for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PidSetNumAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Slot 3 of PIDSetsTotal1 is the last slot these four methods write. Its size must
            ' cover index 3.
            ControlMain.PIDSetsTotal1(3) = ComPort.Register(0, 0)
        End If
        'read active pid set num for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDSetActiveAddr + ControlLoopNumber * ControlLoopOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PidSetActive1(3) = ComPort.Register(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Reads the cascade loop into Main1's Cas fields: an inner and an outer float block, then the
    ''' crossover type, set count and active set number.
    ''' </summary>
    Public Shared Sub ReadCasWELVIMEXData1(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlLoopNumber As Integer)
        'For AFv3.5 add in global data sets - use offset to spot addresses so can allow for 5 pid sets. There are 0 global DS for welvimex
        Dim GlobalOffset% = 200

        ' The 40 registers give 20 floats, copied one-to-one into CasWELVIMEXPidSetsIn1 entries 0 to
        ' 19.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1InnerAddr + ControlLoopNumber * GlobalOffset, 40, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 0 To 19
                ControlMain.CasWELVIMEXPidSetsIn1(i) = ComPort.Float(0, i)
            Next
        End If
        ' The outer block uses Cascade1OuterAddr with the same loop offset as the inner block, and
        ' reads 48 registers. They are copied as 24 floats into CasWELVIMEXPidSetsOut1, whose first
        ' four entries InitCrossoverDisplays shows for the Cascade zone.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1OuterAddr + ControlLoopNumber * GlobalOffset, 48, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            For i As Integer = 0 To 23
                ControlMain.CasWELVIMEXPidSetsOut1(i) = ComPort.Float(0, i)
            Next
        End If
        'PID Cascade Crossover type
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CascadeCrossOvrTypeAddr + ControlLoopNumber * GlobalOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Only one register is read, so CasCrossOvrType1 always ends up equal to Register(0,
            ' 0).
            For i As Integer = 0 To 3
                ControlMain.CasCrossOvrType1 = ComPort.Register(0, 0)
            Next
        End If
        'read number of pid sets for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CascadePidSetNumAddr + ControlLoopNumber * GlobalOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' CasPIDSetsTotal1 takes the single register read, just as the crossover type above
            ' does.
            For i As Integer = 0 To 3
                ControlMain.CasPIDSetsTotal1 = ComPort.Register(0, 0)
            Next
        End If
        'read active pid set num for this pid
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.CascadeActiveAddr + ControlLoopNumber * GlobalOffset, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ' The active cascade set is stored as the raw register value.
            ControlMain.CasPidSetActive1 = ComPort.Register(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Resets the combo boxes, reads the units, labels the band fields, shows the first loop's four
    ''' WELVIMEXPidSets1 values and re-selects the first zone. ReadWELVIMEXData1 must run first, or the boxes
    ''' show whatever WELVIMEXPidSets1 held before.
    ''' </summary>
    Public Shared Sub InitWELVIMEXDisplays(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, PidSets As PidSets)
        PidSets.PIDCmBx1T.SelectedIndex = 0
        PidSets.PIDCmBx2T.SelectedIndex = 0
        PidSets.PIDCmBx3T.SelectedIndex = 0
        'Read the units - c or f
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDF4TUnitsAddr, 1, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0) 'Read the transmit buffer
        If WaitFor.F4CommOK(ComPort) = True Then
            ControlMain.PIDUnits = ComPort.Register(0, 0)
        End If
        ' A units register value of 30 selects °F labels, and any other value selects °C. This
        ' includes a failed read, where PIDUnits keeps its earlier value. Chr(176) supplies the
        ' degree sign.
        If ControlMain.PIDUnits = 30 Then
            PidSets.HPB1UnitLbl.Text = Chr(176) & "F"
            PidSets.CPB1UnitLbl.Text = Chr(176) & "F"
        Else
            PidSets.HPB1UnitLbl.Text = Chr(176) & "C"
            PidSets.CPB1UnitLbl.Text = Chr(176) & "C"
        End If
        'display pid setup on various forms
        'PidSets show pid 1 pid setup values
        PidSets.HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(0).ToString("F2")
        PidSets.CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(1).ToString("F2")
        PidSets.Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(2).ToString("F2")
        PidSets.Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(3).ToString("F2")
        'Force selected item to be updated
        PidSets.ZoneCmBx.SelectedIndex = -1
        If PidSets.ZoneCmBx.Items.Count > 0 Then PidSets.ZoneCmBx.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Fills the four crossover boxes with three decimals from the arrays of the zone named in
    ''' ZoneCmBx, so 250 shows as "250.000". ZoneCmBx must have a selected item, because at index -1
    ''' SelectedItem is Nothing and the ToString call throws.
    ''' </summary>
    Public Shared Sub InitCrossoverDisplays(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, PidSets As PidSets)
        ' The five checks are independent. Item text that matches none leaves the boxes unchanged,
        ' and text that matches several lets the last match set them.
        If PidSets.ZoneCmBx.SelectedItem.ToString.Contains("PID 1") Then
            PidSets.Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue1(0).ToString("F3")
            PidSets.Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue1(1).ToString("F3")
            PidSets.Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue1(2).ToString("F3")
            PidSets.Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue1(3).ToString("F3")
        End If
        If PidSets.ZoneCmBx.SelectedItem.ToString.Contains("PID 2") Then
            PidSets.Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue2(0).ToString("F3")
            PidSets.Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue2(1).ToString("F3")
            PidSets.Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue2(2).ToString("F3")
            PidSets.Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue2(3).ToString("F3")
        End If
        If PidSets.ZoneCmBx.SelectedItem.ToString.Contains("PID 3") Then
            PidSets.Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue3(0).ToString("F3")
            PidSets.Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue3(1).ToString("F3")
            PidSets.Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue3(2).ToString("F3")
            PidSets.Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue3(3).ToString("F3")
        End If
        If PidSets.ZoneCmBx.SelectedItem.ToString.Contains("PID 4") Then
            PidSets.Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue4(0).ToString("F3")
            PidSets.Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue4(1).ToString("F3")
            PidSets.Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue4(2).ToString("F3")
            PidSets.Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue4(3).ToString("F3")
        End If
        ' The Cascade zone takes the first four floats of CasWELVIMEXPidSetsOut1, the outer block from
        ' ReadCasWELVIMEXData1, rather than a separate crossover array.
        If PidSets.ZoneCmBx.SelectedItem.ToString.Contains("Cascade") Then
            PidSets.Crossover1TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(0).ToString("F3")
            PidSets.Crossover2TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(1).ToString("F3")
            PidSets.Crossover3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(2).ToString("F3")
            PidSets.Crossover4TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(3).ToString("F3")
        End If
    End Sub

    ''' <summary>
    ''' Reads the F4 PID sets: for each loop and each half (A, B) the five sets of ten registers
    ''' from PB1AAddrN / PB1BAddrN into ControlMain.PidSet{loop}{half}1 to 5, eight values each.
    ''' </summary>
    Private Shared Sub ReadPID1(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo)
        Dim Bases = {ControlMain.PB1AAddr1, ControlMain.PB1BAddr1, ControlMain.PB1AAddr2, ControlMain.PB1BAddr2, ControlMain.PB1AAddr3, ControlMain.PB1BAddr3}
        Dim Sets = {
            {ControlMain.PidSet1A1, ControlMain.PidSet1A2, ControlMain.PidSet1A3, ControlMain.PidSet1A4, ControlMain.PidSet1A5},
            {ControlMain.PidSet1B1, ControlMain.PidSet1B2, ControlMain.PidSet1B3, ControlMain.PidSet1B4, ControlMain.PidSet1B5},
            {ControlMain.PidSet2A1, ControlMain.PidSet2A2, ControlMain.PidSet2A3, ControlMain.PidSet2A4, ControlMain.PidSet2A5},
            {ControlMain.PidSet2B1, ControlMain.PidSet2B2, ControlMain.PidSet2B3, ControlMain.PidSet2B4, ControlMain.PidSet2B5},
            {ControlMain.PidSet3A1, ControlMain.PidSet3A2, ControlMain.PidSet3A3, ControlMain.PidSet3A4, ControlMain.PidSet3A5},
            {ControlMain.PidSet3B1, ControlMain.PidSet3B2, ControlMain.PidSet3B3, ControlMain.PidSet3B4, ControlMain.PidSet3B5}}
        For h = 0 To 5
            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, Bases(h), 50, MainStartup.UpdateRate0)
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True Then
                For k = 0 To 4
                    For i = 0 To 7
                        Sets(h, k)(i) = ComPort.Register(0, k * 10 + i)
                    Next
                Next
            End If
        Next
    End Sub
End Class
