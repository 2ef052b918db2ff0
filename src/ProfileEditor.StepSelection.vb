Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form

#Region "Step Period Specific"

    ''' <summary>
    ''' Refreshes the editor whenever a different step is picked in StepLstBx. It lines up
    ''' StepTypeCmboBx with the step's label, shows or hides the field groups that suit that step
    ''' type, and copies the step's stored values from TempProfile row P into those controls; boxes
    ''' a step type does not show keep their text and are not saved into the step. Each branch sets
    ''' visibility only for the controls it names, so any control a branch leaves out keeps the
    ''' state the previously selected step gave it; what appears on screen can therefore depend on
    ''' the order in which steps are visited.
    ''' </summary>
    Private Sub StepLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles StepLstBx.SelectedIndexChanged
        ' Val and index are scratch values shared by every lookup in the handler: each stored
        ' column is read into Val as text, and index receives the position FindString returns for
        ' it in the matching combo box.
        Dim Val As String = ""
        ' FindString returns -1 when no item begins with Val. Assigning -1 to SelectedIndex clears
        ' that combo box rather than throwing, so a stored value with no matching entry shows as a
        ' blank selection.
        Dim index As Integer = 0

        ' Work happens only when IsLoaded is set, TempProfile has at least one row, and the
        ' selected item differs from NoString. The three tests are joined with And rather than
        ' AndAlso, so all of them are evaluated every time. Any exception a case does not catch
        ' for itself reaches the outer Catch, which swallows it and skips the rest of the
        ' case.
        If ((IsLoaded) And (TempProfile.Rows.Count > 0)) And (StepLstBx.SelectedItem <> NoString) Then
            Try


                ' A "Wait For" step needs a matching entry in StepTypeCmboBx. The entry is
                ' inserted at position 7 only while the combo holds exactly seven items, so after
                ' the first insert the count is eight and later Wait For selections never add a
                ' duplicate.
                If StepLstBx.SelectedItem = "Wait For" Then
                    If StepTypeCmboBx.Items.Count = 7 Then
                        StepTypeCmboBx.Items.Insert(7, "Wait For")
                    End If
                End If
                ' stpTypeS and stpTypeI start as empty text and 0. If the selected item is
                ' Nothing, DBNull or empty, StepTypeCmboBx therefore falls back to its first
                ' entry.
                Dim stpTypeS As String = ""
                Dim stpTypeI As Integer = 0
                ' AndAlso tests for Nothing first, so IsDBNull and Equals are reached only for a
                ' real item. The two inner tests are joined with And, so both of those are
                ' evaluated.
                If StepLstBx.SelectedItem IsNot Nothing AndAlso (Not IsDBNull(StepLstBx.SelectedItem) And Not StepLstBx.SelectedItem.Equals("")) Then
                    stpTypeS = StepLstBx.SelectedItem
                    ' FindString returns the first item whose text begins with the step label,
                    ' ignoring case. If no item matches, it returns -1 and the assignment below
                    ' clears StepTypeCmboBx's selection.
                    stpTypeI = StepTypeCmboBx.FindString(stpTypeS)
                End If
                ' The type combo is set before any step field is filled, so it already reflects
                ' the chosen step while the rest of the handler runs.
                StepTypeCmboBx.SelectedIndex = stpTypeI

                ' Step numbers shown to the user are one-based: SelectedIndex 0 gives "Step 1",
                ' and SelectedIndex 4 gives "Step 5".
                CurrentStepLbl.Text = "Step " & (StepLstBx.SelectedIndex + 1).ToString

                ' P indexes TempProfile.Rows by list position, so the code relies on StepLstBx
                ' listing the steps in the same order as the table's rows. A list position beyond
                ' the last row makes Rows(P) throw inside the active case, and that case's empty
                ' Catch swallows the exception.
                Dim P As Integer = StepLstBx.SelectedIndex

                ' The branch is chosen by the exact text of the selected list item. A label that
                ' matches none of the cases changes no controls, but it still reaches the save
                ' calls at the end.
                Select Case StepLstBx.SelectedItem
                    ' The placeholder step type only restores the eight event outputs, hides the
                    ' autostart group and hides every deviation and guaranteed-soak control; other
                    ' groups keep their previous visibility.
                    Case "Select Step Type"
                        Try

                            'Every step needs to have this value
                            AutostartGpBx.Visible = False
                            ' Each event output column is read as text and matched by prefix
                            ' against its own combo box. The same three-step pattern repeats for
                            ' EventOut1 to EventOut8, one combo per column, in every case below
                            ' that restores events.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            ' EventOut2 feeds EventCmboBx2. A missing column throws here, which
                            ' skips every later read in this Try.
                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            ' Event outputs 5 to 8 are loaded for this placeholder type even
                            ' though several other step types load only outputs 1 and 2.
                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            ' Last of the event reads; if every read above succeeded, all eight
                            ' event combos now mirror row P.
                            EventCmboBx8.SelectedIndex = index

                        Catch
                        End Try
                        ' These hides sit after End Try, so they run even when an event column
                        ' read above failed and the Catch skipped the remaining reads.
                        GSDevTxBx1.Visible = False
                        GSDevTxBx2.Visible = False
                        GSDevTxBx3.Visible = False
                        GSDevTxBx4.Visible = False
                        ' The deviation text boxes and their labels for all four channels are
                        ' hidden as one set; the Instant Change, Ramp Time, Ramp Rate and Soak
                        ' cases are the ones that show them again.
                        GSDevLbl1.Visible = False

                        GSDevLbl2.Visible = False
                        GSDevLbl3.Visible = False
                        GSDevLbl4.Visible = False

                        ' For each of the four channels, the guaranteed-soak label, enable label
                        ' and enable combo are hidden together so that no partial row remains.
                        GSoakLbl1.Visible = False
                        GSEnableLbl1.Visible = False
                        GuarSoak1CmboBx.Visible = False
                        GSoakLbl2.Visible = False
                        GSEnableLbl2.Visible = False
                        GuarSoak2CmboBx.Visible = False
                        GSoakLbl3.Visible = False
                        GSEnableLbl3.Visible = False
                        GuarSoak3CmboBx.Visible = False
                        GSoakLbl4.Visible = False
                        GSEnableLbl4.Visible = False
                        GuarSoak4CmboBx.Visible = False

                    ' Instant Change fills the events, guaranteed-soak enables, duration and
                    ' target set points. It shows control groups according to the PV numbers
                    ' without hiding any first, then shows the deviation and guaranteed-soak
                    ' controls.
                    Case "Instant Change"
                        Try
                            'Every step needs to have this value
                            AutostartGpBx.Visible = False
                            ' Event outputs 1 to 8 are restored by the same prefix lookup used for
                            ' the placeholder type.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' The guaranteed-soak enable columns GuarSoakEnab1 to GuarSoakEnab4
                            ' each drive their own combo by prefix match. The values are selected
                            ' even though the combos may still be hidden at this point; they are
                            ' made visible further down.
                            Val = TempProfile.Rows(P).Item("GuarSoakEnab1").ToString
                            index = GuarSoak1CmboBx.FindString(Val)
                            GuarSoak1CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab2").ToString
                            index = GuarSoak2CmboBx.FindString(Val)
                            GuarSoak2CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab3").ToString
                            index = GuarSoak3CmboBx.FindString(Val)
                            GuarSoak3CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab4").ToString
                            index = GuarSoak4CmboBx.FindString(Val)
                            GuarSoak4CmboBx.SelectedIndex = index

                            ' This step type takes its duration from InstHR, InstMIN and InstSEC,
                            ' not from the Hours, Minutes and Seconds columns that Ramp Time, Soak
                            ' and Wait Time read. The values are copied as raw text, and a DBNull
                            ' cell shows as empty.
                            HourTxBx.Text = TempProfile.Rows(P).Item("InstHR").ToString
                            MinTxBx.Text = TempProfile.Rows(P).Item("InstMIN").ToString
                            SecTxBx.Text = TempProfile.Rows(P).Item("InstSEC").ToString

                            ' Each PVnNumber chooses one control group to show: 1 to 4 show
                            ' ControlGrpBx1 to ControlGrpBx4, while 0 or any other value shows
                            ' nothing. This case only switches groups on and never off, so a group
                            ' shown by an earlier step stays visible. Example: PV1Number 2,
                            ' PV2Number 2, PV3Number 0 and PV4Number 4 turn on groups 2 and 4 and
                            ' leave groups 1 and 3 as they were.
                            Select Case SetupInfoTemp.PV1Number
                                Case 0
                                Case 1
                                    ControlGrpBx1.Visible = True
                                Case 2
                                    ControlGrpBx2.Visible = True
                                Case 3
                                    ControlGrpBx3.Visible = True
                                Case 4
                                    ControlGrpBx4.Visible = True
                            End Select

                            ' Same mapping for PV2Number. If two PV numbers point at the same
                            ' group, that group is simply set visible twice.
                            Select Case SetupInfoTemp.PV2Number
                                Case 0
                                Case 1
                                    ControlGrpBx1.Visible = True
                                Case 2
                                    ControlGrpBx2.Visible = True
                                Case 3
                                    ControlGrpBx3.Visible = True
                                Case 4
                                    ControlGrpBx4.Visible = True
                            End Select

                            ' Same mapping for PV3Number.
                            Select Case SetupInfoTemp.PV3Number
                                Case 0
                                Case 1
                                    ControlGrpBx1.Visible = True
                                Case 2
                                    ControlGrpBx2.Visible = True
                                Case 3
                                    ControlGrpBx3.Visible = True
                                Case 4
                                    ControlGrpBx4.Visible = True
                            End Select

                            ' Same mapping for PV4Number, the last of the four.
                            Select Case SetupInfoTemp.PV4Number
                                Case 0
                                Case 1
                                    ControlGrpBx1.Visible = True
                                Case 2
                                    ControlGrpBx2.Visible = True
                                Case 3
                                    ControlGrpBx3.Visible = True
                                Case 4
                                    ControlGrpBx4.Visible = True
                            End Select

                            ' Target set points are converted with CDbl and shown with two
                            ' decimals, so a stored 12.5 shows as 12.50. As in the other step
                            ' types, a set point whose text equals NoString is skipped and its
                            ' box keeps its previous text.
                            If TempProfile.Rows(P).Item("TargetSP1").ToString <> NoString Then
                                SP1TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP1")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP2").ToString <> NoString Then
                                SP2TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP2")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP3").ToString <> NoString Then
                                SP3TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP3")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP4").ToString <> NoString Then
                                SP4TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP4")), 2)
                            End If

                            ' The deviation and guaranteed-soak controls are shown only after
                            ' every read above has succeeded, because they sit later in the same
                            ' Try.
                            GSDevTxBx1.Visible = True
                            GSDevTxBx2.Visible = True
                            GSDevTxBx3.Visible = True
                            GSDevTxBx4.Visible = True
                            GSDevLbl1.Visible = True

                            GSDevLbl2.Visible = True
                            GSDevLbl3.Visible = True
                            GSDevLbl4.Visible = True

                            ' All four guaranteed-soak rows are shown, matching the enable values
                            ' selected earlier in this case.
                            GSoakLbl1.Visible = True
                            GSEnableLbl1.Visible = True
                            GuarSoak1CmboBx.Visible = True
                            GSoakLbl2.Visible = True
                            GSEnableLbl2.Visible = True
                            GuarSoak2CmboBx.Visible = True
                            GSoakLbl3.Visible = True
                            GSEnableLbl3.Visible = True
                            GuarSoak3CmboBx.Visible = True
                            GSoakLbl4.Visible = True
                            GSEnableLbl4.Visible = True
                            GuarSoak4CmboBx.Visible = True
                        Catch
                        End Try

                    ' Ramp Time hides the rate fields and shows the deviation and guaranteed-soak
                    ' controls. It then chooses the control, wait and event layouts from
                    ' F4ChannelNumber before filling the events, soak enables, duration, set
                    ' points and wait conditions for the step.
                    Case "Ramp Time"
                        Try
                            ' The four ramp rate fields and labels are hidden first, so that a
                            ' Ramp Rate step selected earlier cannot leave them on screen.
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' Deviation boxes and labels for all four channels are shown without
                            ' checking the guaranteed-soak enables.
                            GSDevTxBx1.Visible = True
                            GSDevTxBx2.Visible = True
                            GSDevTxBx3.Visible = True
                            GSDevTxBx4.Visible = True
                            GSDevLbl1.Visible = True

                            GSDevLbl2.Visible = True
                            GSDevLbl3.Visible = True
                            GSDevLbl4.Visible = True

                            ' All four guaranteed-soak rows are shown here, before the layout
                            ' checks.
                            GSoakLbl1.Visible = True
                            GSEnableLbl1.Visible = True
                            GuarSoak1CmboBx.Visible = True
                            GSoakLbl2.Visible = True
                            GSEnableLbl2.Visible = True
                            GuarSoak2CmboBx.Visible = True
                            GSoakLbl3.Visible = True
                            GSEnableLbl3.Visible = True
                            GuarSoak3CmboBx.Visible = True
                            GSoakLbl4.Visible = True
                            GSEnableLbl4.Visible = True
                            GuarSoak4CmboBx.Visible = True
                            ' With F4ChannelNumber 0, all four control groups are hidden first and
                            ' then only those named by PV1Number to PV4Number are shown, so this
                            ' layout does not depend on the previous step. Example: PV1Number 1,
                            ' PV2Number 3, PV3Number 0 and PV4Number 0 leave groups 1 and 3
                            ' visible and groups 2 and 4 hidden. Off line the groups stay as the
                            ' step type's off-line rule shows them.
                            If SetupInfoTemp.F4ChannelNumber = 0 AndAlso OffLineEditorFlag = False Then
                                ControlGrpBx1.Visible = False
                                ControlGrpBx2.Visible = False
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                                ' PV1Number maps 1 to 4 onto the group of the same number; 0 adds
                                ' nothing.
                                Select Case SetupInfoTemp.PV1Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV2Number uses the same mapping; its result is added to
                                ' PV1Number's, never subtracted from it.
                                Select Case SetupInfoTemp.PV2Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV3Number uses the same mapping.
                                Select Case SetupInfoTemp.PV3Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV4Number uses the same mapping and completes the set of visible
                                ' groups.
                                Select Case SetupInfoTemp.PV4Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select
                            End If

                            ' This branch runs for nonzero F4ChannelNumber values below 4, such as
                            ' 1, 2 and 3. A value of 4 or more matches neither this branch nor the
                            ' ElseIf, so the wait, event and control-group visibility stays as the
                            ' previous step left it.
                            If (SetupInfoTemp.F4ChannelNumber < 4) And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ' PID set numbers are shown offset from their stored values:
                                ' Ch1PIDSet adds 1 and Ch2PIDSet adds 6. Stored values 0 and 0
                                ' display as 1 and 6, and stored 2 and 2 display as 3 and 8. Each
                                ' read is skipped when the column's text equals NoString. Item
                                ' returns Object, so the addition is resolved at run time; text
                                ' that is not numeric throws and ends the case.
                                If TempProfile.Rows(P).Item("Ch1PIDSet").ToString <> NoString Then
                                    PID1TxBx.Text = (TempProfile.Rows(P).Item("Ch1PIDSet") + 1).ToString
                                End If
                                ' Second PID value, with its offset of 6 applied to the stored
                                ' number.
                                If TempProfile.Rows(P).Item("Ch2PIDSet").ToString <> NoString Then
                                    PID2TxBx.Text = (TempProfile.Rows(P).Item("Ch2PIDSet") + 6).ToString
                                End If

                                ' In this layout the wait group and all four wait condition rows
                                ' are shown before their conditions are loaded.
                                WaitForGrpBx.Visible = True
                                WaitCondCmboBx1.Visible = True
                                WaitLbl1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitLbl2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitLbl3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl4.Visible = True

                                ' Wait conditions 1 to 4 are selected by prefix match from
                                ' WaitCond1 to WaitCond4. Row 1 is selected again further down
                                ' with the same result.
                                Val = TempProfile.Rows(P).Item("WaitCond1").ToString
                                index = WaitCondCmboBx1.FindString(Val)
                                WaitCondCmboBx1.SelectedIndex = index


                                Val = TempProfile.Rows(P).Item("WaitCond2").ToString
                                index = WaitCondCmboBx2.FindString(Val)


                                WaitCondCmboBx2.SelectedIndex = index
                                Val = TempProfile.Rows(P).Item("WaitCond3").ToString
                                index = WaitCondCmboBx3.FindString(Val)
                                WaitCondCmboBx3.SelectedIndex = index
                                Val = TempProfile.Rows(P).Item("WaitCond4").ToString
                                index = WaitCondCmboBx4.FindString(Val)
                                WaitCondCmboBx4.SelectedIndex = index

                                ' All eight event output rows are shown in this layout, whatever a
                                ' narrower step such as Wait Time hid before.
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

                                ' Control groups 3 and 4 are hidden in this layout whatever an
                                ' earlier step left. Groups 1 and 2 are not touched here, so they
                                ' keep their previous state.
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False

                            ElseIf SetupInfoTemp.F4ChannelNumber = 0 AndAlso OffLineEditorFlag = False Then 'no F4's in system

                                ' This branch runs only when no F4 channel is configured and
                                ' OffLineEditorFlag is False. It hides the wait group, and the
                                ' check below decides whether the event output group is shown.
                                WaitForGrpBx.Visible = False

                                ' The eight OutButton settings are joined with Or, so every
                                ' comparison is evaluated. A single "Used" is enough to show the
                                ' event group; for example, if only OutButton5 is "Used",
                                ' EventOutGrpBx is still shown. If none of the eight is "Used",
                                ' the group is hidden.
                                If (SetupInfoTemp.OutButton1 = "Used") Or (SetupInfoTemp.OutButton2 = "Used") Or (SetupInfoTemp.OutButton3 = "Used") Or (SetupInfoTemp.OutButton4 = "Used") Or (SetupInfoTemp.OutButton5 = "Used") Or (SetupInfoTemp.OutButton6 = "Used") Or (SetupInfoTemp.OutButton7 = "Used") Or (SetupInfoTemp.OutButton8 = "Used") Then
                                    EventOutGrpBx.Visible = True
                                Else
                                    EventOutGrpBx.Visible = False
                                End If

                            End If

                            'Every step needs to have this value
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            ' Event outputs are filled in every layout, whichever branch above
                            ' ran, so the combos hold this step's values even when their group is
                            ' hidden.
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index


                            ' Guaranteed-soak enables 1 to 4 are loaded by prefix match into the
                            ' combos that were shown at the start of this case.
                            Val = TempProfile.Rows(P).Item("GuarSoakEnab1").ToString
                            index = GuarSoak1CmboBx.FindString(Val)
                            GuarSoak1CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab2").ToString
                            index = GuarSoak2CmboBx.FindString(Val)
                            GuarSoak2CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab3").ToString
                            index = GuarSoak3CmboBx.FindString(Val)
                            GuarSoak3CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab4").ToString
                            index = GuarSoak4CmboBx.FindString(Val)
                            GuarSoak4CmboBx.SelectedIndex = index

                            ' Deviations are shown with two decimals; a DBNull cell is skipped.
                            Dim row = TempProfile.Rows(P)
                            If Not row.IsNull("GuarSoakDev1") Then
                                GSDevTxBx1.Text = FormatNumber(CDbl(row.Item("GuarSoakDev1")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev2") Then
                                GSDevTxBx2.Text = FormatNumber(CDbl(row.Item("GuarSoakDev2")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev3") Then
                                GSDevTxBx3.Text = FormatNumber(CDbl(row.Item("GuarSoakDev3")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev4") Then
                                GSDevTxBx4.Text = FormatNumber(CDbl(row.Item("GuarSoakDev4")), 2)
                            End If

                            ' Ramp Time reads its duration from Hours, Minutes and Seconds as raw
                            ' text.
                            HourTxBx.Text = TempProfile.Rows(P).Item("Hours").ToString
                            MinTxBx.Text = TempProfile.Rows(P).Item("Minutes").ToString
                            SecTxBx.Text = TempProfile.Rows(P).Item("Seconds").ToString

                            ' Each set point is written only when its text differs from NoString;
                            ' otherwise the text box keeps the value shown for the previous step.
                            ' A written value has two decimals, so 3 becomes 3.00.
                            If TempProfile.Rows(P).Item("TargetSP1").ToString <> NoString Then
                                SP1TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP1")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP2").ToString <> NoString Then
                                SP2TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP2")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP3").ToString <> NoString Then
                                SP3TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP3")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP4").ToString <> NoString Then
                                SP4TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP4")), 2)
                            End If

                            ' WaitCond1 is selected here in every layout. In the F4 branch this
                            ' repeats the earlier selection with the same result; in the other
                            ' layouts it is the only place row 1 is set.
                            index = WaitCondCmboBx1.FindString(TempProfile.Rows(P).Item("WaitCond1").ToString)
                            WaitCondCmboBx1.SelectedIndex = index
                            ' When row 1's condition is "Wait Analog", its value label and box are
                            ' shown and filled from WaitAnlgValue1. As for rows 2 and 3, any other
                            ' condition hides them.
                            If WaitCondCmboBx1.SelectedItem = "Wait Analog" Then
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                                ' The format pattern follows ControlMain.F4Divisor1: 1 selects no
                                ' decimals, 10 one decimal, 100 two decimals, and any other value
                                ' three. The pattern has as many decimals as the divisor has
                                ' zeros, up to three. The stored value is passed to String.Format
                                ' as text.
                                If ControlMain.F4Divisor1 = 1 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                ElseIf ControlMain.F4Divisor1 = 10 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)

                                ElseIf ControlMain.F4Divisor1 = 100 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                Else
                                    WaitValueTxBx1.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                End If

                            Else
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                            End If

                            ' Row 2 is reselected from WaitCond2 before its analog test, so the
                            ' test reflects this step's stored value in every layout.
                            index = WaitCondCmboBx2.FindString(TempProfile.Rows(P).Item("WaitCond2").ToString)
                            WaitCondCmboBx2.SelectedIndex = index
                            If WaitCondCmboBx2.SelectedItem = "Wait Analog" Then
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                                ' Same divisor rule for row 2 using ControlMain.F4Divisor2; a
                                ' divisor of 10, for example, picks the one-decimal pattern.
                                If ControlMain.F4Divisor2 = 1 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                ElseIf ControlMain.F4Divisor2 = 10 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)

                                ElseIf ControlMain.F4Divisor2 = 100 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                Else
                                    WaitValueTxBx2.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                End If

                            Else
                                ' For any condition other than "Wait Analog", row 2's value label
                                ' and box are hidden.
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                            End If
                            ' Row 3 follows the same rule with F4Divisor3 and WaitAnlgValue3, and is
                            ' reselected from WaitCond3 like row 2. Row 4 gets no analog value
                            ' handling in this case.
                            index = WaitCondCmboBx3.FindString(TempProfile.Rows(P).Item("WaitCond3").ToString)
                            WaitCondCmboBx3.SelectedIndex = index
                            If WaitCondCmboBx3.SelectedItem = "Wait Analog" Then
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                                If ControlMain.F4Divisor3 = 1 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                ElseIf ControlMain.F4Divisor3 = 10 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)

                                ElseIf ControlMain.F4Divisor3 = 100 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                Else
                                    WaitValueTxBx3.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                End If

                            Else
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                            End If
                        Catch
                        End Try

                    ' Ramp Rate shows the rate fields and set points along with the deviation and
                    ' guaranteed-soak controls. It applies the same F4ChannelNumber layout rules
                    ' as Ramp Time, then fills events, soak enables, rates, set points and all
                    ' four wait conditions.
                    Case "Ramp Rate"
                        Try
                            ' All four rate rows are shown first; the F4 layout below hides row 2
                            ' again.
                            RampRate1TxBx.Visible = True
                            RampRatelbl1.Visible = True
                            RampRate2TxBx.Visible = True
                            RampRatelbl2.Visible = True
                            RampRate3TxBx.Visible = True
                            RampRatelbl3.Visible = True
                            RampRate4TxBx.Visible = True
                            RampRatelbl4.Visible = True

                            ' The set point rows are shown explicitly here because Soak hides
                            ' them. Ramp Time and Instant Change never change their visibility, so
                            ' they rely on this case or the initial state.
                            SP1Lbl.Visible = True
                            SP1TxBx.Visible = True
                            SP2Lbl.Visible = True
                            SP2TxBx.Visible = True
                            SP3Lbl.Visible = True
                            SP3TxBx.Visible = True
                            SP4Lbl.Visible = True
                            SP4TxBx.Visible = True


                            ' Deviation boxes and labels are shown for all four channels.
                            GSDevTxBx1.Visible = True
                            GSDevTxBx2.Visible = True
                            GSDevTxBx3.Visible = True
                            GSDevTxBx4.Visible = True
                            GSDevLbl1.Visible = True
                            GSDevLbl2.Visible = True
                            GSDevLbl3.Visible = True
                            GSDevLbl4.Visible = True

                            ' All four guaranteed-soak rows are shown before the layout checks.
                            GSoakLbl1.Visible = True
                            GSEnableLbl1.Visible = True
                            GuarSoak1CmboBx.Visible = True
                            GSoakLbl2.Visible = True
                            GSEnableLbl2.Visible = True
                            GuarSoak2CmboBx.Visible = True
                            GSoakLbl3.Visible = True
                            GSEnableLbl3.Visible = True
                            GuarSoak3CmboBx.Visible = True
                            GSoakLbl4.Visible = True
                            GSEnableLbl4.Visible = True
                            GuarSoak4CmboBx.Visible = True

                            ' As in Ramp Time, F4ChannelNumber 0 resets all four control groups
                            ' and then shows only those named by the PV numbers. For example,
                            ' PV1Number 2 with the other three at 0 leaves only group 2 visible.
                            If SetupInfoTemp.F4ChannelNumber = 0 AndAlso OffLineEditorFlag = False Then
                                ControlGrpBx1.Visible = False
                                ControlGrpBx2.Visible = False
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                                ' PV1Number 1 to 4 shows the group of the same number.
                                Select Case SetupInfoTemp.PV1Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV2Number uses the same mapping, adding to the groups already
                                ' shown.
                                Select Case SetupInfoTemp.PV2Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV3Number uses the same mapping.
                                Select Case SetupInfoTemp.PV3Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV4Number uses the same mapping.
                                Select Case SetupInfoTemp.PV4Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select
                            End If

                            ' This is the same F4 layout as Ramp Time, except that the wait
                            ' conditions are not filled inside it and rate row 2 is hidden at the
                            ' end.
                            If (SetupInfoTemp.F4ChannelNumber < 4) And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ' PID values are shown as the stored value plus 1 for channel 1
                                ' and plus 6 for channel 2; the NoString check skips empty cells.
                                If TempProfile.Rows(P).Item("Ch1PIDSet").ToString <> NoString Then
                                    PID1TxBx.Text = (TempProfile.Rows(P).Item("Ch1PIDSet") + 1).ToString
                                End If
                                If TempProfile.Rows(P).Item("Ch2PIDSet").ToString <> NoString Then
                                    PID2TxBx.Text = (TempProfile.Rows(P).Item("Ch2PIDSet") + 6).ToString
                                End If

                                ' The wait group and its four condition rows are shown in this
                                ' layout.
                                WaitForGrpBx.Visible = True
                                WaitCondCmboBx1.Visible = True
                                WaitLbl1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitLbl2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitLbl3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl4.Visible = True

                                ' All eight event output rows are shown.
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

                                ' Control groups 3 and 4 are hidden in this layout; groups 1 and 2
                                ' keep their previous visibility.
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False

                                ' In the F4 layout, rate row 2 is hidden after all four rows were
                                ' shown above, so only rates 1, 3 and 4 stay on screen.
                                RampRate2TxBx.Visible = False
                                RampRatelbl2.Visible = False

                            ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then 'no F4's in system

                                ' Unlike Ramp Time, this branch does not depend on
                                ' OffLineEditorFlag and leaves EventOutGrpBx as it was.
                                WaitForGrpBx.Visible = False
                            End If

                            ' Event outputs 1 to 8 are restored for this step whatever layout was
                            ' chosen.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' Guaranteed-soak enables are restored by prefix match.
                            Val = TempProfile.Rows(P).Item("GuarSoakEnab1").ToString
                            index = GuarSoak1CmboBx.FindString(Val)
                            GuarSoak1CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab2").ToString
                            index = GuarSoak2CmboBx.FindString(Val)
                            GuarSoak2CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab3").ToString
                            index = GuarSoak3CmboBx.FindString(Val)
                            GuarSoak3CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab4").ToString
                            index = GuarSoak4CmboBx.FindString(Val)
                            GuarSoak4CmboBx.SelectedIndex = index

                            RampRate1TxBx.Text = If(IsDBNull(TempProfile.Rows(P).Item("Rate1")), "0.00", Convert.ToDouble(TempProfile.Rows(P).Item("Rate1")).ToString("F2"))
                            ' Rate 2 is filled even though the F4 layout hides its box.
                            RampRate2TxBx.Text = If(IsDBNull(TempProfile.Rows(P).Item("Rate2")), "0.00", Convert.ToDouble(TempProfile.Rows(P).Item("Rate2")).ToString("F2"))
                            RampRate3TxBx.Text = If(IsDBNull(TempProfile.Rows(P).Item("Rate3")), "0.00", Convert.ToDouble(TempProfile.Rows(P).Item("Rate3")).ToString("F2"))
                            RampRate4TxBx.Text = If(IsDBNull(TempProfile.Rows(P).Item("Rate4")), "0.00", Convert.ToDouble(TempProfile.Rows(P).Item("Rate4")).ToString("F2"))


                            ' Set points are written only when their text differs from NoString,
                            ' with two decimals.
                            If TempProfile.Rows(P).Item("TargetSP1").ToString <> NoString Then
                                SP1TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP1")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP2").ToString <> NoString Then
                                SP2TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP2")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP3").ToString <> NoString Then
                                SP3TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP3")), 2)
                            End If
                            If TempProfile.Rows(P).Item("TargetSP4").ToString <> NoString Then
                                SP4TxBx.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("TargetSP4")), 2)
                            End If

                            ' Row 1's wait condition and analog value follow the Ramp Time rules.
                            index = WaitCondCmboBx1.FindString(TempProfile.Rows(P).Item("WaitCond1").ToString)
                            WaitCondCmboBx1.SelectedIndex = index
                            If WaitCondCmboBx1.SelectedItem = "Wait Analog" Then
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                                ' The decimals follow ControlMain.F4Divisor1: 0 for 1, 1 for 10, 2
                                ' for 100, and 3 for anything else.
                                If ControlMain.F4Divisor1 = 1 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                ElseIf ControlMain.F4Divisor1 = 10 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)

                                ElseIf ControlMain.F4Divisor1 = 100 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                Else
                                    WaitValueTxBx1.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                End If

                            Else
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                            End If


                            ' As in Ramp Time, row 2 is reselected from WaitCond2 before its
                            ' analog test, so the test always reflects this step's stored value.
                            index = WaitCondCmboBx2.FindString(TempProfile.Rows(P).Item("WaitCond2").ToString)
                            WaitCondCmboBx2.SelectedIndex = index


                            If WaitCondCmboBx2.SelectedItem = "Wait Analog" Then
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                                ' Row 2's decimals follow ControlMain.F4Divisor2 with the same
                                ' mapping.
                                If ControlMain.F4Divisor2 = 1 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                ElseIf ControlMain.F4Divisor2 = 10 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)

                                ElseIf ControlMain.F4Divisor2 = 100 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                Else
                                    WaitValueTxBx2.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                End If

                            Else
                                ' Row 2's value controls are hidden for any condition other than
                                ' "Wait Analog".
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                            End If

                            ' Row 3 is also reselected from WaitCond3 before its analog test.
                            index = WaitCondCmboBx3.FindString(TempProfile.Rows(P).Item("WaitCond3").ToString)
                            WaitCondCmboBx3.SelectedIndex = index
                            If WaitCondCmboBx3.SelectedItem = "Wait Analog" Then
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                                ' Row 3's decimals follow ControlMain.F4Divisor3.
                                If ControlMain.F4Divisor3 = 1 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                ElseIf ControlMain.F4Divisor3 = 10 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)

                                ElseIf ControlMain.F4Divisor3 = 100 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                Else
                                    WaitValueTxBx3.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                End If

                            Else
                                ' Row 3's value controls are hidden for any condition other than
                                ' "Wait Analog".
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                            End If

                            ' Row 4's condition is selected from WaitCond4, but row 4 gets no
                            ' analog value handling.
                            index = WaitCondCmboBx4.FindString(TempProfile.Rows(P).Item("WaitCond4").ToString)
                            WaitCondCmboBx4.SelectedIndex = index
                        Catch
                        End Try

                    ' Soak hides the rate and set point fields and picks the control, wait and
                    ' guaranteed-soak layouts from F4ChannelNumber. It then fills the events, soak
                    ' enables, duration, deviations and all four wait conditions.
                    Case "Soak"
                        Try
                            ' Rate rows are hidden because a soak holds rather than ramps.
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' Set points are hidden for Soak; Ramp Rate is the case that shows
                            ' them again.
                            SP1Lbl.Visible = False
                            SP1TxBx.Visible = False
                            SP2Lbl.Visible = False
                            SP2TxBx.Visible = False
                            SP3Lbl.Visible = False
                            SP3TxBx.Visible = False
                            SP4Lbl.Visible = False
                            SP4TxBx.Visible = False

                            ' F4ChannelNumber 0 resets the control groups and reapplies the PV
                            ' mapping, as in the ramp cases.
                            If SetupInfoTemp.F4ChannelNumber = 0 AndAlso OffLineEditorFlag = False Then
                                ControlGrpBx1.Visible = False
                                ControlGrpBx2.Visible = False
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                                ' PV1Number 1 to 4 shows the matching group.
                                Select Case SetupInfoTemp.PV1Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV2Number uses the same mapping.
                                Select Case SetupInfoTemp.PV2Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV3Number uses the same mapping.
                                Select Case SetupInfoTemp.PV3Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select

                                ' PV4Number uses the same mapping.
                                Select Case SetupInfoTemp.PV4Number
                                    Case 0
                                    Case 1
                                        ControlGrpBx1.Visible = True
                                    Case 2
                                        ControlGrpBx2.Visible = True
                                    Case 3
                                        ControlGrpBx3.Visible = True
                                    Case 4
                                        ControlGrpBx4.Visible = True
                                End Select
                            End If

                            ' This condition is the same as in the ramp cases, written with an
                            ' extra pair of parentheses.
                            If (SetupInfoTemp.F4ChannelNumber < 4) And (SetupInfoTemp.F4ChannelNumber <> 0) Then

                                ' PID values are shown as stored plus 1 and stored plus 6.
                                If TempProfile.Rows(P).Item("Ch1PIDSet").ToString <> NoString Then
                                    PID1TxBx.Text = (TempProfile.Rows(P).Item("Ch1PIDSet") + 1).ToString
                                End If
                                If TempProfile.Rows(P).Item("Ch2PIDSet").ToString <> NoString Then
                                    PID2TxBx.Text = (TempProfile.Rows(P).Item("Ch2PIDSet") + 6).ToString
                                End If

                                ' In the F4 layout, Soak hides the wait group but still sets the
                                ' four wait rows and all eight event rows visible, and hides
                                ' control groups 3 and 4. The guaranteed-soak and deviation
                                ' controls are not touched in this branch.
                                WaitForGrpBx.Visible = False
                                WaitCondCmboBx1.Visible = True
                                WaitLbl1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitLbl2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitLbl3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl4.Visible = True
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
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                            ElseIf SetupInfoTemp.F4ChannelNumber = 0 Then
                                ' With no F4 channel, the wait group is hidden and all four
                                ' guaranteed-soak rows are shown.
                                WaitForGrpBx.Visible = False

                                GSoakLbl1.Visible = True
                                GSEnableLbl1.Visible = True
                                GuarSoak1CmboBx.Visible = True
                                GSoakLbl2.Visible = True
                                GSEnableLbl2.Visible = True
                                GuarSoak2CmboBx.Visible = True
                                GSoakLbl3.Visible = True
                                GSEnableLbl3.Visible = True
                                GuarSoak3CmboBx.Visible = True
                                GSoakLbl4.Visible = True
                                GSEnableLbl4.Visible = True
                                GuarSoak4CmboBx.Visible = True
                                ' Visible reads True only when the control and every parent
                                ' container are displayed. Each deviation label and box is
                                ' therefore shown only if its guaranteed-soak combo is actually on
                                ' screen at this point, not merely flagged visible above.
                                If GuarSoak1CmboBx.Visible Then
                                    GSDevLbl1.Visible = True
                                    GSDevTxBx1.Visible = True
                                End If
                                If GuarSoak2CmboBx.Visible Then
                                    GSDevLbl2.Visible = True
                                    GSDevTxBx2.Visible = True
                                End If
                                If GuarSoak3CmboBx.Visible Then
                                    GSDevLbl3.Visible = True
                                    GSDevTxBx3.Visible = True
                                End If
                                If GuarSoak4CmboBx.Visible Then
                                    GSDevLbl4.Visible = True
                                    GSDevTxBx4.Visible = True
                                End If
                            End If
                            ' Event outputs 1 to 8 are restored in both layouts.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' Guaranteed-soak enables 1 to 4 are restored by prefix match.
                            Val = TempProfile.Rows(P).Item("GuarSoakEnab1").ToString
                            index = GuarSoak1CmboBx.FindString(Val)
                            GuarSoak1CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab2").ToString
                            index = GuarSoak2CmboBx.FindString(Val)
                            GuarSoak2CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab3").ToString
                            index = GuarSoak3CmboBx.FindString(Val)
                            GuarSoak3CmboBx.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("GuarSoakEnab4").ToString
                            index = GuarSoak4CmboBx.FindString(Val)
                            GuarSoak4CmboBx.SelectedIndex = index

                            ' Soak reads its duration from Hours, Minutes and Seconds as raw text.
                            HourTxBx.Text = TempProfile.Rows(P).Item("Hours").ToString
                            MinTxBx.Text = TempProfile.Rows(P).Item("Minutes").ToString
                            SecTxBx.Text = TempProfile.Rows(P).Item("Seconds").ToString

                            ' row holds the step's DataRow. IsNull lets each deviation be skipped
                            ' when its cell is DBNull, so CDbl is never given DBNull; in that case
                            ' the box keeps the previous step's text.
                            Dim row = TempProfile.Rows(P)


                            ' A deviation is shown with two decimals, so a stored 0.5 becomes
                            ' 0.50.
                            If Not row.IsNull("GuarSoakDev1") Then
                                GSDevTxBx1.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("GuarSoakDev1")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev2") Then
                                GSDevTxBx2.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("GuarSoakDev2")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev3") Then
                                GSDevTxBx3.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("GuarSoakDev3")), 2)
                            End If
                            If Not row.IsNull("GuarSoakDev4") Then
                                GSDevTxBx4.Text = FormatNumber(CDbl(TempProfile.Rows(P).Item("GuarSoakDev4")), 2)
                            End If


                            ' Row 1's wait condition is reselected, and its analog value is shown
                            ' only for "Wait Analog", as in Ramp Rate.
                            index = WaitCondCmboBx1.FindString(TempProfile.Rows(P).Item("WaitCond1").ToString)
                            WaitCondCmboBx1.SelectedIndex = index
                            If WaitCondCmboBx1.SelectedItem = "Wait Analog" Then
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                                ' The decimals follow ControlMain.F4Divisor1: 1 gives 0, 10 gives
                                ' 1, 100 gives 2, and anything else gives 3.
                                If ControlMain.F4Divisor1 = 1 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                ElseIf ControlMain.F4Divisor1 = 10 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)

                                ElseIf ControlMain.F4Divisor1 = 100 Then
                                    WaitValueTxBx1.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                Else
                                    WaitValueTxBx1.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue1").ToString)
                                End If

                            Else
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                            End If

                            ' Row 2 is reselected from WaitCond2 before its analog test.
                            index = WaitCondCmboBx2.FindString(TempProfile.Rows(P).Item("WaitCond2").ToString)
                            WaitCondCmboBx2.SelectedIndex = index


                            If WaitCondCmboBx2.SelectedItem = "Wait Analog" Then
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                                ' Row 2 uses ControlMain.F4Divisor2 for its decimals.
                                If ControlMain.F4Divisor2 = 1 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                ElseIf ControlMain.F4Divisor2 = 10 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)

                                ElseIf ControlMain.F4Divisor2 = 100 Then
                                    WaitValueTxBx2.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                Else
                                    WaitValueTxBx2.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue2").ToString)
                                End If

                            Else
                                ' Row 2's value controls are hidden for any other condition.
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                            End If

                            ' Row 3 is reselected from WaitCond3 before its analog test.
                            index = WaitCondCmboBx3.FindString(TempProfile.Rows(P).Item("WaitCond3").ToString)
                            WaitCondCmboBx3.SelectedIndex = index
                            If WaitCondCmboBx3.SelectedItem = "Wait Analog" Then
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                                ' Row 3 uses ControlMain.F4Divisor3 for its decimals.
                                If ControlMain.F4Divisor3 = 1 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                ElseIf ControlMain.F4Divisor3 = 10 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.0}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)

                                ElseIf ControlMain.F4Divisor3 = 100 Then
                                    WaitValueTxBx3.Text = String.Format("{0:0.00}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                Else
                                    WaitValueTxBx3.Text = String.Format("{0:0.000}", TempProfile.Rows(P).Item("WaitAnlgValue3").ToString)
                                End If

                            Else
                                ' Row 3's value controls are hidden for any other condition.
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                            End If

                            ' Row 4 is selected without any analog value handling.
                            index = WaitCondCmboBx4.FindString(TempProfile.Rows(P).Item("WaitCond4").ToString)
                            WaitCondCmboBx4.SelectedIndex = index


                        Catch
                        End Try

                    ' Jump restores the events and the three jump fields and hides the
                    ' guaranteed-soak and deviation controls. Control, wait and rate visibility
                    ' are left as the previous step set them.
                    Case "Jump"
                        Try
                            ' Event outputs 1 to 8 are loaded by prefix match.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' JumpCount, JumpStep and JumpProfile are copied as raw text, so a
                            ' DBNull cell shows as empty.
                            JumpCntTxBx.Text = TempProfile.Rows(P).Item("JumpCount").ToString
                            JumpStepTxBx.Text = TempProfile.Rows(P).Item("JumpStep").ToString
                            JumpProfileTxBx.Text = TempProfile.Rows(P).Item("JumpProfile").ToString

                            ' Deviation controls are hidden because a jump has no soak deviation.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' All four guaranteed-soak rows are hidden.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False

                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False

                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False

                        Catch
                        End Try


                    ' End shows EndGrpBx in place of the control groups, fills the eight event
                    ' outputs and the four end actions, and hides the guaranteed-soak controls.
                    Case "End"
                        Try
                            ' EndCmboBx2 is hidden only when OutButton2 is anything other than
                            ' "Not Used" and an F4 channel exists; both tests are evaluated
                            ' because of And. This case never sets the combo visible again.
                            If (SetupInfoTemp.OutButton2 <> "Not Used") And (SetupInfoTemp.F4ChannelNumber <> 0) Then
                                EndCmboBx2.Visible = False
                            End If

                            ' EndGrpBx is moved onto ControlGrpBx1's position before the control
                            ' groups are hidden, so it fills the space they free. Nothing in this
                            ' handler moves it back when another step is selected.
                            EndGrpBx.Location = ControlGrpBx1.Location
                            'Hides the control groups on this form
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            ' The wait group is hidden as well, so only the end group remains in
                            ' that area.
                            WaitForGrpBx.Visible = False
                            EndGrpBx.Visible = True

                            ' Event outputs 1 to 8 are restored by prefix match.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' EndStep1 to EndStep4 fill the end combos by prefix match. EndCmboBx2
                            ' is filled even when it was hidden above, so its stored value stays
                            ' selected.
                            Val = TempProfile.Rows(P).Item("EndStep1").ToString
                            index = EndCmboBx1.FindString(Val)
                            EndCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EndStep2").ToString
                            index = EndCmboBx2.FindString(Val)
                            EndCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EndStep3").ToString
                            index = EndCmboBx3.FindString(Val)
                            EndCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EndStep4").ToString
                            index = EndCmboBx4.FindString(Val)
                            EndCmboBx4.SelectedIndex = index

                            ' Deviation controls are hidden for End steps.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' Guaranteed-soak rows are hidden for End steps.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False

                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False

                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False

                        Catch
                        End Try

                    ' Wait For hides the rate, time, deviation and control groups and moves the
                    ' wait group into the control groups' place. It shows or hides each of the
                    ' four wait rows by input status, then fills the events, wait conditions and
                    ' wait values.
                    Case "Wait For"
                        Try
                            ' The rate rows are hidden.
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' The time group is hidden; Wait Time is the case that shows it.
                            TimeGrpBx.Visible = False

                            ' Deviation boxes and labels are hidden. The guaranteed-soak rows are
                            ' not touched in this case.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' All four control groups are hidden to make room for the wait group.
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False

                            ' WaitForGrpBx is moved to ControlGrpBx1's position, and the new
                            ' location persists for every later step type that shows the wait
                            ' group.
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            ' A row whose InputEvent status equals 246 has its condition combo,
                            ' value label, value box and row label hidden; any other status shows
                            ' all four. Each row is decided independently, so hiding row 1 does
                            ' not affect rows 2 to 4.
                            If InputEvent1Status = 246 Then
                                WaitCondCmboBx1.Visible = False
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                                WaitLbl1.Visible = False
                            Else
                                WaitCondCmboBx1.Visible = True
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                                WaitLbl1.Visible = True
                            End If
                            ' Row 2 uses InputEvent2Status with the same 246 test.
                            If InputEvent2Status = 246 Then
                                WaitCondCmboBx2.Visible = False
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                                WaitLbl2.Visible = False
                            Else
                                WaitCondCmboBx2.Visible = True
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                                WaitLbl2.Visible = True
                            End If
                            ' Row 3 uses InputEvent3Status with the same 246 test.
                            If InputEvent3Status = 246 Then
                                WaitCondCmboBx3.Visible = False
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                                WaitLbl3.Visible = False
                            Else
                                WaitCondCmboBx3.Visible = True
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                                WaitLbl3.Visible = True
                            End If
                            ' Row 4 uses InputEvent4Status with the same 246 test.
                            If InputEvent4Status = 246 Then
                                WaitCondCmboBx4.Visible = False
                                WaitValueLbl4.Visible = False
                                WaitValueTxBx4.Visible = False
                                WaitLbl4.Visible = False
                            Else
                                WaitCondCmboBx4.Visible = True
                                WaitValueLbl4.Visible = True
                                WaitValueTxBx4.Visible = True
                                WaitLbl4.Visible = True
                            End If

                            ' The group is shown only after its rows have been configured.
                            WaitForGrpBx.Visible = True

                            ' This is the same guard as at the top of the handler: "Wait For" is
                            ' inserted at position 7 only while the combo has exactly seven items.
                            If StepTypeCmboBx.Items.Count = 7 Then
                                StepTypeCmboBx.Items.Insert(7, "Wait For")
                            End If

                            ' Event outputs 1 to 8 are restored by prefix match.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut3").ToString
                            index = EventCmboBx3.FindString(Val)
                            EventCmboBx3.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut4").ToString
                            index = EventCmboBx4.FindString(Val)
                            EventCmboBx4.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut5").ToString
                            index = EventCmboBx5.FindString(Val)
                            EventCmboBx5.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut6").ToString
                            index = EventCmboBx6.FindString(Val)
                            EventCmboBx6.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut7").ToString
                            index = EventCmboBx7.FindString(Val)
                            EventCmboBx7.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut8").ToString
                            index = EventCmboBx8.FindString(Val)
                            EventCmboBx8.SelectedIndex = index

                            ' Row 1's value controls are hidden when the stored condition text is
                            ' exactly "None", ControlMain.InputEvent1Status equals 61, or
                            ' InputEvent1Status equals 246, and shown otherwise. This decision runs
                            ' after the 246 check above and uses the stored text rather than the
                            ' combo selection.
                            Val = TempProfile.Rows(P).Item("WaitCond1").ToString
                            index = WaitCondCmboBx1.FindString(Val)
                            If Val = "None" Or ControlMain.InputEvent1Status = 61 Or InputEvent1Status = 246 Then
                                WaitValueLbl1.Visible = False
                                WaitValueTxBx1.Visible = False
                            Else
                                WaitValueLbl1.Visible = True
                                WaitValueTxBx1.Visible = True
                            End If

                            ' Row 1's selection is applied after its visibility decision, while
                            ' rows 2 to 4 select first. The visibility itself depends only on Val
                            ' and the status, not on the selection.
                            WaitCondCmboBx1.SelectedIndex = index

                            ' Row 2 follows the same "None", status 61 or 246 rule, using
                            ' ControlMain.InputEvent2Status and InputEvent2Status.
                            Val = TempProfile.Rows(P).Item("WaitCond2").ToString
                            index = WaitCondCmboBx2.FindString(Val)
                            WaitCondCmboBx2.SelectedIndex = index
                            If Val = "None" Or ControlMain.InputEvent2Status = 61 Or InputEvent2Status = 246 Then
                                WaitValueLbl2.Visible = False
                                WaitValueTxBx2.Visible = False
                            Else
                                WaitValueLbl2.Visible = True
                                WaitValueTxBx2.Visible = True
                            End If

                            ' Row 3 follows the same rule, using ControlMain.InputEvent3Status and InputEvent3Status.
                            Val = TempProfile.Rows(P).Item("WaitCond3").ToString
                            index = WaitCondCmboBx3.FindString(Val)
                            WaitCondCmboBx3.SelectedIndex = index
                            If Val = "None" Or ControlMain.InputEvent3Status = 61 Or InputEvent3Status = 246 Then
                                WaitValueLbl3.Visible = False
                                WaitValueTxBx3.Visible = False
                            Else
                                WaitValueLbl3.Visible = True
                                WaitValueTxBx3.Visible = True
                            End If

                            ' Row 4 follows the same rule, using ControlMain.InputEvent4Status and InputEvent4Status.
                            Val = TempProfile.Rows(P).Item("WaitCond4").ToString
                            index = WaitCondCmboBx4.FindString(Val)
                            WaitCondCmboBx4.SelectedIndex = index
                            If Val = "None" Or ControlMain.InputEvent4Status = 61 Or InputEvent4Status = 246 Then
                                WaitValueLbl4.Visible = False
                                WaitValueTxBx4.Visible = False
                            Else
                                WaitValueLbl4.Visible = True
                                WaitValueTxBx4.Visible = True
                            End If

                            ' Wait values for all four rows are copied as raw text whether or not
                            ' their boxes are visible, so hidden boxes still carry the stored
                            ' value.
                            WaitValueTxBx1.Text = TempProfile.Rows(P).Item("WaitValue1").ToString
                            WaitValueTxBx2.Text = TempProfile.Rows(P).Item("WaitValue2").ToString
                            WaitValueTxBx3.Text = TempProfile.Rows(P).Item("WaitValue3").ToString
                            WaitValueTxBx4.Text = TempProfile.Rows(P).Item("WaitValue4").ToString

                        Catch
                        End Try

                    ' Autostart shows the autostart group, fills its mode, day of week, month and
                    ' time fields, and hides the guaranteed-soak and deviation controls. Unlike
                    ' the other cases, its Catch names the exception, but it still does nothing
                    ' with it.
                    Case "Autostart"
                        Try
                            AutostartGpBx.Visible = True
                            'Combo Box values begin with 0
                            Val = TempProfile.Rows(P).Item("AutoStart").ToString
                            ' The AutoStart text picks the mode entry by prefix match.
                            index = DayDateCmboBx.FindString(Val)
                            DayDateCmboBx.SelectedIndex = index

                            ' The day of week is filled and shown only when the mode text is not
                            ' exactly "Date"; for "Date" the day-of-week combo is hidden instead.
                            If Val <> "Date" Then
                                DayOfWeekCmboBx.Visible = True
                                Val = TempProfile.Rows(P).Item("AutoStartDOW").ToString
                                index = DayOfWeekCmboBx.FindString(Val)
                                DayOfWeekCmboBx.SelectedIndex = index
                            Else
                                DayOfWeekCmboBx.Visible = False
                            End If

                            ' The month is filled in both modes.
                            Val = TempProfile.Rows(P).Item("AutoStartMONTH").ToString
                            index = MonthCmboBx.FindString(Val)
                            MonthCmboBx.SelectedIndex = index

                            ' Hour, minute, second, year and day are copied as raw text, so a
                            ' DBNull cell shows as empty.
                            AutoHourTxBx.Text = TempProfile.Rows(P).Item("AutoStartHR").ToString
                            AutoMinuteTxBx.Text = TempProfile.Rows(P).Item("AutoStartMIN").ToString
                            AutoSecondTxBx.Text = TempProfile.Rows(P).Item("AutoStartSEC").ToString
                            AutoYearTxBx.Text = TempProfile.Rows(P).Item("AutoStartYEAR").ToString
                            AutoDayTxBx.Text = TempProfile.Rows(P).Item("AutoStartDAY").ToString


                            ' Deviation controls are hidden.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' Guaranteed-soak rows are hidden.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False
                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False
                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False
                        Catch ex As Exception
                        End Try


                    ' Wait Event shows only wait rows 1 and 2 and event rows 1 and 2, hides the
                    ' control groups and rate fields, and fills those two events and two
                    ' conditions. Rows 3 and 4 keep their previous visibility and values.
                    Case "Wait Event"
                        Try
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' The wait group is shown without moving it, so it appears wherever
                            ' Wait For last placed it, or at its initial position.
                            WaitForGrpBx.Visible = True

                            WaitCondCmboBx1.Visible = True
                            WaitLbl1.Visible = True

                            WaitCondCmboBx2.Visible = True
                            WaitLbl2.Visible = True

                            EventCmboBx1.Visible = True
                            EventOutLbl1.Visible = True

                            EventCmboBx2.Visible = True
                            EventOutLbl2.Visible = True

                            ' All four control groups are hidden.
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False

                            ' Only event outputs 1 and 2 are loaded for this step type.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            ' The conditions are matched by prefix. Wait values are not loaded for
                            ' this step type, so the value boxes keep their previous text.
                            index = WaitCondCmboBx1.FindString(TempProfile.Rows(P).Item("WaitCond1").ToString)
                            WaitCondCmboBx1.SelectedIndex = index

                            index = WaitCondCmboBx2.FindString(TempProfile.Rows(P).Item("WaitCond2").ToString)
                            WaitCondCmboBx2.SelectedIndex = index


                            ' Deviation controls are hidden.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' Guaranteed-soak rows are hidden.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False
                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False
                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False
                        Catch
                        End Try

                    ' Wait Process hides the rates, control groups and time group, shows the wait
                    ' group, and loads events 1 and 2 and wait values 1 and 2. It loads no wait
                    ' conditions, so the condition combos keep the previous step's selection.
                    Case "Wait Process"
                        Try
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' All four control groups are hidden.
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False

                            TimeGrpBx.Visible = False


                            ' The wait group is shown at its current location.
                            WaitForGrpBx.Visible = True


                            ' Only event outputs 1 and 2 are loaded.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            ' Wait values 1 and 2 are copied as raw text.
                            WaitValueTxBx1.Text = TempProfile.Rows(P).Item("WaitValue1").ToString
                            WaitValueTxBx2.Text = TempProfile.Rows(P).Item("WaitValue2").ToString

                            ' Deviation controls are hidden.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' Guaranteed-soak rows are hidden.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False
                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False
                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False
                        Catch
                        End Try

                    ' Wait Both does what Wait Process does and also selects wait conditions 1 and
                    ' 2 from the row.
                    Case "Wait Both"

                        Try
                            RampRate1TxBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate4TxBx.Visible = False
                            RampRatelbl4.Visible = False

                            ' The time group is hidden.
                            TimeGrpBx.Visible = False

                            WaitForGrpBx.Visible = True

                            ' All four control groups are hidden.
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False

                            ' Only event outputs 1 and 2 are loaded.
                            Val = TempProfile.Rows(P).Item("EventOut1").ToString
                            index = EventCmboBx1.FindString(Val)
                            EventCmboBx1.SelectedIndex = index

                            Val = TempProfile.Rows(P).Item("EventOut2").ToString
                            index = EventCmboBx2.FindString(Val)
                            EventCmboBx2.SelectedIndex = index

                            ' Conditions 1 and 2 are selected by prefix from WaitCond1 and
                            ' WaitCond2.
                            index = WaitCondCmboBx1.FindString(TempProfile.Rows(P).Item("WaitCond1").ToString)
                            WaitCondCmboBx1.SelectedIndex = index

                            index = WaitCondCmboBx2.FindString(TempProfile.Rows(P).Item("WaitCond2").ToString)
                            WaitCondCmboBx2.SelectedIndex = index

                            ' Wait values 1 and 2 are copied as raw text.
                            WaitValueTxBx1.Text = TempProfile.Rows(P).Item("WaitValue1").ToString
                            WaitValueTxBx2.Text = TempProfile.Rows(P).Item("WaitValue2").ToString


                            ' Deviation controls are hidden.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False

                            ' Guaranteed-soak rows are hidden.
                            GSoakLbl1.Visible = False
                            GSEnableLbl1.Visible = False
                            GuarSoak1CmboBx.Visible = False
                            GSoakLbl2.Visible = False
                            GSEnableLbl2.Visible = False
                            GuarSoak2CmboBx.Visible = False
                            GSoakLbl3.Visible = False
                            GSEnableLbl3.Visible = False
                            GuarSoak3CmboBx.Visible = False
                            GSoakLbl4.Visible = False
                            GSEnableLbl4.Visible = False
                            GuarSoak4CmboBx.Visible = False
                        Catch
                        End Try

                    ' Wait Time has no Try of its own. An exception in any read here reaches the
                    ' outer Catch, and the save calls at the end are skipped for this selection.
                    Case "Wait Time"
                        ' The time group is shown and the month label hidden. Event rows 3 to 8
                        ' are hidden, while rows 1 and 2 keep their previous visibility.
                        TimeGrpBx.Visible = True
                        MonthLbl.Visible = False

                        EventCmboBx3.Visible = False
                        EventOutLbl3.Visible = False

                        EventCmboBx4.Visible = False
                        EventOutLbl4.Visible = False

                        EventCmboBx5.Visible = False
                        EventOutLbl5.Visible = False

                        EventCmboBx6.Visible = False
                        EventOutLbl6.Visible = False

                        EventCmboBx7.Visible = False
                        EventOutLbl7.Visible = False

                        EventCmboBx8.Visible = False
                        EventOutLbl8.Visible = False

                        ' Deviation controls are hidden.
                        GSDevTxBx1.Visible = False
                        GSDevTxBx2.Visible = False
                        GSDevTxBx3.Visible = False
                        GSDevTxBx4.Visible = False
                        GSDevLbl1.Visible = False
                        GSDevLbl2.Visible = False
                        GSDevLbl3.Visible = False
                        GSDevLbl4.Visible = False

                        ' Guaranteed-soak rows are hidden.
                        GSoakLbl1.Visible = False
                        GSEnableLbl1.Visible = False
                        GuarSoak1CmboBx.Visible = False
                        GSoakLbl2.Visible = False
                        GSEnableLbl2.Visible = False
                        GuarSoak2CmboBx.Visible = False
                        GSoakLbl3.Visible = False
                        GSEnableLbl3.Visible = False
                        GuarSoak3CmboBx.Visible = False
                        GSoakLbl4.Visible = False
                        GSEnableLbl4.Visible = False
                        GuarSoak4CmboBx.Visible = False

                        ' All four control groups are hidden.
                        ControlGrpBx1.Visible = False
                        ControlGrpBx2.Visible = False
                        ControlGrpBx3.Visible = False
                        ControlGrpBx4.Visible = False


                        ' Only event outputs 1 and 2 are loaded.
                        Val = TempProfile.Rows(P).Item("EventOut1").ToString
                        index = EventCmboBx1.FindString(Val)
                        EventCmboBx1.SelectedIndex = index

                        Val = TempProfile.Rows(P).Item("EventOut2").ToString
                        index = EventCmboBx2.FindString(Val)
                        EventCmboBx2.SelectedIndex = index

                        ' The duration comes from Hours, Minutes and Seconds as raw text.
                        HourTxBx.Text = TempProfile.Rows(P).Item("Hours").ToString
                        MinTxBx.Text = TempProfile.Rows(P).Item("Minutes").ToString
                        SecTxBx.Text = TempProfile.Rows(P).Item("Seconds").ToString
                        ' The autostart group is shown for this step type too, and its day-of-week
                        ' combo is filled below. The mode and month combos are not loaded here.
                        AutostartGpBx.Visible = True
                        ' AutoStartDAY holds a numeric code. The Select translates the known codes
                        ' into the names used for the lookup; for example, "1565" becomes "Sunday"
                        ' and "1566" becomes "Week Days". Any other text is left unchanged and
                        ' passed to FindString as is.
                        Val = TempProfile.Rows(P).Item("AutoStartDAY").ToString
                        Select Case Val
                            Case "1567"
                                Val = "Every Day"
                            Case "1566"
                                Val = "Week Days"
                            Case "1565"
                                Val = "Sunday"
                            Case "1559"
                                Val = "Monday"
                            Case "1560"
                                Val = "Tuesday"
                            Case "1561"
                                Val = "Wednesday"
                            Case "1562"
                                Val = "Thursday"
                            Case "1563"
                                Val = "Friday"
                            Case "1564"
                                Val = "Saturday"
                        End Select

                        ' Prefix matching means the translated name selects the first item that
                        ' begins with it. A value with no match gives -1 and clears the selection.
                        index = DayOfWeekCmboBx.FindString(Val)
                        DayOfWeekCmboBx.SelectedIndex = index

                End Select
            Catch
            End Try
        End If
    End Sub

#End Region

End Class
