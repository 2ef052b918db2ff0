#Region "Imports statements"


#End Region


Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

#Region "Delarations"



#End Region

#Region "CSI Sets"

    ''' <summary>
    ''' Prepares the cascade rows. It resets all three set selectors to the first set, reads the
    ''' units register from the controller over the Modbus control, labels rows 2 and 3 with °F or
    ''' °C, and then fills both rows with their first set from the arrays already held in
    ''' ControlMain. Inside this shared method, ControlMain, ComPort and SetupInfoTemp are the
    ''' parameters, not the form's fields, and the form's controls are reached through the PidSets
    ''' argument.
    ''' </summary>
    Public Shared Sub InitWELVIMEXCascadeDisplays(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, PidSets As PidSets)
        ' These run before the text boxes are filled. If the selector handlers are active
        ' (IsLoaded is True on that form), a change here also refreshes the rows. The explicit
        ' fills at the end of this method still leave set 0 showing either way.
        PidSets.PIDCmBx1T.SelectedIndex = 0
        PidSets.PIDCmBx2T.SelectedIndex = 0
        PidSets.PIDCmBx3T.SelectedIndex = 0

        ' Sets up request handle 0 on the Modbus control to read one holding register, the units
        ' setting at PIDF4TUnitsAddr. The read goes to the controller at the network address
        ' stored in SetupInfoTemp.
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.PIDF4TUnitsAddr, 1, MainStartup.UpdateRate0)

        ' Handle 0 is polled a single time here instead of continuously, so the units are read
        ' once each time this method runs.
        ComPort.UpdateOnce(0)

        ' PIDUnits changes only when WaitFor.F4CommOK reports success. If it does not, PIDUnits
        ' keeps whatever value it held before, and the label choice below uses that older value.
        If WaitFor.F4CommOK(ComPort) = True Then
            ' Register(0, 0) is the first register that handle 0 returned. The request above asked
            ' for exactly one register.
            ControlMain.PIDUnits = ComPort.Register(0, 0)
        End If

        ' Only the value 30 gives Fahrenheit. Chr(176) is the degree sign, so PIDUnits = 30 makes
        ' the labels read "°F". Any other number, such as 0 or 31, falls to the Else branch and
        ' shows "°C".
        If ControlMain.PIDUnits = 30 Then
            PidSets.HPB2UnitLbl.Text = Chr(176) & "F"
            PidSets.CPB2UnitLbl.Text = Chr(176) & "F"

            PidSets.HPB3UnitLbl.Text = Chr(176) & "F"
            PidSets.CPB3UnitLbl.Text = Chr(176) & "F"

        Else
            PidSets.HPB2UnitLbl.Text = Chr(176) & "C"
            PidSets.CPB2UnitLbl.Text = Chr(176) & "C"

            PidSets.HPB3UnitLbl.Text = Chr(176) & "C"
            PidSets.CPB3UnitLbl.Text = Chr(176) & "C"
        End If

        ' Indexes 0 to 3 are set 0 of the inner loop. These match case 0 of the PIDCmBx2T handler,
        ' since its selector was just reset to 0.
        PidSets.HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(0).ToString("F3")
        PidSets.CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(1).ToString("F3")
        PidSets.Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(2).ToString("F3")
        PidSets.Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(3).ToString("F3")

        ' The outer loop's set 0 starts at index 4, not 0. This matches case 0 of the PIDCmBx3T
        ' handler, so the first display and a later reselection of set 0 show the same values.
        PidSets.HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(4).ToString("F3")
        PidSets.CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(5).ToString("F3")
        PidSets.Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(6).ToString("F3")
        PidSets.Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(7).ToString("F3")
    End Sub

    ''' <summary>
    ''' Refreshes row 1 when the user picks another parameter set. It first works out the loop from
    ''' the zone's text and then copies that set's four values into the row 1 boxes, formatted to
    ''' three decimals. An item must be selected in ZoneCmBx, because the code calls ToString on
    ''' SelectedItem.
    ''' </summary>
    Private Sub PIDCmBx1T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PIDCmBx1T.SelectedIndexChanged
        If IsLoaded = True Then
            ' The value stays 0 when no suffix matches, so text without any of the markers is
            ' treated as PID 1.
            Dim LoopNum As Integer = 0

            ' The tests run one after another with no Else, so the last match wins. "Oven PID 2"
            ' matches only the second test and gives LoopNum = 1.
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") Then
                LoopNum = 0
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") Then
                LoopNum = 1
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") Then
                LoopNum = 2
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") Then
                LoopNum = 3
            End If
            ' A Cascade zone gives LoopNum = 4. The Select below has no case for it, so row 1
            ' keeps its previous text; cascade values appear only in rows 2 and 3.
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") Then
                LoopNum = 4
            End If
            ' Each loop's array holds five sets of four values. Choosing set 2 for PID 3, for
            ' example, reads WELVIMEXPidSets3 at indexes 8, 9, 10 and 11.
            Select Case LoopNum
                Case 0
                    ' A SelectedIndex of -1 (nothing selected) or any value above 4 matches no
                    ' case and changes nothing. The same holds in the other loop branches below.
                    Select Case PIDCmBx1T.SelectedIndex
                        Case 0
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(0).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(1).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(2).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(3).ToString("F3")
                        Case 1
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(4).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(5).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(6).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(7).ToString("F3")
                        Case 2
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(8).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(9).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(10).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(11).ToString("F3")
                        Case 3
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(12).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(13).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(14).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(15).ToString("F3")
                        Case 4
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(16).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets1(17).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets1(18).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets1(19).ToString("F3")
                    End Select
                ' PID 2 reads WELVIMEXPidSets2 with the same offsets, 4k to 4k+3.
                Case 1
                    Select Case PIDCmBx1T.SelectedIndex
                        Case 0
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(0).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(1).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets2(2).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets2(3).ToString("F3")
                        Case 1
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(4).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(5).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets2(6).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets2(7).ToString("F3")
                        Case 2
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(8).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(9).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets2(10).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets2(11).ToString("F3")
                        Case 3
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(12).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(13).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets2(14).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets2(15).ToString("F3")
                        Case 4
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(16).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets2(17).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets2(18).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets2(19).ToString("F3")
                    End Select
                ' PID 3 reads WELVIMEXPidSets3 with the same offsets.
                Case 2
                    Select Case PIDCmBx1T.SelectedIndex
                        Case 0
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(0).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(1).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets3(2).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets3(3).ToString("F3")
                        Case 1
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(4).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(5).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets3(6).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets3(7).ToString("F3")
                        Case 2
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(8).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(9).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets3(10).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets3(11).ToString("F3")
                        Case 3
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(12).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(13).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets3(14).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets3(15).ToString("F3")
                        Case 4
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(16).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets3(17).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets3(18).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets3(19).ToString("F3")
                    End Select
                ' PID 4 reads WELVIMEXPidSets4. Its set 4 uses indexes 16 to 19, so each loop array
                ' needs at least 20 elements.
                Case 3
                    Select Case PIDCmBx1T.SelectedIndex
                        Case 0
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(0).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(1).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets4(2).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets4(3).ToString("F3")
                        Case 1
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(4).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(5).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets4(6).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets4(7).ToString("F3")
                        Case 2
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(8).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(9).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets4(10).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets4(11).ToString("F3")
                        Case 3
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(12).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(13).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets4(14).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets4(15).ToString("F3")
                        Case 4
                            HPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(16).ToString("F3")
                            CPB1TxBx.Text = ControlMain.WELVIMEXPidSets4(17).ToString("F3")
                            Int1TxBx.Text = ControlMain.WELVIMEXPidSets4(18).ToString("F3")
                            Der1TxBx.Text = ControlMain.WELVIMEXPidSets4(19).ToString("F3")
                    End Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Refreshes row 2 from the inner cascade array. It does not look at ZoneCmBx; set k maps to
    ''' indexes 4k to 4k+3, so set 3 reads 12 to 15. It does nothing until IsLoaded is True.
    ''' </summary>
    Private Sub PIDCmBx2T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PIDCmBx2T.SelectedIndexChanged
        If IsLoaded = True Then
            Select Case PIDCmBx2T.SelectedIndex
                Case 0
                    HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(0).ToString("F3")
                    CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(1).ToString("F3")
                    Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(2).ToString("F3")
                    Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(3).ToString("F3")
                Case 1
                    HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(4).ToString("F3")
                    CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(5).ToString("F3")
                    Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(6).ToString("F3")
                    Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(7).ToString("F3")
                Case 2
                    HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(8).ToString("F3")
                    CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(9).ToString("F3")
                    Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(10).ToString("F3")
                    Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(11).ToString("F3")
                Case 3
                    HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(12).ToString("F3")
                    CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(13).ToString("F3")
                    Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(14).ToString("F3")
                    Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(15).ToString("F3")
                Case 4
                    HPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(16).ToString("F3")
                    CPB2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(17).ToString("F3")
                    Int2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(18).ToString("F3")
                    Der2TxBx.Text = ControlMain.CasWELVIMEXPidSetsIn1(19).ToString("F3")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Refreshes row 3 from the outer cascade array, shifted by one block. Set k maps to 4k+4 to
    ''' 4k+7, so set 0 reads 4 to 7 and set 4 reads 20 to 23; this array therefore needs at least 24
    ''' elements.
    ''' </summary>
    Private Sub PIDCmBx3T_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PIDCmBx3T.SelectedIndexChanged
        If IsLoaded = True Then
            Select Case PIDCmBx3T.SelectedIndex
                Case 0
                    HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(4).ToString("F3")
                    CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(5).ToString("F3")
                    Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(6).ToString("F3")
                    Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(7).ToString("F3")
                Case 1
                    HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(8).ToString("F3")
                    CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(9).ToString("F3")
                    Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(10).ToString("F3")
                    Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(11).ToString("F3")
                Case 2
                    HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(12).ToString("F3")
                    CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(13).ToString("F3")
                    Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(14).ToString("F3")
                    Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(15).ToString("F3")
                Case 3
                    HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(16).ToString("F3")
                    CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(17).ToString("F3")
                    Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(18).ToString("F3")
                    Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(19).ToString("F3")
                Case 4
                    HPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(20).ToString("F3")
                    CPB3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(21).ToString("F3")
                    Int3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(22).ToString("F3")
                    Der3TxBx.Text = ControlMain.CasWELVIMEXPidSetsOut1(23).ToString("F3")
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the zone list from the eight zone settings in SetupInfoTemp and then selects the
    ''' first entry. A zone is listed only when its ZoneButton field is exactly "YES" and its
    ''' ZoneLoopComboBox value is one that zone accepts. The value maps to a suffix: 0 to 3 give
    ''' "PID 1" to "PID 4", and 4 gives "Cascade". Entries appear in zone order, and each enabled
    ''' zone adds at most one entry.
    ''' </summary>
    Public Shared Sub CheckLoop(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, PidSets As PidSets)
        ' Clearing first keeps repeated calls from stacking duplicate entries.
        PidSets.ZoneCmBx.Items.Clear()

        ' Zone 1 accepts only loop 0 or the cascade value 4. Any other loop value leaves zone 1
        ' off the list even when it is enabled.
        If SetupInfoTemp.ZoneButton1 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox1 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName1 & " PID 1")
            End If
            ' This is the only place a "Cascade" entry can be added, so only zone 1 can show as a
            ' cascade zone.
            If SetupInfoTemp.ZoneLoopComboBox1 = 4 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName1 & " Cascade")
            End If

        End If

        ' Zone 2 accepts only loop value 1 (PID 2).
        If SetupInfoTemp.ZoneButton2 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox2 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName2 & " PID 2")
            End If
        End If

        ' Zone 3 accepts 0, 2 or 3 but not 1, so a zone 3 set to PID 2 is not listed.
        If SetupInfoTemp.ZoneButton3 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox3 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName3 & " PID 1")
            End If
            If SetupInfoTemp.ZoneLoopComboBox3 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName3 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox3 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName3 & " PID 4")
            End If

        End If

        ' Zone 4 accepts 1, 2 or 3 but not 0, so a zone 4 set to PID 1 is not listed.
        If SetupInfoTemp.ZoneButton4 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox4 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName4 & " PID 2")
            End If
            If SetupInfoTemp.ZoneLoopComboBox4 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName4 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox4 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName4 & " PID 4")
            End If

        End If


        ' Zones 5 to 8 accept any of 0 to 3 and never the cascade value 4.
        If SetupInfoTemp.ZoneButton5 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox5 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName5 & " PID 1")
            End If
            If SetupInfoTemp.ZoneLoopComboBox5 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName5 & " PID 2")
            End If
            If SetupInfoTemp.ZoneLoopComboBox5 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName5 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox5 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName5 & " PID 4")
            End If
        End If

        If SetupInfoTemp.ZoneButton6 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox6 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName6 & " PID 1")
            End If
            If SetupInfoTemp.ZoneLoopComboBox6 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName6 & " PID 2")
            End If
            If SetupInfoTemp.ZoneLoopComboBox6 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName6 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox6 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName6 & " PID 4")
            End If
        End If

        If SetupInfoTemp.ZoneButton7 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox7 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName7 & " PID 1")
            End If
            If SetupInfoTemp.ZoneLoopComboBox7 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName7 & " PID 2")
            End If
            If SetupInfoTemp.ZoneLoopComboBox7 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName7 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox7 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName7 & " PID 4")
            End If
        End If

        If SetupInfoTemp.ZoneButton8 = "YES" Then
            If SetupInfoTemp.ZoneLoopComboBox8 = 0 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName8 & " PID 1")
            End If
            If SetupInfoTemp.ZoneLoopComboBox8 = 1 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName8 & " PID 2")
            End If
            If SetupInfoTemp.ZoneLoopComboBox8 = 2 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName8 & " PID 3")
            End If
            If SetupInfoTemp.ZoneLoopComboBox8 = 3 Then
                PidSets.ZoneCmBx.Items.Add(SetupInfoTemp.ZoneName8 & " PID 4")
            End If
        End If

        ' If no zone qualified, the list is empty and nothing is selected. When entries exist,
        ' the first one is always the lowest-numbered qualifying zone.
        If PidSets.ZoneCmBx.Items.Count > 0 Then
            PidSets.ZoneCmBx.SelectedIndex = 0
        End If

    End Sub


#End Region

End Class
