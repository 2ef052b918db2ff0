Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Inserts a new step right after the selected step and keeps the table row and the list
    ''' item at the same index. The row and the list item are matched by position only, so every
    ''' edit handler below finds a step's row by using StepLstBx.SelectedIndex.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles InsertAfterBtn.Click
        ' The Catch is empty, so any exception ends the handler silently and keeps whatever
        ' changes were made before it.
        Try
            If IsLoaded = True Then
                Dim TempStepRow As DataRow

                ' Every handler in this form makes this same call before it touches the
                ' profile, passing this form as Me.
                Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' NewRow gives a row with TempProfile's columns that is not yet in the table;
                ' it joins the table only through Rows.Add or Rows.InsertAt below.
                TempStepRow = TempProfile.NewRow

                'If the last step is currently selected then just add the new step to the end of the current profile data table and list box.
                If StepLstBx.SelectedIndex = (StepLstBx.Items.Count - 1) Then

                    ' Append case: with three steps and index 2 selected, the list gets item 3
                    ' and the table row is added at position 3.
                    StepLstBx.Items.Add(StepTypeCmboBx.SelectedItem)

                    ' The row is added together with the list item above.
                    TempProfile.Rows.Add(TempStepRow)

                Else 'If a profile step is currently selected other than the last add the step to the next listbox index and then insert it into the data table at the same index.

                    ' Middle case: with four steps and index 1 selected, the item and the row
                    ' both go to index 2, and the old steps 2 and 3 shift down to 3 and 4.
                    StepLstBx.Items.Insert(StepLstBx.SelectedIndex + 1, StepTypeCmboBx.SelectedItem)
                    ' This uses the same SelectedIndex + 1 as the list insert, so the table
                    ' and the list stay aligned.
                    TempProfile.Rows.InsertAt(TempStepRow, StepLstBx.SelectedIndex + 1)

                End If

                'Advance the SelectedIndex of the Profile by 1 so that the next inserted step will be the current steps next step.
                StepLstBx.SelectedIndex = StepLstBx.SelectedIndex + 1

                'Change the DropDown box back to it's default of Jump.
                StepTypeCmboBx.SelectedIndex = 0

                'Save the DropDown ComboBox values to the Temp Profile for the current Step only for when a sub step is added.
                Call SaveCmboBxValues(TempProfile)

                'Save the Temp Profiles values for the TextBoxes for the current step only for when a sub step is added.
                Call SaveTextBxValues(TempProfile)

                ' Rel 3.04
                JumpGrpBx.Visible = False
                ' All step panels are hidden, so none of the previous step's controls stay on
                ' screen for the new step.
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

                ' SelectedIndex already points at the new step, so if these assignments change
                ' a box's text, its TextChanged handler below writes 0 into the new row's
                ' Hours, Minutes or Seconds; a box that already reads 0 raises no event.
                HourTxBx.Text = 0
                MinTxBx.Text = 0
                SecTxBx.Text = 0
                RampRate1TxBx.Text = 0
                RampRate2TxBx.Text = 0
                RampRate3TxBx.Text = 0
                RampRate4TxBx.Text = 0

                'check if the Profile is being edited offline
                If Not OffLineEditorFlag Then
                    'Make the Update Profile Button visible.
                    UpdateProfileBtn.Visible = True
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new step in front of the selected step, at the selected step's own index, so
    ''' the selected step moves down by one.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles InsertBeforeBtn.Click

        ' Exceptions end the handler silently through the empty Catch.
        Try
            If IsLoaded = True Then
                Dim TempRow As DataRow
                Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' Inserting is refused on the first step and when the profile has one step or
                ' fewer; both parts are always evaluated because the condition uses And rather
                ' than AndAlso.
                If StepLstBx.Items.Count > 1 And StepLstBx.SelectedIndex <> 0 Then

                    ' The new row is created detached and placed at the selected index, so
                    ' with index 2 selected the old step 2 becomes step 3 in the table.
                    TempRow = TempProfile.NewRow
                    TempProfile.Rows.InsertAt(TempRow, StepLstBx.SelectedIndex)
                    ' The list item goes to the same index as the row, which keeps the table
                    ' and the list aligned by position.
                    StepLstBx.Items.Insert(StepLstBx.SelectedIndex, StepTypeCmboBx.SelectedItem)

                    ' When before is selected it now is the aftered.
                    StepLstBx.SelectedIndex = StepLstBx.SelectedIndex - 1
                    ' The step type box is reset before the saves, so SaveCmboBxValues and
                    ' SaveTextBxValues read the default choice.
                    StepTypeCmboBx.SelectedIndex = 0

                    ' Store values in Temp to pass to the form for this step.
                    Call SaveCmboBxValues(TempProfile)
                    Call SaveTextBxValues(TempProfile)
                    StepTypeCmboBx.SelectedIndex = 0

                    ' Make sure no controls are visible yet.
                    JumpGrpBx.Visible = False
                    ' The same panels are hidden as in the insert-after handler.
                    WaitForGrpBx.Visible = False
                    EndGrpBx.Visible = False
                    TimeGrpBx.Visible = False
                    ControlGrpBx1.Visible = False
                    ControlGrpBx2.Visible = False
                    ControlGrpBx3.Visible = False
                    ControlGrpBx4.Visible = False
                    EventOutGrpBx.Visible = False
                    RampRatelbl1.Visible = False
                    RampRate1TxBx.Visible = False

                    ' As in the insert-after handler, each change here can raise a TextChanged
                    ' handler that writes 0 into the row at the current SelectedIndex.
                    HourTxBx.Text = 0
                    MinTxBx.Text = 0
                    SecTxBx.Text = 0
                    RampRate1TxBx.Text = 0
                    RampRate2TxBx.Text = 0
                    RampRate3TxBx.Text = 0
                    RampRate4TxBx.Text = 0
                Else
                    ' Shown both on the first step and when the profile has one step or fewer.
                    MessageBox.Show("Cannot Insert Before Current Step")
                End If

                'Check if the Profile is being edited offline
                If Not OffLineEditorFlag Then
                    'Make the Update Profile Button visible
                    UpdateProfileBtn.Visible = True
                End If
            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected step from the table and the list, then selects a step again so the
    ''' editor always shows one when any are left.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DeleteStepBtn.Click
        ' This IsLoaded check sits outside the Try, unlike in the insert handlers, so only the
        ' code after it is guarded.
        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try

                ' A profile always keeps at least one step: a profile with one step, or no
                ' selection at all, gets the message instead.
                If StepLstBx.Items.Count > 1 And StepLstBx.SelectedIndex <> -1 Then

                    ' The row is removed first, while SelectedIndex still names the step;
                    ' removing the selected list item can change SelectedIndex, so the order
                    ' matters.
                    TempProfile.Rows.RemoveAt(StepLstBx.SelectedIndex)
                    StepLstBx.Items.RemoveAt(StepLstBx.SelectedIndex)
                    ' After a delete the selection moves to the last step, not to the
                    ' neighbour of the removed step.
                    StepLstBx.SelectedIndex = StepLstBx.Items.Count - 1

                Else

                    MessageBox.Show("The first Profile Step cannot be deleted")

                End If

                'Check if the Profile is being edited offline
                If Not OffLineEditorFlag Then
                    'Make the Update Profile Button visible
                    UpdateProfileBtn.Visible = True
                End If

                ' This makes sure a step is selected whenever the list still has items.
                If StepLstBx.Items.Count > 0 AndAlso StepLstBx.SelectedIndex = -1 Then
                    StepLstBx.SelectedIndex = 0
                End If

            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole step table to an XML file chosen by the user, together with its schema.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles ExportBtn.Click
        Try
            If IsLoaded = True Then
                Dim SaveFileDlg As SaveFileDialog

                Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                ' OverwritePrompt is set on SaveFD, but the dialog shown below is the new
                ' SaveFileDlg.
                SaveFD.OverwritePrompt = True

                SaveFileDlg = New SaveFileDialog

                ' The filter lets the user pick only .xml files.
                SaveFileDlg.Filter = "XML File|*.xml"
                SaveFileDlg.Title = "Save Profile as xml File"

                ' When the dialog is cancelled, FileLbl keeps its earlier text.
                If SaveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' Get Filename from dialog.
                    FileLbl.Text = SaveFileDlg.FileName
                End If

                ' The file is written only when FileLbl no longer holds the "File Path" text
                ' and does not contain "Reading".
                If FileLbl.Text <> "File Path" And FileLbl.Text.Contains("Reading") = False Then

                    ' The table is written under the name ProfileDataTable, which is the name
                    ' the import handler gives its table before ReadXml, so DataTable.ReadXml
                    ' can match the file to it.
                    TempProfile.TableName = "ProfileDataTable"

                    ' Set the profile name to the value on the screen so it can be saved.
                    TempProfile.Rows(0).Item("ProfileName") = ProfileNameTxBx.Text

                    ' Save the XML file.
                    Try
                        TempProfile.WriteXml(SaveFileDlg.FileName, XmlWriteMode.WriteSchema, True)
                    Catch ex As UnauthorizedAccessException
                        MessageBox.Show("The profile could not be saved: " & ex.Message)
                    Catch ex As System.IO.IOException
                        MessageBox.Show("The profile could not be saved: " & ex.Message)
                    End Try

                End If

            End If
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the profile being edited with one read from an XML file, then rebuilds the step
    ''' list from the rows that were loaded.
    ''' </summary>
    Private Sub ImportBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportBtn.Click

        If IsLoaded = True Then

            Try

                Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

                OpenFD.Title = "Open WELVIMEX/F4 Profile File"
                OpenFD.Filter = "XML Files|*.xml"
                OpenFD.FileName = ""

                ' Any dialog result other than Cancel goes on to load the file.
                If OpenFD.ShowDialog <> Windows.Forms.DialogResult.Cancel Then

                    Dim OpenFileName As String = OpenFD.FileName
                    ImportFileFlag = True

                    ' Fill temp DT
                    TempProfile.Clear()
                    ' The new table is made from GetProfile.Copy, so it has GetProfile's
                    ' columns, and any rows GetProfile holds, before the file's rows are read
                    ' in.
                    TempProfile = GetProfile.Copy
                    TempProfile.TableName = "ProfileDataTable"
                    ' This loads the file's rows into TempProfile. It reads OpenFD.FileName
                    ' directly; the OpenFileName local is not used.
                    TempProfile.ReadXml(OpenFD.FileName)

                    ' A last row without a StepType is deleted. The check uses Or, so both
                    ' sides are evaluated, and it throws if the table has no rows, which ends
                    ' the handler through the Catch.
                    If TempProfile.Rows.Item(TempProfile.Rows.Count - 1).Item("StepType") Is Nothing Or TempProfile.Rows.Item(TempProfile.Rows.Count - 1).Item("StepType") Is DBNull.Value Then

                        TempProfile.Rows.Item(TempProfile.Rows.Count - 1).Delete()

                    End If

                    ' The profile name is read from the first row, the same place where the
                    ' export handler stores it.
                    ProfileNameTxBx.Text = TempProfile.Rows.Item(0).Item("ProfileName").ToString

                    ' Rel 3.04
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

                    ' Refresh the steps list box with the step types
                    StepLstBx.Items.Clear()
                    StepLstBx.Items.Remove(0)

                    ' The list is rebuilt with one item per table row, in the same order, so a
                    ' list index can be used as a row index in every handler.
                    For i = 0 To TempProfile.Rows.Count - 1
                        StepLstBx.Items.Insert(i, TempProfile.Rows.Item(i).Item("StepType"))
                    Next i

                    StepLstBx.Refresh()

                    ' Stepping the selection through -1 back to 0 makes sure SelectedIndex
                    ' changes, so the first step is selected again even if the index was
                    ' already 0.
                    StepLstBx.SelectedIndex = 0
                    StepLstBx.SelectedIndex = -1
                    StepLstBx.SelectedIndex = 0

                    If Not OffLineEditorFlag Then SendF4Btn.Visible = True

                    ProfileLstBx.SelectedIndex = -1

                    If Not OffLineEditorFlag Then SendF4Btn.Visible = True
                    ' After an import EditProfileFlag is False, and the profile list has no
                    ' selection.
                    EditProfileFlag = False

                End If

            Catch
            End Try
        End If

    End Sub

#Region "Combo Box Group Changes"


    ''' <summary>
    ''' Writes the hours box into the selected step's row on every keystroke. Instant Change
    ''' steps use the InstHR column, and all other steps use Hours.
    ''' </summary>
    Private Sub HourTxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HourTxBx.TextChanged

        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
            Try

                ' With no step selected there is no row to write to, so the text change is
                ' ignored.
                If Not (StepLstBx.SelectedIndex = -1) Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    ' Text that is not a number leaves enteredHours at 0, so the TryParse below shows
                    ' the message and the row keeps its old value.
                    If HourTxBx.Text <> NoString Then
                        ' Rel 3.09 - ignored rej coll on C4T
                        Dim enteredHours As Integer = 0
                        Int32.TryParse(HourTxBx.Text, enteredHours)
                        Dim hrsInt As Integer

                        ' The hour limit depends on F4ChannelNumber. Channel 0 gives 1000,
                        ' channels above 9 give 10000, and channels 1 to 9 give 100. For
                        ' example, typing 150 on channel 5 fails the test 150 < 100 and shows
                        ' the message.
                        Dim MaxHr As Integer = 0
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            MaxHr = 1000
                        ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then
                            MaxHr = 10000
                        Else
                            MaxHr = 100
                        End If

                        If enteredHours < MaxHr Then
                            If (Int32.TryParse(HourTxBx.Text, hrsInt)) Then

                                ' The step type is read from the list item text, so an Instant
                                ' Change step stores its value in InstHR.
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows.Item(index).Item("InstHR") = hrsInt
                                Else
                                    TempProfile.Rows.Item(index).Item("Hours") = hrsInt
                                End If
                                'If it cannot be converted then ask the user for a valid number.
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid hour value, Enter a number between 1-999")
                        End If
                    Else
                        ' When the box equals NoString, the step's hours are set to 0.
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows.Item(index).Item("InstHR") = 0
                        Else
                            TempProfile.Rows.Item(index).Item("Hours") = 0
                        End If
                    End If
                End If

            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the minutes box into the selected step's row on every keystroke: InstMIN for
    ''' Instant Change steps, Minutes for all other steps.
    ''' </summary>
    Private Sub MinTxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MinTxBx.TextChanged

        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    ' Values from 0 to 59 are stored; text that is not a number shows the
                    ' message.
                    If MinTxBx.Text <> NoString Then
                        Dim MinChk As Integer = 0
                        Int32.TryParse(MinTxBx.Text, MinChk)
                        If MinChk < 60 Then
                            Dim MinInt As Integer
                            ' This repeats the NoString test, so the If depends only on the
                            ' result of TryParse.
                            If (Int32.TryParse(MinTxBx.Text, MinInt) And MinTxBx.Text <> NoString) Then
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows.Item(index).Item("InstMIN") = MinInt
                                Else
                                    TempProfile.Rows.Item(index).Item("Minutes") = MinInt
                                End If
                                ' If it cannot be converted then ask for a valid number.
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid minute value, Enter a number between 1-59")
                        End If
                    Else
                        ' Add mintxbx text to profile DataTable for selected step to it is visible when the text is added.
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows.Item(index).Item("InstMIN") = 0
                        Else
                            TempProfile.Rows.Item(index).Item("Minutes") = 0
                        End If

                    End If

                End If

            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the seconds box into the selected step's row on every keystroke: InstSEC for
    ''' Instant Change steps, Seconds for all other steps.
    ''' </summary>
    Private Sub SecTxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SecTxBx.TextChanged

        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try

                If Not (StepLstBx.SelectedIndex = -1) Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    If SecTxBx.Text <> NoString Then
                        ' Values from 0 to 59 are stored. For example, 75 fails the test and
                        ' shows the message, and the row keeps its previous seconds.
                        Dim SecChk As Integer = 0
                        Int32.TryParse(SecTxBx.Text, SecChk)
                        If SecChk < 60 Then
                            Dim SecInt As Integer
                            If (Int32.TryParse(SecTxBx.Text, SecInt) And SecTxBx.Text <> NoString) Then
                                If StepLstBx.SelectedItem = "Instant Change" Then
                                    TempProfile.Rows.Item(index).Item("InstSEC") = SecInt
                                Else
                                    TempProfile.Rows.Item(index).Item("Seconds") = SecInt
                                End If
                                'If it cannot be converted then ask the user for a valid number.
                            Else
                                MessageBox.Show("Not a valid number")
                            End If
                        Else
                            MessageBox.Show("Not a valid second value, Enter a number between 1-59")
                        End If
                    Else

                        ' When the box equals NoString, the step's seconds are set to 0.
                        If StepLstBx.SelectedItem = "Instant Change" Then
                            TempProfile.Rows.Item(index).Item("InstSEC") = 0
                        Else
                            TempProfile.Rows.Item(index).Item("Seconds") = 0
                        End If

                    End If

                End If

            Catch
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Writes setpoint 1 into the selected step's TargetSP1 column on every keystroke, as a
    ''' Double.
    ''' </summary>
    Private Sub SP1TxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SP1TxBx.TextChanged

        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If Not StepLstBx.SelectedIndex = -1 Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    ' A lone "-" is passed over without writing or showing a message, so the
                    ' user can start typing a negative setpoint.
                    If SP1TxBx.Text <> NoString And SP1TxBx.Text <> "-" Then
                        Dim Sp1Dbl As Double

                        ' Double.TryParse uses the current culture, so "12.5" or "-3" parse,
                        ' while text such as "1a" shows the message and keeps the old value.
                        If (Double.TryParse(SP1TxBx.Text, Sp1Dbl) And SP1TxBx.Text <> NoString) Then
                            TempProfile.Rows.Item(index).Item("TargetSP1") = Sp1Dbl
                            'If it cannot be converted to a double then ask for a valid number.
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP1TxBx.Text = "" Then
                        ' An empty box stores 0 in TargetSP1.
                        TempProfile.Rows.Item(index).Item("TargetSP1") = 0
                    End If
                End If

            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes setpoint 2 into TargetSP2 with the same rules as setpoint 1.
    ''' </summary>
    Private Sub SP2TxBx_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SP2TxBx.TextChanged

        If IsLoaded = True Then
            Call SelectForm.Used(Text, ControlMain, ComPort, SetupInfoTemp, Control, Alarm11, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, Me, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            Try
                If Not (StepLstBx.SelectedIndex = -1) Then
                    Dim index As Integer
                    index = StepLstBx.SelectedIndex

                    If SP2TxBx.Text <> NoString And SP2TxBx.Text <> "-" Then

                        Dim Sp2Dbl As Double
                        ' A failed parse shows the message and leaves TargetSP2 unchanged.
                        If (Double.TryParse(SP2TxBx.Text, Sp2Dbl)) Then
                            TempProfile.Rows.Item(index).Item("TargetSP2") = Sp2Dbl
                            'If it cannot be converted to a double then ask for a valid number.
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    ElseIf SP2TxBx.Text = "" Then
                        ' An empty box stores 0 in TargetSP2.
                        TempProfile.Rows.Item(index).Item("TargetSP2") = 0
                    End If
                End If

            Catch
            End Try
        End If

    End Sub

#End Region

End Class ' ProfileEditor
