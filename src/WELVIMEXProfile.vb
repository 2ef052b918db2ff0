Imports System.Text
Imports AxMBAXPLib

''' <summary>
''' Holds only shared members and no instance state; everything it reads or changes lives on the
''' Main1 form passed in and on MainStartup's grids, flags and per-controller status counters.
''' </summary>
Public Class WELVIMEXProfile


    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '' Constants
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    ' Event constants
    Private Const EVENT_OFF As Short = 62
    Private Const EVENT_ON As Short = 63
    ''' <summary>
    ''' Event output codes as read from the Event1 to Event8 fields. UpdateEventToggle acts only on
    ''' EVENT_OFF and EVENT_ON, so any other value, including this one, leaves the toggle and the
    ''' stored event output as they were.
    ''' </summary>
    Private Const EVENT_DISABLED As Short = 1557

    ' Step types
    Private Const STEP_SOAK As Integer = 87
    ''' <summary>
    ''' Step type codes matched against the StepType field in UpdateStepTypeDisplay. STEP_NONE makes
    ''' that method return without writing, and any code not listed here shows "Unknown".
    ''' </summary>
    Private Const STEP_RAMP_TIME As Integer = 1928
    Private Const STEP_RAMP_RATE As Integer = 81
    Private Const STEP_WAIT_FOR As Integer = 1542
    Private Const STEP_INST_CHANGE As Integer = 1927
    Private Const STEP_END As Integer = 27
    Private Const STEP_NONE As Integer = 0

    ' Process states
    Private Const STATE_RUNNING As Integer = 149
    ''' <summary>
    ''' Profile state codes for the channel 0 path of UpdateProfileStatusDisplay, compared against
    ''' the raw ProfileState field; a state of 0 is treated as no profile and shows "NA".
    ''' </summary>
    Private Const STATE_PAUSED As Integer = 146
    Private Const STATE_IDLE As Integer = 251
    Private Const STATE_COMPLETED As Integer = 252
    Private Const STATE_TERMINATED As Integer = 253
    Private Const STATE_CALENDAR As Integer = 1783
    ' F4 profile status values
    Private Const F4_COMPLETED_OR_TERMINATED As Integer = 0
    ''' <summary>
    ''' Status codes for channel numbers below 4 other than 0, compared against the same
    ''' ProfileState value after it has been narrowed to Short and passed the confirmation counter.
    ''' </summary>
    Private Const F4_PRERUN As Integer = 1
    Private Const F4_RUNNING As Integer = 2
    Private Const F4_PAUSED As Integer = 3

    ''' <summary>
    ''' Number of reads that must differ from the last accepted status before a new status is
    ''' accepted; CheckAndUpdateCounter and GetUpdatedCounterField both roll over at this same
    ''' value, 3.
    ''' </summary>
    Private Const STATUS_CONFIRM_COUNT As Short = 3
    ''' <summary>
    ''' Entry point for one refresh pass. It reads the first profile row, then runs only when the
    ''' form's number equals RowNum + 1, and updates events, step, step time, profile name, status
    ''' and setpoints on the form and grids in a fixed order. The status must be written before the
    ''' setpoint methods run, because they choose between profile and fixed setpoints by reading the
    ''' status label text.
    ''' </summary>
    Public Shared Sub UpdateUI(CommPort As AxMbaxp, RowNum As Short, AlarmState As Alarm,
                           ControlMain As Main1, AlarmForm1 As Alarm1, SetupInfoTemp As SetupInfo)
        Dim RegNumber As Short
        Dim RegReturn As Integer

        ' With no profile data the whole refresh is skipped, so every label and grid cell keeps
        ' its previous value.
        If ControlMain.ProfileDataTable.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim record As DataRow = ControlMain.ProfileDataTable.Rows(0)


        ' These conversions run before the Try, so a DBNull or non-numeric field raises an
        ' exception to the caller instead of being swallowed with the rest of the update.
        Dim ProfileState As Integer = CInt(record("ProfileState"))
        Dim TotalMinutes As Integer = CInt(record("TotalMinutes"))
        Dim TotalHours As Integer = CInt(record("TotalHours"))
        Dim PwrOutMinutes As Integer = CInt(record("PwrOutMinutes"))
        Dim PwrOutHours As Integer = CInt(record("PwrOutHours"))
        Dim CalendarMinute As Integer = CInt(record("CalendarMinute"))
        Dim CalendarHour As Integer = CInt(record("CalendarHour"))
        Dim CalendarDay As Integer = CInt(record("CalendarDay"))
        Dim CurrentProfile As Integer = CInt(record("CurrentProfile"))
        Dim CurrentStep As Integer = CInt(record("CurrentStep"))
        Dim StepType As Integer = CInt(record("StepType"))
        Dim WaitStatus As Integer = CInt(record("WaitStatus"))
        Dim StepTimeRemain As Double = CDbl(record("StepTimeRemain"))
        Dim Seconds As Integer = CInt(record("Seconds"))
        Dim Minutes As Integer = CInt(record("Minutes"))
        Dim Hours As Integer = CInt(record("Hours"))
        Dim StepTotal As Integer = CInt(record("StepTotal"))

        ' Eight slots, indices 0 to 7, one per event output; slot n - 1 feeds toggle n.
        Dim EventStatus(7) As Integer
        EventStatus(0) = CInt(record("Event1"))
        EventStatus(1) = CInt(record("Event2"))
        EventStatus(2) = CInt(record("Event3"))
        EventStatus(3) = CInt(record("Event4"))
        EventStatus(4) = CInt(record("Event5"))
        EventStatus(5) = CInt(record("Event6"))
        EventStatus(6) = CInt(record("Event7"))
        EventStatus(7) = CInt(record("Event8"))

        Dim TargetSP1 As Double = CDbl(record("TargetSP1"))
        Dim TargetSP2 As Double = CDbl(record("TargetSP2"))
        Dim TargetSP3 As Double = CDbl(record("TargetSP3"))
        Dim TargetSP4 As Double = CDbl(record("TargetSP4"))

        Dim CurrentSP1 As Double = CDbl(record("CurrentSP1"))
        Dim CurrentSP2 As Double = CDbl(record("CurrentSP2"))
        Dim CurrentSP3 As Double = CDbl(record("CurrentSP3"))
        Dim CurrentSP4 As Double = CDbl(record("CurrentSP4"))

        Dim strInputFormat As String
        ' The format pattern is chosen once per pass from the setup's decimal scale and reused for
        ' every setpoint below.
        strInputFormat = GetInputFormat(CInt(SetupInfoTemp.InputScale))

        ' The form's control name minus "ControlMain" gives its controller number; for example,
        ' "ControlMain3" becomes "3". It must equal RowNum + 1 for the update to run, and it also
        ' selects the per-controller status counter.
        Dim controllerNumber As String = ControlMain.Name
        controllerNumber = controllerNumber.Replace("ControlMain", "")

        If controllerNumber = (RowNum + 1).ToString Then
            ' Any exception in this block is caught without action, so a failure at one step
            ' silently skips every later step of this pass; the next call starts again from the
            ' top.
            Try
                '*************************Serial communications****************************               

                If Not CommPort.Connection = 0 Then
                    ' Records the 1-based number of the controller that last used a non-zero
                    ' connection; this is set again after the profile name step.
                    MainStartup.LastSerialComs = RowNum + 1
                End If
                ' Online means the grid's NetworkAddress cell does not read "Off Line". The value
                ' is read once, so every step in this pass sees the same answer.
                Dim ControllerOnline As Boolean = IsControllerOnline(RowNum)

                ' Channel number 0 selects the TemperEZ layout, the only one that gets events,
                ' step number, step type and step time; other channel numbers go straight to the
                ' profile name and status steps.
                If ControllerOnline AndAlso SetupInfoTemp.F4ChannelNumber = 0 Then
                    'For F4 TemperEZ
                    RegNumber = 7
                    ' Reads register 7 at offset 0 through the MBAXP control before the upper four
                    ' events are applied.
                    RegReturn = CommPort.Register(7, 0)
                    'Event checkboxes
                    UpdateEventToggle(ControlMain, ControlMain.Toggle5, 5, EventStatus(4))
                    ' Events 5 to 8 are applied here, and events 1 to 4 after the step type
                    ' display, each through UpdateEventToggle.
                    UpdateEventToggle(ControlMain, ControlMain.Toggle6, 6, EventStatus(5))
                    UpdateEventToggle(ControlMain, ControlMain.Toggle7, 7, EventStatus(6))
                    UpdateEventToggle(ControlMain, ControlMain.Toggle8, 8, EventStatus(7))

                End If
                ' The SerialComsDone flags are set whether or not the controller was online, so
                ' they mark that this stage of the pass was reached, not that data was shown.
                MainStartup.SerialComsDone7 = True

                If ControllerOnline AndAlso SetupInfoTemp.F4ChannelNumber = 0 Then
                    'For F4 TemperEZ
                    ControlMain.StepNumber.Text = CType(CurrentStep, String)
                    ' The grid copies the label text, so the form and the grid show the same
                    ' string.
                    MainStartup.DataGridView1.Rows(CInt(RowNum)).Cells("StepNumber").Value = ControlMain.StepNumber.Text
                End If
                If ControllerOnline AndAlso SetupInfoTemp.F4ChannelNumber = 0 Then
                    ' When no profile is in use, the step type reads "NA" on both the form and the
                    ' grid.
                    If SetupInfoTemp.ProfileUsed = True Then
                        'Update Current Step Display 
                        UpdateStepTypeDisplay(ControlMain, RowNum, StepType)
                    Else
                        ControlMain.StepTypeValue1.Text = "NA"
                        MainStartup.DataGridView1.Rows(CInt(RowNum)).Cells("CurrentStep").Value = "NA"
                    End If

                    'Event checkboxes
                    UpdateEventToggle(ControlMain, ControlMain.Toggle1, 1, EventStatus(0))
                    ' Events 1 to 4 follow the step type so they share its online and channel 0
                    ' checks.
                    UpdateEventToggle(ControlMain, ControlMain.Toggle2, 2, EventStatus(1))
                    UpdateEventToggle(ControlMain, ControlMain.Toggle3, 3, EventStatus(2))
                    UpdateEventToggle(ControlMain, ControlMain.Toggle4, 4, EventStatus(3))
                End If

                MainStartup.SerialComsDone8 = True

                If ControllerOnline AndAlso SetupInfoTemp.F4ChannelNumber = 0 Then

                    ' Example: Hours 1, Minutes 5 and Seconds 7 give "1:05:07"; minutes and
                    ' seconds are padded to two digits, hours are not.
                    If SetupInfoTemp.ProfileUsed = True Then

                        'Step Time Remaining Display
                        ControlMain._ProfileTime.StepTimeMin = String.Format("{0:00}", Minutes)
                        ControlMain._ProfileTime.StepTimeHr = Hours.ToString
                        ControlMain._ProfileTime.StepTimeSec = String.Format("{0:00}", Seconds)
                        Dim FormatedTime As String = FormatTime(CType(ControlMain._ProfileTime.StepTimeHr, String),
                                                                CType(ControlMain._ProfileTime.StepTimeMin, String),
                                                                CType(ControlMain._ProfileTime.StepTimeSec, String))
                        ControlMain.StepTimeRemainLbl.Text = FormatedTime
                        SafeSetGridCell(RowNum, "StepTime", FormatedTime)
                    Else
                        ' Only the grid shows "NA" here; the form's step time label keeps its last
                        ' value.
                        MainStartup.DataGridView1.Rows(CInt(RowNum)).Cells("StepTime").Value = "NA"
                    End If
                End If

                If ControllerOnline Then
                    ' Runs for every channel layout while online; UpdateProfileName does its own
                    ' branching on the channel number.
                    UpdateProfileName(CommPort, ControlMain, RowNum, SetupInfoTemp)
                End If

                MainStartup.SerialComsDone97 = True


                If Not CommPort.Connection = 0 Then
                    MainStartup.LastSerialComs = RowNum + 1
                End If

                ' The value is narrowed to Short; a ProfileState outside the Short range throws,
                ' and the Catch ends this pass.
                Dim ProfileStatusValue As Short = CType(ProfileState, Short)
                ' Returns 0 when the status is settled or a change has just been confirmed, and a
                ' non-zero count while a new value is still being confirmed; the display below
                ' updates only on 0.
                Dim Status As Short = UpdateProfileStatusCounter(controllerNumber, ProfileStatusValue)
                If ControllerOnline AndAlso Status = 0 Then 'F4 Temper EZ
                    UpdateProfileStatusDisplay(ControlMain, RowNum, SetupInfoTemp, ProfileState, ProfileStatusValue, TotalMinutes, TotalHours)

                End If

                MainStartup.SerialComsDone14 = True

                ' These setpoint methods test ProfileStatusValue1.Text, so they must follow the
                ' status display above to see this pass's status.
                UpdateCurrentSetpointChannel1(ControlMain, SetupInfoTemp, strInputFormat, CurrentSP1, RowNum)

                UpdateCurrentSetpointChannel2(ControlMain, SetupInfoTemp, strInputFormat, CurrentSP2, RowNum)

                ' Keeps the largest StopWatch4 reading seen so far in MaxTimeOld4; both values are
                ' stored on Main1 rather than on the ControlMain instance.
                Main1.MaxTime4 = ControlMain.StopWatch4.ElapsedMilliseconds

                If Main1.MaxTime4 > Main1.MaxTimeOld4 Then Main1.MaxTimeOld4 = Main1.MaxTime4

                UpdateTargetSetpoints(ControlMain, SetupInfoTemp, strInputFormat, TargetSP1, TargetSP2, RowNum)

            Catch
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Maps a decimal scale of 0 to 3 to a String.Format pattern; for example, scale 2 with 23.456
    ''' gives "23.46". Any other scale falls back to one decimal place.
    ''' </summary>
    Private Shared Function GetInputFormat(inputScale As Integer) As String
        Select Case inputScale
            Case 0 : Return "{0:0}"
            Case 1 : Return "{0:0.0}"
            Case 2 : Return "{0:0.00}"
            Case 3 : Return "{0:0.000}"
            Case Else : Return "{0:0.0}"
        End Select
    End Function
    ''' <summary>
    ''' True unless the grid's NetworkAddress cell reads "Off Line"; an invalid row index throws
    ''' inside the caller's Try and ends the pass.
    ''' </summary>
    Private Shared Function IsControllerOnline(rowNum As Short) As Boolean
        Return MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("NetworkAddress").Value <> "Off Line"
    End Function

    ''' <summary>
    ''' Changes an event only while its toggle is hidden; a visible toggle is skipped, so neither
    ''' its check state nor the stored event output changes. The toggle is typed Object, so Visible
    ''' and Checked are resolved late-bound at run time.
    ''' </summary>
    Private Shared Sub UpdateEventToggle(ControlMain As Main1, toggle As Object, eventNumber As Integer, eventStatus As Integer)
        If Not toggle.Visible Then
            Select Case CType(eventStatus, Short)
                Case EVENT_OFF
                    toggle.Checked = False
                    ' Keeps the process data store's event output in step with the toggle, using
                    ' the 1-based event number.
                    ControlMain._processDataStore.SetEventOutput(eventNumber, False)
                Case EVENT_ON
                    toggle.Checked = True
                    ControlMain._processDataStore.SetEventOutput(eventNumber, True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Shows the step type name on the form and in the grid's CurrentStep cell, and sets the rate
    ''' labels' visibility: shown for Ramp Rate, hidden for Ramp Time, and left as they are for
    ''' every other type.
    ''' </summary>
    Private Shared Sub UpdateStepTypeDisplay(ControlMain As Main1, rowNum As Short, stepType As Integer)
        Try
            Dim stepName As String
            Select Case stepType
                Case STEP_SOAK : stepName = "Soak"
                Case STEP_RAMP_TIME
                    stepName = "Ramp Time"
                    SetRateLabelsVisible(ControlMain, False)
                Case STEP_RAMP_RATE
                    stepName = "Ramp Rate"
                    SetRateLabelsVisible(ControlMain, True)
                Case STEP_WAIT_FOR : stepName = "Wait For"
                Case STEP_INST_CHANGE : stepName = "Inst Change"
                Case STEP_END : stepName = "End"
                ' With no step, the method returns before writing, so the previous name stays on
                ' screen.
                Case STEP_NONE : Return
                Case Else : stepName = "Unknown"
            End Select
            ControlMain.StepTypeValue1.Text = stepName
            MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("CurrentStep").Value = stepName
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The four rate labels on the form always share one visibility.
    ''' </summary>
    Private Shared Sub SetRateLabelsVisible(ControlMain As Main1, visible As Boolean)
        ControlMain.RateValueLbl1.Visible = visible
        ControlMain.RateLbl1.Visible = visible
        ControlMain.RateValueLbl2.Visible = visible
        ControlMain.RateLbl2.Visible = visible

    End Sub
    ''' <summary>
    ''' Finds the active profile name by channel layout. Channel 0 reads up to 20 characters from
    ''' register 13 and matches them exactly against the profile list. Other channel numbers below
    ''' 4, including negative ones, read 10 characters and match by substring. Channels above 9 just
    ''' copy the current selection, and channels 4 to 9 change nothing.
    ''' </summary>
    Private Shared Sub UpdateProfileName(CommPort As AxMbaxp, ControlMain As Main1, rowNum As Short, setup As SetupInfo)
        If setup.F4ChannelNumber = 0 Then
            ' F4 TemperEZ - set profile name from register 13 and active profile
            If setup.ProfileUsed = True AndAlso Not ControlMain.F4ProfileLoaded Then
                Try
                    Dim profileNameBuilder As StringBuilder = New StringBuilder()
                    For regAddress As Integer = 0 To 19

                        ' Register 13 offsets 0 to 19 each hold one character code.
                        Dim registerValue As Integer = CommPort.Register(13, CType(regAddress, Short))

                        'WELVIMEX does not return 0 chr, rather it returns 2147500192 character used in the 'profile name editor, etc. - this value sets rgValue to 2147483647 
                        If registerValue >= 0 AndAlso registerValue <= 127 Then
                            ' Only codes 0 to 127 become characters; for example, 65, 66 and then
                            ' zeros give "AB" once the nulls are removed below.
                            profileNameBuilder.Append(Chr(registerValue))
                        Else
                            ' Out-of-range codes add nothing, so the name gets shorter rather than
                            ' gaining a stray character.
                            profileNameBuilder.Append(String.Empty)
                        End If
                    Next
                    ' Null characters are removed anywhere in the string, but only trailing spaces
                    ' are trimmed; leading spaces remain and take part in the exact match.
                    Dim ProfileNameVar As String = profileNameBuilder.ToString().Replace(vbNullChar, "").TrimEnd(" "c)
                    SelectProfileByName(ControlMain, rowNum, ProfileNameVar)
                Catch
                End Try


            Else
                ' Reached when no profile is used or F4ProfileLoaded is set. In both cases channel
                ' 0 stops reading the name and the ActiveProfile cell shows "NA".
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = "NA"
                Exit Sub
            End If

        ElseIf setup.F4ChannelNumber < 4 AndAlso setup.F4ChannelNumber <> 0 Then
            ' F4 Step process - set profile name from register 13 and active profile
            If Not ControlMain.F4ProfileIsZero Then
                ' Skipped entirely while F4ProfileIsZero is set, which leaves the name and the
                ' grid untouched.
                Try

                    Dim rgValue As StringBuilder = New StringBuilder()
                    For i As Integer = 0 To 9
                        ' No range check here: Chr throws for values outside its accepted range,
                        ' and the Try then leaves the grid cell unchanged for this pass.
                        rgValue.Append(Chr(CommPort.Register(13, CType(i, Short))))
                    Next
                    Dim ProfileName As String = rgValue.ToString
                    ' The substring search runs only until the profile is loaded; after that, only
                    ' the current selection is copied to the grid.
                    If Not ControlMain.F4ProfileLoaded Then
                        SelectProfileByNameContains(ControlMain, rowNum, ProfileName)
                    End If
                    If ControlMain.ProfileCmBx.Items.Count > 0 AndAlso ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                        MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                    End If
                Catch
                End Try
            Else
                If setup.F4ChannelNumber > 9 Then
                    'F4G


                End If
            End If
        ElseIf setup.F4ChannelNumber > 9 Then
            ' Generic module - get reg 13

            If ControlMain.ProfileCmBx.Items.Count > 0 AndAlso ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
            End If

        End If

    End Sub
    ''' <summary>
    ''' Selects the profile whose name matches exactly and copies the selection to the ActiveProfile
    ''' cell. With an empty list, the raw name read from the controller is shown instead.
    ''' </summary>
    Private Shared Sub SelectProfileByName(ControlMain As Main1, rowNum As Short, profileName As String)

        ' Searching first when nothing is selected lets the grid write below show the found item
        ' on this same pass.
        If ControlMain.ProfileCmBx.SelectedIndex = -1 Then
            FindAndSelectProfile(ControlMain, profileName)
        End If

        Try
            If ControlMain.ProfileCmBx.Items.Count > 0 Then
                If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                    MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                End If
                ' Searches again after the grid write, so a changed name on the controller moves
                ' the selection, and the grid catches up on the next pass.
                FindAndSelectProfile(ControlMain, profileName)
            Else
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = profileName
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Compares the text after the first colon with the profile name; for example, the item "3:Soak
    ''' Test" matches "Soak Test". An item with no colon gets IndexOf -1, so Remove(0, 0) keeps it
    ''' whole and it is compared in full. The first match wins.
    ''' </summary>
    Private Shared Sub FindAndSelectProfile(ControlMain As Main1, profileName As String)
        For i As Integer = 0 To ControlMain.ProfileCmBx.Items.Count - 1
            Dim profileItem As String = ControlMain.ProfileCmBx.Items(i).ToString
            Dim colonIndex As Short = CShort(profileItem.IndexOf(":"))

            If profileItem.Remove(0, colonIndex + 1) = profileName Then
                ControlMain.ProfileCmBx.SelectedIndex = i
                ' Clears any text highlight left by the selection change.
                ControlMain.ProfileCmBx.SelectionLength = 0
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works like SelectProfileByName but picks the first item that contains the name anywhere, and
    ''' searches only when nothing is selected. An empty name is contained in every string, so it
    ''' selects the first item.
    ''' </summary>
    Private Shared Sub SelectProfileByNameContains(ControlMain As Main1, rowNum As Short, profileName As String)

        If ControlMain.ProfileCmBx.SelectedIndex = -1 Then
            Dim index As Integer = 0
            While index < ControlMain.ProfileCmBx.Items.Count

                Dim StrTemp As String = ControlMain.ProfileCmBx.Items(index).ToString
                If StrTemp.Contains(profileName) Then
                    ControlMain.ProfileCmBx.SelectedIndex = index
                    ControlMain.ProfileCmBx.SelectionLength = 0
                    Exit While
                End If
                index += 1
            End While
        End If


        Try
            If ControlMain.ProfileCmBx.Items.Count > 0 Then
                If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                    MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                End If

            Else
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ActiveProfile").Value = profileName
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Debounces the profile status for controllers "1" to "12": a new value is accepted only after
    ''' three reads that differ from the last accepted value. Example: with 2 accepted, reads of 3,
    ''' 3, 3 give counts 1, 2 and then a rollover to 0, so the third read returns 0 and 3 becomes
    ''' the accepted value. A read equal to the accepted value leaves the count where it is. Any
    ''' other controller name always returns 0.
    ''' </summary>
    Private Shared Function UpdateProfileStatusCounter(controllerNumber As String, profileStatus As Short) As Short
        Dim status As Short = 0

        Select Case controllerNumber
            Case "1"
                ' Each case first computes the return value, then computes the same result again
                ' into the stored counter; the accepted status is replaced only when that counter
                ' is back at 0.
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus1, MainStartup.ProfileStatCntr1)
                MainStartup.ProfileStatCntr1 = GetUpdatedCounterField(MainStartup.ProfileStatCntr1, profileStatus, MainStartup.ProfileStatus1)
                If MainStartup.ProfileStatCntr1 = 0 Then MainStartup.ProfileStatus1 = profileStatus
            Case "2"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus2, MainStartup.ProfileStatCntr2)
                MainStartup.ProfileStatCntr2 = GetUpdatedCounterField(MainStartup.ProfileStatCntr2, profileStatus, MainStartup.ProfileStatus2)
                If MainStartup.ProfileStatCntr2 = 0 Then MainStartup.ProfileStatus2 = profileStatus
            Case "3"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus3, MainStartup.ProfileStatCntr3)
                MainStartup.ProfileStatCntr3 = GetUpdatedCounterField(MainStartup.ProfileStatCntr3, profileStatus, MainStartup.ProfileStatus3)
                If MainStartup.ProfileStatCntr3 = 0 Then MainStartup.ProfileStatus3 = profileStatus
            Case "4"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus4, MainStartup.ProfileStatCntr4)
                MainStartup.ProfileStatCntr4 = GetUpdatedCounterField(MainStartup.ProfileStatCntr4, profileStatus, MainStartup.ProfileStatus4)
                If MainStartup.ProfileStatCntr4 = 0 Then MainStartup.ProfileStatus4 = profileStatus
            Case "5"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus5, MainStartup.ProfileStatCntr5)
                MainStartup.ProfileStatCntr5 = GetUpdatedCounterField(MainStartup.ProfileStatCntr5, profileStatus, MainStartup.ProfileStatus5)
                If MainStartup.ProfileStatCntr5 = 0 Then MainStartup.ProfileStatus5 = profileStatus
            Case "6"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus6, MainStartup.ProfileStatCntr6)
                MainStartup.ProfileStatCntr6 = GetUpdatedCounterField(MainStartup.ProfileStatCntr6, profileStatus, MainStartup.ProfileStatus6)
                If MainStartup.ProfileStatCntr6 = 0 Then MainStartup.ProfileStatus6 = profileStatus
            Case "7"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus7, MainStartup.ProfileStatCntr7)
                MainStartup.ProfileStatCntr7 = GetUpdatedCounterField(MainStartup.ProfileStatCntr7, profileStatus, MainStartup.ProfileStatus7)
                If MainStartup.ProfileStatCntr7 = 0 Then MainStartup.ProfileStatus7 = profileStatus
            Case "8"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus8, MainStartup.ProfileStatCntr8)
                MainStartup.ProfileStatCntr8 = GetUpdatedCounterField(MainStartup.ProfileStatCntr8, profileStatus, MainStartup.ProfileStatus8)
                If MainStartup.ProfileStatCntr8 = 0 Then MainStartup.ProfileStatus8 = profileStatus
            Case "9"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus9, MainStartup.ProfileStatCntr9)
                MainStartup.ProfileStatCntr9 = GetUpdatedCounterField(MainStartup.ProfileStatCntr9, profileStatus, MainStartup.ProfileStatus9)
                If MainStartup.ProfileStatCntr9 = 0 Then MainStartup.ProfileStatus9 = profileStatus
            Case "10"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus10, MainStartup.ProfileStatCntr10)
                MainStartup.ProfileStatCntr10 = GetUpdatedCounterField(MainStartup.ProfileStatCntr10, profileStatus, MainStartup.ProfileStatus10)
                If MainStartup.ProfileStatCntr10 = 0 Then MainStartup.ProfileStatus10 = profileStatus
            Case "11"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus11, MainStartup.ProfileStatCntr11)
                MainStartup.ProfileStatCntr11 = GetUpdatedCounterField(MainStartup.ProfileStatCntr11, profileStatus, MainStartup.ProfileStatus11)
                If MainStartup.ProfileStatCntr11 = 0 Then MainStartup.ProfileStatus11 = profileStatus
            Case "12"
                status = CheckAndUpdateCounter(profileStatus, MainStartup.ProfileStatus12, MainStartup.ProfileStatCntr12)
                MainStartup.ProfileStatCntr12 = GetUpdatedCounterField(MainStartup.ProfileStatCntr12, profileStatus, MainStartup.ProfileStatus12)
                If MainStartup.ProfileStatCntr12 = 0 Then MainStartup.ProfileStatus12 = profileStatus
        End Select

        Return status
    End Function

    ''' <summary>
    ''' Adds one when the read differs from lastConfirmed and wraps to 0 at 3. The counter is passed
    ''' by value, so the stored field is not changed here, and lastConfirmed is only read.
    ''' </summary>
    Private Shared Function CheckAndUpdateCounter(newStatus As Short, ByRef lastConfirmed As Short, counter As Short) As Short
        If newStatus <> lastConfirmed Then counter += 1
        Return If(counter >= STATUS_CONFIRM_COUNT, 0, counter)
    End Function

    ''' <summary>
    ''' Uses the same arithmetic as CheckAndUpdateCounter; its result is what gets stored back into
    ''' the controller's counter field.
    ''' </summary>
    Private Shared Function GetUpdatedCounterField(counter As Short, newStatus As Short, lastConfirmed As Short) As Short
        If newStatus <> lastConfirmed Then counter += 1
        Return If(counter >= STATUS_CONFIRM_COUNT, 0, counter)
    End Function

    ''' <summary>
    ''' Writes the profile status text and colours to the form, the process data store and the grid.
    ''' Channel 0 maps the raw state codes and also shows total time. Channels below 4 map the
    ''' debounced status codes and show "NA" for total time. Channels 4 and above change nothing.
    ''' </summary>
    Private Shared Sub UpdateProfileStatusDisplay(ControlMain As Main1, rowNum As Short, setup As SetupInfo, profileState As Integer, profileStatus As Short, totalMinutes As Integer, totalHours As Integer)
        If setup.F4ChannelNumber = 0 Then
            ' StopWatch7 is restarted on every status update for channel 0 and for channels below
            ' 4, so it measures the time since the last one.
            ControlMain.StopWatch7.Stop()
            ControlMain.StopWatch7.Restart()
            Dim formattedTime As String

            'F4 TemperEZ
            If setup.ProfileUsed = True AndAlso profileState <> 0 Then
                Try

                    Select Case profileState


                        Case STATE_RUNNING
                            SetProfileStatus(ControlMain, rowNum, "Running", Color.Lime, Color.Black)

                        Case STATE_PAUSED
                            SetProfileStatus(ControlMain, rowNum, "Paused", Color.Yellow, Color.Black)

                        Case STATE_IDLE
                            SetProfileStatus(ControlMain, rowNum, "Idle", Color.White, Color.Black)

                        Case STATE_TERMINATED
                            ' Terminated and Completed keep a white form label and update the form
                            ' only when it is loaded, while the grid cell gets its own colour:
                            ' yellow for Terminated, and blue with white text for Completed.
                            If ControlMain.Isloaded Then
                                ControlMain.ProfileStatusValue1.BackColor = Color.White
                                ControlMain.ProfileStatusValue1.Text = "Terminated"
                                ControlMain._processDataStore.ProfileStatus = "Terminated"
                            End If

                            If MainStartup.Isloaded Then
                                SetGridProfileStatus(rowNum, "Terminated", Color.Yellow, Color.Black)
                            End If


                        Case STATE_COMPLETED
                            If ControlMain.Isloaded Then
                                ControlMain.ProfileStatusValue1.BackColor = Color.White
                                ControlMain.ProfileStatusValue1.Text = "Completed"
                                ControlMain._processDataStore.ProfileStatus = "Completed"
                            End If

                            ' Completed writes the grid only when it has rows, whereas Terminated
                            ' depends on MainStartup.Isloaded.
                            If MainStartup.DataGridView1.Rows.Count > 0 Then
                                SetGridProfileStatus(rowNum, "Completed", Color.Blue, Color.White)

                            End If

                        Case STATE_CALENDAR
                            SetProfileStatus(ControlMain, rowNum, "Calendar", Color.White, Color.Black)
                            SetGridProfileStatus(rowNum, "Calendar", Color.White, Color.Black)

                        Case Else
                            SetProfileStatus(ControlMain, rowNum, "Unknown", Color.White, Color.Black)
                    End Select
                Catch
                End Try

            Else 'F4 TemperEZ
                ' A zero state, or no profile in use, shows "NA" on a white grid cell; the form
                ' label keeps its previous text.
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ProfileStatus").Value = "NA"
                MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ProfileStatus").Style.BackColor = Color.White
            End If

            'F4 TemperEZ
            formattedTime = String.Format("{0:00}", totalHours) & ":" & String.Format("{0:00}", totalMinutes) & ":--"
            ' Example: 2 hours and 5 minutes give "02:05:--"; on this path, seconds always show as
            ' "--".
            ControlMain.TotalTimeRaimLbl.Text = formattedTime
            SafeSetGridCell(rowNum, "TotalTime", formattedTime)
            Exit Sub

        ElseIf setup.F4ChannelNumber < 4 Then
            'F4 Step Process
            ControlMain.StopWatch7.Stop()
            ControlMain.StopWatch7.Restart()
            ' "F4 process"
            Try


                Select Case profileStatus
                    ' Status 0 covers both endings: with StopStartFlag set it shows Terminated on
                    ' yellow, otherwise Completed on blue with white text.
                    Case F4_COMPLETED_OR_TERMINATED
                        ControlMain.ProfileStatusValue1.BackColor = Color.White
                        If ControlMain.StopStartFlag Then
                            SetProfileStatus(ControlMain, rowNum, "Terminated", Color.Yellow, Color.Black)
                        Else
                            ControlMain.ProfileStatusValue1.Text = "Completed"
                            ControlMain._processDataStore.ProfileStatus = "Completed"

                            SetGridProfileStatus(rowNum, "Completed", Color.Blue, Color.White)
                        End If

                    Case F4_PRERUN
                        SetProfileStatus(ControlMain, rowNum, "Pre-Run", Color.White, Color.Black)

                    Case F4_RUNNING
                        SetProfileStatus(ControlMain, rowNum, "Running", Color.Lime, Color.Black)

                    Case F4_PAUSED
                        SetProfileStatus(ControlMain, rowNum, "Paused", Color.Yellow, Color.Black)

                    Case Else
                        SetProfileStatus(ControlMain, rowNum, "Unknown", Color.White, Color.Black)
                End Select

            Catch
            End Try
            'F4 MAP Totals Hrs:Min not availible
            SafeSetGridCell(rowNum, "TotalTime", "NA")

        End If

    End Sub
    ''' <summary>
    ''' Sets one status on the form label, the process data store and the grid together; the label
    ''' takes the grid cell's background colour, but its foreground colour is not changed.
    ''' </summary>
    Private Shared Sub SetProfileStatus(ControlMain As Main1, rowNum As Short, statusText As String, backColor As System.Drawing.Color, foreColor As System.Drawing.Color)
        ControlMain.ProfileStatusValue1.BackColor = backColor
        ControlMain.ProfileStatusValue1.Text = statusText
        ControlMain._processDataStore.ProfileStatus = statusText
        SetGridProfileStatus(rowNum, statusText, backColor, foreColor)
    End Sub
    ''' <summary>
    ''' Writes the text and both colours of the ProfileStatus cell; an invalid row index throws to
    ''' the caller.
    ''' </summary>
    Private Shared Sub SetGridProfileStatus(rowNum As Short, statusText As String, backColor As System.Drawing.Color, foreColor As System.Drawing.Color)
        MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ProfileStatus").Value = statusText
        MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ProfileStatus").Style.BackColor = backColor
        MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells("ProfileStatus").Style.ForeColor = foreColor
    End Sub
    ''' <summary>
    ''' Channel 1 current setpoint. While the status label reads Running or Paused and a profile is
    ''' in use, the profile's current setpoint is formatted into every slot mapped to PV 1.
    ''' Otherwise the display shows "----", and the web grid gets either the current or the fixed
    ''' setpoint texts, depending on RampEnabled1.
    ''' </summary>
    Private Shared Sub UpdateCurrentSetpointChannel1(ControlMain As Main1, setup As SetupInfo, inputFormat As String, currentSP1 As Double, rowNum As Short)

        If (ControlMain.ProfileStatusValue1.Text = "Running" OrElse ControlMain.ProfileStatusValue1.Text = "Paused") AndAlso setup.ProfileUsed = True Then
            'Profile running or paused, use setpoint from process
            SetSPValueForChannel(ControlMain, setup, inputFormat, currentSP1, 1, Sub(txt) ControlMain.CurrentSetpoint1.Text = txt)

            UpdateWebGridSP(setup, "PV1", "SP1", ControlMain.CurSPLbl1.Text, 1, ControlMain.CurSPValue1.Text, ControlMain.CurSPValue2.Text, ControlMain.CurSPValue3.Text, ControlMain.CurSPValue4.Text)
        Else

            If ControlMain.RampEnabled1 Then
                'Not ramping (ramp time and ramp rate not used). Display the current profile setpoint while ramping, 
                ControlMain.CurrentSetpoint1.Text = "----"
                UpdateWebGridSP(setup, "PV1", "SP1", ControlMain.CurSPLbl1.Text, 1, ControlMain.CurSPValue1.Text, ControlMain.CurSPValue2.Text, ControlMain.CurSPValue3.Text, ControlMain.CurSPValue4.Text)
            Else

                'Not ramping (ramp time and ramp rate not used). Display the current profile setpoint while ramping, 
                ControlMain.CurrentSetpoint1.Text = "----"

                ' Without ramping, the fixed setpoint text is copied into both current setpoint
                ' labels, so they match SPValue1.
                ControlMain.CurSPValue1.Text = ControlMain.SPValue1.Text
                ControlMain.SP1Value.Text = ControlMain.SPValue1.Text

                UpdateWebGridSP(setup, "PV1", "SP1", ControlMain.CurSPLbl1.Text, 1, ControlMain.SPValue1.Text, ControlMain.SPValue2.Text, ControlMain.SPValue3.Text, ControlMain.SPValue4.Text)

            End If
        End If

    End Sub
    ''' <summary>
    ''' Same as channel 1 but for PV 2, except that the non-ramping path does not copy the fixed
    ''' setpoint into the current setpoint labels; the web grid label text also comes from
    ''' CurSPLbl1.
    ''' </summary>
    Private Shared Sub UpdateCurrentSetpointChannel2(ControlMain As Main1, setup As SetupInfo, inputFormat As String, currentSP2 As Double, rowNum As Short)

        If (ControlMain.ProfileStatusValue1.Text = "Running" OrElse ControlMain.ProfileStatusValue1.Text = "Paused") AndAlso setup.ProfileUsed = True Then
            'Profile running or paused, use setpoint from process
            SetSPValueForChannel(ControlMain, setup, inputFormat, currentSP2, 2, Sub(txt) ControlMain.CurrentSetpoint2.Text = txt)

            UpdateWebGridSP(setup, "PV2", "SP2", ControlMain.CurSPLbl1.Text, 2, ControlMain.CurSPValue1.Text, ControlMain.CurSPValue2.Text, ControlMain.CurSPValue3.Text, ControlMain.CurSPValue4.Text)

        Else
            'Alarm running or idle. Use alarm setpoint if setup.ProfileUsed is false
            If ControlMain.RampEnabled2 Then
                'Not ramping (ramp time and ramp rate not used). Display the current profile setpoint while ramping, 
                ControlMain.CurrentSetpoint2.Text = "----"

                'Profile not running, clear "Profile Status" from the SP display
                If Not ControlMain.RampEnabled2 AndAlso ControlMain.ProfileStatusValue1.Text <> "Profile Status" Then
                    ControlMain.CurSPValue2.Text = ControlMain.SPValue2.Text
                End If
                UpdateWebGridSP(setup, "PV2", "SP2", ControlMain.CurSPLbl1.Text, 2, ControlMain.CurSPValue1.Text, ControlMain.CurSPValue2.Text, ControlMain.CurSPValue3.Text, ControlMain.CurSPValue4.Text)
            Else
                ControlMain.CurrentSetpoint2.Text = "----"
                UpdateWebGridSP(setup, "PV2", "SP2", ControlMain.CurSPLbl1.Text, 2, ControlMain.SPValue1.Text, ControlMain.SPValue2.Text, ControlMain.SPValue3.Text, ControlMain.SPValue4.Text)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Target setpoints come from the profile only while Running or Paused with a profile in use;
    ''' otherwise both show "----". The web grid is then always filled from the SPValue texts, which
    ''' SetTargetSPForChannel has just updated on the running path.
    ''' </summary>
    Private Shared Sub UpdateTargetSetpoints(ControlMain As Main1, setup As SetupInfo, inputFormat As String, targetSP1 As Double, targetSP2 As Double, rowNum As Short)


        Try
            If (ControlMain.ProfileStatusValue1.Text = "Running" OrElse ControlMain.ProfileStatusValue1.Text = "Paused") AndAlso setup.ProfileUsed Then
                SetTargetSPForChannel(ControlMain, setup, inputFormat, targetSP1, 1, Sub(txt) ControlMain.TargetSetpoint1.Text = txt)
                SetTargetSPForChannel(ControlMain, setup, inputFormat, targetSP2, 2, Sub(txt) ControlMain.TargetSetpoint2.Text = txt)
            Else
                ControlMain.TargetSetpoint1.Text = "----"
                ControlMain.TargetSetpoint2.Text = "----"
            End If

            UpdateWebGridSP(setup, "PV1", "TSP1", ControlMain.TargetSPLbl1.Text, 1, ControlMain.SPValue1.Text, ControlMain.SPValue2.Text, ControlMain.SPValue3.Text, ControlMain.SPValue4.Text)
            UpdateWebGridSP(setup, "PV2", "TSP2", ControlMain.TargetSPLbl1.Text, 2, ControlMain.SPValue1.Text, ControlMain.SPValue2.Text, ControlMain.SPValue3.Text, ControlMain.SPValue4.Text)

        Catch
        End Try

    End Sub
    ''' <summary>
    ''' Up to four slots can map to one channel. Each slot whose PV number equals channelNumber gets
    ''' the formatted value plus its own unit, and the setter is called once per match, so the last
    ''' match decides the main label. Example: format "{0:0.0}", value 23.46 and unit "C" give
    ''' "23.5C". With no match, every label stays unchanged.
    ''' </summary>
    Private Shared Sub SetSPValueForChannel(ControlMain As Main1, setup As SetupInfo, inputFormat As String, spValue As Double, channelNumber As Integer, setpointSetter As Action(Of String))

        Dim Units As String() = {setup.Unit1, setup.Unit2, setup.Unit3, setup.Unit4}
        Dim PVNumbers As Integer() = {setup.PV1Number, setup.PV2Number, setup.PV3Number, setup.PV4Number}
        ' Typed Object, so Text is resolved late-bound.
        Dim CurSPValueControls As Object() = {ControlMain.CurSPValue1, ControlMain.CurSPValue2, ControlMain.CurSPValue3, ControlMain.CurSPValue4}
        For i As Integer = 0 To 3
            If PVNumbers(i) = channelNumber Then

                Dim tempSp As String = String.Format(inputFormat, spValue) & Units(i)
                CurSPValueControls(i).Text = tempSp
                setpointSetter(tempSp)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Same as SetSPValueForChannel but writes the SPValue labels, which UpdateTargetSetpoints then
    ''' sends to the web grid.
    ''' </summary>
    Private Shared Sub SetTargetSPForChannel(ControlMain As Main1, setup As SetupInfo, inputFormat As String, spValue As Double, channelNumber As Integer, setpointSetter As Action(Of String))
        Dim Units As String() = {setup.Unit1, setup.Unit2, setup.Unit3, setup.Unit4}
        Dim PVNumbers As Integer() = {setup.PV1Number, setup.PV2Number, setup.PV3Number, setup.PV4Number}
        Dim SPValueControls As Object() = {ControlMain.SPValue1, ControlMain.SPValue2, ControlMain.SPValue3, ControlMain.SPValue4}
        For i As Integer = 0 To 3
            If PVNumbers(i) = channelNumber Then

                Dim tempSp As String = String.Format(inputFormat, spValue) & Units(i)
                SPValueControls(i).Text = tempSp
                setpointSetter(tempSp)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes "label=value" into row WELVIMEXRowNumber of the web grid for every slot mapped to the
    ''' channel, but only when that row's PV cell is not empty; for example, label "SP" and value
    ''' "23.5C" give "SP=23.5C". Errors are swallowed per slot, so one bad cell does not stop the
    ''' rest.
    ''' </summary>
    Private Shared Sub UpdateWebGridSP(setup As SetupInfo, pvCellName As String, spCellName As String, labelText As String, channelNumber As Integer, val1 As String, val2 As String, val3 As String, val4 As String)
        Dim PVNumbers As Integer() = {setup.PV1Number, setup.PV2Number, setup.PV3Number, setup.PV4Number}
        Dim values As String() = {val1, val2, val3, val4}
        For i As Integer = 0 To 3
            If PVNumbers(i) = channelNumber Then
                Try
                    If MainStartup.WebGridView2.Rows(CInt(setup.WELVIMEXRowNumber)).Cells(pvCellName).Value <> "" Then
                        MainStartup.WebGridView2.Rows(CInt(setup.WELVIMEXRowNumber)).Cells(spCellName).Value = labelText & "=" & values(i)
                    End If
                Catch
                End Try
            End If
        Next

    End Sub
    ''' <summary>
    ''' Joins the parts without padding; the caller pads minutes and seconds beforehand.
    ''' </summary>
    Private Shared Function FormatTime(hours As String, minutes As String, seconds As String) As String
        Return hours & ":" & minutes & ":" & seconds
    End Function
    ''' <summary>
    ''' A grid write that ignores any error, such as a missing row or column, leaving the cell
    ''' unchanged.
    ''' </summary>
    Private Shared Sub SafeSetGridCell(rowNum As Short, columnName As String, value As Object)
        Try
            MainStartup.DataGridView1.Rows(CInt(rowNum)).Cells(columnName).Value = value
        Catch
        End Try
    End Sub
End Class
