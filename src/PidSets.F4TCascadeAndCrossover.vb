Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

#Region "Cascade Settings 18+"
#Region "Cascade PB PID Sets 18+"
    ''' <summary>
    ''' Commits the heat proportional band of the inner set chosen in PIDCmBx2T. The steps are:
    ''' parse, range-check, keep the old cached value, overwrite the cache, write the float to the
    ''' controller, then audit if enabled. Any rejection cancels the event, so focus stays in the
    ''' box and neither the cache nor the controller changes.
    ''' </summary>
    Private Sub HPB2TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles HPB2TxBx.Validating
        If IsLoaded = True Then
            Dim HPBValue As Double
            ' Zero-based set number; set 1 is index 0, which is why the audit text adds 1.
            Dim PIDSet As Integer = PIDCmBx2T.SelectedIndex
            ' Stays 0 unless a Select case matches, so an index outside 0 to 4 audits an old value
            ' of 0.
            Dim ChangeHolder As Double = 0

            ' Parsing follows the current culture's number format. Empty or non-numeric text fails
            ' here and gets the generic message, not the range message.
            If Double.TryParse(HPB2TxBx.Text, HPBValue) Then
                ' The lower bound is strict, so a band of exactly 0 is rejected. NaN fails both
                ' comparisons and infinity fails the upper one, so both are rejected as well.
                If HPBValue > 0 And HPBValue < 100000 Then
                    ' Inner sets are cached four doubles per set (heat PB, cool PB, integral,
                    ' derivative), so heat PB for index n sits at n*4. For example, set 3 (index
                    ' 2) lands at slot 8. The old value is read before the overwrite so the audit
                    ' can report it.
                    Select Case PIDCmBx2T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(0)
                            ControlMain.CasWELVIMEXPidSetsIn1(0) = HPBValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(4)
                            ControlMain.CasWELVIMEXPidSetsIn1(4) = HPBValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(8)
                            ControlMain.CasWELVIMEXPidSetsIn1(8) = HPBValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(12)
                            ControlMain.CasWELVIMEXPidSetsIn1(12) = HPBValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(16)
                            ControlMain.CasWELVIMEXPidSetsIn1(16) = HPBValue
                    End Select

                    ' Each set spans 8 registers, two per 32-bit float, and heat PB is the first
                    ' pair, so the target is Cascade1InnerAddr + n*8. Set 3 (index 2) writes at
                    ' Cascade1InnerAddr + 16. The count of 2 covers exactly one float.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1InnerAddr + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ' The value goes into connection 0's first float slot after the register block
                    ' is defined and before UpdateOnce triggers the single transfer.
                    ComPort.Float(0, 0) = HPBValue
                    ComPort.UpdateOnce(0)

                    ' Auditing runs only after the write has been issued, and it pairs the
                    ' previous cached value with the new one.
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' For index 2 the description reads "Changed Cascade PB PID Set 3 "
                        ' followed by ZoneName1.
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, HPBValue.ToString, "Changed Cascade PB PID Set " & (PIDCmBx2T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a PB Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    ' Cancelling keeps focus in the box. Nothing has been cached or sent yet, so
                    ' the old value stays in effect everywhere.
                    e.Cancel = True
                End If
            Else
                ' Reached when the text is empty or is not a number in the current culture.
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If 'IsLoaded
    End Sub

    ''' <summary>
    ''' Same flow as the heat band, for the cool band, which is the second value of each inner set.
    ''' It shares the greater-than-zero rule and the same bounds message style.
    ''' </summary>
    Private Sub CPB2TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CPB2TxBx.Validating
        If IsLoaded = True Then
            Dim CPBValue As Double
            Dim PIDSet As Integer = PIDCmBx2T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(CPB2TxBx.Text, CPBValue) Then
                If CPBValue > 0 And CPBValue < 100000 Then
                    Select Case PIDCmBx2T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Cool PB sits one slot after heat PB, at n*4 + 1; set 5 (index 4)
                            ' uses slot 17.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(1)
                            ControlMain.CasWELVIMEXPidSetsIn1(1) = CPBValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(5)
                            ControlMain.CasWELVIMEXPidSetsIn1(5) = CPBValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(9)
                            ControlMain.CasWELVIMEXPidSetsIn1(9) = CPBValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(13)
                            ControlMain.CasWELVIMEXPidSetsIn1(13) = CPBValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(17)
                            ControlMain.CasWELVIMEXPidSetsIn1(17) = CPBValue
                    End Select

                    ' Offset 2 skips the heat PB float. Set 5 (index 4) writes at
                    ' Cascade1InnerAddr + 2 + 32, which is +34.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1InnerAddr + 2 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CPBValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' The "Cool PB" wording keeps the two bands apart in the audit log even
                        ' though the set number format is the same.
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CPBValue.ToString, "Changed Cascade Cool PB PID Set " & (PIDCmBx2T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Cool PB Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If 'IsLoaded
    End Sub
#End Region

#Region "Cascade Derivative Sets 18+"
    ''' <summary>
    ''' Commits the derivative, the fourth value of each inner set. Unlike the bands, it accepts
    ''' zero.
    ''' </summary>
    Private Sub Der2TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Der2TxBx.Validating
        If IsLoaded = True Then
            Dim DerValue As Double
            Dim PIDSet As Integer = PIDCmBx2T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(Der2TxBx.Text, DerValue) Then
                ' Zero is allowed here; negative values and anything at or above 100000 are
                ' rejected.
                If DerValue >= 0 And DerValue < 100000 Then
                    Select Case PIDCmBx2T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Derivative is at n*4 + 3, so set 1 uses slot 3 and set 4 (index 3)
                            ' uses slot 15.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(3)
                            ControlMain.CasWELVIMEXPidSetsIn1(3) = DerValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(7)
                            ControlMain.CasWELVIMEXPidSetsIn1(7) = DerValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(11)
                            ControlMain.CasWELVIMEXPidSetsIn1(11) = DerValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(15)
                            ControlMain.CasWELVIMEXPidSetsIn1(15) = DerValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(19)
                            ControlMain.CasWELVIMEXPidSetsIn1(19) = DerValue
                    End Select

                    ' Derivative is the fourth float, at offset 6. Set 4 (index 3) writes at
                    ' Cascade1InnerAddr + 6 + 24, which is +30.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1InnerAddr + 6 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = DerValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, DerValue.ToString, "Changed Cascade Derivative PID Set " & (PIDCmBx2T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter an Derivative Value between 0-99,999 seconds")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Cascade Integral Sets 18+"
    ''' <summary>
    ''' Commits the integral, the third value of each inner set. Its register offset (4) comes
    ''' before the derivative's (6), even though this handler follows the derivative handler in the
    ''' file.
    ''' </summary>
    Private Sub Int2TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Int2TxBx.Validating
        If IsLoaded = True Then
            Dim IntValue As Double
            Dim PIDSet As Integer = PIDCmBx2T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(Int2TxBx.Text, IntValue) Then
                ' Zero is accepted, matching the derivative rule rather than the band rule.
                If IntValue >= 0 And IntValue < 100000 Then
                    Select Case PIDCmBx2T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Integral is at n*4 + 2; set 3 (index 2) uses slot 10.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(2)
                            ControlMain.CasWELVIMEXPidSetsIn1(2) = IntValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(6)
                            ControlMain.CasWELVIMEXPidSetsIn1(6) = IntValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(10)
                            ControlMain.CasWELVIMEXPidSetsIn1(10) = IntValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(14)
                            ControlMain.CasWELVIMEXPidSetsIn1(14) = IntValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsIn1(18)
                            ControlMain.CasWELVIMEXPidSetsIn1(18) = IntValue
                    End Select

                    ' Offset 4 skips both bands. Set 2 (index 1) writes at Cascade1InnerAddr + 4 +
                    ' 8, which is +12.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1InnerAddr + 4 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = IntValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, IntValue.ToString, "Changed Cascade Integral PID Set " & (PIDCmBx2T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter an Integral Value between 0-99,999 seconds per repeat")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Cascade External PB PID Sets 18+"
    ''' <summary>
    ''' Commits the heat band of the outer cascade set chosen in PIDCmBx3T. It follows the
    ''' inner-loop flow but caches into CasWELVIMEXPidSetsOut1 and writes relative to Cascade1OuterAddr.
    ''' </summary>
    Private Sub HPB3TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles HPB3TxBx.Validating
        If IsLoaded = True Then
            Dim HPBValue As Double
            ' Comes from PIDCmBx3T, not PIDCmBx2T, so inner and outer edits can target different
            ' set numbers at the same time.
            Dim PIDSet As Integer = PIDCmBx3T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(HPB3TxBx.Text, HPBValue) Then
                If HPBValue > 0 And HPBValue < 100000 Then
                    Select Case PIDCmBx3T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Outer sets start at slot 4 because the cascade crossover handlers
                            ' use the first slots of this array. Heat PB for index n is at 4 +
                            ' n*4: set 1 uses 4 and set 5 uses 20.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(4)
                            ControlMain.CasWELVIMEXPidSetsOut1(4) = HPBValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(8)
                            ControlMain.CasWELVIMEXPidSetsOut1(8) = HPBValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(12)
                            ControlMain.CasWELVIMEXPidSetsOut1(12) = HPBValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(16)
                            ControlMain.CasWELVIMEXPidSetsOut1(16) = HPBValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(20)
                            ControlMain.CasWELVIMEXPidSetsOut1(20) = HPBValue
                    End Select

                    ' The outer sets begin 8 registers past Cascade1OuterAddr. Heat PB for index n
                    ' is at Cascade1OuterAddr + 8 + n*8, so set 2 (index 1) writes at +16.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1OuterAddr + 8 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = HPBValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, HPBValue.ToString, "Changed Cascade Outer PB PID Set " & (PIDCmBx3T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a PB Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If 'IsLoaded
    End Sub

    ''' <summary>
    ''' Commits the outer cool band. It uses the same greater-than-zero rule as the other bands,
    ''' with cache slot 5 + n*4.
    ''' </summary>
    Private Sub CPB3TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CPB3TxBx.Validating
        If IsLoaded = True Then
            Dim CPBValue As Double
            Dim PIDSet As Integer = PIDCmBx3T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(CPB3TxBx.Text, CPBValue) Then
                If CPBValue > 0 And CPBValue < 100000 Then
                    Select Case PIDCmBx3T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Set 1 uses slot 5 and set 4 (index 3) uses slot 17, one past the
                            ' heat band of the same set.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(5)
                            ControlMain.CasWELVIMEXPidSetsOut1(5) = CPBValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(9)
                            ControlMain.CasWELVIMEXPidSetsOut1(9) = CPBValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(13)
                            ControlMain.CasWELVIMEXPidSetsOut1(13) = CPBValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(17)
                            ControlMain.CasWELVIMEXPidSetsOut1(17) = CPBValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(21)
                            ControlMain.CasWELVIMEXPidSetsOut1(21) = CPBValue
                    End Select

                    ' Offset 10 is the outer block's 8 plus the 2 that skips heat PB. Set 3 (index
                    ' 2) writes at Cascade1OuterAddr + 26.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1OuterAddr + 10 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CPBValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CPBValue.ToString, "Changed Cascade Outer Cool PB PID Set " & (PIDCmBx3T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Cool PB Value between 0.001-99,999.000 F or 0.001-55,555.000 C")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If 'IsLoaded
    End Sub
#End Region

#Region "Cascade External Integral Sets 18+"
    ''' <summary>
    ''' Commits the outer integral. Zero is allowed, and values are cached at 6 + n*4.
    ''' </summary>
    Private Sub Int3TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Int3TxBx.Validating
        If IsLoaded = True Then
            Dim IntValue As Double
            Dim PIDSet As Integer = PIDCmBx3T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(Int3TxBx.Text, IntValue) Then
                If IntValue >= 0 And IntValue < 100000 Then
                    Select Case PIDCmBx3T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Set 4 (index 3) uses slot 18.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(6)
                            ControlMain.CasWELVIMEXPidSetsOut1(6) = IntValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(10)
                            ControlMain.CasWELVIMEXPidSetsOut1(10) = IntValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(14)
                            ControlMain.CasWELVIMEXPidSetsOut1(14) = IntValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(18)
                            ControlMain.CasWELVIMEXPidSetsOut1(18) = IntValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(22)
                            ControlMain.CasWELVIMEXPidSetsOut1(22) = IntValue
                    End Select

                    ' Offset 12 is the outer block's 8 plus 4. Set 4 (index 3) writes at
                    ' Cascade1OuterAddr + 12 + 24, which is +36.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1OuterAddr + 12 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = IntValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, IntValue.ToString, "Changed Cascade Outer Integral PID Set " & (PIDCmBx3T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter an Integral Value between 0-99,999 seconds per repeat")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Cascade External Derivative Sets 18+"
    ''' <summary>
    ''' Commits the outer derivative, the last value of each outer set, at cache slot 7 + n*4.
    ''' </summary>
    Private Sub Der3TxBx_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Der3TxBx.Validating
        If IsLoaded = True Then
            Dim DerValue As Double
            Dim PIDSet As Integer = PIDCmBx3T.SelectedIndex
            Dim ChangeHolder As Double = 0

            If Double.TryParse(Der3TxBx.Text, DerValue) Then
                If DerValue >= 0 And DerValue < 100000 Then
                    Select Case PIDCmBx3T.SelectedIndex                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Set 5 (index 4) uses slot 23, the last outer slot any handler here
                            ' writes.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(7)
                            ControlMain.CasWELVIMEXPidSetsOut1(7) = DerValue
                        Case 1
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(11)
                            ControlMain.CasWELVIMEXPidSetsOut1(11) = DerValue
                        Case 2
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(15)
                            ControlMain.CasWELVIMEXPidSetsOut1(15) = DerValue
                        Case 3
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(19)
                            ControlMain.CasWELVIMEXPidSetsOut1(19) = DerValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(23)
                            ControlMain.CasWELVIMEXPidSetsOut1(23) = DerValue
                    End Select

                    ' Offset 14 is the outer block's 8 plus 6. Set 5 (index 4) writes at
                    ' Cascade1OuterAddr + 14 + 32, which is +46.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, ControlMain.Cascade1OuterAddr + 14 + (PIDSet * 8), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = DerValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, DerValue.ToString, "Changed Cascade Outer Derivative PID Set " & (PIDCmBx3T.SelectedIndex + 1).ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter an Derivative Value between 0-99,999 seconds")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
#End Region

#Region "Crossover Temp Values 18+"
    ''' <summary>
    ''' Commits the first crossover temperature (labelled 1-2 in the audit) for the family named in
    ''' ZoneCmBx. It decodes the selection into a family and register base, then parses and
    ''' range-checks, caches, writes and audits like the tuning handlers.
    ''' </summary>
    Private Sub Crossover1TxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Crossover1TxBx.Validating
        If IsLoaded = True Then
            Dim CrossOverValue As Double
            Dim ParameterLength As Integer = 160              'As of 18 this is the length of each parameter
            Dim ChangeHolder As Double = 0
            Dim PIDSet As Integer = 0
            ' This is the base for the four PID families; the cascade branch replaces it with the
            ' fixed address 4118.
            Dim PIDSetCrsvrAddr As Integer = ControlMain.PIDSetCrsOvrAddr

            ' ZoneCmBx must have a selection, because its item text is read directly. The tests
            ' are not exclusive and run in order, so the last match wins: text containing both
            ' "PID 2" and "Cascade" resolves to cascade, and text matching none keeps family 0.
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                PIDSet = 0
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                PIDSet = 1
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                PIDSet = 2
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                PIDSet = 3
            End If
            ' Cascade switches both the cache (CasWELVIMEXPidSetsOut1) and the register base.
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                PIDSet = 4
                PIDSetCrsvrAddr = 4118
            End If

            If Double.TryParse(Crossover1TxBx.Text, CrossOverValue) Then
                ' Crossovers accept 0 up to just under 100000; negative temperatures are rejected.
                If CrossOverValue >= 0 And CrossOverValue < 100000 Then
                    Select Case PIDSet                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ' Crossover 1-2 is slot 0 in each family's array, and in
                            ' CasWELVIMEXPidSetsOut1 for cascade.
                            ChangeHolder = ControlMain.PIDSetCrsOverValue1(0)
                            ControlMain.PIDSetCrsOverValue1(0) = CrossOverValue
                        Case 1
                            ChangeHolder = ControlMain.PIDSetCrsOverValue2(0)
                            ControlMain.PIDSetCrsOverValue2(0) = CrossOverValue
                        Case 2
                            ChangeHolder = ControlMain.PIDSetCrsOverValue3(0)
                            ControlMain.PIDSetCrsOverValue3(0) = CrossOverValue
                        Case 3
                            ChangeHolder = ControlMain.PIDSetCrsOverValue4(0)
                            ControlMain.PIDSetCrsOverValue4(0) = CrossOverValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(0)
                            ControlMain.CasWELVIMEXPidSetsOut1(0) = CrossOverValue
                            ' Resetting to 0 drops the 160-register stride below, so the cascade
                            ' write lands at exactly 4118 instead of 4118 + 640.
                            PIDSet = 0
                    End Select

                    ' Each family's crossover data sits 160 registers after the previous family's.
                    ' Crossover 1-2 is the first pair, so PID 3 (family 2) writes at
                    ' PIDSetCrsOvrAddr + 320.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, PIDSetCrsvrAddr + (PIDSet * ParameterLength), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CrossOverValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' The audit embeds the full combo item text instead of a set number, so
                        ' the logged label matches what the operator picked.
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CrossOverValue.ToString, "Changed Crossover 1-2 " & ZoneCmBx.SelectedItem.ToString.ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Crossover Value between 0-99,999 F")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the second crossover (2-3). The family decoding is the same; it uses cache slot 1
    ''' and register offset 2.
    ''' </summary>
    Private Sub Crossover2TxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Crossover2TxBx.Validating
        If IsLoaded = True Then
            Dim CrossOverValue As Double
            Dim ParameterLength As Integer = 160
            Dim ChangeHolder As Double = 0
            Dim PIDSet As Integer = 0
            Dim PIDSetCrsvrAddr As Integer = ControlMain.PIDSetCrsOvrAddr

            ' The same last-match-wins decoding as the first crossover; any change to the item
            ' texts must stay in step across all three handlers.
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                PIDSet = 0
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                PIDSet = 1
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                PIDSet = 2
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                PIDSet = 3
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                PIDSet = 4
                PIDSetCrsvrAddr = 4118
            End If

            If Double.TryParse(Crossover2TxBx.Text, CrossOverValue) Then
                If CrossOverValue >= 0 And CrossOverValue < 100000 Then
                    Select Case PIDSet                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ChangeHolder = ControlMain.PIDSetCrsOverValue1(1)
                            ControlMain.PIDSetCrsOverValue1(1) = CrossOverValue
                        Case 1
                            ChangeHolder = ControlMain.PIDSetCrsOverValue2(1)
                            ControlMain.PIDSetCrsOverValue2(1) = CrossOverValue
                        Case 2
                            ChangeHolder = ControlMain.PIDSetCrsOverValue3(1)
                            ControlMain.PIDSetCrsOverValue3(1) = CrossOverValue
                        Case 3
                            ChangeHolder = ControlMain.PIDSetCrsOverValue4(1)
                            ControlMain.PIDSetCrsOverValue4(1) = CrossOverValue
                        Case 4
                            ' Cascade uses slot 1 of CasWELVIMEXPidSetsOut1 and, after the reset below,
                            ' register 4118 + 2 = 4120.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(1)
                            ControlMain.CasWELVIMEXPidSetsOut1(1) = CrossOverValue
                            PIDSet = 0
                    End Select

                    ' PID 2 (family 1) writes at PIDSetCrsOvrAddr + 2 + 160, which is +162.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, PIDSetCrsvrAddr + 2 + (PIDSet * ParameterLength), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CrossOverValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CrossOverValue.ToString, "Changed Crossover 2-3 " & ZoneCmBx.SelectedItem.ToString.ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Crossover Value between 0-99,999 F")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits the third crossover (3-4), with cache slot 2 and register offset 4.
    ''' </summary>
    Private Sub Crossover3TxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Crossover3TxBx.Validating
        If IsLoaded = True Then
            Dim CrossOverValue As Double
            Dim ParameterLength As Integer = 160
            Dim ChangeHolder As Double = 0
            Dim PIDSet As Integer = 0
            Dim PIDSetCrsvrAddr As Integer = ControlMain.PIDSetCrsOvrAddr

            If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                PIDSet = 0
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                PIDSet = 1
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                PIDSet = 2
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                PIDSet = 3
            End If
            ' Checked last, so "Cascade" in the item text always overrides any PID number found
            ' earlier.
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                PIDSet = 4
                PIDSetCrsvrAddr = 4118
            End If

            If Double.TryParse(Crossover3TxBx.Text, CrossOverValue) Then
                If CrossOverValue >= 0 And CrossOverValue < 100000 Then
                    Select Case PIDSet                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ChangeHolder = ControlMain.PIDSetCrsOverValue1(2)
                            ControlMain.PIDSetCrsOverValue1(2) = CrossOverValue
                        Case 1
                            ChangeHolder = ControlMain.PIDSetCrsOverValue2(2)
                            ControlMain.PIDSetCrsOverValue2(2) = CrossOverValue
                        Case 2
                            ChangeHolder = ControlMain.PIDSetCrsOverValue3(2)
                            ControlMain.PIDSetCrsOverValue3(2) = CrossOverValue
                        Case 3
                            ChangeHolder = ControlMain.PIDSetCrsOverValue4(2)
                            ControlMain.PIDSetCrsOverValue4(2) = CrossOverValue
                        Case 4
                            ' Cascade uses slot 2 of CasWELVIMEXPidSetsOut1 and register 4118 + 4 =
                            ' 4122.
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(2)
                            ControlMain.CasWELVIMEXPidSetsOut1(2) = CrossOverValue
                            PIDSet = 0
                    End Select

                    ' PID 4 (family 3) writes at PIDSetCrsOvrAddr + 4 + 480, which is +484.
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, PIDSetCrsvrAddr + 4 + (PIDSet * ParameterLength), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CrossOverValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        ' The old value logged here is the cached slot read before the overwrite,
                        ' not a value read back from the controller.
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CrossOverValue.ToString, "Changed Crossover 3-4 " & ZoneCmBx.SelectedItem.ToString.ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Crossover Value between 0-99,999 F")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Commits the fourth crossover (4-5), with cache slot 3 and register offset 6.
    ''' </summary>
    Private Sub Crossover4TxBx_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Crossover4TxBx.Validating
        If IsLoaded = True Then
            Dim CrossOverValue As Double
            Dim ParameterLength As Integer = 160
            Dim ChangeHolder As Double = 0
            Dim PIDSet As Integer = 0
            Dim PIDSetCrsvrAddr As Integer = ControlMain.PIDSetCrsOvrAddr

            If ZoneCmBx.SelectedItem.ToString.Contains("PID 1") = True Then
                PIDSet = 0
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 2") = True Then
                PIDSet = 1
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 3") = True Then
                PIDSet = 2
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("PID 4") = True Then
                PIDSet = 3
            End If
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                PIDSet = 4
                PIDSetCrsvrAddr = 4118
            End If

            If Double.TryParse(Crossover4TxBx.Text, CrossOverValue) Then
                If CrossOverValue >= 0 And CrossOverValue < 100000 Then
                    Select Case PIDSet                                 'Since this is only one parameter they can all get updated with the same update
                        Case 0
                            ChangeHolder = ControlMain.PIDSetCrsOverValue1(3)
                            ControlMain.PIDSetCrsOverValue1(3) = CrossOverValue
                        Case 1
                            ChangeHolder = ControlMain.PIDSetCrsOverValue2(3)
                            ControlMain.PIDSetCrsOverValue2(3) = CrossOverValue
                        Case 2
                            ChangeHolder = ControlMain.PIDSetCrsOverValue3(3)
                            ControlMain.PIDSetCrsOverValue3(3) = CrossOverValue
                        Case 3
                            ChangeHolder = ControlMain.PIDSetCrsOverValue4(3)
                            ControlMain.PIDSetCrsOverValue4(3) = CrossOverValue
                        Case 4
                            ChangeHolder = ControlMain.CasWELVIMEXPidSetsOut1(3)
                            ControlMain.CasWELVIMEXPidSetsOut1(3) = CrossOverValue
                            PIDSet = 0
                    End Select
                    ComPort.PresetMultipleRegisters(0, SetupInfoTemp.NetworkAddr, PIDSetCrsvrAddr + 6 + (PIDSet * ParameterLength), 2, MainStartup.UpdateRate0)
                    ComPort.Float(0, 0) = CrossOverValue
                    ComPort.UpdateOnce(0)

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        AddAudit.Controller(ControlMain, ChangeHolder.ToString, CrossOverValue.ToString, "Changed Crossover 4-5 " & ZoneCmBx.SelectedItem.ToString.ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
                    End If
                Else
                    MessageBox.Show("Enter a Crossover Value between 0-99,999 F")
                    e.Cancel = True
                End If
            Else
                MessageBox.Show("Not a valid number, please enter a valid number!")
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes the crossover type of the loop chosen in ZoneCmBx: "Process Value" is code 241 (the
    ''' code the display maps to index 0) and "Set point" is 85, the set point code of the ramp
    ''' action list. Cascade writes CascadeCrossOvrTypeAddr.
    ''' </summary>
    Private Sub CrossOvrTypeCmBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CrossOvrTypeCmBx.SelectedIndexChanged
        If IsLoaded = True And CrossOvrTypeCmBx.SelectedIndex >= 0 And ZoneCmBx.SelectedItem IsNot Nothing Then
            Dim PIDSet As Integer = 0
            Dim Addr As Integer = ControlMain.PIDSetCrsOvrTypeAddr
            For n = 1 To 4
                If ZoneCmBx.SelectedItem.ToString.Contains("PID " & n) Then PIDSet = n - 1
            Next
            If ZoneCmBx.SelectedItem.ToString.Contains("Cascade") = True Then
                PIDSet = 0
                Addr = ControlMain.CascadeCrossOvrTypeAddr
            End If
            Dim Code As Integer = If(CrossOvrTypeCmBx.SelectedIndex = 0, 241, 85)
            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, Addr + PIDSet * 160, MainStartup.UpdateRate0)
            ComPort.Register(0, 0) = Code
            ComPort.UpdateOnce(0)
            If WaitFor.F4CommOK(ComPort) = True And Addr = ControlMain.PIDSetCrsOvrTypeAddr Then
                ControlMain.CrossOvrType1(PIDSet) = Code
            End If
            If MainStartup.Menus.AuditEnableCkBx = True Then
                AddAudit.Controller(ControlMain, "", CrossOvrTypeCmBx.SelectedItem.ToString, "Changed Crossover Type " & ZoneCmBx.SelectedItem.ToString & " " & SetupInfoTemp.ZoneName1, SetupInfoTemp, DataLogSettingsTemp)
            End If
        End If
    End Sub

#End Region
#End Region
End Class
