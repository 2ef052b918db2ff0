Imports System.ComponentModel
Partial Public Class PidSets
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles the output A proportional band. The text is parsed as a Decimal, rounded to a Short,
    ''' range-checked, scaled by F4Divisor1, and stored at index 0 of the selected set's array. It
    ''' is then written to that set's first register and, if auditing is on, logged with the old and
    ''' new stored values.
    ''' </summary>
    Private Sub PB1ATxBx_Validating(sender As Object, e As CancelEventArgs) Handles PB1ATxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal

        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        SelectedPIDSet = PidSetCmBx1.SelectedIndex
        OldValue = 0

        If Decimal.TryParse(PB1ATxBx.Text, ChangedValueD) Then
            ' Convert.ToInt16 rounds half to even, so "12.5" becomes 12 and "13.5" becomes 14.
            ' Text outside the Short range, such as "40000", is first held to that range, so the
            ' range check rejects it with its message.
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' The 0-30000 check applies to the unscaled entry. The product with F4Divisor1 is
            ' assigned back to a Short, so a product above 32767 is rejected as well.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                ' Each case reads the previous value before overwriting it, so the audit can
                ' report before and after. If no set is selected (index -1), no case matches, no
                ' array changes and OldValue stays 0.
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1A1(0)
                        ControlMain.PidSet1A1(0) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1A2(0)
                        ControlMain.PidSet1A2(0) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1A3(0)
                        ControlMain.PidSet1A3(0) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1A4(0)
                        ControlMain.PidSet1A4(0) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1A5(0)
                        ControlMain.PidSet1A5(0) = ChangedValue
                End Select
                ' PB sits at offset 0 of each ten-register block, so set index 2 writes to
                ' PB1AAddr1 + 20. The array has already been updated by the time this write is
                ' sent.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr1 + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ' The value is loaded into register 0 of request slot 0 after the request is set
                ' up and before UpdateOnce fires that request a single time.
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                ' For PB, the audit records the scaled integers as stored, not the text the
                ' operator typed.
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed PB A PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a PB Value between 0-30000!")
                ' Cancelling the Validating event keeps focus in the box until the operator enters
                ' an accepted value.
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the output A integral. The entry is taken in hundredths: it is multiplied by 100 and
    ''' rounded to a whole number before the limit check. PIDUnits chooses both the limit and the
    ''' array index. The index doubles as the register offset within the set's block.
    ''' </summary>
    Private Sub Int1ATxBx_Validating(sender As Object, e As CancelEventArgs) Handles Int1ATxBx.Validating
        Dim ChangedValue As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Decimal
        OldValue = 0
        Dim OldDisplayValue As Decimal
        OldDisplayValue = 0
        Dim MaxValue As Short
        MaxValue = 0
        Dim MaxString As String
        MaxString = ""
        Dim UnitOffset As Integer
        UnitOffset = 0
        ' With PIDUnits 0 the integral uses index 2 and must stay below 10000 (99.99 shown). Any
        ' other PIDUnits value uses index 1 with a limit below 30001 (300.00 shown).
        If ControlMain.PIDUnits = 0 Then
            MaxValue = 10000
            MaxString = "99.99"
            UnitOffset = 2
        Else
            MaxValue = 30001
            MaxString = "300.00"
            UnitOffset = 1
        End If
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(Int1ATxBx.Text, ChangedValue) Then
            ' Despite its name, OldDisplayValue holds the new entry as typed. The audit uses it as
            ' the new value.
            OldDisplayValue = ChangedValue
            ' For example, "12.34" becomes 1234. "12.345" becomes 1234.5 and is rounded half to
            ' even to 1234 before the limit check, so the checked value is the one stored and sent.
            ChangedValue = Math.Round(ChangedValue * 100)
            ' The upper bound is exclusive. With PIDUnits 0, 99.99 gives 9999 and passes, while
            ' 100.00 gives 10000 and is rejected.
            If (ChangedValue >= 0) And (ChangedValue < MaxValue) Then
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1A1(UnitOffset)
                        ControlMain.PidSet1A1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1A2(UnitOffset)
                        ControlMain.PidSet1A2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1A3(UnitOffset)
                        ControlMain.PidSet1A3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1A4(UnitOffset)
                        ControlMain.PidSet1A4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1A5(UnitOffset)
                        ControlMain.PidSet1A5(UnitOffset) = ChangedValue
                End Select

                ' The register offset equals the array index. With PIDUnits 0 and set index 1, the
                ' write goes to PB1AAddr1 + 2 + 10.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The stored hundredths are converted back to display units for the audit. For
                    ' example, 1234 is logged as "12.34", next to the new entry as the operator
                    ' typed it.
                    OldValue = OldValue / 100
                    AddAudit.Controller(ControlMain, OldValue.ToString("F2"), OldDisplayValue.ToString, ("Changed Integral/Reset A PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                ' MaxString only affects this message. The actual limit is MaxValue, compared in
                ' hundredths.
                MessageBox.Show("Enter a Value between 0-" & MaxString & "!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the output A derivative. Scaling by 100 and the audit formatting work as in the
    ''' integral handler. The limit is fixed below 1000 (9.99) whatever PIDUnits is. PIDUnits only
    ''' moves the field between index 4 (PIDUnits 0) and index 3.
    ''' </summary>
    Private Sub Der1ATxBx_Validating(sender As Object, e As CancelEventArgs) Handles Der1ATxBx.Validating
        Dim ChangedValue As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Decimal
        OldValue = 0
        Dim OldDisplayValue As Decimal
        OldDisplayValue = 0
        Dim MaxValue As Short
        MaxValue = 0
        Dim MaxString As String
        MaxString = ""
        Dim UnitOffset As Integer
        UnitOffset = 0
        MaxValue = 1000
        MaxString = "9.99"
        If ControlMain.PIDUnits = 0 Then
            UnitOffset = 4
        Else
            UnitOffset = 3
        End If
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(Der1ATxBx.Text, ChangedValue) Then
            OldDisplayValue = ChangedValue
            ' For example, "2.5" becomes 250. The value is rounded before the check, so 9.995
            ' becomes 1000 and is rejected.
            ChangedValue = Math.Round(ChangedValue * 100)
            ' For example, 9.99 gives 999 and passes, while 10 gives 1000 and is rejected. A
            ' negative entry fails the first test and gets the same message.
            If (ChangedValue >= 0) And (ChangedValue < MaxValue) Then
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1A1(UnitOffset)
                        ControlMain.PidSet1A1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1A2(UnitOffset)
                        ControlMain.PidSet1A2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1A3(UnitOffset)
                        ControlMain.PidSet1A3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1A4(UnitOffset)
                        ControlMain.PidSet1A4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1A5(UnitOffset)
                        ControlMain.PidSet1A5(UnitOffset) = ChangedValue
                End Select

                ' With PIDUnits 1 and set index 4, the write goes to PB1AAddr1 + 3 + 40.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The audit shows the old stored value in display units with two decimals. For
                    ' example, 250 is logged as "2.50".
                    OldValue = OldValue / 100
                    AddAudit.Controller(ControlMain, OldValue.ToString("F2"), OldDisplayValue.ToString, ("Changed Derivative/Rate A PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxString & " minutes!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the output A dead band at fixed index and register offset 5. The entry is rounded to
    ''' a Short as in the PB handler. As there, the 0-30000 check applies before scaling by
    ''' F4Divisor1.
    ''' </summary>
    Private Sub DB1ATxBx_Validating(sender As Object, e As CancelEventArgs) Handles DB1ATxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        OldValue = 0
        Dim UnitOffset As Integer
        UnitOffset = 5
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(DB1ATxBx.Text, ChangedValueD) Then
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' The check applies to the unscaled entry, and the product with F4Divisor1 must still
            ' fit a Short.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1A1(UnitOffset)
                        ControlMain.PidSet1A1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1A2(UnitOffset)
                        ControlMain.PidSet1A2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1A3(UnitOffset)
                        ControlMain.PidSet1A3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1A4(UnitOffset)
                        ControlMain.PidSet1A4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1A5(UnitOffset)
                        ControlMain.PidSet1A5(UnitOffset) = ChangedValue
                End Select
                ' The dead band is at offset 5 of the block, so set index 2 writes to PB1AAddr1 +
                ' 25.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The audit logs the scaled Short values as stored.
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed DB A PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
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
    ''' Handles the output A hysteresis. It follows the PB pattern: round to a Short, check 0-30000
    ''' before scaling, then multiply by F4Divisor1. The value is stored at array index 6, but the
    ''' register write targets offset 7.
    ''' </summary>
    Private Sub His1ATxBx_Validating(sender As Object, e As CancelEventArgs) Handles His1ATxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        OldValue = 0
        Dim UnitOffset As Integer
        UnitOffset = 6
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(His1ATxBx.Text, ChangedValueD) Then
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' As in the PB handler, the scaled product must fit a Short, or the entry is rejected.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1A1(UnitOffset)
                        ControlMain.PidSet1A1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1A2(UnitOffset)
                        ControlMain.PidSet1A2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1A3(UnitOffset)
                        ControlMain.PidSet1A3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1A4(UnitOffset)
                        ControlMain.PidSet1A4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1A5(UnitOffset)
                        ControlMain.PidSet1A5(UnitOffset) = ChangedValue
                End Select
                ' The extra + 1 puts hysteresis one register past its array index. Set index 0
                ' writes to PB1AAddr1 + 7 and set index 3 to PB1AAddr1 + 37, leaving offset 6 of
                ' each block unwritten by this form.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1AAddr1 + UnitOffset + 1 + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The audit logs the scaled Short values as stored.
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed Hysteresis A PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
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
    ''' Handles the output B proportional band. It repeats the output A PB handler step for step,
    ''' but uses the PidSet1B arrays and the PB1BAddr1 base.
    ''' </summary>
    Private Sub PB1BTxBx_Validating(sender As Object, e As CancelEventArgs) Handles PB1BTxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal

        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        SelectedPIDSet = PidSetCmBx1.SelectedIndex
        OldValue = 0

        If Decimal.TryParse(PB1BTxBx.Text, ChangedValueD) Then
            ' Rounding is half to even, and text outside the Short range is held to that range,
            ' so the range check rejects it.
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' The check covers the unscaled entry, and the product with F4Divisor1 must still fit
            ' a Short.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1B1(0)
                        ControlMain.PidSet1B1(0) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1B2(0)
                        ControlMain.PidSet1B2(0) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1B3(0)
                        ControlMain.PidSet1B3(0) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1B4(0)
                        ControlMain.PidSet1B4(0) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1B5(0)
                        ControlMain.PidSet1B5(0) = ChangedValue
                End Select
                ' PB is at offset 0, so set index 4 writes to PB1BAddr1 + 40.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr1 + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The audit logs scaled stored values, not the typed text.
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed PB B PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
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
    ''' Handles the output B integral. It matches the output A integral handler, including the
    ''' PIDUnits choice between index 2 (below 10000, 99.99) and index 1 (below 30001, 300.00), but
    ''' works on the PidSet1B arrays and PB1BAddr1.
    ''' </summary>
    Private Sub Int1BTxBx_Validating(sender As Object, e As CancelEventArgs) Handles Int1BTxBx.Validating
        Dim ChangedValue As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Decimal
        OldValue = 0
        Dim OldDisplayValue As Decimal
        OldDisplayValue = 0
        Dim MaxValue As Short
        MaxValue = 0
        Dim MaxString As String
        MaxString = ""
        Dim UnitOffset As Integer
        UnitOffset = 0
        If ControlMain.PIDUnits = 0 Then
            MaxValue = 10000
            MaxString = "99.99"
            UnitOffset = 2
        Else
            MaxValue = 30001
            MaxString = "300.00"
            UnitOffset = 1
        End If
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(Int1BTxBx.Text, ChangedValue) Then
            OldDisplayValue = ChangedValue
            ' For example, "45.6" becomes 4560. With PIDUnits 0 that is under 10000 and passes.
            ' The value is rounded before the check.
            ChangedValue = Math.Round(ChangedValue * 100)
            If (ChangedValue >= 0) And (ChangedValue < MaxValue) Then
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1B1(UnitOffset)
                        ControlMain.PidSet1B1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1B2(UnitOffset)
                        ControlMain.PidSet1B2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1B3(UnitOffset)
                        ControlMain.PidSet1B3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1B4(UnitOffset)
                        ControlMain.PidSet1B4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1B5(UnitOffset)
                        ControlMain.PidSet1B5(UnitOffset) = ChangedValue
                End Select

                ' With PIDUnits 1 and set index 2, the write goes to PB1BAddr1 + 1 + 20.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The old value is shown in display units. For example, 4560 is logged as
                    ' "45.60" beside the typed entry.
                    OldValue = OldValue / 100
                    AddAudit.Controller(ControlMain, OldValue.ToString("F2"), OldDisplayValue.ToString, ("Changed Integral/Reset B PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxString & "!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the output B derivative. It matches the output A derivative handler: the limit is
    ''' fixed below 1000 in hundredths, and PIDUnits picks index 4 (when 0) or index 3. It works on
    ''' the PidSet1B arrays and PB1BAddr1.
    ''' </summary>
    Private Sub Der1BTxBx_Validating(sender As Object, e As CancelEventArgs) Handles Der1BTxBx.Validating
        Dim ChangedValue As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Decimal
        OldValue = 0
        Dim OldDisplayValue As Decimal
        OldDisplayValue = 0
        Dim MaxValue As Short
        MaxValue = 0
        Dim MaxString As String
        MaxString = ""
        Dim UnitOffset As Integer
        UnitOffset = 0
        MaxValue = 1000
        MaxString = "9.99"
        If ControlMain.PIDUnits = 0 Then
            UnitOffset = 4
        Else
            UnitOffset = 3
        End If
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(Der1BTxBx.Text, ChangedValue) Then
            OldDisplayValue = ChangedValue
            ChangedValue = Math.Round(ChangedValue * 100)
            ' For example, 0.75 gives 75 and passes, while 12 gives 1200 and is rejected with the
            ' 9.99 message. The value is rounded first, so 9.995 gives 1000 and is rejected too.
            If (ChangedValue >= 0) And (ChangedValue < MaxValue) Then
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1B1(UnitOffset)
                        ControlMain.PidSet1B1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1B2(UnitOffset)
                        ControlMain.PidSet1B2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1B3(UnitOffset)
                        ControlMain.PidSet1B3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1B4(UnitOffset)
                        ControlMain.PidSet1B4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1B5(UnitOffset)
                        ControlMain.PidSet1B5(UnitOffset) = ChangedValue
                End Select

                ' With PIDUnits 0 and set index 1, the write goes to PB1BAddr1 + 4 + 10.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    OldValue = OldValue / 100
                    AddAudit.Controller(ControlMain, OldValue.ToString("F2"), OldDisplayValue.ToString, ("Changed Derivative/Rate B PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
            Else
                MessageBox.Show("Enter a Value between 0-" & MaxString & " minutes!")
                e.Cancel = True
            End If
        Else
            MessageBox.Show("Not a valid number, please enter a valid number!")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Handles the output B dead band at index and register offset 5. As in DB1ATxBx_Validating,
    ''' the 0-30000 check here applies to the unscaled entry, and F4Divisor1 is applied afterwards,
    ''' as in the PB handlers.
    ''' </summary>
    Private Sub DB1BTxBx_Validating(sender As Object, e As CancelEventArgs) Handles DB1BTxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal
        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        OldValue = 0
        Dim UnitOffset As Integer
        UnitOffset = 5
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(DB1BTxBx.Text, ChangedValueD) Then
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' The check applies to the typed entry, as in the output A dead band handler.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ' The product fits a Short, since the check above requires it.
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1B1(UnitOffset)
                        ControlMain.PidSet1B1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1B2(UnitOffset)
                        ControlMain.PidSet1B2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1B3(UnitOffset)
                        ControlMain.PidSet1B3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1B4(UnitOffset)
                        ControlMain.PidSet1B4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1B5(UnitOffset)
                        ControlMain.PidSet1B5(UnitOffset) = ChangedValue
                End Select
                ' Set index 3 writes to PB1BAddr1 + 5 + 30.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr1 + UnitOffset + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed DB B PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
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
    ''' Handles the output B hysteresis. It mirrors the output A hysteresis handler: the value is
    ''' stored at array index 6 of the PidSet1B array for the selected set and written one register
    ''' later, at offset 7.
    ''' </summary>
    Private Sub His1BTxBx_Validating(sender As Object, e As CancelEventArgs) Handles His1BTxBx.Validating
        Dim ChangedValue As Short
        Dim ChangedValueD As Decimal

        If IsLoaded = False Then
            Exit Sub
        End If

        Dim SelectedPIDSet As Integer
        Dim OldValue As Short
        OldValue = 0
        Dim UnitOffset As Integer
        UnitOffset = 6
        SelectedPIDSet = PidSetCmBx1.SelectedIndex

        If Decimal.TryParse(His1BTxBx.Text, ChangedValueD) Then
            ChangedValue = Convert.ToInt16(Math.Max(Math.Min(ChangedValueD, 32767D), -32768D))
            ' The check covers the unscaled entry, before scaling by F4Divisor1.
            If (ChangedValue >= 0) And (ChangedValue < 30001) And CDec(ChangedValue) * ControlMain.F4Divisor1 <= Short.MaxValue Then
                ChangedValue = ChangedValue * ControlMain.F4Divisor1
                Select Case PidSetCmBx1.SelectedIndex
                    Case 0
                        OldValue = ControlMain.PidSet1B1(UnitOffset)
                        ControlMain.PidSet1B1(UnitOffset) = ChangedValue
                    Case 1
                        OldValue = ControlMain.PidSet1B2(UnitOffset)
                        ControlMain.PidSet1B2(UnitOffset) = ChangedValue
                    Case 2
                        OldValue = ControlMain.PidSet1B3(UnitOffset)
                        ControlMain.PidSet1B3(UnitOffset) = ChangedValue
                    Case 3
                        OldValue = ControlMain.PidSet1B4(UnitOffset)
                        ControlMain.PidSet1B4(UnitOffset) = ChangedValue
                    Case 4
                        OldValue = ControlMain.PidSet1B5(UnitOffset)
                        ControlMain.PidSet1B5(UnitOffset) = ChangedValue
                End Select
                ' The + 1 makes set index 1 write to PB1BAddr1 + 17.
                ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, ControlMain.PB1BAddr1 + UnitOffset + 1 + (SelectedPIDSet * 10), MainStartup.UpdateRate0)
                ComPort.Register(0, 0) = ChangedValue
                ComPort.UpdateOnce(0)
                If MainStartup.Menus.AuditEnableCkBx = True Then
                    ' The audit logs the scaled stored values. The description names output B and
                    ' the set number, one higher than the index.
                    AddAudit.Controller(ControlMain, OldValue.ToString, ChangedValue.ToString, ("Changed Hysteresis B PID Set " & (PidSetCmBx1.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1), SetupInfoTemp, DataLogSettingsTemp)
                End If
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
