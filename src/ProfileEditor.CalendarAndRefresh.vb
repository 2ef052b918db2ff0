Option Explicit On

Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    Private Sub DayOfWeekCmboBx_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles DayOfWeekCmboBx.SelectedIndexChanged

        ' Any exception in the body ends the handler without a message, because the Catch below is
        ' empty. This includes a SelectedItem of Nothing or a row index past the end of
        ' TempProfile.
        If IsLoaded = True Then
            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If SetupInfoTemp Is Nothing = False And StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer
                    Index = StepLstBx.SelectedIndex
                    ' For channels 1 to 3 the weekday name itself is stored in the selected step's
                    ' AutoStartDOW. The calendar start later matches that text against "Sunday" to
                    ' "Saturday".
                    If ((SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0)) Then
                        TempProfile.Rows(Index).Item("AutoStartDOW") = DayOfWeekCmboBx.SelectedItem.ToString
                    ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
                        ' With channel 0 the weekday always goes to row 0, whichever step is
                        ' selected.
                        TempProfile.Rows(0).Item("AutoStartDOW") = DayOfWeekCmboBx.SelectedItem.ToString
                    Else
                        ' Any other channel number stores a code string in AutoStartDAY instead,
                        ' chosen by the combo box position. An index outside 0 to 8 leaves the
                        ' string empty, and that empty value is still written.
                        Dim DayOfWeek As String = ""
                        Select Case DayOfWeekCmboBx.SelectedIndex
                            Case 0
                                DayOfWeek = "1567" 'temporary number, when profile is made reg_addr is changed to actual (ex 1565)
                            Case 1
                                DayOfWeek = "1566"
                            Case 2
                                DayOfWeek = "1565"
                            Case 3
                                DayOfWeek = "1559"
                            Case 4
                                DayOfWeek = "1560"
                            Case 5
                                DayOfWeek = "1561"
                            Case 6
                                DayOfWeek = "1562"
                            Case 7
                                DayOfWeek = "1563"
                            Case 8
                                DayOfWeek = "1564"
                        End Select

                        TempProfile.Rows(Index).Item("AutoStartDAY") = DayOfWeek

                    End If

                End If

            Catch
            End Try
        End If
    End Sub

    Private Sub AutoDayCmboBx_TextChanged(sender As System.Object, e As System.EventArgs) Handles AutoDayTxBx.TextChanged

        ' TextChanged fires on every keystroke. Each intermediate value, for example "2" and then
        ' "25", is written to the row in turn.
        If IsLoaded = True Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 And AutoDayTxBx.Visible = True Then
                    Dim Index As Integer
                    Index = StepLstBx.SelectedIndex

                    ' Text equal to NoString is skipped, so nothing is stored while this condition
                    ' fails.
                    If AutoDayTxBx.Text <> NoString Then
                        ' Assigning "1" raises TextChanged again. The nested call stores 1, and
                        ' this call then continues with the new text.
                        If AutoDayTxBx.Text = "0" Then
                            AutoDayTxBx.Text = "1"
                        End If

                        ' Non-numeric text fails TryParse and shows a message, and the row keeps
                        ' its previous value.
                        Dim AutoStartDay As Integer
                        Dim result As Integer
                        Dim success As Boolean = Integer.TryParse(AutoDayTxBx.Text, result)
                        If success = False OrElse (result > 0 And result < 32) Then

                            If success = True Then

                                AutoStartDay = result
                                TempProfile.Rows(Index).Item("AutoStartDAY") = AutoStartDay

                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid Day value, Enter a number between 1-31")
                        End If
                    End If
                End If
            Catch

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Validated runs only after focus leaves the box and validation has passed. Unlike the
    ''' TextChanged handler above, the row is updated once per edit, not per keystroke.
    ''' </summary>
    Private Sub EndSP2TxBx_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles EndSP2TxBx.Validated


        If IsLoaded = True Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If StepLstBx.SelectedIndex <> -1 Then
                    Dim Index As Integer
                    Index = StepLstBx.SelectedIndex

                    ' Text equal to NoString is skipped, so the row keeps its previous value.
                    If EndSP2TxBx.Text <> NoString Then


                        Dim AutoStartMin As Double
                        Dim result As Double
                        Dim success As Boolean = Double.TryParse(EndSP2TxBx.Text, result)
                        If success = True Then

                            ' The box is rewritten with two decimals, so typing 12.5 shows 12.50.
                            ' The unrounded parsed value is the one stored in EndF4SP2.
                            EndSP2TxBx.Text = FormatNumber(result, 2)
                            AutoStartMin = result
                            TempProfile.Rows(Index).Item("EndF4SP2") = AutoStartMin

                        Else
                            ' On a parse failure the box is reset to "0", but the row is not
                            ' written. TempProfile keeps whatever value it held before.
                            MessageBox.Show("Not a valid number")
                            EndSP2TxBx.Text = "0"
                        End If
                    End If

                End If
            Catch

            End Try

        End If
    End Sub

    ''' <summary>
    ''' Writes the calendar start from row 0 of TempProfile to the controller. The hour, minute and
    ''' weekday registers are written first. Then the selected profile's number is read back, and
    ''' one more register is written at an address computed from that number. Each write uses the
    ''' same three steps: PresetSingleRegister, set_Register and UpdateOnce.
    ''' </summary>
    Private Sub CalendarStartBtn_Click(sender As System.Object, e As System.EventArgs) Handles CalendarStartBtn.Click

        If IsLoaded = True Then
            Try
                SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                If MessageBox.Show("Are you sure you want to Calender Start the selected Profile?", "Important Question", MessageBoxButtons.YesNo) = MsgBoxResult.Yes Then
                    If ProfileLstBx.SelectedIndex <> -1 Then

                        ' These two calls run before row 0 is read, so whatever they put into
                        ' TempProfile is included in the values sent.
                        SaveCmboBxValues(TempProfile)
                        SaveTextBxValues(TempProfile)

                        Dim CommOK As Boolean = True
                        Dim CalenderHr As Integer
                        ' Convert.ToInt16 throws for DBNull or for values outside the Int16 range.
                        ' The outer Catch then reports the error and stops the sequence before any
                        ' register is written.
                        CalenderHr = Convert.ToInt16(TempProfile.Rows(0).Item("AutoStartHR"))

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16582, MainStartup.UpdateRate1)
                        ComPort.set_Register(0, 0, CalenderHr)
                        ComPort.UpdateOnce(0)
                        ' A failed exchange is recorded in CommOK, but the sequence moves on to
                        ' the next register.
                        If WaitFor.F4CommOK(ComPort) = True Then

                        Else
                            CommOK = False
                        End If

                        Dim CalenderMin As Integer
                        CalenderMin = Convert.ToInt16(TempProfile.Rows(0).Item("AutoStartMIN"))

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16580, MainStartup.UpdateRate1)
                        ComPort.set_Register(0, 0, CalenderMin)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then

                        Else
                            CommOK = False
                        End If

                        Dim CalenderDOW As String
                        ' Only the seven English day names are matched. Any other text, including
                        ' an empty cell, leaves DayOfWeekEnum at 0, and 0 is written to the
                        ' weekday register.
                        CalenderDOW = TempProfile.Rows(0).Item("AutoStartDOW").ToString
                        Dim DayOfWeekEnum As Integer = 0
                        Select Case CalenderDOW
                            Case "Sunday"
                                DayOfWeekEnum = 1565
                            Case "Monday"
                                DayOfWeekEnum = 1559
                            Case "Tuesday"
                                DayOfWeekEnum = 1560
                            Case "Wednesday"
                                DayOfWeekEnum = 1561
                            Case "Thursday"
                                DayOfWeekEnum = 1562
                            Case "Friday"
                                DayOfWeekEnum = 1563
                            Case "Saturday"
                                DayOfWeekEnum = 1564
                        End Select

                        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 16584, MainStartup.UpdateRate1)
                        ComPort.set_Register(0, 0, DayOfWeekEnum)
                        ComPort.UpdateOnce(0)
                        If WaitFor.F4CommOK(ComPort) = True Then

                        Else
                            CommOK = False
                        End If

                        ' Profile entries sit two registers apart. Selecting list index 3 reads
                        ' register 48002 + 3 × 2 = 48008.
                        Dim Index As Integer = 48002 + (ProfileLstBx.SelectedIndex * 2)
                        Dim ProfileNumber As Integer

                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, Index, 1, MainStartup.UpdateRate1)
                        ComPort.UpdateOnce(0)
                        ' ProfileNumber is assigned only when the read is confirmed OK. Otherwise
                        ' it stays 0, and the write below is skipped.
                        If WaitFor.F4CommOK(ComPort) = True Then
                            ProfileNumber = ComPort.get_Register(0, 0)
                        Else
                            CommOK = False
                        End If

                        ' The address steps by two per profile number. Profile 5 gives 18486 + (5
                        ' − 1) × 2 = 18494.
                        If CommOK = True Then
                            ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18486 + ((ProfileNumber - 1) * 2), MainStartup.UpdateRate1)
                            ComPort.set_Register(0, 0, 1783)
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then

                            Else
                                CommOK = False
                            End If
                        End If

                        If CommOK = True Then
                            MessageBox.Show("Calendar Start Added to  selected Profile!")
                            ' The label on the main form is built from the current controls, not from
                            ' TempProfile. A Monday selection with "7" and "30" in the boxes shows
                            ' "Monday" on one line and "7:30" on the next.
                            ControlMain.CalenderLbl.Text = DayOfWeekCmboBx.SelectedItem & vbCrLf & AutoHourTxBx.Text & ":" & AutoMinuteTxBx.Text
                        Else
                            MessageBox.Show("Calendar Start could not be written to the controller, please check communication!")
                        End If
                    Else
                        MessageBox.Show("Please Select a Profile, before trying to add Calendar Start to the Profile!")
                    End If
                End If
            Catch ex As Exception
                MessageBox.Show("Calendar Start could not be completed: " & ex.Message)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one has no IsLoaded check and no Try. SetupInfoTemp and
    ''' ControlMain must be set before the button can be clicked. Channel numbers outside 1 to 3
    ''' make the click do nothing.
    ''' </summary>
    Private Sub RefreshBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RefreshBtn.Click

        If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
            'NOTE: Same as code used in PMSetupEdit when the Refresh button is clicked.
            Dim tempInt As Integer = ControlMain.ProfileCmBx.SelectedIndex
            ProfileLstBx.Items.Clear()

            'clear out all the profile tables that PIC stores in.
            MainStartup.PauseSerialComPort = True
            ControlMain.ProfileTable1.Clear()
            ControlMain.ProfileTable2.Clear()
            ControlMain.ProfileTable3.Clear()
            ControlMain.ProfileTable4.Clear()
            ControlMain.ProfileTable5.Clear()
            ControlMain.ProfileTable6.Clear()
            ControlMain.ProfileTable7.Clear()
            ControlMain.ProfileTable8.Clear()
            ControlMain.ProfileTable9.Clear()
            ControlMain.ProfileTable10.Clear()
            ControlMain.ProfileTable11.Clear()
            ControlMain.ProfileTable12.Clear()
            ControlMain.ProfileTable13.Clear()
            ControlMain.ProfileTable14.Clear()
            ControlMain.ProfileTable15.Clear()
            ControlMain.ProfileTable16.Clear()
            ControlMain.ProfileTable17.Clear()
            ControlMain.ProfileTable18.Clear()
            ControlMain.ProfileTable19.Clear()
            ControlMain.ProfileTable20.Clear()
            ControlMain.ProfileTable21.Clear()
            ControlMain.ProfileTable22.Clear()
            ControlMain.ProfileTable23.Clear()
            ControlMain.ProfileTable24.Clear()
            ControlMain.ProfileTable25.Clear()
            ControlMain.ProfileTable26.Clear()
            ControlMain.ProfileTable27.Clear()
            ControlMain.ProfileTable28.Clear()
            ControlMain.ProfileTable29.Clear()
            ControlMain.ProfileTable30.Clear()
            ControlMain.ProfileTable31.Clear()
            ControlMain.ProfileTable32.Clear()
            ControlMain.ProfileTable33.Clear()
            ControlMain.ProfileTable34.Clear()
            ControlMain.ProfileTable35.Clear()
            ControlMain.ProfileTable36.Clear()
            ControlMain.ProfileTable37.Clear()
            ControlMain.ProfileTable38.Clear()
            ControlMain.ProfileTable39.Clear()
            ControlMain.ProfileTable40.Clear()

            ' The step list is emptied along with the tables, so no step stays selected. The edit
            ' handlers ignore input until a step is chosen again.
            StepLstBx.Items.Clear()
            MainStartup.PauseSerialComPort = False
            ControlMain.ProfileCmBx.SelectedIndex = tempInt

        End If


    End Sub

    ''' <summary>
    ''' Three independent Try blocks set the visibility of the second wait value. The last block
    ''' that matches wins. For channels 1 to 3, the first and third blocks agree, since both show
    ''' the value only for "Wait Analog". For channel 0 in the offline editor, only the second block
    ''' applies and shows it for "Above" or "Below".
    ''' </summary>
    Private Sub WaitCondCmboBx2_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles WaitCondCmboBx2.SelectionChangeCommitted
        If IsLoaded = True Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            If StepLstBx.SelectedIndex <> -1 And WaitCondCmboBx2.SelectedIndex <> -1 = True And IsLoaded = True Then
                Try
                    Dim Index As Integer
                    Index = StepLstBx.SelectedIndex
                    ' The condition is written to the row before any visibility logic runs. A
                    ' failure in the later blocks therefore does not undo the stored selection.
                    TempProfile.Rows(Index).Item("WaitCond2") = WaitCondCmboBx2.SelectedItem

                    ' Channels of 4 and above pass only this first block, so "Wait Analog" alone
                    ' decides visibility for them.
                    If SetupInfoTemp.F4ChannelNumber <> 0 Then
                        If WaitCondCmboBx2.SelectedItem = "Wait Analog" = True Then
                            WaitValueLbl2.Visible = True
                            WaitValueTxBx2.Visible = True
                        Else
                            WaitValueLbl2.Visible = False
                            WaitValueTxBx2.Visible = False
                        End If
                    End If

                Catch

                End Try

                Try
                    If OffLineEditorFlag = True Then
                        ' With channel 0 outside the offline editor, none of the three blocks
                        ' changes visibility, and the controls keep their previous state.
                        If SetupInfoTemp.F4ChannelNumber = 0 = True Then
                            If WaitCondCmboBx2.SelectedItem = "Above" Or WaitCondCmboBx2.SelectedItem = "Below" = True Then
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                            Else
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                            End If
                        End If


                    End If

                Catch ex As Exception

                End Try

                Try
                    ' "Wait", "Wait Max Time", "Wait Analog", "Wait Digital ON", "Wait Digital Off"

                    If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 = True Then
                        If WaitCondCmboBx2.SelectedItem = "Wait Analog" = True Then
                            WaitValueLbl2.Visible = True
                            WaitValueTxBx2.Visible = True
                        Else
                            WaitValueLbl2.Visible = False
                            WaitValueTxBx2.Visible = False
                        End If
                    End If

                Catch ex As Exception

                End Try



            End If 'StepLstBx.SelectedIndex
        End If 'True

    End Sub

    ''' <summary>
    ''' This mirrors the second wait-condition handler for WaitCond1, using WaitValueLbl1 and
    ''' WaitValueTxBx1. The same channel and offline rules decide when the value field appears.
    ''' </summary>
    Private Sub WaitCondCmboBx1_SelectionChangeCommitted(ByVal sender As Object, ByVal e As System.EventArgs) Handles WaitCondCmboBx1.SelectionChangeCommitted


        If IsLoaded = True Then

            SelectForm.Used(Me.Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The IsLoaded test is repeated inside the condition. A step and a wait condition must
            ' both be selected before anything is stored.
            If StepLstBx.SelectedIndex <> -1 And WaitCondCmboBx1.SelectedIndex <> -1 = True And IsLoaded = True Then

                Try

                    Dim Index As Integer
                    Index = StepLstBx.SelectedIndex
                    ' A failed write, such as a step index past the last row, jumps to the empty
                    ' Catch. It also skips the first visibility block, but the two blocks after it
                    ' still run.
                    TempProfile.Rows(Index).Item("WaitCond1") = WaitCondCmboBx1.SelectedItem

                    If SetupInfoTemp.F4ChannelNumber <> 0 Then
                        If WaitCondCmboBx1.SelectedItem = "Wait Analog" = True Then
                            WaitValueLbl1.Visible = True
                            WaitValueTxBx1.Visible = True
                        Else
                            WaitValueLbl1.Visible = False
                            WaitValueTxBx1.Visible = False
                        End If
                    End If

                Catch

                End Try

                Try
                    If OffLineEditorFlag = True Then
                        If SetupInfoTemp.F4ChannelNumber = 0 = True Then
                            ' Only "Above" and "Below" show the value field in the offline editor
                            ' for channel 0. Any other choice hides it.
                            If WaitCondCmboBx1.SelectedItem = "Above" Or WaitCondCmboBx1.SelectedItem = "Below" = True Then
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                            Else
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                            End If
                        End If


                    End If

                Catch ex As Exception

                End Try

                Try
                    ' For channels 1 to 3 this block runs last, so its "Wait Analog" rule decides
                    ' the final visibility of the first wait value.
                    If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 = True Then
                        If WaitCondCmboBx1.SelectedItem = "Wait Analog" = True Then
                            WaitValueLbl1.Visible = True
                            WaitValueTxBx1.Visible = True
                        Else
                            WaitValueLbl1.Visible = False
                            WaitValueTxBx1.Visible = False
                        End If
                    End If

                Catch ex As Exception

                End Try

            End If 'StepLstBx.SelectedIndex

        End If 'True
    End Sub

End Class
