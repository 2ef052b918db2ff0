Imports MBAXPLib

''' <summary>
''' Holds one shared routine and no fields of its own. Everything it remembers between calls lives
''' elsewhere: the per-handle done flags, debounce counters and last accepted profile codes on
''' MainStartup, label texts on the controller panel and the alarm form, and cell values in the
''' overview grid. Several decisions read back label text that earlier calls wrote. Because of that,
''' the order in which handles are answered changes what a single call shows. The comments below
''' point out each place where one handle's result depends on another's.
''' </summary>
Public Class ProfileSerialGUI


    ''' <summary>
    ''' Decodes one finished read, identified by EventHandle, for the controller whose panel is
    ''' ControlMain and whose overview row is RowNum (zero-based). The call does nothing when the
    ''' panel number differs from RowNum + 1, the handle is 0, the row is outside the grid, the port
    ''' is off line, or the read result is not OK. In those cases no done flag changes. Each handle
    ''' owns a fixed block of registers and a fixed set of labels, cells and toggles.
    ''' SerialComsFinished is only ever set to True in this method, never cleared, so the caller
    ''' must reset it.
    ''' </summary>
    Public Shared Sub UpdateProfileStatus(ByVal CommPort As AxMBAXPLib.AxMbaxp,
                                          ByVal EventHandle As Short,
                                          ByVal RowNum As Short,
                                          ByVal ProfileTime1 As ProfileTimes,
                                          ByVal AlarmState As Alarm,
                                          ByVal ControlMain As Main1,
                                          ByVal AlarmForm1 As Alarm1,
                                          ByVal SetupInfoTemp As SetupInfo,
                                          ByRef SerialComsFinished As Boolean)

        ' Refers to the first row of the panel's ProfileDataTable, which receives channel 0's step
        ' time as plain numbers. It is assigned only when the table has columns, and every later
        ' write through it repeats the same column test. The two conditions must stay identical,
        ' or a write could reach a row that was never assigned.
        Dim NewRow As DataRow
        ' Scratch value used for two unrelated purposes. Under handle 6 it holds the main alarm
        ' code. Under handle 14 it becomes the debounce gate: a status reading that differs from
        ' the accepted one copies the running count into it, and only a value of 0 lets the status
        ' displays be redrawn. Its starting value of 0 matters there. When the reading simply
        ' equals the accepted status, no case assigns it, so the redraw goes ahead.
        Dim Step1 As Short = 0
        Dim intunits As Boolean = ControlMain.Units.EndsWith("F") 'true is F, false is C

        ' Grid and parse failures are mostly absorbed by inner Try blocks with empty Catch
        ' clauses, so they change nothing visible. Anything outside those blocks ends here and is
        ' shown to the operator. That also skips the end-of-cycle check at the bottom for this
        ' call, so a cycle cannot close on a call that fails.
        Try
            ' The guard tests columns only. A table that has columns but no rows makes Rows(0)
            ' raise; the outer handler then shows the message and nothing else in this call runs,
            ' not even the handle decoding.
            If (ControlMain.ProfileDataTable.Columns.Count > 0) Then
                NewRow = ControlMain.ProfileDataTable.Rows(0)
            End If


            ' Derives the controller number from the panel's control name by dropping its prefix.
            ' Example: a panel named ControlMain3 yields "3", which matches only RowNum 2, because
            ' the grid row is zero-based and panel numbers start at 1. A panel whose name does not
            ' follow this pattern never matches, so every call for it returns with no effect. The
            ' same text later selects the debounce fields under handle 14.
            Dim controlname = ControlMain.Name.Replace("ControlMain", "")

            ' The single case works as a guard, not a dispatch. The real dispatch on EventHandle
            ' happens further in, after the read result has been checked.
            Select Case controlname
                'カットする必要があればTrim,Substring等を使う
                Case (RowNum + 1).ToString

                    'EventHandle = 6 then Single precision, active alarms
                    'EventHandle = 7 then Single precision, alarms enable
                    'EventHandle = 8 then Single precision, current step number”
                    'EventHandle = 11 then dec time for current txd step”
                    'EventHandle = 12 then string current profile "xx: name of up to 21 chars"
                    'EventHandle = 14 then integers profile xx current profile parameters status, total ramp,time??? etc
                    'EventHandle = 15 then para 1 controller alarm status, lo jumper, hi jumper, current step alrms
                    'EventHandle = 16 then para 1 controller error limits status

                    ' NOTE: Look at the entire if block to see what conditions need to be met to execute the following code.

                    If ((EventHandle <> 0) And (RowNum < MainStartup.DataGridView1.Rows.Count) And (CommPort.Connection <> enumConnection.Offline)) Then

                        ' GetResult gives the outcome of the read issued under this handle. Only 0
                        ' and 23 are processed. Any other result leaves every label, cell and flag
                        ' untouched, so that handle stays outstanding for the current cycle and
                        ' the closing check at the end cannot pass. On success, the line that
                        ' follows records this panel's number as the last device heard, but only
                        ' when the panel's connection value is non-zero.
                        Dim result As Short = CommPort.GetResult(EventHandle)

                        ' Allow processing if the read is OK (0) or if it was successfull, but had to wait for the instrument (23).
                        If result = 0 OrElse result = 23 Then
                            'V8.0m Add variable to hold last device to communicate
                            If CommPort.Connection <> 0 Then MainStartup.LastSerialComs = RowNum + 1

                            ' Every Register call inside a case passes that case's own handle as
                            ' its first argument and an offset within its data as the second, so
                            ' each case reads only the block its handle fetched. The
                            ' SerialComsDoneN flags set at the end of each case are fields of
                            ' MainStartup shared by every panel, not kept per row. Handle 13
                            ' records its completion in SerialComsDone97, which the closing check
                            ' does not test.
                            Select Case EventHandle
                                Case 6
                                    'FYI: Only proceed if Register(6, 0) returns 0 — i.e., all alarm conditions are cleared.
                                    'These addresses retrieve the working alarms. If one of those alarms remains active, 
                                    'the instrument controller will set Register(6, 0) to 0.
                                    'Together, the two states: Alarm and non-Alarm codes cover all working alarms.

                                    MainStartup.SerialComsStart = 1
                                    ' Rows the grid shows as Off Line are skipped, although
                                    ' SerialComsStart has already been set. For this handle the
                                    ' done flag is assigned inside the off-line test, so an
                                    ' off-line row leaves SerialComsDone6 unset. Handles 7, 8, 11,
                                    ' 13, 14, 15 and 16 set their flags outside the equivalent
                                    ' test, so for an off-line row only handle 6 can keep a
                                    ' channel-0 cycle open.
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then

                                        ' Offset 0 carries the main alarm code. F4ChannelNumber
                                        ' picks how it is decoded. With 0, the first table below
                                        ' is used. With 1 to 3, or a negative number, offset 4 is
                                        ' also read and two labels are decoded with a 0/1/3 table.
                                        ' With 4 and above, the first table is used again, but
                                        ' Start Up and Blocked may also write the grid.
                                        Step1 = CommPort.Register(6, 0)
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                                            ' Channel 0 table. Each recognised code writes the
                                            ' same text to the panel label, the alarm form label
                                            ' and AlarmStat1, so the three stay in step. Codes not
                                            ' listed fall to Unknown at the end.
                                            Select Case Step1
                                                ' High and low process codes colour alarm 1 dark red
                                                ' and force the overview cell to Alarm at once. One
                                                ' active alarm is enough, so no other label is
                                                ' checked on the way into the Alarm state. Leaving
                                                ' it, by contrast, needs every label clear.
                                                Case 7 ' "high process"
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "High Process"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "High Process"
                                                    ControlMain.AlarmStat1 = "High Process"
                                                    Try
                                                        ' Grid writes sit in their own Try so that a missing
                                                        ' AlarmState column or a bad row index fails
                                                        ' quietly. The label updates made just before are
                                                        ' kept, and the decoding continues to the done flag.
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case 8 ' "low process"
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Low Process"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Low Process"
                                                    ControlMain.AlarmStat1 = "Low Process"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try
                                                ' A Safe code only colours the label. Whether the
                                                ' row turns green is decided by the test that
                                                ' follows, which looks at every alarm and limit
                                                ' label on the panel, not just this one.
                                                Case 61 'A61 safe
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Safe"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Safe"
                                                    ControlMain.AlarmStat1 = "Safe"

                                                    ' The row turns green only when all eight alarm
                                                    ' labels read Safe, Start Up or Blocked and both
                                                    ' limit labels read Safe or Off. The test reads the
                                                    ' labels' current Text, which for the other alarms
                                                    ' and the limits still holds what earlier polls
                                                    ' wrote. Example: alarm 1 turns Safe while
                                                    ' LimitStatus1 still says High Limit from the last
                                                    ' handle-16 poll. The test fails, and the cell keeps
                                                    ' Alarm until a later Safe code on some label finds
                                                    ' everything clear.
                                                    If ((ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And
                                        (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And
                                        (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And
                                        (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And
                                        (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And
                                        (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And
                                        (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And
                                        (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And
                                        (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And
                                        (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off")) Then
                                                        Try
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                ' In the channel-0 table, Start Up and Blocked
                                                ' change the labels but never the overview cell. A
                                                ' row in Alarm stays in Alarm, and a green row stays
                                                ' green. Because both texts count as clear in the
                                                ' all-clear tests, a later Safe code on another
                                                ' label can still turn the row green. The table for
                                                ' channel 4 and above handles these two codes
                                                ' differently.
                                                Case 88 '"start up" 'A88 = startup
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Start Up"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Start Up"
                                                    ControlMain.AlarmStat1 = "Start Up"

                                                Case 12 ' "Blocked alarms" 'A12 = blocked alarming
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Blocked"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Blocked"
                                                    ControlMain.AlarmStat1 = "Blocked"

                                                ' Code 28 is shown as Error in plain red, a
                                                ' different shade from the dark red of process
                                                ' alarms. Like them, it puts the row into Alarm
                                                ' immediately.
                                                Case 28
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.Red
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Error"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.Red
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Error"
                                                    ControlMain.AlarmStat1 = "Error"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                ' Any other code shows Unknown and leaves the
                                                ' overview cell untouched. Unknown is not among the
                                                ' accepted texts in the all-clear tests, so while
                                                ' this label reads Unknown a Safe code on another
                                                ' label cannot turn the row green.
                                                Case Else
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Unknown"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Unknown"
                                                    ControlMain.AlarmStat1 = "Unknown"
                                            End Select
                                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then


                                            ' Channel 1 to 3, and negative numbers, read a second
                                            ' code from offset 4 for alarm label 2, so one read of
                                            ' this handle refreshes two labels. Both labels use
                                            ' the same meaning: 0 is Safe, and 1 or 3 is Alarm. In
                                            ' this layout handle 15 never touches label 2, so
                                            ' these two offsets are its only source.
                                            Dim alarm2Code As Short

                                            alarm2Code = CommPort.Register(6, 4)

                                            ' Values missing from this table, such as 2, leave
                                            ' alarm label 1 and the grid exactly as they were.
                                            ' This branch writes no AlarmStat1 text, so that field
                                            ' keeps whatever the other tables last stored.
                                            Select Case Step1
                                                Case 0 'A0 = normal all alarms are disabled and all alarms are clear 
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Safe"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Safe"
                                                    ' In this layout the row turns green from alarm
                                                    ' labels 1 and 2 alone; the limit labels and labels
                                                    ' 3 to 8 are not checked. Label 2 still shows its
                                                    ' previous text at this point. So when both codes
                                                    ' are 0, this test can fail here and the row turns
                                                    ' green only when label 2's own case repeats the
                                                    ' test a moment later.
                                                    If ControlMain.AlarmStatus1.Text = "Safe" And ControlMain.AlarmStatus2.Text = "Safe" Then
                                                        Try
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                        Catch ex As Exception

                                                        End Try
                                                    End If


                                                ' Codes 1 and 3 are both shown as Alarm. The note
                                                ' beside code 3 describes silenced alarms, but the
                                                ' displays do not show the difference.
                                                Case 1 'A1 = alarm	there is an active alarm
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Alarm"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Alarm"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case 3 'A3 = alarm silenced	sys has alarms that are silenced, but call 2 monitor still going for esp ramp
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Alarm"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Alarm"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                ' A reading of -32000 also counts as an alarm for
                                                ' label 1. The table for label 2 has no such case,
                                                ' so the same value at offset 4 leaves label 2
                                                ' unchanged.
                                                Case -32000
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Alarm"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Alarm"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                            End Select

                                            ' Offset 4 is decoded into alarm label 2 with the same
                                            ' 0/1/3 meaning as offset 0. This table also has no
                                            ' Case Else.
                                            Select Case alarm2Code


                                                Case 0 'A0 = normal all alarms are disabled and all alarms are clear 
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.ForestGreen
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Safe"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.ForestGreen
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Safe"
                                                    ' Repeats the two-label test now that label 2 holds
                                                    ' its new text. On a poll where both codes are 0,
                                                    ' this is the point where the row actually turns
                                                    ' green.
                                                    If ControlMain.AlarmStatus1.Text = "Safe" And ControlMain.AlarmStatus2.Text = "Safe" Then
                                                        Try
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                        Catch ex As Exception

                                                        End Try
                                                    End If


                                                ' An alarm on label 2 writes Alarm to the row
                                                ' without any test, so it overrides a green row that
                                                ' label 1's case may have set a moment earlier in
                                                ' the same call.
                                                Case 1 'A1 = alarm	this code applies to originals and clones
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Alarm"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Alarm"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try


                                                Case 3 'A3 = alarm silenced	sys has alarms that are silenced, but call 2 monitor still going for esp ramp
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Alarm"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Alarm"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                            End Select

                                        Else
                                            ' Channel 4 and above use the first table again. The
                                            ' only differences are under Start Up and Blocked,
                                            ' which here may also write the overview cell, as
                                            ' described at those codes.
                                            Select Case Step1
                                                Case 7 ' "high process"
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "High Process"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "High Process"
                                                    ControlMain.AlarmStat1 = "High Process"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case 8 ' "low process"
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Low Process"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Low Process"
                                                    ControlMain.AlarmStat1 = "Low Process"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try
                                                Case 61 'A61 safe
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Safe"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Safe"
                                                    ControlMain.AlarmStat1 = "Safe"

                                                    If ((ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And
                                        (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And
                                        (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And
                                        (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And
                                        (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And
                                        (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And
                                        (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And
                                        (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And
                                        (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And
                                        (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off")) Then
                                                        Try
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                Case 88 '"start up" 'A88 = startup
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Start Up"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Start Up"
                                                    ControlMain.AlarmStat1 = "Start Up"
                                                    Try
                                                        ' Start Up counts as clear for the row, but it only
                                                        ' changes a cell that is not already Alarm, so an
                                                        ' Alarm set by any other label or limit is never
                                                        ' lifted from here. Example: the cell reads Alarm
                                                        ' because of a high limit, and code 88 arrives: the
                                                        ' cell stays Alarm. If the cell was empty or Safe,
                                                        ' it becomes Safe in green.
                                                        If MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value <> "Alarm" Then
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                Case 12 ' "Blocked alarms" 'A12 = blocked alarming
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Blocked"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Blocked"
                                                    ControlMain.AlarmStat1 = "Blocked"

                                                    Try
                                                        ' Blocked follows the Start Up rule for the row: it
                                                        ' can set a row that is not in Alarm to Safe, but
                                                        ' cannot lift one that is.
                                                        If MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value <> "Alarm" Then
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White
                                                        End If

                                                    Catch ex As Exception

                                                    End Try

                                                Case 28
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.Red
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.Text = "Error"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.Red
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.Text = "Error"
                                                    ControlMain.AlarmStat1 = "Error"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case Else
                                                    ControlMain.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus1.Text = "Unknown"
                                                    AlarmForm1.AlarmStatus1.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus1.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus1.Text = "Unknown"
                                                    ControlMain.AlarmStat1 = "Unknown"
                                            End Select
                                        End If

                                        ' Marks handle 6 as answered for the current cycle. The
                                        ' check at the end of the method needs this flag and six
                                        ' others before it can report the cycle finished.
                                        MainStartup.SerialComsDone6 = True 'enable faster communication.

                                    End If

                                Case 7
                                    'These addressess determin if an alarm is setup to allow for scheduling of clearing the alarm.  
                                    'When the alarm reset is scheduled it can clear that alarm, 2 minutes prior to the start of the alarm, 
                                    'or immediatly.
                                    'We do not need to account for these addressses in this program.

                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        ' Event outputs 5 to 8 are read only for channel 0. For
                                        ' every other channel number, this handle only sets its
                                        ' done flag.
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                                            CommPort.get_Register(7, 0)
                                            ' Outputs sit at every second offset, 2, 4, 6 and 8,
                                            ' which map in order to toggles 5, 6, 7 and 8 and to
                                            ' event output numbers 5 to 8.
                                            Dim output5State As Short = CommPort.Register(7, 2)
                                            'enable (63)and disable (62) what the controller thinks is the actual state of physical output 5 via BOOL method.  
                                            'The intermediary value of 1557 means the user has not setup/assigned an output at that address.
                                            If (ControlMain.Toggle5.Visible = True) Then
                                                ' A hidden toggle is not read, so its stored output
                                                ' keeps its last value. Visible toggles follow the
                                                ' rule in the note above: 62 clears and 63 sets both
                                                ' the toggle and the stored output. 1557, and any
                                                ' value not listed, leave both unchanged.
                                                Select Case output5State 'socket5
                                                    Case 1557
                                                    Case 62
                                                        ControlMain.Toggle5.Checked = False
                                                        ' SetEventOutput records the same state in the
                                                        ' panel's process data store, keyed by output
                                                        ' number. After each decoded reading, the store and
                                                        ' the toggle agree.
                                                        ControlMain._processDataStore.SetEventOutput(5, False)
                                                    Case 63
                                                        ControlMain.Toggle5.Checked = True
                                                        ControlMain._processDataStore.SetEventOutput(5, True)
                                                End Select
                                            End If

                                            ' Each output is decoded on its own, so an unassigned
                                            ' output (1557) or an unexpected value does not stop
                                            ' the others from updating on the same poll.
                                            Dim output6State As Short = CommPort.Register(7, 4)
                                            If (ControlMain.Toggle6.Visible = True) Then
                                                Select Case output6State 'socket6
                                                    Case 1557
                                                    Case 62
                                                        ControlMain.Toggle6.Checked = False
                                                        ControlMain._processDataStore.SetEventOutput(6, False)
                                                    Case 63
                                                        ControlMain.Toggle6.Checked = True
                                                        ControlMain._processDataStore.SetEventOutput(6, True)
                                                End Select
                                            End If

                                            Dim output7State As Short = CommPort.Register(7, 6)
                                            If (ControlMain.Toggle7.Visible = True) Then
                                                Select Case output7State
                                                    Case 1557
                                                    Case 62
                                                        ControlMain.Toggle7.Checked = False
                                                        ControlMain._processDataStore.SetEventOutput(7, False)
                                                    Case 63
                                                        ControlMain.Toggle7.Checked = True
                                                        ControlMain._processDataStore.SetEventOutput(7, True)
                                                End Select
                                            End If


                                            Dim output8State As Short = CommPort.Register(7, 8)
                                            If (ControlMain.Toggle8.Visible = True) Then
                                                Select Case output8State
                                                    Case 1557
                                                    Case 62
                                                        ControlMain.Toggle8.Checked = False
                                                        ControlMain._processDataStore.SetEventOutput(8, False)
                                                    Case 63
                                                        ControlMain.Toggle8.Checked = True
                                                        ControlMain._processDataStore.SetEventOutput(8, True)
                                                End Select
                                            End If
                                        End If
                                    End If
                                    ' Set on every path through this case, including off-line rows
                                    ' and channel numbers that read nothing, so handle 7 never
                                    ' holds up the end-of-cycle check.
                                    MainStartup.SerialComsDone7 = True

                                Case 8
                                    ' Handle 8 carries the current step number and step type for
                                    ' every channel layout, and for channel 0 also event outputs 1
                                    ' to 4. Offsets and code tables differ per layout, so each
                                    ' branch reads its own offsets.
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                                            ' Channel 0 shows the raw step register, whatever the
                                            ' profile state, on both the panel and the grid.
                                            ControlMain.StepNumber.Text = CStr(CommPort.Register(8, 0))
                                            MainStartup.DataGridView1.Rows(RowNum).Cells("StepNumber").Value = ControlMain.StepNumber.Text


                                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then
                                            'update profile step number in profile grid
                                            If ControlMain.ProfileStatusValue1.Text = "Completed" Or ControlMain.ProfileStatusValue1.Text = "Terminated" Then
                                                ' For channel 1 to 3 a finished profile shows step 0
                                                ' instead of the register value. Finished means
                                                ' ProfileStatusValue1 reads Completed or Terminated,
                                                ' and only handle 14 writes that label. Until handle
                                                ' 14 has reported a finished profile, the register
                                                ' value is shown.
                                                ControlMain.StepNumber.Text = "0"
                                            Else
                                                ControlMain.StepNumber.Text = CStr(CommPort.Register(8, 0))
                                            End If
                                            Try
                                                ' The grid write is separate from the label write,
                                                ' so a grid failure still leaves the panel showing
                                                ' the new step.
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("StepNumber").Value = ControlMain.StepNumber.Text
                                            Catch ex As Exception

                                            End Try

                                        End If

                                        'profile step type for step
                                        Dim stepNumberAddress As String = ControlMain.StepNumberAddr


                                        ' Step type branches on channel number again. Channel 5 to
                                        ' 10 are not covered by the step-number code above; handle
                                        ' 14 supplies their step number. Channel 4 and numbers
                                        ' above 10 get neither a step number nor a step type from
                                        ' this handle.
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then


                                            ' Without a profile in use, channel 0 shows NA and
                                            ' reads none of the registers below, so event outputs
                                            ' 1 to 4 are not refreshed either.
                                            If SetupInfoTemp.ProfileUsed = True Then
                                                Dim stepTypeCode As Short = CommPort.Register(8, 2)

                                                Try
                                                    Select Case stepTypeCode


                                                        Case 87 'W Soak
                                                            ControlMain.StepTypeValue1.Text = "Soak"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Soak"


                                                        ' Only the two ramp types touch the rate labels:
                                                        ' Ramp Time hides both rate pairs and Ramp Rate
                                                        ' shows them. Other step types leave them as the
                                                        ' last ramp step set them. Example: Ramp Rate
                                                        ' followed by Soak keeps the rate labels visible
                                                        ' during the soak.
                                                        Case 1928 'ht Ramp Time
                                                            ControlMain.StepTypeValue1.Text = "Ramp Time"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Time"
                                                            ControlMain.RateValueLbl1.Visible = False
                                                            ControlMain.RateLbl1.Visible = False
                                                            ControlMain.RateValueLbl2.Visible = False
                                                            ControlMain.RateLbl2.Visible = False
                                                        Case 81 'Q ramp rate
                                                            ControlMain.RateValueLbl1.Visible = True
                                                            ControlMain.RateLbl1.Visible = True
                                                            ControlMain.RateValueLbl2.Visible = True
                                                            ControlMain.RateLbl2.Visible = True
                                                            ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Rate"


                                                        Case 1542 'wt Wait For
                                                            ControlMain.StepTypeValue1.Text = "Wait For"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Wait For"


                                                        Case 1927 'hw Inst Change
                                                            ControlMain.StepTypeValue1.Text = "Inst Change"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Inst Change"


                                                        Case 27 'H end
                                                            ControlMain.StepTypeValue1.Text = "End"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "End"


                                                        ' Code 0, noted as no profile loaded, returns from
                                                        ' the whole method at once. The step-type label
                                                        ' keeps its old text, outputs 1 to 4 are not
                                                        ' refreshed, SerialComsDone8 stays unset, and the
                                                        ' end-of-cycle check is skipped. While this code
                                                        ' persists, a channel-0 cycle cannot finish through
                                                        ' that check.
                                                        Case 0 'NA no profile loaded
                                                            Exit Sub
                                                        ' An unrecognised code shows Unknown but, unlike
                                                        ' code 0, carries on to the output reads, so the
                                                        ' toggles still refresh.
                                                        Case Else
                                                            ControlMain.StepTypeValue1.Text = "Unknown"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Unknown"


                                                    End Select

                                                    ' These reads sit inside the same Try as the
                                                    ' step-type decode. A failure writing the
                                                    ' CurrentStep cell therefore skips all four output
                                                    ' updates on this poll, and they wait for the next
                                                    ' successful read of this handle.
                                                    Dim output1State As Short = CommPort.Register(8, 4)
                                                    'This code is reading "Steps related to and output reference the currently enabled socket 1 BOOL state.
                                                    'A61 means that output socket is an event selector (meaning off)
                                                    'A63 means that output socket is an event selector (meaning on)
                                                    'A1557 means that the user did not assign that output socket.
                                                    If (ControlMain.Toggle1.Visible = True) Then
                                                        ' Outputs 1 to 4 sit at offsets 4, 6, 8 and 10 and
                                                        ' follow the same rule as outputs 5 to 8 on handle
                                                        ' 7. A toggle must be visible to be updated, 62
                                                        ' clears it, 63 sets it, and 1557 or any other value
                                                        ' changes nothing.
                                                        Select Case output1State
                                                            Case 1557
                                                            Case 62
                                                                ControlMain.Toggle1.Checked = False
                                                                ControlMain._processDataStore.SetEventOutput(1, False)
                                                            Case 63
                                                                ControlMain.Toggle1.Checked = True
                                                                ControlMain._processDataStore.SetEventOutput(1, True)
                                                        End Select
                                                    End If

                                                    Dim output2State As Short = CommPort.Register(8, 6)
                                                    If (ControlMain.Toggle2.Visible = True) Then
                                                        Select Case output2State
                                                            Case 1557
                                                            Case 62
                                                                ControlMain.Toggle2.Checked = False
                                                                ControlMain._processDataStore.SetEventOutput(2, False)
                                                            Case 63
                                                                ControlMain.Toggle2.Checked = True
                                                                ControlMain._processDataStore.SetEventOutput(2, True)
                                                        End Select
                                                    End If


                                                    Dim output3State As Short = CommPort.Register(8, 8)
                                                    If (ControlMain.Toggle3.Visible = True) Then
                                                        Select Case output3State
                                                            Case 1557
                                                            Case 62
                                                                ControlMain.Toggle3.Checked = False
                                                                ControlMain._processDataStore.SetEventOutput(3, False)
                                                            Case 63
                                                                ControlMain.Toggle3.Checked = True
                                                                ControlMain._processDataStore.SetEventOutput(3, True)
                                                        End Select
                                                    End If


                                                    Dim output4State As Short = CommPort.Register(8, 10)
                                                    If (ControlMain.Toggle4.Visible = True) Then
                                                        Select Case output4State
                                                            Case 1557
                                                            Case 62
                                                                ControlMain.Toggle4.Checked = False
                                                                ControlMain._processDataStore.SetEventOutput(4, False)
                                                            Case 63
                                                                ControlMain.Toggle4.Checked = True
                                                                ControlMain._processDataStore.SetEventOutput(4, True)
                                                        End Select
                                                    End If

                                                Catch ex As Exception

                                                End Try

                                            Else
                                                ControlMain.StepTypeValue1.Text = "NA"
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "NA"
                                            End If

                                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then

                                            'update profile step type
                                            If ControlMain.ProfileStatusValue1.Text <> "Completed" And ControlMain.ProfileStatusValue1.Text <> "Terminated" Then
                                                ' Channel 1 to 3 read the step type from offset 1 as
                                                ' a small index, 0 to 5, each mapped to a fixed
                                                ' text; anything else shows Unknown. The register is
                                                ' read only while the profile is neither Completed
                                                ' nor Terminated, as last written by handle 14.
                                                Dim stepTypeIndex As Short = CommPort.Register(8, 1) '8001
                                                Try
                                                    Select Case stepTypeIndex
                                                        Case 0
                                                            ControlMain.StepTypeValue1.Text = "Autostart"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Autostart"

                                                        Case 1
                                                            ControlMain.StepTypeValue1.Text = "Ramp Time"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Time"


                                                        Case 2
                                                            ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Rate"


                                                        Case 3
                                                            ControlMain.StepTypeValue1.Text = "Soak"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Soak"


                                                        Case 4
                                                            ControlMain.StepTypeValue1.Text = "Jump"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Jump"


                                                        Case 5
                                                            ControlMain.StepTypeValue1.Text = "End"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "End"


                                                        Case Else
                                                            ControlMain.StepTypeValue1.Text = "Unknown"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Unknown"


                                                    End Select
                                                Catch ex As Exception

                                                End Try
                                            Else
                                                ' A finished profile shows dashes in both places
                                                ' instead of a step type.
                                                ControlMain.StepTypeValue1.Text = "----"
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "----"
                                            End If

                                        ElseIf SetupInfoTemp.F4ChannelNumber > 4 And SetupInfoTemp.F4ChannelNumber < 11 Then
                                            If SetupInfoTemp.ProfileUsed = True Then
                                                Dim stepTypeAddress As String = ControlMain.StepTypeAddr
                                                Dim offset As Short = SetupInfoTemp.RuiOffset

                                                '*********************************
                                                Dim stepTypeCode As Short = CommPort.Register(8, 0)
                                                Try
                                                    ' Channel 5 to 10 read the step type at offset 0
                                                    ' with their own table. Some codes match the
                                                    ' channel-0 table (87 Soak, 81 Ramp Rate, 27 End),
                                                    ' while Ramp Time and the wait steps use different
                                                    ' codes. A code must be looked up in the table for
                                                    ' its own channel layout.
                                                    Select Case stepTypeCode
                                                        Case 50 '2
                                                            ControlMain.StepTypeValue1.Text = "Unused"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Unused"

                                                        Case 87 '
                                                            ControlMain.StepTypeValue1.Text = "Soak"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Soak"

                                                        Case 144 '
                                                            ControlMain.StepTypeValue1.Text = "Wait Event"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Wait Event"

                                                        Case 209 '
                                                            ControlMain.StepTypeValue1.Text = "Wait Proc"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Wait Proc"

                                                        Case 210 '
                                                            ControlMain.StepTypeValue1.Text = "Wait Proc/Evt"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Wait Proc/Evt"

                                                        Case 116 '
                                                            ControlMain.StepTypeValue1.Text = "Jump"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Jump"

                                                        Case 1543 'hw
                                                            ControlMain.StepTypeValue1.Text = "Wait Time"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Wait Time"

                                                        Case 81 'Q
                                                            ControlMain.StepTypeValue1.Text = "Ramp Rate"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Rate"

                                                        Case 143 'hw
                                                            ControlMain.StepTypeValue1.Text = "Ramp Time"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Ramp Time"

                                                        Case 27 'H end
                                                            ControlMain.StepTypeValue1.Text = "End"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "End"

                                                        ' Code 1 returns from the method with the same
                                                        ' results as code 0 in the channel-0 table. The
                                                        ' sockets are not updated, SerialComsDone8 stays
                                                        ' unset, and the end-of-cycle check is skipped.
                                                        Case 1
                                                            Exit Sub
                                                        Case Else
                                                            ControlMain.StepTypeValue1.Text = "Unknown"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "Unknown"

                                                    End Select

                                                    '*************************************
                                                    Dim socket1 As Short = CommPort.Register(8, 2)

                                                    ' Sockets 1 and 2 come from offsets 2 and 4. Unlike
                                                    ' the other output reads, these ignore the toggles'
                                                    ' visibility, have no 1557 case, and do not call
                                                    ' SetEventOutput. For channel 5 to 10, the process
                                                    ' data store is not updated from these readings.
                                                    Select Case socket1
                                                        Case 62
                                                            ControlMain.Toggle1.Checked = False
                                                        Case 63
                                                            ControlMain.Toggle1.Checked = True
                                                    End Select

                                                    Dim socket2 As Short = CommPort.Register(8, 4)
                                                    Select Case socket2
                                                        Case 62
                                                            ControlMain.Toggle2.Checked = False
                                                        Case 63
                                                            ControlMain.Toggle2.Checked = True
                                                    End Select
                                                Catch ex As Exception

                                                End Try

                                            Else
                                                ControlMain.StepTypeValue1.Text = "NA"
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("CurrentStep").Value = "NA"
                                            End If
                                        End If

                                    End If
                                    ' Set on every path through this case except the two early
                                    ' returns above, including off-line rows.
                                    MainStartup.SerialComsDone8 = True

                                Case 11
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                                            If SetupInfoTemp.ProfileUsed = True Then
                                                ' Channel 0 keeps seconds at offset 0, minutes at 2
                                                ' and hours at 4. Minutes and seconds are padded to
                                                ' two digits, hours are not. Example: registers 5, 3
                                                ' and 12 give 12:03:05, and an hour of 2 gives
                                                ' 2:03:05.
                                                ProfileTime1.StepTimeMin = System.String.Format("{0:00}", CommPort.Register(11, 2))
                                                'to get rid of old select statements
                                                If (ControlMain.ProfileDataTable.Columns.Count > 0) Then
                                                    NewRow("Minutes") = CommPort.Register(11, 2)
                                                End If

                                                ProfileTime1.StepTimeHr = CommPort.Register(11, 4).ToString
                                                If (ControlMain.ProfileDataTable.Columns.Count > 0) Then
                                                    NewRow("Hours") = CommPort.Register(11, 4)
                                                End If

                                                ProfileTime1.StepTimeSec = System.String.Format("{0:00}", CommPort.Register(11, 0))
                                                If (ControlMain.ProfileDataTable.Columns.Count > 0) Then
                                                    NewRow("Seconds") = CommPort.Register(11, 0)
                                                End If

                                                ' ProfileTime1 comes from the caller and keeps these
                                                ' three strings after the call returns; the label
                                                ' and the grid show them joined with colons.
                                                ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                                Try
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                                Catch ex As Exception

                                                End Try

                                            Else
                                                ' Without a profile, only the grid shows NA. The
                                                ' panel label keeps its previous text, unlike the
                                                ' channel 5 to 10 branch, which sets both to NA.
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = "NA"

                                            End If
                                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then

                                            ' Channel 1 to 3 keep hours, minutes and seconds at
                                            ' offsets 0, 1 and 2, each padded to two digits.
                                            ProfileTime1.StepTimeHr = System.String.Format("{0:00}", CommPort.Register(11, 0))
                                            ProfileTime1.StepTimeMin = System.String.Format("{0:00}", CommPort.Register(11, 1))
                                            ProfileTime1.StepTimeSec = System.String.Format("{0:00}", CommPort.Register(11, 2))

                                            ' A profile that handle 14 has marked Completed or
                                            ' Terminated shows 00:00:00 on both displays, even if
                                            ' the registers still hold time.
                                            If ControlMain.ProfileStatusValue1.Text = "Completed" Or ControlMain.ProfileStatusValue1.Text = "Terminated" Then
                                                ControlMain.StepTimeRemainLbl.Text = "00:00:00"
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = "00:00:00"
                                            Else

                                                ' The padded hour text is parsed back to a number so
                                                ' its range can be checked. Only 0 to 99 is shown as
                                                ' a time; anything else shows Autostart on both
                                                ' displays. Example: an hour register of 120 formats
                                                ' as "120", parses to 120 and shows Autostart. -1
                                                ' formats as "-01", parses to -1, and also shows
                                                ' Autostart.
                                                Dim x As Integer = System.Convert.ToInt16(ProfileTime1.StepTimeHr)
                                                If x < 100 And x >= 0 Then

                                                    ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec

                                                    Catch ex As Exception

                                                    End Try

                                                Else
                                                    ControlMain.StepTimeRemainLbl.Text = "Autostart"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = "Autostart"

                                                    Catch ex As Exception

                                                    End Try

                                                End If
                                            End If
                                        ElseIf SetupInfoTemp.F4ChannelNumber > 4 And SetupInfoTemp.F4ChannelNumber < 11 Then

                                            ' Channel 5 to 10 use the same offsets and formatting
                                            ' as channel 0, including the unpadded hours, but do
                                            ' not write to the data table.
                                            If SetupInfoTemp.ProfileUsed = True Then
                                                ProfileTime1.StepTimeHr = CommPort.Register(11, 4).ToString

                                                ProfileTime1.StepTimeMin = System.String.Format("{0:00}", CommPort.Register(11, 2))

                                                ProfileTime1.StepTimeSec = System.String.Format("{0:00}", CommPort.Register(11, 0))

                                                ControlMain.StepTimeRemainLbl.Text = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec

                                                Try
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = ProfileTime1.StepTimeHr & ":" & ProfileTime1.StepTimeMin & ":" & ProfileTime1.StepTimeSec

                                                Catch ex As Exception

                                                End Try
                                            Else
                                                ' Here both the label and the grid show NA when no
                                                ' profile is used.
                                                ControlMain.StepTimeRemainLbl.Text = "NA"
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("StepTime").Value = "NA"


                                            End If

                                        End If

                                    End If
                                    ' Set on every path through this handle, including off-line
                                    ' rows, so handle 11 never holds up the end-of-cycle check.
                                    MainStartup.SerialComsDone11 = True

                                ' Handle 13 carries the active profile name. Its completion is
                                ' recorded in SerialComsDone97, which the end-of-cycle check does
                                ' not test, so this handle never holds back SerialComsFinished.
                                Case 13
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        If SetupInfoTemp.F4ChannelNumber = 0 Then
                                            'Does the profile data need to be updated?
                                            If SetupInfoTemp.ProfileUsed And Not ControlMain.F4ProfileLoaded Then
                                                ' For channel 0 the name is read and matched only
                                                ' while a profile is in use and F4ProfileLoaded is
                                                ' false. The Else below is taken in every other case
                                                ' and writes NA to the grid, whether or not a
                                                ' profile is in use.
                                                Try
                                                    'Only updates the profile text once a change is detected.
                                                    'Disect string code from Pascal code.
                                                    'Multiple Recipes are recovered by looping this code through that "two digit member variable"
                                                    'Changes as many times as the Operator presses the UP / DOWN Arrow,
                                                    Dim sb As New System.Text.StringBuilder()

                                                    ' Twenty registers are read, one character each.
                                                    ' Codes 0 to 127 are appended through Chr. Anything
                                                    ' outside that range is dropped, because appending
                                                    ' String.Empty adds nothing. Example: 72, 79, 84, 0,
                                                    ' 0 and so on give "HOT" followed by null
                                                    ' characters, which the next step removes.
                                                    For SerialGui As Integer = 0 To 19
                                                        Dim charCode As Integer = CommPort.Register(13, SerialGui)
                                                        If charCode >= 0 AndAlso charCode <= 127 Then
                                                            sb.Append(Chr(charCode)) ' Convert ASCII code to character
                                                        Else
                                                            sb.Append(String.Empty) ' Skip invalid or null values
                                                        End If
                                                    Next

                                                    'Trim out string
                                                    Dim Profile As String = sb.ToString().Replace(vbNullChar, "").TrimEnd(" "c)

                                                    ' Null characters are removed wherever they occur,
                                                    ' but spaces only from the end. Leading spaces
                                                    ' therefore stay part of the name and must also
                                                    ' appear in the combo item for it to match.
                                                    Dim i As Integer = 0
                                                    ' Combo items are expected to look like
                                                    ' "number:name". The text after the first colon must
                                                    ' equal the decoded name exactly, including case and
                                                    ' any space after the colon. Example: item "3:HOT"
                                                    ' leaves "HOT" and matches; "3: HOT" leaves " HOT"
                                                    ' and does not. For an item with no colon, IndexOf
                                                    ' returns -1 and Remove(0, 0) keeps the whole item
                                                    ' for the comparison. This first search runs only
                                                    ' when nothing is selected.
                                                    If ControlMain.ProfileCmBx.SelectedIndex = -1 Then
                                                        For i = 0 To ControlMain.ProfileCmBx.Items.Count - 1
                                                            Dim ProfileItem As String = ControlMain.ProfileCmBx.Items(i).ToString()
                                                            Dim tmpPos As Short = ProfileItem.IndexOf(":")
                                                            If ProfileItem.Remove(0, tmpPos + 1) = Profile Then
                                                                ControlMain.ProfileCmBx.SelectedIndex = i
                                                                ' Clearing SelectionLength leaves the combo text
                                                                ' unhighlighted after the selection made in code.
                                                                ControlMain.ProfileCmBx.SelectionLength = 0
                                                                Exit For
                                                            End If
                                                        Next
                                                    End If
                                                    'store profile name in grid
                                                    Try
                                                        ' When an item is selected, the grid gets that item
                                                        ' first and the list is searched again afterwards. A
                                                        ' new matching name moves the selection, but the
                                                        ' grid shows it only after the next handle-13 poll.
                                                        ' When nothing is selected at this point, the first
                                                        ' search above has already failed, and the grid
                                                        ' keeps its earlier value.
                                                        If ControlMain.ProfileCmBx.Items.Count > 0 Then
                                                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                                                                For i = 0 To ControlMain.ProfileCmBx.Items.Count - 1
                                                                    Dim ProfileItem As String = ControlMain.ProfileCmBx.Items(i).ToString()
                                                                    Dim tmpPos As Short = ProfileItem.IndexOf(":")
                                                                    If ProfileItem.Remove(0, tmpPos + 1) = Profile Then
                                                                        ControlMain.ProfileCmBx.SelectedIndex = i
                                                                        ControlMain.ProfileCmBx.SelectionLength = 0
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            Else
                                                                For i = 0 To ControlMain.ProfileCmBx.Items.Count - 1
                                                                    Dim ProfileItem As String = ControlMain.ProfileCmBx.Items(i).ToString()
                                                                    Dim tmpPos As Short = ProfileItem.IndexOf(":")
                                                                    If ProfileItem.Remove(0, tmpPos + 1) = Profile Then
                                                                        ControlMain.ProfileCmBx.SelectedIndex = i
                                                                        ControlMain.ProfileCmBx.SelectionLength = 0
                                                                        Exit For
                                                                    End If
                                                                Next
                                                            End If
                                                        Else
                                                            ' An empty combo has nothing to match, so the
                                                            ' decoded register text goes to the grid as it
                                                            ' stands.
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = Profile
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                    MainStartup.SerialComsDone97 = True
                                                Catch ex As Exception

                                                End Try

                                            Else
                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = "NA"

                                            End If

                                        ElseIf SetupInfoTemp.F4ChannelNumber < 4 And SetupInfoTemp.F4ChannelNumber <> 0 Then
                                            ' Channel 1 to 3, and negative numbers, read a
                                            ' ten-character name unless the panel's
                                            ' F4ProfileIsZero is set; in that case this handle
                                            ' changes nothing for the panel.
                                            If ControlMain.F4ProfileIsZero <> True Then
                                                Try


                                                    'get profile name for 4 chan
                                                    Dim Recipe1Address As String = ControlMain.CurrentProfileAddr
                                                    ' Return characters (8bit String) from Analog controler
                                                    Dim CH00 As System.String = Chr(CommPort.Register(13, 0))
                                                    ' Each register goes straight through Chr with no
                                                    ' range test, and the ten characters are joined
                                                    ' untrimmed. Any padding characters the controller
                                                    ' sends stay in the text used for matching.
                                                    Dim CH01 As System.String = Chr(CommPort.Register(13, 1))
                                                    Dim CH02 As System.String = Chr(CommPort.Register(13, 2))
                                                    Dim CH03 As System.String = Chr(CommPort.Register(13, 3))
                                                    Dim CH04 As System.String = Chr(CommPort.Register(13, 4))
                                                    Dim CH05 As System.String = Chr(CommPort.Register(13, 5))
                                                    Dim CH06 As System.String = Chr(CommPort.Register(13, 6))
                                                    Dim CH07 As System.String = Chr(CommPort.Register(13, 7))
                                                    Dim CH08 As System.String = Chr(CommPort.Register(13, 8))
                                                    Dim CH09 As System.String = Chr(CommPort.Register(13, 9))

                                                    If ControlMain.F4ProfileLoaded <> True Then
                                                        Dim profileNameText As String = CH00 & CH01 & CH02 & CH03 & CH04 & CH05 & CH06 & CH07 & CH08 & CH09
                                                        Dim i As Integer = 0
                                                        If ControlMain.ProfileCmBx.SelectedIndex = -1 Then
                                                            For i = 0 To ControlMain.ProfileCmBx.Items.Count - 1
                                                                ' Matching here is a substring test on the whole
                                                                ' item text, not an exact comparison after the
                                                                ' colon, so the first item containing all ten
                                                                ' characters wins. Any padding characters in the
                                                                ' decoded text must also appear in the item for it
                                                                ' to match.
                                                                If ControlMain.ProfileCmBx.Items(i).ToString().Contains(profileNameText) Then
                                                                    ControlMain.ProfileCmBx.SelectedIndex = i
                                                                    ControlMain.ProfileCmBx.SelectionLength = 0
                                                                    Exit For
                                                                End If
                                                            Next
                                                        End If
                                                        'store profile name in grid
                                                        Try
                                                            ' With an empty combo, the raw ten characters go to
                                                            ' the grid. With items but no match, nothing is
                                                            ' written.
                                                            If ControlMain.ProfileCmBx.Items.Count > 0 Then
                                                                If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                                                                End If


                                                            Else
                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = profileNameText
                                                            End If
                                                        Catch ex As Exception

                                                        End Try
                                                    End If
                                                    ' Runs whether or not F4ProfileLoaded is set, so the
                                                    ' grid keeps mirroring the selected item even after
                                                    ' the name registers stop being matched.
                                                    If ControlMain.ProfileCmBx.Items.Count > 0 Then
                                                        If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                                                        End If
                                                    End If

                                                Catch ex As Exception

                                                End Try
                                            End If


                                        Else
                                            ' Channel 4 and above read no name registers here.
                                            ' Only numbers above 9 copy the selected combo item
                                            ' into the grid. For channel 5 to 10, handle 14 also
                                            ' writes the grid's ActiveProfile from its profile
                                            ' number.
                                            If SetupInfoTemp.F4ChannelNumber > 9 Then
                                                If ControlMain.ProfileCmBx.Items.Count > 0 Then
                                                    If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = ControlMain.ProfileCmBx.SelectedItem.ToString
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                    ' Set on every path through this handle, including off-line
                                    ' rows and the NA path.
                                    MainStartup.SerialComsDone97 = True

                                Case 14
                                    'This code determines what is going on with an F4 controller or an F1 profiling controller.

                                    'Note that speed, which is determined in "MainStartup.vb" this function is called periodically in the middle of a Serial Communications Cycle, as determined by the user when he sets the "Polling Rate" in the "General" settings.

                                    'What is happening?
                                    'First, is the controller on-line, off-line, or idle.

                                    'If on-line and controlling, it has one of four states

                                    'Line 1 - Running; The profile is progressing through the steps, execcuting each until an "End" instruction is reached, OR "Terminate" is issed in which case it terminates.
                                    'Line 2 - paused by a "wait for step type", or a "wait event", or a "wait process" instruction.
                                    'Line 3 - Complete: Once it executes to the end; 25 for an F1. End or A15 as "19" or "end" on an F4.
                                    'Line 4 - Terminated:

                                    'At this point, in this code we are no longer tracking a particular profile. The idea is to simply tell the Operator what the profiler is doing.

                                    Dim addressStatus As Short = CommPort.Register(14, 0)
                                    'Is it connected or not?
                                    'Is it in hold? Not implemented in this version - 11-Aug-2025
                                    'Yes with D88/Resume of 146

                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        ' The status code was read above, before the off-line
                                        ' test, so it is fetched for rows shown as Off Line too.
                                        ' This Select narrows to the same panel number as the
                                        ' outer guard. The connection test after it must pass
                                        ' before any debounce field on MainStartup changes.
                                        Select Case controlname
                                            'カットする必要があればTrim,Substring等を使う
                                            Case (RowNum + 1).ToString
                                                If (CommPort.Connection <> enumConnection.Offline) Then
                                                    'V8.0m Add variable to hold last device to communicate
                                                    MainStartup.LastSerialComs = RowNum + 1

                                                    ' Profile status is debounced per controller number
                                                    ' 1 to 12. ProfileStatusN holds the last accepted
                                                    ' code, and ProfileStatCntrN counts readings that
                                                    ' differ from it. A differing reading copies the
                                                    ' count into Step1, which blocks the redraw. The
                                                    ' third differing reading resets the count, zeroes
                                                    ' Step1 and accepts the new code. Example: with 149
                                                    ' accepted, readings 146, 146, 146 show no change on
                                                    ' the first two polls and Paused on the third.
                                                    Select Case controlname
                                                        Case "1"
                                                            ' A reading equal to the accepted code neither
                                                            ' resets the counter nor sets Step1. The display
                                                            ' redraws with the accepted code, and earlier
                                                            ' differing readings stay counted. Example: with 149
                                                            ' accepted, readings 146, 149, 146, 146 redraw
                                                            ' Running on the second poll and accept 146 on the
                                                            ' fourth, because the count reaches 3 on readings
                                                            ' that were not consecutive.
                                                            If addressStatus <> MainStartup.ProfileStatus1 Then
                                                                MainStartup.ProfileStatCntr1 = MainStartup.ProfileStatCntr1 + 1
                                                                Step1 = MainStartup.ProfileStatCntr1
                                                            End If

                                                            If MainStartup.ProfileStatCntr1 = 3 Then
                                                                MainStartup.ProfileStatCntr1 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus1 = addressStatus
                                                            End If

                                                        ' Controllers 2 to 12 repeat the same rule with
                                                        ' their own status and counter fields. Each case
                                                        ' must use its own pair, or one controller's
                                                        ' readings would count toward another's acceptance.
                                                        Case "2"
                                                            If addressStatus <> MainStartup.ProfileStatus2 Then
                                                                MainStartup.ProfileStatCntr2 = MainStartup.ProfileStatCntr2 + 1
                                                                Step1 = MainStartup.ProfileStatCntr2
                                                            End If


                                                            If MainStartup.ProfileStatCntr2 = 3 Then
                                                                MainStartup.ProfileStatCntr2 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus2 = addressStatus
                                                            End If

                                                        Case "3"
                                                            If addressStatus <> MainStartup.ProfileStatus3 Then
                                                                MainStartup.ProfileStatCntr3 = MainStartup.ProfileStatCntr3 + 1
                                                                Step1 = MainStartup.ProfileStatCntr3
                                                            End If


                                                            If MainStartup.ProfileStatCntr3 = 3 Then
                                                                MainStartup.ProfileStatCntr3 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus3 = addressStatus
                                                            End If

                                                        Case "4"
                                                            If addressStatus <> MainStartup.ProfileStatus4 Then
                                                                MainStartup.ProfileStatCntr4 = MainStartup.ProfileStatCntr4 + 1
                                                                Step1 = MainStartup.ProfileStatCntr4
                                                            End If


                                                            If MainStartup.ProfileStatCntr4 = 3 Then
                                                                MainStartup.ProfileStatCntr4 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus4 = addressStatus
                                                            End If

                                                        Case "5"
                                                            If addressStatus <> MainStartup.ProfileStatus5 Then
                                                                MainStartup.ProfileStatCntr5 = MainStartup.ProfileStatCntr5 + 1
                                                                Step1 = MainStartup.ProfileStatCntr5
                                                            End If


                                                            If MainStartup.ProfileStatCntr5 = 3 Then
                                                                MainStartup.ProfileStatCntr5 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus5 = addressStatus
                                                            End If

                                                        Case "6"
                                                            If addressStatus <> MainStartup.ProfileStatus6 Then
                                                                MainStartup.ProfileStatCntr6 = MainStartup.ProfileStatCntr6 + 1
                                                                Step1 = MainStartup.ProfileStatCntr6
                                                            End If


                                                            If MainStartup.ProfileStatCntr6 = 3 Then
                                                                MainStartup.ProfileStatCntr6 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus6 = addressStatus
                                                            End If

                                                        Case "7"
                                                            If addressStatus <> MainStartup.ProfileStatus7 Then
                                                                MainStartup.ProfileStatCntr7 = MainStartup.ProfileStatCntr7 + 1
                                                                Step1 = MainStartup.ProfileStatCntr7
                                                            End If


                                                            If MainStartup.ProfileStatCntr7 = 3 Then
                                                                MainStartup.ProfileStatCntr7 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus7 = addressStatus
                                                            End If

                                                        Case "8"
                                                            If addressStatus <> MainStartup.ProfileStatus8 Then
                                                                MainStartup.ProfileStatCntr8 = MainStartup.ProfileStatCntr8 + 1
                                                                Step1 = MainStartup.ProfileStatCntr8
                                                            End If


                                                            If MainStartup.ProfileStatCntr8 = 3 Then
                                                                MainStartup.ProfileStatCntr8 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus8 = addressStatus
                                                            End If

                                                        Case "9"
                                                            If addressStatus <> MainStartup.ProfileStatus9 Then
                                                                MainStartup.ProfileStatCntr9 = MainStartup.ProfileStatCntr9 + 1
                                                                Step1 = MainStartup.ProfileStatCntr9
                                                            End If


                                                            If MainStartup.ProfileStatCntr9 = 3 Then
                                                                MainStartup.ProfileStatCntr9 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus9 = addressStatus
                                                            End If

                                                        Case "10"
                                                            If addressStatus <> MainStartup.ProfileStatus10 Then
                                                                MainStartup.ProfileStatCntr10 = MainStartup.ProfileStatCntr10 + 1
                                                                Step1 = MainStartup.ProfileStatCntr10
                                                            End If


                                                            If MainStartup.ProfileStatCntr10 = 3 Then
                                                                MainStartup.ProfileStatCntr10 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus10 = addressStatus
                                                            End If

                                                        Case "11"
                                                            If addressStatus <> MainStartup.ProfileStatus11 Then
                                                                MainStartup.ProfileStatCntr11 = MainStartup.ProfileStatCntr11 + 1
                                                                Step1 = MainStartup.ProfileStatCntr11
                                                            End If


                                                            If MainStartup.ProfileStatCntr11 = 3 Then
                                                                MainStartup.ProfileStatCntr11 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus11 = addressStatus
                                                            End If

                                                        ' A panel number beyond 12 matches none of these
                                                        ' cases. Step1 then stays 0, and that controller's
                                                        ' status is redrawn on every poll with no debounce.
                                                        Case "12"
                                                            If addressStatus <> MainStartup.ProfileStatus12 Then
                                                                MainStartup.ProfileStatCntr12 = MainStartup.ProfileStatCntr12 + 1
                                                                Step1 = MainStartup.ProfileStatCntr12
                                                            End If

                                                            If MainStartup.ProfileStatCntr12 = 3 Then
                                                                MainStartup.ProfileStatCntr12 = 0
                                                                Step1 = 0
                                                                MainStartup.ProfileStatus12 = addressStatus
                                                            End If

                                                    End Select
                                                    ' Only a Step1 of 0 lets the status be redrawn. That
                                                    ' means the reading was just accepted or equals the
                                                    ' accepted code. The row's Off Line text is checked
                                                    ' again at the same point.
                                                    If MainStartup.DataGridView1.Rows.Count > 0 Then
                                                        If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line" And Step1 = 0) Then
                                                            If SetupInfoTemp.F4ChannelNumber = 0 Then
                                                                ' StopWatch7 is stopped, read and restarted here. It
                                                                ' therefore always times the gap since this panel's
                                                                ' previous redraw, not since the previous poll.
                                                                ControlMain.StopWatch7.Stop()
                                                                Dim FromLastV7 As Long = ControlMain.StopWatch7.ElapsedMilliseconds()
                                                                ControlMain.StopWatch7.Restart()


                                                                ' A status of 0, or no profile in use, sets the grid
                                                                ' to NA on a white background. The panel label and
                                                                ' the data store keep their previous status text in
                                                                ' that case.
                                                                If SetupInfoTemp.ProfileUsed = True And addressStatus <> 0 Then
                                                                    Try
                                                                        ' Each recognised code writes the same text to the
                                                                        ' grid cell, the panel's ProfileStatusValue1 and
                                                                        ' _processDataStore.ProfileStatus. The panel label
                                                                        ' is what handles 8 and 11 check for Completed or
                                                                        ' Terminated in the channel 1 to 3 layout, so its
                                                                        ' wording must stay as written.
                                                                        Select Case addressStatus

                                                                            Case 149 '"running F1 & F4" '95
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Running"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Lime
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Lime
                                                                                ControlMain.ProfileStatusValue1.Text = "Running"
                                                                                ControlMain._processDataStore.ProfileStatus = "Running"

                                                                            Case 146 '"Paused" 'ht
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Paused"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Yellow
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Yellow
                                                                                ControlMain.ProfileStatusValue1.Text = "Paused"
                                                                                ControlMain._processDataStore.ProfileStatus = "Paused"

                                                                            Case 251 'hx 'Done 

                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Idle"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                ControlMain.ProfileStatusValue1.Text = "Idle"
                                                                                ControlMain._processDataStore.ProfileStatus = "Idle"

                                                                            ' 253 and 252 write the panel only when
                                                                            ' ControlMain.Isloaded is true. For 253 the grid is
                                                                            ' written only when MainStartup.Isloaded is true,
                                                                            ' while 252 checks the grid's row count instead. A
                                                                            ' display whose test fails keeps its earlier text.
                                                                            Case 253 'V7.5d

                                                                                If ControlMain.Isloaded Then

                                                                                    ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                    ControlMain.ProfileStatusValue1.Text = "Terminated"

                                                                                    ControlMain._processDataStore.ProfileStatus = "Terminated"
                                                                                End If
                                                                                If MainStartup.Isloaded Then
                                                                                    'terminated: F6 kOn "H22" terminating
                                                                                    'Add V8.0k
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Terminated"
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Yellow
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                    'End Add V8.0k

                                                                                End If

                                                                            Case 252 'V7.5d
                                                                                If ControlMain.Isloaded Then
                                                                                    ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                    ControlMain.ProfileStatusValue1.Text = "Completed"
                                                                                    ControlMain._processDataStore.ProfileStatus = "Completed"

                                                                                End If
                                                                                If MainStartup.DataGridView1.Rows.Count > 0 Then
                                                                                    'Add V8.0k
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Completed"
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Blue
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.White
                                                                                    'End Add V8.0k

                                                                                End If

                                                                            ' 1783 shows Calendar on a white background on the
                                                                            ' panel, the data store and the grid.
                                                                            Case 1783 'xQ

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                ControlMain.ProfileStatusValue1.Text = "Calendar"
                                                                                ControlMain._processDataStore.ProfileStatus = "Calendar"

                                                                                If MainStartup.DataGridView1.Rows.Count > 0 Then
                                                                                    'Add V8.0k
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Calendar"
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                    'End Add V8.0k

                                                                                End If
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Calendar"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k
                                                                            Case Else

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                ControlMain.ProfileStatusValue1.Text = "Unknown"
                                                                                ControlMain._processDataStore.ProfileStatus = "Unknown"
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k
                                                                        End Select
                                                                    Catch ex As Exception

                                                                    End Try

                                                                Else
                                                                    'Add V8.0k
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "NA"
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                    'End Add V8.0k

                                                                End If

                                                                ' Channel 0's total time remaining comes from
                                                                ' offsets 2 and 4. Both are padded to two digits and
                                                                ' shown as offset 4, then offset 2, then "--",
                                                                ' because no seconds are read. Example: offset 4 = 5
                                                                ' and offset 2 = 7 give 05:07:--. The total time is
                                                                ' written even when the status is 0 or no profile is
                                                                ' in use.
                                                                Dim subTotalTime As System.String = System.String.Format("{0:00}", CommPort.Register(14, 2))
                                                                Dim TotalTimehrs As System.String = System.String.Format("{0:00}", CommPort.Register(14, 4))


                                                                ControlMain.TotalTimeRaimLbl.Text = TotalTimehrs & ":" & subTotalTime & ":" & "--"
                                                                Try
                                                                    'Add V8.0k
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("TotalTime").Value = TotalTimehrs & ":" & subTotalTime & ":" & "--"
                                                                    'End Add V8.0k

                                                                Catch ex As Exception

                                                                End Try


                                                            ElseIf SetupInfoTemp.F4ChannelNumber < 4 Then
                                                                ' Channel 1 to 3, and negative numbers, use a plain
                                                                ' index table for status and always show NA for
                                                                ' total time. Their stopwatch is reset the same way
                                                                ' as channel 0's.
                                                                ControlMain.StopWatch7.Stop()
                                                                Dim FromLastV7 As Long = ControlMain.StopWatch7.ElapsedMilliseconds()
                                                                ControlMain.StopWatch7.Restart()

                                                                Try

                                                                    Select Case addressStatus

                                                                        ' Status 0 is split by the panel's StopStartFlag:
                                                                        ' true shows Terminated in yellow, and false shows
                                                                        ' Completed in blue. Which finished state appears
                                                                        ' depends on that flag being current when the
                                                                        ' controller reports 0. Either text then makes
                                                                        ' handles 8 and 11 show the finished-step values.
                                                                        Case 0
                                                                            ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                            If ControlMain.StopStartFlag = True Then
                                                                                ControlMain.ProfileStatusValue1.Text = "Terminated"
                                                                                ControlMain._processDataStore.ProfileStatus = "Terminated"
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Terminated"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Yellow
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                                'End Add V8.0k
                                                                            Else
                                                                                ControlMain.ProfileStatusValue1.Text = "Completed"
                                                                                ControlMain._processDataStore.ProfileStatus = "Completed"
                                                                                'Add V8.0k
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Completed"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Blue
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.White
                                                                                'End Add V8.0k
                                                                            End If

                                                                        ' Pre-Run is shown on the grid, the panel and the
                                                                        ' data store, each on a white background.
                                                                        Case 1 'Pre-Run - not used by firmware?
                                                                            'Add V8.0k
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Pre-Run"
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                            'End Add V8.0k
                                                                            'Add V8.0k
                                                                            ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                            ControlMain.ProfileStatusValue1.Text = "Pre-Run"
                                                                            ControlMain._processDataStore.ProfileStatus = "Pre-Run"
                                                                            'End Add V8.0k

                                                                        Case 2
                                                                            'Add V8.0k
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Running"
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Lime
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                            'End Add V8.0k

                                                                            ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Lime
                                                                            ControlMain.ProfileStatusValue1.Text = "Running"
                                                                            ControlMain._processDataStore.ProfileStatus = "Running"

                                                                        Case 3
                                                                            'Add V8.0k
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Paused"
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Yellow
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                            'End Add V8.0k
                                                                            ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Yellow
                                                                            ControlMain.ProfileStatusValue1.Text = "Paused"
                                                                            ControlMain._processDataStore.ProfileStatus = "Paused"
                                                                        Case Else
                                                                            ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                            ControlMain.ProfileStatusValue1.Text = "Unknown"
                                                                            ControlMain._processDataStore.ProfileStatus = "Unknown"
                                                                            'Add V8.0k
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black
                                                                            'End Add V8.0k
                                                                    End Select
                                                                Catch ex As Exception

                                                                End Try

                                                                Try
                                                                    'Add V8.0k
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("TotalTime").Value = "NA"
                                                                    'End Add V8.0k
                                                                Catch ex As Exception

                                                                End Try

                                                            ElseIf SetupInfoTemp.F4ChannelNumber > 4 And SetupInfoTemp.F4ChannelNumber < 11 Then
                                                                ' Channel 5 to 10 with a profile in use take the
                                                                ' step number, status and profile number from this
                                                                ' handle. Channel 4 and numbers above 10 get no
                                                                ' status update here at all, only the done flag.
                                                                If SetupInfoTemp.ProfileUsed = True Then

                                                                    Dim stepTypeAddress As String = ControlMain.Name
                                                                    Dim offset As Short = SetupInfoTemp.RuiOffset

                                                                    Try
                                                                        ' Offset 4 holds the step number, folded into 0 to 9
                                                                        ' by removing a leading ten, twenty or thirty. The
                                                                        ' three tests run in order, and each sees the value
                                                                        ' left by the one before. Example: 23 skips the
                                                                        ' first test, becomes 3 in the second, and the third
                                                                        ' leaves it. 45 matches none and stays 45.
                                                                        Dim currentstep As Integer = CommPort.Register(14, 4)
                                                                        If currentstep > 9 And currentstep < 20 Then
                                                                            currentstep = currentstep - 10

                                                                        End If
                                                                        If currentstep > 19 And currentstep < 30 Then
                                                                            currentstep = currentstep - 20

                                                                        End If
                                                                        If currentstep > 29 And currentstep < 40 Then
                                                                            currentstep = currentstep - 30

                                                                        End If
                                                                        ' This is the only place the step number is set for
                                                                        ' channel 5 to 10, since handle 8 has no step-number
                                                                        ' branch for them.
                                                                        ControlMain.StepNumber.Text = CStr(currentstep)

                                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("StepNumber").Value = ControlMain.StepNumber.Text
                                                                        ' Offset 0 is read again and replaces the value that
                                                                        ' passed the debounce. For these channel numbers the
                                                                        ' displayed status is this fresh reading; the
                                                                        ' debounce only decides whether a redraw happens on
                                                                        ' this poll.
                                                                        addressStatus = CommPort.Register(14, 0)
                                                                        Select Case addressStatus


                                                                            Case 146 '"Paused/ Hold" 'V8.0n added stringy
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Paused"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Yellow
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Yellow
                                                                                ControlMain.ProfileStatusValue1.Text = "Paused"
                                                                                ControlMain._processDataStore.ProfileStatus = "Paused"

                                                                            ' 62 shows Off in the grid but Idle on the panel and
                                                                            ' in the data store.
                                                                            Case 62 'Off

                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Off"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                ControlMain.ProfileStatusValue1.Text = "Idle"
                                                                                ControlMain._processDataStore.ProfileStatus = "Idle"

                                                                            Case 149

                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Running"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.Lime
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black

                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.Lime
                                                                                ControlMain.ProfileStatusValue1.Text = "Running"
                                                                                ControlMain._processDataStore.ProfileStatus = "Running"

                                                                            Case Else
                                                                                ControlMain.ProfileStatusValue1.BackColor = Drawing.Color.White
                                                                                ControlMain.ProfileStatusValue1.Text = "Unknown"
                                                                                ControlMain._processDataStore.ProfileStatus = "Unknown"

                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "Unknown"
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White
                                                                                MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.ForeColor = Drawing.Color.Black

                                                                        End Select

                                                                        '-----------
                                                                        Dim profilenum As Integer = 0
                                                                        ' A positive profile number is shown in the grid as
                                                                        ' "Profile n" and selects combo item n - 1, so the
                                                                        ' combo must list profiles in number order starting
                                                                        ' from 1. A number larger than the list makes the
                                                                        ' assignment raise. The Catch below absorbs that
                                                                        ' after the grid has already been written.
                                                                        profilenum = CommPort.Register(14, 2)
                                                                        If profilenum > 0 Then
                                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("ActiveProfile").Value = "Profile " & profilenum.ToString
                                                                            If ControlMain.ProfileCmBx.Items.Count > 0 Then
                                                                                ControlMain.ProfileCmBx.SelectedIndex = (profilenum - 1)
                                                                            End If

                                                                        End If

                                                                    Catch ex As Exception

                                                                    End Try

                                                                Else

                                                                    ' Without a profile in use, the step number and
                                                                    ' status show NA in the grid; the panel labels keep
                                                                    ' their previous text.
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("StepNumber").Value = "NA"
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Value = "NA"
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("ProfileStatus").Style.BackColor = Drawing.Color.White

                                                                End If

                                                                Try
                                                                    'Add V8.0k
                                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("TotalTime").Value = "NA"
                                                                Catch ex As Exception

                                                                End Try

                                                            End If
                                                        End If

                                                    End If

                                                End If

                                            ' Any other panel number does nothing.
                                            Case Else

                                        End Select

                                    End If


                                    ' Set on every path through handle 14, including off-line
                                    ' rows, lost connections and debounced polls, so this handle
                                    ' never holds up the end-of-cycle check.
                                    MainStartup.SerialComsDone14 = True

                                Case 15

                                    'V7.5c This is label 11 on screen Alarm 2 and 3 connected to Alam button Transfer on F1
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        ' Handle 15 decodes alarm label 2 only for channel 0 or
                                        ' numbers above 9. Channel 1 to 3 get label 2 from handle
                                        ' 6, and 4 to 9 leave it untouched. The table matches
                                        ' handle 6's layout for channel 4 and above: Start Up and
                                        ' Blocked can turn the row green only when it is not
                                        ' already in Alarm.
                                        If SetupInfoTemp.F4ChannelNumber = 0 Or (SetupInfoTemp.F4ChannelNumber > 9) Then
                                            Select Case CommPort.Register(15, 0)
                                                Case 7 ' "high process"
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "High Process"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "High Process"
                                                    ControlMain.AlarmStat2 = "High Process"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case 8 ' "low process"
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Low Process"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.DarkRed
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Low Process"
                                                    ControlMain.AlarmStat2 = "Low Process"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case 61 'A61 = safe	
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.ForestGreen
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Safe"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.ForestGreen
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Safe"
                                                    ControlMain.AlarmStat2 = "Safe"
                                                    ' Same ten-label test as for alarm 1. Label 2
                                                    ' turning Safe clears the row only when every other
                                                    ' alarm label and both limit labels are already
                                                    ' clear.
                                                    If ((ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And
                                        (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And
                                        (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And
                                        (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And
                                        (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And
                                        (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And
                                        (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And
                                        (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And
                                        (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And
                                        (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off")) Then

                                                        Try
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                        Catch ex As Exception

                                                        End Try
                                                    End If

                                                Case 88 '"start up"
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus2.Text = "Start Up"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus2.Text = "Start Up"
                                                    ControlMain.AlarmStat2 = "Start Up"
                                                    Try
                                                        If MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value <> "Alarm" Then
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                Case 12 'A12 = blocked
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus2.Text = "Blocked"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus2.Text = "Blocked"
                                                    ControlMain.AlarmStat2 = "Blocked"
                                                    Try
                                                        If MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value <> "Alarm" Then
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                            MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White
                                                        End If
                                                    Catch ex As Exception

                                                    End Try

                                                ' Error uses plain red and puts the row into Alarm,
                                                ' matching the alarm-1 tables.
                                                Case 28 ' A28 = error
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.Red
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.Text = "Error"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.Red
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.Text = "Error"
                                                    ControlMain.AlarmStat2 = "Error"
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try

                                                Case Else
                                                    ControlMain.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    ControlMain.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    ControlMain.AlarmStatus2.Text = "Unknown"
                                                    AlarmForm1.AlarmStatus2.BackColor = System.Drawing.Color.White
                                                    AlarmForm1.AlarmStatus2.ForeColor = System.Drawing.Color.Black
                                                    AlarmForm1.AlarmStatus2.Text = "Unknown"
                                                    ControlMain.AlarmStat2 = "Unknown"
                                            End Select
                                        End If


                                        ' For channel 5 to 10 with no profile in use, the cycle is
                                        ' declared finished as soon as handle 15 is decoded for an
                                        ' on-line row. In this method, that is the only way
                                        ' SerialComsFinished becomes True for a non-zero channel
                                        ' number.
                                        If SetupInfoTemp.ProfileUsed = False And SetupInfoTemp.F4ChannelNumber > 4 And SetupInfoTemp.F4ChannelNumber < 11 Then
                                            SerialComsFinished = True
                                        End If

                                    End If

                                    MainStartup.SerialComsDone15 = True


                                Case 16

                                    ' Limit status is decoded for every channel number. Only the
                                    ' off-line test guards it.
                                    If (MainStartup.DataGridView1.Rows(RowNum).Cells("NetworkAddress").Value <> "Off Line") Then
                                        ' Handle 16 drives limit label 1 on the panel and
                                        ' LimitStatusLbl1 on the Limit form. The all-clear tests
                                        ' in the alarm cases read ControlMain.LimitStatus1's text,
                                        ' so this handle is what lets those tests pass.
                                        ' LimitStatus2 is also read by those tests, but nothing in
                                        ' this method writes it.
                                        Select Case CommPort.Register(16, 0)

                                            '                        High Limit = 1010  A51
                                            '                        Low Limit = 1011   A52
                                            '                        Safe = 1012        A61
                                            '                        Error = 1016        A28

                                            Case 51 ' "high limit"
                                                'Vacuum On
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.DarkRed
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.Text = "High Limit"
                                                ' The Limit form's label mirrors the panel label
                                                ' with the same colours and text, as the alarm form
                                                ' does for the alarm labels.
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.DarkRed
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.Text = "High Limit"

                                                Try
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                Catch ex As Exception

                                                End Try

                                            Case 52 ' "low limit"
                                                'Vacuum Off
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.DarkRed
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.Text = "Low Limit"
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.DarkRed
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.Text = "Low Limit"
                                                Try
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Alarm"
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.Red
                                                    MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                Catch ex As Exception

                                                End Try

                                            Case 61 'A61 Safe, good in both low and high
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.ForestGreen
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.Text = "Safe"
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.ForestGreen
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.Text = "Safe"
                                                ' Limit 1 reading Safe clears the row only under the
                                                ' same ten-label test the alarm cases use.
                                                If ((ControlMain.AlarmStatus1.Text = "Safe" Or ControlMain.AlarmStatus1.Text = "Start Up" Or ControlMain.AlarmStatus1.Text = "Blocked") And
                                        (ControlMain.AlarmStatus2.Text = "Safe" Or ControlMain.AlarmStatus2.Text = "Start Up" Or ControlMain.AlarmStatus2.Text = "Blocked") And
                                        (ControlMain.AlarmStatus3.Text = "Safe" Or ControlMain.AlarmStatus3.Text = "Start Up" Or ControlMain.AlarmStatus3.Text = "Blocked") And
                                        (ControlMain.AlarmStatus4.Text = "Safe" Or ControlMain.AlarmStatus4.Text = "Start Up" Or ControlMain.AlarmStatus4.Text = "Blocked") And
                                        (ControlMain.AlarmStatus5.Text = "Safe" Or ControlMain.AlarmStatus5.Text = "Start Up" Or ControlMain.AlarmStatus5.Text = "Blocked") And
                                        (ControlMain.AlarmStatus6.Text = "Safe" Or ControlMain.AlarmStatus6.Text = "Start Up" Or ControlMain.AlarmStatus6.Text = "Blocked") And
                                        (ControlMain.AlarmStatus7.Text = "Safe" Or ControlMain.AlarmStatus7.Text = "Start Up" Or ControlMain.AlarmStatus7.Text = "Blocked") And
                                        (ControlMain.AlarmStatus8.Text = "Safe" Or ControlMain.AlarmStatus8.Text = "Start Up" Or ControlMain.AlarmStatus8.Text = "Blocked") And
                                        (ControlMain.LimitStatus1.Text = "Safe" Or ControlMain.LimitStatus1.Text = "Off") And
                                        (ControlMain.LimitStatus2.Text = "Safe" Or ControlMain.LimitStatus2.Text = "Off")) Then
                                                    Try
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Value = "Safe"
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.BackColor = System.Drawing.Color.ForestGreen
                                                        MainStartup.DataGridView1.Rows(RowNum).Cells("AlarmState").Style.ForeColor = System.Drawing.Color.White

                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                            ' An error on the limit is shown in dark red but does
                                            ' not touch the grid, so the row keeps whatever state
                                            ' it had. Error still fails the all-clear tests in the
                                            ' other cases.
                                            Case 28 'A28 Error
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.DarkRed
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.Text = "Error"
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.DarkRed
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.Text = "Error"

                                            ' Off counts as clear in the all-clear tests, but
                                            ' turning Off does not run the test itself. A row
                                            ' already in Alarm stays in Alarm until a Safe code
                                            ' arrives on some label.
                                            Case 62 'A62 off'V8.g
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.Black
                                                ControlMain.LimitStatus1.Text = "Off"
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.Black
                                                Limit.LimitStatusLbl1.Text = "Off"

                                            ' Unknown fails the all-clear tests, so while limit 1
                                            ' reads Unknown, no Safe code on an alarm label can
                                            ' turn the row green.
                                            Case Else
                                                ControlMain.LimitStatus1.BackColor = System.Drawing.Color.White
                                                ControlMain.LimitStatus1.ForeColor = System.Drawing.Color.Black
                                                ControlMain.LimitStatus1.Text = "Unknown"
                                                Limit.LimitStatusLbl1.BackColor = System.Drawing.Color.White
                                                Limit.LimitStatusLbl1.ForeColor = System.Drawing.Color.Black
                                                Limit.LimitStatusLbl1.Text = "Unknown"

                                        End Select

                                    End If

                                    MainStartup.SerialComsDone16 = True

                            End Select

                            ' A cycle finishes only for channel 0, and only when handles 6, 7, 8,
                            ' 11, 14, 15 and 16 have all reported since the last reset. Handle
                            ' 13's flag is not part of the test. The flags live on MainStartup and
                            ' are shared by every panel, so a handle answered for one controller
                            ' counts toward another's cycle. Example: once 6, 7, 8, 11, 14 and 15
                            ' are in, the next handle-16 result completes the set.
                            If (SetupInfoTemp.F4ChannelNumber = 0 And MainStartup.SerialComsDone11 = True And MainStartup.SerialComsDone7 = True And MainStartup.SerialComsDone14 = True And MainStartup.SerialComsDone15 = True And MainStartup.SerialComsDone6 = True And MainStartup.SerialComsDone8 = True And MainStartup.SerialComsDone16 = True) Then
                                ' All seven flags are cleared together before the finish is
                                ' reported, so the next cycle starts empty. SerialComsFinished is
                                ' ByRef, so the caller sees True after this call.
                                MainStartup.SerialComsDone11 = False
                                MainStartup.SerialComsDone7 = False
                                MainStartup.SerialComsDone14 = False
                                MainStartup.SerialComsDone15 = False
                                MainStartup.SerialComsDone16 = False
                                MainStartup.SerialComsDone6 = False
                                MainStartup.SerialComsDone8 = False
                                SerialComsFinished = True
                            End If

                        End If
                    End If
            End Select
        Catch ex As Exception
            ' Only exceptions that the inner empty Catch blocks do not absorb reach here. The
            ' message appears in a modal dialog on the thread running this call. Done flags set
            ' before the failure stay set.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
