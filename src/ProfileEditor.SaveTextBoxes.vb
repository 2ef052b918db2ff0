Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    ''' <summary>
    ''' Copies each box's text into the selected step's row in a fixed order, converting it to
    ''' Int32, Double or Decimal to match the column. A blank box is refilled with its default, and
    ''' the row gets the same value from the box's change handler or from the second call a step
    ''' type change makes; the end setpoints, whose Validated handlers skip a blank box, store their
    ''' 0 here. If a conversion fails, for example "abc" or "2.5" in an
    ''' integer field, the catch shows the error message and ends the method. Every column before the failing box
    ''' has already been written, and every column after it is left untouched.
    ''' </summary>
    Private Sub SaveTextBxValues(ByVal TempProfile As DataTable)

        Try

            ' And does not short-circuit, so both tests run. With no selection nothing is written.
            ' An index past the table's last row makes Rows throw, the catch swallows it, and
            ' nothing is saved.
            If StepLstBx.Items.Count > 0 And StepLstBx.SelectedIndex <> -1 Then

                Dim StepIndex As Integer = StepLstBx.SelectedIndex

                ' The name is written only to the selected row, not to every step row. There is no
                ' blank check here, so an empty box stores an empty name.
                TempProfile.Rows(StepIndex).Item("ProfileName") = ProfileNameTxBx.Text
                ' SelectedItem is an Object compared to a string through late binding. Only an
                ' item whose text is exactly "Instant Change" takes this branch; any other step
                ' stores its duration in Hours, Minutes and Seconds.
                If StepLstBx.SelectedItem = "Instant Change" Then
                    'instant rate change
                    If HourTxBx.Text <> NoString Then
                        ' Instant steps keep their time in the Inst columns. The gradual columns
                        ' of this row are not touched, so a step whose type changes keeps its
                        ' earlier values in the other set.
                        TempProfile.Rows(StepIndex).Item("InstHR") = Convert.ToInt32(HourTxBx.Text)
                    Else
                        HourTxBx.Text = "0"
                    End If
                    If MinTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("InstMIN") = Convert.ToInt32(MinTxBx.Text)
                    Else
                        MinTxBx.Text = "0"
                    End If
                    If SecTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("InstSEC") = Convert.ToInt32(SecTxBx.Text)
                    Else
                        SecTxBx.Text = "0"
                    End If
                Else                                                                                   'gradual rate change
                    ' The same three boxes feed the gradual-change columns here. For example,
                    ' typing 1, 30 and 0 stores Hours=1, Minutes=30 and Seconds=0.
                    If HourTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("Hours") = Convert.ToInt32(HourTxBx.Text)
                    Else
                        HourTxBx.Text = "0"
                    End If
                    If MinTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("Minutes") = Convert.ToInt32(MinTxBx.Text)
                    Else
                        MinTxBx.Text = "0"
                    End If
                    If SecTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("Seconds") = Convert.ToInt32(SecTxBx.Text)
                    Else
                        SecTxBx.Text = "0"
                    End If
                End If
                ' The jump step, count and profile are stored as integers. A blank step or count
                ' box is refilled with 1, but a blank profile box is refilled with 0.
                If JumpStepTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("JumpStep") = Convert.ToInt32(JumpStepTxBx.Text)
                Else
                    JumpStepTxBx.Text = "1"
                End If

                If JumpCntTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("JumpCount") = Convert.ToInt32(JumpCntTxBx.Text)
                Else
                    JumpCntTxBx.Text = "1"
                End If

                If JumpProfileTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("JumpProfile") = Convert.ToInt32(JumpProfileTxBx.Text)
                Else
                    JumpProfileTxBx.Text = "0"
                End If

                If SP1TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("TargetSP1") = Convert.ToDouble(SP1TxBx.Text)
                Else
                    SP1TxBx.Text = "0"
                End If
                If SP2TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("TargetSP2") = Convert.ToDouble(SP2TxBx.Text)
                Else
                    SP2TxBx.Text = "0"
                End If
                If SP3TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("TargetSP3") = Convert.ToDouble(SP3TxBx.Text)
                Else
                    SP3TxBx.Text = "0"
                End If

                If SP4TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("TargetSP4") = Convert.ToDouble(SP4TxBx.Text)
                Else
                    SP4TxBx.Text = "0"
                End If

                ' Each channel's ramp rate is stored as a Double, independently of its setpoint,
                ' with no range or sign check.
                If RampRate1TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("Rate1") = Convert.ToDouble(RampRate1TxBx.Text)
                Else
                    RampRate1TxBx.Text = "0"
                End If

                If RampRate2TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("Rate2") = Convert.ToDouble(RampRate2TxBx.Text)
                Else
                    RampRate2TxBx.Text = "0"
                End If

                If RampRate3TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("Rate3") = Convert.ToDouble(RampRate3TxBx.Text)
                Else
                    RampRate3TxBx.Text = "0"
                End If

                If RampRate4TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("Rate4") = Convert.ToDouble(RampRate4TxBx.Text)
                Else
                    RampRate4TxBx.Text = "0"
                End If

                ' The box shows a one-based number, and the row stores the typed value minus 1.
                ' For example, typing 3 stores 2.
                If PID1TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("Ch1PIDSet") = Convert.ToInt32(PID1TxBx.Text) - 1
                Else
                    PID1TxBx.Text = "1"
                End If

                If PID2TxBx.Text <> NoString Then
                    ' Channel 2 subtracts 6 instead. Typing 7 stores 1 and typing 10 stores 4;
                    ' typing anything below 6 stores a negative number, since there is no range
                    ' check.
                    TempProfile.Rows(StepIndex).Item("Ch2PIDSet") = Convert.ToInt32(PID2TxBx.Text) - 6
                Else
                    PID2TxBx.Text = "6"
                End If

                ' The end setpoints go through Convert.ToDecimal, so they keep exactly the decimal
                ' digits typed, unlike the Double columns.
                If EndSP1TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("EndF4SP1") = Convert.ToDecimal(EndSP1TxBx.Text)
                Else
                    EndSP1TxBx.Text = "0"
                    TempProfile.Rows(StepIndex).Item("EndF4SP1") = 0
                End If
                If EndSP2TxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("EndF4SP2") = Convert.ToDecimal(EndSP2TxBx.Text)
                Else
                    EndSP2TxBx.Text = "0"
                    TempProfile.Rows(StepIndex).Item("EndF4SP2") = 0
                End If

                ' Wait values 1 to 4 are stored as Double, one box per column.
                If WaitValueTxBx1.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue1") = Convert.ToDouble(WaitValueTxBx1.Text)
                Else
                    WaitValueTxBx1.Text = "0"
                End If

                If WaitValueTxBx2.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue2") = Convert.ToDouble(WaitValueTxBx2.Text)
                Else
                    WaitValueTxBx2.Text = "0"
                End If

                If WaitValueTxBx3.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue3") = Convert.ToDouble(WaitValueTxBx3.Text)
                Else
                    WaitValueTxBx3.Text = "0"
                End If

                If WaitValueTxBx4.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue4") = Convert.ToDouble(WaitValueTxBx4.Text)
                Else
                    WaitValueTxBx4.Text = "0"
                End If

                ' The analog wait columns 1 to 3 are filled from the same three boxes as
                ' WaitValue1 to 3, so both column sets receive the same numbers. No fourth analog
                ' column is written.
                If WaitValueTxBx1.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitAnlgValue1") = Convert.ToDouble(WaitValueTxBx1.Text)
                Else
                    WaitValueTxBx1.Text = "0"
                End If

                If WaitValueTxBx2.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitAnlgValue2") = Convert.ToDouble(WaitValueTxBx2.Text)
                Else
                    WaitValueTxBx2.Text = "0"
                End If

                If WaitValueTxBx3.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitAnlgValue3") = Convert.ToDouble(WaitValueTxBx3.Text)
                Else
                    WaitValueTxBx3.Text = "0"
                End If

                If WaitValueTxBx1.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue1") = Convert.ToDouble(WaitValueTxBx1.Text)
                Else
                    WaitValueTxBx1.Text = "0"
                End If

                If WaitValueTxBx2.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue2") = Convert.ToDouble(WaitValueTxBx2.Text)
                Else
                    WaitValueTxBx2.Text = "0"
                End If

                If WaitValueTxBx3.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("WaitValue3") = Convert.ToDouble(WaitValueTxBx3.Text)
                Else
                    WaitValueTxBx3.Text = "0"
                End If

                ' The auto-start time of day is stored as integers with no range check. A typed 25
                ' hours or 75 minutes is stored as it stands.
                If AutoHourTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("AutoStartHR") = Convert.ToInt32(AutoHourTxBx.Text)
                Else
                    AutoHourTxBx.Text = "0"
                End If

                If AutoMinuteTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("AutoStartMIN") = Convert.ToInt32(AutoMinuteTxBx.Text)
                Else
                    AutoMinuteTxBx.Text = "0"
                End If

                If AutoSecondTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("AutoStartSEC") = Convert.ToInt32(AutoSecondTxBx.Text)
                Else
                    AutoSecondTxBx.Text = "0"
                End If

                ' The day is saved, or its box reset, only while MonthLbl is visible. When the
                ' label is hidden the day box is ignored entirely and the row keeps its previous
                ' AutoStartDAY.
                If MonthLbl.Visible = True Then
                    If AutoDayTxBx.Text <> NoString Then
                        TempProfile.Rows(StepIndex).Item("AutoStartDAY") = Convert.ToInt32(AutoDayTxBx.Text)
                    Else
                        AutoDayTxBx.Text = "0"
                    End If
                End If

                ' The year is saved whether or not MonthLbl is visible, so it can change while the
                ' day stays as it was.
                If AutoYearTxBx.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("AutoStartYEAR") = Convert.ToInt32(AutoYearTxBx.Text)
                Else
                    AutoYearTxBx.Text = "0"
                End If

                ' The soak deviations are stored per channel as Double. They come last, so a
                ' conversion failure in any earlier box leaves all four unsaved.
                If GSDevTxBx1.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("GuarSoakDev1") = Convert.ToDouble(GSDevTxBx1.Text)
                Else
                    GSDevTxBx1.Text = "0"
                End If

                If GSDevTxBx2.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("GuarSoakDev2") = Convert.ToDouble(GSDevTxBx2.Text)
                Else
                    GSDevTxBx2.Text = "0"
                End If

                If GSDevTxBx3.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("GuarSoakDev3") = Convert.ToDouble(GSDevTxBx3.Text)
                Else
                    GSDevTxBx3.Text = "0"
                End If

                ' This is the last column written. Reaching here without an exception means every
                ' non-blank box on the form has been stored in the row.
                If GSDevTxBx4.Text <> NoString Then
                    TempProfile.Rows(StepIndex).Item("GuarSoakDev4") = Convert.ToDouble(GSDevTxBx4.Text)
                Else
                    GSDevTxBx4.Text = "0"
                End If

            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try

    End Sub

End Class
