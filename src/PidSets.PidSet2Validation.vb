Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PB for group A. The entry is rounded to a whole number and accepted in 0-30000, then scaled
    ''' by F4Divisor2. It is stored at slot 0 of the selected set and written to PB1AAddr2 + set
    ''' index * 10. On either error, e.Cancel keeps focus in the box, and nothing is stored or sent.
    ''' </summary>
    Private Sub PB2ATxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PB2ATxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        ' With no selection this is -1. No Case below then matches, so memory is untouched and
        ' TempAudit stays 0, but the address still has -10 added.
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex

        ' Holds the value being replaced, so the audit entry can show old beside new.
        Dim TempAudit As Short = 0

        ' TryParse follows the current culture's decimal separator. Blank or non-numeric text goes
        ' to the else branch.
        If Decimal.TryParse(PB2ATxBx.Text, TempText) Then
            ' Convert.ToInt16 rounds a Decimal to the nearest whole number, with ties going to
            ' even: 12.5 becomes 12, 12.6 becomes 13 and -0.4 becomes 0, which then passes. Values
            ' outside -32768..32767 are first held to that range, so the range check rejects them.
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            ' The bound is written as < 30001 so that 30000 itself passes. The scaled value must
            ' also fit in 16 bits.
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                ' Scaling comes after the check, so the 0-30000 limit applies to the entered
                ' number. For example, with F4Divisor2 of 10, an entry of 25 is stored and sent as
                ' 250.
                TempInt = TempInt * ControlMain.F4Divisor2
                'We need to read the old value
                Select Case PidSetCmBx2.SelectedIndex
                    ' Each case reads the old element before overwriting it, so TempAudit receives
                    ' the prior value of that set.
                    Case 0
                        TempAudit = ControlMain.PidSet2A1(0)
                        ControlMain.PidSet2A1(0) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2A2(0)
                        ControlMain.PidSet2A2(0) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2A3(0)
                        ControlMain.PidSet2A3(0) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2A4(0)
                        ControlMain.PidSet2A4(0) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2A5(0)
                        ControlMain.PidSet2A5(0) = TempInt
                End Select
                ' Address for set index 2 is PB1AAddr2 + 20. Memory already holds the new value at
                ' this point; nothing here restores it if the write does not reach the controller.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr2 + Combo * 10, MainStartup.UpdateRate0)
                ' Loads the value into register 0 of request slot 0. UpdateOnce(0) then sends that
                ' request a single time.
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                ' Audit runs only when the menu checkbox is ticked. Old and new are both scaled
                ' integers, so with F4Divisor2 above 1 the log shows stored units, not the typed
                ' number.
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 PB A PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                ' This message states the limit on the unscaled entry.
                MessageBox.Show("Enter a PB Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If
    End Sub

    ''' <summary>
    ''' Integral/Reset for group A, stored as hundredths. PIDUnits chooses both the limit and the
    ''' slot: metric uses slot 2 and accepts up to 99.99, US uses slot 1 and accepts up to 300.00.
    ''' The register offset follows the same slot, so the two unit modes write different registers
    ''' of the set's block.
    ''' </summary>
    Private Sub Int2ATxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Int2ATxBx.Validating
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        ' Old stored value, divided by 100 later for the audit text.
        Dim TempAudit As Decimal = 0
        ' Value exactly as parsed, logged as the new value so the audit shows what the operator
        ' typed.
        Dim TempAudit2 As Decimal = 0
        Dim Maxint As Short = 0 'This is the maximum allowed entry
        Dim MaxDisplay As String = "" 'This is the maximum allowed entry to display, with decimal points, etc
        Dim Indx As Integer = 0 'This is the array index
        'Now we want to get the decimal places we are working with
        If ControlMain.PIDUnits = 0 Then 'Metric
            Maxint = 10000
            MaxDisplay = "99.99"
            Indx = 2
        Else 'US
            Maxint = 30001
            MaxDisplay = "300.00"
            Indx = 1
        End If
        Dim TempText As Decimal
        If Decimal.TryParse(Int2ATxBx.Text, TempText) Then
            TempAudit2 = TempText
            ' Converts to hundredths: 12.34 becomes 1234. The value is rounded here, so 12.345
            ' gives 1234 and the checked value is the one stored and sent.
            TempText = Math.Round(TempText * 100)
            ' A negative entry fails the >= 0 test. In metric, 99.99 gives 9999 and passes, while
            ' 100 gives 10000 and is refused.
            If TempText >= 0 And TempText < Maxint Then
                ' Same read-then-write pattern as for PB, but at Indx instead of slot 0.
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2A1(Indx)
                        ControlMain.PidSet2A1(Indx) = TempText
                    Case 1
                        TempAudit = ControlMain.PidSet2A2(Indx)
                        ControlMain.PidSet2A2(Indx) = TempText
                    Case 2
                        TempAudit = ControlMain.PidSet2A3(Indx)
                        ControlMain.PidSet2A3(Indx) = TempText
                    Case 3
                        TempAudit = ControlMain.PidSet2A4(Indx)
                        ControlMain.PidSet2A4(Indx) = TempText
                    Case 4
                        TempAudit = ControlMain.PidSet2A5(Indx)
                        ControlMain.PidSet2A5(Indx) = TempText
                End Select
                ' Address is base + Indx + set index * 10. For example, metric with set index 1
                ' gives PB1AAddr2 + 2 + 10.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempText
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Turns the old stored value back into entry units: 1234 becomes 12.34, and F2
                    ' prints two decimals. The new value is TempAudit2 as typed.
                    TempAudit /= 100
                    AddAudit.Controller(ControlMain, TempAudit.ToString("F2"), TempAudit2.ToString, "Changed Ch. 2 Integral/Reset A PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                ' MaxDisplay shows the limit in the same units as the branch chosen above.
                MessageBox.Show("Enter a Value between 0-" & MaxDisplay & "!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If

    End Sub

    ''' <summary>
    ''' Derivative/Rate for group A, in hundredths of a minute, following the integral flow. The
    ''' limit is 9.99 in both unit modes; only the slot changes, 4 for metric and 3 for US.
    ''' </summary>
    Private Sub Der2ATxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Der2ATxBx.Validating
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Decimal = 0
        Dim TempAudit2 As Decimal = 0
        Dim Maxint As Short = 0 'This is the maximum allowed entry
        Dim MaxDisplay As String = "" 'This is the maximum allowed entry to display, with decimal points, etc
        Dim Indx As Integer = 0 'This is the array index
        'Now we want to get the decimal places we are working with
        Maxint = 1000
        MaxDisplay = "9.99"
        If ControlMain.PIDUnits = 0 Then 'Metric
            Indx = 4
        Else 'US
            Indx = 3
        End If
        Dim TempText As Decimal
        If Decimal.TryParse(Der2ATxBx.Text, TempText) Then
            TempAudit2 = TempText
            ' 0.25 minutes becomes 25 here, and that is the value stored and sent.
            TempText = Math.Round(TempText * 100)
            If TempText >= 0 And TempText < Maxint Then
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2A1(Indx)
                        ControlMain.PidSet2A1(Indx) = TempText
                    Case 1
                        TempAudit = ControlMain.PidSet2A2(Indx)
                        ControlMain.PidSet2A2(Indx) = TempText
                    Case 2
                        TempAudit = ControlMain.PidSet2A3(Indx)
                        ControlMain.PidSet2A3(Indx) = TempText
                    Case 3
                        TempAudit = ControlMain.PidSet2A4(Indx)
                        ControlMain.PidSet2A4(Indx) = TempText
                    Case 4
                        TempAudit = ControlMain.PidSet2A5(Indx)
                        ControlMain.PidSet2A5(Indx) = TempText
                End Select
                ' Metric with set index 0 writes PB1AAddr2 + 4; US with set index 0 writes
                ' PB1AAddr2 + 3.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempText
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Reverses the scaling for the log: a stored 25 is shown as 0.25.
                    TempAudit /= 100
                    AddAudit.Controller(ControlMain, TempAudit.ToString("F2"), TempAudit2.ToString, "Changed Ch.2 Derivative/Rate A PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxDisplay & " minutes!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If
    End Sub

    ''' <summary>
    ''' DB for group A. It uses the same rounding, 0-30000 range and F4Divisor2 scaling as PB, at
    ''' slot 5 and register offset 5.
    ''' </summary>
    Private Sub DB2ATxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DB2ATxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Short = 0
        ' Fixed slot; DB does not depend on PIDUnits.
        Dim Indx As Integer = 5
        If Decimal.TryParse(DB2ATxBx.Text, TempText) Then
            ' Same rounding as PB: 7.5 becomes 8, and entries beyond the Short range are rejected.
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                TempInt = TempInt * ControlMain.F4Divisor2
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2A1(Indx)
                        ControlMain.PidSet2A1(Indx) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2A2(Indx)
                        ControlMain.PidSet2A2(Indx) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2A3(Indx)
                        ControlMain.PidSet2A3(Indx) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2A4(Indx)
                        ControlMain.PidSet2A4(Indx) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2A5(Indx)
                        ControlMain.PidSet2A5(Indx) = TempInt
                End Select
                ' Set index 3 writes PB1AAddr2 + 5 + 30.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Logs scaled integers, as the PB entry does.
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 DB A PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a DB Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If

    End Sub

    ''' <summary>
    ''' Hysteresis for group A. It is stored at slot 6 but written one register further on, at
    ''' offset 7 from the set's base. Otherwise it follows the DB flow.
    ''' </summary>
    Private Sub His2ATxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles His2ATxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Short = 0
        ' Array slot only; the register offset is derived from it below.
        Dim Indx As Integer = 6
        If Decimal.TryParse(His2ATxBx.Text, TempText) Then
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                ' Same scaling as PB and DB, applied after the 0-30000 check.
                TempInt = TempInt * ControlMain.F4Divisor2
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2A1(Indx)
                        ControlMain.PidSet2A1(Indx) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2A2(Indx)
                        ControlMain.PidSet2A2(Indx) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2A3(Indx)
                        ControlMain.PidSet2A3(Indx) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2A4(Indx)
                        ControlMain.PidSet2A4(Indx) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2A5(Indx)
                        ControlMain.PidSet2A5(Indx) = TempInt
                End Select
                ' Indx + 1 makes set index 0 write PB1AAddr2 + 7 and set index 4 write PB1AAddr2 +
                ' 47. Here the array slot and the register offset differ.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr2 + Indx + 1 + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Old and new here are scaled values from slot 6.
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 Hysteresis A PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Hysteresis Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If

    End Sub

    ''' <summary>
    ''' PB for group B. It matches the group A PB flow but uses the PidSet2B arrays and base
    ''' PB1BAddr2, so each group's register blocks are addressed from their own base.
    ''' </summary>
    Private Sub PB2BTxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles PB2BTxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Short = 0
        If Decimal.TryParse(PB2BTxBx.Text, TempText) Then
            ' Rounds to a whole number as in group A; out-of-range Short values are rejected by
            ' the check.
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                TempInt = TempInt * ControlMain.F4Divisor2
                'We need to read the old value
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2B1(0)
                        ControlMain.PidSet2B1(0) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2B2(0)
                        ControlMain.PidSet2B2(0) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2B3(0)
                        ControlMain.PidSet2B3(0) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2B4(0)
                        ControlMain.PidSet2B4(0) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2B5(0)
                        ControlMain.PidSet2B5(0) = TempInt
                End Select
                ' Set index 4 writes PB1BAddr2 + 40.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr2 + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Set number in the text comes from PidSetCmBx2, like the array and address.
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 PB B PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a PB Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If
    End Sub

    ''' <summary>
    ''' Integral/Reset for group B. It uses the same limits and slots as group A, against the B
    ''' arrays and PB1BAddr2.
    ''' </summary>
    Private Sub Int2BTxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Int2BTxBx.Validating
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Decimal = 0
        Dim TempAudit2 As Decimal = 0
        Dim Maxint As Short = 0 'This is the maximum allowed entry
        Dim MaxDisplay As String = "" 'This is the maximum allowed entry to display, with decimal points, etc
        Dim Indx As Integer = 0 'This is the array index
        'Now we want to get the decimal places we are working with
        If ControlMain.PIDUnits = 0 Then 'Metric
            Maxint = 10000
            MaxDisplay = "99.99"
            Indx = 2
        Else 'US
            Maxint = 30001
            MaxDisplay = "300.00"
            Indx = 1
        End If
        Dim TempText As Decimal
        If Decimal.TryParse(Int2BTxBx.Text, TempText) Then
            TempAudit2 = TempText
            ' 300.00 in US mode becomes 30000, which is under 30001 and accepted.
            TempText = Math.Round(TempText * 100)
            If TempText >= 0 And TempText < Maxint Then
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2B1(Indx)
                        ControlMain.PidSet2B1(Indx) = TempText
                    Case 1
                        TempAudit = ControlMain.PidSet2B2(Indx)
                        ControlMain.PidSet2B2(Indx) = TempText
                    Case 2
                        TempAudit = ControlMain.PidSet2B3(Indx)
                        ControlMain.PidSet2B3(Indx) = TempText
                    Case 3
                        TempAudit = ControlMain.PidSet2B4(Indx)
                        ControlMain.PidSet2B4(Indx) = TempText
                    Case 4
                        TempAudit = ControlMain.PidSet2B5(Indx)
                        ControlMain.PidSet2B5(Indx) = TempText
                End Select
                ' US with set index 2 writes PB1BAddr2 + 1 + 20.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempText
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Hundredths back to units for the old value in the audit text.
                    TempAudit /= 100
                    AddAudit.Controller(ControlMain, TempAudit.ToString("F2"), TempAudit2.ToString, "Changed Ch.2 Integral/Reset B PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxDisplay & "!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If


    End Sub
    ''' <summary>
    ''' Derivative/Rate for group B. It keeps the 9.99-minute limit and slots 4 or 3, against the B
    ''' arrays.
    ''' </summary>
    Private Sub Der2BTxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Der2BTxBx.Validating
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Decimal = 0
        Dim TempAudit2 As Decimal = 0
        Dim Maxint As Short = 0 'This is the maximum allowed entry
        Dim MaxDisplay As String = "" 'This is the maximum allowed entry to display, with decimal points, etc
        Dim Indx As Integer = 0 'This is the array index
        'Now we want to get the decimal places we are working with
        Maxint = 1000
        MaxDisplay = "9.99"
        If ControlMain.PIDUnits = 0 Then 'Metric
            Indx = 4
        Else 'US
            Indx = 3
        End If
        Dim TempText As Decimal
        If Decimal.TryParse(Der2BTxBx.Text, TempText) Then
            TempAudit2 = TempText
            ' 1.5 minutes becomes 150 before the check.
            TempText = Math.Round(TempText * 100)
            If TempText >= 0 And TempText < Maxint Then
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2B1(Indx)
                        ControlMain.PidSet2B1(Indx) = TempText
                    Case 1
                        TempAudit = ControlMain.PidSet2B2(Indx)
                        ControlMain.PidSet2B2(Indx) = TempText
                    Case 2
                        TempAudit = ControlMain.PidSet2B3(Indx)
                        ControlMain.PidSet2B3(Indx) = TempText
                    Case 3
                        TempAudit = ControlMain.PidSet2B4(Indx)
                        ControlMain.PidSet2B4(Indx) = TempText
                    Case 4
                        TempAudit = ControlMain.PidSet2B5(Indx)
                        ControlMain.PidSet2B5(Indx) = TempText
                End Select
                ' Metric with set index 1 writes PB1BAddr2 + 4 + 10.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempText
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' A stored 150 is logged as 1.50.
                    TempAudit /= 100
                    AddAudit.Controller(ControlMain, TempAudit.ToString("F2"), TempAudit2.ToString, "Changed Ch.2 Derivative/Rate B PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxDisplay & " minutes!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If
    End Sub
    ''' <summary>
    ''' DB for group B: slot 5, offset 5, whole-number entry scaled by F4Divisor2.
    ''' </summary>
    Private Sub DB2BTxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles DB2BTxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Short = 0
        Dim Indx As Integer = 5
        If Decimal.TryParse(DB2BTxBx.Text, TempText) Then
            ' Rounding ties go to even, so 2.5 becomes 2.
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                TempInt = TempInt * ControlMain.F4Divisor2
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2B1(Indx)
                        ControlMain.PidSet2B1(Indx) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2B2(Indx)
                        ControlMain.PidSet2B2(Indx) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2B3(Indx)
                        ControlMain.PidSet2B3(Indx) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2B4(Indx)
                        ControlMain.PidSet2B4(Indx) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2B5(Indx)
                        ControlMain.PidSet2B5(Indx) = TempInt
                End Select
                ' Set index 2 writes PB1BAddr2 + 5 + 20.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr2 + Indx + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Logs scaled integers.
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 DB B PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If

            Else
                MessageBox.Show("Enter a DB Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If

    End Sub

    ''' <summary>
    ''' Hysteresis for group B. It is stored at slot 6 and written at offset 7 from the set's base,
    ''' mirroring group A.
    ''' </summary>
    Private Sub His2BTxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles His2BTxBx.Validating
        Dim TempInt As Short
        Dim TempText As Decimal
        Dim Combo As Integer = PidSetCmBx2.SelectedIndex
        Dim TempAudit As Short = 0
        Dim Indx As Integer = 6
        If Decimal.TryParse(His2BTxBx.Text, TempText) Then
            TempInt = Convert.ToInt16(Math.Max(Math.Min(TempText, 32767D), -32768D))
            If TempInt >= 0 And TempInt < 30001 And CDec(TempInt) * ControlMain.F4Divisor2 <= Short.MaxValue Then
                ' Scaling follows the range check, as in the other whole-number fields.
                TempInt = TempInt * ControlMain.F4Divisor2
                Select Case PidSetCmBx2.SelectedIndex
                    Case 0
                        TempAudit = ControlMain.PidSet2B1(Indx)
                        ControlMain.PidSet2B1(Indx) = TempInt
                    Case 1
                        TempAudit = ControlMain.PidSet2B2(Indx)
                        ControlMain.PidSet2B2(Indx) = TempInt
                    Case 2
                        TempAudit = ControlMain.PidSet2B3(Indx)
                        ControlMain.PidSet2B3(Indx) = TempInt
                    Case 3
                        TempAudit = ControlMain.PidSet2B4(Indx)
                        ControlMain.PidSet2B4(Indx) = TempInt
                    Case 4
                        TempAudit = ControlMain.PidSet2B5(Indx)
                        ControlMain.PidSet2B5(Indx) = TempInt
                End Select
                ' Set index 1 writes PB1BAddr2 + 7 + 10.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr2 + Indx + 1 + Combo * 10, MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = TempInt
                comPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' Old and new are scaled values from slot 6 of the selected B set.
                    AddAudit.Controller(ControlMain, TempAudit.ToString, TempInt.ToString, "Changed Ch.2 Hysteresis B PID Set " & (PidSetCmBx2.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                End If

            Else
                MessageBox.Show("Enter a Hysteresis Value between 0-30000!")
                e.Cancel = True : Return
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True : Return
        End If
    End Sub
End Class
