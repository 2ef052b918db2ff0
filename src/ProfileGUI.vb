Public Class ProfileGUI
    ''' <summary>
    ''' Decodes one block of controller registers already held by CommPort and writes the result to
    ''' three places. These are the labels and toggles on ControlMain, the alarm labels on
    ''' AlarmForm1 and the Limit labels, and the cells of row RowNum in MainStartup.DataGridView1.
    ''' EventHandle names the register block, and each Case reads CommPort.Register with that same
    ''' block number. SetupInfoTemp.F4ChannelNumber picks the decoding: 0, 1 to 3, or above 9.
    ''' ProfileTime1 and AlarmState keep raw values after the call, and several blocks read label
    ''' text left by earlier blocks.
    ''' </summary>
    Public Shared Sub UpdateProfileStatus(ByVal CommPort As AxMBAXPLib.AxMbaxp, ByVal EventHandle As Short, ByVal RowNum As Short, ByVal ProfileTime1 As ProfileTimes, ByVal AlarmState As Alarm, ByVal ControlMain As Main1, ByVal AlarmForm1 As Alarm1, ByVal SetupInfoTemp As SetupInfo)

        Dim Units As String = ControlMain.Units
        ' Every exception inside lands in the empty Catch at the end, for example a RowNum outside
        ' the grid, an unknown column name or a failed conversion. The call then stops where it
        ' failed, and whatever was already written stays on screen. Many single writes have their
        ' own empty Catch, so one bad grid cell does not abandon the rest of a block.
        Try
            ' Nothing is decoded unless ControlMain.EventNotFound is True and a block number was
            ' given. With EventHandle 0 or EventNotFound False, the call returns without touching
            ' any control. Both operands of And are always evaluated. Block numbers with no Case
            ' below, such as 9 or 12, match nothing and are ignored.
            If ControlMain.EventNotFound = True And EventHandle <> 0 Then
                ' Offsets inside each Case are positions within the block named by EventHandle.
                ' The offsets differ between controller families, so the same offset can carry a
                ' different meaning depending on F4ChannelNumber.
                Select Case EventHandle
                    Case 6
                        'Device Mode
                        Dim DeviceMode As Short = CommPort.Register(6, 0)

                        ' A row whose NetworkAddress cell reads "Off Line" keeps its previous
                        ' values. The same guard opens every block below. The mode register has
                        ' already been read at this point, so a read failure ends the call even
                        ' for an offline row.
                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            ' Families are dispatched by range: exactly 0, then below 4, then
                            ' above 9. A channel number from 4 to 9 matches none of these
                            ' branches, so block 6 leaves that row unchanged.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then   '0 if not an Omega WELVIMEX
                                ' Only the mode-to-status mapping is inside this Try, so a failure
                                ' here still lets the total time below be written.
                                Try
                                    ' Mode codes for this family are 149 Running (lime), 146
                                    ' Paused (yellow), 251 Idle, 253 Terminated, 252 Completed and
                                    ' 1783 Calandar, and anything else is shown as Unknown. The
                                    ' same text goes to the ProfileStatus cell and to
                                    ' ControlMain.ProfileStatusValue1. Blocks 8 and 11 compare
                                    ' ProfileStatusValue1.Text with "Completed" and "Terminated",
                                    ' so those exact strings must not change.
                                    Select Case DeviceMode

                                        Case 149 'Running
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Running"
                                            ' Colours are set on the cell's own Style, so they
                                            ' stay with the cell until another status overwrites
                                            ' them. Each status sets both the back and the fore
                                            ' colour, so no colour from an earlier state carries
                                            ' over, such as the white text left by Completed.
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Lime
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ' ProfileStatusValue1 only ever gets a back colour and
                                            ' text from this method. Its text colour is never
                                            ' changed here.
                                            ControlMain.ProfileStatusValue1.BackColor = Color.Lime
                                            ControlMain.ProfileStatusValue1.Text = "Running"

                                        Case 146 'Paused
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Paused"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Yellow
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.Yellow
                                            ControlMain.ProfileStatusValue1.Text = "Paused"

                                        Case 251 'Idle
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Idle"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Idle"

                                        ' Terminated and Completed write each target only under a
                                        ' condition. ControlMain's label is written when
                                        ' ControlMain.Isloaded is True. The grid is written when
                                        ' MainStartup.Isloaded is True for Terminated, or when the
                                        ' grid has at least one row for Completed. The other mode
                                        ' codes write both targets unconditionally.
                                        Case 253 'Terminated
                                            If ControlMain.Isloaded = True Then
                                                ControlMain.ProfileStatusValue1.BackColor = Color.White
                                                ControlMain.ProfileStatusValue1.Text = "Terminated"
                                            End If
                                            If MainStartup.Isloaded = True Then
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Terminated"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Yellow
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                            End If

                                        ' Completed is the only status with white text on a blue
                                        ' cell. This is why every other status sets ForeColor back
                                        ' to Black.
                                        Case 252 'Completed
                                            If ControlMain.Isloaded = True Then
                                                ControlMain.ProfileStatusValue1.BackColor = Color.White
                                                ControlMain.ProfileStatusValue1.Text = "Completed"
                                            End If
                                            ' This guard only covers an empty grid. A RowNum
                                            ' beyond the last row still throws, and the enclosing
                                            ' Try absorbs it, so the grid cell is simply not
                                            ' updated.
                                            If MainStartup.DataGridView1.Rows.Count > 0 Then
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Completed"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Blue
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.White
                                            End If
                                        ' Mode 1783 shows "Calandar" in black on white, on both
                                        ' ControlMain and the grid cell.
                                        Case 1783 'Calandar mode
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Calandar"
                                            If MainStartup.DataGridView1.Rows.Count > 0 Then
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Calandar"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                            End If
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Calandar"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                        ' Any unlisted mode shows Unknown instead of keeping the
                                        ' previous status, so a stale Running does not survive an
                                        ' unrecognised code.
                                        Case Else
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                    End Select

                                Catch

                                End Try

                                ' For this family, offset 2 holds minutes and offset 4 holds
                                ' hours. The format "{0:00}" pads to at least two digits and never
                                ' truncates. So hours 3 and minutes 7 give "03:07:--", and hours
                                ' 123 gives "123:07:--". Seconds are not read and always show
                                ' "--".
                                Dim TotalMinutes As String = String.Format("{0:00}", CommPort.Register(6, 2))
                                Dim TotalHours As String = String.Format("{0:00}", CommPort.Register(6, 4))

                                ControlMain.TotalTimeRaimLbl.Text = TotalHours & ":" & TotalMinutes & ":" & "--"
                                ' ControlMain.TotalTimeRaimLbl is written before this Try, so the
                                ' label is updated even if the grid write fails.
                                Try
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("TotalTime").Value = TotalHours & ":" & TotalMinutes & ":" & "--"
                                    Dim View As DataGridViewCell = MainStartup.DataGridView1.Rows.Item(RowNum).Cells("TotalTime")
                                Catch

                                End Try
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then   'is an Omega F4
                                ' For channels 1 to 3, the same block-6 mode register uses a small
                                ' code set: 0 Terminated, 1 Pre-Run, 2 Running and 3 Paused, with
                                ' anything else shown as Unknown.
                                Try
                                    Select Case DeviceMode

                                        ' Mode 0 writes both targets unconditionally. Code 253 for
                                        ' channel 0 checks Isloaded first.
                                        Case 0 'Terminated
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Terminated"

                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Terminated"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Yellow   'Profile Terminated
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                        ' Pre-Run is shown in black on white, like Idle in the
                                        ' other family.
                                        Case 1 'Pre-Run
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Pre-Run"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Pre-Run"
                                        ' Mode 2 gives the same "Running" text and lime colour as
                                        ' code 149 in the other families, so a status colour means
                                        ' the same thing whatever the family.
                                        Case 2 'Run
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Running"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Lime
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.Lime
                                            ControlMain.ProfileStatusValue1.Text = "Running"
                                        Case 3 'Pause
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Paused"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Yellow
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.Yellow
                                            ControlMain.ProfileStatusValue1.Text = "Paused"
                                        Case Else
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                    End Select
                                Catch

                                End Try
                                ' This family shows no total time. The grid cell is set to "NA",
                                ' and ControlMain.TotalTimeRaimLbl keeps whatever it showed
                                ' before.
                                Try
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("TotalTime").Value = "NA"
                                Catch

                                End Try

                            ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then 'is an omega F5
                                ' For channels above 9, block 6 is read as the step number at
                                ' offset 4, the mode at offset 0 and the profile number at offset
                                ' 2. A failure anywhere in this Try skips every later step of the
                                ' branch. For example, a failed step write leaves the status and
                                ' active profile as they were.
                                Try
                                    ' Step values from 10 to 39 are folded to their last digit by
                                    ' subtracting 10, 20 or 30: 15 becomes 5, 27 becomes 7 and 33
                                    ' becomes 3. The tests run one after another, but a reduced
                                    ' value is below 10, so no later test matches it. Values below
                                    ' 10, or 40 and above, pass through unchanged, so 42 is shown
                                    ' as 42.
                                    Dim TotalSteps As Integer = CommPort.Register(6, 4)
                                    If TotalSteps > 9 And TotalSteps < 20 Then
                                        TotalSteps = TotalSteps - 10
                                    End If
                                    If TotalSteps > 19 And TotalSteps < 30 Then
                                        TotalSteps = TotalSteps - 20
                                    End If
                                    If TotalSteps > 29 And TotalSteps < 40 Then
                                        TotalSteps = TotalSteps - 30
                                    End If
                                    ' For channels above 9, StepNumber is filled only here. Block
                                    ' 8 does not read a step for this family; it only copies
                                    ' ControlMain.StepNumber.Text into the grid. So the folded
                                    ' value from this block is what the grid shows.
                                    ControlMain.StepNumber.Text = TotalSteps
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepNumber").Value = ControlMain.StepNumber.Text

                                    'Device Mode
                                    DeviceMode = CommPort.Register(6, 0)
                                    ' Mode codes for this family are 146 Paused, 149 Running, and
                                    ' 62, which shows "Off" in the grid but "Idle" on ControlMain.
                                    ' Anything else is shown as Unknown.
                                    Select Case DeviceMode

                                        Case 146 'Pause
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Paused"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Yellow
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black

                                            ControlMain.ProfileStatusValue1.BackColor = Color.Yellow
                                            ControlMain.ProfileStatusValue1.Text = "Paused"
                                        Case 62
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Off"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Idle"
                                        Case 149 'Running
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Running"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.Lime
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                            ControlMain.ProfileStatusValue1.BackColor = Color.Lime
                                            ControlMain.ProfileStatusValue1.Text = "Running"
                                        Case Else
                                            ControlMain.ProfileStatusValue1.BackColor = Color.White
                                            ControlMain.ProfileStatusValue1.Text = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ProfileStatus").Style.ForeColor = Color.Black
                                    End Select
                                    Dim CurrentProfile As Integer = 0
                                    CurrentProfile = CommPort.Register(6, 2)
                                    ' The profile number is 1-based: 3 writes "Profile 3" and
                                    ' selects ProfileCmBx index 2. Zero or a negative value leaves
                                    ' both the cell and the combo box untouched. A number larger
                                    ' than the combo box's item count makes SelectedIndex throw
                                    ' after the cell was written, and the Catch absorbs that.
                                    If CurrentProfile > 0 Then
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = "Profile " & CurrentProfile.ToString
                                        ControlMain.ProfileCmBx.SelectedIndex = CurrentProfile - 1
                                    End If
                                Catch
                                End Try

                                ' As for channels 1 to 3, total time is not shown for this family,
                                ' and the cell is set to "NA".
                                Try
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("TotalTime").Value = "NA"

                                Catch

                                End Try

                            End If

                        End If
                    ' Block 7 holds four event states at offsets 2, 4, 6 and 8, mapped to Toggle5
                    ' through Toggle8 the same way for every family. 62 unchecks a toggle, 63
                    ' checks it, and 1557 or any other value leaves it as it was. There is no
                    ' family test here, and no SerialComsDone flag is set for this block.
                    Case 7 'Enter a Change
                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then

                            Dim ChangeAddress As Short = CommPort.Register(7, 0)
                            ' Each event register is read directly as the Select expression, so it
                            ' is read exactly once per toggle. 1557 has an empty Case and behaves
                            ' like any unlisted value.
                            Select Case CommPort.Register(7, 2)
                                Case 62 'False
                                    ControlMain.Toggle5.Checked = False
                                Case 63
                                    ControlMain.Toggle5.Checked = True
                                Case 1557 'Missing change
                            End Select
                            Select Case CommPort.Register(7, 4)
                                Case 62 'False
                                    ControlMain.Toggle6.Checked = False
                                Case 63
                                    ControlMain.Toggle6.Checked = True
                                Case 1557 'Missing change
                            End Select
                            Select Case CommPort.Register(7, 6)
                                Case 62 'False
                                    ControlMain.Toggle7.Checked = False
                                Case 63
                                    ControlMain.Toggle7.Checked = True
                                Case 1557 'Missing change
                            End Select
                            Select Case CommPort.Register(7, 8)
                                Case 62 'False
                                    ControlMain.Toggle8.Checked = False
                                Case 63
                                    ControlMain.Toggle8.Checked = True
                                Case 1557 'Missing change
                            End Select
                        End If
                    ' SerialComsDone8 is set before the offline test. So it becomes True on every
                    ' call with block 8, including offline rows and calls whose decoding later
                    ' fails. Block 8 supplies the step number, the step type and the event
                    ' outputs.
                    Case 8
                        MainStartup.SerialComsDone8 = True

                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            ' Channel 0 reads the step number from offset 0. Channels 1 to 3 also
                            ' read offset 0, but show "0" while ProfileStatusValue1 says Completed
                            ' or Terminated. That depends on block 6 having been decoded earlier
                            ' for this row. All other channel numbers leave StepNumber unchanged
                            ' here.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                ' The register value is converted implicitly to text when it is
                                ' assigned to the label.
                                ControlMain.StepNumber.Text = CommPort.Register(8, 0)

                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then
                                If ControlMain.ProfileStatusValue1.Text = "Completed" Or ControlMain.ProfileStatusValue1.Text = "Terminated" Then
                                    ControlMain.StepNumber.Text = "0"
                                Else
                                    ControlMain.StepNumber.Text = CommPort.Register(8, 0)
                                End If
                            End If

                            Dim StepNAddress As Short = ControlMain.StepNumberAddr

                            Try
                                ' The grid copy comes from the label, not from a register. For
                                ' channels above 9 or 4 to 9, it repeats whatever StepNumber last
                                ' held, which for channels above 9 is the step folded in block 6.
                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepNumber").Value = ControlMain.StepNumber.Text

                            Catch

                            End Try

                            ' Channel 0 decodes the step type from offset 2 and four event outputs
                            ' from offsets 4, 6, 8 and 10 into Toggle1 through Toggle4. The step
                            ' codes are 87 Soak, 1928 Ramp Time, 81 Ramp Rate, 1542 Wait For, 1927
                            ' Inst Change and 27 End, with anything else shown as Unknown.
                            If SetupInfoTemp.F4ChannelNumber = 0 Then   'is an Omega F4
                                Dim DeviceMode As Short = CommPort.Register(8, 2)
                                Try
                                    Select Case DeviceMode
                                        Case 87
                                            ControlMain.StepTypeValue1.Text = "Soak"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Soak"
                                        Case 1928
                                            ControlMain.StepTypeValue1.Text = "Ramp Time"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Time"
                                        Case 81
                                            ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Rate"
                                        Case 1542
                                            ControlMain.StepTypeValue1.Text = "Wait For"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait For"
                                        Case 1927
                                            ControlMain.StepTypeValue1.Text = "Inst Change"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Inst Change"
                                        Case 27
                                            ControlMain.StepTypeValue1.Text = "End"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "End"
                                        Case Else
                                            ControlMain.StepTypeValue1.Text = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Unknown"
                                    End Select
                                Catch

                                End Try
                                ' These toggle reads sit outside the step-type Try, so a failure
                                ' here escapes to the method's outer Catch and ends the whole
                                ' call. 62 unchecks a toggle, 63 checks it, and 1557 or any other
                                ' value leaves it as it was.
                                Select Case CommPort.Register(8, 4)
                                    Case 62
                                        ControlMain.Toggle1.Checked = False
                                    Case 63
                                        ControlMain.Toggle1.Checked = True
                                    Case 1557
                                End Select
                                Select Case CommPort.Register(8, 6)
                                    Case 62
                                        ControlMain.Toggle2.Checked = False
                                    Case 63
                                        ControlMain.Toggle2.Checked = True
                                    Case 1557
                                End Select
                                Select Case CommPort.Register(8, 8)
                                    Case 62
                                        ControlMain.Toggle3.Checked = False
                                    Case 63
                                        ControlMain.Toggle3.Checked = True
                                    Case 1557
                                End Select
                                Select Case CommPort.Register(8, 10)
                                    Case 62
                                        ControlMain.Toggle4.Checked = False
                                    Case 63
                                        ControlMain.Toggle4.Checked = True
                                    Case 1557
                                End Select
                                ' Exit Select leaves the Select Case EventHandle and ends this
                                ' block. It is required because 0 also passes the next test, which
                                ' is below 4. Without it, channel 0 would decode offset 0 with the
                                ' other family's codes and overwrite the step type it just set.
                                Exit Select
                            End If
                            ' Only channel numbers below 4 other than 0 reach this point. The step
                            ' type comes from offset 0, the same register used for the step
                            ' number. It is decoded only while ControlMain.F4ProfileLoaded is
                            ' False; otherwise StepTypeValue1 and the CurrentStep cell keep their
                            ' last text.
                            If SetupInfoTemp.F4ChannelNumber < 4 Then   'is an Omega F4
                                Dim DeviceMode As Short = CommPort.Register(8, 0)
                                If ControlMain.F4ProfileLoaded = False Then
                                    Try
                                        ' The codes differ from channel 0. Ramp Time is 143 rather
                                        ' than 1928. Waits are split into 209 process, 144 event
                                        ' and 210 both. 116 is Jump and 50 is Unused.
                                        Select Case DeviceMode
                                            Case 87
                                                ControlMain.StepTypeValue1.Text = "Soak"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Soak"
                                            Case 143
                                                ControlMain.StepTypeValue1.Text = "Ramp Time"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Time"
                                            Case 81
                                                ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Rate"
                                            Case 209
                                                ControlMain.StepTypeValue1.Text = "Wait Process"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Process"
                                            Case 144
                                                ControlMain.StepTypeValue1.Text = "Wait Event"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Event"
                                            Case 210
                                                ControlMain.StepTypeValue1.Text = "Wait Proc/Evnt"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Proc/Evnt"
                                            Case 116
                                                ControlMain.StepTypeValue1.Text = "Jump"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Jump"
                                            Case 27
                                                ControlMain.StepTypeValue1.Text = "End"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "End"
                                            Case 50
                                                ControlMain.StepTypeValue1.Text = "Unused"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Unused"
                                            Case Else
                                                ControlMain.StepTypeValue1.Text = "Unknown"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Unknown"
                                        End Select
                                    Catch

                                    End Try
                                End If
                                ' This ends block 8 for channels 1 to 3 before the test for
                                ' channels above 9, which they could not pass anyway.
                                Exit Select
                            End If

                            ' Channels above 9 decode the step type from offset 0 with their own
                            ' labels, including 1543 Wait Time, 209 Wait Proc and 210 Wait
                            ' Proc/Evt. They also decode two event outputs, from offsets 2 and 4,
                            ' into Toggle1 and Toggle2; Toggle3 and Toggle4 are not touched.
                            ' Channels 4 to 9 match no branch, so only the step number copy above
                            ' is done.
                            If SetupInfoTemp.F4ChannelNumber > 9 Then 'is an omega F5
                                Dim DeviceMode As Short = CommPort.Register(8, 0)

                                Try
                                    Select Case DeviceMode

                                        Case 50
                                            ControlMain.StepTypeValue1.Text = "Unused"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Unused"
                                        Case 87
                                            ControlMain.StepTypeValue1.Text = "Soak"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Soak"
                                        Case 144
                                            ControlMain.StepTypeValue1.Text = "Wait Event"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Event"
                                        Case 209
                                            ControlMain.StepTypeValue1.Text = "Wait Proc"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Proc"
                                        Case 210
                                            ControlMain.StepTypeValue1.Text = "Wait Proc/Evt"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Proc/Evt"
                                        Case 116
                                            ControlMain.StepTypeValue1.Text = "Jump"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Jump"
                                        Case 1543
                                            ControlMain.StepTypeValue1.Text = "Wait Time"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Wait Time"
                                        Case 81
                                            ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Rate"
                                        Case 143
                                            ControlMain.StepTypeValue1.Text = "Ramp Time"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Ramp Time"
                                        Case 27
                                            ControlMain.StepTypeValue1.Text = "End"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "End"
                                        Case Else
                                            ControlMain.StepTypeValue1.Text = "Unknown"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("CurrentStep").Value = "Unknown"
                                    End Select
                                    ' For this family the toggle reads are inside the Try, so a
                                    ' failure here is absorbed without ending the call. Values
                                    ' other than 62 and 63 leave a toggle as it was.
                                    Select Case CommPort.Register(8, 2)
                                        Case 62
                                            ControlMain.Toggle1.Checked = False
                                        Case 63
                                            ControlMain.Toggle1.Checked = True
                                    End Select
                                    Select Case CommPort.Register(8, 4)
                                        Case 62
                                            ControlMain.Toggle2.Checked = False
                                        Case 63
                                            ControlMain.Toggle2.Checked = True
                                    End Select
                                Catch

                                End Try
                                Exit Select
                            End If
                        End If
                    ' Block 11 holds the remaining step time. As in block 8, SerialComsDone11 is
                    ' set before the offline test. Each family keeps hours, minutes and seconds at
                    ' different offsets. The padded strings stay in ProfileTime1 after the call.
                    Case 11
                        MainStartup.SerialComsDone11 = True

                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            If SetupInfoTemp.F4ChannelNumber = 0 Then   'is an Omega F4
                                ' For channel 0, seconds are at offset 0, minutes at 2 and hours
                                ' at 4. So offset 0 = 5, offset 2 = 30 and offset 4 = 1 give
                                ' "01:30:05".
                                ProfileTime1.StepTimeMin = String.Format("{0:00}", CommPort.Register(11, 2))
                                ProfileTime1.StepTimeHr = String.Format("{0:00}", CommPort.Register(11, 4))
                                ProfileTime1.StepTimeSec = String.Format("{0:00}", CommPort.Register(11, 0))
                                ' The label and the grid cell get the same string built from the
                                ' padded parts. Only the grid write is guarded, so the label is
                                ' already updated if the cell write fails.
                                ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                Try
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec

                                Catch

                                End Try

                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ' Channels 1 to 3 use consecutive offsets: hours at 0, minutes at
                                ' 1 and seconds at 2. ProfileTime1 is updated even when the
                                ' display is forced to zero below.
                                ProfileTime1.StepTimeHr = String.Format("{0:00}", CommPort.Register(11, 0))
                                ProfileTime1.StepTimeMin = String.Format("{0:00}", CommPort.Register(11, 1))
                                ProfileTime1.StepTimeSec = String.Format("{0:00}", CommPort.Register(11, 2))
                                ' A Completed or Terminated status written by block 6 forces
                                ' "00:00:00" on both the label and the grid. This grid write has
                                ' no Try of its own, so a failure ends the call through the outer
                                ' Catch.
                                If ControlMain.ProfileStatusValue1.Text = "Completed" Or ControlMain.ProfileStatusValue1.Text = "Terminated" Then
                                    ControlMain.StepTimeRemainLbl.Text = "00:00:00"
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepTime").Value = "00:00:00"
                                Else
                                    ' An hours value of 24 or more is not shown as a time. The
                                    ' label switches to "Autostart" in 24-point text, and any
                                    ' lower value restores 28-point text. For example, hours 30
                                    ' gives "Autostart", and hours 5, minutes 12 and seconds 40
                                    ' give "05:12:40". Convert.ToInt16 parses the padded string,
                                    ' so "05" reads as 5. A string above 32767 would overflow and
                                    ' end the call through the outer Catch.
                                    If Convert.ToInt16(ProfileTime1.StepTimeHr) < 24 Then
                                        ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                        Catch

                                        End Try
                                        ' A new Font is built from the current name and style with
                                        ' only the size changed, and only when the current size
                                        ' differs.
                                        If ControlMain.StepTimeRemainLbl.Font.SizeInPoints <> 28 Then
                                            ControlMain.StepTimeRemainLbl.Font = New Font(ControlMain.StepTimeRemainLbl.Font.Name, 28, ControlMain.StepTimeRemainLbl.Font.Style)
                                        End If
                                    Else
                                        If ControlMain.StepTimeRemainLbl.Font.SizeInPoints <> 24 Then
                                            ControlMain.StepTimeRemainLbl.Font = New Font(ControlMain.StepTimeRemainLbl.Font.Name, 24, ControlMain.StepTimeRemainLbl.Font.Style)
                                        End If
                                        ControlMain.StepTimeRemainLbl.Text = "Autostart"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepTime").Value = "Autostart"
                                        Catch

                                        End Try

                                    End If

                                End If

                            Else     'is an omega F5
                                ' This Else catches every channel number of 4 or more, including 4
                                ' to 9. Like channel 0, it reads seconds at offset 0, minutes at 2
                                ' and hours at 4, with no Completed or Autostart handling.
                                ProfileTime1.StepTimeHr = String.Format("{0:00}", CommPort.Register(11, 4))
                                ProfileTime1.StepTimeMin = String.Format("{0:00}", CommPort.Register(11, 2))
                                ProfileTime1.StepTimeSec = String.Format("{0:00}", CommPort.Register(11, 0))
                                ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                Try
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec

                                Catch

                                End Try

                            End If

                        End If
                    ' Block 13 holds the active profile name or number. Here SerialComsDone97 is
                    ' set only after the offline test, so an offline row never sets it from this
                    ' block.
                    Case 13 'Active recipe name
                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            MainStartup.SerialComsDone97 = True

                            If SetupInfoTemp.F4ChannelNumber = 0 Then   'is an Omega F4
                                Try
                                    ' Channel 0 keeps the name in 20 registers, one character
                                    ' each. Chr turns each value into a character, the pieces are
                                    ' joined, and null characters are removed. So "ABC" followed
                                    ' by seventeen zero registers becomes "ABC". Any Chr failure
                                    ' skips both the combo box and the grid writes.
                                    Dim Profilename1 As String = Chr(CommPort.Register(13, 0))
                                    Dim Profilename2 As String = Chr(CommPort.Register(13, 1))
                                    Dim Profilename3 As String = Chr(CommPort.Register(13, 2))
                                    Dim Profilename4 As String = Chr(CommPort.Register(13, 3))
                                    Dim Profilename5 As String = Chr(CommPort.Register(13, 4))
                                    Dim Profilename6 As String = Chr(CommPort.Register(13, 5))
                                    Dim Profilename7 As String = Chr(CommPort.Register(13, 6))
                                    Dim Profilename8 As String = Chr(CommPort.Register(13, 7))
                                    Dim Profilename9 As String = Chr(CommPort.Register(13, 8))
                                    Dim Profilename10 As String = Chr(CommPort.Register(13, 9))
                                    Dim Profilename11 As String = Chr(CommPort.Register(13, 10))
                                    Dim Profilename12 As String = Chr(CommPort.Register(13, 11))
                                    Dim Profilename13 As String = Chr(CommPort.Register(13, 12))
                                    Dim Profilename14 As String = Chr(CommPort.Register(13, 13))
                                    Dim Profilename15 As String = Chr(CommPort.Register(13, 14))
                                    Dim Profilename16 As String = Chr(CommPort.Register(13, 15))
                                    Dim Profilename17 As String = Chr(CommPort.Register(13, 16))
                                    Dim Profilename18 As String = Chr(CommPort.Register(13, 17))
                                    Dim Profilename19 As String = Chr(CommPort.Register(13, 18))
                                    Dim Profilename20 As String = Chr(CommPort.Register(13, 19))
                                    ' Assigning SelectedItem selects the combo box entry that
                                    ' equals the name. It is set before the grid cell in the same
                                    ' Try, so an exception from the combo box also skips the cell
                                    ' write.
                                    ControlMain.ProfileCmBx.SelectedItem = (Profilename1 & Profilename2 & Profilename3 & Profilename4 & Profilename5 & Profilename6 & Profilename7 & Profilename8 & Profilename9 & Profilename10 & Profilename11 & Profilename12 & Profilename13 & Profilename14 & Profilename15 & Profilename16 & Profilename17 & Profilename18 & Profilename19 & Profilename20).Replace(vbNullChar, "")
                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = (Profilename1 & Profilename2 & Profilename3 & Profilename4 & Profilename5 & Profilename6 & Profilename7 & Profilename8 & Profilename9 & Profilename10 & Profilename11 & Profilename12 & Profilename13 & Profilename14 & Profilename15 & Profilename16 & Profilename17 & Profilename18 & Profilename19 & Profilename20).Replace(vbNullChar, "")
                                    MainStartup.SerialComsDone97 = True


                                Catch

                                End Try

                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then    'is a Omega F4
                                ' Channels 1 to 3 read the name only while
                                ' ControlMain.F4ProfileIsZero is False. They use 10 registers with
                                ' no null removal, so any null characters stay in the text. The
                                ' combo box is set only while F4ProfileLoaded is False, but the
                                ' ActiveProfile cell is written in either case.
                                If ControlMain.F4ProfileIsZero = False Then
                                    Try
                                        Dim NewAddr As Short = ControlMain.CurrentProfileAddr
                                        Dim Profilename1 As String = Chr(CommPort.Register(13, 0))
                                        Dim Profilename2 As String = Chr(CommPort.Register(13, 1))
                                        Dim Profilename3 As String = Chr(CommPort.Register(13, 2))
                                        Dim Profilename4 As String = Chr(CommPort.Register(13, 3))
                                        Dim Profilename5 As String = Chr(CommPort.Register(13, 4))
                                        Dim Profilename6 As String = Chr(CommPort.Register(13, 5))
                                        Dim Profilename7 As String = Chr(CommPort.Register(13, 6))
                                        Dim Profilename8 As String = Chr(CommPort.Register(13, 7))
                                        Dim Profilename9 As String = Chr(CommPort.Register(13, 8))
                                        Dim Profilename10 As String = Chr(CommPort.Register(13, 9))

                                        If ControlMain.F4ProfileLoaded = False Then
                                            ControlMain.ProfileCmBx.SelectedItem = (Profilename1 & Profilename2 & Profilename3 & Profilename4 & Profilename5 & Profilename6 & Profilename7 & Profilename8 & Profilename9 & Profilename10)

                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = (Profilename1 & Profilename2 & Profilename3 & Profilename4 & Profilename5 & Profilename6 & Profilename7 & Profilename8 & Profilename9 & Profilename10)

                                            Catch

                                            End Try

                                        End If
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = (Profilename1 & Profilename2 & Profilename3 & Profilename4 & Profilename5 & Profilename6 & Profilename7 & Profilename8 & Profilename9 & Profilename10)

                                    Catch

                                    End Try

                                ElseIf Not (SetupInfoTemp.F4ChannelNumber > 9) Then
                                    '&H06 Register 2   holds profile number
                                    ControlMain.ProfileCmBx.SelectedIndex = -1
                                    ' When F4ProfileIsZero is True, the combo box selection is
                                    ' cleared with SelectedIndex -1, and the cell says "Profile
                                    ' Not Loaded". This branch is always taken in that case,
                                    ' because the enclosing branch already limits the channel to
                                    ' below 4.
                                    Try
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = "Profile Not Loaded"
                                        MainStartup.SerialComsDone97 = True

                                    Catch

                                    End Try

                                End If
                            ElseIf SetupInfoTemp.F4ChannelNumber > 9 Then 'is an omega F5
                                ' Channels above 9 write the number at offset 0 as text to the
                                ' grid, and select a combo box item named "Current File: "
                                ' followed by the number at offset 2. For example, 4 selects
                                ' "Current File: 4". Channels 4 to 9 write nothing for this block.
                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("ActiveProfile").Value = (CommPort.Register(13, 0)).ToString
                                ControlMain.ProfileCmBx.SelectedItem = "Current File: " & CommPort.Register(13, 2).ToString
                            End If
                        End If
                    ' Block 14 is the first alarm. SerialComsDone14 is set before the offline
                    ' test. The raw code at offset 0 is stored in AlarmState.State1 for every
                    ' family before decoding. The grid has one AlarmState cell shared by both
                    ' alarms and the limit. Any of them reporting an alarm sets "Alarm", and the
                    ' cell returns to "Safe" only when a Safe reading finds every label in a
                    ' harmless state.
                    Case 14 'Alarm State
                        MainStartup.SerialComsDone14 = True

                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            Dim AlarmStateAUI As Short = CommPort.Register(14, 0)
                            AlarmState.State1 = AlarmStateAUI
                            If SetupInfoTemp.F4ChannelNumber = 0 Then   'is an Omega F4
                                ' The codes for channel 0 are 7 High Process, 8 Low Process, 61
                                ' Safe, 88 Start Up, 12 Blocked and 28 Error, with anything else
                                ' shown as Unknown. Each code goes to ControlMain.AlarmStatus1 and
                                ' AlarmForm1.AlarmStatus1 with the same colours.
                                Select Case AlarmStateAUI
                                    Case 7  'High process
                                        ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "High Process"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "High Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try

                                    Case 8  'Low process
                                        ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Low Process"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Low Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try

                                    Case 61 'Safe
                                        ControlMain.AlarmStatus1.BackColor = Color.ForestGreen
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Safe"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.ForestGreen
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Safe"

                                        ' The grid is set back to Safe only when all eight
                                        ' AlarmStatus labels read Safe, Start Up or Blocked, and
                                        ' both LimitStatus labels read Safe or Off. AlarmStatus1
                                        ' was just set, so the other nine labels decide. For
                                        ' example, a LimitStatus1 of "High Limit" from block 16
                                        ' keeps "Alarm". This method never writes AlarmStatus3 to
                                        ' 8 or LimitStatus2, so they must already hold a harmless
                                        ' text.
                                        If (ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off") Then
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try
                                        End If
                                    ' In this family, Start Up and Blocked are shown in black on
                                    ' white and do not touch the grid cell. They still count as
                                    ' harmless in the Safe test.
                                    Case 88 'Start up
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Start Up"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Start Up"
                                    Case 12 'Blocked
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Blocked"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Blocked"
                                    ' Error uses bright red instead of dark red, and sets the grid
                                    ' to Alarm just as a process alarm does.
                                    Case 28 'Error
                                        ControlMain.AlarmStatus1.BackColor = Color.Red
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Error"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.Red
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Error"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    ' An unknown code updates only the labels. "Unknown" is not in
                                    ' the harmless list, so while a label shows it, no Safe
                                    ' reading can return the grid to Safe.
                                    Case Else
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Unknown"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Unknown"
                                End Select
                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                ' Channels 1 to 3 carry both alarms in block 14: offset 0 for the
                                ' first and offset 4 for the second. Block 15 is skipped for them,
                                ' and AlarmState.State2 is not written for them. The codes are 0
                                ' Safe and 1 or 3 Alarm. Any other value, such as 2, leaves the
                                ' labels and the grid unchanged.
                                Dim AlarmStateR1 As Short = CommPort.Register(14, 4)

                                ' A first-alarm value of -32000 bypasses the code table. It is
                                ' shown as Alarm on both labels and writes Alarm to the grid.
                                If AlarmStateAUI <> -32000 Then
                                    Select Case AlarmStateAUI
                                        Case 0
                                            ControlMain.AlarmStatus1.BackColor = Color.ForestGreen
                                            ControlMain.AlarmStatus1.ForeColor = Color.White
                                            ControlMain.AlarmStatus1.Text = "Safe"
                                            AlarmForm1.AlarmStatus1.BackColor = Color.ForestGreen
                                            AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                            AlarmForm1.AlarmStatus1.Text = "Safe"
                                            ' Only the two alarm labels are checked for this
                                            ' family. AlarmStatus2 still holds the previous call's
                                            ' reading at this point, because offset 4 is decoded
                                            ' below. If both end up Safe, the check after that
                                            ' decode sets the cell again, so the pair 0 and 0
                                            ' always ends with Safe.
                                            If ControlMain.AlarmStatus1.Text = "Safe" And ControlMain.AlarmStatus2.Text = "Safe" Then
                                                Try
                                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                                    MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                                Catch

                                                End Try
                                            End If
                                        ' Codes 1 and 3 are handled identically: both show Alarm
                                        ' in dark red and set the grid to Alarm.
                                        Case 1
                                            ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                            ControlMain.AlarmStatus1.ForeColor = Color.White
                                            ControlMain.AlarmStatus1.Text = "Alarm"
                                            AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                            AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                            AlarmForm1.AlarmStatus1.Text = "Alarm"
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try
                                        Case 3
                                            ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                            ControlMain.AlarmStatus1.ForeColor = Color.White
                                            ControlMain.AlarmStatus1.Text = "Alarm"
                                            AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                            AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                            AlarmForm1.AlarmStatus1.Text = "Alarm"
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try
                                    End Select

                                Else
                                    ' Here the grid gets Alarm immediately, without the shared
                                    ' Safe test.
                                    ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                    ControlMain.AlarmStatus1.ForeColor = Color.White
                                    ControlMain.AlarmStatus1.Text = "Alarm"
                                    AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                    AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                    AlarmForm1.AlarmStatus1.Text = "Alarm"
                                    Try
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                    Catch

                                    End Try
                                End If
                                ' The second alarm goes to AlarmStatus2 on both forms, using the
                                ' same codes. It is decoded after the first, so its Safe check
                                ' sees the fresh first-alarm text: a first value of 1 and a second
                                ' of 0 leave the cell at "Alarm".
                                Select Case AlarmStateR1
                                    Case 0
                                        ControlMain.AlarmStatus2.BackColor = Color.ForestGreen
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Safe"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.ForestGreen
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Safe"
                                        If ControlMain.AlarmStatus1.Text = "Safe" And ControlMain.AlarmStatus2.Text = "Safe" Then
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try
                                        End If
                                    Case 1
                                        ControlMain.AlarmStatus2.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Alarm"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Alarm"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    Case 3
                                        ControlMain.AlarmStatus2.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Alarm"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Alarm"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try


                                End Select
                            Else 'is an omega F5
                                ' Every channel number of 4 or more reaches this Else and uses the
                                ' same code table as channel 0. Here, though, Start Up and Blocked
                                ' also set the grid cell to "Start/Block" on white. Unknown still
                                ' leaves the cell alone.
                                Select Case AlarmStateAUI
                                    Case 7  'High process
                                        ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "High Process"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "High Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    Case 8  'Low process
                                        ControlMain.AlarmStatus1.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Low Process"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Low Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    Case 61 'Safe
                                        ControlMain.AlarmStatus1.BackColor = Color.ForestGreen
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Safe"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.ForestGreen
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Safe"
                                        ' This is the same ten-label test as for channel 0. A cell
                                        ' showing "Start/Block" also changes to Safe only when the
                                        ' test passes.
                                        If (ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off") Then
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try

                                        End If

                                    Case 88 'Start up
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Start Up"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Start Up"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Start/Block"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.Black
                                        Catch

                                        End Try

                                    Case 12 'Blocked
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Blocked"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Blocked"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Start/Block"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.Black
                                        Catch

                                        End Try

                                    Case 28 'Error
                                        ControlMain.AlarmStatus1.BackColor = Color.Red
                                        ControlMain.AlarmStatus1.ForeColor = Color.White
                                        ControlMain.AlarmStatus1.Text = "Error"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.Red
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus1.Text = "Error"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    Case Else
                                        ControlMain.AlarmStatus1.BackColor = Color.White
                                        ControlMain.AlarmStatus1.ForeColor = Color.Black
                                        ControlMain.AlarmStatus1.Text = "Unknown"
                                        AlarmForm1.AlarmStatus1.BackColor = Color.White
                                        AlarmForm1.AlarmStatus1.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus1.Text = "Unknown"
                                End Select
                            End If
                        End If
                    ' Block 15 is the second alarm for channel 0 and for channels above 9.
                    ' Channels 1 to 3 get theirs from block 14, and channels 4 to 9 are ignored,
                    ' yet SerialComsDone15 is set for every row before the offline test. The raw
                    ' code is stored in AlarmState.State2 and decoded with the same table into
                    ' AlarmStatus2 on both forms.
                    Case 15
                        MainStartup.SerialComsDone15 = True

                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            If SetupInfoTemp.F4ChannelNumber = 0 Or SetupInfoTemp.F4ChannelNumber > 9 Then
                                Dim AlarmStateAUI2 As Short = CommPort.Register(15, 0)
                                AlarmState.State2 = AlarmStateAUI2
                                ' For both families decoded here, Start Up and Blocked write
                                ' "Start/Block" to the grid. In block 14, channel 0 leaves the
                                ' cell unchanged for these codes.
                                Select Case AlarmStateAUI2
                                    Case 7
                                        ControlMain.AlarmStatus2.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "High Process"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "High Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try

                                    Case 8
                                        ControlMain.AlarmStatus2.BackColor = Color.DarkRed
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Low Process"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.DarkRed
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Low Process"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    Case 61 'Safe
                                        ControlMain.AlarmStatus2.BackColor = Color.ForestGreen
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Safe"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.ForestGreen
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Safe"
                                        ' This is the same ten-label Safe test. AlarmStatus2 was
                                        ' just set to Safe, so the first alarm, the six other
                                        ' alarm labels and both limits decide the outcome.
                                        If (ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off") Then
                                            Try
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                                MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                            Catch

                                            End Try

                                        End If

                                    Case 88 'Start up
                                        ControlMain.AlarmStatus2.BackColor = Color.White
                                        ControlMain.AlarmStatus2.ForeColor = Color.Black
                                        ControlMain.AlarmStatus2.Text = "Start Up"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.White
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus2.Text = "Start Up"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Start/Block"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.Black
                                        Catch

                                        End Try

                                    Case 12 'Blocked
                                        ControlMain.AlarmStatus2.BackColor = Color.White
                                        ControlMain.AlarmStatus2.ForeColor = Color.Black
                                        ControlMain.AlarmStatus2.Text = "Blocked"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.White
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus2.Text = "Blocked"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Start/Block"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.White
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.Black
                                        Catch

                                        End Try

                                    Case 28 'Error
                                        ControlMain.AlarmStatus2.BackColor = Color.Red
                                        ControlMain.AlarmStatus2.ForeColor = Color.White
                                        ControlMain.AlarmStatus2.Text = "Error"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.Red
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.White
                                        AlarmForm1.AlarmStatus2.Text = "Error"
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    ' An unknown code leaves the grid untouched, as in block 14,
                                    ' and blocks later Safe resets while it is shown.
                                    Case Else
                                        ControlMain.AlarmStatus2.BackColor = Color.White
                                        ControlMain.AlarmStatus2.ForeColor = Color.Black
                                        ControlMain.AlarmStatus2.Text = "Unknown"
                                        AlarmForm1.AlarmStatus2.BackColor = Color.White
                                        AlarmForm1.AlarmStatus2.ForeColor = Color.Black
                                        AlarmForm1.AlarmStatus2.Text = "Unknown"
                                End Select
                            End If
                        End If
                    ' Block 16 is the first limit. It is decoded the same way for every channel
                    ' number, with no family test and no SerialComsDone flag. Results go to
                    ' ControlMain.LimitStatus1 and to Limit.LimitStatusLbl1 with the same colours.
                    ' The codes are 51 High Limit, 52 Low Limit, 61 Safe, 28 Error and 62 Off,
                    ' with anything else shown as Unknown.
                    Case 16
                        If MainStartup.DataGridView1.Rows.Item(RowNum).Cells("NetworkAddress").Value <> "Off Line" Then
                            ' Only 51 and 52 set the grid to Alarm. Error, Off and Unknown leave
                            ' the cell as it was, but Error and Unknown then make every later Safe
                            ' test fail.
                            Select Case CommPort.Register(16, 0)
                                Case 51 'High limit
                                    ControlMain.LimitStatus1.BackColor = Color.DarkRed
                                    ControlMain.LimitStatus1.ForeColor = Color.White
                                    ControlMain.LimitStatus1.Text = "High Limit"
                                    Limit.LimitStatusLbl1.BackColor = Color.DarkRed
                                    Limit.LimitStatusLbl1.ForeColor = Color.White
                                    Limit.LimitStatusLbl1.Text = "High Limit"
                                    Try
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                    Catch

                                    End Try
                                Case 52 'Low limit
                                    ControlMain.LimitStatus1.BackColor = Color.DarkRed
                                    ControlMain.LimitStatus1.ForeColor = Color.White
                                    ControlMain.LimitStatus1.Text = "Low Limit"
                                    Limit.LimitStatusLbl1.BackColor = Color.DarkRed
                                    Limit.LimitStatusLbl1.ForeColor = Color.White
                                    Limit.LimitStatusLbl1.Text = "Low Limit"
                                    Try
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Alarm"
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.Red
                                        MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                    Catch

                                    End Try


                                Case 61 'Safe
                                    ControlMain.LimitStatus1.BackColor = Color.ForestGreen
                                    ControlMain.LimitStatus1.ForeColor = Color.White
                                    ControlMain.LimitStatus1.Text = "Safe"
                                    Limit.LimitStatusLbl1.BackColor = Color.ForestGreen
                                    Limit.LimitStatusLbl1.ForeColor = Color.White
                                    Limit.LimitStatusLbl1.Text = "Safe"
                                    ' A Safe limit runs the same ten-label test. So clearing a
                                    ' limit returns the shared cell to Safe only if both alarms
                                    ' are also harmless; for example, an AlarmStatus1 still
                                    ' reading "Low Process" keeps "Alarm".
                                    If (ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off") Then
                                        Try
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Value = "Safe"
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.BackColor = Color.ForestGreen
                                            MainStartup.DataGridView1.Rows.Item(RowNum).Cells("AlarmState").Style.ForeColor = Color.White
                                        Catch

                                        End Try
                                    End If

                                ' A limit Error is shown in dark red like a limit trip. Unlike an
                                ' alarm Error, it does not write Alarm to the grid.
                                Case 28 'Error
                                    ControlMain.LimitStatus1.BackColor = Color.DarkRed
                                    ControlMain.LimitStatus1.ForeColor = Color.White
                                    ControlMain.LimitStatus1.Text = "Error"
                                    Limit.LimitStatusLbl1.BackColor = Color.DarkRed
                                    Limit.LimitStatusLbl1.ForeColor = Color.White
                                    Limit.LimitStatusLbl1.Text = "Error"
                                ' Off counts as harmless in every Safe test, the same as Safe, and
                                ' leaves the grid cell unchanged.
                                Case 62  'off
                                    ControlMain.LimitStatus1.BackColor = Color.White
                                    ControlMain.LimitStatus1.ForeColor = Color.Black
                                    ControlMain.LimitStatus1.Text = "Off"
                                    Limit.LimitStatusLbl1.BackColor = Color.White
                                    Limit.LimitStatusLbl1.ForeColor = Color.Black
                                    Limit.LimitStatusLbl1.Text = "Off"
                                ' An unknown limit code fails the Safe test, because only Safe and
                                ' Off count as harmless for limits.
                                Case Else
                                    ControlMain.LimitStatus1.BackColor = Color.White
                                    ControlMain.LimitStatus1.ForeColor = Color.Black
                                    ControlMain.LimitStatus1.Text = "Unknown"
                                    Limit.LimitStatusLbl1.BackColor = Color.White
                                    Limit.LimitStatusLbl1.ForeColor = Color.Black
                                    Limit.LimitStatusLbl1.Text = "Unknown"
                            End Select
                        End If
                End Select

            End If

        Catch

        End Try


    End Sub
End Class
