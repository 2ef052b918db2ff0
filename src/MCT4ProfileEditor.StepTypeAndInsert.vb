Partial Public Class MCT4ProfileEditor
    Inherits Form

    ''' <summary>
    ''' Imports a profile XML into TempProfile and rebuilds StepLstBx from its StepType column, one
    ''' list item per row, so that list index and row index stay aligned for the other handlers. Any
    ''' exception, such as an unreadable file, is reported, and the previous profile and import flag
    ''' are put back.
    ''' </summary>
    Private Sub ImportBtn_Click(sender As Object, e As EventArgs) Handles ImportBtn.Click
        If IsLoaded = False Then Return
        Dim previousProfile As DataTable = Nothing
        Dim previousImportFlag As Boolean = ImportFileFlag
        Try
            'read xml file to fill editor
            OpenFD.Title = "Open MCT4 Profile File"
            OpenFD.Filter = "XML Files|*.xml"
            OpenFD.FileName = ""
            ' Cancel leaves the editor unchanged; any other result goes on to the import.
            If OpenFD.ShowDialog() = DialogResult.Cancel Then
                'return code
            Else
                Dim fname As String = OpenFD.FileName

                ' Set before anything is read; the Catch puts back the earlier value if the
                ' import fails.
                ImportFileFlag = True

                ' Clear empties the table TempProfile held until now; the next line replaces the
                ' reference with GetProfile.Copy, and the XML rows are read into that table, whose
                ' columns give ReadXml a schema.
                previousProfile = TempProfile.Copy
                TempProfile.Clear()
                TempProfile = GetProfile.Copy
                ' The table name is set to ProfileDataTable so that the file's row elements match
                ' this table when ReadXml loads them.
                TempProfile.TableName = "ProfileDataTable"
                TempProfile.ReadXml(OpenFD.FileName)

                'check if last row is null and delete if necessary 
                If TempProfile.Rows(TempProfile.Rows.Count - 1)("StepType") Is Nothing = True Or TempProfile.Rows(TempProfile.Rows.Count - 1)("StepType") Is DBNull.Value = True Then
                    ' A trailing row with no StepType is dropped. With Or, both tests always run.
                    ' On a file with no rows, Count - 1 is -1, so reading that row throws into the
                    ' Catch.
                    TempProfile.Rows.RemoveAt(TempProfile.Rows.Count - 1)
                End If

                ' The profile name is taken from the first row only.
                ProfileNameTxBx.Text = TempProfile.Rows(0)("ProfileName").ToString

                'hide all other step type stuff
                JumpGrpBx.Visible = False
                TimeGrpBx.Visible = False
                ControlGrpBx1.Visible = False
                ControlGrpBx2.Visible = False
                EventOutGrpBx.Visible = False

                ' Load data into StepLstBx
                StepLstBx.Items.Clear()
                StepLstBx.Items.Remove(0)
                ' Each row's StepType becomes the list item at the same index, which keeps
                ' StepLstBx.Items and TempProfile.Rows in step.
                For z As Integer = 0 To TempProfile.Rows.Count - 1
                    StepLstBx.Items.Insert(z, TempProfile.Rows(z)("StepType"))
                Next
                StepLstBx.Refresh()
                ' Setting an unchanged index raises no event. Going 0, -1, 0 changes it twice, so
                ' SelectedIndexChanged on StepLstBx fires for the first step even if that step was
                ' already selected before the import.
                StepLstBx.SelectedIndex = 0
                StepLstBx.SelectedIndex = -1
                StepLstBx.SelectedIndex = 0
                ' Cleared last, after those selection changes have run their handlers, so a
                ' completed import ends with EditProfileFlag False.
                EditProfileFlag = False
            End If
        Catch ex As Exception
            If previousProfile IsNot Nothing Then
                TempProfile = previousProfile
            End If
            ImportFileFlag = previousImportFlag
            MessageBox.Show("Profile import failed: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the step type changes. It writes the new type into the selected list item and its
    ''' TempProfile row and saves the current field values. It then shows only the group boxes that
    ''' the chosen type and SetupInfoTemp allow, and saves again once they are set.
    ''' </summary>
    Private Sub StepTypeCmboBx_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StepTypeCmboBx.SelectedIndexChanged
        If IsLoaded = False Then Return
        Try
            ' With no type chosen (-1), the handler does nothing.
            If StepTypeCmboBx.SelectedIndex > -1 Then
                Dim i As Integer
                ' A step whose row already holds this type was just picked in the step list,
                ' while the boxes still show the step seen before: those are not saved into it.
                Dim TypeChosen As Boolean = True
                'change steplist text when combobox value changes
                If StepLstBx.SelectedIndex > -1 Then
                    TypeChosen = TempProfile.Rows(StepLstBx.SelectedIndex)("StepType").ToString <> StepTypeCmboBx.SelectedItem.ToString
                    ' The list text and the row's StepType are replaced at the same index i, which
                    ' relies on list and table being aligned. If the table has fewer rows than the
                    ' list, the row write throws into the Catch.
                    StepLstBx.Items(StepLstBx.SelectedIndex) = StepTypeCmboBx.SelectedItem.ToString
                    i = StepLstBx.SelectedIndex
                    TempProfile.Rows(i)("StepType") = StepTypeCmboBx.SelectedItem
                End If
                'save values when selected index changed 
                If StepLstBx.Items.Count > 0 And TypeChosen Then
                    ' With an empty step list, nothing is saved before the panels change.
                    SaveCmboBxValues(TempProfile)
                    SaveTextBxValues(TempProfile)
                End If

                ' In offline mode both control groups start visible. The Select Step Type, Jump
                ' and End cases hide them again, while Soak leaves them as set here or by the
                ' previous step.
                If OffLineEditorFlag = True Then
                    ControlGrpBx1.Visible = True
                    ControlGrpBx2.Visible = True
                End If

                'Show cmbobxes based on selected step type----------------------------------------
                Select Case StepTypeCmboBx.SelectedItem
                    Case "Select Step Type" 'hide all options when first loaded
                        JumpGrpBx.Visible = False
                        TimeGrpBx.Visible = False
                        ControlGrpBx1.Visible = False
                        ControlGrpBx2.Visible = False
                        EventOutGrpBx.Visible = False
                        GSoakLbl1.Visible = False
                        FinalSPGrpBx1.Visible = False
                        FinalSPGrpBx2.Visible = False
                        FinalSPGrpBx3.Visible = False

                        ' Offline, every event combo is reset to its first entry for an untyped
                        ' step.
                        If OffLineEditorFlag = True Then
                            EventCmboBx1.SelectedIndex = 0
                            EventCmboBx2.SelectedIndex = 0
                            EventCmboBx3.SelectedIndex = 0
                            EventCmboBx4.SelectedIndex = 0
                            EventCmboBx5.SelectedIndex = 0
                            EventCmboBx6.SelectedIndex = 0
                            EventCmboBx7.SelectedIndex = 0
                            EventCmboBx8.SelectedIndex = 0
                            EventCmboBx9.SelectedIndex = 0
                        End If

                    Case "Ramp Time" 'show specific labels and textboxes
                        JumpGrpBx.Visible = False
                        TimeGrpBx.Visible = True
                        EventOutGrpBx.Visible = True
                        FinalSPGrpBx1.Visible = False
                        FinalSPGrpBx2.Visible = False
                        FinalSPGrpBx3.Visible = False

                        'ControlGrp
                        Select Case SetupInfoTemp.MCT4Config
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

                        SP1TxBx.Visible = True
                        SP2TxBx.Visible = True
                        SP1Lbl.Visible = True
                        SP2Lbl.Visible = True

                        ' Each event combo and its label show only when the matching OutButton
                        ' setting equals "Used". For example, OutButton3 = "Used" shows
                        ' EventCmboBx3 and EventOutLbl3 and leaves the other outputs to their own
                        ' settings.
                        If SetupInfoTemp.OutButton1 = "Used" Then
                            EventCmboBx1.Visible = True
                            EventOutLbl1.Visible = True
                        Else
                            EventCmboBx1.Visible = False
                            EventOutLbl1.Visible = False
                        End If

                        If SetupInfoTemp.OutButton2 = "Used" Then
                            EventCmboBx2.Visible = True
                            EventOutLbl2.Visible = True
                        Else
                            EventCmboBx2.Visible = False
                            EventOutLbl2.Visible = False
                        End If

                        If SetupInfoTemp.OutButton3 = "Used" Then
                            EventCmboBx3.Visible = True
                            EventOutLbl3.Visible = True
                        Else
                            EventCmboBx3.Visible = False
                            EventOutLbl3.Visible = False
                        End If

                        If SetupInfoTemp.OutButton4 = "Used" Then
                            EventCmboBx4.Visible = True
                            EventOutLbl4.Visible = True
                        Else
                            EventCmboBx4.Visible = False
                            EventOutLbl4.Visible = False
                        End If

                        If SetupInfoTemp.OutButton5 = "Used" Then
                            EventCmboBx5.Visible = True
                            EventOutLbl5.Visible = True
                        Else
                            EventCmboBx5.Visible = False
                            EventOutLbl5.Visible = False
                        End If

                        If SetupInfoTemp.OutButton6 = "Used" Then
                            EventCmboBx6.Visible = True
                            EventOutLbl6.Visible = True
                        Else
                            EventCmboBx6.Visible = False
                            EventOutLbl6.Visible = False
                        End If

                        If SetupInfoTemp.OutButton7 = "Used" Then
                            EventCmboBx7.Visible = True
                            EventOutLbl7.Visible = True
                        Else
                            EventCmboBx7.Visible = False
                            EventOutLbl7.Visible = False
                        End If

                        If SetupInfoTemp.OutButton8 = "Used" Then
                            EventCmboBx8.Visible = True
                            EventOutLbl8.Visible = True
                        Else
                            EventCmboBx8.Visible = False
                            EventOutLbl8.Visible = False
                        End If

                        If SetupInfoTemp.OutButton9 = "Used" Then
                            EventCmboBx9.Visible = True
                            EventOutLbl9.Visible = True
                        Else
                            EventCmboBx9.Visible = False
                            EventOutLbl9.Visible = False
                        End If

                        ' The whole event group is hidden only when outputs 1 to 9 are all
                        ' something other than "Used".
                        If SetupInfoTemp.OutButton1 <> "Used" And SetupInfoTemp.OutButton2 <> "Used" And SetupInfoTemp.OutButton3 <> "Used" And SetupInfoTemp.OutButton4 <> "Used" And SetupInfoTemp.OutButton5 <> "Used" And SetupInfoTemp.OutButton6 <> "Used" And SetupInfoTemp.OutButton7 <> "Used" And SetupInfoTemp.OutButton8 <> "Used" And SetupInfoTemp.OutButton9 <> "Used" Then
                            EventOutGrpBx.Visible = False
                        Else
                            EventOutGrpBx.Visible = True
                        End If

                        ' Index 0 shows hours and minutes, and index 1 shows minutes and seconds.
                        ' With no unit selected (-1), the time fields keep their last visibility.
                        If RampUnitCmBx.SelectedIndex = 0 Then
                            HourTxBx.Visible = True
                            HrLbl.Visible = True
                            MinTxBx.Visible = True
                            MinLbl.Visible = True
                            SecTxBx.Visible = False
                            SecLbl.Visible = False
                        ElseIf RampUnitCmBx.SelectedIndex = 1 Then
                            HourTxBx.Visible = False
                            HrLbl.Visible = False
                            MinTxBx.Visible = True
                            MinLbl.Visible = True
                            SecTxBx.Visible = True
                            SecLbl.Visible = True
                        End If

                    Case "Soak"
                        ' Soak hides the setpoint fields but never touches ControlGrpBx1 or
                        ' ControlGrpBx2, so they keep the state from the offline flag or from the
                        ' previously shown step.
                        JumpGrpBx.Visible = False
                        TimeGrpBx.Visible = True

                        SP1TxBx.Visible = False
                        SP2TxBx.Visible = False
                        SP1Lbl.Visible = False
                        SP2Lbl.Visible = False
                        FinalSPGrpBx1.Visible = False
                        FinalSPGrpBx2.Visible = False
                        FinalSPGrpBx3.Visible = False

                        ' The same per-output rule as for Ramp Time, applied to outputs 1 to 9.
                        If SetupInfoTemp.OutButton1 = "Used" Then
                            EventCmboBx1.Visible = True
                            EventOutLbl1.Visible = True
                        Else
                            EventCmboBx1.Visible = False
                            EventOutLbl1.Visible = False
                        End If

                        If SetupInfoTemp.OutButton2 = "Used" Then
                            EventCmboBx2.Visible = True
                            EventOutLbl2.Visible = True
                        Else
                            EventCmboBx2.Visible = False
                            EventOutLbl2.Visible = False
                        End If

                        If SetupInfoTemp.OutButton3 = "Used" Then
                            EventCmboBx3.Visible = True
                            EventOutLbl3.Visible = True
                        Else
                            EventCmboBx3.Visible = False
                            EventOutLbl3.Visible = False
                        End If

                        If SetupInfoTemp.OutButton4 = "Used" Then
                            EventCmboBx4.Visible = True
                            EventOutLbl4.Visible = True
                        Else
                            EventCmboBx4.Visible = False
                            EventOutLbl4.Visible = False
                        End If

                        If SetupInfoTemp.OutButton5 = "Used" Then
                            EventCmboBx5.Visible = True
                            EventOutLbl5.Visible = True
                        Else
                            EventCmboBx5.Visible = False
                            EventOutLbl5.Visible = False
                        End If

                        If SetupInfoTemp.OutButton6 = "Used" Then
                            EventCmboBx6.Visible = True
                            EventOutLbl6.Visible = True
                        Else
                            EventCmboBx6.Visible = False
                            EventOutLbl6.Visible = False
                        End If

                        If SetupInfoTemp.OutButton7 = "Used" Then
                            EventCmboBx7.Visible = True
                            EventOutLbl7.Visible = True
                        Else
                            EventCmboBx7.Visible = False
                            EventOutLbl7.Visible = False
                        End If

                        If SetupInfoTemp.OutButton8 = "Used" Then
                            EventCmboBx8.Visible = True
                            EventOutLbl8.Visible = True
                        Else
                            EventCmboBx8.Visible = False
                            EventOutLbl8.Visible = False
                        End If

                        If SetupInfoTemp.OutButton9 = "Used" Then
                            EventCmboBx9.Visible = True
                            EventOutLbl9.Visible = True
                        Else
                            EventCmboBx9.Visible = False
                            EventOutLbl9.Visible = False
                        End If

                        If SetupInfoTemp.OutButton1 <> "Used" And SetupInfoTemp.OutButton2 <> "Used" And SetupInfoTemp.OutButton3 <> "Used" And SetupInfoTemp.OutButton4 <> "Used" And SetupInfoTemp.OutButton5 <> "Used" And SetupInfoTemp.OutButton6 <> "Used" And SetupInfoTemp.OutButton7 <> "Used" And SetupInfoTemp.OutButton8 <> "Used" And SetupInfoTemp.OutButton9 <> "Used" Then
                            EventOutGrpBx.Visible = False
                        Else
                            EventOutGrpBx.Visible = True
                        End If

                        ' The dwell unit picks the time fields the same way the ramp unit does for
                        ' Ramp Time: 0 gives hours and minutes, 1 gives minutes and seconds.
                        If DwellUnitCmBx.SelectedIndex = 0 Then
                            HourTxBx.Visible = True
                            HrLbl.Visible = True
                            MinTxBx.Visible = True
                            MinLbl.Visible = True
                            SecTxBx.Visible = False
                            SecLbl.Visible = False
                        ElseIf DwellUnitCmBx.SelectedIndex = 1 Then
                            HourTxBx.Visible = False
                            HrLbl.Visible = False
                            MinTxBx.Visible = True
                            MinLbl.Visible = True
                            SecTxBx.Visible = True
                            SecLbl.Visible = True
                        End If

                    Case "Jump"
                        ' Jump shows the event group but does not set the individual event combos,
                        ' which keep whatever visibility the last Ramp Time or Soak selection gave
                        ' them.
                        JumpGrpBx.Visible = True
                        TimeGrpBx.Visible = False
                        ControlGrpBx1.Visible = False
                        ControlGrpBx2.Visible = False
                        EventOutGrpBx.Visible = True

                        ' JumpGrpBx is reparented to the form and given TimeGrpBx's Location,
                        ' which is relative to TimeGrpBx's own parent. The jump fields thus take
                        ' the coordinates of the time group hidden above.
                        JumpGrpBx.Parent = Me
                        JumpGrpBx.Location = TimeGrpBx.Location
                        FinalSPGrpBx1.Visible = False
                        FinalSPGrpBx2.Visible = False
                        FinalSPGrpBx3.Visible = False

                    Case "End"
                        ' End hides every step setting and shows only the final setpoint groups.
                        JumpGrpBx.Visible = False
                        TimeGrpBx.Visible = False
                        ControlGrpBx1.Visible = False
                        ControlGrpBx2.Visible = False
                        EventOutGrpBx.Visible = False

                        ' Config 0 or 1 shows one final setpoint group, 2 or 3 shows two, and 4
                        ' shows all three. Any other value leaves them as they were.
                        Select Case SetupInfoTemp.MCT4Config
                            Case 0
                                FinalSPGrpBx1.Visible = True
                                FinalSPGrpBx2.Visible = False
                                FinalSPGrpBx3.Visible = False

                            Case 1
                                FinalSPGrpBx1.Visible = True
                                FinalSPGrpBx2.Visible = False
                                FinalSPGrpBx3.Visible = False

                            Case 2
                                FinalSPGrpBx1.Visible = True
                                FinalSPGrpBx2.Visible = True
                                FinalSPGrpBx3.Visible = False

                            Case 3
                                FinalSPGrpBx1.Visible = True
                                FinalSPGrpBx2.Visible = True
                                FinalSPGrpBx3.Visible = False

                            Case 4
                                FinalSPGrpBx1.Visible = True
                                FinalSPGrpBx2.Visible = True
                                FinalSPGrpBx3.Visible = True

                        End Select

                End Select
                ' Saved a second time after the visibility switch, so these saves see the panels
                ' that match the new type.
                If TypeChosen Then
                    SaveCmboBxValues(TempProfile)
                    SaveTextBxValues(TempProfile)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds an empty row and a list item directly after the selected step, selects the new entry,
    ''' and resets its type box and time fields.
    ''' </summary>
    Private Sub InsertAfterBtn_Click(sender As Object, e As EventArgs) Handles InsertAfterBtn.Click
        Try
            If IsLoaded = False Then Return
            Dim nr As DataRow = TempProfile.NewRow
            ' True for the last step, and also for an empty list, where -1 equals Count - 1.
            ' Example: with 3 steps and step 2 selected, the item is appended at index 3 and the
            ' row is added at the end.
            If StepLstBx.SelectedIndex = StepLstBx.Items.Count - 1 Then
                ' If no step type is chosen, SelectedItem is Nothing, which Items.Add rejects; the
                ' exception ends the handler in the Catch.
                StepLstBx.Items.Add(StepTypeCmboBx.SelectedItem)

                ' A row is added only when the table has fewer rows than the list, so each list
                ' item keeps a matching row in TempProfile.
                If TempProfile.Rows.Count < StepLstBx.Items.Count Then
                    TempProfile.Rows.Add(nr)
                End If
            Else
                ' Inserting below the selection leaves SelectedIndex unchanged, so the row goes to
                ' that same index + 1. With step 0 of 3 selected, both the item and the row land
                ' at index 1.
                StepLstBx.Items.Insert(StepLstBx.SelectedIndex + 1, StepTypeCmboBx.SelectedItem)
                TempProfile.Rows.InsertAt(nr, StepLstBx.SelectedIndex + 1)
            End If

            ' Moves the selection onto the new step, one past the step it was inserted after.
            StepLstBx.SelectedIndex = StepLstBx.SelectedIndex + 1
            ' Resetting the type box raises its SelectedIndexChanged only when the index actually
            ' changes. In that case the handler above writes the first item into the new row as
            ' its StepType.
            StepTypeCmboBx.SelectedIndex = 0

            SaveCmboBxValues(TempProfile)
            SaveTextBxValues(TempProfile)

            JumpGrpBx.Visible = False
            TimeGrpBx.Visible = False
            ControlGrpBx1.Visible = False
            ControlGrpBx2.Visible = False
            EventOutGrpBx.Visible = False

            ' The integer 0 is converted to the text "0" for each time field.
            HourTxBx.Text = 0
            MinTxBx.Text = 0
            SecTxBx.Text = 0

            ' Online, UpdateProfileBtn is shown once a step has been inserted.
            If OffLineEditorFlag = False Then
                UpdateProfileBtn.Visible = True
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Inserts an empty row and list item in front of the selected step and selects the new one,
    ''' keeping list and table indexes matched.
    ''' </summary>
    Private Sub InsertBeforeBtn_Click(sender As Object, e As EventArgs) Handles InsertBeforeBtn.Click
        Try
            If IsLoaded = False Then Return
            ' The insert is refused when the list has one step or none, or when no step or the
            ' first step is selected; the message below is shown instead.
            If (StepLstBx.Items.Count > 1 And StepLstBx.SelectedIndex > 0) Then
                Dim nr As DataRow = TempProfile.NewRow
                ' Row and item go to the same index, and the item insert pushes the selected step
                ' down one place. With step 2 selected, the old step moves to 3, and subtracting
                ' one selects the new step at 2.
                TempProfile.Rows.InsertAt(nr, StepLstBx.SelectedIndex)
                StepLstBx.Items.Insert(StepLstBx.SelectedIndex, StepTypeCmboBx.SelectedItem)
                StepLstBx.SelectedIndex = StepLstBx.SelectedIndex - 1
                ' As in InsertAfterBtn_Click, this raises the type box handler only when the index
                ' changes.
                StepTypeCmboBx.SelectedIndex = 0

                SaveCmboBxValues(TempProfile)
                SaveTextBxValues(TempProfile)

                StepTypeCmboBx.SelectedIndex = 0
                JumpGrpBx.Visible = False
                TimeGrpBx.Visible = False
                ControlGrpBx1.Visible = False
                ControlGrpBx2.Visible = False
                EventOutGrpBx.Visible = False
                HourTxBx.Text = 0
                MinTxBx.Text = 0
                SecTxBx.Text = 0
            Else
                MessageBox.Show("Cannot Insert Before Current Step")
            End If

            ' Runs after both branches, so online UpdateProfileBtn is shown even when the insert
            ' was refused.
            If OffLineEditorFlag = False Then
                UpdateProfileBtn.Visible = True
            End If
        Catch
        End Try
    End Sub
End Class
