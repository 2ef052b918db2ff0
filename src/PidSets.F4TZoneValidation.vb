Imports System.ComponentModel

Imports AxMBAXPLib

Imports Profile

Imports SharedThreadObj


Partial Public Class PidSets
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' a temperture PID event changed
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ZoneCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ZoneCmBx.SelectedIndexChanged


        'Displays the PID Values in the correct tabs
        Try
            ' Refreshes the crossover boxes, the crossover type and the active-set label from
            ' ControlMain whenever a loop is chosen. Nothing is sent to the controller here. A
            ' SelectedIndex of -1, meaning nothing is chosen, leaves every field showing what it
            ' showed before.
            If ZoneCmBx.SelectedIndex <> -1 Then
                ' Loop1 starts at 0, so an item containing none of the tested strings is displayed
                ' as loop 1.
                Dim Loop1 As Integer = 0

                ' The five tests run one after another with no Else. If an item's text contained
                ' more than one of the strings, the last match would win. For example, text with
                ' both "PID 2" and "Cascade" yields 4.
                If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                    Loop1 = 0
                End If

                If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                    Loop1 = 1
                End If

                If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                    Loop1 = 2

                End If

                If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                    Loop1 = 3
                End If

                If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                    Loop1 = 4
                End If

                ' Loop1 picks which of ControlMain's per-loop data is shown. Values 0 to 3 read
                ' PIDSetCrsOverValue1 to PIDSetCrsOverValue4 and element Loop1 of CrossOvrType1
                ' and PidSetActive1. Value 4 reads the separate cascade fields.
                Select Case Loop1
                    Case 0

                        'Display 1st values
                        PIDCmBx1T.SelectedIndex = -1
                        ' Setting -1 first and then 0 makes the combo box raise
                        ' SelectedIndexChanged even if set 1 was already selected. Any handler
                        ' tied to that event therefore runs again for the newly chosen loop, and
                        ' the set selection always starts at set 1.
                        PIDCmBx1T.SelectedIndex = 0

                        ' "F3" formats with exactly three decimals, so a stored 12.5 shows as
                        ' 12.500 and 7 shows as 7.000.
                        Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue1(0).ToString("F3")
                        Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue1(1).ToString("F3")
                        Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue1(2).ToString("F3")
                        Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue1(3).ToString("F3")


                        ' Loop 1's crossover type is element 0 of CrossOvrType1. A value of 241
                        ' maps to combo entry 0, and anything else maps to entry 1.
                        If ControlMain.CrossOvrType1(0) = 241 Then
                            CrossOvrTypeCmBx.SelectedIndex = 0
                        Else
                            CrossOvrTypeCmBx.SelectedIndex = 1
                        End If

                        ' Loop 1's active set is element 0 of PidSetActive1.
                        PIDActiveLbl.Text = ControlMain.PidSetActive1(0).ToString()

                    ' Loop 2 uses the same display steps as loop 1, reading PIDSetCrsOverValue2
                    ' and element 1 of CrossOvrType1 and PidSetActive1.
                    Case 1

                        'Display 1st values
                        PIDCmBx1T.SelectedIndex = -1
                        ' This resets the set selection to set 1 for loop 2, using the same
                        ' -1-then-0 sequence so the change event fires.
                        PIDCmBx1T.SelectedIndex = 0

                        ' Loop 2's crossovers come from PIDSetCrsOverValue2, elements 0 to 3 in
                        ' box order.
                        Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue2(0).ToString("F3")
                        Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue2(1).ToString("F3")
                        Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue2(2).ToString("F3")
                        Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue2(3).ToString("F3")

                        ' The 241 rule is applied to element 1 of CrossOvrType1 for loop 2.
                        If ControlMain.CrossOvrType1(1) = 241 Then
                            CrossOvrTypeCmBx.SelectedIndex = 0
                        Else
                            CrossOvrTypeCmBx.SelectedIndex = 1
                        End If

                        PIDActiveLbl.Text = ControlMain.PidSetActive1(1).ToString("F3")

                    ' Loop 3 reads PIDSetCrsOverValue3 and element 2 of CrossOvrType1 and
                    ' PidSetActive1.
                    Case 2

                        'Display 1st values
                        PIDCmBx1T.SelectedIndex = -1
                        ' This resets the set selection to set 1 for loop 3.
                        PIDCmBx1T.SelectedIndex = 0

                        ' Loop 3's crossovers come from PIDSetCrsOverValue3, elements 0 to 3.
                        Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue3(0).ToString("F3")
                        Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue3(1).ToString("F3")
                        Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue3(2).ToString("F3")
                        Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue3(3).ToString("F3")

                        ' The 241 rule is applied to element 2 of CrossOvrType1.
                        If ControlMain.CrossOvrType1(2) = 241 Then
                            CrossOvrTypeCmBx.SelectedIndex = 0
                        Else
                            CrossOvrTypeCmBx.SelectedIndex = 1
                        End If

                        PIDActiveLbl.Text = ControlMain.PidSetActive1(2).ToString("F3")

                    ' Loop 4 reads PIDSetCrsOverValue4 and element 3 of CrossOvrType1 and
                    ' PidSetActive1, the last element these arrays are read at.
                    Case 3

                        'Display 1st values
                        PIDCmBx1T.SelectedIndex = -1
                        ' This resets the set selection to set 1 for loop 4.
                        PIDCmBx1T.SelectedIndex = 0

                        ' Loop 4's crossovers come from PIDSetCrsOverValue4, elements 0 to 3.
                        Crossover1TxBx.Text = ControlMain.PIDSetCrsOverValue4(0).ToString("F3")
                        Crossover2TxBx.Text = ControlMain.PIDSetCrsOverValue4(1).ToString("F3")
                        Crossover3TxBx.Text = ControlMain.PIDSetCrsOverValue4(2).ToString("F3")
                        Crossover4TxBx.Text = ControlMain.PIDSetCrsOverValue4(3).ToString("F3")

                        ' The 241 rule is applied to element 3 of CrossOvrType1.
                        If ControlMain.CrossOvrType1(3) = 241 Then
                            CrossOvrTypeCmBx.SelectedIndex = 0
                        Else
                            CrossOvrTypeCmBx.SelectedIndex = 1
                        End If

                        PIDActiveLbl.Text = ControlMain.PidSetActive1(3).ToString("F3")

                    ' The cascade view resets the two cascade set combo boxes instead of
                    ' PIDCmBx1T. PIDCmBx1T, whose index the entry boxes' Validating handlers use,
                    ' keeps whatever set it had.
                    Case 4  '/ Cascade setting

                        'Display 1st values
                        PIDCmBx2T.SelectedIndex = -1
                        ' The same -1-then-0 sequence forces SelectedIndexChanged on both cascade
                        ' combo boxes, leaving each on its first set.
                        PIDCmBx2T.SelectedIndex = 0
                        PIDCmBx3T.SelectedIndex = -1
                        PIDCmBx3T.SelectedIndex = 0


                        ' The cascade crossovers are the first four elements of CasWELVIMEXPidSetsOut1,
                        ' shown in box order with three decimals.
                        Crossover1TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(0).ToString("F3")
                        Crossover2TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(1).ToString("F3")
                        Crossover3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(2).ToString("F3")
                        Crossover4TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(3).ToString("F3")


                        ' CasCrossOvrType1 is a single value, not an array. The same 241 rule
                        ' chooses the combo entry.
                        If ControlMain.CasCrossOvrType1 = 241 Then
                            CrossOvrTypeCmBx.SelectedIndex = 0
                        Else
                            CrossOvrTypeCmBx.SelectedIndex = 1
                        End If


                        ' CasPidSetActive1 is a single value shown with three decimals.
                        PIDActiveLbl.Text = ControlMain.CasPidSetActive1.ToString("F3")

                End Select
            End If
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' validate new HP PB
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub HPB1TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles HPB1TxBx.Validating

        ' Handles a new entry in HPB1TxBx when it loses focus. While IsLoaded is False the handler
        ' does nothing: no range check, no change to ControlMain, no Modbus write and no audit
        ' entry. Once loaded, a bad entry cancels validation so focus stays in the box.
        If IsLoaded = True Then

            Dim PidSetSelected As Integer = PIDCmBx1T.SelectedIndex
            Dim HValue As Double
            Dim OldValue As Double = 0

            ' Double.TryParse with no culture argument uses the current culture, so the decimal
            ' separator accepted depends on the machine's regional settings. Text that fails to
            ' parse goes straight to the error message and cancel.
            If Double.TryParse(HPB1TxBx.Text, HValue) = True Then
                ' The band must be strictly greater than 0 and less than 100000. So 0 and 100000
                ' are rejected, while 0.001 and 99999.999 are accepted. The same bound is checked
                ' whatever unit the message mentions.
                If HValue > 0 And HValue < 100000.0 Then

                    'Save the HP PB
                    Dim Loop1 As Integer = 0

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                        Loop1 = 0
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                        Loop1 = 1
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                        Loop1 = 2
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                        Loop1 = 3
                    End If

                    ' The heat band of set n is element 4 * n of the loop's WELVIMEXPidSets array:
                    ' index 0 uses element 0, index 2 uses 8 and index 4 uses 16. OldValue is read
                    ' before the overwrite so the audit entry can show the previous value. An
                    ' index outside 0 to 4, such as -1, matches no Case, so no array element
                    ' changes.
                    Select Case Loop1
                        Case 0

                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets1(0)
                                    ControlMain.WELVIMEXPidSets1(0) = HValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets1(4)
                                    ControlMain.WELVIMEXPidSets1(4) = HValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets1(8)
                                    ControlMain.WELVIMEXPidSets1(8) = HValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets1(12)
                                    ControlMain.WELVIMEXPidSets1(12) = HValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets1(16)
                                    ControlMain.WELVIMEXPidSets1(16) = HValue
                            End Select
                        ' Loop 2 edits WELVIMEXPidSets2 with the same element layout, heat band at 0,
                        ' 4, 8, 12 and 16.
                        Case 1
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets2(0)
                                    ControlMain.WELVIMEXPidSets2(0) = HValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets2(4)
                                    ControlMain.WELVIMEXPidSets2(4) = HValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets2(8)
                                    ControlMain.WELVIMEXPidSets2(8) = HValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets2(12)
                                    ControlMain.WELVIMEXPidSets2(12) = HValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets2(16)
                                    ControlMain.WELVIMEXPidSets2(16) = HValue
                            End Select
                        ' Loop 3 edits WELVIMEXPidSets3 with the same element layout.
                        Case 2
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets3(0)
                                    ControlMain.WELVIMEXPidSets3(0) = HValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets3(4)
                                    ControlMain.WELVIMEXPidSets3(4) = HValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets3(8)
                                    ControlMain.WELVIMEXPidSets3(8) = HValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets3(12)
                                    ControlMain.WELVIMEXPidSets3(12) = HValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets3(16)
                                    ControlMain.WELVIMEXPidSets3(16) = HValue
                            End Select
                        ' Loop 4 edits WELVIMEXPidSets4 with the same element layout.
                        Case 3
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets4(0)
                                    ControlMain.WELVIMEXPidSets4(0) = HValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets4(4)
                                    ControlMain.WELVIMEXPidSets4(4) = HValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets4(8)
                                    ControlMain.WELVIMEXPidSets4(8) = HValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets4(12)
                                    ControlMain.WELVIMEXPidSets4(12) = HValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets4(16)
                                    ControlMain.WELVIMEXPidSets4(16) = HValue
                            End Select
                    End Select

                    ' The register address is Int1Addr + 6 plus 160 registers per loop; for Loop1
                    ' = 2 that is Int1Addr + 326. The address depends only on the loop, not on the
                    ' selected set. Two registers are requested because the value goes out as one
                    ' 32-bit single and each Modbus holding register is 16 bits. Request handle 0
                    ' is reused by every write in this form.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + 6 + (Loop1 * 160), 2, MainStartup.UpdateRate0)
                    ' CSng narrows the Double to single precision before it is placed in request
                    ' 0's buffer. The controller may therefore receive a value that differs from
                    ' the stored Double in the last digits; for example, 0.1 becomes about
                    ' 0.100000001.
                    ComPort.Float(0, 0) = CSng(HValue)
                    ' UpdateOnce is called last, so request 0 already holds both its register
                    ' address and the new value when it is sent once.
                    ComPort.UpdateOnce(0)

                    ' used to record audit trail
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' The audit entry is written only when the audit check box in
                        ' MainStartup.Menus is set. It records the old and new values as text and
                        ' labels the set 1-based, so set index 2 is logged as "PID Set 3",
                        ' followed by SetupInfoTemp.ZoneName1.
                        AddAudit.Controller(ControlMain, OldValue.ToString, HValue.ToString, "Changed PB PID Set " & (PIDCmBx1T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else

                    MessageBox.Show("Enter a PB Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    ' Setting e.Cancel keeps focus in the box until an in-range value is entered.
                    ' Neither ControlMain nor the controller is changed on this path.
                    e.Cancel = True

                End If
            Else
                ' On a parse failure nothing is stored or sent, and focus stays in the box.
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' validate a new CP Pb
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub CPB1TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CPB1TxBx.Validating

        ' Handles CPB1TxBx with the same flow as HPB1TxBx_Validating: IsLoaded gate, parse, strict
        ' range, store, Modbus write, optional audit. Only the array element, the register offset
        ' and the messages differ.
        If IsLoaded = True Then

            'Check for a valid number
            Dim SetPtValue As Double
            Dim PidSetSelected = PIDCmBx1T.SelectedIndex
            Dim OldValue As Double = 0

            ' Parsing follows the current culture, as in the heat band handler; an unparsable
            ' entry is rejected with a message.
            If Double.TryParse(CPB1TxBx.Text, SetPtValue) = True Then
                ' As with the heat band, 0 and 100000 are rejected, so the smallest accepted value
                ' is anything above zero, such as 0.001.
                If SetPtValue > 0 And SetPtValue < 100000.0 Then
                    'Save the CP PB
                    Dim Loop1 As Integer = 0

                    ' Only "PID 1" to "PID 4" are tested, so any other selected item leaves Loop1
                    ' at 0.
                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                        Loop1 = 0
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                        Loop1 = 1
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                        Loop1 = 2

                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                        Loop1 = 3
                    End If

                    ' The cool band of set n is element 4 * n + 1: index 0 uses element 1, index 3
                    ' uses 13 and index 4 uses 17. OldValue is captured before each overwrite for
                    ' the audit entry.
                    Select Case Loop1
                        Case 0
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets1(1)
                                    ControlMain.WELVIMEXPidSets1(1) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets1(5)
                                    ControlMain.WELVIMEXPidSets1(5) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets1(9)
                                    ControlMain.WELVIMEXPidSets1(9) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets1(13)
                                    ControlMain.WELVIMEXPidSets1(13) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets1(17)
                                    ControlMain.WELVIMEXPidSets1(17) = SetPtValue
                            End Select
                        ' Loop 2 stores the cool band in WELVIMEXPidSets2 at elements 1, 5, 9, 13 and
                        ' 17.
                        Case 1
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets2(1)
                                    ControlMain.WELVIMEXPidSets2(1) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets2(5)
                                    ControlMain.WELVIMEXPidSets2(5) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets2(9)
                                    ControlMain.WELVIMEXPidSets2(9) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets2(13)
                                    ControlMain.WELVIMEXPidSets2(13) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets2(17)
                                    ControlMain.WELVIMEXPidSets2(17) = SetPtValue
                            End Select
                        ' Loop 3 stores the cool band in WELVIMEXPidSets3 with the same layout.
                        Case 2
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets3(1)
                                    ControlMain.WELVIMEXPidSets3(1) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets3(5)
                                    ControlMain.WELVIMEXPidSets3(5) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets3(9)
                                    ControlMain.WELVIMEXPidSets3(9) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets3(13)
                                    ControlMain.WELVIMEXPidSets3(13) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets3(17)
                                    ControlMain.WELVIMEXPidSets3(17) = SetPtValue
                            End Select
                        ' Loop 4 stores the cool band in WELVIMEXPidSets4 with the same layout.
                        Case 3
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets4(1)
                                    ControlMain.WELVIMEXPidSets4(1) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets4(5)
                                    ControlMain.WELVIMEXPidSets4(5) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets4(9)
                                    ControlMain.WELVIMEXPidSets4(9) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets4(13)
                                    ControlMain.WELVIMEXPidSets4(13) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets4(17)
                                    ControlMain.WELVIMEXPidSets4(17) = SetPtValue
                            End Select
                    End Select

                    ' The cool band goes to Int1Addr + 10 + 160 * Loop1; for loop 4 (Loop1 = 3)
                    ' that is Int1Addr + 490. Like the heat band it spans two registers holding
                    ' one single.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + 10 + (Loop1 * 160), 2, MainStartup.UpdateRate0)
                    ' The Double is narrowed to Single before being loaded into request 0, so the
                    ' controller receives single precision.
                    ComPort.Float(0, 0) = CSng(SetPtValue)
                    ' The request is sent once, only after its address and value are both set.
                    ComPort.UpdateOnce(0)

                    ' used to record audit trail
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' The audit entry is labelled "Cool PB" with the 1-based set number and is
                        ' written only when auditing is enabled in MainStartup.Menus.
                        AddAudit.Controller(ControlMain, OldValue.ToString, SetPtValue.ToString, "Changed Cool PB PID Set " & (PIDCmBx1T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    ' A value out of range cancels validation and keeps focus in the box; nothing
                    ' is stored or sent.
                    MessageBox.Show("Enter a Cool Proportional Band Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    e.Cancel = True
                End If
            Else
                ' Text that cannot be parsed is rejected the same way.
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' validate new I Value
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Int1TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Int1TxBx.Validating

        ' Handles Int1TxBx with the same flow as the proportional band handlers. Unlike the bands,
        ' the integral accepts exactly 0, because the lower check is >= 0; 100000 is still
        ' rejected.
        If IsLoaded = True Then


            'Check for a valid number
            Dim SetPtValue As Double
            Dim PidSetSelected = PIDCmBx1T.SelectedIndex
            Dim OldValue As Double = 0

            ' An entry that cannot be parsed under the current culture goes straight to the error
            ' message.
            If Double.TryParse(Int1TxBx.Text, SetPtValue) = True Then
                ' With >= 0, the accepted range runs from 0 to just under 100000. For example, 0
                ' and 99999.5 pass, while -0.001 and 100000 fail.
                If SetPtValue >= 0 And SetPtValue < 100000.0 Then
                    'Save the Integral
                    Dim Loop1 As Integer = 0

                    ' Loop1 comes from the ZoneCmBx text; any item without "PID 1" to "PID 4"
                    ' leaves it at 0.
                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                        Loop1 = 0
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                        Loop1 = 1
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                        Loop1 = 2

                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                        Loop1 = 3
                    End If

                    ' The integral of set n is element 4 * n + 2: index 0 uses element 2, index 1
                    ' uses 6 and index 4 uses 18. The old value is read before it is replaced.
                    Select Case Loop1
                        Case 0
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets1(2)
                                    ControlMain.WELVIMEXPidSets1(2) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets1(6)
                                    ControlMain.WELVIMEXPidSets1(6) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets1(10)
                                    ControlMain.WELVIMEXPidSets1(10) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets1(14)
                                    ControlMain.WELVIMEXPidSets1(14) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets1(18)
                                    ControlMain.WELVIMEXPidSets1(18) = SetPtValue
                            End Select
                        ' Loop 2 stores the integral in WELVIMEXPidSets2 at elements 2, 6, 10, 14 and
                        ' 18.
                        Case 1
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets2(2)
                                    ControlMain.WELVIMEXPidSets2(2) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets2(6)
                                    ControlMain.WELVIMEXPidSets2(6) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets2(10)
                                    ControlMain.WELVIMEXPidSets2(10) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets2(14)
                                    ControlMain.WELVIMEXPidSets2(14) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets2(18)
                                    ControlMain.WELVIMEXPidSets2(18) = SetPtValue
                            End Select
                        ' Loop 3 stores the integral in WELVIMEXPidSets3 with the same layout.
                        Case 2
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets3(2)
                                    ControlMain.WELVIMEXPidSets3(2) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets3(6)
                                    ControlMain.WELVIMEXPidSets3(6) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets3(10)
                                    ControlMain.WELVIMEXPidSets3(10) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets3(14)
                                    ControlMain.WELVIMEXPidSets3(14) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets3(18)
                                    ControlMain.WELVIMEXPidSets3(18) = SetPtValue
                            End Select
                        ' Loop 4 stores the integral in WELVIMEXPidSets4 with the same layout.
                        Case 3
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets4(2)
                                    ControlMain.WELVIMEXPidSets4(2) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets4(6)
                                    ControlMain.WELVIMEXPidSets4(6) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets4(10)
                                    ControlMain.WELVIMEXPidSets4(10) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets4(14)
                                    ControlMain.WELVIMEXPidSets4(14) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets4(18)
                                    ControlMain.WELVIMEXPidSets4(18) = SetPtValue
                            End Select
                    End Select

                    ' The integral uses no extra offset, so loop 1 writes at Int1Addr itself and
                    ' loop 3 at Int1Addr + 320. Across these handlers the offsets within a loop's
                    ' 160-register block are 0 for integral, 2 for derivative, 6 for heat band and
                    ' 10 for cool band, each two registers wide.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + (Loop1 * 160), 2, MainStartup.UpdateRate0)
                    ' The value is narrowed to Single before being placed in request 0's buffer.
                    ComPort.Float(0, 0) = CSng(SetPtValue)
                    ' The single send happens only after the address and value have both been set.
                    ComPort.UpdateOnce(0)

                    ' used to record audit trail
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' When auditing is enabled, the entry is labelled "Integral" with the
                        ' 1-based set number and the old and new values as text.
                        AddAudit.Controller(ControlMain, OldValue.ToString, SetPtValue.ToString, "Changed Integral PID Set " & (PIDCmBx1T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    ' A value out of range cancels validation and leaves the stored and controller
                    ' values unchanged.
                    MessageBox.Show("Enter an Integral Value between 0-99,999 seconds per repeat")
                    e.Cancel = True
                End If
            Else
                ' An unparsable entry is rejected with a message and focus stays in the box.
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' validate new D value
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Der1TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Der1TxBx.Validating

        ' Handles Der1TxBx with the same flow as Int1TxBx_Validating, including the range that
        ' accepts 0 and rejects 100000 or more. Only the element, the register offset and the
        ' audit label differ.
        If IsLoaded = True Then

            'Check for a valid number
            Dim SetPtValue As Double
            Dim PidSetSelected = PIDCmBx1T.SelectedIndex
            Dim OldValue As Double = 0


            ' An unparsable entry under the current culture is rejected before any range check.
            If Double.TryParse(Der1TxBx.Text, SetPtValue) = True Then
                ' The derivative may be exactly 0; negative values and values of 100000 or more
                ' are rejected.
                If SetPtValue >= 0 And SetPtValue < 100000.0 Then
                    'Save the Derivative
                    Dim Loop1 As Integer = 0

                    ' Only "PID 1" to "PID 4" set Loop1; any other item leaves it at 0.
                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                        Loop1 = 0
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                        Loop1 = 1
                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                        Loop1 = 2

                    End If

                    If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                        Loop1 = 3
                    End If
                    ' The derivative of set n is element 4 * n + 3, the last of the set's four
                    ' elements. Index 0 uses element 3 and index 4 uses element 19, the highest
                    ' element any handler touches, so each array needs at least 20 elements.
                    Select Case Loop1
                        Case 0
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets1(3)
                                    ControlMain.WELVIMEXPidSets1(3) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets1(7)
                                    ControlMain.WELVIMEXPidSets1(7) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets1(11)
                                    ControlMain.WELVIMEXPidSets1(11) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets1(15)
                                    ControlMain.WELVIMEXPidSets1(15) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets1(19)
                                    ControlMain.WELVIMEXPidSets1(19) = SetPtValue
                            End Select
                        ' Loop 2 stores the derivative in WELVIMEXPidSets2 at elements 3, 7, 11, 15 and
                        ' 19.
                        Case 1
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets2(3)
                                    ControlMain.WELVIMEXPidSets2(3) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets2(7)
                                    ControlMain.WELVIMEXPidSets2(7) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets2(11)
                                    ControlMain.WELVIMEXPidSets2(11) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets2(15)
                                    ControlMain.WELVIMEXPidSets2(15) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets2(19)
                                    ControlMain.WELVIMEXPidSets2(19) = SetPtValue
                            End Select
                        ' Loop 3 stores the derivative in WELVIMEXPidSets3 with the same layout.
                        Case 2
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets3(3)
                                    ControlMain.WELVIMEXPidSets3(3) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets3(7)
                                    ControlMain.WELVIMEXPidSets3(7) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets3(11)
                                    ControlMain.WELVIMEXPidSets3(11) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets3(15)
                                    ControlMain.WELVIMEXPidSets3(15) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets3(19)
                                    ControlMain.WELVIMEXPidSets3(19) = SetPtValue
                            End Select
                        ' Loop 4 stores the derivative in WELVIMEXPidSets4 with the same layout.
                        Case 3
                            Select PIDCmBx1T.SelectedIndex
                                Case 0
                                    OldValue = ControlMain.WELVIMEXPidSets4(3)
                                    ControlMain.WELVIMEXPidSets4(3) = SetPtValue
                                Case 1
                                    OldValue = ControlMain.WELVIMEXPidSets4(7)
                                    ControlMain.WELVIMEXPidSets4(7) = SetPtValue
                                Case 2
                                    OldValue = ControlMain.WELVIMEXPidSets4(11)
                                    ControlMain.WELVIMEXPidSets4(11) = SetPtValue
                                Case 3
                                    OldValue = ControlMain.WELVIMEXPidSets4(15)
                                    ControlMain.WELVIMEXPidSets4(15) = SetPtValue
                                Case 4
                                    OldValue = ControlMain.WELVIMEXPidSets4(19)
                                    ControlMain.WELVIMEXPidSets4(19) = SetPtValue
                            End Select
                    End Select


                    ' The derivative goes to Int1Addr + 2 + 160 * Loop1; for loop 2 (Loop1 = 1)
                    ' that is Int1Addr + 162. It occupies two registers holding one single.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Int1Addr + 2 + (Loop1 * 160), 2, MainStartup.UpdateRate0)
                    ' The value is narrowed to Single, so the controller receives single
                    ' precision.
                    ComPort.Float(0, 0) = CSng(SetPtValue)
                    ' Request 0 is sent once, after its address and value are both set.
                    ComPort.UpdateOnce(0)

                    ' used to record audit trail
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' When auditing is enabled, the entry is labelled "Derivative" with the
                        ' 1-based set number, so set index 0 is logged as "PID Set 1".
                        AddAudit.Controller(ControlMain, OldValue.ToString, SetPtValue.ToString, "Changed Derivative PID Set " & (PIDCmBx1T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter an Integral Value between 0-99,999 seconds")
                    ' A value out of range cancels validation and keeps focus in the box; nothing
                    ' is stored or sent.
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                ' An unparsable entry is rejected the same way, with nothing stored or sent.
                e.Cancel = True
            End If
        End If
    End Sub

End Class
