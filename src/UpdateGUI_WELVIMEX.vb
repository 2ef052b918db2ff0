''' <summary>
''' Copies each finished Modbus poll block from the ActiveX port into the main window's data tables,
''' labels and overview grid. The caller passes the number of the completed block as EventHandle,
''' and one Select Case turns that number into ComPort.Float and ComPort.Register reads. Those
''' values are written into named columns of row 0 of the WELVIMEX, profile, analog or variable table.
''' Some handles return values through ByRef arguments, or start, stop and sample StopWatch4 so the
''' block sequence 240 to 251 can be timed. Handle 1000 rebuilds the current-setpoint text, and
''' nothing runs until the controller's grid row exists.
''' </summary>
Public Class UpdateGUI_WELVIMEX
    ''' <summary>
    ''' Runs once per completed block. The caller learns the completion flag and the analog error
    ''' codes from SerialComsFinished and AnalogError1 to AnalogError8, because those are ByRef and
    ''' hold their new values when the Sub returns. A handle with no matching Case leaves every
    ''' argument, table and label as it was.
    ''' </summary>
    Public Shared Sub HandleEvents(ComPort As AxMBAXPLib.AxMbaxp, EventHandle As Short, SetupInfoTemp As SetupInfo, ControlMain As Main1, ControlForm As Control1, AlarmForm1 As Alarm1, AlarmForm2 As Alarm2, LimitForm As Limit, TuneForm As Tune, RowNum As Short, SetupGraph As SetupGraph, DatalogSetupForm As DataLogSetup, ProfileEditor As ProfileEditor, Variables As Variables, Analog As Analog, OpenLoop As OpenLoop, ByRef SerialComsFinished As Short, InputFormat As String, InputFormat2 As String, AnalogFormat As String, Ehandle As Short, ByRef AnalogError1 As Short, ByRef AnalogError2 As Short, ByRef AnalogError3 As Short, ByRef AnalogError4 As Short, ByRef AnalogError5 As Short, ByRef AnalogError6 As Short, ByRef AnalogError7 As Short, ByRef AnalogError8 As Short)
        ' Row1 to Row4 point at row 0 of the WELVIMEX, profile, analog and variable tables. A DataRow
        ' is a reference into its table, so each column assignment below changes the table
        ' directly and no write-back step follows.
        Dim Row1 As DataRow
        Dim Row2 As DataRow
        Dim Row3 As DataRow
        Dim Row4 As DataRow
        ' RowNumber carries the block number into every Float and Register call of a case. Each
        ' data case sets it to its own handle before reading. Handles 188 to 195 and 1000 pass
        ' their block numbers as literals and leave it at 0.
        Dim RowNumber As Short

        RowNumber = 0

        ' Row1 is set only when the table already holds a row; otherwise it stays Nothing. The
        ' cases that write to Row1 repeat the Rows.Count test first, so they do not dereference
        ' the unset variable when the table is still empty.
        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
            Row1 = ControlMain.WELVIMEXDataTable.Rows.Item(0)
        End If

        ' Handles 100 and 101 read this row and have no Try around their writes. Their own
        ' Rows.Count test is therefore what keeps an empty ProfileDataTable from raising an
        ' exception to the caller.
        If ControlMain.ProfileDataTable.Rows.Count > 0 Then
            Row2 = ControlMain.ProfileDataTable.Rows.Item(0)
        End If

        ' AnalogDataTable takes one float for each handle from 41 to 64; if it has no row, those
        ' handles skip their write.
        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
            Row3 = ControlMain.AnalogDataTable.Rows.Item(0)
        End If

        ' VariableDataTable receives the DataType, Digital and Units columns written by handles 65
        ' to 88 through Row4.
        If ControlMain.VariableDataTable.Rows.Count > 0 Then
            Row4 = ControlMain.VariableDataTable.Rows.Item(0)
        End If
        ' EventNotFound is cleared on every call, before the grid check. It is therefore False
        ' even after a handle that matches no Case, or a call made before the grid is filled.
        ControlMain.EventNotFound = False
        ' Everything below needs the overview grid to hold this controller's row. WELVIMEXRowNumber is
        ' a zero-based index, so WELVIMEXRowNumber = 2 needs at least 3 rows. With only 2 rows, the
        ' call returns without touching any table, label, stopwatch or ByRef argument. The check
        ' also keeps the Rows(WELVIMEXRowNumber) lookups in handle 1000 in range.
        If MainStartup.WebGridView2.Rows.Count > SetupInfoTemp.WELVIMEXRowNumber Then

            ' EventHandle is matched against fixed block numbers. A value with no Case, such as
            ' 102 or 180, drops out of the Select and does nothing.
            Select Case EventHandle
                ' Handle 29 fills the first limit's columns. All four values come from the same
                ' block, so LowSP1, HighSP1, LimitState1 and LimitTemp1 reflect one poll. Handle
                ' 179 writes these same columns from its own block.
                Case 29
                    'Enable Disable Caused Issues with slower computers reseting the value in the ini
                    'but changing the overflow back to visible. Limit Form might have same issue.

                    RowNumber = 29
                    ' The Try spans every write in the case. If one read or column assignment
                    ' throws, the columns before it already hold new values and those after it
                    ' keep the previous poll's values. The exception is dropped with no message or
                    ' flag.
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("LowSP1") = ComPort.Float(RowNumber, 0)
                            Row1("HighSP1") = ComPort.Float(RowNumber, 1)
                            ' LimitState is the only register read in the limit block. The float
                            ' at position 19 goes to LimitTemp, so the stored state and
                            ' temperature describe the same moment.
                            Row1("LimitState1") = ComPort.Register(RowNumber, 6)
                            Row1("LimitTemp1") = ComPort.Float(RowNumber, 19)

                        End If
                    Catch ex As Exception

                    End Try

                ' Handle 30 is the second limit. It reads the same four positions as handle 29 and
                ' writes the columns ending in 2, so Limit1 and Limit2 stay comparable only while
                ' both cases keep identical offsets.
                Case 30
                    'Enable Disable Caused Issues with slower computers reseting the value in the ini
                    'but changing the overflow back to visible. Limit Form might have same issue.
                    RowNumber = 30
                    ' As with handle 29, an empty WELVIMEXDataTable makes this case a no-op. A failure
                    ' partway through leaves the second limit's columns partly refreshed.
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                            Row1("LowSP2") = ComPort.Float(RowNumber, 0)
                            Row1("HighSP2") = ComPort.Float(RowNumber, 1)
                            Row1("LimitState2") = ComPort.Register(RowNumber, 6)
                            Row1("LimitTemp2") = ComPort.Float(RowNumber, 19)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handles 31 and 32 are recognised but have empty bodies, so their blocks complete
                ' without any table change.
                Case 31

                Case 32

                ' Handle 33 is the first alarm. Unlike handles 34 to 40, it stores AlarmWorkingPV1
                ' and reads neither the Clearable nor the Source register, so those alarm 1
                ' columns are not refreshed by this case.
                Case 33
                    'So this one and the high alarm setpoint update in 1 second intervals. This is because the alarm status clocks off testing against them.
                    'Otherwise you have to catch the alarm on the same clock where the setpoints are always current. Blaugh!
                    RowNumber = 33
                    ' When WELVIMEXDataTable has no row, the If skips the writes quietly and the alarm
                    ' 1 columns keep whatever they held.
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            ' In the alarm blocks, Float 0 feeds the high setpoint and Float 1 the
                            ' low one. That is the reverse of the limit blocks above, where Float
                            ' 0 feeds LowSP and Float 1 feeds HighSP.
                            Row1("AlarmHighSP1") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP1") = ComPort.Float(RowNumber, 1)
                            ' AlarmState comes from Register 22 in every alarm block from 33 to
                            ' 40. The state and both setpoints are therefore refreshed together
                            ' from a single poll.
                            Row1("AlarmState1") = ComPort.Register(RowNumber, 22)
                            ' AlarmWorkingPV1 comes from Float 17, which lines up with register
                            ' position 34, after AlarmState1 at 22.
                            Row1("AlarmWorkingPV1") = ComPort.Float(RowNumber, 17)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handles 34 to 40 share one layout and map to alarms 2 to 8 by subtracting 32, so
                ' handle 37 writes the columns ending in 5. Besides the setpoints and state, each
                ' one stores AlarmClearable from Register 28 and AlarmSource from Register 30.
                Case 34

                    RowNumber = 34
                    ' An empty WELVIMEXDataTable skips the writes. An exception in any write is caught
                    ' and ignored, and the later alarm 2 columns keep their last values.
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP2") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP2") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState2") = ComPort.Register(RowNumber, 22)
                            ' AlarmClearable and AlarmSource are two separate registers, read
                            ' after the state at 22. They are stored as raw register values, with
                            ' no decoding.
                            Row1("AlarmClearable2") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource2") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 3, since 35 − 32 = 3. The five reads match handle 34; only the column
                ' suffix changes.
                Case 35
                    RowNumber = 35
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP3") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP3") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState3") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable3") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource3") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 4, since 36 − 32 = 4. The next free handle after the alarm range, 41, is
                ' already used by the analog inputs below, so more alarm blocks cannot simply
                ' continue the numbering.
                Case 36
                    RowNumber = 36
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP4") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP4") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState4") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable4") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource4") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 5, since 37 − 32 = 5. It uses the same positions: setpoints at Floats 0
                ' and 1, then state, clearable and source registers.
                Case 37
                    RowNumber = 37
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP5") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP5") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState5") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable5") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource5") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 6, since 38 − 32 = 6. A column name missing from WELVIMEXDataTable would throw
                ' inside the Try and skip the rest of this alarm's writes.
                Case 38
                    RowNumber = 38
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP6") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP6") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState6") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable6") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource6") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 7, since 39 − 32 = 7.
                Case 39
                    RowNumber = 39
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP7") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP7") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState7") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable7") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource7") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Alarm 8, since 40 − 32 = 8. It is the last alarm block; the next handle starts
                ' the analog inputs.
                Case 40
                    RowNumber = 40
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("AlarmHighSP8") = ComPort.Float(RowNumber, 0)
                            Row1("AlarmLowSP8") = ComPort.Float(RowNumber, 1)
                            Row1("AlarmState8") = ComPort.Register(RowNumber, 22)
                            Row1("AlarmClearable8") = ComPort.Register(RowNumber, 28)
                            Row1("AlarmSource8") = ComPort.Register(RowNumber, 30)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handles 41 to 64 each carry one analog value at Float 0 and store it in its own
                ' AnalogDataTable column. The name is Analog followed by (handle − 41) \ 4 + 1 and
                ' (handle − 41) Mod 4 + 1. For handle 50 that is 9 \ 4 + 1 = 3 and 9 Mod 4 + 1 =
                ' 2, so Analog32; handle 64 gives Analog64.
                Case 41
                    RowNumber = 41
                    Try
                        ' These cases write through Row3, so they test AnalogDataTable rather than
                        ' the WELVIMEX table. With no row, the handle does nothing, and a failed read
                        ' is discarded by the Catch.
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            ' The float is stored exactly as Float returns it. No scaling,
                            ' rounding or format string is applied on the way into the table.
                            Row3("Analog11") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                Case 42
                    ' Handle 42: 1 \ 4 + 1 = 1 and 1 Mod 4 + 1 = 2, giving Analog12.
                    RowNumber = 42
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog12") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 43 gives Analog13, the third value of the first group of four.
                Case 43
                    RowNumber = 43
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog13") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 44 gives Analog14, the last of the first group. The next handle moves the
                ' first digit to 2.
                Case 44
                    RowNumber = 44
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog14") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 45 starts the second group: 4 \ 4 + 1 = 2 and 4 Mod 4 + 1 = 1, giving
                ' Analog21.
                Case 45
                    RowNumber = 45
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            Row3("Analog21") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 46 gives Analog22.
                Case 46
                    RowNumber = 46
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog22") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 47 gives Analog23.
                Case 47
                    RowNumber = 47
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog23") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 48 gives Analog24, closing the second group.
                Case 48
                    RowNumber = 48
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog24") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 49 starts the third group: 8 \ 4 + 1 = 3 and 8 Mod 4 + 1 = 1, giving
                ' Analog31.
                Case 49
                    RowNumber = 49
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            Row3("Analog31") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 50 gives Analog32.
                Case 50
                    RowNumber = 50
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog32") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 51 gives Analog33.
                Case 51
                    RowNumber = 51
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog33") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 52 gives Analog34, closing the third group.
                Case 52
                    RowNumber = 52
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog34") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 53 starts the fourth group: 12 \ 4 + 1 = 4, giving Analog41.
                Case 53
                    RowNumber = 53
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            Row3("Analog41") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 54 gives Analog42.
                Case 54
                    RowNumber = 54
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog42") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 55 gives Analog43.
                Case 55
                    RowNumber = 55
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog43") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 56 gives Analog44, closing the fourth group.
                Case 56
                    RowNumber = 56
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog44") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 57 starts the fifth group: 16 \ 4 + 1 = 5, giving Analog51.
                Case 57
                    RowNumber = 57
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            Row3("Analog51") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 58 gives Analog52.
                Case 58
                    RowNumber = 58
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog52") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 59 gives Analog53.
                Case 59
                    RowNumber = 59
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog53") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 60 gives Analog54, closing the fifth group.
                Case 60
                    RowNumber = 60
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog54") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 61 starts the sixth group: 20 \ 4 + 1 = 6, giving Analog61.
                Case 61
                    RowNumber = 61
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then

                            Row3("Analog61") = ComPort.Float(RowNumber, 0)

                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 62 gives Analog62.
                Case 62
                    RowNumber = 62
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog62") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handle 63 gives Analog63.
                Case 63
                    RowNumber = 63
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog63") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try

                ' Handle 64 gives Analog64, the last analog column. The next handle begins the
                ' variable blocks.
                Case 64
                    RowNumber = 64
                    Try
                        If ControlMain.AnalogDataTable.Rows.Count > 0 Then
                            Row3("Analog64") = ComPort.Float(RowNumber, 0)
                        End If

                    Catch ex As Exception

                    End Try


                ' Handles 65 to 88 fill the variable columns of VariableDataTable, with suffix =
                ' handle − 64. Handle 65 writes the columns ending in 1, and handle 88 those
                ' ending in 24. Handles 65 and 66 also store Analog1 and Analog2 from Float 2,
                ' which handles 67 onward do not read.
                Case 65
                    RowNumber = 65
                    Try
                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            ' DataType is read from Register 0 and Digital from Register 2 in each
                            ' variable block. Both are stored as raw register values.
                            Row4("DataType1") = ComPort.Register(RowNumber, 0)
                            Row4("Digital1") = ComPort.Register(RowNumber, 2)
                            Row4("Analog1") = ComPort.Float(RowNumber, 2)
                            Row4("Units1") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Handle 66 writes the variable 2 columns, since 66 − 64 = 2.
                Case 66
                    RowNumber = 66
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType2") = ComPort.Register(RowNumber, 0)
                            Row4("Digital2") = ComPort.Register(RowNumber, 2)
                            Row4("Analog2") = ComPort.Float(RowNumber, 2)
                            Row4("Units2") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' From handle 67 onward, each variable block gives DataType at Register 0, Digital
                ' at Register 2 and Units at Register 6, and no analog value. Handle 67 writes the
                ' columns ending in 3.
                Case 67
                    RowNumber = 67
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType3") = ComPort.Register(RowNumber, 0)
                            Row4("Digital3") = ComPort.Register(RowNumber, 2)
                            Row4("Units3") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 4, since 68 − 64 = 4.
                Case 68
                    RowNumber = 68
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType4") = ComPort.Register(RowNumber, 0)
                            Row4("Digital4") = ComPort.Register(RowNumber, 2)
                            Row4("Units4") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 5, since 69 − 64 = 5. If a read fails partway, Units5 keeps its old
                ' value while DataType5 and Digital5 are already new.
                Case 69
                    RowNumber = 69
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType5") = ComPort.Register(RowNumber, 0)
                            Row4("Digital5") = ComPort.Register(RowNumber, 2)
                            Row4("Units5") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 6, since 70 − 64 = 6.
                Case 70
                    RowNumber = 70
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType6") = ComPort.Register(RowNumber, 0)
                            Row4("Digital6") = ComPort.Register(RowNumber, 2)
                            Row4("Units6") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 7, since 71 − 64 = 7.
                Case 71
                    RowNumber = 71
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType7") = ComPort.Register(RowNumber, 0)
                            Row4("Digital7") = ComPort.Register(RowNumber, 2)
                            Row4("Units7") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 8, since 72 − 64 = 8.
                Case 72
                    RowNumber = 72
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType8") = ComPort.Register(RowNumber, 0)
                            Row4("Digital8") = ComPort.Register(RowNumber, 2)
                            Row4("Units8") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 9, since 73 − 64 = 9.
                Case 73
                    RowNumber = 73
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType9") = ComPort.Register(RowNumber, 0)
                            Row4("Digital9") = ComPort.Register(RowNumber, 2)
                            Row4("Units9") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 10, since 74 − 64 = 10. From here the suffix has two digits, so columns
                ' such as DataType10 must exist in VariableDataTable. Indexing a DataRow by a
                ' missing column name throws an ArgumentException, which this Catch swallows.
                Case 74
                    RowNumber = 74
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType10") = ComPort.Register(RowNumber, 0)
                            Row4("Digital10") = ComPort.Register(RowNumber, 2)
                            Row4("Units10") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 11, since 75 − 64 = 11.
                Case 75
                    RowNumber = 75
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType11") = ComPort.Register(RowNumber, 0)
                            Row4("Digital11") = ComPort.Register(RowNumber, 2)
                            Row4("Units11") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 12, since 76 − 64 = 12.
                Case 76
                    RowNumber = 76
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType12") = ComPort.Register(RowNumber, 0)
                            Row4("Digital12") = ComPort.Register(RowNumber, 2)
                            Row4("Units12") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 13, since 77 − 64 = 13.
                Case 77
                    RowNumber = 77
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType13") = ComPort.Register(RowNumber, 0)
                            Row4("Digital13") = ComPort.Register(RowNumber, 2)
                            Row4("Units13") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 14, since 78 − 64 = 14.
                Case 78
                    RowNumber = 78
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType14") = ComPort.Register(RowNumber, 0)
                            Row4("Digital14") = ComPort.Register(RowNumber, 2)
                            Row4("Units14") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 15, since 79 − 64 = 15.
                Case 79
                    RowNumber = 79
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType15") = ComPort.Register(RowNumber, 0)
                            Row4("Digital15") = ComPort.Register(RowNumber, 2)
                            Row4("Units15") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 16, since 80 − 64 = 16.
                Case 80
                    RowNumber = 80
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType16") = ComPort.Register(RowNumber, 0)
                            Row4("Digital16") = ComPort.Register(RowNumber, 2)
                            Row4("Units16") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 17, since 81 − 64 = 17.
                Case 81
                    RowNumber = 81
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType17") = ComPort.Register(RowNumber, 0)
                            Row4("Digital17") = ComPort.Register(RowNumber, 2)
                            Row4("Units17") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 18, since 82 − 64 = 18.
                Case 82
                    RowNumber = 82
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType18") = ComPort.Register(RowNumber, 0)
                            Row4("Digital18") = ComPort.Register(RowNumber, 2)
                            Row4("Units18") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 19, since 83 − 64 = 19.
                Case 83
                    RowNumber = 83
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType19") = ComPort.Register(RowNumber, 0)
                            Row4("Digital19") = ComPort.Register(RowNumber, 2)
                            Row4("Units19") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 20, since 84 − 64 = 20.
                Case 84
                    RowNumber = 84
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType20") = ComPort.Register(RowNumber, 0)
                            Row4("Digital20") = ComPort.Register(RowNumber, 2)
                            Row4("Units20") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 21, since 85 − 64 = 21.
                Case 85
                    RowNumber = 85
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType21") = ComPort.Register(RowNumber, 0)
                            Row4("Digital21") = ComPort.Register(RowNumber, 2)
                            Row4("Units21") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 22, since 86 − 64 = 22.
                Case 86
                    RowNumber = 86
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType22") = ComPort.Register(RowNumber, 0)
                            Row4("Digital22") = ComPort.Register(RowNumber, 2)
                            Row4("Units22") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 23, since 87 − 64 = 23.
                Case 87
                    RowNumber = 87
                    Try

                        If ControlMain.VariableDataTable.Columns.Count > 0 Then

                            Row4("DataType23") = ComPort.Register(RowNumber, 0)
                            Row4("Digital23") = ComPort.Register(RowNumber, 2)
                            Row4("Units23") = ComPort.Register(RowNumber, 6)
                        End If
                    Catch ex As Exception

                    End Try
                ' Variable 24, since 88 − 64 = 24. It is the last variable block before the
                ' profile handles at 100.
                Case 88
                    RowNumber = 88
                    Try

                        If ControlMain.AnalogDataTable.Columns.Count > 0 Then

                            Row4("DataType24") = ComPort.Register(RowNumber, 0)
                            Row4("Digital24") = ComPort.Register(RowNumber, 2)
                            Row4("Units24") = ComPort.Register(RowNumber, 6)

                        End If
                    Catch ex As Exception

                    End Try
                ' Handle 100 loads the profile run state into row 0 of ProfileDataTable. There is
                ' no Try, so a failed read or a missing column raises the exception out of
                ' HandleEvents to the caller. Columns written before the failing line are already
                ' updated.
                Case 100
                    RowNumber = 100
                    If ControlMain.ProfileDataTable.Rows.Count > 0 Then

                        ' Register positions in this block step by two and Float positions by one,
                        ' and they interleave as if Float n took register positions 2n and 2n + 1.
                        ' Event4 at Register 32 is followed by TargetSP1 at Float 17, which lines
                        ' up with 34. WaitStatus at Register 50 sits between CurrentSP4 at Float
                        ' 24 and StepTimeRemain at Float 26.
                        Row2("ProfileState") = ComPort.Register(RowNumber, 0)
                        Row2("TotalMinutes") = ComPort.Register(RowNumber, 2)
                        Row2("TotalHours") = ComPort.Register(RowNumber, 4)
                        Row2("PwrOutMinutes") = ComPort.Register(RowNumber, 6)
                        Row2("PwrOutHours") = ComPort.Register(RowNumber, 8)

                        ' Positions 10 and 18 are skipped, between the power-out fields and the
                        ' calendar fields and before CurrentProfile at 20.
                        Row2("CalendarMinute") = ComPort.Register(RowNumber, 12)
                        Row2("CalendarHour") = ComPort.Register(RowNumber, 14)
                        Row2("CalendarDay") = ComPort.Register(RowNumber, 16)

                        Row2("CurrentProfile") = ComPort.Register(RowNumber, 20)
                        Row2("CurrentStep") = ComPort.Register(RowNumber, 22)
                        Row2("StepType") = ComPort.Register(RowNumber, 24)
                        Row2("Event1") = ComPort.Register(RowNumber, 26)
                        Row2("Event2") = ComPort.Register(RowNumber, 28)
                        Row2("Event3") = ComPort.Register(RowNumber, 30)
                        Row2("Event4") = ComPort.Register(RowNumber, 32)

                        ' Handle 1000 below takes its displayed current setpoints from block 5 on
                        ' the port, not from the TargetSP and CurrentSP columns written here.
                        Row2("TargetSP1") = ComPort.Float(RowNumber, 17)
                        Row2("TargetSP2") = ComPort.Float(RowNumber, 18)
                        Row2("TargetSP3") = ComPort.Float(RowNumber, 19)
                        Row2("TargetSP4") = ComPort.Float(RowNumber, 20)
                        Row2("CurrentSP1") = ComPort.Float(RowNumber, 21)
                        Row2("CurrentSP2") = ComPort.Float(RowNumber, 22)
                        Row2("CurrentSP3") = ComPort.Float(RowNumber, 23)
                        Row2("CurrentSP4") = ComPort.Float(RowNumber, 24)
                        Row2("WaitStatus") = ComPort.Register(RowNumber, 50)

                        Row2("StepTimeRemain") = ComPort.Float(RowNumber, 26)
                        ' Seconds, Minutes and Hours are stored as three separate register values.
                        ' Nothing here combines them into a single duration.
                        Row2("Seconds") = ComPort.Register(RowNumber, 54)
                        Row2("Minutes") = ComPort.Register(RowNumber, 56)
                        Row2("Hours") = ComPort.Register(RowNumber, 58)

                    End If
                ' Handle 101 continues the event outputs, Event5 to Event8 from Registers 0 to 6.
                ' The eight Event columns are current only after both 100 and 101 have arrived.
                ' Like 100, it has no Try.
                Case 101
                    RowNumber = 101
                    If ControlMain.ProfileDataTable.Rows.Count > 0 Then
                        Row2("Event5") = ComPort.Register(RowNumber, 0)
                        Row2("Event6") = ComPort.Register(RowNumber, 2)
                        Row2("Event7") = ComPort.Register(RowNumber, 4)
                        Row2("Event8") = ComPort.Register(RowNumber, 6)
                    End If
                ' Handle 179 writes exactly the columns and positions of handle 29. Whichever of
                ' the two blocks completes later decides the stored first-limit values.
                Case 179
                    RowNumber = 179
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then

                            Row1("LowSP1") = ComPort.Float(RowNumber, 0)
                            Row1("HighSP1") = ComPort.Float(RowNumber, 1)
                            Row1("LimitState1") = ComPort.Register(RowNumber, 6)
                            Row1("LimitTemp1") = ComPort.Float(RowNumber, 19)

                        End If

                    Catch ex As Exception

                    End Try
                ' Handles 188 to 195 each return one analog error register through the ByRef
                ' arguments, numbered handle − 187, so 192 fills AnalogError5. They touch no table
                ' and still work when all four tables are empty, but they still need the grid row
                ' checked above.
                Case 188
                    AnalogError1 = ComPort.Register(188, 0)

                Case 189
                    AnalogError2 = ComPort.Register(189, 0)


                ' Because AnalogError3 is ByRef, the value reaches the caller's variable when the
                ' Sub returns. No table keeps a copy.
                Case 190
                    AnalogError3 = ComPort.Register(190, 0)
                Case 191
                    AnalogError4 = ComPort.Register(191, 0)

                Case 192
                    AnalogError5 = ComPort.Register(192, 0)

                Case 193
                    AnalogError6 = ComPort.Register(193, 0)

                Case 194
                    AnalogError7 = ComPort.Register(194, 0)

                Case 195
                    AnalogError8 = ComPort.Register(195, 0)

                ' Handle 232 signals the end of a serial cycle by setting the ByRef
                ' SerialComsFinished to 1. Nothing in this routine sets it back. Stopping
                ' StopWatch4 freezes ElapsedMilliseconds until handle 240 restarts it.
                Case 232
                    SerialComsFinished = 1
                    ControlMain.StopWatch4.Stop()

                ' Handle 240 opens the loop-settings sequence 240 to 251 and restarts StopWatch4
                ' first, so the time read at handle 251 covers the whole sequence. The restart
                ' comes before the table check, so timing starts even when WELVIMEXDataTable is empty.
                Case 240
                    RowNumber = 240
                    Try
                        ' Restart already zeroes and starts the watch. Calling Reset first gives
                        ' the same end state: a running stopwatch at zero.
                        ControlMain.StopWatch4.Reset()
                        ControlMain.StopWatch4.Restart()
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                            ' Loop 1 settings. As in the profile block, Float and Register
                            ' positions interleave: AutoAg1 at Register 6 is followed by AutoSP1
                            ' at Float 4, which lines up with position 8, and AutoTune1 resumes at
                            ' Register 10. A field inserted into this block has to use a position
                            ' that fits that pairing.
                            Row1("Cmode1") = ComPort.Register(RowNumber, 0)
                            Row1("CmodeActive1") = ComPort.Register(RowNumber, 2)
                            Row1("ControlAction1") = ComPort.Register(RowNumber, 4)
                            Row1("AutoAg1") = ComPort.Register(RowNumber, 6)
                            Row1("AutoSP1") = ComPort.Float(RowNumber, 4)
                            Row1("AutoTune1") = ComPort.Register(RowNumber, 10)
                            Row1("AutoStatus1") = ComPort.Register(RowNumber, 12)
                            Row1("OpenLpEnable1") = ComPort.Register(RowNumber, 14)
                            Row1("OpenLpTime1") = ComPort.Register(RowNumber, 16)
                            Row1("OpenLpDev1") = ComPort.Float(RowNumber, 9)
                            Row1("ControlLoopErr1") = ComPort.Register(RowNumber, 20)
                            Row1("ClearErr1") = ComPort.Register(RowNumber, 22)
                            ' MinSP1, MaxSP1, MinManPwr1 and MaxManPwr1 sit at consecutive Floats
                            ' 12 to 15, ahead of Setpoint1 at Float 16. The columns keep whatever
                            ' the controller reports, with no check that Setpoint1 lies between
                            ' MinSP1 and MaxSP1.
                            Row1("MinSP1") = ComPort.Float(RowNumber, 12)
                            Row1("MaxSP1") = ComPort.Float(RowNumber, 13)
                            Row1("MinManPwr1") = ComPort.Float(RowNumber, 14)
                            Row1("MaxManPwr1") = ComPort.Float(RowNumber, 15)
                            Row1("Setpoint1") = ComPort.Float(RowNumber, 16)
                            Row1("ManPwr1") = ComPort.Float(RowNumber, 17)
                            Row1("IdleSP1") = ComPort.Float(RowNumber, 18)
                            Row1("AutoToManPwr1") = ComPort.Register(RowNumber, 38)
                            Row1("InputErrPwr1") = ComPort.Register(RowNumber, 40)
                            Row1("FixedPwr1") = ComPort.Float(RowNumber, 21)
                            Row1("RampAction1") = ComPort.Register(RowNumber, 44)
                            Row1("RampScale1") = ComPort.Register(RowNumber, 46)
                            Row1("RampRate1") = ComPort.Float(RowNumber, 24)
                            Row1("RemoteSP1") = ComPort.Register(RowNumber, 50)
                            Row1("RemoteSPType1") = ComPort.Register(RowNumber, 52)
                            Row1("CoolOutputCv1") = ComPort.Register(RowNumber, 54)
                            ' Floats 28 to 47 fill twenty columns in groups of four: HeatPB,
                            ' CoolPB, Integral and Deriv. Their first digit counts from 1 to 5,
                            ' and the trailing 1 matches this block. For example, Float 38 goes to
                            ' IntegralInner31.
                            Row1("HeatPBInner11") = ComPort.Float(RowNumber, 28)
                            Row1("CoolPBInner11") = ComPort.Float(RowNumber, 29)
                            Row1("IntegralInner11") = ComPort.Float(RowNumber, 30)
                            Row1("DerivInner11") = ComPort.Float(RowNumber, 31)
                            Row1("HeatPBInner21") = ComPort.Float(RowNumber, 32)
                            Row1("CoolPBInner21") = ComPort.Float(RowNumber, 33)
                            Row1("IntegralInner21") = ComPort.Float(RowNumber, 34)
                            Row1("DerivInner21") = ComPort.Float(RowNumber, 35)
                            Row1("HeatPBInner31") = ComPort.Float(RowNumber, 36)
                            Row1("CoolPBInner31") = ComPort.Float(RowNumber, 37)
                            Row1("IntegralInner31") = ComPort.Float(RowNumber, 38)
                            Row1("DerivInner31") = ComPort.Float(RowNumber, 39)
                            Row1("HeatPBInner41") = ComPort.Float(RowNumber, 40)
                            Row1("CoolPBInner41") = ComPort.Float(RowNumber, 41)
                            Row1("IntegralInner41") = ComPort.Float(RowNumber, 42)
                            Row1("DerivInner41") = ComPort.Float(RowNumber, 43)
                            Row1("HeatPBInner51") = ComPort.Float(RowNumber, 44)
                            Row1("CoolPBInner51") = ComPort.Float(RowNumber, 45)
                            Row1("IntegralInner51") = ComPort.Float(RowNumber, 46)
                            Row1("DerivInner51") = ComPort.Float(RowNumber, 47)
                            Row1("InnerLpDeadBnd1") = ComPort.Float(RowNumber, 48)
                            Row1("InnerLpHeatHys1") = ComPort.Float(RowNumber, 49)
                            Row1("InnerLpCoolHys1") = ComPort.Float(RowNumber, 50)
                            ' OuterLoopHeatAlg1, OuterLoopCoolAlg1 and PIDCrossOvr1 come from
                            ' Registers 102, 104 and 106. These follow InnerLpCoolHys1 at Float
                            ' 50, which lines up with 100, and come before PIDSet12COvr1 at Float
                            ' 54, which lines up with 108.
                            Row1("OuterLoopHeatAlg1") = ComPort.Register(RowNumber, 102)
                            Row1("OuterLoopCoolAlg1") = ComPort.Register(RowNumber, 104)
                            Row1("PIDCrossOvr1") = ComPort.Register(RowNumber, 106)
                            Row1("PIDSet12COvr1") = ComPort.Float(RowNumber, 54)
                            Row1("PIDSet23COvr1") = ComPort.Float(RowNumber, 55)
                            Row1("PIDSet34COvr1") = ComPort.Float(RowNumber, 56)
                            Row1("PIDSet45COvr1") = ComPort.Float(RowNumber, 57)
                            ' These last two reads start the first outer group. Its Integral and
                            ' Deriv values come from Floats 0 and 1 of block 241, so the outer
                            ' group 1 columns for loop 1 are complete only after handle 241
                            ' arrives.
                            Row1("HeatPBOuter11") = ComPort.Float(RowNumber, 58)
                            Row1("CoolPBOuter11") = ComPort.Float(RowNumber, 59)
                        End If
                    Catch ex As Exception

                    End Try

                ' Handle 241 continues loop 1 from block 240 with the same Try pattern. A failure
                ' here leaves the outer PID, range and source columns partly updated without
                ' stopping later handles.
                Case 241
                    RowNumber = 241
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                            Row1("IntegralOuter11") = ComPort.Float(RowNumber, 0)
                            Row1("DerivOuter11") = ComPort.Float(RowNumber, 1)
                            Row1("HeatPBOuter21") = ComPort.Float(RowNumber, 2)
                            Row1("CoolPBOuter21") = ComPort.Float(RowNumber, 3)
                            Row1("IntegralOuter21") = ComPort.Float(RowNumber, 4)
                            Row1("DerivOuter21") = ComPort.Float(RowNumber, 5)
                            Row1("HeatPBOuter31") = ComPort.Float(RowNumber, 6)
                            Row1("CoolPBOuter31") = ComPort.Float(RowNumber, 7)
                            Row1("IntegralOuter31") = ComPort.Float(RowNumber, 8)
                            Row1("DerivOuter31") = ComPort.Float(RowNumber, 9)
                            Row1("HeatPBOuter41") = ComPort.Float(RowNumber, 10)
                            Row1("CoolPBOuter41") = ComPort.Float(RowNumber, 11)
                            Row1("IntegralOuter41") = ComPort.Float(RowNumber, 12)
                            Row1("DerivOuter41") = ComPort.Float(RowNumber, 13)
                            Row1("HeatPBOuter51") = ComPort.Float(RowNumber, 14)
                            Row1("CoolPBOuter51") = ComPort.Float(RowNumber, 15)
                            Row1("IntegralOuter51") = ComPort.Float(RowNumber, 16)
                            Row1("DerivOuter51") = ComPort.Float(RowNumber, 17)
                            Row1("OuterLpDeadBnd1") = ComPort.Float(RowNumber, 18)
                            Row1("RangeLow1") = ComPort.Float(RowNumber, 19)
                            Row1("RangeHigh1") = ComPort.Float(RowNumber, 20)
                            ' NumPIDSets1 at Register 42 fits between RangeHigh1 at Float 20 and
                            ' CascadeHeatPwr1 at Float 22, following the same pairing as block
                            ' 240.
                            Row1("NumPIDSets1") = ComPort.Register(RowNumber, 42)
                            Row1("CascadeHeatPwr1") = ComPort.Float(RowNumber, 22)
                            Row1("CascadeCoolPwr1") = ComPort.Float(RowNumber, 23)
                            Row1("CascadePwr1") = ComPort.Float(RowNumber, 24)
                            Row1("SourceValA1") = ComPort.Float(RowNumber, 25)
                            Row1("SourceValB1") = ComPort.Float(RowNumber, 26)
                            Row1("SourceValC1") = ComPort.Float(RowNumber, 27)
                            Row1("SourceValD1") = ComPort.Float(RowNumber, 28)
                            Row1("InnerLpClosedSP1") = ComPort.Float(RowNumber, 29)
                            Row1("OuterLpClosedSP1") = ComPort.Float(RowNumber, 30)
                            ' Registers 62 to 74 follow OuterLpClosedSP1 at Float 30 and come
                            ' before MonitorSP1 at Float 38, the last value taken from this block.
                            Row1("ProfileEndAct1") = ComPort.Register(RowNumber, 62)
                            Row1("Function1") = ComPort.Register(RowNumber, 64)
                            Row1("InnerLpHeatAlg1") = ComPort.Register(RowNumber, 66)
                            Row1("InnerLpCoolAlg1") = ComPort.Register(RowNumber, 68)
                            Row1("SimpleSPEnable1") = ComPort.Register(RowNumber, 70)
                            Row1("InnerLpPIDSetAct1") = ComPort.Register(RowNumber, 72)
                            Row1("CascadeCntrlModeOff1") = ComPort.Register(RowNumber, 74)
                            Row1("MonitorSP1") = ComPort.Float(RowNumber, 38)
                        End If
                    Catch ex As Exception

                    End Try

                ' Handle 242 is the loop 2 counterpart of 240. Every position matches, with column
                ' suffix 2 instead of 1. It does not touch StopWatch4, so timing continues from
                ' handle 240.
                Case 242
                    RowNumber = 242
                    Try
                        If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                            Row1("Cmode2") = ComPort.Register(RowNumber, 0)
                            Row1("CmodeActive2") = ComPort.Register(RowNumber, 2)
                            Row1("ControlAction2") = ComPort.Register(RowNumber, 4)
                            Row1("AutoAg2") = ComPort.Register(RowNumber, 6)
                            Row1("AutoSP2") = ComPort.Float(RowNumber, 4)
                            Row1("AutoTune2") = ComPort.Register(RowNumber, 10)
                            Row1("AutoStatus2") = ComPort.Register(RowNumber, 12)
                            Row1("OpenLpEnable2") = ComPort.Register(RowNumber, 14)
                            Row1("OpenLpTime2") = ComPort.Register(RowNumber, 16)
                            Row1("OpenLpDev2") = ComPort.Float(RowNumber, 9)
                            Row1("ControlLoopErr2") = ComPort.Register(RowNumber, 20)
                            Row1("ClearErr2") = ComPort.Register(RowNumber, 22)
                            Row1("MinSP2") = ComPort.Float(RowNumber, 12)
                            Row1("MaxSP2") = ComPort.Float(RowNumber, 13)
                            Row1("MinManPwr2") = ComPort.Float(RowNumber, 14)
                            Row1("MaxManPwr2") = ComPort.Float(RowNumber, 15)
                            Row1("Setpoint2") = ComPort.Float(RowNumber, 16)
                            Row1("ManPwr2") = ComPort.Float(RowNumber, 17)
                            Row1("IdleSP2") = ComPort.Float(RowNumber, 18)
                            Row1("AutoToManPwr2") = ComPort.Register(RowNumber, 38)
                            Row1("InputErrPwr2") = ComPort.Register(RowNumber, 40)
                            Row1("FixedPwr2") = ComPort.Float(RowNumber, 21)
                            Row1("RampAction2") = ComPort.Register(RowNumber, 44)
                            Row1("RampScale2") = ComPort.Register(RowNumber, 46)
                            Row1("RampRate2") = ComPort.Float(RowNumber, 24)
                            Row1("RemoteSP2") = ComPort.Register(RowNumber, 50)
                            Row1("RemoteSPType2") = ComPort.Register(RowNumber, 52)
                            Row1("CoolOutputCv2") = ComPort.Register(RowNumber, 54)
                            ' The inner PID groups here end in 2; for example, HeatPBInner12 comes
                            ' from Float 28, as HeatPBInner11 does in block 240.
                            Row1("HeatPBInner12") = ComPort.Float(RowNumber, 28)
                            Row1("CoolPBInner12") = ComPort.Float(RowNumber, 29)
                            Row1("IntegralInner12") = ComPort.Float(RowNumber, 30)
                            Row1("DerivInner12") = ComPort.Float(RowNumber, 31)
                            Row1("HeatPBInner22") = ComPort.Float(RowNumber, 32)
                            Row1("CoolPBInner22") = ComPort.Float(RowNumber, 33)
                            Row1("IntegralInner22") = ComPort.Float(RowNumber, 34)
                            Row1("DerivInner22") = ComPort.Float(RowNumber, 35)
                            Row1("HeatPBInner32") = ComPort.Float(RowNumber, 36)
                            Row1("CoolPBInner32") = ComPort.Float(RowNumber, 37)
                            Row1("IntegralInner32") = ComPort.Float(RowNumber, 38)
                            Row1("DerivInner32") = ComPort.Float(RowNumber, 39)
                            Row1("HeatPBInner42") = ComPort.Float(RowNumber, 40)
                            Row1("CoolPBInner42") = ComPort.Float(RowNumber, 41)
                            Row1("IntegralInner42") = ComPort.Float(RowNumber, 42)
                            Row1("DerivInner42") = ComPort.Float(RowNumber, 43)
                            Row1("HeatPBInner52") = ComPort.Float(RowNumber, 44)
                            Row1("CoolPBInner52") = ComPort.Float(RowNumber, 45)
                            Row1("IntegralInner52") = ComPort.Float(RowNumber, 46)
                            Row1("DerivInner52") = ComPort.Float(RowNumber, 47)
                            Row1("InnerLpDeadBnd2") = ComPort.Float(RowNumber, 48)
                            Row1("InnerLpHeatHys2") = ComPort.Float(RowNumber, 49)
                            Row1("InnerLpCoolHys2") = ComPort.Float(RowNumber, 50)
                            Row1("OuterLoopHeatAlg2") = ComPort.Register(RowNumber, 102)
                            Row1("OuterLoopCoolAlg2") = ComPort.Register(RowNumber, 104)
                            Row1("PIDCrossOvr2") = ComPort.Register(RowNumber, 106)
                            Row1("PIDSet12COvr2") = ComPort.Float(RowNumber, 54)
                            Row1("PIDSet23COvr2") = ComPort.Float(RowNumber, 55)
                            Row1("PIDSet34COvr2") = ComPort.Float(RowNumber, 56)
                            Row1("PIDSet45COvr2") = ComPort.Float(RowNumber, 57)
                            Row1("HeatPBOuter12") = ComPort.Float(RowNumber, 58)
                            Row1("CoolPBOuter12") = ComPort.Float(RowNumber, 59)
                        End If
                    Catch ex As Exception

                    End Try

                ' Handle 243 continues loop 2 from block 242 but has no Try, unlike the matching
                ' handle 241. A read or column failure here propagates to the caller.
                Case 243
                    RowNumber = 243
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("IntegralOuter12") = ComPort.Float(RowNumber, 0)
                        Row1("DerivOuter12") = ComPort.Float(RowNumber, 1)
                        Row1("HeatPBOuter22") = ComPort.Float(RowNumber, 2)
                        Row1("CoolPBOuter22") = ComPort.Float(RowNumber, 3)
                        Row1("IntegralOuter22") = ComPort.Float(RowNumber, 4)
                        Row1("DerivOuter22") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPBOuter32") = ComPort.Float(RowNumber, 6)
                        Row1("CoolPBOuter32") = ComPort.Float(RowNumber, 7)
                        Row1("IntegralOuter32") = ComPort.Float(RowNumber, 8)
                        Row1("DerivOuter32") = ComPort.Float(RowNumber, 9)
                        Row1("HeatPBOuter42") = ComPort.Float(RowNumber, 10)
                        Row1("CoolPBOuter42") = ComPort.Float(RowNumber, 11)
                        Row1("IntegralOuter42") = ComPort.Float(RowNumber, 12)
                        Row1("DerivOuter42") = ComPort.Float(RowNumber, 13)
                        Row1("HeatPBOuter52") = ComPort.Float(RowNumber, 14)
                        Row1("CoolPBOuter52") = ComPort.Float(RowNumber, 15)
                        Row1("IntegralOuter52") = ComPort.Float(RowNumber, 16)
                        Row1("DerivOuter52") = ComPort.Float(RowNumber, 17)
                        Row1("OuterLpDeadBnd2") = ComPort.Float(RowNumber, 18)
                        Row1("RangeLow2") = ComPort.Float(RowNumber, 19)
                        Row1("RangeHigh2") = ComPort.Float(RowNumber, 20)
                        Row1("NumPIDSets2") = ComPort.Register(RowNumber, 42)
                        Row1("CascadeHeatPwr2") = ComPort.Float(RowNumber, 22)
                        Row1("CascadeCoolPwr2") = ComPort.Float(RowNumber, 23)
                        Row1("CascadePwr2") = ComPort.Float(RowNumber, 24)
                        Row1("SourceValA2") = ComPort.Float(RowNumber, 25)
                        Row1("SourceValB2") = ComPort.Float(RowNumber, 26)
                        Row1("SourceValC2") = ComPort.Float(RowNumber, 27)
                        Row1("SourceValD2") = ComPort.Float(RowNumber, 28)
                        Row1("InnerLpClosedSP2") = ComPort.Float(RowNumber, 29)
                        Row1("OuterLpClosedSP2") = ComPort.Float(RowNumber, 30)
                        Row1("ProfileEndAct2") = ComPort.Register(RowNumber, 62)
                        Row1("Function2") = ComPort.Register(RowNumber, 64)
                        Row1("InnerLpHeatAlg2") = ComPort.Register(RowNumber, 66)
                        Row1("InnerLpCoolAlg2") = ComPort.Register(RowNumber, 68)
                        Row1("SimpleSPEnable2") = ComPort.Register(RowNumber, 70)
                        Row1("InnerLpPIDSetAct2") = ComPort.Register(RowNumber, 72)
                        Row1("CascadeCntrlModeOff2") = ComPort.Register(RowNumber, 74)
                        Row1("MonitorSP2") = ComPort.Float(RowNumber, 38)
                    End If

                ' Handles 244 to 251 cover loops 3 to 6 in pairs. Their layout differs from loops
                ' 1 and 2: one Integral, Der, DeadBand and HeatPB group plus outer groups 2 to 5.
                ' The loop number is (handle − 244) \ 2 + 3, so 248 and 249 fill the columns
                ' ending in 5. None of these eight cases has a Try, so an exception reaches the
                ' caller.
                Case 244
                    RowNumber = 244
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("Cmode3") = ComPort.Register(RowNumber, 0)
                        Row1("HeatAlg3") = ComPort.Register(RowNumber, 2)
                        Row1("CoolAlg3") = ComPort.Register(RowNumber, 4)
                        ' Integral3 at Float 3 follows CoolAlg3 at Register 4, consistent with
                        ' Float n lining up with position 2n.
                        Row1("Integral3") = ComPort.Float(RowNumber, 3)
                        Row1("Der3") = ComPort.Float(RowNumber, 4)
                        Row1("DeadBand3") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPB3") = ComPort.Float(RowNumber, 6)
                        Row1("OnOffHeatHys3") = ComPort.Float(RowNumber, 7)
                        Row1("CoolPB3") = ComPort.Float(RowNumber, 8)
                        Row1("OnOffCoolHys3") = ComPort.Float(RowNumber, 9)
                        Row1("AutoAg3") = ComPort.Register(RowNumber, 20)
                        Row1("AutoSP3") = ComPort.Float(RowNumber, 11)
                        Row1("AutoTune3") = ComPort.Register(RowNumber, 24)
                        Row1("TruTuneBD3") = ComPort.Register(RowNumber, 26)
                        Row1("TruTunGN3") = ComPort.Register(RowNumber, 28)
                        Row1("CoolOutputCv3") = ComPort.Register(RowNumber, 30)
                        Row1("OpenLpEnable3") = ComPort.Register(RowNumber, 32)
                        Row1("OpenLpTime3") = ComPort.Register(RowNumber, 34)
                        Row1("OpenLpDev3") = ComPort.Float(RowNumber, 18)
                        Row1("ControlLoopErr3") = ComPort.Register(RowNumber, 38)
                        Row1("ClearErr3") = ComPort.Register(RowNumber, 40)
                        Row1("PeltDelay3") = ComPort.Float(RowNumber, 21)
                        Row1("MinSP3") = ComPort.Float(RowNumber, 22)
                        Row1("MaxSP3") = ComPort.Float(RowNumber, 23)
                        Row1("MinManPwr3") = ComPort.Float(RowNumber, 24)
                        Row1("MaxManPwr3") = ComPort.Float(RowNumber, 25)
                        Row1("Setpoint3") = ComPort.Float(RowNumber, 26)
                        Row1("ManPwr3") = ComPort.Float(RowNumber, 27)
                        Row1("IdleSP3") = ComPort.Float(RowNumber, 28)
                        Row1("AutoToManPwr3") = ComPort.Register(RowNumber, 58)
                        Row1("InputErrPwr3") = ComPort.Register(RowNumber, 60)
                        Row1("FixedPwr3") = ComPort.Float(RowNumber, 31)
                        Row1("RampAction3") = ComPort.Register(RowNumber, 64)
                        Row1("RampScale3") = ComPort.Register(RowNumber, 66)
                        Row1("RampRate3") = ComPort.Float(RowNumber, 34)
                        Row1("RemoteSP3") = ComPort.Register(RowNumber, 70)
                        Row1("RemoteSPType3") = ComPort.Register(RowNumber, 72)
                        ' HeatPWR3, CoolPWR3, ControlLPOutputPWR3, ClosedLPSP3 and OpenLPWKPWR3
                        ' come from consecutive Floats 37 to 41. They are refreshed on every pass
                        ' through handle 244.
                        Row1("HeatPWR3") = ComPort.Float(RowNumber, 37)
                        Row1("CoolPWR3") = ComPort.Float(RowNumber, 38)
                        Row1("ControlLPOutputPWR3") = ComPort.Float(RowNumber, 39)
                        Row1("ClosedLPSP3") = ComPort.Float(RowNumber, 40)
                        Row1("OpenLPWKPWR3") = ComPort.Float(RowNumber, 41)
                        Row1("ControlModeActive3") = ComPort.Register(RowNumber, 84)
                        Row1("ControlAction3") = ComPort.Register(RowNumber, 86)
                        Row1("AutoTuneStatus3") = ComPort.Register(RowNumber, 88)
                        Row1("SourceValA3") = ComPort.Float(RowNumber, 45)
                        Row1("SourceFunctionC3") = ComPort.Register(RowNumber, 92)
                        Row1("SourceValC3") = ComPort.Float(RowNumber, 47)
                        Row1("PIDCrossOvr3") = ComPort.Register(RowNumber, 96)
                        Row1("PIDSet12COvr3") = ComPort.Float(RowNumber, 49)
                        Row1("PIDSet23COvr3") = ComPort.Float(RowNumber, 50)
                        Row1("PIDSet34COvr3") = ComPort.Float(RowNumber, 51)
                        Row1("PIDSet45COvr3") = ComPort.Float(RowNumber, 52)
                        Row1("PIDSetActive3") = ComPort.Register(RowNumber, 106)
                        ' These reads open outer groups 2 and 3 for loop 3. Group 3 finishes in
                        ' block 245 with IntegralOuter33 and DerivOuter33 at Floats 0 and 1.
                        Row1("HeatPBOuter23") = ComPort.Float(RowNumber, 54)
                        Row1("CoolPBOuter23") = ComPort.Float(RowNumber, 55)
                        Row1("IntegralOuter23") = ComPort.Float(RowNumber, 56)
                        Row1("DerivOuter23") = ComPort.Float(RowNumber, 57)
                        Row1("HeatPBOuter33") = ComPort.Float(RowNumber, 58)
                        Row1("CoolPBOuter33") = ComPort.Float(RowNumber, 59)
                    End If

                ' Handle 245 completes loop 3 from Floats 0 to 9 and a short tail of settings.
                ' SourceValB3 is stored here, although SourceValA3 and SourceValC3 came from block
                ' 244.
                Case 245
                    RowNumber = 245
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("IntegralOuter33") = ComPort.Float(RowNumber, 0)
                        Row1("DerivOuter33") = ComPort.Float(RowNumber, 1)
                        Row1("HeatPBOuter43") = ComPort.Float(RowNumber, 2)
                        Row1("CoolPBOuter43") = ComPort.Float(RowNumber, 3)
                        Row1("IntegralOuter43") = ComPort.Float(RowNumber, 4)
                        Row1("DerivOuter43") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPBOuter53") = ComPort.Float(RowNumber, 6)
                        Row1("CoolPBOuter53") = ComPort.Float(RowNumber, 7)
                        Row1("IntegralOuter53") = ComPort.Float(RowNumber, 8)
                        Row1("DerivOuter53") = ComPort.Float(RowNumber, 9)
                        ' NumPIDSets3 at Register 20 follows DerivOuter53 at Float 9, which covers
                        ' positions 18 and 19.
                        Row1("NumPIDSets3") = ComPort.Register(RowNumber, 20)
                        Row1("TrueTuneEnable3") = ComPort.Register(RowNumber, 22)
                        Row1("ProfileEndAction3") = ComPort.Register(RowNumber, 24)
                        Row1("SourceValB3") = ComPort.Float(RowNumber, 13)
                        Row1("ControlLPModeIsOff3") = ComPort.Register(RowNumber, 28)
                        Row1("MonitorSP3") = ComPort.Float(RowNumber, 15)
                    End If

                ' Loop 4, since (246 − 244) \ 2 + 3 = 4. The columns end in 4, and outer groups 2
                ' and 3 again open at Float 54.
                Case 246
                    RowNumber = 246
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("Cmode4") = ComPort.Register(RowNumber, 0)
                        Row1("HeatAlg4") = ComPort.Register(RowNumber, 2)
                        Row1("CoolAlg4") = ComPort.Register(RowNumber, 4)
                        Row1("Integral4") = ComPort.Float(RowNumber, 3)
                        Row1("Der4") = ComPort.Float(RowNumber, 4)
                        Row1("DeadBand4") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPB4") = ComPort.Float(RowNumber, 6)
                        Row1("OnOffHeatHys4") = ComPort.Float(RowNumber, 7)
                        Row1("CoolPB4") = ComPort.Float(RowNumber, 8)
                        Row1("OnOffCoolHys4") = ComPort.Float(RowNumber, 9)
                        Row1("AutoAg4") = ComPort.Register(RowNumber, 20)
                        Row1("AutoSP4") = ComPort.Float(RowNumber, 11)
                        Row1("AutoTune4") = ComPort.Register(RowNumber, 24)
                        Row1("TruTuneBD4") = ComPort.Register(RowNumber, 26)
                        Row1("TruTunGN4") = ComPort.Register(RowNumber, 28)
                        Row1("CoolOutputCv4") = ComPort.Register(RowNumber, 30)
                        Row1("OpenLpEnable4") = ComPort.Register(RowNumber, 32)
                        Row1("OpenLpTime4") = ComPort.Register(RowNumber, 34)
                        Row1("OpenLpDev4") = ComPort.Float(RowNumber, 18)
                        Row1("ControlLoopErr4") = ComPort.Register(RowNumber, 38)
                        Row1("ClearErr4") = ComPort.Register(RowNumber, 40)
                        Row1("PeltDelay4") = ComPort.Float(RowNumber, 21)
                        Row1("MinSP4") = ComPort.Float(RowNumber, 22)
                        Row1("MaxSP4") = ComPort.Float(RowNumber, 23)
                        Row1("MinManPwr4") = ComPort.Float(RowNumber, 24)
                        Row1("MaxManPwr4") = ComPort.Float(RowNumber, 25)
                        Row1("Setpoint4") = ComPort.Float(RowNumber, 26)
                        Row1("ManPwr4") = ComPort.Float(RowNumber, 27)
                        Row1("IdleSP4") = ComPort.Float(RowNumber, 28)
                        Row1("AutoToManPwr4") = ComPort.Register(RowNumber, 58)
                        Row1("InputErrPwr4") = ComPort.Register(RowNumber, 60)
                        Row1("FixedPwr4") = ComPort.Float(RowNumber, 31)
                        Row1("RampAction4") = ComPort.Register(RowNumber, 64)
                        Row1("RampScale4") = ComPort.Register(RowNumber, 66)
                        Row1("RampRate4") = ComPort.Float(RowNumber, 34)
                        Row1("RemoteSP4") = ComPort.Register(RowNumber, 70)
                        Row1("RemoteSPType4") = ComPort.Register(RowNumber, 72)
                        Row1("HeatPWR4") = ComPort.Float(RowNumber, 37)
                        Row1("CoolPWR4") = ComPort.Float(RowNumber, 38)
                        Row1("ControlLPOutputPWR4") = ComPort.Float(RowNumber, 39)
                        Row1("ClosedLPSP4") = ComPort.Float(RowNumber, 40)
                        Row1("OpenLPWKPWR4") = ComPort.Float(RowNumber, 41)
                        Row1("ControlModeActive4") = ComPort.Register(RowNumber, 84)
                        Row1("ControlAction4") = ComPort.Register(RowNumber, 86)
                        Row1("AutoTuneStatus4") = ComPort.Register(RowNumber, 88)
                        Row1("SourceValA4") = ComPort.Float(RowNumber, 45)
                        Row1("SourceFunctionC4") = ComPort.Register(RowNumber, 92)
                        Row1("SourceValC4") = ComPort.Float(RowNumber, 47)
                        Row1("PIDCrossOvr4") = ComPort.Register(RowNumber, 96)
                        Row1("PIDSet12COvr4") = ComPort.Float(RowNumber, 49)
                        Row1("PIDSet23COvr4") = ComPort.Float(RowNumber, 50)
                        Row1("PIDSet34COvr4") = ComPort.Float(RowNumber, 51)
                        Row1("PIDSet45COvr4") = ComPort.Float(RowNumber, 52)
                        Row1("PIDSetActive4") = ComPort.Register(RowNumber, 106)
                        Row1("HeatPBOuter24") = ComPort.Float(RowNumber, 54)
                        Row1("CoolPBOuter24") = ComPort.Float(RowNumber, 55)
                        Row1("IntegralOuter24") = ComPort.Float(RowNumber, 56)
                        Row1("DerivOuter24") = ComPort.Float(RowNumber, 57)
                        Row1("HeatPBOuter34") = ComPort.Float(RowNumber, 58)
                        Row1("CoolPBOuter34") = ComPort.Float(RowNumber, 59)
                    End If

                ' Loop 4 continued. Outer groups 3 to 5 finish at Floats 0 to 9, and MonitorSP4 at
                ' Float 15 is the last loop 4 value.
                Case 247
                    RowNumber = 247
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("IntegralOuter34") = ComPort.Float(RowNumber, 0)
                        Row1("DerivOuter34") = ComPort.Float(RowNumber, 1)
                        Row1("HeatPBOuter44") = ComPort.Float(RowNumber, 2)
                        Row1("CoolPBOuter44") = ComPort.Float(RowNumber, 3)
                        Row1("IntegralOuter44") = ComPort.Float(RowNumber, 4)
                        Row1("DerivOuter44") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPBOuter54") = ComPort.Float(RowNumber, 6)
                        Row1("CoolPBOuter54") = ComPort.Float(RowNumber, 7)
                        Row1("IntegralOuter54") = ComPort.Float(RowNumber, 8)
                        Row1("DerivOuter54") = ComPort.Float(RowNumber, 9)
                        Row1("NumPIDSets4") = ComPort.Register(RowNumber, 20)
                        Row1("TrueTuneEnable4") = ComPort.Register(RowNumber, 22)
                        Row1("ProfileEndAction4") = ComPort.Register(RowNumber, 24)
                        Row1("SourceValB4") = ComPort.Float(RowNumber, 13)
                        Row1("ControlLPModeIsOff4") = ComPort.Register(RowNumber, 28)
                        Row1("MonitorSP4") = ComPort.Float(RowNumber, 15)
                    End If

                ' Loop 5, since (248 − 244) \ 2 + 3 = 5.
                Case 248
                    RowNumber = 248
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("Cmode5") = ComPort.Register(RowNumber, 0)
                        Row1("HeatAlg5") = ComPort.Register(RowNumber, 2)
                        Row1("CoolAlg5") = ComPort.Register(RowNumber, 4)
                        Row1("Integral5") = ComPort.Float(RowNumber, 3)
                        Row1("Der5") = ComPort.Float(RowNumber, 4)
                        Row1("DeadBand5") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPB5") = ComPort.Float(RowNumber, 6)
                        Row1("OnOffHeatHys5") = ComPort.Float(RowNumber, 7)
                        Row1("CoolPB5") = ComPort.Float(RowNumber, 8)
                        Row1("OnOffCoolHys5") = ComPort.Float(RowNumber, 9)
                        Row1("AutoAg5") = ComPort.Register(RowNumber, 20)
                        Row1("AutoSP5") = ComPort.Float(RowNumber, 11)
                        Row1("AutoTune5") = ComPort.Register(RowNumber, 24)
                        Row1("TruTuneBD5") = ComPort.Register(RowNumber, 26)
                        Row1("TruTunGN5") = ComPort.Register(RowNumber, 28)
                        Row1("CoolOutputCv5") = ComPort.Register(RowNumber, 30)
                        Row1("OpenLpEnable5") = ComPort.Register(RowNumber, 32)
                        Row1("OpenLpTime5") = ComPort.Register(RowNumber, 34)
                        Row1("OpenLpDev5") = ComPort.Float(RowNumber, 18)
                        Row1("ControlLoopErr5") = ComPort.Register(RowNumber, 38)
                        Row1("ClearErr5") = ComPort.Register(RowNumber, 40)
                        Row1("PeltDelay5") = ComPort.Float(RowNumber, 21)
                        Row1("MinSP5") = ComPort.Float(RowNumber, 22)
                        Row1("MaxSP5") = ComPort.Float(RowNumber, 23)
                        Row1("MinManPwr5") = ComPort.Float(RowNumber, 24)
                        Row1("MaxManPwr5") = ComPort.Float(RowNumber, 25)
                        Row1("Setpoint5") = ComPort.Float(RowNumber, 26)
                        Row1("ManPwr5") = ComPort.Float(RowNumber, 27)
                        Row1("IdleSP5") = ComPort.Float(RowNumber, 28)
                        Row1("AutoToManPwr5") = ComPort.Register(RowNumber, 58)
                        Row1("InputErrPwr5") = ComPort.Register(RowNumber, 60)
                        Row1("FixedPwr5") = ComPort.Float(RowNumber, 31)
                        Row1("RampAction5") = ComPort.Register(RowNumber, 64)
                        Row1("RampScale5") = ComPort.Register(RowNumber, 66)
                        Row1("RampRate5") = ComPort.Float(RowNumber, 34)
                        Row1("RemoteSP5") = ComPort.Register(RowNumber, 70)
                        Row1("RemoteSPType5") = ComPort.Register(RowNumber, 72)
                        Row1("HeatPWR5") = ComPort.Float(RowNumber, 37)
                        Row1("CoolPWR5") = ComPort.Float(RowNumber, 38)
                        Row1("ControlLPOutputPWR5") = ComPort.Float(RowNumber, 39)
                        Row1("ClosedLPSP5") = ComPort.Float(RowNumber, 40)
                        Row1("OpenLPWKPWR5") = ComPort.Float(RowNumber, 41)
                        Row1("ControlModeActive5") = ComPort.Register(RowNumber, 84)
                        Row1("ControlAction5") = ComPort.Register(RowNumber, 86)
                        Row1("AutoTuneStatus5") = ComPort.Register(RowNumber, 88)
                        Row1("SourceValA5") = ComPort.Float(RowNumber, 45)
                        Row1("SourceFunctionC5") = ComPort.Register(RowNumber, 92)
                        Row1("SourceValC5") = ComPort.Float(RowNumber, 47)
                        Row1("PIDCrossOvr5") = ComPort.Register(RowNumber, 96)
                        Row1("PIDSet12COvr5") = ComPort.Float(RowNumber, 49)
                        Row1("PIDSet23COvr5") = ComPort.Float(RowNumber, 50)
                        Row1("PIDSet34COvr5") = ComPort.Float(RowNumber, 51)
                        Row1("PIDSet45COvr5") = ComPort.Float(RowNumber, 52)
                        Row1("PIDSetActive5") = ComPort.Register(RowNumber, 106)
                        Row1("HeatPBOuter25") = ComPort.Float(RowNumber, 54)
                        Row1("CoolPBOuter25") = ComPort.Float(RowNumber, 55)
                        Row1("IntegralOuter25") = ComPort.Float(RowNumber, 56)
                        Row1("DerivOuter25") = ComPort.Float(RowNumber, 57)
                        Row1("HeatPBOuter35") = ComPort.Float(RowNumber, 58)
                        Row1("CoolPBOuter35") = ComPort.Float(RowNumber, 59)
                    End If

                ' Loop 5 continued from handle 248. The loop 5 columns all reflect one cycle only
                ' after both blocks have been handled.
                Case 249
                    RowNumber = 249
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("IntegralOuter35") = ComPort.Float(RowNumber, 0)
                        Row1("DerivOuter35") = ComPort.Float(RowNumber, 1)
                        Row1("HeatPBOuter45") = ComPort.Float(RowNumber, 2)
                        Row1("CoolPBOuter45") = ComPort.Float(RowNumber, 3)
                        Row1("IntegralOuter45") = ComPort.Float(RowNumber, 4)
                        Row1("DerivOuter45") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPBOuter55") = ComPort.Float(RowNumber, 6)
                        Row1("CoolPBOuter55") = ComPort.Float(RowNumber, 7)
                        Row1("IntegralOuter55") = ComPort.Float(RowNumber, 8)
                        Row1("DerivOuter55") = ComPort.Float(RowNumber, 9)
                        Row1("NumPIDSets5") = ComPort.Register(RowNumber, 20)
                        Row1("TrueTuneEnable5") = ComPort.Register(RowNumber, 22)
                        Row1("ProfileEndAction5") = ComPort.Register(RowNumber, 24)
                        Row1("SourceValB5") = ComPort.Float(RowNumber, 13)
                        Row1("ControlLPModeIsOff5") = ComPort.Register(RowNumber, 28)
                        Row1("MonitorSP5") = ComPort.Float(RowNumber, 15)
                    End If

                ' Loop 6, since (250 − 244) \ 2 + 3 = 6, the last loop of the sequence.
                Case 250
                    RowNumber = 250
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("Cmode6") = ComPort.Register(RowNumber, 0)
                        Row1("HeatAlg6") = ComPort.Register(RowNumber, 2)
                        Row1("CoolAlg6") = ComPort.Register(RowNumber, 4)
                        Row1("Integral6") = ComPort.Float(RowNumber, 3)
                        Row1("Der6") = ComPort.Float(RowNumber, 4)
                        Row1("DeadBand6") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPB6") = ComPort.Float(RowNumber, 6)
                        Row1("OnOffHeatHys6") = ComPort.Float(RowNumber, 7)
                        Row1("CoolPB6") = ComPort.Float(RowNumber, 8)
                        Row1("OnOffCoolHys6") = ComPort.Float(RowNumber, 9)
                        Row1("AutoAg6") = ComPort.Register(RowNumber, 20)
                        Row1("AutoSP6") = ComPort.Float(RowNumber, 11)
                        Row1("AutoTune6") = ComPort.Register(RowNumber, 24)
                        Row1("TruTuneBD6") = ComPort.Register(RowNumber, 26)
                        Row1("TruTunGN6") = ComPort.Register(RowNumber, 28)
                        Row1("CoolOutputCv6") = ComPort.Register(RowNumber, 30)
                        Row1("OpenLpEnable6") = ComPort.Register(RowNumber, 32)
                        Row1("OpenLpTime6") = ComPort.Register(RowNumber, 34)
                        Row1("OpenLpDev6") = ComPort.Float(RowNumber, 18)
                        Row1("ControlLoopErr6") = ComPort.Register(RowNumber, 38)
                        Row1("ClearErr6") = ComPort.Register(RowNumber, 40)
                        Row1("PeltDelay6") = ComPort.Float(RowNumber, 21)
                        Row1("MinSP6") = ComPort.Float(RowNumber, 22)
                        Row1("MaxSP6") = ComPort.Float(RowNumber, 23)
                        Row1("MinManPwr6") = ComPort.Float(RowNumber, 24)
                        Row1("MaxManPwr6") = ComPort.Float(RowNumber, 25)
                        Row1("Setpoint6") = ComPort.Float(RowNumber, 26)
                        Row1("ManPwr6") = ComPort.Float(RowNumber, 27)
                        Row1("IdleSP6") = ComPort.Float(RowNumber, 28)
                        Row1("AutoToManPwr6") = ComPort.Register(RowNumber, 58)
                        Row1("InputErrPwr6") = ComPort.Register(RowNumber, 60)
                        Row1("FixedPwr6") = ComPort.Float(RowNumber, 31)
                        Row1("RampAction6") = ComPort.Register(RowNumber, 64)
                        Row1("RampScale6") = ComPort.Register(RowNumber, 66)
                        Row1("RampRate6") = ComPort.Float(RowNumber, 34)
                        Row1("RemoteSP6") = ComPort.Register(RowNumber, 70)
                        Row1("RemoteSPType6") = ComPort.Register(RowNumber, 72)
                        Row1("HeatPWR6") = ComPort.Float(RowNumber, 37)
                        Row1("CoolPWR6") = ComPort.Float(RowNumber, 38)
                        Row1("ControlLPOutputPWR6") = ComPort.Float(RowNumber, 39)
                        Row1("ClosedLPSP6") = ComPort.Float(RowNumber, 40)
                        Row1("OpenLPWKPWR6") = ComPort.Float(RowNumber, 41)
                        Row1("ControlModeActive6") = ComPort.Register(RowNumber, 84)
                        Row1("ControlAction6") = ComPort.Register(RowNumber, 86)
                        Row1("AutoTuneStatus6") = ComPort.Register(RowNumber, 88)
                        Row1("SourceValA6") = ComPort.Float(RowNumber, 45)
                        Row1("SourceFunctionC6") = ComPort.Register(RowNumber, 92)
                        Row1("SourceValC6") = ComPort.Float(RowNumber, 47)
                        Row1("PIDCrossOvr6") = ComPort.Register(RowNumber, 96)
                        Row1("PIDSet12COvr6") = ComPort.Float(RowNumber, 49)
                        Row1("PIDSet23COvr6") = ComPort.Float(RowNumber, 50)
                        Row1("PIDSet34COvr6") = ComPort.Float(RowNumber, 51)
                        Row1("PIDSet45COvr6") = ComPort.Float(RowNumber, 52)
                        Row1("PIDSetActive6") = ComPort.Register(RowNumber, 106)
                        Row1("HeatPBOuter26") = ComPort.Float(RowNumber, 54)
                        Row1("CoolPBOuter26") = ComPort.Float(RowNumber, 55)
                        Row1("IntegralOuter26") = ComPort.Float(RowNumber, 56)
                        Row1("DerivOuter26") = ComPort.Float(RowNumber, 57)
                        Row1("HeatPBOuter36") = ComPort.Float(RowNumber, 58)
                        Row1("CoolPBOuter36") = ComPort.Float(RowNumber, 59)
                    End If

                ' Handle 251 completes loop 6 and closes the timed sequence that handle 240
                ' opened.
                Case 251
                    RowNumber = 251
                    If ControlMain.WELVIMEXDataTable.Rows.Count > 0 Then
                        Row1("IntegralOuter36") = ComPort.Float(RowNumber, 0)
                        Row1("DerivOuter36") = ComPort.Float(RowNumber, 1)
                        Row1("HeatPBOuter46") = ComPort.Float(RowNumber, 2)
                        Row1("CoolPBOuter46") = ComPort.Float(RowNumber, 3)
                        Row1("IntegralOuter46") = ComPort.Float(RowNumber, 4)
                        Row1("DerivOuter46") = ComPort.Float(RowNumber, 5)
                        Row1("HeatPBOuter56") = ComPort.Float(RowNumber, 6)
                        Row1("CoolPBOuter56") = ComPort.Float(RowNumber, 7)
                        Row1("IntegralOuter56") = ComPort.Float(RowNumber, 8)
                        Row1("DerivOuter56") = ComPort.Float(RowNumber, 9)
                        Row1("NumPIDSets6") = ComPort.Register(RowNumber, 20)
                        Row1("TrueTuneEnable6") = ComPort.Register(RowNumber, 22)
                        Row1("ProfileEndAction6") = ComPort.Register(RowNumber, 24)
                        Row1("SourceValB6") = ComPort.Float(RowNumber, 13)
                        Row1("ControlLPModeIsOff6") = ComPort.Register(RowNumber, 28)
                        Row1("MonitorSP6") = ComPort.Float(RowNumber, 15)
                    End If
                    ' The elapsed time since the restart at handle 240 is stored in MaxTime4,
                    ' addressed through Main1 rather than the ControlMain argument. This runs
                    ' outside the row check, so it happens even when WELVIMEXDataTable is empty.
                    Main1.MaxTime4 = ControlMain.StopWatch4.ElapsedMilliseconds

                    ' MaxTimeOld4 keeps the longest time seen. With a stored peak of 180 ms, a 210
                    ' ms pass raises it to 210, and a later 150 ms pass leaves it at 210. Nothing
                    ' in this routine lowers it.
                    If Main1.MaxTime4 > Main1.MaxTimeOld4 Then
                        Main1.MaxTimeOld4 = Main1.MaxTime4
                    End If

                ' Handle 1000 is not a data block. It redraws the current-setpoint text on the
                ' main window and the SP cells of the overview grid, reading loop values directly
                ' from block 5 on the port. It acts only when F4ChannelNumber is 0; any other
                ' value makes the call do nothing.
                Case 1000
                    If SetupInfoTemp.F4ChannelNumber = 0 Then
                        Try
                            ' The profile counts as active when the status label reads exactly
                            ' Running or Paused and ProfileUsed is True. Any other label text
                            ' takes the Else branch. The test depends on that label text, which
                            ' this routine does not set.
                            If (ControlMain.ProfileStatusValue1.Text = "Running" Or ControlMain.ProfileStatusValue1.Text = "Paused") And SetupInfoTemp.ProfileUsed = True Then


                                ' Each PVnNumber equal to 1 shows loop 1's current setpoint, read
                                ' from Float 0 of block 5. When several PVs are set to 1, each
                                ' overwrites CurrentSetpoint1 in turn, so the highest-numbered
                                ' matching PV decides which unit suffix remains.
                                If SetupInfoTemp.PV1Number = 1 Then

                                    ' String.Format applies InputFormat to the float, and the unit
                                    ' is appended. With InputFormat "{0:0.0}", a reading of 25.46
                                    ' and Unit1 "C", the label shows 25.5C.
                                    ControlMain.CurSPValue1.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit1)
                                    ControlMain.CurrentSetpoint1.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit1)

                                End If
                                ' A PV2 mapped to loop 1 gets the same loop 1 reading in
                                ' CurSPValue2, with Unit2 as its suffix.
                                If SetupInfoTemp.PV2Number = 1 Then

                                    ControlMain.CurSPValue2.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit2)
                                    ' Here CurrentSetpoint1 is written with Unit2, so the loop 1
                                    ' label carries the unit of whichever mapped PV is written
                                    ' last.
                                    ControlMain.CurrentSetpoint1.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit2)

                                End If
                                If SetupInfoTemp.PV3Number = 1 Then

                                    ControlMain.CurSPValue3.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit3)
                                    ControlMain.CurrentSetpoint1.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit3)

                                End If
                                If SetupInfoTemp.PV4Number = 1 Then

                                    ControlMain.CurSPValue4.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit4)
                                    ControlMain.CurrentSetpoint1.Text = (String.Format(InputFormat, ComPort.Float(5, 0)) & SetupInfoTemp.Unit4)

                                End If

                                ' After the labels are set, the grid row for this controller gets
                                ' its SP1 cell set to label text, an equals sign and the current
                                ' value. If CurSPLbl1 reads Temp, the cell becomes Temp=25.5C.
                                ' Each PV has its own Try, so a failed cell write for one PV does
                                ' not stop the next.
                                If SetupInfoTemp.PV1Number = 1 Then
                                    Try
                                        ' The SP1 cell is written only when the PV1 cell of the
                                        ' same row holds a value, so a row with no first process
                                        ' value keeps its SP1 cell as it was.
                                        If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue1.Text

                                        End If

                                    Catch ex As Exception
                                    End Try

                                End If
                                If SetupInfoTemp.PV2Number = 1 Then
                                    Try
                                        ' For a PV2 mapped to loop 1, the SP1 cell joins CurSPLbl1
                                        ' with CurSPValue2. The text before the equals sign comes
                                        ' from the loop 1 label whichever PV supplied the value.
                                        If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue2.Text

                                        End If

                                    Catch ex As Exception
                                    End Try

                                End If
                                If SetupInfoTemp.PV3Number = 1 Then
                                    Try
                                        If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue3.Text

                                        End If

                                    Catch ex As Exception
                                    End Try

                                End If
                                If SetupInfoTemp.PV4Number = 1 Then
                                    Try
                                        If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                            MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue4.Text

                                        End If

                                    Catch ex As Exception
                                    End Try

                                End If

                            Else
                                ' With no active profile, RampEnabled1 decides the text. While
                                ' ramping, CurrentSetpoint1 shows dashes, and the grid gets the
                                ' CurSPValue labels as they stand; this branch does not recompute
                                ' them.
                                If ControlMain.RampEnabled1 = True Then

                                    ControlMain.CurrentSetpoint1.Text = "----"
                                    If SetupInfoTemp.PV1Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue1.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV2Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue2.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If

                                    If SetupInfoTemp.PV3Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue3.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV4Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue4.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                Else
                                    ' Without a ramp, the current setpoint is taken to be the set
                                    ' value. SPValue1 is copied into CurSPValue1 and SP1Value, and
                                    ' the grid cells are filled from the SPValue labels instead of
                                    ' CurSPValue.
                                    ControlMain.CurrentSetpoint1.Text = "----"
                                    ControlMain.CurSPValue1.Text = ControlMain.SPValue1.Text
                                    ControlMain.SP1Value.Text = ControlMain.SPValue1.Text
                                    If SetupInfoTemp.PV1Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.SPValue1.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV2Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.SPValue2.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If

                                    If SetupInfoTemp.PV3Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.SPValue3.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV4Number = 1 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV1").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP1").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.SPValue4.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If

                            End If

                            ' The same choice is made for loop 2, reading Float 1 of block 5 and
                            ' writing CurrentSetpoint2 for each PV whose number is 2. The test
                            ' reads the same label and flag as above, so both halves take matching
                            ' branches within one call.
                            If (ControlMain.ProfileStatusValue1.Text = "Running" Or ControlMain.ProfileStatusValue1.Text = "Paused") And SetupInfoTemp.ProfileUsed = True Then

                                If SetupInfoTemp.PV2Number = 2 Then

                                    ' Float(5, 1) holds loop 2's value. With InputFormat "{0:0.0}"
                                    ' and Unit2 "C", a reading of 99.96 shows as 100.0C.
                                    ControlMain.CurSPValue2.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit2)
                                    ControlMain.CurrentSetpoint2.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit2)

                                End If
                                If SetupInfoTemp.PV3Number = 2 Then

                                    ControlMain.CurSPValue3.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit3)
                                    ControlMain.CurrentSetpoint2.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit3)

                                End If
                                If SetupInfoTemp.PV4Number = 2 Then

                                    ControlMain.CurSPValue4.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit4)
                                    ControlMain.CurrentSetpoint2.Text = (String.Format(InputFormat, ComPort.Float(5, 1)) & SetupInfoTemp.Unit4)

                                End If
                            Else
                                ' While ramping, CurrentSetpoint2 shows dashes, and the SP2 grid
                                ' cell gets the CurSPValue label of each PV mapped to 2.
                                If ControlMain.RampEnabled2 = True Then

                                    ControlMain.CurrentSetpoint2.Text = "----"
                                    If ControlMain.RampEnabled2 = False And ControlMain.ProfileStatusValue1.Text <> "Profile Status" Then
                                        ControlMain.CurSPValue2.Text = ControlMain.SPValue2.Text
                                    End If

                                    ' A PV1 mapped to loop 2 writes CurSPLbl1 and CurSPValue1 into
                                    ' SP2, while PV2 to PV4 pair CurSPLbl2 with their own value
                                    ' label.
                                    If SetupInfoTemp.PV1Number = 2 Then
                                        Try
                                            ' SP2 is written only when the PV2 cell of the row is
                                            ' non-empty, the same rule that ties SP1 to PV1.
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.CurSPValue1.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV2Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl2.Text & "=" & ControlMain.CurSPValue2.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV3Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl2.Text & "=" & ControlMain.CurSPValue3.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV4Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl2.Text & "=" & ControlMain.CurSPValue4.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                Else
                                    ' Without a ramp, the SP2 cell is built from the SPValue label
                                    ' of the matching PV, each paired with the CurSPLbl label of
                                    ' the same number.
                                    ControlMain.CurrentSetpoint2.Text = "----"
                                    ControlMain.CurSPValue2.Text = ControlMain.SPValue2.Text
                                    If SetupInfoTemp.PV1Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl1.Text & "=" & ControlMain.SPValue1.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV2Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl2.Text & "=" & ControlMain.SPValue2.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV3Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl3.Text & "=" & ControlMain.SPValue3.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                    If SetupInfoTemp.PV4Number = 2 Then
                                        Try
                                            If MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("PV2").Value <> "" Then
                                                MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).Cells("SP2").Value() = ControlMain.CurSPLbl4.Text & "=" & ControlMain.SPValue4.Text

                                            End If

                                        Catch ex As Exception
                                        End Try

                                    End If
                                End If

                            End If
                        Catch ex As Exception

                        End Try

                        ' Handle 1000 also samples StopWatch4 into MaxTime4 and can raise the
                        ' stored peak in MaxTimeOld4. This runs after the Try, so it happens even
                        ' when the label update failed. If handle 232 has already stopped the
                        ' watch, the value is the frozen elapsed time.
                        Main1.MaxTime4 = ControlMain.StopWatch4.ElapsedMilliseconds

                        ' Same peak rule as at handle 251: MaxTimeOld4 only moves up, for example
                        ' staying at 210 when this sample is 150.
                        If Main1.MaxTime4 > Main1.MaxTimeOld4 Then
                            Main1.MaxTimeOld4 = Main1.MaxTime4
                        End If
                    End If
            End Select

        End If

    End Sub
End Class
