Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

#Region "Private Data Fields"
#End Region

    ''' <summary>
    ''' Accepts a whole-number proportional band for loop A. The array slot and register offset are
    ''' both 0, so the register is PB1AAddr3 plus the set stride.
    ''' </summary>
    Private Sub PB3ATxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PB3ATxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempPB3A As Decimal
        ' TryParse fails on blank or non-numeric text, which falls through to the last Else and
        ' keeps focus in the box.
        If Decimal.TryParse(PB3ATxBx.Text, TempPB3A) Then
            ' Convert.ToInt16 rounds a fractional entry to the nearest whole number, with halves
            ' going to the even neighbour, so 12.5 becomes 12 and 13.5 becomes 14. A parsed value
            ' outside the Int16 range is first held to that range, so the range check rejects it.
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempPB3A, 32767D), -32768D))
            ' The range check applies to the typed value before scaling, so 0 through 30000 are
            ' accepted when the scaled value still fits in 16 bits.
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ' The stored and transmitted number is the typed value times F4Divisor1; for a
                ' divisor of 10, an entry of 250 is kept and sent as 2500.
                NewItem = (NewItem * ControlMain.F4Divisor1)
                ' When nothing is selected the index is -1, so no case matches, no array changes
                ' and OldItem keeps its initial zero.
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        ' OldItem is read before the slot is overwritten so the audit can report
                        ' both the previous and the new value.
                        OldItem = ControlMain.PidSet3A1(0)
                        ControlMain.PidSet3A1(0) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3A2(0)
                        ControlMain.PidSet3A2(0) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3A3(0)
                        ControlMain.PidSet3A3(0) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3A4(0)
                        ControlMain.PidSet3A4(0) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3A5(0)
                        ControlMain.PidSet3A5(0) = NewItem
                End Select

                ' Example: set 3 (index 2) writes to PB1AAddr3 + 20.
                Register = ControlMain.PB1AAddr3 + (PidSetIndex * 10)
                ' Slot 0 is configured as a single-register write to this address at the
                ' controller's network address before its value is loaded, so the value set next
                ' is the one UpdateOnce sends.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ' The first register of slot 0 carries the one value of the single-register write.
                ComPort.set_Register(0, 0, NewItem)
                ' Sends slot 0 once; the in-memory array already holds the new value by this
                ' point.
                ComPort.UpdateOnce(0)

                ' Old and new values in the audit are both in scaled form, as held in the array,
                ' not as the operator typed them.
                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade PB A PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a PB Value between 0-30000!")
                ' Cancelling Validating keeps focus in the box, so the operator cannot leave it
                ' until the value is accepted or corrected.
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts the integral/reset term for loop A as a decimal with two places, stored times 100.
    ''' PIDUnits decides both the allowed range and which array slot and register offset receive the
    ''' value.
    ''' </summary>
    Private Sub Int3ATxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Int3ATxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Decimal = 0.0
        Dim NewItem As Decimal
        Dim NewItemDis As Decimal = 0.0
        Dim Limit As Short = 0
        Dim LimitMsg As String = ""
        Dim Index As Integer = 0
        ' PIDUnits 0 uses slot and offset 2 with an upper limit of 99.99, and any other value uses
        ' slot and offset 1 with a limit of 300.00. The derivative handlers pair these with slots
        ' 4 and 3 respectively.
        If ControlMain.PIDUnits = 0 Then
            ' Limits are exclusive bounds on the value times 100, so 10000 allows up to 99.99 and
            ' 30001 allows up to 300.00.
            Limit = 10000
            LimitMsg = "99.99"
            Index = 2
        Else
            Limit = 30001
            LimitMsg = "300.00"
            Index = 1
        End If

        ' Parsing straight into NewItem means the same variable holds the typed value and then,
        ' two lines on, that value times 100.
        If Decimal.TryParse(Int3ATxBx.Text, NewItem) Then
            ' The unscaled entry is kept for the audit, so the log shows exactly what was typed.
            NewItemDis = NewItem
            ' Example: 12.34 becomes 1234. An entry of 12.345 becomes 1234.5, which is rounded
            ' half to even to 1234 before the check, so the checked value is the one stored and sent.
            NewItem = Math.Round(NewItem * 100)
            ' Negative entries fail here because the scaled value is below 0.
            If NewItem >= 0 And NewItem < Limit Then

                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3A1(Index)
                        ' Convert.ToInt32 drops any fraction of a hundredth by rounding, so the
                        ' array holds the same whole hundredths that go to the register.
                        ControlMain.PidSet3A1(Index) = Convert.ToInt32(NewItem)
                    Case 1
                        OldItem = ControlMain.PidSet3A2(Index)
                        ControlMain.PidSet3A2(Index) = Convert.ToInt32(NewItem)
                    Case 2
                        OldItem = ControlMain.PidSet3A3(Index)
                        ControlMain.PidSet3A3(Index) = Convert.ToInt32(NewItem)
                    Case 3
                        OldItem = ControlMain.PidSet3A4(Index)
                        ControlMain.PidSet3A4(Index) = Convert.ToInt32(NewItem)
                    Case 4
                        OldItem = ControlMain.PidSet3A5(Index)
                        ControlMain.PidSet3A5(Index) = Convert.ToInt32(NewItem)
                End Select

                ' Example: with PIDUnits 0 and set 2 (index 1), the register is PB1AAddr3 + 2 +
                ' 10.
                Register = ControlMain.PB1AAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ' The register takes the value as a 16-bit number, and the largest value this
                ' check accepts, 30000, fits within that range.
                ComPort.set_Register(0, 0, Convert.ToInt16(NewItem))
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The stored old value is in hundredths, so dividing by 100 and formatting
                    ' with F2 turns 1234 back into 12.34 for the log.
                    OldItem = OldItem / 100
                    AddAudit.Controller(ControlMain, OldItem.ToString("F2"), NewItemDis.ToString, "Changed Cascade Integral/Reset A PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                ' The message quotes the limit for the active unit mode, either 99.99 or 300.00.
                MessageBox.Show("Enter a Value between 0-" & LimitMsg & "!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Accepts the derivative/rate term for loop A as a decimal times 100, with one fixed range in
    ''' both unit modes; only the slot and offset follow PIDUnits.
    ''' </summary>
    Private Sub Der3ATxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Der3ATxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Decimal = 0.0
        Dim NewItem As Decimal
        Dim NewItemDis As Decimal = 0.0
        Dim Limit As Short = 0
        Dim LimitMsg As String = ""
        Dim Index As Integer = 0

        ' This is an exclusive bound on the value times 100, so 1000 allows 0 to 9.99.
        Limit = 1000
        LimitMsg = "9.99"

        ' Uses slot 4 in mode 0 and slot 3 otherwise, each sitting two above the integral slot
        ' chosen by the same switch.
        If ControlMain.PIDUnits = 0 Then
            Index = 4
        Else
            Index = 3
        End If

        If Decimal.TryParse(Der3ATxBx.Text, NewItem) Then
            NewItemDis = NewItem
            ' Example: 0.75 becomes 75 and is accepted, while 10 becomes 1000 and is rejected.
            ' The value is rounded before the check, so 9.995 becomes 1000 and is rejected too.
            NewItem = Math.Round(NewItem * 100)
            If NewItem >= 0 And NewItem < Limit Then

                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3A1(Index)
                        ControlMain.PidSet3A1(Index) = Convert.ToInt32(NewItem)
                    Case 1
                        OldItem = ControlMain.PidSet3A2(Index)
                        ControlMain.PidSet3A2(Index) = Convert.ToInt32(NewItem)
                    Case 2
                        OldItem = ControlMain.PidSet3A3(Index)
                        ControlMain.PidSet3A3(Index) = Convert.ToInt32(NewItem)
                    Case 3
                        OldItem = ControlMain.PidSet3A4(Index)
                        ControlMain.PidSet3A4(Index) = Convert.ToInt32(NewItem)
                    Case 4
                        OldItem = ControlMain.PidSet3A5(Index)
                        ControlMain.PidSet3A5(Index) = Convert.ToInt32(NewItem)
                End Select

                ' Example: mode 1 with set 4 (index 3) gives PB1AAddr3 + 3 + 30.
                Register = ControlMain.PB1AAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, Convert.ToInt16(NewItem))
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Converts the stored hundredths back to minutes with two decimals, so 75 is
                    ' logged as 0.75.
                    OldItem = OldItem / 100
                    AddAudit.Controller(ControlMain, OldItem.ToString("F2"), NewItemDis.ToString, "Changed Cascade Derivative/Rate A PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                ' This message gives the unit as minutes, and the 9.99 limit is the same in both
                ' unit modes.
                MessageBox.Show("Enter a Value between 0-" & LimitMsg & " minutes!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts a whole-number deadband for loop A in slot 5, with the same rounding, 0 to 30000
    ''' range and F4Divisor1 scaling as the proportional band.
    ''' </summary>
    Private Sub DB3ATxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles DB3ATxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempDB3A As Decimal
        Dim Index As Integer = 5
        If Decimal.TryParse(DB3ATxBx.Text, TempDB3A) Then
            ' Rounds as in the proportional band handler, so 7.5 becomes 8 and 6.5 becomes 6.
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempDB3A, 32767D), -32768D))
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                NewItem = (NewItem * ControlMain.F4Divisor1)
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3A1(Index)
                        ControlMain.PidSet3A1(Index) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3A2(Index)
                        ControlMain.PidSet3A2(Index) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3A3(Index)
                        ControlMain.PidSet3A3(Index) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3A4(Index)
                        ControlMain.PidSet3A4(Index) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3A5(Index)
                        ControlMain.PidSet3A5(Index) = NewItem
                End Select

                ' Slot and register offset are both 5, so set 1 writes PB1AAddr3 + 5 and set 5
                ' writes PB1AAddr3 + 45.
                Register = ControlMain.PB1AAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, NewItem)
                ComPort.UpdateOnce(0)

                ' Logs scaled old and new values, as the proportional band handler does.
                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade DB A PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a DB Value between 0-30000!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Accepts a whole-number hysteresis for loop A in array slot 6, with the same range and
    ''' scaling as the deadband.
    ''' </summary>
    Private Sub His3ATxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles His3ATxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempHis3A As Decimal
        Dim Index As Integer = 6
        If Decimal.TryParse(His3ATxBx.Text, TempHis3A) Then
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempHis3A, 32767D), -32768D))
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                NewItem = (NewItem * ControlMain.F4Divisor1)
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3A1(Index)
                        ControlMain.PidSet3A1(Index) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3A2(Index)
                        ControlMain.PidSet3A2(Index) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3A3(Index)
                        ControlMain.PidSet3A3(Index) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3A4(Index)
                        ControlMain.PidSet3A4(Index) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3A5(Index)
                        ControlMain.PidSet3A5(Index) = NewItem
                End Select

                ' The register offset is one more than the array slot, so set 1 (index 0) writes
                ' PB1AAddr3 + 7 and set 5 (index 4) writes PB1AAddr3 + 47.
                Register = ControlMain.PB1AAddr3 + Index + 1 + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, NewItem)
                ComPort.UpdateOnce(0)

                ' The change is logged only when auditing is enabled in the main menus; otherwise
                ' the write leaves no record here.
                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade Hysteresis A PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a Hysteresis Value between 0-30000!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Loop B counterpart of the proportional band handler. It uses the same parsing, rounding,
    ''' range and scaling, but works on the PidSet3B arrays and is addressed from PB1BAddr3.
    ''' </summary>
    Private Sub PB3BTxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles PB3BTxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempPB3B As Decimal
        If Decimal.TryParse(PB3BTxBx.Text, TempPB3B) Then
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempPB3B, 32767D), -32768D))
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                NewItem = (NewItem * ControlMain.F4Divisor1)
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3B1(0)
                        ControlMain.PidSet3B1(0) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3B2(0)
                        ControlMain.PidSet3B2(0) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3B3(0)
                        ControlMain.PidSet3B3(0) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3B4(0)
                        ControlMain.PidSet3B4(0) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3B5(0)
                        ControlMain.PidSet3B5(0) = NewItem
                End Select

                ' Example: set 5 (index 4) writes to PB1BAddr3 + 40.
                Register = ControlMain.PB1BAddr3 + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ' The value loaded is the scaled one, identical to what was just put in the array.
                ComPort.set_Register(0, 0, NewItem)
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade PB B PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a PB Value between 0-30000!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Loop B counterpart of the integral handler, with the same PIDUnits-dependent limit and slot.
    ''' </summary>
    Private Sub Int3BTxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Int3BTxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Decimal = 0.0
        Dim NewItem As Decimal
        Dim NewItemDis As Decimal = 0.0
        Dim Limit As Short = 0
        Dim LimitMsg As String = ""
        Dim Index As Integer = 0
        If ControlMain.PIDUnits = 0 Then
            Limit = 10000
            LimitMsg = "99.99"
            Index = 2
        Else
            Limit = 30001
            LimitMsg = "300.00"
            Index = 1
        End If

        If Decimal.TryParse(Int3BTxBx.Text, NewItem) Then
            NewItemDis = NewItem
            ' Example in mode 1: 250.5 becomes 25050, which is below 30001 and accepted; 300.01
            ' becomes 30001 and is rejected. The value is rounded before the check.
            NewItem = Math.Round(NewItem * 100)
            If NewItem >= 0 And NewItem < Limit Then

                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3B1(Index)
                        ControlMain.PidSet3B1(Index) = Convert.ToInt32(NewItem)
                    Case 1
                        OldItem = ControlMain.PidSet3B2(Index)
                        ControlMain.PidSet3B2(Index) = Convert.ToInt32(NewItem)
                    Case 2
                        OldItem = ControlMain.PidSet3B3(Index)
                        ControlMain.PidSet3B3(Index) = Convert.ToInt32(NewItem)
                    Case 3
                        OldItem = ControlMain.PidSet3B4(Index)
                        ControlMain.PidSet3B4(Index) = Convert.ToInt32(NewItem)
                    Case 4
                        OldItem = ControlMain.PidSet3B5(Index)
                        ControlMain.PidSet3B5(Index) = Convert.ToInt32(NewItem)
                End Select

                ' The offset follows the same slot as the array, so mode 0 with set 1 gives
                ' PB1BAddr3 + 2.
                Register = ControlMain.PB1BAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, Convert.ToInt16(NewItem))
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Converts back to display units for the log, so 25050 is logged as 250.50.
                    OldItem = OldItem / 100
                    AddAudit.Controller(ControlMain, OldItem.ToString("F2"), NewItemDis.ToString, "Changed Cascade Integral/Reset B PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & LimitMsg & "!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Loop B counterpart of the derivative handler; the 9.99 limit holds in both unit modes.
    ''' </summary>
    Private Sub Der3BTxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Der3BTxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Decimal = 0.0
        Dim NewItem As Decimal
        Dim NewItemDis As Decimal = 0.0
        Dim Limit As Short = 0
        Dim LimitMsg As String = ""
        Dim Index As Integer = 0

        Limit = 1000
        LimitMsg = "9.99"

        If ControlMain.PIDUnits = 0 Then
            Index = 4
        Else
            Index = 3
        End If

        If Decimal.TryParse(Der3BTxBx.Text, NewItem) Then
            NewItemDis = NewItem
            ' Example: 9.995 becomes 999.5 and is rounded half to even to 1000, which the check
            ' rejects.
            NewItem = Math.Round(NewItem * 100)
            If NewItem >= 0 And NewItem < Limit Then

                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3B1(Index)
                        ControlMain.PidSet3B1(Index) = Convert.ToInt32(NewItem)
                    Case 1
                        OldItem = ControlMain.PidSet3B2(Index)
                        ControlMain.PidSet3B2(Index) = Convert.ToInt32(NewItem)
                    Case 2
                        OldItem = ControlMain.PidSet3B3(Index)
                        ControlMain.PidSet3B3(Index) = Convert.ToInt32(NewItem)
                    Case 3
                        OldItem = ControlMain.PidSet3B4(Index)
                        ControlMain.PidSet3B4(Index) = Convert.ToInt32(NewItem)
                    Case 4
                        OldItem = ControlMain.PidSet3B5(Index)
                        ControlMain.PidSet3B5(Index) = Convert.ToInt32(NewItem)
                End Select

                ' Mode 0 uses offset 4 and mode 1 uses offset 3, each plus 10 per set.
                Register = ControlMain.PB1BAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, Convert.ToInt16(NewItem))
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then
                    OldItem = OldItem / 100
                    AddAudit.Controller(ControlMain, OldItem.ToString("F2"), NewItemDis.ToString, "Changed Cascade Derivative/Rate B PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & LimitMsg & " minutes!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Loop B deadband uses slot and offset 5, accepts whole numbers 0 to 30000, and scales them by
    ''' F4Divisor1.
    ''' </summary>
    Private Sub DB3BTxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles DB3BTxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempDB3B As Decimal
        Dim Index As Integer = 5
        If Decimal.TryParse(DB3BTxBx.Text, TempDB3B) Then
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempDB3B, 32767D), -32768D))
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                NewItem = (NewItem * ControlMain.F4Divisor1)
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3B1(Index)
                        ControlMain.PidSet3B1(Index) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3B2(Index)
                        ControlMain.PidSet3B2(Index) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3B3(Index)
                        ControlMain.PidSet3B3(Index) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3B4(Index)
                        ControlMain.PidSet3B4(Index) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3B5(Index)
                        ControlMain.PidSet3B5(Index) = NewItem
                End Select

                ' Example: set 2 (index 1) writes PB1BAddr3 + 15.
                Register = ControlMain.PB1BAddr3 + Index + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, NewItem)
                ComPort.UpdateOnce(0)

                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade DB B PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a DB Value between 0-30000!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Loop B hysteresis is held in array slot 6 and written at register offset 7 plus the set
    ''' stride.
    ''' </summary>
    Private Sub His3BTxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles His3BTxBx.Validating
        Dim PidSetIndex As Integer = PidSetCmBx3.SelectedIndex
        Dim Register As Integer
        Dim OldItem As Short = 0
        Dim NewItem As Short
        Dim TempHis3B As Decimal
        Dim Index As Integer = 6
        If Decimal.TryParse(His3BTxBx.Text, TempHis3B) Then
            ' Example: 0.4 rounds to 0 and is accepted, and -0.4 also rounds to 0 and passes the
            ' range check.
            NewItem = Convert.ToInt16(Math.Max(Math.Min(TempHis3B, 32767D), -32768D))
            If NewItem >= 0 And NewItem < 30001 And CDec(NewItem) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                NewItem = (NewItem * ControlMain.F4Divisor1)
                Select Case PidSetCmBx3.SelectedIndex
                    Case 0
                        OldItem = ControlMain.PidSet3B1(Index)
                        ControlMain.PidSet3B1(Index) = NewItem
                    Case 1
                        OldItem = ControlMain.PidSet3B2(Index)
                        ControlMain.PidSet3B2(Index) = NewItem
                    Case 2
                        OldItem = ControlMain.PidSet3B3(Index)
                        ControlMain.PidSet3B3(Index) = NewItem
                    Case 3
                        OldItem = ControlMain.PidSet3B4(Index)
                        ControlMain.PidSet3B4(Index) = NewItem
                    Case 4
                        OldItem = ControlMain.PidSet3B5(Index)
                        ControlMain.PidSet3B5(Index) = NewItem
                End Select

                ' Example: set 3 (index 2) writes PB1BAddr3 + 27.
                Register = ControlMain.PB1BAddr3 + Index + 1 + (PidSetIndex * 10)
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Register, MainStartup.UpdateRate0)
                ComPort.set_Register(0, 0, NewItem)
                ComPort.UpdateOnce(0)

                ' Hysteresis audits record scaled values taken from the B arrays.
                If MainStartup.Menus.AuditEnableCkBx = True Then AddAudit.Controller(ControlMain, OldItem.ToString, NewItem.ToString, "Changed Cascade Hysteresis B PID Set " & (PidSetCmBx3.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            Else
                MessageBox.Show("Enter a Hysteresis Value between 0-30000!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

End Class
