Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    ''' <summary>
    ''' Writes the third target setpoint of the selected step into TempProfile as the user types.
    ''' The box text is parsed and stored in column TargetSP3 of the row whose index matches the
    ''' step list selection. For example, typing "-", then "-5", then "-5x" skips the first
    ''' keystroke, stores -5 on the second, and shows a message on the third while the row keeps -5.
    ''' </summary>
    Private Sub SP3TxBx_TextChanged(sender As Object, e As EventArgs) Handles SP3TxBx.TextChanged
        ' The guard lets the boxes be filled from code without echoing each value back into the
        ' table.
        If IsLoaded Then
            ' This call runs on every keystroke once the form is loaded. It runs before the
            ' step-selection check, so it happens even when no row will be written.
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                    DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                    Tolerance, PidSets)
            ' The empty Catch swallows any exception raised while writing the row, such as a
            ' missing column or an index beyond the table. The user sees no message in that case.
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    ' A lone "-" is let through untouched so a negative number can be typed one
                    ' character at a time without the invalid-number message popping up.
                    If SP3TxBx.Text <> NoString And SP3TxBx.Text <> "-" Then
                        Dim ConvDouble As Double
                        ' Double.TryParse without a culture argument uses the current culture, so
                        ' the decimal and group separators follow the user's regional settings.
                        If Double.TryParse(SP3TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("TargetSP3") = ConvDouble
                        Else
                            ' The message does not clear the box or change the row, so the last
                            ' value that parsed successfully stays stored.
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP3TxBx.Text = "" Then
                        TempProfile.Rows(Index)("TargetSP3") = 0
                    End If
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the SP3 handler but for the fourth target setpoint, writing column
    ''' TargetSP4. A lone "-" is skipped, an empty box stores 0, and text that does not parse shows
    ''' a message and leaves the row unchanged.
    ''' </summary>
    Private Sub SP4TxBx_TextChanged(sender As Object, e As EventArgs) Handles SP4TxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                  DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                  Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If SP4TxBx.Text <> NoString And SP4TxBx.Text <> "-" Then
                        Dim ConvDouble As Double
                        If Double.TryParse(SP4TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("TargetSP4") = ConvDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP4TxBx.Text = "" Then
                        TempProfile.Rows(Index)("TargetSP4") = 0
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the selected step's jump count as an Integer. Val screens the size first, and
    ''' Integer.TryParse then validates the whole text.
    ''' </summary>
    Private Sub JumpCntTxBx_TextChanged(sender As Object, e As EventArgs) Handles JumpCntTxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                                      DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                                      Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If JumpCntTxBx.Text <> NoString Then
                        ' Val reads only the leading numeric part of the text. For example, "12x"
                        ' gives 12 and passes this check, then fails TryParse below and shows "Not
                        ' a valid number". "10000" gives 10000, fails the check, and the box is
                        ' reset. A value below 1, such as "0", is reset the same way.
                        If Val(JumpCntTxBx.Text) >= 1 And Val(JumpCntTxBx.Text) < 10000 Then
                            Dim ConvInt As Integer
                            ' Large entries such as "99999999999" never reach this parse, because
                            ' Val already rejected them in the check above.
                            If Integer.TryParse(JumpCntTxBx.Text, ConvInt) Then
                                TempProfile.Rows(Index)("JumpCount") = ConvInt
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid Jump value, enter a number between 1-10,000")
                            ' Setting Text raises TextChanged again. That re-entrant call passes
                            ' both checks and writes 1 to JumpCount, so the row ends up holding 1.
                            JumpCntTxBx.Text = "1"
                        End If
                    Else
                        ' An empty or NoString box defaults the jump count to 1, not 0 as the
                        ' setpoint and rate boxes do.
                        TempProfile.Rows(Index)("JumpCount") = 1
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores ramp rate 1 of the selected step in column Rate1. Unlike the setpoint boxes, "-" is
    ''' not exempted here, so typing a minus sign first reaches TryParse, fails, and shows "Not a
    ''' valid number" before the digits are entered.
    ''' </summary>
    Private Sub RampRate1TxBx_TextChanged(sender As Object, e As EventArgs) Handles RampRate1TxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                                  DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                                  Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If RampRate1TxBx.Text <> NoString Then
                        Dim ConvDouble As Double
                        If Double.TryParse(RampRate1TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("Rate1") = ConvDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf RampRate1TxBx.Text = "" Then
                        TempProfile.Rows(Index)("Rate1") = 0
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the Rate1 handler, writing column Rate2. A lone "-" triggers the
    ''' invalid-number message, and an empty box stores 0.
    ''' </summary>
    Private Sub RampRate2TxBx_TextChanged(sender As Object, e As EventArgs) Handles RampRate2TxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                                  DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                                  Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If RampRate2TxBx.Text <> NoString Then
                        Dim ConvDouble As Double
                        If Double.TryParse(RampRate2TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("Rate2") = ConvDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf RampRate2TxBx.Text = "" Then
                        TempProfile.Rows(Index)("Rate2") = 0
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the Rate1 handler, writing column Rate3. A lone "-" triggers the
    ''' invalid-number message, and an empty box stores 0.
    ''' </summary>
    Private Sub RampRate3TxBx_TextChanged(sender As Object, e As EventArgs) Handles RampRate3TxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                                  DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                                  Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If RampRate3TxBx.Text <> NoString Then
                        Dim ConvDouble As Double
                        If Double.TryParse(RampRate3TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("Rate3") = ConvDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf RampRate3TxBx.Text = "" Then
                        TempProfile.Rows(Index)("Rate3") = 0
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the Rate1 handler, writing column Rate4. A lone "-" triggers the
    ''' invalid-number message, and an empty box stores 0.
    ''' </summary>
    Private Sub RampRate4TxBx_TextChanged(sender As Object, e As EventArgs) Handles RampRate4TxBx.TextChanged
        If IsLoaded Then
            SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune,
                                  DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp,
                                  Tolerance, PidSets)
            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer = StepLstBx.SelectedIndex
                    If RampRate4TxBx.Text <> NoString Then
                        Dim ConvDouble As Double
                        If Double.TryParse(RampRate4TxBx.Text, ConvDouble) Then
                            TempProfile.Rows(Index)("Rate4") = ConvDouble
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf RampRate4TxBx.Text = "" Then
                        TempProfile.Rows(Index)("Rate4") = 0
                    End If
                End If
            Catch

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Copies the profile name, every combo box selection and the log-data check box into the given
    ''' table in one pass. Writes go to the row chosen in StepLstBx. The parameter shadows the
    ''' TempProfile field, so the writes go to whatever table the caller passes.
    ''' </summary>
    Private Sub SaveCmboBxValues(TempProfile As DataTable)
        Dim Index As Integer
        ' Both conditions are evaluated because And does not short-circuit. Nothing is written
        ' unless the list has items and one of them is selected.
        If StepLstBx.Items.Count > 0 And StepLstBx.SelectedIndex <> -1 Then
            ' The profile name always goes into row 0, whichever step is selected. Saving from
            ' step 5, for example, still updates row 0's ProfileName.
            TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text
            Index = StepLstBx.SelectedIndex
            ' SelectedItem is stored as the item object itself rather than its index. The table
            ' therefore holds whatever values the combo boxes were filled with.
            TempProfile.Rows(Index)("StepType") = StepTypeCmboBx.SelectedItem
            ' End actions are saved only for steps after the first. Row 0's EndStep1 to EndStep4
            ' columns are never changed by this method.
            If Index <> 0 Then
                TempProfile.Rows(Index)("EndStep1") = EndCmboBx1.SelectedItem
                TempProfile.Rows(Index)("EndStep2") = EndCmboBx2.SelectedItem
                TempProfile.Rows(Index)("EndStep3") = EndCmboBx3.SelectedItem
                TempProfile.Rows(Index)("EndStep4") = EndCmboBx4.SelectedItem
            End If
            ' The guaranteed-soak flags for the four loops are copied from four separate combos
            ' into GuarSoakEnab1 to GuarSoakEnab4.
            TempProfile.Rows(Index)("GuarSoakEnab1") = GuarSoak1CmboBx.SelectedItem
            TempProfile.Rows(Index)("GuarSoakEnab2") = GuarSoak2CmboBx.SelectedItem
            TempProfile.Rows(Index)("GuarSoakEnab3") = GuarSoak3CmboBx.SelectedItem
            TempProfile.Rows(Index)("GuarSoakEnab4") = GuarSoak4CmboBx.SelectedItem
            ' Each of the eight event-output combos maps one-to-one onto EventOut1 to EventOut8 of
            ' the same row.
            TempProfile.Rows(Index)("EventOut1") = EventCmboBx1.SelectedItem
            TempProfile.Rows(Index)("EventOut2") = EventCmboBx2.SelectedItem
            TempProfile.Rows(Index)("EventOut3") = EventCmboBx3.SelectedItem
            TempProfile.Rows(Index)("EventOut4") = EventCmboBx4.SelectedItem
            TempProfile.Rows(Index)("EventOut5") = EventCmboBx5.SelectedItem
            TempProfile.Rows(Index)("EventOut6") = EventCmboBx6.SelectedItem
            TempProfile.Rows(Index)("EventOut7") = EventCmboBx7.SelectedItem
            TempProfile.Rows(Index)("EventOut8") = EventCmboBx8.SelectedItem
            ' Each wait-condition combo feeds two columns. For example, WaitCondCmboBx1 sets both
            ' WaitCond1 here and WaitEvent1 below, so the pair always holds the same selection
            ' after a save.
            TempProfile.Rows(Index)("WaitCond1") = WaitCondCmboBx1.SelectedItem
            TempProfile.Rows(Index)("WaitCond2") = WaitCondCmboBx2.SelectedItem
            TempProfile.Rows(Index)("WaitCond3") = WaitCondCmboBx3.SelectedItem
            TempProfile.Rows(Index)("WaitCond4") = WaitCondCmboBx4.SelectedItem
            ' These WaitEvent columns have no combos of their own and are filled from the same
            ' four wait-condition combos used just above.
            TempProfile.Rows(Index)("WaitEvent1") = WaitCondCmboBx1.SelectedItem
            TempProfile.Rows(Index)("WaitEvent2") = WaitCondCmboBx2.SelectedItem
            TempProfile.Rows(Index)("WaitEvent3") = WaitCondCmboBx3.SelectedItem
            TempProfile.Rows(Index)("WaitEvent4") = WaitCondCmboBx4.SelectedItem
            ' The three auto-start parts come from independent combos: day or date, day of week,
            ' and month. Each is stored in its own column with no cross-check between them.
            TempProfile.Rows(Index)("AutoStart") = DayDateCmboBx.SelectedItem
            TempProfile.Rows(Index)("AutoStartDOW") = DayOfWeekCmboBx.SelectedItem
            TempProfile.Rows(Index)("AutoStartMONTH") = MonthCmboBx.SelectedItem
            ' The check box state is stored as the text "Yes" or "No", not as a Boolean, so
            ' readers of the LogData column must compare strings.
            If LogDataCkBx.Checked Then
                TempProfile.Rows(Index)("LogData") = "Yes"
            Else
                TempProfile.Rows(Index)("LogData") = "No"
            End If
        End If
    End Sub
End Class
