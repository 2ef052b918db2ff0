Imports System.Threading.Thread

Imports System.Configuration.ConfigurationManager
Imports Profile.Data
Imports MBAXPLib

Imports Profile.Database


Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements Profile.Utility.IProfileEditor

    ''' <summary>
    ''' Runs whenever the step type selection changes, including changes made from code. It first
    ''' records the chosen type against the selected step. It then lays out the editor panels for
    ''' that type and for the controller described by SetupInfoTemp.F4ChannelNumber. That number
    ''' splits every branch below into three groups: exactly 0, below 4 but not 0, and 4 or above.
    ''' An exception anywhere in the outer Try ends the rest of the handler without a message, so
    ''' the layout stays wherever it had got to.
    ''' </summary>
    Private Sub StepTypeCmboBx_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StepTypeCmboBx.SelectedIndexChanged
        ' Selections made before IsLoaded becomes true do nothing here, for example while the form
        ' is still filling its combo boxes or setting their starting indexes. That includes the
        ' first recording of a step type and the panel layout.
        If IsLoaded Then
            Try
                ' SelectForm.Used is handed the form's shared setup, data, communication and
                ' settings objects together with Me. It runs before any of them is read below, on
                ' every type change after loading.
                SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, _
                                Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, _
                                Variables, Analog, Database, ReportSettingsTemp, [Tolerance], PidSets)

                ' A cleared selection (index -1) skips both the menu extension and all of the
                ' recording and layout below, so the form keeps its current panels.
                If StepTypeCmboBx.SelectedIndex > -1 Then

                    ' This inner Try is separate from the outer one. A failure while extending the
                    ' menu only skips the remaining insertions, and the recording and layout below
                    ' still run.
                    Try
                        ' Trace of the menu extension, with the combo holding its base 7 items.
                        ' For channel 2, the first If is skipped and the second appends "Wait
                        ' For", giving 8 items. For channel 5, the Else appends the four wait
                        ' types, giving 11. For channel 0 with a step selected, "Wait For" is
                        ' appended here, and the Else below then finds 8 items and adds nothing.
                        ' For channel 0 with no step selected, the Else adds nothing, so the count
                        ' stays 7 until a later pass with a step selected.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            If StepLstBx.SelectedIndex > -1 Then
                                ' The exact count of 7 is what keeps the insertion to one pass.
                                ' After it the count is 8 or 11, so every later selection change
                                ' skips these inserts. Inserting at index 7 when there are 7 items
                                ' appends at the end, so the index of the item the user just
                                ' picked does not shift.
                                If StepTypeCmboBx.Items.Count = 7 Then
                                    StepTypeCmboBx.Items.Insert(7, "Wait For")
                                End If
                            End If
                        End If
                        ' VB "And" evaluates both comparisons, and the test is true for any number
                        ' below 4 except 0, negative values included. The Else therefore covers 0
                        ' as well as 4 and above, which is why the channel-0 case above can reach
                        ' it.
                        If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            If StepTypeCmboBx.Items.Count = 7 Then
                                StepTypeCmboBx.Items.Insert(7, "Wait For")
                            End If
                        Else
                            If StepTypeCmboBx.Items.Count = 7 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                StepTypeCmboBx.Items.Insert(7, "Wait Event")
                                StepTypeCmboBx.Items.Insert(8, "Wait Process")
                                StepTypeCmboBx.Items.Insert(9, "Wait Both")
                                StepTypeCmboBx.Items.Insert(10, "Wait Time")
                            End If
                        End If

                    Catch
                    End Try

                End If

                ' The selection is checked again because the menu extension above runs inside its
                ' own Try and may have ended early. Everything from here to the end of the Select
                ' needs a selected type.
                If StepTypeCmboBx.SelectedIndex > -1 Then
                    Dim row As Integer
                    ' A step whose row already holds this type was just picked in the step list,
                    ' while the boxes still show the step seen before: those are not saved into it.
                    Dim TypeChosen As Boolean = True
                    If StepLstBx.SelectedIndex > -1 Then
                        TypeChosen = TempProfile.Rows(StepLstBx.SelectedIndex)("StepType").ToString <> StepTypeCmboBx.SelectedItem.ToString

                        ' The list entry shows the type name, and the same list position is used
                        ' as the row number in TempProfile. The step list and the table rows must
                        ' therefore stay in the same order, one entry per row. If no step is
                        ' selected, nothing is recorded, but the layout below still changes.
                        StepLstBx.Items.Item(StepLstBx.SelectedIndex) = StepTypeCmboBx.SelectedItem.ToString
                        row = StepLstBx.SelectedIndex
                        ' SelectedItem is stored as it stands in the "StepType" column, so that
                        ' column holds exactly the strings the Select Case below compares against.
                        TempProfile.Rows(row)("StepType") = StepTypeCmboBx.SelectedItem
                    End If

                    ' The two save routines run here only when the step list has entries and the
                    ' type was chosen for the step, while the panels are still laid out for the
                    ' previous selection. They run again after the Select Case, so they see the
                    ' controls both before and after the new layout.
                    If StepLstBx.Items.Count > 0 And TypeChosen Then

                        SaveCmboBxValues(TempProfile)
                        SaveTextBxValues(TempProfile)
                    End If
                    ' Offline there is no controller to ask, so the control groups follow the
                    ' channel group alone. Channel 0 shows all four groups and channels below 4
                    ' show two. Four and above show two groups but hide event outputs 3 to 8 and
                    ' their labels, leaving only the first two event outputs.
                    If OffLineEditorFlag = True Then
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ControlGrpBx1.Visible = True
                            ControlGrpBx2.Visible = True
                            ControlGrpBx3.Visible = True
                            ControlGrpBx4.Visible = True
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            ControlGrpBx1.Visible = True
                            ControlGrpBx2.Visible = True
                        Else
                            ControlGrpBx1.Visible = True
                            ControlGrpBx2.Visible = True
                            EventCmboBx3.Visible = False
                            EventCmboBx4.Visible = False
                            EventCmboBx5.Visible = False
                            EventCmboBx6.Visible = False
                            EventCmboBx7.Visible = False
                            EventCmboBx8.Visible = False
                            EventOutLbl3.Visible = False
                            EventOutLbl4.Visible = False
                            EventOutLbl5.Visible = False
                            EventOutLbl6.Visible = False
                            EventOutLbl7.Visible = False
                            EventOutLbl8.Visible = False
                        End If
                    End If

                    ' Online, ProfileGroup.View receives the setup info, this form and ControlMain
                    ' before the per-type layout. Several cases call it again partway through. The
                    ' lines after each call override or read the control states as they stand at
                    ' that point, so moving a call changes the result.
                    If OffLineEditorFlag = False Then
                        ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                    End If

                    ' SelectedItem is compared with each string literal, so the menu texts must
                    ' match these Case strings exactly. The first matching Case wins. A type with
                    ' no matching Case changes no panels here but still reaches the saves after
                    ' the Select.
                    Select Case StepTypeCmboBx.SelectedItem
                        ' The placeholder entry hides every type-specific group, field and
                        ' guaranteed-soak control, so no inputs are shown until a real type is
                        ' chosen.
                        Case "Select Step Type"
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False

                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            AutostartGpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = False
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False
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

                            ' Offline, the event and guaranteed-soak combos are set back to their
                            ' first entry. Each assignment that changes an index raises that
                            ' combo's own SelectedIndexChanged handler.
                            If OffLineEditorFlag = True Then
                                EventCmboBx1.SelectedIndex = 0
                                EventCmboBx2.SelectedIndex = 0
                                EventCmboBx3.SelectedIndex = 0
                                EventCmboBx4.SelectedIndex = 0
                                EventCmboBx5.SelectedIndex = 0
                                EventCmboBx6.SelectedIndex = 0
                                EventCmboBx7.SelectedIndex = 0
                                EventCmboBx8.SelectedIndex = 0
                                GuarSoak1CmboBx.SelectedIndex = 0
                                GuarSoak2CmboBx.SelectedIndex = 0
                                GuarSoak3CmboBx.SelectedIndex = 0
                                GuarSoak4CmboBx.SelectedIndex = 0
                            End If
                        ' An instant change uses setpoints and time but no ramp rates. All four
                        ' rate fields are hidden, all four setpoints are shown, and the time group
                        ' is shown.
                        Case "Instant Change"
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = True

                            ' This call comes after the jump, end and time groups are set and
                            ' before the rate and setpoint fields. The lines that follow decide
                            ' those fields whatever View left.
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            End If
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            RampRatelbl2.Visible = False
                            RampRate2TxBx.Visible = False
                            RampRatelbl3.Visible = False
                            RampRate3TxBx.Visible = False
                            RampRatelbl4.Visible = False
                            RampRate4TxBx.Visible = False

                            SP1TxBx.Visible = True
                            SP2TxBx.Visible = True
                            SP3TxBx.Visible = True
                            SP4TxBx.Visible = True
                            SP1Lbl.Visible = True
                            SP2Lbl.Visible = True
                            SP3Lbl.Visible = True
                            SP4Lbl.Visible = True
                            ' For channels below 4 (not 0), the wait-for group is shown alongside
                            ' the step and control groups 3 and 4 are hidden, so only two channels
                            ' are edited. Every other channel count hides the wait-for group for
                            ' this type.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then

                                WaitForGrpBx.Visible = True
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                            Else
                                WaitForGrpBx.Visible = False
                            End If
                            ' The autostart group appears only for channel 0. This same rule
                            ' repeats in the ramp, soak, jump and end cases.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            Else
                                AutostartGpBx.Visible = False
                            End If

                            ' Offline, this re-shows the control groups after the lines above.
                            ' Channel 0 gets all four groups and any other count gets groups 1 and
                            ' 2, overriding the hiding for channels below 4 a few lines earlier.
                            If OffLineEditorFlag = True Then
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                    ControlGrpBx3.Visible = True
                                    ControlGrpBx4.Visible = True
                                Else
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True

                                End If
                            End If
                            ' Guaranteed-soak deviation fields, labels and enable combos are
                            ' hidden for every channel count in this case.
                            GSDevTxBx1.Visible = False
                            GSDevTxBx2.Visible = False
                            GSDevTxBx3.Visible = False
                            GSDevTxBx4.Visible = False
                            GSDevLbl1.Visible = False
                            GSDevLbl2.Visible = False
                            GSDevLbl3.Visible = False
                            GSDevLbl4.Visible = False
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
                        ' A ramp-time step shows the time group and all four setpoints but hides
                        ' ramp-rate field 1. The per-channel branch below decides the PID, wait
                        ' and event controls.
                        Case "Ramp Time"

                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False

                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            Else
                                AutostartGpBx.Visible = False
                            End If
                            TimeGrpBx.Visible = True

                            ' Online View runs before the setpoint and per-channel lines, so those
                            ' lines take precedence over whatever it set.
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            End If
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            SP1TxBx.Visible = True
                            SP2TxBx.Visible = True
                            SP3TxBx.Visible = True
                            SP4TxBx.Visible = True
                            SP1Lbl.Visible = True
                            SP2Lbl.Visible = True
                            SP3Lbl.Visible = True
                            SP4Lbl.Visible = True
                            ' For channels below 4 (not 0), two PID fields are shown and the
                            ' second ramp rate is hidden. The wait condition combos and labels for
                            ' all four rows are made visible while the wait-for group itself is
                            ' hidden. The guaranteed-soak controls are hidden as well.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                WaitForGrpBx.Visible = False
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False

                                PID1TxBx.Visible = True
                                PID2TxBx.Visible = True
                                PID1Lbl.Visible = True
                                PID2Lbl.Visible = True
                                RampRate2TxBx.Visible = False
                                RampRatelbl2.Visible = False
                                WaitCondCmboBx1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl1.Visible = True
                                WaitLbl2.Visible = True
                                WaitLbl3.Visible = True
                                WaitLbl4.Visible = True

                                GSDevTxBx1.Visible = False
                                GSDevTxBx2.Visible = False
                                GSDevTxBx3.Visible = False
                                GSDevTxBx4.Visible = False
                                GSDevLbl1.Visible = False
                                GSDevLbl2.Visible = False
                                GSDevLbl3.Visible = False
                                GSDevLbl4.Visible = False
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

                            Else
                                ' Channel 0 only hides the wait-for group here. For 4 and above,
                                ' event outputs 1 and 2 are shown and 3 to 8 are hidden, and
                                ' control groups 1 and 2 follow ZoneButton1 and ZoneButton2.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    WaitForGrpBx.Visible = False
                                Else
                                    If SetupInfoTemp.OutButton1 = "Used" Then
                                        EventCmboBx1.Visible = True
                                    Else
                                        EventCmboBx1.Visible = True
                                    End If
                                    If SetupInfoTemp.OutButton2 = "Used" Then
                                        EventCmboBx2.Visible = True
                                    Else
                                        EventCmboBx2.Visible = True
                                    End If

                                    EventCmboBx3.Visible = False
                                    EventCmboBx4.Visible = False
                                    EventCmboBx5.Visible = False
                                    EventCmboBx6.Visible = False
                                    EventCmboBx7.Visible = False
                                    EventCmboBx8.Visible = False

                                    ' A control group is shown only when its zone setting equals
                                    ' "YES". Any other value, including an empty one, hides it.
                                    If SetupInfoTemp.ZoneButton1 = "YES" Then
                                        ControlGrpBx1.Visible = True
                                    Else
                                        ControlGrpBx1.Visible = False
                                    End If
                                    If SetupInfoTemp.ZoneButton2 = "YES" Then
                                        ControlGrpBx2.Visible = True
                                    Else
                                        ControlGrpBx2.Visible = False
                                    End If
                                End If
                            End If

                            ' Offline overrides the zone settings. For example, with channel 5,
                            ' ZoneButton2 "NO" and the editor offline, group 2 is hidden a few
                            ' lines above and then shown again here.
                            If OffLineEditorFlag = True Then
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                    ControlGrpBx3.Visible = True
                                    ControlGrpBx4.Visible = True
                                Else
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                End If
                            End If
                        ' A soak step keeps the time group but hides all four setpoint fields and
                        ' their labels, along with ramp-rate field 1.
                        Case "Soak"
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            Else
                                AutostartGpBx.Visible = False
                            End If
                            TimeGrpBx.Visible = True
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            End If
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            SP1TxBx.Visible = False
                            SP2TxBx.Visible = False
                            SP3TxBx.Visible = False
                            SP4TxBx.Visible = False
                            SP1Lbl.Visible = False
                            SP2Lbl.Visible = False
                            SP3Lbl.Visible = False
                            SP4Lbl.Visible = False
                            ' For channels below 4 (not 0), the four wait condition rows, both PID
                            ' fields and their labels are shown. Control groups 3 and 4 and the
                            ' guaranteed-soak deviation fields are hidden.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                WaitForGrpBx.Visible = False
                                WaitCondCmboBx1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl1.Visible = True
                                WaitLbl2.Visible = True
                                WaitLbl3.Visible = True
                                WaitLbl4.Visible = True
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False

                                PID1TxBx.Visible = True
                                PID2TxBx.Visible = True
                                PID1Lbl.Visible = True
                                PID2Lbl.Visible = True


                                GSDevTxBx1.Visible = False
                                GSDevTxBx2.Visible = False
                                GSDevTxBx3.Visible = False
                                GSDevTxBx4.Visible = False
                                GSDevLbl1.Visible = False
                                GSDevLbl2.Visible = False
                                GSDevLbl3.Visible = False
                                GSDevLbl4.Visible = False

                            Else
                                ' For 4 and above, event outputs 1 and 2 are kept and 3 to 8 are
                                ' hidden. Unlike the ramp-time case, control groups 1 and 2 are
                                ' hidden regardless of the zone settings until the offline block
                                ' below.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    WaitForGrpBx.Visible = False
                                Else
                                    If SetupInfoTemp.OutButton1 = "Used" Then
                                        EventCmboBx1.Visible = True
                                    Else
                                        EventCmboBx1.Visible = True
                                    End If
                                    If SetupInfoTemp.OutButton2 = "Used" Then
                                        EventCmboBx2.Visible = True
                                    Else
                                        EventCmboBx2.Visible = True
                                    End If
                                    EventCmboBx3.Visible = False
                                    EventCmboBx4.Visible = False
                                    EventCmboBx5.Visible = False
                                    EventCmboBx6.Visible = False
                                    EventCmboBx7.Visible = False
                                    EventCmboBx8.Visible = False
                                    ControlGrpBx1.Visible = False
                                    ControlGrpBx2.Visible = False

                                End If
                            End If
                            ' Offline again forces control groups back on: four for channel 0 and
                            ' two otherwise. Online, the groups stay as the lines above left them.
                            If OffLineEditorFlag = True Then
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                    ControlGrpBx3.Visible = True
                                    ControlGrpBx4.Visible = True
                                Else
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                End If
                            End If
                        ' A ramp-rate step hides the time group and shows the rate fields and all
                        ' four setpoints. Online, it also fills the rate unit labels from
                        ' ControlMain and, for channel 0, from two controller registers.
                        Case "Ramp Rate"

                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            Else
                                AutostartGpBx.Visible = False
                            End If
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            End If

                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = True
                            RampRate1TxBx.Visible = True
                            RampRatelbl2.Visible = True
                            RampRate2TxBx.Visible = True
                            WaitForGrpBx.Visible = False
                            SP1TxBx.Visible = True
                            SP2TxBx.Visible = True
                            SP3TxBx.Visible = True
                            SP4TxBx.Visible = True
                            SP1Lbl.Visible = True
                            SP2Lbl.Visible = True
                            SP3Lbl.Visible = True
                            SP4Lbl.Visible = True
                            ' For channels below 4 (not 0), only the first rate and first PID
                            ' field remain. The wait condition rows are shown while the wait-for
                            ' group stays hidden, and the guaranteed-soak deviation fields are
                            ' hidden.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ControlGrpBx3.Visible = False
                                ControlGrpBx4.Visible = False
                                PID1TxBx.Visible = True
                                PID2TxBx.Visible = False
                                PID1Lbl.Visible = True
                                PID2Lbl.Visible = False
                                RampRate2TxBx.Visible = False
                                RampRatelbl2.Visible = False
                                RampRate1TxBx.Visible = True
                                RampRatelbl1.Visible = True
                                WaitForGrpBx.Visible = False
                                WaitCondCmboBx1.Visible = True
                                WaitCondCmboBx2.Visible = True
                                WaitCondCmboBx3.Visible = True
                                WaitCondCmboBx4.Visible = True
                                WaitLbl1.Visible = True
                                WaitLbl2.Visible = True
                                WaitLbl3.Visible = True
                                WaitLbl4.Visible = True
                                GSDevTxBx1.Visible = False
                                GSDevTxBx2.Visible = False
                                GSDevTxBx3.Visible = False
                                GSDevTxBx4.Visible = False
                                GSDevLbl1.Visible = False
                                GSDevLbl2.Visible = False
                                GSDevLbl3.Visible = False
                                GSDevLbl4.Visible = False

                            Else
                                ' Within the Else, only channel numbers above 9 change the event
                                ' combos. For 0 and for 4 to 9, the event combos keep the
                                ' visibility set earlier in this handler or by View.
                                If SetupInfoTemp.F4ChannelNumber > 9 Then
                                    If SetupInfoTemp.OutButton1 = "Used" Then
                                        EventCmboBx1.Visible = True
                                    Else
                                        EventCmboBx1.Visible = True
                                    End If
                                    If SetupInfoTemp.OutButton2 = "Used" Then
                                        EventCmboBx2.Visible = True
                                    Else
                                        EventCmboBx2.Visible = True
                                    End If
                                    EventCmboBx3.Visible = False
                                    EventCmboBx4.Visible = False
                                    EventCmboBx5.Visible = False
                                    EventCmboBx6.Visible = False
                                    EventCmboBx7.Visible = False
                                    EventCmboBx8.Visible = False
                                End If
                            End If
                            ' Offline, visibility is fixed per channel group and the rate unit
                            ' labels are left unchanged. Only the online path in the Else fills
                            ' them.
                            If OffLineEditorFlag = True Then
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                    ControlGrpBx3.Visible = True
                                    ControlGrpBx4.Visible = True
                                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True

                                Else
                                    EventCmboBx1.Visible = True
                                    EventCmboBx2.Visible = True
                                    ControlGrpBx1.Visible = True
                                    ControlGrpBx2.Visible = True
                                    EventCmboBx3.Visible = False
                                    EventCmboBx4.Visible = False
                                    EventCmboBx5.Visible = False
                                    EventCmboBx6.Visible = False
                                    EventCmboBx7.Visible = False
                                    EventCmboBx8.Visible = False
                                End If
                            Else
                                ' Both register values start at 0 and only change when a read
                                ' succeeds. A failed read therefore falls through to the "/HR"
                                ' text below.
                                Dim Loop3RampUnits As Integer = 0
                                Dim Loop4RampUnits As Integer = 0

                                ' For channel 0, View is called once more before the labels are
                                ' filled. Labels 1 and 2 take ControlMain.RampTimeUnits1 and
                                ' RampTimeUnits2 only when their control group is visible after
                                ' that call, and their own visibility is not changed here.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    If OffLineEditorFlag = False Then
                                        ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                                    End If


                                    If ControlGrpBx1.Visible Then
                                        RampScaleLbl1.Text = ControlMain.RampTimeUnits1
                                    End If
                                    If ControlGrpBx2.Visible Then
                                        RampScaleLbl2.Text = ControlMain.RampTimeUnits2
                                    End If
                                ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                    ' For channels below 4 (not 0), the unit text is built from
                                    ' ControlMain.ProfileUnits. For example, a value of "F" gives
                                    ' "F/MIN".
                                    If ControlGrpBx1.Visible Then
                                        RampScaleLbl1.Visible = True
                                        RampScaleLbl1.Text = ControlMain.ProfileUnits1 & "/MIN"
                                    End If
                                    If ControlGrpBx2.Visible Then
                                        RampScaleLbl2.Visible = True
                                        RampScaleLbl2.Text = ControlMain.ProfileUnits2 & "/MIN"
                                    End If
                                End If


                                ' For channel 0 with control group 3 visible, one holding register
                                ' at 3116 is requested from SetupInfoTemp.NetworkAddr into request
                                ' slot 0. UpdateOnce(0) performs that read once. The value is
                                ' taken only when WaitFor.F4CommOK reports success.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    If ControlGrpBx3.Visible Then
                                        RampScaleLbl3.Visible = True

                                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 3116, 1, MainStartup.UpdateRate1)
                                        ComPort.UpdateOnce(0)

                                        If WaitFor.F4CommOK(ComPort) = True Then

                                            Loop3RampUnits = ComPort.Register(0, 0)
                                        End If


                                        ' Worked case with SetupInfoTemp.Unit3 set to "C": a
                                        ' register value of 57 gives "C/MIN". Any other value,
                                        ' including the 0 kept after a failed read, gives "C/HR".
                                        If Loop3RampUnits = 57 Then
                                            RampScaleLbl3.Text = SetupInfoTemp.Unit3 & "/MIN"

                                        Else
                                            RampScaleLbl3.Text = SetupInfoTemp.Unit3 & "/HR"
                                        End If
                                    End If
                                End If

                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    If ControlGrpBx4.Visible Then
                                        RampScaleLbl4.Visible = True


                                        ' Group 4 reuses request slot 0, this time for register
                                        ' 3276. This is safe to order this way because the first
                                        ' value has already been copied into Loop3RampUnits. The same 57
                                        ' test decides between "/MIN" and "/HR" for Unit4.
                                        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 3276, 1, MainStartup.UpdateRate1)
                                        ComPort.UpdateOnce(0)

                                        If WaitFor.F4CommOK(ComPort) = True Then

                                            Loop4RampUnits = ComPort.Register(0, 0)
                                        End If

                                        If Loop4RampUnits = 57 Then
                                            RampScaleLbl4.Text = SetupInfoTemp.Unit4 & "/MIN"

                                        Else
                                            RampScaleLbl4.Text = SetupInfoTemp.Unit4 & "/HR"
                                        End If
                                    End If
                                End If


                            End If
                        ' A jump step shows only the jump group and event outputs. The time,
                        ' control and ramp controls are hidden, and the autostart group is shown
                        ' only for channel 0.
                        Case "Jump"
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            JumpGrpBx.Visible = True
                            JumpInfoLbl.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False

                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                AutostartGpBx.Visible = False

                            Else
                                AutostartGpBx.Visible = False
                            End If

                            ' Setting the parent to the form makes the location a form coordinate,
                            ' so the jump group can take the place of the time group, which is
                            ' hidden in this case.
                            JumpGrpBx.Parent = Me
                            JumpGrpBx.Location = TimeGrpBx.Location
                            ' For channels below 4 (not 0), all jump fields, including the target
                            ' profile, are shown and the event outputs are hidden.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                WaitForGrpBx.Visible = False
                                EventOutGrpBx.Visible = False
                                JumpCntTxBx.Visible = True
                                JumpProfileLbl.Visible = True
                                JumpProfileTxBx.Visible = True
                                JumpInfoLbl.Visible = True
                                JumpStepTxBx.Visible = True
                                JumpStepLbl.Visible = True
                                JumpCountLbl.Visible = True

                                ' Empty step and count boxes get "1" so the saves at the end never
                                ' store an empty jump. Values already entered are kept.
                                If JumpStepTxBx.Text = "" Then
                                    JumpStepTxBx.Text = "1"
                                End If
                                If JumpCntTxBx.Text = "" Then
                                    JumpCntTxBx.Text = "1"
                                End If
                            Else
                                ' Channel 0 hides the wait-for group and the target profile
                                ' fields, while 4 and above also hide the info label. In both
                                ' cases the jump step and count fields keep the visibility they
                                ' already had.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    WaitForGrpBx.Visible = False
                                    JumpProfileLbl.Visible = False
                                    JumpProfileTxBx.Visible = False
                                Else
                                    JumpInfoLbl.Visible = False
                                    JumpProfileLbl.Visible = False
                                    JumpProfileTxBx.Visible = False
                                End If
                            End If
                        ' An end step shows the end group and event outputs and hides the time,
                        ' control, ramp and wait-for groups. The branches below pick which end
                        ' actions and end setpoints appear.
                        Case "End"
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = True
                            TimeGrpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = False
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                EndSP1Lbl.Visible = True
                                EndSP1TxBx.Visible = True

                                ' When the second output is "Not Used", its end action and
                                ' setpoint are hidden and the setpoint text is forced to "0", so
                                ' the saves store zero rather than an old value.
                                If SetupInfoTemp.OutButton2 = "Not Used" Then
                                    EndSP2Lbl.Visible = False
                                    EndSP2TxBx.Visible = False
                                    EndSP2TxBx.Text = "0"
                                    EndCmboBx2.Visible = False
                                    EndLbl2.Visible = False
                                    EndCmboBx1.Visible = True
                                    EndLbl1.Visible = True
                                Else
                                    EndSP2Lbl.Visible = True
                                    EndSP2TxBx.Visible = True
                                    EndLbl1.Visible = True
                                    EndCmboBx1.Visible = True
                                    EndCmboBx2.Visible = True
                                    EndLbl2.Visible = True
                                End If
                                ' The final visibility of each end setpoint is decided here by its
                                ' action combo. Only index 3 shows the setpoint field, whatever
                                ' was set just above.
                                If EndCmboBx1.SelectedIndex = 3 Then
                                    EndSP1Lbl.Visible = True
                                    EndSP1TxBx.Visible = True
                                Else
                                    EndSP1Lbl.Visible = False
                                    EndSP1TxBx.Visible = False
                                End If

                                If EndCmboBx2.SelectedIndex = 3 Then
                                    EndSP2Lbl.Visible = True
                                    EndSP2TxBx.Visible = True
                                Else
                                    EndSP2Lbl.Visible = False
                                    EndSP2TxBx.Visible = False
                                End If
                            Else
                                ' Channel 0 online calls View and then hides all four control
                                ' groups, so View cannot leave them showing for an end step.
                                ' Channel 0 offline changes nothing here. For 4 and above, only
                                ' the first end action is shown.
                                If SetupInfoTemp.F4ChannelNumber = 0 Then
                                    If OffLineEditorFlag = False Then
                                        ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                                        ControlGrpBx1.Visible = False
                                        ControlGrpBx2.Visible = False
                                        ControlGrpBx3.Visible = False
                                        ControlGrpBx4.Visible = False
                                    End If
                                Else
                                    EndSP1Lbl.Visible = False
                                    EndSP2Lbl.Visible = False
                                    EndSP1TxBx.Visible = False
                                    EndSP2TxBx.Visible = False
                                    EndCmboBx1.Visible = True
                                    EndCmboBx2.Visible = False
                                    EndLbl1.Visible = True
                                    EndLbl2.Visible = False
                                End If
                            End If
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                AutostartGpBx.Visible = False
                            Else
                                AutostartGpBx.Visible = False
                            End If

                            ' The end group is placed where control group 1 sits, which is hidden
                            ' for this type, so the two share the same screen area.
                            EndGrpBx.Location = ControlGrpBx1.Location

                            WaitForGrpBx.Visible = False
                            ' Event outputs are hidden only for channels below 4 (not 0). Other
                            ' counts keep them visible as set at the start of this case.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                EventOutGrpBx.Visible = False
                            End If
                        ' A wait-for step takes the place of control group 1 and shows all four
                        ' wait condition rows. For channel 0, the controller's input event status
                        ' values can then hide a row or just its value field.
                        Case "Wait For"

                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            ' Reparenting to the form before setting the location keeps the
                            ' coordinates in the form's space, matching ControlGrpBx1's location.
                            WaitForGrpBx.Parent = Me
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            Else
                                ' A combo raises SelectedIndexChanged only when the index actually
                                ' changes, so the 0, -1, 0 sequence guarantees a change event
                                ' ending on index 0. If the combo was already at 0, the first set
                                ' raises nothing, -1 raises one and 0 raises another. If it was at
                                ' 2, all three raise events. Either way the last event reports
                                ' index 0.
                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx1.SelectedIndex = -1
                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = -1
                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx3.SelectedIndex = 0
                                WaitCondCmboBx3.SelectedIndex = -1
                                WaitCondCmboBx3.SelectedIndex = 0
                                WaitCondCmboBx4.SelectedIndex = 0
                                WaitCondCmboBx4.SelectedIndex = -1
                                WaitCondCmboBx4.SelectedIndex = 0

                            End If
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = True

                            WaitCondCmboBx1.Visible = True
                            WaitCondCmboBx2.Visible = True
                            WaitCondCmboBx3.Visible = True
                            WaitCondCmboBx4.Visible = True
                            WaitLbl1.Visible = True
                            WaitLbl2.Visible = True
                            WaitLbl3.Visible = True
                            WaitLbl4.Visible = True


                            ' Autostart is shown only for channel 0, and the status checks below
                            ' also apply only to channel 0.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                AutostartGpBx.Visible = True
                            Else
                                AutostartGpBx.Visible = False
                            End If
                            ' Each input event status from ControlMain is checked against two
                            ' values. One hides the whole wait row, the other hides only the value
                            ' label and box. Any other status leaves the row as shown above, with
                            ' the value fields keeping their earlier visibility.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                'INPUT EVENT ONE

                                If ControlMain.InputEvent1Status = 246 Then   '246 = illegal or not used
                                    WaitCondCmboBx1.Visible = False
                                    WaitLbl1.Visible = False
                                    WaitValueLbl1.Visible = False
                                    WaitValueTxBx1.Visible = False
                                ElseIf ControlMain.InputEvent1Status = 61 Then   '61 = Id number required for the Process variable alarm
                                    WaitValueLbl1.Visible = False
                                    WaitValueTxBx1.Visible = False
                                End If

                                'INPUT EVENT TWO

                                If ControlMain.InputEvent2Status = 246 Then
                                    WaitCondCmboBx2.Visible = False
                                    WaitLbl2.Visible = False
                                    WaitValueLbl2.Visible = False
                                    WaitValueTxBx2.Visible = False
                                ElseIf ControlMain.InputEvent2Status = 61 Then   '61 = Id number required for the Process variable alarm
                                    WaitValueLbl2.Visible = False
                                    WaitValueTxBx2.Visible = False
                                End If

                                'INPUT EVENT THREE

                                If ControlMain.InputEvent3Status = 246 Then   '246 = illegal or not used
                                    WaitCondCmboBx3.Visible = False
                                    WaitLbl3.Visible = False
                                    WaitValueLbl3.Visible = False
                                    WaitValueTxBx3.Visible = False
                                ElseIf ControlMain.InputEvent3Status = 61 Then   '61 = Id number required for the Process variable alarm
                                    WaitValueLbl3.Visible = False
                                    WaitValueTxBx3.Visible = False

                                End If

                                'INPUT EVENT FOUR

                                If ControlMain.InputEvent4Status = 246 Then  '246 = illegal or not used
                                    WaitCondCmboBx4.Visible = False
                                    WaitLbl4.Visible = False
                                    WaitValueLbl4.Visible = False
                                    WaitValueTxBx4.Visible = False

                                ElseIf ControlMain.InputEvent4Status = 61 Then ' 61 = Id number required for the Process variable alarm

                                    WaitValueLbl4.Visible = False
                                    WaitValueTxBx4.Visible = False
                                End If

                            End If
                        ' A wait-on-process step uses only rows 1 and 2. Rows 3 and 4 are hidden,
                        ' and in rows 1 and 2 the condition combos are hidden while the value
                        ' fields are shown.
                        Case "Wait Process"
                            WaitValueLbl3.Visible = False
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx3.Visible = False
                            WaitValueTxBx4.Visible = False
                            WaitLbl3.Visible = False
                            WaitLbl4.Visible = False
                            WaitCondCmboBx3.Visible = False
                            WaitCondCmboBx4.Visible = False
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            WaitForGrpBx.Parent = Me
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            ' Online calls View, while offline resets only the first two condition
                            ' combos with the same change-forcing sequence, since rows 3 and 4 are
                            ' not used by this type.
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            Else
                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx1.SelectedIndex = -1
                                WaitCondCmboBx1.SelectedIndex = 0

                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = -1
                                WaitCondCmboBx2.SelectedIndex = 0

                            End If
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = True

                            WaitCondCmboBx1.Visible = False
                            WaitLbl1.Visible = False

                            WaitCondCmboBx2.Visible = False
                            WaitLbl2.Visible = False
                            WaitValueLbl1.Visible = True
                            WaitValueTxBx1.Visible = True
                            WaitValueLbl2.Visible = True
                            WaitValueTxBx2.Visible = True

                            AutostartGpBx.Visible = False
                        ' A wait-on-event step is the mirror of the process case. Rows 1 and 2
                        ' show their condition combos and hide the value fields, and rows 3 and 4
                        ' are hidden.
                        Case "Wait Event"
                            WaitValueLbl3.Visible = False
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx3.Visible = False
                            WaitValueTxBx4.Visible = False
                            WaitLbl3.Visible = False
                            WaitLbl4.Visible = False
                            WaitCondCmboBx3.Visible = False
                            WaitCondCmboBx4.Visible = False
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            WaitForGrpBx.Parent = Me
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            Else

                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx1.SelectedIndex = -1
                                WaitCondCmboBx1.SelectedIndex = 0

                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = -1
                                WaitCondCmboBx2.SelectedIndex = 0

                            End If
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = True

                            WaitCondCmboBx1.Visible = True
                            WaitLbl1.Visible = True

                            WaitCondCmboBx2.Visible = True
                            WaitLbl2.Visible = True
                            WaitValueLbl1.Visible = False
                            WaitValueTxBx1.Visible = False
                            WaitValueLbl2.Visible = False
                            WaitValueTxBx2.Visible = False
                            AutostartGpBx.Visible = False
                        ' A wait-on-both step shows the condition combos and the value fields in
                        ' rows 1 and 2 and hides rows 3 and 4. The autostart group is hidden here
                        ' as in the other wait types.
                        Case "Wait Both"
                            WaitValueLbl3.Visible = False
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx3.Visible = False
                            WaitValueTxBx4.Visible = False
                            WaitLbl3.Visible = False
                            WaitLbl4.Visible = False
                            WaitCondCmboBx3.Visible = False
                            WaitCondCmboBx4.Visible = False
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            WaitForGrpBx.Parent = Me
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            Else

                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx1.SelectedIndex = -1
                                WaitCondCmboBx1.SelectedIndex = 0

                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = -1
                                WaitCondCmboBx2.SelectedIndex = 0

                            End If
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = True
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = True
                            WaitCondCmboBx1.Visible = True
                            WaitLbl1.Visible = True
                            WaitCondCmboBx2.Visible = True
                            WaitLbl2.Visible = True
                            WaitValueLbl1.Visible = True
                            WaitValueTxBx1.Visible = True
                            WaitValueLbl2.Visible = True
                            WaitValueTxBx2.Visible = True
                            AutostartGpBx.Visible = False
                        ' A wait-time step reuses the autostart group as a weekday picker. The
                        ' group moves to control group 1's place, and every date and time field
                        ' inside it is hidden.
                        Case "Wait Time"
                            AutostartGpBx.Parent = Me
                            AutostartGpBx.Location = ControlGrpBx1.Location
                            DOWLbl.Visible = True
                            ' The weekday label and combo are moved inside the autostart group at
                            ' the positions of the day/date label and combo. Those are hidden
                            ' below, so the weekday controls take their slot.
                            DOWLbl.Parent = AutostartGpBx
                            DOWLbl.Location = DayDateLbl.Location
                            DayOfWeekCmboBx.Parent = AutostartGpBx
                            DayOfWeekCmboBx.Location = DayDateCmboBx.Location

                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            WaitForGrpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            DayDateLbl.Visible = False
                            DayDateCmboBx.Visible = False
                            AutoHourTxBx.Visible = False
                            HourLbl.Visible = False
                            AutoMinuteTxBx.Visible = False
                            AutoSecondTxBx.Visible = False
                            SecondLbl.Visible = False
                            MonthLbl.Visible = False
                            DayLbl.Visible = False
                            MinuteLbl.Visible = False
                            YearLbl.Visible = False
                            MonthCmboBx.Visible = False
                            AutoDayTxBx.Visible = False
                            AutoYearTxBx.Visible = False
                            TimeGrpBx.Visible = True
                            EventOutGrpBx.Visible = True

                            EventOutLbl1.Visible = True
                            EventOutLbl2.Visible = True
                            AutostartGpBx.Visible = True
                            ' This is the only line in this handler that sets the group caption,
                            ' so the other step types leave the caption as it is.
                            AutostartGpBx.Text = "Day of Week"
                            DOWLbl.Visible = True
                        Case "Wait Both"
                            WaitValueLbl3.Visible = False
                            WaitValueLbl4.Visible = False
                            WaitValueTxBx3.Visible = False
                            WaitValueTxBx4.Visible = False
                            WaitLbl3.Visible = False
                            WaitLbl4.Visible = False
                            WaitCondCmboBx3.Visible = False
                            WaitCondCmboBx4.Visible = False
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            WaitForGrpBx.Parent = Me
                            WaitForGrpBx.Location = ControlGrpBx1.Location
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = True
                            If OffLineEditorFlag = False Then
                                ProfileGroup.View(SetupInfoTemp, Me, ControlMain)
                            Else

                                WaitCondCmboBx1.SelectedIndex = 0
                                WaitCondCmboBx1.SelectedIndex = -1
                                WaitCondCmboBx1.SelectedIndex = 0

                                WaitCondCmboBx2.SelectedIndex = 0
                                WaitCondCmboBx2.SelectedIndex = -1
                                WaitCondCmboBx2.SelectedIndex = 0

                            End If
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = False
                            WaitCondCmboBx1.Visible = True
                            WaitLbl1.Visible = True
                            WaitCondCmboBx2.Visible = True
                            WaitLbl2.Visible = True
                            WaitValueLbl1.Visible = False
                            WaitValueTxBx1.Visible = False
                            WaitValueLbl2.Visible = False
                            WaitValueTxBx2.Visible = False
                            AutostartGpBx.Visible = False
                        ' An autostart step hides every other group, including event outputs, and
                        ' shows only the autostart group, reparented to the form.
                        Case "Autostart"
                            RampScaleLbl1.Visible = False
                            RampScaleLbl2.Visible = False
                            RampScaleLbl3.Visible = False
                            RampScaleLbl4.Visible = False
                            JumpGrpBx.Visible = False
                            EndGrpBx.Visible = False
                            TimeGrpBx.Visible = False
                            ControlGrpBx1.Visible = False
                            ControlGrpBx2.Visible = False
                            ControlGrpBx3.Visible = False
                            ControlGrpBx4.Visible = False
                            EventOutGrpBx.Visible = False
                            RampRatelbl1.Visible = False
                            RampRate1TxBx.Visible = False
                            WaitForGrpBx.Visible = False
                            EndGrpBx.Visible = False

                            AutostartGpBx.Visible = True
                            AutostartGpBx.Parent = Me
                            ' Only channels below 4 (not 0) move the autostart group onto the time
                            ' group's position. Other counts keep whatever location it already
                            ' has, which may be the one set by the wait-time case.
                            If SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                AutostartGpBx.Location = TimeGrpBx.Location
                            End If
                            ' Where the groups overlap, these z-order calls put the time group and
                            ' control group 1 behind the autostart group, so the autostart fields
                            ' are drawn on top.
                            TimeGrpBx.SendToBack()
                            ControlGrpBx1.SendToBack()
                            AutostartGpBx.BringToFront()
                    End Select

                    ' Both save routines run for every chosen type once its layout is set,
                    ' including a type that matched no Case, so TempProfile reflects the controls
                    ' as they now stand.
                    If TypeChosen Then
                        SaveCmboBxValues(TempProfile)
                        SaveTextBxValues(TempProfile)
                    End If

                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

End Class
