Partial Public Class ProfileEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the send button is clicked and only once IsLoaded is True. It passes this form and
    ''' the shared setup objects to SelectForm.Used first. It then checks the name against the
    ''' profiles already listed and checks that the profile ends with an End step. After that it
    ''' sends the profile through the sender that matches the channel type, and finally stamps the
    ''' send time into the date slot of the selected profile.
    ''' </summary>
    Private Sub SendF4Btn_Click(sender As Object, e As System.EventArgs) Handles SendF4Btn.Click
        If IsLoaded = True Then
            Try

                Dim Profilefound As Boolean
                Dim FoundResult As DialogResult
                SelectForm.Used(
                                    Text,
                                    ControlMain,
                                    ComPort,
                                    SetupInfoTemp,
                                    Control, Alarm11, Alarm22,
                                    FileName,
                                    Tune,
                                    DataLogSetup,
                                    Limit,
                                    ViewData,
                                    SetupEdit,
                                    F4SetupEdit,
                                    SoftAlarms,
                                    Me,
                                    SetupGraph,
                                    PMSetupEdit,
                                    DataLogSettingsTemp,
                                    Variables,
                                    Analog,
                                    Database,
                                    ReportSettingsTemp,
                                    Tolerance,
                                    PidSets
                                    )

                ' Each list entry is read as "number:name rest", so the name is the text between
                ' the first colon and the next space. For example, "3:Soak 120" yields "Soak". Any
                ' entry whose name equals the name box marks the name as already used.
                For i = 0 To ProfileLstBx.Items.Count - 1
                    If ProfileLstBx.Items.Item(i).ToString.Split(New Char() {":"c})(1).Split(New Char() {" "c})(0) = ProfileNameTxBx.Text Then
                        Profilefound = True
                    End If
                Next

                ' A matching name leads to a Yes/No prompt, and only Yes lets the send go ahead.
                ' An unused name is treated as an automatic Yes, so both paths meet at the single
                ' FoundResult check below.
                If Profilefound = True Then
                    Profilefound = False
                    FoundResult = MessageBox.Show("There already is a Profile Named: " + ProfileNameTxBx.Text + " Are you sure you want to save this profile with the same name as one already stored in the controller?", "Duplicate Profile Name Found", MessageBoxButtons.YesNo)
                Else
                    FoundResult = Windows.Forms.DialogResult.Yes
                End If

                If FoundResult = Windows.Forms.DialogResult.Yes Then
                    ' Only the last row of TempProfile is checked, and its StepType must be
                    ' exactly "End". If it is not, nothing is sent, no date is written and the
                    ' message below is shown.
                    If TempProfile.Rows(TempProfile.Rows.Count - 1).Item("StepType").ToString = "End" Then
                        ' EditProfileFlag is True only while the send call runs. The form is
                        ' passed to each sender as Me, so the flag can be read from this form
                        ' during the send.
                        EditProfileFlag = True
                        ' Channel 0 goes to Send.ProfileValues. Any other value below 4 goes to
                        ' Send.ProfileF4Values, so channel 2 takes the F4 path. Every remaining
                        ' value goes to Send.PMProfileValues, so 4 through 9 and 10 and up all
                        ' take the profile manager path.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            Send.ProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            Send.ProfileF4Values(ControlMain, ComPort, SetupInfoTemp, Me)
                        Else
                            'profile manager
                            Send.PMProfileValues(ControlMain, ComPort, SetupInfoTemp, Me)
                        End If
                        EditProfileFlag = False

                        ' After a send that reaches this point, the update button is enabled and
                        ' the send button is hidden, so the same profile cannot be sent twice from
                        ' this state.
                        UpdateProfileBtn.Enabled = True
                        SendF4Btn.Visible = False
                        'profile manager don't let them edit a profile from here
                        If SetupInfoTemp.F4ChannelNumber > 9 Then
                            PMProfCmBx.Visible = False
                            PMLlb.Visible = False
                        End If

                        ' Now is turned into a string and parsed back with CDate, so any part of
                        ' the time finer than the default string form is dropped before
                        ' formatting.
                        Dim DateAndTime As DateTime = CDate(DateTime.Now.ToString)
                        Dim DateString As String

                        Dim Time As String = DateAndTime.ToString("HH:mm:ss")

                        ' The stamp is built as the weekday enum name, a comma, the month name
                        ' from MonthName, the day without padding, a comma, the four-digit year, a
                        ' comma and the 24-hour time from the format above.
                        DateString = DateAndTime.DayOfWeek.ToString + ", " + MonthName(DateAndTime.Month) + " " + DateAndTime.Day.ToString + ", " + DateAndTime.Year.ToString + ", " + Time

                        ' The selected list index picks the date field, one higher than the index:
                        ' index 0 writes ProfileDate1 and index 4 writes ProfileDate5. An index of
                        ' -1 or 40 and above matches no case, so no date is recorded.
                        Select Case ProfileLstBx.SelectedIndex
                            Case 0
                                SetupInfoTemp.ProfileDate1 = DateString
                            Case 1
                                SetupInfoTemp.ProfileDate2 = DateString
                            Case 2
                                SetupInfoTemp.ProfileDate3 = DateString
                            Case 3
                                SetupInfoTemp.ProfileDate4 = DateString
                            Case 4
                                SetupInfoTemp.ProfileDate5 = DateString
                            Case 5
                                SetupInfoTemp.ProfileDate6 = DateString
                            Case 6
                                SetupInfoTemp.ProfileDate7 = DateString
                            Case 7
                                SetupInfoTemp.ProfileDate8 = DateString
                            Case 8
                                SetupInfoTemp.ProfileDate9 = DateString
                            Case 9
                                SetupInfoTemp.ProfileDate10 = DateString
                            Case 10
                                SetupInfoTemp.ProfileDate11 = DateString
                            Case 11
                                SetupInfoTemp.ProfileDate12 = DateString
                            Case 12
                                SetupInfoTemp.ProfileDate13 = DateString
                            Case 13
                                SetupInfoTemp.ProfileDate14 = DateString
                            Case 14
                                SetupInfoTemp.ProfileDate15 = DateString
                            Case 15
                                SetupInfoTemp.ProfileDate16 = DateString
                            Case 16
                                SetupInfoTemp.ProfileDate17 = DateString
                            Case 17
                                SetupInfoTemp.ProfileDate18 = DateString
                            Case 18
                                SetupInfoTemp.ProfileDate19 = DateString
                            Case 19
                                SetupInfoTemp.ProfileDate20 = DateString
                            Case 20
                                SetupInfoTemp.ProfileDate21 = DateString
                            Case 21
                                SetupInfoTemp.ProfileDate22 = DateString
                            Case 22
                                SetupInfoTemp.ProfileDate23 = DateString
                            Case 23
                                SetupInfoTemp.ProfileDate24 = DateString
                            Case 24
                                SetupInfoTemp.ProfileDate25 = DateString
                            Case 25
                                SetupInfoTemp.ProfileDate26 = DateString
                            Case 26
                                SetupInfoTemp.ProfileDate27 = DateString
                            Case 27
                                SetupInfoTemp.ProfileDate28 = DateString
                            Case 28
                                SetupInfoTemp.ProfileDate29 = DateString
                            Case 29
                                SetupInfoTemp.ProfileDate30 = DateString
                            Case 30
                                SetupInfoTemp.ProfileDate31 = DateString
                            Case 31
                                SetupInfoTemp.ProfileDate32 = DateString
                            Case 32
                                SetupInfoTemp.ProfileDate33 = DateString
                            Case 33
                                SetupInfoTemp.ProfileDate34 = DateString
                            Case 34
                                SetupInfoTemp.ProfileDate35 = DateString
                            Case 35
                                SetupInfoTemp.ProfileDate36 = DateString
                            Case 36
                                SetupInfoTemp.ProfileDate37 = DateString
                            Case 37
                                SetupInfoTemp.ProfileDate38 = DateString
                            Case 38
                                SetupInfoTemp.ProfileDate39 = DateString
                            Case 39
                                SetupInfoTemp.ProfileDate40 = DateString

                        End Select
                    Else
                        MessageBox.Show("All profiles must have an END step as the last step in the profile." + "  Please add an END step as the last step in the profile.  This profile will not be downloaded!")
                    End If
                Else
                    MessageBox.Show("Upload Cancelled, please rename the profile to be saved")
                End If


            Catch ex As Exception
                EditProfileFlag = False
                MessageBox.Show(ex.Message)
            End Try

        End If
    End Sub


    ''' <summary>
    ''' Stores the jump step typed for the selected step into the JumpStep column of the matching
    ''' TempProfile row. Nothing happens before IsLoaded is set or while no step is selected.
    ''' </summary>
    Private Sub JumpStepTxBx_TextChanged(sender As Object, e As System.EventArgs) Handles JumpStepTxBx.TextChanged
        If IsLoaded = False Then Return

        SelectForm.Used(
                        Text,
                        ControlMain,
                        ComPort,
                        SetupInfoTemp,
                        Control, Alarm11, Alarm22,
                        FileName,
                        Tune,
                        DataLogSetup,
                        Limit,
                        ViewData,
                        SetupEdit,
                        F4SetupEdit,
                        SoftAlarms,
                        Me,
                        SetupGraph,
                        PMSetupEdit,
                        DataLogSettingsTemp,
                        Variables,
                        Analog,
                        Database,
                        ReportSettingsTemp,
                        Tolerance,
                        PidSets
                        )

        Dim selIdx As Integer

        Try
            ' The step list index is used directly as the TempProfile row index, so the list and
            ' the table rows must stay in the same order.
            If StepLstBx.SelectedIndex <> -1 Then
                selIdx = StepLstBx.SelectedIndex

                If JumpStepTxBx.Text <> NoString Then
                    ' A value is accepted only when it is at least 1 and at most the step count.
                    ' With 5 steps, "1" to "5" pass and "6" is rejected. Text that is not a whole
                    ' number reaches the TryParse branch, which shows the message.
                    Dim x As Integer
                    If Not Int32.TryParse(JumpStepTxBx.Text, x) OrElse (x < StepLstBx.Items.Count + 1 And x > 0) Then
                        If Int32.TryParse(JumpStepTxBx.Text, x) Then
                            TempProfile.Rows(selIdx).Item("JumpStep") = x
                        Else
                            MessageBox.Show("Not a valid number")
                        End If
                    Else
                        MessageBox.Show("Enter A Step Number that is valid " +
                                        "Valid numbers are between 1 and " + (StepLstBx.Items.Count + 1).ToString)
                        ' Setting the text to 1 raises this handler again. Because at least one
                        ' step is selected, the step count is at least 1, so 1 passes the range
                        ' check and is stored as the jump step.
                        JumpStepTxBx.Text = 1
                    End If

                ElseIf JumpStepTxBx.Text = "" Then
                    ' A blank box stores 1 as the jump step instead of leaving the earlier value
                    ' in place.
                    TempProfile.Rows(selIdx).Item("JumpStep") = 1
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Writes SetupInfoTemp as XML to a file named by FileName under the common application data
    ''' folder at ProcessView\Settings, then closes the form. The save is skipped when the caption
    ''' is "Profile Editor Main".
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As System.EventArgs) Handles ReturnBtn.Click
        If Text <> "Profile Editor Main" Then
            Dim path As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
            Dim newFile As String = System.IO.Path.Combine(path, FileName)
            ' The settings folder is created on first use, so SaveXML never targets a directory
            ' that does not exist.
            If Not (System.IO.Directory.Exists(path)) Then
                System.IO.Directory.CreateDirectory(path)
            End If
            File1.SaveXML(newFile, SetupInfoTemp, GetType(SetupInfo))
        End If

        ' The form is closed first, and the save and open file dialogs are disposed afterwards.
        Me.Close()
        SaveFD.Dispose()
        OpenFD.Dispose()
    End Sub

    ''' <summary>
    ''' The wait value label and box for input event 1 are shown only when a wait condition other
    ''' than "None" is chosen and the event status is not 61. The check only runs while the form
    ''' caption is not empty.
    ''' </summary>
    Private Sub WaitCondCmboBx1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles WaitCondCmboBx1.SelectedIndexChanged
        If Text <> "" Then
            If ControlMain.InputEvent1Status <> 61 Then 'Not Error State
                If WaitCondCmboBx1.SelectedItem = "None" Then
                    WaitValueLbl1.Visible = False
                    WaitValueTxBx1.Visible = False
                Else
                    WaitValueLbl1.Visible = True
                    WaitValueTxBx1.Visible = True
                End If

            Else
                ' Here the value controls are hidden when the status is 61. The handlers for
                ' events 2 to 4 have no such branch, so on status 61 they leave visibility as it
                ' was.
                WaitValueLbl1.Visible = False
                WaitValueTxBx1.Visible = False

            End If
        End If

    End Sub

    ''' <summary>
    ''' Works the same way as the event 1 handler, but for input event 2, using InputEvent2Status
    ''' and the second label and text box.
    ''' </summary>
    Private Sub WaitCondCmboBx2_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles WaitCondCmboBx2.SelectedIndexChanged
        If Text <> "" Then
            If ControlMain.InputEvent2Status <> 61 Then 'Not Error
                If WaitCondCmboBx2.SelectedItem = "None" Then
                    WaitValueLbl2.Visible = False
                    WaitValueTxBx2.Visible = False
                Else
                    WaitValueLbl2.Visible = True
                    WaitValueTxBx2.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Works the same way as the event 2 handler, but for input event 3, using InputEvent3Status
    ''' and the third label and text box.
    ''' </summary>
    Private Sub WaitCondCmboBx3_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles WaitCondCmboBx3.SelectedIndexChanged
        If Text <> "" Then
            If ControlMain.InputEvent3Status <> 61 Then 'Not Error
                If WaitCondCmboBx3.SelectedItem = "None" Then
                    WaitValueLbl3.Visible = False
                    WaitValueTxBx3.Visible = False
                Else
                    WaitValueLbl3.Visible = True
                    WaitValueTxBx3.Visible = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works the same way as the event 2 handler, but for input event 4, using InputEvent4Status
    ''' and the fourth label and text box.
    ''' </summary>
    Private Sub WaitCondCmboBx4_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles WaitCondCmboBx4.SelectedIndexChanged
        If Text <> "" Then
            If ControlMain.InputEvent4Status <> 61 Then 'Not Error
                If WaitCondCmboBx4.SelectedItem = "None" Then
                    WaitValueLbl4.Visible = False
                    WaitValueTxBx4.Visible = False
                Else
                    WaitValueLbl4.Visible = True
                    WaitValueTxBx4.Visible = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the typed wait value for event 1 into both WaitValue1 and WaitAnlgValue1 of the
    ''' selected step's row, so the two columns always hold the same number.
    ''' </summary>
    Private Sub WaitValueTxBx1_TextChanged(sender As Object, e As System.EventArgs) Handles WaitValueTxBx1.TextChanged
        If IsLoaded = True Then
            SelectForm.Used(
                            Text,
                            ControlMain,
                            ComPort,
                            SetupInfoTemp,
                            Control, Alarm11, Alarm22,
                            FileName,
                            Tune,
                            DataLogSetup,
                            Limit,
                            ViewData,
                            SetupEdit,
                            F4SetupEdit,
                            SoftAlarms,
                            Me,
                            SetupGraph,
                            PMSetupEdit,
                            DataLogSettingsTemp,
                            Variables,
                            Analog,
                            Database,
                            ReportSettingsTemp,
                            Tolerance,
                            PidSets
                            )

            Dim selIdx As Integer

            If StepLstBx.SelectedIndex <> -1 Then
                Try
                    selIdx = StepLstBx.SelectedIndex
                    Dim y As Double
                    If WaitValueTxBx1.Text <> NoString Then
                        ' Both columns are cleared to 0 before parsing, so text that cannot be
                        ' read as a number leaves them at 0 rather than at their old value. For
                        ' example, "12.5" stores 12.5 in both columns, while "abc" stores 0 in
                        ' both and shows the message.
                        TempProfile.Rows(selIdx).Item("WaitValue1") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue1") = 0
                        ' The literal "0" is handled separately, but it gives the same result as
                        ' parsing it: both columns end up at 0.
                        If WaitValueTxBx1.Text = "0" Then
                            TempProfile.Rows(selIdx).Item("WaitValue1") = 0
                            TempProfile.Rows(selIdx).Item("WaitAnlgValue1") = 0

                        ElseIf Double.TryParse(WaitValueTxBx1.Text, y) Then
                            TempProfile.Rows(selIdx).Item("WaitValue1") = y
                            TempProfile.Rows(selIdx).Item("WaitAnlgValue1") = y
                        Else
                            MessageBox.Show("Not a valid number")
                        End If

                    ElseIf WaitValueTxBx1.Text = "" Then
                        TempProfile.Rows(selIdx).Item("WaitValue1") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue1") = 0
                    End If
                Catch
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the event 2 wait value in both WaitValue2 and WaitAnlgValue2 of the selected row. As
    ''' with event 1, the columns are zeroed first, so a failed parse leaves 0.
    ''' </summary>
    Private Sub WaitValueTxBx2_TextChanged(sender As Object, e As System.EventArgs) Handles WaitValueTxBx2.TextChanged
        If IsLoaded = True Then
            SelectForm.Used(
                            Text,
                            ControlMain,
                            ComPort,
                            SetupInfoTemp,
                            Control, Alarm11, Alarm22,
                            FileName,
                            Tune,
                            DataLogSetup,
                            Limit,
                            ViewData,
                            SetupEdit,
                            F4SetupEdit,
                            SoftAlarms,
                            Me,
                            SetupGraph,
                            PMSetupEdit,
                            DataLogSettingsTemp,
                            Variables,
                            Analog,
                            Database,
                            ReportSettingsTemp,
                            Tolerance,
                            PidSets
                            )
            Dim selIdx As Integer

            If StepLstBx.SelectedIndex <> -1 Then
                Try

                    selIdx = StepLstBx.SelectedIndex

                    If WaitValueTxBx2.Text <> NoString Then
                        TempProfile.Rows(selIdx).Item("WaitValue2") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue2") = 0
                        Dim y As Double
                        If Double.TryParse(WaitValueTxBx2.Text, y) Then
                            TempProfile.Rows(selIdx).Item("WaitValue2") = y
                            TempProfile.Rows(selIdx).Item("WaitAnlgValue2") = y
                        Else
                            MessageBox.Show("Not a valid number")
                        End If

                    ElseIf WaitValueTxBx2.Text = "" Then
                        TempProfile.Rows(selIdx).Item("WaitValue2") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue2") = 0
                    End If
                Catch
                End Try
            End If

        End If 'IsLoaded
    End Sub

    ''' <summary>
    ''' Stores the event 3 wait value in both WaitValue3 and WaitAnlgValue3 of the selected row. It
    ''' uses the same zero-then-parse order as events 1 and 2.
    ''' </summary>
    Private Sub WaitValueTxBx3_TextChanged(sender As Object, e As System.EventArgs) Handles WaitValueTxBx3.TextChanged
        If IsLoaded = True Then
            SelectForm.Used(
                            Text,
                            ControlMain,
                            ComPort,
                            SetupInfoTemp,
                            Control, Alarm11, Alarm22,
                            FileName,
                            Tune,
                            DataLogSetup,
                            Limit,
                            ViewData,
                            SetupEdit,
                            F4SetupEdit,
                            SoftAlarms,
                            Me,
                            SetupGraph,
                            PMSetupEdit,
                            DataLogSettingsTemp,
                            Variables,
                            Analog,
                            Database,
                            ReportSettingsTemp,
                            Tolerance,
                            PidSets
                            )

            If StepLstBx.SelectedIndex <> -1 Then
                Try
                    Dim selIdx As Integer = StepLstBx.SelectedIndex

                    If WaitValueTxBx3.Text <> NoString Then
                        TempProfile.Rows(selIdx).Item("WaitValue3") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue3") = 0
                        Dim y As Double
                        If Double.TryParse(WaitValueTxBx3.Text, y) Then
                            TempProfile.Rows(selIdx).Item("WaitValue3") = y
                            TempProfile.Rows(selIdx).Item("WaitAnlgValue3") = y
                        Else
                            MessageBox.Show("Not a valid number")
                        End If

                    ElseIf WaitValueTxBx3.Text = "" Then
                        TempProfile.Rows(selIdx).Item("WaitValue3") = 0
                        TempProfile.Rows(selIdx).Item("WaitAnlgValue3") = 0

                    End If
                Catch
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stores the event 4 wait value, but only in WaitValue4. No analog column is written for this
    ''' event.
    ''' </summary>
    Private Sub WaitValueTxBx4_TextChanged(sender As Object, e As System.EventArgs) Handles WaitValueTxBx4.TextChanged
        If IsLoaded = True Then
            SelectForm.Used(
                            Text,
                            ControlMain,
                            ComPort,
                            SetupInfoTemp,
                            Control, Alarm11, Alarm22,
                            FileName,
                            Tune,
                            DataLogSetup,
                            Limit,
                            ViewData,
                            SetupEdit,
                            F4SetupEdit,
                            SoftAlarms,
                            Me,
                            SetupGraph,
                            PMSetupEdit,
                            DataLogSettingsTemp,
                            Variables,
                            Analog,
                            Database,
                            ReportSettingsTemp,
                            Tolerance,
                            PidSets
                            )

            If StepLstBx.SelectedIndex <> -1 Then
                Try
                    Dim selIdx As Integer = StepLstBx.SelectedIndex

                    If WaitValueTxBx4.Text <> NoString Then
                        TempProfile.Rows(selIdx).Item("WaitValue4") = 0
                        Dim y As Double
                        If Double.TryParse(WaitValueTxBx4.Text, y) Then
                            TempProfile.Rows(selIdx).Item("WaitValue4") = y
                        Else
                            MessageBox.Show("Not a valid number")
                        End If

                    ElseIf WaitValueTxBx4.Text = "" Then
                        TempProfile.Rows(selIdx).Item("WaitValue4") = 0

                    End If
                Catch
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Loads the chosen profile from the controller into TempProfile and refreshes the step list,
    ''' the profile number label and the log checkbox. ProfileBusy blocks a second load from
    ''' starting while one is running.
    ''' </summary>
    Private Sub ProfileLstBx_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ProfileLstBx.SelectedIndexChanged
        If IsLoaded = True Then
            If ProfileBusy = False Then
                If ProfileLstBx.SelectedIndex <> -1 Then
                    ' When ImportFileFlag is set, this one selection change skips the controller
                    ' read and only clears the flag. This keeps data that was just imported from
                    ' being overwritten.
                    If ImportFileFlag = False Then
                        ' TempProfile is cleared and then replaced with a copy of GetProfile, so
                        ' each read starts from that table and not from the previous profile's
                        ' rows.
                        TempProfile.Clear()
                        TempProfile = GetProfile.Copy

                        ' PauseSerialComPort and Disable.Communications are set before the read,
                        ' and EnableComs.Address and the unpause come after it. These calls
                        ' bracket whichever reader runs.
                        MainStartup.PauseSerialComPort = True
                        DisableComs.Address(ComPort, ControlMain, SetupInfoTemp)

                        ' ProfileBusy is set just before the read. It goes back to False only at
                        ' the end of this block, after the label and checkbox are updated.
                        ProfileBusy = True '*******   TURN THIS OFF WHEN BUSY IS DONE *********
                        Try
                        ' The reader is chosen with the same channel ranges as in the send
                        ' handler: 0 reads with ReadProfile.FromWELVIMEX, values from 1 to 3 with
                        ' GetF4Profile.FromF4, and anything else with GetPMProfile.FromPM.
                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            ReadProfile.FromWELVIMEX(ControlMain, ComPort, SetupInfoTemp, Me)
                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                            GetF4Profile.FromF4(ControlMain, ComPort, SetupInfoTemp, Me) ' Get Data From F4
                        Else
                            'profile manager
                            ReadProfile.FromPM(ControlMain, ComPort, SetupInfoTemp, Me) ' Get Data From Profile Manager
                        End If

                        EnableComs.Address(ComPort, SetupInfoTemp)
                        MainStartup.PauseSerialComPort = False
                        If StepLstBx.Items.Count > 0 Then
                            ' StepBusy is set before the first step is selected, so it is already
                            ' True when the step list's selection change is raised.
                            StepBusy = True
                            StepLstBx.SelectedIndex = 0
                        End If

                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            Dim profileNumber As Integer
                            ' The number before the colon in the list entry, minus one, picks the
                            ' register pair. For example, "3:Soak" gives profileIndex = 2 and mapRegister = 48002 + 4 =
                            ' 48006.
                            Dim profileIndex As Integer = (Integer.Parse(ProfileLstBx.SelectedItem.ToString.Split(":")(0)) - 1)
                            Dim mapRegister As Integer = 48002 + (profileIndex * 2)

                            ' One holding register at mapRegister is read from the controller's network
                            ' address with a single update. If WaitFor.F4CommOK returns False, profileNumber
                            ' keeps its default of 0 and the label shows "Profile Number: 0".
                            ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, mapRegister, 1, MainStartup.UpdateRate1)
                            ComPort.UpdateOnce(0)
                            If WaitFor.F4CommOK(ComPort) = True Then
                                profileNumber = ComPort.Register(0, 0)
                            End If
                            ProfileNumberLbl.Text = "Profile Number: " + profileNumber.ToString
                        Else
                            ' For channels other than 0, the profile number shown is the list
                            ' position plus one, and the controller is not queried.
                            ProfileNumberLbl.Text = "Profile Number: " + (ProfileLstBx.SelectedIndex + 1).ToString

                        End If
                        Catch
                            MainStartup.PauseSerialComPort = False
                            ProfileBusy = False
                            EnableComs.Address(ComPort, SetupInfoTemp)
                            Throw
                        End Try

                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                            If TempProfile.Rows.Count > 0 Then
                                ' For channel 0 with at least one row, the log checkbox follows
                                ' the first row's LogData column. It is checked only for the exact
                                ' text "Yes".
                                If TempProfile.Rows(0).Item("LogData") = "Yes" Then
                                    LogDataCkBx.Checked = True
                                Else
                                    LogDataCkBx.Checked = False
                                End If
                            End If
                        End If
                    Else
                        ImportFileFlag = False
                    End If
                    ProfileBusy = False

                End If

            Else
                ' This message appears when a selection change arrives while a load is still
                ' running. In that case the new selection is not read.
                MessageBox.Show("Please wait until current profile is done loading!")
            End If
            ' For channels above 9, the profile manager combo box is set to the list's index. This
            ' runs even when the load was skipped as busy, and an index of -1 clears the combo
            ' box's selection.
            If SetupInfoTemp.F4ChannelNumber > 9 Then
                PMProfCmBx.SelectedIndex = ProfileLstBx.SelectedIndex
            End If
        End If 'IsLoaded

    End Sub

End Class
