Partial Public Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the selected step changes. It shows the controls that fit the step's type and
    ''' fills them from the matching row of TempProfile, using the selected list index as the row
    ''' index. It then writes the controls straight back into that row through SaveTextBxValues and
    ''' SaveCmboBxValues. This only works while StepLstBx items and TempProfile rows line up
    ''' one-to-one by position.
    ''' </summary>
    Private Sub StepLstBx_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles StepLstBx.SelectedIndexChanged
        ' str and index are scratch values reused by every case: str holds a column's text and
        ' index holds the combo position found for it.
        Dim str As String = ""
        Dim index As Integer = 0

        ' IsLoaded keeps this from running before the form is set up, and the row-count check
        ' keeps an empty table from being indexed. Because these are joined with And rather than
        ' AndAlso, all three tests are always evaluated.
        If (IsLoaded = True) And (TempProfile.Rows.Count > 0) And (StepLstBx.SelectedItem <> NoString) Then
            Try
                Dim StepType As String = ""
                Dim StepInd As Integer = 0
                ' StepInd stays 0 unless the selected item is a non-empty value. In that case it
                ' becomes the position of the first StepTypeCmboBx entry that starts with the
                ' item's text, or -1 if none does.
                If (StepLstBx.SelectedItem IsNot Nothing) Then
                    If Not IsDBNull(StepLstBx.SelectedItem) And Not StepLstBx.SelectedItem.Equals("") Then
                        StepType = StepLstBx.SelectedItem
                        StepInd = StepTypeCmboBx.FindString(StepType)
                    End If
                End If
                ' A StepInd of -1 clears the step type combo selection; 0 selects its first entry.
                StepTypeCmboBx.SelectedIndex = StepInd
                ' The label is one-based, so list index 0 shows "Step 1".
                CurrentStepLbl.Text = "Step " + (StepLstBx.SelectedIndex + 1).ToString
                Dim RowInd As Integer = StepLstBx.SelectedIndex
                ' Each case uses its own Try, so a failure while loading one step type still
                ' reaches the save calls after the Select. The cases match the list item text
                ' exactly; any other text does nothing here.
                Select Case StepLstBx.SelectedItem

                    ' The placeholder step loads all nine event outputs. It changes no group
                    ' visibility apart from hiding GSoakLbl1.
                    Case "Select Step Type"
                        Try
                            ' load the dropdown with the events selected in the step
                            str = TempProfile.Rows(RowInd)("EventOut1").ToString
                            ' FindString returns the first combo entry that begins with the stored
                            ' text, or -1 when nothing matches. Setting SelectedIndex to -1 clears
                            ' the selection, so an unknown stored value leaves the combo blank.
                            index = EventCmboBx1.FindString(str)
                            EventCmboBx1.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut2").ToString
                            index = EventCmboBx2.FindString(str)
                            EventCmboBx2.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut3").ToString
                            index = EventCmboBx3.FindString(str)
                            EventCmboBx3.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut4").ToString
                            index = EventCmboBx4.FindString(str)
                            EventCmboBx4.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut5").ToString
                            index = EventCmboBx5.FindString(str)
                            EventCmboBx5.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut6").ToString
                            index = EventCmboBx6.FindString(str)
                            EventCmboBx6.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut7").ToString
                            index = EventCmboBx7.FindString(str)
                            EventCmboBx7.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut8").ToString
                            index = EventCmboBx8.FindString(str)
                            EventCmboBx8.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut9").ToString
                            index = EventCmboBx9.FindString(str)
                            EventCmboBx9.SelectedIndex = index
                        Catch
                        End Try
                        GSoakLbl1.Visible = False
                    ' A ramp step shows the time, setpoint and event-output controls and hides the
                    ' jump group. It then loads the event outputs, times, setpoints and ramp units
                    ' for this row.
                    Case "Ramp Time"
                        Try
                            TimeGrpBx.Visible = True
                            JumpGrpBx.Visible = False
                            EventOutGrpBx.Visible = True
                            SP1TxBx.Visible = True
                            SP2TxBx.Visible = True
                            SP1Lbl.Visible = True
                            SP2Lbl.Visible = True
                            GSoakLbl1.Visible = True
                            EventCmboBx1.Visible = True
                            EventOutLbl1.Visible = True
                            EventCmboBx2.Visible = True
                            EventOutLbl2.Visible = True
                            EventCmboBx3.Visible = True
                            EventOutLbl3.Visible = True
                            EventCmboBx4.Visible = True
                            EventOutLbl4.Visible = True
                            EventCmboBx5.Visible = True
                            EventOutLbl5.Visible = True
                            EventCmboBx6.Visible = True
                            EventOutLbl6.Visible = True
                            EventCmboBx7.Visible = True
                            EventOutLbl7.Visible = True
                            EventCmboBx8.Visible = True
                            EventOutLbl8.Visible = True
                            EventCmboBx9.Visible = True
                            EventOutLbl9.Visible = True

                            ' load the dropdown with the events selected in the step
                            str = TempProfile.Rows(RowInd)("EventOut1").ToString
                            index = EventCmboBx1.FindString(str)
                            EventCmboBx1.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut2").ToString
                            index = EventCmboBx2.FindString(str)
                            EventCmboBx2.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut3").ToString
                            index = EventCmboBx3.FindString(str)
                            EventCmboBx3.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut4").ToString
                            index = EventCmboBx4.FindString(str)
                            EventCmboBx4.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut5").ToString
                            index = EventCmboBx5.FindString(str)
                            EventCmboBx5.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut6").ToString
                            index = EventCmboBx6.FindString(str)
                            EventCmboBx6.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut7").ToString
                            index = EventCmboBx7.FindString(str)
                            EventCmboBx7.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut8").ToString
                            index = EventCmboBx8.FindString(str)
                            EventCmboBx8.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut9").ToString
                            index = EventCmboBx9.FindString(str)
                            EventCmboBx9.SelectedIndex = index

                            ' Edit the controller fields based on MCT4 Configuration
                            Select Case SetupInfoTemp.MCT4Config
                                ' MCT4Config 0 or 1 shows only the first control group, and 2 to 4
                                ' show both. Any other value leaves both groups as they already
                                ' were.
                                Case 0
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = False
                                Case 1
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = False
                                Case 2
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                Case 3
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                Case 4
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                            End Select

                            'enter the step defined times
                            HourTxBx.Text = TempProfile.Rows(RowInd)("Hours").ToString
                            MinTxBx.Text = TempProfile.Rows(RowInd)("Minutes").ToString
                            SecTxBx.Text = TempProfile.Rows(RowInd)("Seconds").ToString

                            ' Set the process set points
                            If (TempProfile.Rows(RowInd)("TargetSP1").ToString() <> NoString) Then
                                ' Stored setpoints are scaled integers. The displayed value is the
                                ' stored value divided by 10 ^ InputScale and shown with InputScale
                                ' decimals. For example, with InputScale 1 a stored 255 shows as
                                ' 25.5; SaveTextBxValues multiplies by the same factor, so it
                                ' round-trips to 255.
                                Dim tempsp As Double = TempProfile.Rows(RowInd)("TargetSP1")
                                SP1TxBx.Text = FormatNumber(tempsp / (10 ^ SetupInfoTemp.InputScale), SetupInfoTemp.InputScale)
                            End If
                            If (TempProfile.Rows(RowInd)("TargetSP2").ToString() <> NoString) Then
                                SP2TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(RowInd)("TargetSP2")) / (10 ^ SetupInfoTemp.InputScale), SetupInfoTemp.InputScale)
                            End If

                            ' Set the Ramp Units
                            If (TempProfile.Rows(RowInd)("RampUnits").ToString() = "HH:MM") Then
                                RampUnitCmBx.SelectedIndex = 0
                            ElseIf (TempProfile.Rows(RowInd)("RampUnits").ToString() = "MM:SS") Then
                                RampUnitCmBx.SelectedIndex = 1
                            End If
                        Catch
                        End Try
                    ' A soak step has only a duration. The setpoint boxes and both control groups
                    ' are hidden, while all nine event outputs and their labels are shown.
                    Case "Soak"
                        Try
                            SP1Lbl.Visible = False
                            SP1TxBx.Visible = False
                            SP2Lbl.Visible = False
                            SP2TxBx.Visible = False
                            JumpGrpBx.Visible = False
                            TimeGrpBx.Visible = True
                            EventOutGrpBx.Visible = True

                            EventCmboBx1.Visible = True
                            EventOutLbl1.Visible = True
                            EventCmboBx2.Visible = True
                            EventOutLbl2.Visible = True
                            EventCmboBx3.Visible = True
                            EventOutLbl3.Visible = True
                            EventCmboBx4.Visible = True
                            EventOutLbl4.Visible = True
                            EventCmboBx5.Visible = True
                            EventOutLbl5.Visible = True
                            EventCmboBx6.Visible = True
                            EventOutLbl6.Visible = True
                            EventCmboBx7.Visible = True
                            EventOutLbl7.Visible = True
                            EventCmboBx8.Visible = True
                            EventOutLbl8.Visible = True
                            EventCmboBx9.Visible = True
                            EventOutLbl9.Visible = True

                            ' load the dropdown with the events selected in the step
                            str = TempProfile.Rows(RowInd)("EventOut1").ToString
                            index = EventCmboBx1.FindString(str)
                            EventCmboBx1.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut2").ToString
                            index = EventCmboBx2.FindString(str)
                            EventCmboBx2.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut3").ToString
                            index = EventCmboBx3.FindString(str)
                            EventCmboBx3.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut4").ToString
                            index = EventCmboBx4.FindString(str)
                            EventCmboBx4.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut5").ToString
                            index = EventCmboBx5.FindString(str)
                            EventCmboBx5.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut6").ToString
                            index = EventCmboBx6.FindString(str)
                            EventCmboBx6.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut7").ToString
                            index = EventCmboBx7.FindString(str)
                            EventCmboBx7.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut8").ToString
                            index = EventCmboBx8.FindString(str)
                            EventCmboBx8.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut9").ToString
                            index = EventCmboBx9.FindString(str)
                            EventCmboBx9.SelectedIndex = index

                            'enter the step defined times
                            HourTxBx.Text = TempProfile.Rows(RowInd)("Hours").ToString
                            MinTxBx.Text = TempProfile.Rows(RowInd)("Minutes").ToString
                            SecTxBx.Text = TempProfile.Rows(RowInd)("Seconds").ToString

                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False

                            ' Dwell units follow the same rule as ramp units: "HH:MM" selects
                            ' entry 0, "MM:SS" entry 1; a new step with none keeps the units shown.
                            If TempProfile.Rows(RowInd)("DwellUnits").ToString() = "HH:MM" Then
                                DwellUnitCmBx.SelectedIndex = 0
                            ElseIf TempProfile.Rows(RowInd)("DwellUnits").ToString() = "MM:SS" Then
                                DwellUnitCmBx.SelectedIndex = 1
                            End If
                        Catch
                        End Try
                    ' A jump step hides the time and control groups and shows the jump count and
                    ' target step fields.
                    Case "Jump"
                        Try
                            JumpGrpBx.Visible = True
                            TimeGrpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            EventOutGrpBx.Visible = True

                            'align the controller pannel with the time group box
                            JumpGrpBx.Parent = Me
                            JumpGrpBx.Location = TimeGrpBx.Location

                            ' load the dropdown with the events selected in the step
                            str = TempProfile.Rows(RowInd)("EventOut1").ToString
                            index = EventCmboBx1.FindString(str)
                            EventCmboBx1.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut2").ToString
                            index = EventCmboBx2.FindString(str)
                            EventCmboBx2.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut3").ToString
                            index = EventCmboBx3.FindString(str)
                            EventCmboBx3.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut4").ToString
                            index = EventCmboBx4.FindString(str)
                            EventCmboBx4.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut5").ToString
                            index = EventCmboBx5.FindString(str)
                            EventCmboBx5.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut6").ToString
                            index = EventCmboBx6.FindString(str)
                            EventCmboBx6.SelectedIndex = index

                            JumpCntTxBx.Text = TempProfile.Rows(RowInd)("JumpCount").ToString
                            JumpStepTxBx.Text = TempProfile.Rows(RowInd)("JumpStep").ToString

                            EventOutGrpBx.Visible = False

                            JumpCntTxBx.Visible = True
                            JumpStepTxBx.Visible = True
                            JumpStepLbl.Visible = True
                            JumpCountLbl.Visible = True

                            ' Empty jump fields default to 1. This matches the value
                            ' SaveTextBxValues puts back into an empty jump box.
                            If JumpStepTxBx.Text = "" Then
                                JumpStepTxBx.Text = "1"
                            End If

                            If JumpCntTxBx.Text = "" Then
                                JumpCntTxBx.Text = "1"
                            End If

                            GSoakLbl1.Visible = False
                            ' Exit Select leaves the Select directly, so the save calls after it
                            ' still run.
                            Exit Select
                        Catch
                        End Try
                    ' An end step hides both control groups and reloads event outputs 1 to 9. All
                    ' other group visibility is left as the previous step set it.
                    Case "End"
                        Try
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False

                            ' load the dropdown with the events selected in the step
                            str = TempProfile.Rows(RowInd)("EventOut1").ToString
                            index = EventCmboBx1.FindString(str)
                            EventCmboBx1.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut2").ToString
                            index = EventCmboBx2.FindString(str)
                            EventCmboBx2.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut3").ToString
                            index = EventCmboBx3.FindString(str)
                            EventCmboBx3.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut4").ToString
                            index = EventCmboBx4.FindString(str)
                            EventCmboBx4.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut5").ToString
                            index = EventCmboBx5.FindString(str)
                            EventCmboBx5.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut6").ToString
                            index = EventCmboBx6.FindString(str)
                            EventCmboBx6.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut7").ToString
                            index = EventCmboBx7.FindString(str)
                            EventCmboBx7.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut8").ToString
                            index = EventCmboBx8.FindString(str)
                            EventCmboBx8.SelectedIndex = index
                            str = TempProfile.Rows(RowInd)("EventOut9").ToString
                            index = EventCmboBx9.FindString(str)
                            EventCmboBx9.SelectedIndex = index
                        Catch
                        End Try
                        Exit Select
                    Case Else
                        Exit Select
                End Select
                ' The text boxes are saved first and the combos second; both write into the row at
                ' the selected index. Any control this handler did not reload, such as SP3 or the
                ' final setpoints, still holds its earlier contents, and that is written into this
                ' row too.
                SaveTextBxValues(TempProfile)
                SaveCmboBxValues(TempProfile)

            Catch
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Copies the step type, the nine event-output combos, the three hold-back combos and the ramp
    ''' and dwell units into the selected row. It also writes the profile name and the current units
    ''' into row 0, so row 0 always holds the units from the last step saved. This method has no Try
    ''' of its own. A selected index with no matching row throws to the caller, which is caught in
    ''' the selection handler.
    ''' </summary>
    Private Sub SaveCmboBxValues(TempProfile As DataTable)
        ' Nothing is saved while the list is empty or has no selection, because SelectedIndex is
        ' -1 then.
        If ((StepLstBx.Items.Count > 0) And (StepLstBx.SelectedIndex <> -1)) Then

            ' save the profile name to the first row of the profile
            TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text
            Dim step_no As Integer = StepLstBx.SelectedIndex
            TempProfile.Rows(step_no)("StepType") = StepTypeCmboBx.SelectedItem
            TempProfile.Rows(step_no)("EventOut1") = EventCmboBx1.SelectedItem
            TempProfile.Rows(step_no)("EventOut2") = EventCmboBx2.SelectedItem
            TempProfile.Rows(step_no)("EventOut3") = EventCmboBx3.SelectedItem
            TempProfile.Rows(step_no)("EventOut4") = EventCmboBx4.SelectedItem
            TempProfile.Rows(step_no)("EventOut5") = EventCmboBx5.SelectedItem
            TempProfile.Rows(step_no)("EventOut6") = EventCmboBx6.SelectedItem
            TempProfile.Rows(step_no)("EventOut7") = EventCmboBx7.SelectedItem
            TempProfile.Rows(step_no)("EventOut8") = EventCmboBx8.SelectedItem
            TempProfile.Rows(step_no)("EventOut9") = EventCmboBx9.SelectedItem
            TempProfile.Rows(step_no)("HoldBackLoop1") = HoldBackCmBx1.SelectedItem
            TempProfile.Rows(step_no)("HoldBackLoop2") = HoldBackCmBx2.SelectedItem
            TempProfile.Rows(step_no)("HoldBackLoop3") = HoldBackCmBx3.SelectedItem
            ' Row 0 is written before the step row. When step 0 is selected both lines set the
            ' same cell, so the result is the same either way.
            TempProfile.Rows(0)("RampUnits") = RampUnitCmBx.SelectedItem
            TempProfile.Rows(step_no)("RampUnits") = RampUnitCmBx.SelectedItem
            TempProfile.Rows(0)("DwellUnits") = DwellUnitCmBx.SelectedItem
            TempProfile.Rows(step_no)("DwellUnits") = DwellUnitCmBx.SelectedItem

        End If
    End Sub


    ''' <summary>
    ''' Converts the time, jump and setpoint text boxes to numbers and stores them in the selected
    ''' row. Setpoints are multiplied by 10 ^ InputScale before storing.
    ''' </summary>
    Private Sub SaveTextBxValues(TempProfile As DataTable)
        ' Any conversion failure, such as non-numeric text in a box, jumps to the Catch, which shows
        ' its message and ends the method. Fields after the failing one are then left unsaved for
        ' this step.
        Try
            If (StepLstBx.Items.Count > 0) And (StepLstBx.SelectedIndex <> -1) Then
                Dim step_no As Integer = StepLstBx.SelectedIndex
                ' save the profile name to the first row of the profile
                TempProfile.Rows(0)("ProfileName") = ProfileNameTxBx.Text

                ' An empty box is not written to the row; the box is only reset to "0". The row
                ' keeps its previous value until the next save reads that "0".
                If HourTxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("Hours") = Convert.ToInt32(HourTxBx.Text)
                Else
                    HourTxBx.Text = "0"
                End If
                If MinTxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("Minutes") = Convert.ToInt32(MinTxBx.Text)
                Else
                    MinTxBx.Text = "0"
                End If
                If SecTxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("Seconds") = Convert.ToInt32(SecTxBx.Text)
                Else
                    SecTxBx.Text = "0"
                End If


                ' Jump step and jump count are saved for every step type, not only jump steps. An
                ' empty box resets to "1", matching the jump defaults in the selection handler.
                If JumpStepTxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("JumpStep") = Convert.ToInt32(JumpStepTxBx.Text)
                Else
                    JumpStepTxBx.Text = "1"
                End If
                If JumpCntTxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("JumpCount") = Convert.ToInt32(JumpCntTxBx.Text)
                Else
                    JumpCntTxBx.Text = "1"
                End If

                If SP1TxBx.Text <> NoString Then
                    ' This reverses the load scaling. For example, with InputScale 1, the text
                    ' "25.5" becomes 25.5*10 = 255; with InputScale 2, "25.5" becomes 25.5*100 =
                    ' 2550.
                    TempProfile.Rows(step_no)("TargetSP1") = Convert.ToDouble(SP1TxBx.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    SP1TxBx.Text = "0"
                End If
                If SP2TxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("TargetSP2") = Convert.ToDouble(SP2TxBx.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    SP2TxBx.Text = "0"
                End If

                ' SP3 and the three final setpoints use the same scaling and empty-box rule as SP1
                ' and SP2.
                If SP3TxBx.Text <> NoString Then
                    TempProfile.Rows(step_no)("TargetSP3") = Convert.ToDouble(SP3TxBx.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    SP3TxBx.Text = "0"
                End If

                If FinalSPTxBx1.Text <> NoString Then
                    TempProfile.Rows(step_no)("FinalSP1") = Convert.ToDouble(FinalSPTxBx1.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    FinalSPTxBx1.Text = "0"
                End If
                If FinalSPTxBx2.Text <> NoString Then
                    TempProfile.Rows(step_no)("FinalSP2") = Convert.ToDouble(FinalSPTxBx2.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    FinalSPTxBx2.Text = "0"
                End If
                If FinalSPTxBx3.Text <> NoString Then
                    TempProfile.Rows(step_no)("FinalSP3") = Convert.ToDouble(FinalSPTxBx3.Text) * (10 ^ SetupInfoTemp.InputScale)
                Else
                    FinalSPTxBx3.Text = "0"
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The first click while the button reads something else only enables the update button and
    ''' relabels this button. A click while it reads "Create New Profile" resets the editor to a new
    ''' profile with a single placeholder step.
    ''' </summary>
    Private Sub CreateProfileBtn_Click(sender As Object, e As System.EventArgs) Handles CreateProfileBtn.Click
        If (IsLoaded = True) Then
            Try
                If (CreateProfileBtn.Text = "Create New Profile") Then
                    ' The profile number label is blanked, since the new profile has none yet.
                    ProfileNumberLbl.Text = ""

                    StepLstBx.Items.Clear()

                    StepLstBx.Items.Add("Select Step Type")

                    ' Selecting index 0 raises the step selection handler before the table is
                    ' cleared. If the table still holds rows, row 0 of the old profile is loaded
                    ' and the current controls are saved back into it; those rows are then
                    ' discarded by the Clear below.
                    StepLstBx.SelectedIndex = 0
                    ' Clear removes every row but keeps the columns. The single new row added next
                    ' has every column set to its default value, which keeps the one list item and
                    ' the one table row paired at index 0.
                    TempProfile.Clear()
                    Dim newrow As DataRow = TempProfile.NewRow()
                    TempProfile.Rows.Add(newrow)

                    ' All step groups are hidden until a step type is chosen for the placeholder
                    ' step.
                    JumpGrpBx.Visible = False
                    TimeGrpBx.Visible = False
                    ControlGrpBx1.Visible = False
                    ControlGrpBx2.Visible = False
                    EventOutGrpBx.Visible = False

                    ' The table name and the name box both start as "NewProfile". The name box is
                    ' what the save methods copy into row 0.
                    TempProfile.TableName = "NewProfile"
                    ProfileNameTxBx.Text = "NewProfile"
                    ' Assigning the integer 0 to Text is converted by Visual Basic to the string
                    ' "0". These values reach the new row only when a later save reads the boxes.
                    HourTxBx.Text = 0
                    MinTxBx.Text = 0
                    SecTxBx.Text = 0
                    SP1TxBx.Text = 0
                    SP2TxBx.Text = 0
                Else
                    ' This branch leaves the step list and table untouched; it only prepares the
                    ' button for the reset on the next click.
                    UpdateProfileBtn.Enabled = True
                    CreateProfileBtn.Text = "Create New Profile"
                End If
            Catch
            End Try
        End If
    End Sub

End Class
