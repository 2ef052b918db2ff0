Imports System.IO
Imports ChartDirector
Imports MBAXPLib
Imports System.IO.Ports
Imports System.Math
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Data.common
Imports Profile.Utility.MainStartup

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    Public Function DisplayViewData() As Boolean
        Dim SuccessFlg As Boolean = True
        Dim DataRowCnt As Integer = 0
        Dim DataRowBuildFlg As Integer = 0
        Dim DataFileExt As String = ""
        Try
            ' This call runs on every cycle before the log file name is checked, so it happens
            ' even when no data log file is set.
            SelectForm.Used(Name, Me, ComPort, SetupInfoTemp, Control,
            Alarm11, Alarm22, Filename, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit,
            SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' Only the file-name part of DataLogFile is used to decide whether a log target
            ' exists; the full path is resolved later, depending on encryption.
            DataFileExt = Path.GetFileName(DataLogFile)
            ' The collector is optional; when it exists, it gets the current Variables form on
            ' every cycle.
            If _dataCollector IsNot Nothing Then
                _dataCollector.SetVariablesForm(Variables)
            End If
            If DataFileExt IsNot Nothing AndAlso DataFileExt <> "" Then
                ' If SQLDataTable has no column named exactly "Data_Log_Notes", the index stays 0,
                ' and every note below is written into the first column of the last row instead.
                Dim EventNotesIndx As Integer = 0
                For Each dcolumn As DataColumn In SQLDataTable.Columns
                    If (dcolumn.ColumnName = "Data_Log_Notes") Then
                        EventNotesIndx = dcolumn.Ordinal
                    End If
                Next
                ' The slashes are stripped from the configured date format, so "MM/dd/yyyy"
                ' becomes "MMddyyyy", which keeps commas and slashes out of the first CSV field.
                Dim TmpFmt As String = DataLogSettingsTemp.DateFormat.Replace("/", "")
                ' TimeOfDay is formatted with "HH:mm:ss", so 14:35:07 is written as "14:35:07" in
                ' the second field, and this assignment starts a new row on every cycle.
                DataRow = DateTime.Now.ToString(TmpFmt) & "," & TimeOfDay.ToString("HH:mm:ss")

                ' Build.DataRow appends the controller readings to DataRow; only a return of 0
                ' lets the row be checked and written, and any other value is shown in the error
                ' message at the end.
                DataRowBuildFlg = DataLogging.Build.DataRow(Me, DataLogSettingsTemp, SetupInfoTemp, Limit, Analog) 'Go build rest of data row
                If DataRowBuildFlg = 0 Then 'CLear Flags and populate data file info
                    ' DiagnosticCode marks each stage reached, so the exception message names the
                    ' last stage passed.
                    DiagnosticCode = 1
                    ' Each comma count is the string length minus the length with commas removed;
                    ' for example, "a,b,c" gives 5 - 3 = 2.
                    HeaderCnt = HeaderRow.Count - HeaderRow.Replace(",", "").Count
                    DataRowCnt = DataRow.Count - DataRow.Replace(",", "").Count

                    If HeaderCnt >= DataRowCnt Then 'Data Rows column count and Header Row data column count must be the same in order to write file
                        ' A DataLogTemp folder under the user's temp directory is created on
                        ' demand, so the encrypted path always has a place to write.
                        Dim TempPath As String = My.Computer.FileSystem.CombinePath(My.Computer.FileSystem.SpecialDirectories.Temp, "DataLogTemp")
                        If Not IO.Directory.Exists(TempPath) Then
                            IO.Directory.CreateDirectory(TempPath)
                        End If
                        DiagnosticCode = 2
                        ' TempPath now points at a file with the same name as the log inside
                        ' DataLogTemp.
                        TempPath += "\" + Path.GetFileName(DataLogFile)
                        ' FullPath is the file that CreateCSVfile writes to: unencrypted logs go
                        ' straight to DataLogFile, and encrypted ones go to the temp copy.
                        If DataLogSettingsTemp.EncryptCkBx = False Then
                            FullPath = DataLogFile
                            FolderPath = Path.GetDirectoryName(DataLogFile)
                        Else
                            FullPath = Path.GetFullPath(TempPath)
                            FolderPath = Path.GetDirectoryName(TempPath)
                        End If
                        FileName2 = Path.GetFileName(DataLogFile)

                        ' While JoinProfileStart is set, no profile-start note is written and both
                        ' flags are cleared, so a pending start or login cannot produce a note
                        ' later.
                        If JoinProfileStart = False Then
                            If ProfileStartFlag = True Then
                                ' The profile-start note becomes a new trailing CSV field, and the
                                ' flags are cleared so it is logged only once per start.
                                DataRow += ",Event Note Profile " + ProfileCmBx.SelectedItem.ToString + " Started by User " + MainStartup.UserName

                                UserLoggedInFlg = False
                                ProfileStartFlag = False
                                If SQLDataTable.Rows.Count > 0 Then
                                    ' The same note is also stored on the newest row of
                                    ' SQLDataTable, which replaces any note that row already
                                    ' holds.
                                    SQLDataTable.Rows(SQLDataTable.Rows.Count - 1)(EventNotesIndx) = "Event Note Profile " + ProfileCmBx.SelectedItem.ToString + " Started by User " + MainStartup.UserName
                                End If
                            End If
                        Else
                            ProfileStartFlag = False
                            UserLoggedInFlg = False
                        End If

                        ' A True result from CheckCom.Status is treated as a communication fault;
                        ' DataLogHaltFlag limits the note to one row, and because this method
                        ' never clears the flag, the warning box below appears on every later
                        ' call.
                        If CheckCom.Status(SetupInfoTemp.ComPortNumber.ToString(), Me) = True And DataLogHaltFlag = False Then
                            DataRow = (DataRow & ",Event Note Communications Error - Data Logging Stopped")
                            DataLogHaltFlag = True
                        End If


                        If LoginFlag Then
                            LoginFlag = False
                            ' Notes share one trailing field: if the row already has an "Event"
                            ' note, the text is added with a space, and otherwise a new ",Event
                            ' Note" field is opened.
                            If DataRow.Contains("Event") Then
                                DataRow = DataRow + " User " + MainStartup.UserName + " Logged In"
                            Else
                                DataRow = DataRow + ",Event Note User " + MainStartup.UserName + " Logged In"
                            End If

                            If SQLDataTable.Rows.Count > 0 Then
                                ' This assignment replaces whatever note the newest table row
                                ' holds, including a profile-start note written earlier in the
                                ' same cycle.
                                SQLDataTable.Rows(SQLDataTable.Rows.Count - 1)(EventNotesIndx) = " User " + (MainStartup.UserName) + " Logged In"
                            End If
                        End If

                        Dim ToleranceNote1 As String = ""
                        Dim ToleranceNote2 As String = ""
                        ' Tolerance alarms are logged only when AutoSave is on, and each flag is
                        ' cleared once it is read, so one alarm produces one note.
                        If ToleranceAlarmFlag1 = True And SetupInfoTemp.AutoSave = True Then
                            ToleranceAlarmFlag1 = False
                            ' Loop 1 uses codes 1 and 2 for above the high band and below the low
                            ' band; values print with "F2", so a PV1 of 101.456 shows as 101.46.
                            Select Case ToleranceAlarm

                                Case 1
                                    ToleranceNote1 = ControlLoopName1 & " PV1=" & PV1.ToString("F2") & " Is Above Tolerance Band High Limit=" & HB1.ToString("F2")
                                Case 2
                                    ToleranceNote1 = ControlLoopName1 & " PV1=" & PV1.ToString("F2") & " Is Below Tolerance Band Low Limit=" & LB1.ToString("F2")
                            End Select
                        End If
                        If ToleranceAlarmFlag2 = True And SetupInfoTemp.AutoSave = True Then
                            ToleranceAlarmFlag2 = False
                            ' Loop 2 uses codes 3 and 4 in the same way as loop 1 uses codes 1 and
                            ' 2.
                            Select Case ToleranceAlarm2
                                Case 3
                                    ToleranceNote2 = ControlLoopName2 & " PV2=" & PV2.ToString("F2") & " Is Above Tolerance Band High Limit=" & HB2.ToString("F2")
                                Case 4
                                    ToleranceNote2 = ControlLoopName2 & " PV2=" & PV2.ToString("F2") & " Is Below Tolerance Band Low Limit=" & LB2.ToString("F2")
                            End Select
                        End If
                        If ToleranceNote1 <> "" Or ToleranceNote2 <> "" Then
                            ' Both tolerance notes are joined into one new field separated by a
                            ' space; an empty note leaves just the space.
                            DataRow += "," + ToleranceNote1 + " " + ToleranceNote2
                        End If
                        DiagnosticCode = 4
                        ' The logout note merges into an existing event field or opens a new one,
                        ' the same way as the login note.
                        If UserLoggedOutFlg Then
                            UserLoggedOutFlg = False
                            If DataRow.Contains("Event") Then
                                DataRow += " User " + MainStartup.UserName + " Logged Out"
                            Else
                                DataRow += ",Event Note User " + MainStartup.UserName + " Logged Out"
                            End If

                            If SQLDataTable.Rows.Count > 0 Then
                                SQLDataTable.Rows(SQLDataTable.Rows.Count - 1)(EventNotesIndx) = "Event Note User " + (MainStartup.UserName) + " Logged Out"
                            End If
                        End If
                        DiagnosticCode = 5
                        ' The newest SQLDataTable row receives the software-alarm notes; if the
                        ' table is empty, this indexing throws, and the catch returns False with
                        ' code 5.
                        Dim TmpRow = SQLDataTable.Rows(SQLDataTable.Rows.Count - 1)
                        ' Event_Flg is set before the alarm loop and after each alarm, so on a row
                        ' with no earlier note, the first active alarm opens a ",Event Note" field
                        ' and later alarms join it.
                        Dim Event_Flg As Boolean = DataRow.Contains("Event")

                        ' The tuples copy the sixteen Boolean flags as they stand now, high zones
                        ' 1 to 8 followed by low zones 1 to 8, and this method never clears those
                        ' flags.
                        Dim alarmList As New List(Of (Flag As Boolean, ZoneName As String, Type As String)) From {
                            (LogHighAlarmFlg1, SetupInfoTemp.ZoneName1, "High"),
                            (LogHighAlarmFlg2, SetupInfoTemp.ZoneName2, "High"),
                            (LogHighAlarmFlg3, SetupInfoTemp.ZoneName3, "High"),
                            (LogHighAlarmFlg4, SetupInfoTemp.ZoneName4, "High"),
                            (LogHighAlarmFlg5, SetupInfoTemp.ZoneName5, "High"),
                            (LogHighAlarmFlg6, SetupInfoTemp.ZoneName6, "High"),
                            (LogHighAlarmFlg7, SetupInfoTemp.ZoneName7, "High"),
                            (LogHighAlarmFlg8, SetupInfoTemp.ZoneName8, "High"),
                            (LogLowAlarmFlg1, SetupInfoTemp.ZoneName1, "Low"),
                            (LogLowAlarmFlg2, SetupInfoTemp.ZoneName2, "Low"),
                            (LogLowAlarmFlg3, SetupInfoTemp.ZoneName3, "Low"),
                            (LogLowAlarmFlg4, SetupInfoTemp.ZoneName4, "Low"),
                            (LogLowAlarmFlg5, SetupInfoTemp.ZoneName5, "Low"),
                            (LogLowAlarmFlg6, SetupInfoTemp.ZoneName6, "Low"),
                            (LogLowAlarmFlg7, SetupInfoTemp.ZoneName7, "Low"),
                            (LogLowAlarmFlg8, SetupInfoTemp.ZoneName8, "Low")
                        }

                        ' Only alarms whose flag is set add text, so the row and the notes cell
                        ' stay unchanged when no zone is in alarm.
                        For Each alarm In alarmList.Where(Function(a) a.Flag)
                            Dim message = $"{alarm.ZoneName} {alarm.Type} Software Alarm"

                            DataRow += If(Event_Flg, " " & message, ",Event Note " & message)
                            Event_Flg = True

                            ' Each active alarm overwrites the notes cell, so with several alarms
                            ' the table row keeps only the message of the last one in the list.
                            TmpRow.Item(EventNotesIndx) = "Event Note " & message
                        Next


                        DiagnosticCode = 6
                        ' Because the row starts with a timestamp accurate to the second, this
                        ' check skips a write only when two calls build identical rows within the
                        ' same second.
                        If DataRow <> OldDataRow Then
                            WriteData.CreateCSVfile(BackupPath, FullPath, HeaderRow, DataRow, DataLogSettingsTemp, StoreDataTable, ViewData, True, True, Nothing)
                            OldDataRow = DataRow
                        End If

                        If DataLogHaltFlag Then
                            ' The warning includes the four IP address octets from ComPort and
                            ' uses DefaultDesktopOnly, so it appears on the desktop even when the
                            ' form is not in front.
                            MessageBox.Show("Communications Timeout Error.  Check Communications Cable And that the Controller has Power, Data Logging has been suspended! IP AddressOf =" + ComPort.IPAddr1.ToString() + "." + ComPort.IPAddr2.ToString() + "." + ComPort.IPAddr3.ToString() + "." + ComPort.IPAddr4.ToString(), "Communication Error", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        End If

                        DiagnosticCode = 9
                        ' Both flags are cleared on every call, so EventFlag reflects only the
                        ' condition chosen in TolEventCmBx for this cycle.
                        ResetFlag = False
                        EventFlag = False
                        Select Case DataLogSettingsTemp.TolEventCmBx
                            Case 0 'None Selected
                                EventFlag = False
                            Case 1 'Start Profile
                                ' "Start Profile" sets both flags on every cycle, so statistics
                                ' are collected for every running sample.
                                EventFlag = True
                                ResetFlag = True

                            Case 2 'Soak
                                If StepTypeValue1.Text = "Soak" Then
                                    EventFlag = True
                                Else
                                    EventFlag = False
                                End If
                            Case 3 'Hold Digital Input - Hard Code to Toggle 1
                                ' Each digital-input choice counts only while its toggle is both
                                ' checked and visible.
                                If Toggle1.Checked And Toggle1.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 4 'Reset Digital Input - Hard Code to Toggle 2
                                If Toggle2.Checked And Toggle2.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 5 'Safeset Digital Input - Hard Code to Toggle 3
                                If Toggle3.Checked And Toggle3.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 6 'PMOne Digital Input - Hard Code to Toggle 4
                                If Toggle4.Checked And Toggle4.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 7 'PMTwo Digital Input - Hard Code to Toggle 5
                                If Toggle5.Checked And Toggle5.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 8 'PMThree Digital Input - Hard Code to Toggle 6
                                If Toggle6.Checked And Toggle6.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 9 'PMAUX One Digital Input - Hard Code to Toggle 7
                                If Toggle7.Checked And Toggle7.Visible = True Then
                                    EventFlag = True
                                End If
                            Case 10 'PMAUX Two Digital Input - Hard Code to Toggle 8
                                If Toggle8.Checked And Toggle8.Visible = True Then
                                    EventFlag = True
                                End If

                        End Select

                        DiagnosticCode = 10
                        ' Units are copied from setup only when F4ChannelNumber is not 0.
                        If SetupInfoTemp.F4ChannelNumber <> 0 Then
                            PVUnits1 = SetupInfoTemp.Unit1
                            PVUnits2 = SetupInfoTemp.Unit2
                        End If
                        ' "----" is the text shown when there is no setpoint, so the last-step
                        ' detection is skipped in that case.
                        If Not CurrentSetpoint1.Text = "----" Then
                            DiagnosticCode = 11
                            ' The regex keeps only digits, dots and minus signs, so "-12.5 F"
                            ' parses as -12.5; a label with none of these leaves an empty string,
                            ' which CDbl rejects, and that lands in the catch.
                            If CDbl(Regex.Replace(CurrentSetpoint1.Text, "[^\d.-]", "")) = 0 And SetupInfoTemp.F4ChannelNumber <> 0 And SetupInfoTemp.F4ChannelNumber < 9 Then
                                DiagnosticCode = 11
                                ' When the current setpoint reads 0 on channels 1 to 8, one
                                ' holding register is read into slot 0 and the code waits for the
                                ' reply before checking it.
                                ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 4102, 1, MainStartup.UpdateRate0) 'Read the last step to set last step flag
                                ComPort.UpdateOnce(0)
                                WaitFor.F4CommOK(ComPort)
                                ' A value of 5 in that register sets LastStep; this method only
                                ' ever sets LastStep to True, and while it is True the PV1
                                ' statistics block below is skipped.
                                If ComPort.Register(0, 0) = 5 Then
                                    LastStep = True
                                End If


                            ElseIf SetupInfoTemp.F4ChannelNumber = 20 Then
                                ' For channel 20, the last step is found from modbusProcessor's
                                ' step counters instead of a register read.
                                If CDbl(Regex.Replace(CurrentSetpoint1.Text, "[^\d.-]", "")) = 0 Then
                                    If modbusProcessor.DataModel.CurrentStep = modbusProcessor.DataModel.TotalSteps Then
                                        LastStep = True
                                    End If


                                End If
                            End If
                        End If 'If Not CurrentSetpoint1.Text = "----"

                        'Get Profile READ PV
                        If SetupInfoTemp.F4ChannelNumber = 0 Then

                            ' Each entry links a zone label to the PV it feeds and a base
                            ' diagnostic code; for example, ZoneValue2 set as PV 2 records code 14
                            ' + 1 = 15.
                            Dim ZoneValues As (ZoneValueLbl As Label, PvNumber As Integer, CodeValue As Integer)() = {
                                (ZoneValue1, CInt(SetupInfoTemp.PV1Number), 12),
                                (ZoneValue2, CInt(SetupInfoTemp.PV2Number), 14),
                                (ZoneValue3, CInt(SetupInfoTemp.PV3Number), 16),
                                (ZoneValue4, CInt(SetupInfoTemp.PV4Number), 18)
                            }

                            For Each zone In ZoneValues
                                ' Labels that contain "X" show no reading; they are skipped, so
                                ' ProfilePV1 or ProfilePV2 keeps its value from an earlier cycle.
                                If zone.ZoneValueLbl.Text.Contains("X") Then Continue For
                                ' Only PV numbers 1 and 2 are used; if two zones are set to the
                                ' same PV, the later one in the array wins.
                                Select Case zone.PvNumber
                                    Case 1
                                        DiagnosticCode = zone.CodeValue
                                        ProfilePV1 = CDbl(Regex.Replace(zone.ZoneValueLbl.Text, "[^\d.-]", ""))
                                    Case 2
                                        DiagnosticCode = zone.CodeValue + 1
                                        ProfilePV2 = CDbl(Regex.Replace(zone.ZoneValueLbl.Text, "[^\d.-]", ""))
                                End Select
                            Next
                        Else
                            ' On controller channels, only ZoneValue1 and ZoneValue2 are read, and
                            ' the "XXX.X" placeholder sets the PV to 0 rather than keeping the old
                            ' value.
                            If Not ZoneValue1.Text = "XXX.X" Then
                                DiagnosticCode = 20
                                ProfilePV1 = CDbl(Regex.Replace(ZoneValue1.Text, "[^\d.-]", ""))
                            Else
                                ProfilePV1 = 0
                            End If
                            If Not ZoneValue2.Text = "XXX.X" Then
                                DiagnosticCode = 21
                                ProfilePV2 = CDbl(Regex.Replace(ZoneValue2.Text, "[^\d.-]", ""))
                            Else
                                ProfilePV2 = 0
                            End If

                        End If

                        'end Profile PV

                        '---------------------------------------SP1 Specific Stuff then SP2----------------------------
                        If Not TargetSetpoint1.Text = "----" And Not CurrentSetpoint1.Text = "----" And ProfileStatusValue1.Text = "Running" And Not LastStep Then 'Make sure this is NOT last step in order to catch last zero rows
                            ' This block keeps run-wide PV1 figures that are independent of the
                            ' step statistics; it runs only while the profile is running and
                            ' LastStep is still False.
                            Dim PVInnerValue As Double
                            DiagnosticCode = 22
                            ' The error is PV minus the current setpoint; for example, a PV of
                            ' 101.5 against a setpoint of 100.0 gives +1.5.
                            PVError = ProfilePV1 - CDbl(Regex.Replace(CurrentSetpoint1.Text, "[^\d.-]", ""))
                            PVOuterValue = ProfilePV1
                            PVData = ProfilePV1
                            ' And binds tighter than Or, so the target is refreshed when the step
                            ' type matches the one recorded last cycle or when none is recorded
                            ' yet.
                            If StepTypeValue1.Text <> "" And StepTypeValue1.Text = StepCurrentType Or StepCurrentType = "" Then
                                StepCurrentType = StepTypeValue1.Text
                                ' Ramp-type steps update TargetSP every cycle, while a soak
                                ' updates it only on step 1, so later soaks keep the target from
                                ' the step before them.
                                If Not StepTypeValue1.Text = "Soak" Then
                                    DiagnosticCode = 23
                                    TargetSP = CDbl(Regex.Replace(TargetSetpoint1.Text, "[^\d.-]", ""))
                                End If
                                If StepTypeValue1.Text = "Soak" And StepNumber.Text = "1" Then
                                    DiagnosticCode = 24
                                    TargetSP = CDbl(Regex.Replace(TargetSetpoint1.Text, "[^\d.-]", ""))
                                End If
                            End If

                            DiagnosticCode = 25
                            Dim PVOuterNoOffset As Double = CDbl(Regex.Replace(CurrentSetpoint1.Text, "[^\d.-]", ""))

                            ' The run-wide minimum and maximum of the outer PV are updated by
                            ' comparison, so their starting values must lie outside any real
                            ' reading.
                            If MaxPVOuter < PVOuterValue Then
                                MaxPVOuter = PVOuterValue
                            End If
                            If MinPVOuter > PVOuterValue Then
                                MinPVOuter = PVOuterValue
                            End If
                            If Cascade1Used = True Then
                                ' The cascade inner value counts only while its label has no "X"
                                ' placeholder.
                                If Not CascadeInnerValueLbl1.Text.Contains("X") Then
                                    DiagnosticCode = 26
                                    PVInnerValue = CDbl(Regex.Replace(CascadeInnerValueLbl1.Text, "[^\d.-]", ""))
                                    If MaxPVInner < PVInnerValue Then
                                        MaxPVInner = PVInnerValue
                                    End If
                                    If MinPVInner > PVInnerValue Then
                                        MinPVInner = PVInnerValue
                                    End If
                                End If
                            End If
                        End If

                        'PV2 Stuff
                        If Not SetupInfoTemp.F4ChannelNumber = 0 Then
                            ' This sets the control's own PV2Number field; the PV2 block below is
                            ' gated by SetupInfoTemp.PV2Number to PV4Number instead.
                            If TargetSPLbl2.Visible = True Then
                                PV2Number = 2


                            End If
                        End If

                        ' Unlike the PV1 block, this one does not test LastStep, so PV2 run-wide
                        ' figures keep updating on the last step.
                        If Not TargetSetpoint2.Text = "----" And Not CurrentSetpoint2.Text = "----" And ProfileStatusValue1.Text = "Running" AndAlso (SetupInfoTemp.PV2Number > 0 Or SetupInfoTemp.PV3Number > 0 Or SetupInfoTemp.PV4Number > 0) Then
                            Dim PVInnerValue2 As Double

                            DiagnosticCode = 27
                            ' PVError2 uses the same sign convention as PVError: PV2 minus current
                            ' setpoint 2.
                            PVError2 = ProfilePV2 - CDbl(Regex.Replace(CurrentSetpoint2.Text, "[^\d.-]", ""))
                            PVOuterValue2 = ProfilePV2
                            PVData2 = ProfilePV2
                            ' This uses the same precedence as the PV1 block, and StepCurrentType
                            ' is shared with it, so both loops follow the step type of loop 1.
                            If StepTypeValue1.Text <> "" And StepTypeValue1.Text = StepCurrentType Or StepCurrentType = "" Then
                                StepCurrentType = StepTypeValue1.Text
                                If Not StepTypeValue1.Text = "Soak" Then
                                    DiagnosticCode = 28
                                    TargetSP2 = CDbl(Regex.Replace(TargetSetpoint2.Text, "[^\d.-]", ""))
                                End If
                                If StepTypeValue1.Text = "Soak" And StepNumber.Text = "1" Then
                                    DiagnosticCode = 29
                                    TargetSP2 = CDbl(Regex.Replace(TargetSetpoint2.Text, "[^\d.-]", ""))
                                End If
                            End If

                            If MaxPVOuter2 < PVOuterValue2 Then
                                MaxPVOuter2 = PVOuterValue2
                            End If
                            If MinPVOuter2 > PVOuterValue2 Then
                                MinPVOuter2 = PVOuterValue2
                            End If

                            If Cascade2Used = True Then

                                ' For loop 2, only the exact placeholder "XXX.X" is skipped.
                                If Not CascadeInnerValueLbl2.Text = "XXX.X" Then
                                    DiagnosticCode = 30
                                    PVInnerValue2 = CDbl(Regex.Replace(CascadeInnerValueLbl2.Text, "[^\d.-]", ""))
                                    If MaxPVInner2 < PVInnerValue2 Then
                                        MaxPVInner2 = PVInnerValue2
                                    End If
                                    If MinPVInner2 > PVInnerValue2 Then
                                        MinPVInner2 = PVInnerValue2
                                    End If
                                End If
                            End If
                        End If

                        ' EvenFlag latches the statistics on: once a cycle sees the same step
                        ' number as the last cycle, the block keeps running even if EventFlag
                        ' drops, so the step can still be closed when the number moves on.
                        If (EventFlag = True Or ResetFlag = True Or EvenFlag = True) And Not TargetSetpoint1.Text = "----" And Not CurrentSetpoint1.Text = "----" And ProfileStatusValue1.Text = "Running" Then
                            Dim PVInnerValue As Double
                            Dim PVInnerValue2 As Double
                            ' TimeFlag marks the first sample of a step, so StepStartTime is
                            ' stamped once and FalseStepCount is zeroed at the same time.
                            If TimeFlag = False Then
                                TimeFlag = True
                                FalseStepCount = 0
                                StepStartTime = DateTime.Now
                            End If

                            ' Both step values are parsed as integers; a non-numeric label throws
                            ' and ends the cycle through the catch.
                            If Integer.Parse(StepNumber.Text) = Integer.Parse(StepCurrentNum) Then
                                EvenFlag = True
                            End If

                            ' A step closes when the number has risen since the last cycle with
                            ' the latch set, for example recorded "3" and displayed "4", or when a
                            ' summary save is due during a soak.
                            If (((Integer.Parse(StepNumber.Text) > Integer.Parse(StepCurrentNum)) Or ((StepCurrentNum = "1") And (StepNumber.Text = "2"))) And EvenFlag = True) Or (SummarySaveFlag = True And StepCurrentType = "Soak") Then

                                EvenFlag = False
                                StepEndTime = DateTime.Now
                                ' A summary row is written only for steps with at least four
                                ' samples; shorter steps fall to the else branch.
                                If StepDataPts > 3 Then

                                    ResetFlag2 = False
                                    Dim SkipStepFlag As Boolean = False
                                    If StepCurrentType = "Soak" Then
                                        If TargetSetpoint1.Visible = True Then
                                            TargetSP = Convert.ToDouble(New String(TargetSetpoint1.Text.Where(Function(c) Char.IsDigit(c) OrElse c = "."c OrElse c = "-"c).ToArray()))
                                        Else
                                            TargetSP = 0
                                        End If
                                    End If
                                    If StepCurrentType = "Soak" Then
                                        If TargetSetpoint2.Visible = True Then
                                            TargetSP2 = Convert.ToDouble(New String(TargetSetpoint2.Text.Where(Function(c) Char.IsDigit(c) OrElse c = "."c OrElse c = "-"c).ToArray()))
                                        Else
                                            TargetSP2 = 0
                                        End If
                                    End If
                                    If SkipStepFlag = False Then

                                        ' Rows.Add with an object array fills columns by position,
                                        ' so this order must stay the same as the column order of
                                        ' SummaryStepData.
                                        SummaryStepData.Rows.Add(New Object() {
                                            StepCurrentNum,              ' Step_Number
                                            StepCurrentType,
                                            StepDataPts,
                                            StepMaxOutPVError,          ' Step_PV_+Error
                                            StepMinOutPVError,          '  Step_(PV-Error)
                                            StepAvgDataError,           ' Avg_PV_Error
                                            StepStdDevError,            'Std_Dev_PV_Error
                                            Convert.ToDouble(HighTol1),           'High_Tol
                                            Convert.ToDouble(LowTol1),          '-Low_Tol
                                            StepMaxPVOuter,
                                            StepMinPVOuter,
                                            StepMaxPVInner,
                                            StepMinPVInner,
                                            StepMaxOutPVError2,
                                            StepMinOutPVError2,
                                            StepAvgDataError2,
                                            StepStdDevError2,
                                            Convert.ToDouble(HighTol2),
                                            Convert.ToDouble(LowTol2),
                                            StepMaxPVOuter2,
                                            StepMinPVOuter2,
                                            StepMaxPVInner2,
                                            StepMinPVInner2,
                                            StepStartTime,
                                            StepEndTime,
                                            PVStdDevError,
                                            PVStdDevError2,
                                            TargetSP,
                                            TargetSP2,
                                            PVAvg,
                                            PVAvg2
                                        })

                                        ' The accumulators are reset to sentinels that the first
                                        ' sample replaces: a maximum of -100000 gives way to an
                                        ' error of 1.5 at once.
                                        StepDataPts = 0
                                        StepMaxOutPVError = -100000
                                        StepMinOutPVError = 100000
                                        StepAvgDataError = 0
                                        StepStdDevError = 0
                                        StepMaxPVOuter = -100000
                                        StepMinPVOuter = 100000
                                        StepMinPVInner = 100000
                                        StepMaxPVInner = -100000
                                        StepMaxOutPVError2 = -100000
                                        StepMinOutPVError2 = 100000
                                        StepAvgDataError2 = 0
                                        StepStdDevError2 = 0
                                        StepMaxPVOuter2 = -100000
                                        StepMinPVOuter2 = 100000
                                        StepMaxPVInner2 = -100000
                                        StepMinPVInner2 = 100000
                                        PVStdDevError2 = 0
                                        PVStdDevError = 0
                                        PVAvg = 0
                                        PVAvg2 = 0
                                    End If

                                    ' A pending auto-save writes the report when a step closes,
                                    ' unless the display already shows "End"; the elapsed time
                                    ' then restarts and AutoSaveStart is stamped as "MM/dd/yyyy
                                    ' HHmmss".
                                    If SummarySaveFlag = True And (StepTypeValue1.Text <> "End" And SkipStepFlag = False) Then
                                        AutoSaveReport()
                                        AutoSaveElapsedTime = 0
                                        SummarySaveFlag = False
                                        AutoSaveStart = DateTime.Now.ToString("MM/dd/yyyy HHmmss")

                                    End If

                                    If StepRawData IsNot Nothing Then
                                        ' ReDim Preserve to index 0 keeps just the first element;
                                        ' the next append writes at StepDataPts - 1, which
                                        ' overwrites that element when the count has just been
                                        ' reset to 0.
                                        ReDim Preserve StepRawData(0)
                                    End If
                                    If StepRawData2 IsNot Nothing Then
                                        ReDim Preserve StepRawData2(0)
                                    End If


                                    If PVRawData IsNot Nothing Then
                                        ReDim Preserve PVRawData(0)
                                    End If
                                    If PVRawData2 IsNot Nothing Then
                                        ReDim Preserve PVRawData2(0)
                                    End If


                                    ' Clearing TimeFlag makes the next collected sample stamp a
                                    ' new StepStartTime, and the recorded step number and type
                                    ' move on to the step now showing.
                                    TimeFlag = False
                                    StepCurrentNum = StepNumber.Text
                                    StepCurrentType = StepTypeValue1.Text
                                    EventFlag = False
                                    ResetFlag = False

                                Else
                                    ' When the step is too short to report, nothing is written and
                                    ' StepDataPts is not cleared, so its samples carry over into
                                    ' the next step's statistics.
                                    ResetFlag2 = True
                                End If

                            ElseIf StepCurrentNum = "1" Then
                                ' While the recorded step is "1" and no step has closed, the
                                ' displayed step number is adopted straight away.
                                StepCurrentNum = StepNumber.Text
                            End If
                            If StepNumber.Text = "0" Then
                                ' A displayed step of "0" moves the recorded step forward by one,
                                ' so "4" becomes "5", and restarts the sample count and the step
                                ' timer.
                                StepCurrentNum = (Integer.Parse(StepCurrentNum) + 1).ToString()
                                StepDataPts = 0
                                TimeFlag = False
                            End If

                            HighTol1 = CStr(SetupInfoTemp.BandHigh)
                            LowTol1 = CStr(SetupInfoTemp.BandLow)
                            HighTol2 = CStr(SetupInfoTemp.BandHigh2)
                            LowTol2 = CStr(SetupInfoTemp.BandLow2)

                            ' Each sample grows the arrays by one element and recomputes the
                            ' standard deviation over all samples of the step so far.
                            StepDataPts = StepDataPts + 1
                            ReDim Preserve StepRawData(0 To StepDataPts - 1)
                            StepRawData(StepDataPts - 1) = PVError
                            StepStdDevError = StandardDeviation(StepRawData)

                            ReDim Preserve PVRawData(0 To StepDataPts - 1)
                            PVRawData(StepDataPts - 1) = PVData
                            PVStdDevError = StandardDeviation(PVRawData)

                            ' The averages are recomputed from the full arrays; for example,
                            ' errors of 1.5, -0.5 and 1.0 give 2.0 / 3 = 0.667.
                            Dim Sum As Double = 0
                            Dim i As Integer = 0
                            For i = 0 To StepRawData.Length - 1
                                Sum = Sum + StepRawData(i)
                            Next
                            StepAvgDataError = Sum / StepDataPts

                            Sum = 0
                            For i = 0 To PVRawData.Length - 1
                                Sum = Sum + PVRawData(i)
                            Next
                            PVAvg = Sum / StepDataPts

                            ' The per-step extremes start from the sentinels set when the step was
                            ' last reset, so the first sample always replaces them.
                            If PVError > StepMaxOutPVError Then
                                StepMaxOutPVError = PVError
                            End If
                            If PVError < StepMinOutPVError Then
                                StepMinOutPVError = PVError
                            End If
                            If StepMaxPVOuter < PVOuterValue Then
                                StepMaxPVOuter = PVOuterValue
                            End If
                            If StepMinPVOuter > PVOuterValue Then
                                StepMinPVOuter = PVOuterValue
                            End If
                            If Cascade1Used = True Then

                                If Not CascadeInnerValueLbl1.Text.Contains("X") Then
                                    DiagnosticCode = 31
                                    PVInnerValue = CDbl(Regex.Replace(CascadeInnerValueLbl1.Text, "[^\d.-]", ""))
                                    If StepMaxPVInner < PVInnerValue Then
                                        StepMaxPVInner = PVInnerValue
                                    End If
                                    If StepMinPVInner > PVInnerValue Then
                                        StepMinPVInner = PVInnerValue
                                    End If
                                End If
                            End If


                            ' The loop 2 arrays use the same StepDataPts index as loop 1, so a
                            ' given index holds the same sample in every array.
                            If SetupInfoTemp.PV2Number > 0 Or SetupInfoTemp.PV3Number > 0 Or PV4Number > 0 Then
                                ReDim Preserve StepRawData2(0 To StepDataPts - 1)
                                StepRawData2(StepDataPts - 1) = PVError2
                                StepStdDevError2 = StandardDeviation(StepRawData2)

                                ReDim Preserve PVRawData2(0 To StepDataPts - 1)
                                PVRawData2(StepDataPts - 1) = PVData2
                                PVStdDevError2 = StandardDeviation(PVRawData2)

                                Sum = 0

                                For i = 0 To StepRawData2.Length - 1
                                    Sum = Sum + StepRawData2(i)
                                Next
                                StepAvgDataError2 = Sum / StepDataPts

                                Sum = 0
                                For i = 0 To PVRawData2.Length - 1
                                    Sum = Sum + PVRawData2(i)
                                Next
                                PVAvg2 = Sum / StepDataPts

                                If PVError2 > StepMaxOutPVError2 Then
                                    StepMaxOutPVError2 = PVError2
                                End If
                                If PVError2 < StepMinOutPVError2 Then
                                    StepMinOutPVError2 = PVError2
                                End If
                                If StepMaxPVOuter2 < PVOuterValue2 Then
                                    StepMaxPVOuter2 = PVOuterValue2
                                End If
                                If StepMinPVOuter2 > PVOuterValue2 Then
                                    StepMinPVOuter2 = PVOuterValue2
                                End If
                                If Cascade2Used = True Then

                                    If Not CascadeInnerValueLbl2.Text.Contains("X") Then
                                        DiagnosticCode = 32
                                        PVInnerValue2 = CDbl(Regex.Replace(CascadeInnerValueLbl2.Text, "[^\d.-]", ""))
                                        If StepMaxPVInner2 < PVInnerValue2 Then
                                            StepMaxPVInner2 = PVInnerValue2
                                        End If
                                        If StepMinPVInner2 > PVInnerValue2 Then
                                            StepMinPVInner2 = PVInnerValue2
                                        End If
                                    End If
                                End If

                            End If


                            ' StepEndTime is refreshed on each sample, so a closed step records
                            ' the time of its closing cycle.
                            StepEndTime = DateTime.Now
                            ResetFlag2 = False


                        End If    'If Not TargetSetpoint1.Text = "----" And Not CurrentSetpoint1.Text = "----" And ProfileStatusValue1.Text = "Running" 
                        ' The displayed step number and type are recorded at the end of each
                        ' cycle; the next call compares against them to detect a step change.
                        StepCurrentNum = StepNumber.Text
                        StepCurrentType = StepTypeValue1.Text


                        With ViewData.DataViewerDGV
                            ' The IsSummary column is hidden on each cycle if the grid has one.
                            If .Columns.Contains("IsSummary") Then
                                .Columns("IsSummary").Visible = False
                            End If
                        End With
                    Else
                        ' When the data row has more fields than the header, nothing is written
                        ' for this cycle and the method returns False.
                        MessageBox.Show("Unable to build data file, header And data have different colunm counts Header Cnt" + HeaderCnt.ToString() + " Data Cnt" + DataRowCnt.ToString())
                        SuccessFlg = False
                    End If
                Else
                    MessageBox.Show("Error Building Data Row for CSV File, Error Code " & DataRowBuildFlg.ToString())
                    SuccessFlg = False
                End If
            Else
                ' With no log file name, the method returns False without building a row.
                SuccessFlg = False
            End If
        Catch ex As Exception
            ' Any exception, including a failed number parse, an empty-table index or a register
            ' read, returns False and shows the last DiagnosticCode checkpoint reached.
            SuccessFlg = False
            MessageBox.Show(ex.Message & " DisplayViewData Error " & DiagnosticCode.ToString())
        End Try

        Return SuccessFlg
    End Function


    ''' <summary>
    ''' With AutoSave on, writes the step summary (SummaryStepData) to a CSV file named after the
    ''' controller and the time, in the Reports folder beside the settings.
    ''' </summary>
    Private Sub AutoSaveReport()
        Try
            Dim Folder As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "Reports")
            IO.Directory.CreateDirectory(Folder)
            Dim Lines As New List(Of String) From {String.Join(",", SummaryStepData.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))}
            For Each row As DataRow In SummaryStepData.Rows
                Lines.Add(String.Join(",", row.ItemArray.Select(Function(v) Convert.ToString(v))))
            Next
            IO.File.WriteAllLines(IO.Path.Combine(Folder, $"{SetupInfoTemp.WelvimexName}_{DateTime.Now:yyyyMMdd_HHmmss}.csv"), Lines)
        Catch ex As Exception
        End Try
    End Sub

End Class
