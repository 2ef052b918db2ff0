Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared, so the caller passes in the form instance to fill along with the comm control, the
    ''' main form's state and the setup data; the method does not go on to any control until
    ''' WaitFor.F4CommOK returns.
    ''' </summary>
    Public Shared Sub InitF4Displays(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, PidSets As PidSets)

        'Load initial values
        PidSets.PidSetCmBx1.SelectedIndex = 0
        ' Setting SelectedIndex to 0 needs each combo box to hold at least one item, or Windows
        ' Forms throws ArgumentOutOfRangeException; a change of index also raises
        ' SelectedIndexChanged.
        PidSets.PidSetCmBx2.SelectedIndex = 0
        PidSets.PidSetCmBx3.SelectedIndex = 0

        'Request data from PLC
        ComPort.ReadHoldingRegisters(CShort(0), CShort(SetupInfoTemp.NetworkAddr), ControlMain.PIDUnitsAddr, CShort(2), MainStartup.UpdateRate0)
        ' The request just above uses handle 0 for two registers starting at PIDUnitsAddr at the
        ' configured network address; UpdateOnce(0) asks for that handle once, and the same handle
        ' 0 is used when reading Register back.
        ComPort.UpdateOnce(0)
        ' The two values are copied only when F4CommOK returns True; on failure PIDUnits and
        ' TempUnits keep whatever they held before, and the rest of the method still runs with
        ' those older values.
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Register(0, n) indexes the block read under handle 0: n = 0 is the register at
            ' PIDUnitsAddr and n = 1 is the one after it.
            ControlMain.PIDUnits = ComPort.Register(0, 0)                                  'read PIDUnits from register on user sets form
            ControlMain.TempUnits = ComPort.Register(0, 1)                                 'read TempUnits from register on user sets form
        End If

        ' Loops 1 and 3 take ProfileUnits1 and loop 2 takes ProfileUnits2 for band, dead band and
        ' hysteresis in both sets; the same pairing drives F4Divisor and DecString below, so any
        ' change for one loop must keep its labels and scaling in step.
        PidSets.PB1AUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.PB2AUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.PB3AUnitLbl.Text = ControlMain.ProfileUnits1

        PidSets.DB1AUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.DB2AUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.DB3AUnitLbl.Text = ControlMain.ProfileUnits1

        PidSets.His1AUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.His2AUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.His3AUnitLbl.Text = ControlMain.ProfileUnits1

        PidSets.PB1BUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.PB2BUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.PB3BUnitLbl.Text = ControlMain.ProfileUnits1

        PidSets.DB1BUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.DB2BUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.DB3BUnitLbl.Text = ControlMain.ProfileUnits1

        PidSets.His1BUnitLbl.Text = ControlMain.ProfileUnits1
        PidSets.His2BUnitLbl.Text = ControlMain.ProfileUnits2
        PidSets.His3BUnitLbl.Text = ControlMain.ProfileUnits1

        'Set update variables, labels, and textboxes, if not already, so the current values are displayed
        If ControlMain.PIDUnits = 1 Then   'If PIDUnits =1 then use min
            PidSets.Int1AUnitLbl.Text = "min"
            PidSets.Int2AUnitLbl.Text = "min"
            PidSets.Int3AUnitLbl.Text = "min"
            PidSets.Int1BUnitLbl.Text = "min"
            PidSets.Int2BUnitLbl.Text = "min"
            PidSets.Int3BUnitLbl.Text = "min"
        Else                                  'If PIDUnits <> 1 then use per min
            ' Reached for every PIDUnits value other than 1, including 0 or a stale value kept
            ' after a failed read.
            PidSets.Int1AUnitLbl.Text = "/min"
            PidSets.Int2AUnitLbl.Text = "/min"
            PidSets.Int3AUnitLbl.Text = "/min"
            PidSets.Int1BUnitLbl.Text = "/min"
            PidSets.Int2BUnitLbl.Text = "/min"
            PidSets.Int3BUnitLbl.Text = "/min"
        End If
        ' Band-style values are raw register counts divided by the loop's F4Divisor and formatted
        ' with its DecString; for example, a raw 125 with a divisor of 10 and a one-decimal format
        ' string would show 12.5.
        PidSets.PB1ATxBx.Text = (ControlMain.PidSet1A1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)           'PB A
        ' PIDUnits chooses the array slots: mode 1 shows indexes 1 and 3, and any other mode shows
        ' indexes 2 and 4, so each PidSet array holds both forms and needs at least seven entries,
        ' 0 to 6.
        If ControlMain.PIDUnits = 1 Then
            ' Integral and derivative always use a fixed divisor of 100 and two decimals, not the
            ' loop divisor: a raw 250 shows as 2.50 and a raw 5 as 0.05.
            PidSets.Int1ATxBx.Text = (CDbl(ControlMain.PidSet1A1(1).ToString) / 100).ToString("F2")                'Integration A
            PidSets.Der1ATxBx.Text = (CDbl(ControlMain.PidSet1A1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int1ATxBx.Text = (ControlMain.PidSet1A1(2) / 100).ToString("F2")                'Integration A
            PidSets.Der1ATxBx.Text = (CDbl(ControlMain.PidSet1A1(4).ToString) / 100).ToString("F2")   'Derivative A
        End If

        ' Dead band and hysteresis at indexes 5 and 6 use the same loop-1 divisor and format as
        ' the band at index 0.
        PidSets.DB1ATxBx.Text = (ControlMain.PidSet1A1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)     'Dead band A
        PidSets.His1ATxBx.Text = (ControlMain.PidSet1A1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)     'Hysteresis A

        ' Set B repeats the A layout from PidSet1B1, with the same index meanings and the same
        ' PIDUnits choice.
        PidSets.PB1BTxBx.Text = (ControlMain.PidSet1B1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)      'PB B
        If ControlMain.PIDUnits = 1 Then
            PidSets.Int1BTxBx.Text = (CDbl(ControlMain.PidSet1B1(1).ToString) / 100).ToString("F2")             'Integration B
            PidSets.Der1BTxBx.Text = (CDbl(ControlMain.PidSet1B1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int1BTxBx.Text = (CDbl(ControlMain.PidSet1B1(2).ToString) / 100).ToString("F2")             'Integration B
            PidSets.Der1BTxBx.Text = (CDbl(ControlMain.PidSet1B1(4).ToString) / 100).ToString("F2")
        End If

        PidSets.DB1BTxBx.Text = (ControlMain.PidSet1B1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)      'Dead band B
        PidSets.His1BTxBx.Text = (ControlMain.PidSet1B1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)       'Hysteresis B

        'Update 2
        PidSets.PB2ATxBx.Text = (ControlMain.PidSet2A1(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)         'PB A
        ' Loop 2 reads PidSet2A1 and PidSet2B1 but scales its band-style values with F4Divisor2
        ' and DecString2, matching the ProfileUnits2 labels set above.
        If ControlMain.PIDUnits = 1 Then
            PidSets.Int2ATxBx.Text = (CDbl(ControlMain.PidSet2A1(1).ToString) / 100).ToString("F2")                   'Integration A
            PidSets.Der2ATxBx.Text = (CDbl(ControlMain.PidSet2A1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int2ATxBx.Text = (CDbl(ControlMain.PidSet2A1(2).ToString) / 100).ToString("F2")                   'Integration A
            PidSets.Der2ATxBx.Text = (CDbl(ControlMain.PidSet2A1(4).ToString) / 100).ToString("F2")
        End If

        PidSets.DB2ATxBx.Text = (ControlMain.PidSet2A1(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)         'Dead band A
        PidSets.His2ATxBx.Text = (CDbl(ControlMain.PidSet2A1(6)) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2) 'Hysteresis A

        PidSets.PB2BTxBx.Text = (ControlMain.PidSet2B1(0) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)         'PB B
        If ControlMain.PIDUnits = 1 Then
            PidSets.Int2BTxBx.Text = (CDbl(ControlMain.PidSet2B1(1).ToString) / 100).ToString("F2")                   'Integration B
            PidSets.Der2BTxBx.Text = (CDbl(ControlMain.PidSet2B1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int2BTxBx.Text = (CDbl(ControlMain.PidSet2B1(2).ToString) / 100).ToString("F2")                   'Integration B
            PidSets.Der2BTxBx.Text = (CDbl(ControlMain.PidSet2B1(4).ToString) / 100).ToString("F2")
        End If

        PidSets.DB2BTxBx.Text = (ControlMain.PidSet2B1(5) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)         'Dead band B
        PidSets.His2BTxBx.Text = (ControlMain.PidSet2B1(6) / ControlMain.F4Divisor2).ToString(ControlMain.DecString2)        'Hysteresis B

        'Update 3
        PidSets.PB3ATxBx.Text = (ControlMain.PidSet3A1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)       ' PB A
        ' Loop 3 pairs with loop 1's divisor, format and units rather than having its own, so a
        ' change to F4Divisor1 or DecString1 rescales loops 1 and 3 together.
        If ControlMain.PIDUnits = 1 Then
            PidSets.Int3ATxBx.Text = (CDbl(ControlMain.PidSet3A1(1).ToString) / 100).ToString("F2")                 'Integration A
            PidSets.Der3ATxBx.Text = (CDbl(ControlMain.PidSet3A1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int3ATxBx.Text = (CDbl(ControlMain.PidSet3A1(2).ToString) / 100).ToString("F2")                'Integration A
            PidSets.Der3ATxBx.Text = (CDbl(ControlMain.PidSet3A1(4).ToString) / 100).ToString("F2")
        End If

        PidSets.DB3ATxBx.Text = (ControlMain.PidSet3A1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)       'Dead band A
        PidSets.His3ATxBx.Text = (ControlMain.PidSet3A1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)      'Hysteresis A

        ' The method reads the PidSet arrays as they already stand on ControlMain, since only the
        ' two unit registers were fetched from the controller above.
        PidSets.PB3BTxBx.Text = (ControlMain.PidSet3B1(0) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)       'PB B
        If ControlMain.PIDUnits = 1 Then
            PidSets.Int3BTxBx.Text = (CDbl(ControlMain.PidSet3B1(1).ToString) / 100).ToString("F2")         'Integration B
            PidSets.Der3BTxBx.Text = (CDbl(ControlMain.PidSet3B1(3).ToString) / 100).ToString("F2")
        Else
            PidSets.Int3BTxBx.Text = (CDbl(ControlMain.PidSet3B1(2).ToString) / 100).ToString("F2")         'Integration B
            PidSets.Der3BTxBx.Text = (CDbl(ControlMain.PidSet3B1(4).ToString) / 100).ToString("F2")
        End If

        PidSets.DB3BTxBx.Text = (ControlMain.PidSet3B1(5) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)       'Dead band B
        ' Hysteresis B for loop 3 is the final write; nothing in this method sends values back to
        ' the controller.
        PidSets.His3BTxBx.Text = (ControlMain.PidSet3B1(6) / ControlMain.F4Divisor1).ToString(ControlMain.DecString1)      'Hysteresis B

    End Sub

End Class
