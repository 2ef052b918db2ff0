Imports System.IO
Imports Profile.Utility.Utility
Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes the controller on the grid's current row. It runs only after two guards and a Yes to
    ''' the confirmation, then clears the timers, connection, files, tab and grid row tied to that
    ''' row. The zero-based row index picks one of fifty numbered slots through Select Case a + 1.
    ''' That slot's four timers are disabled, its AxMbaxp connection is closed where its tests
    ''' allow, its existence flag is cleared, and its SetupInfo and ControlMain objects are replaced
    ''' with new ones. The same index is then passed to Delete.WELVIMEXFile and Delete.WELVIMEXDataFile, and
    ''' the tab captioned with the row's name is removed. The row is deleted if it is last and
    ''' blanked in place otherwise. When no controller row remains, the settings files are deleted
    ''' and the menus return to their no-controller state; otherwise RefreshBtn is clicked.
    ''' </summary>
    Private Sub RemoveSelectedWELVIMEXFromNetworkToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveWELVIMEXMenuItem.Click
        ' ***  subroutine to allow the user to remove a WELVIMEX(, F4 Legacy) or PM Controller from Network  ***

        Dim a As Integer
        ' Holds the row's WELVIMEXName value so it can be compared with tab captions. It is read before
        ' the row is removed or blanked further down, because either of those would lose it.
        Dim TempStr As String
        ' Tab index for the caption search. The loop starts it at 1, so tab 0 is never compared
        ' and never removed by this handler.
        Dim i As Integer

        ' If CurrentRow is Nothing, reading its Index throws before any timer, connection, file or
        ' grid state is touched, and control passes to the Catch block below.
        Try
            ' With no rows in the grid the whole body is skipped. No prompt appears and nothing
            ' changes.
            If DataGridView1.Rows.Count <> 0 Then
                ' Index is the zero-based position of the current row, and a is used three ways
                ' below. a + 1 selects the slot, a itself goes to the Delete calls, and a
                ' addresses the grid row. Example: the third row gives a = 2, slot 3
                ' (ControlMain3, SetupInfo3, AxMbaxp3) and Delete.WELVIMEXFile(2).
                a = DataGridView1.CurrentRow.Index
                a = DataGridView1.CurrentRow.Index
                ' The cell value is compared as a string, and in that comparison a Value of
                ' Nothing also equals "". Rows blanked by an earlier removal, whose cells were set
                ' to Nothing by the loop near the end of this handler, are therefore refused here
                ' as empty. The handler leaves before the confirmation is shown.
                If DataGridView1.Rows(a).Cells("WelvimexName").Value = "" Then
                    System.Windows.Forms.MessageBox.Show("You have selected an empty row!  Please select a non empty row to delete")
                    Exit Sub
                End If
                ' Only an explicit Yes continues. No, or closing the box, returns before any
                ' timer, connection, file or grid change, so cancelling leaves every slot exactly
                ' as it was.
                If MsgBox("Are you sure you want to remove the selected WELVIMEX, Legacy F4 or PM Controller?  All configuration settings will be lost!", MsgBoxStyle.YesNo, "Remove WELVIMEX/F4 Message") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
                ' Shifts the zero-based row index to slot numbers 1 through 50, and each case
                ' touches only the fields carrying its number. An index of 50 or more matches no
                ' case, so no slot state is reset. The file deletion, tab removal and grid update
                ' after the Select still run for that index.
                Select Case a + 1
                    Case 1
                        ' The four timers are disabled before the connection is closed and before
                        ' the objects are replaced. This way no further Tick events are raised for
                        ' this slot's ControlMain while its link and settings are being torn down.
                        ' Every case starts this way.
                        ControlMain1.ArrayTimer.Enabled = False
                        ControlMain1.DataTimer.Enabled = False
                        ControlMain1.ChartTimer.Enabled = False
                        ControlMain1.AlarmTimer.Enabled = False

                        ' Slot 1 hides its status label before either test, so the label ends up
                        ' hidden whichever branch below runs.
                        ComStatusLbl1.Visible = False
                        ' An F4ChannelNumber of 0 is one of two conditions under which this slot's
                        ' connection is closed and its existence flag cleared. The address test
                        ' that follows is the other, and the two are checked independently.
                        If SetupInfo1.F4ChannelNumber = 0 Then
                            ControllerExists1 = False
                            ' Closes the slot's AxMbaxp link and blanks the status label text
                            ' together, so the label does not keep showing the old connection
                            ' state.
                            AxMbaxp1.CloseConnection()
                            ComStatusLbl1.Text = ""
                        End If
                        ' VB's Or evaluates both Contains calls every time, and String.Contains is
                        ' case-sensitive, so only the exact words Slave or Server match. When an
                        ' address matches and the channel is also 0, CloseConnection is called a
                        ' second time and the flag is cleared again.
                        If SetupInfo1.IPAddress.ToString.Contains("Slave") Or SetupInfo1.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp1.CloseConnection()
                            ControllerExists1 = False
                            ' RemoveArray.Item receives this slot's SetupInfo, the row index a and
                            ' the slot's port array. LastSerialComs1 is then read from element 0
                            ' of that same array, so it holds whatever the call has left in that
                            ' position.
                            RemoveArray.Item(SetupInfo1, a, ComPortArray1)
                            LastSerialComs1 = ComPortArray1(0)
                        End If
                        ' New SetupInfo and Main1 instances replace the old ones, so the slot
                        ' starts from defaults if it is used again. The old ControlMain's timers
                        ' were disabled above before its reference is dropped here.
                        SetupInfo1 = New SetupInfo()
                        ControlMain1 = New Main1()
                    ' Second grid row, a = 1. Teardown matches slot 1, except that the status
                    ' label is hidden after the channel test rather than before it; the label's
                    ' final state is the same.
                    Case 2
                        ControlMain2.ArrayTimer.Enabled = False
                        ControlMain2.DataTimer.Enabled = False
                        ControlMain2.ChartTimer.Enabled = False
                        ControlMain2.AlarmTimer.Enabled = False

                        ' For slots 2, 3 and 5 through 12 the channel-0 branch closes the link and
                        ' clears the label text. The label is then hidden unconditionally on the
                        ' next step.
                        If SetupInfo2.F4ChannelNumber = 0 Then
                            ControllerExists2 = False
                            AxMbaxp2.CloseConnection()
                            ComStatusLbl2.Text = ""
                        End If
                        ComStatusLbl2.Visible = False
                        If SetupInfo2.IPAddress.ToString.Contains("Slave") Or SetupInfo2.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp2.CloseConnection()
                            ControllerExists2 = False
                            ' The index passed here is still the raw row index, 1 for this slot,
                            ' not the slot number 2.
                            RemoveArray.Item(SetupInfo2, a, ComPortArray2)
                            LastSerialComs2 = ComPortArray2(0)
                        End If
                        SetupInfo2 = New SetupInfo()
                        ControlMain2 = New Main1()
                    ' Third grid row, a = 2. The Delete calls after the Select will receive 2,
                    ' because they take the raw index rather than the slot number.
                    Case 3
                        ControlMain3.ArrayTimer.Enabled = False
                        ControlMain3.DataTimer.Enabled = False
                        ControlMain3.ChartTimer.Enabled = False
                        ControlMain3.AlarmTimer.Enabled = False
                        If SetupInfo3.F4ChannelNumber = 0 Then
                            ControllerExists3 = False
                            AxMbaxp3.CloseConnection()
                            ComStatusLbl3.Text = ""
                        End If
                        ComStatusLbl3.Visible = False
                        If SetupInfo3.IPAddress.ToString.Contains("Slave") Or SetupInfo3.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp3.CloseConnection()
                            ControllerExists3 = False
                            RemoveArray.Item(SetupInfo3, a, ComPortArray3)
                            LastSerialComs3 = ComPortArray3(0)
                        End If
                        SetupInfo3 = New SetupInfo()
                        ControlMain3 = New Main1()
                    ' Fourth grid row, a = 3. This slot differs from its neighbours in how the
                    ' AxMbaxp control is handled.
                    Case 4
                        ControlMain4.ArrayTimer.Enabled = False
                        ControlMain4.DataTimer.Enabled = False
                        ControlMain4.ChartTimer.Enabled = False
                        ControlMain4.AlarmTimer.Enabled = False

                        ' For slot 4 the channel-0 branch sets AxMbaxp4.Enabled to False instead
                        ' of closing the link. Closing is left to the unconditional call that
                        ' follows.
                        If SetupInfo4.F4ChannelNumber = 0 Then
                            ControllerExists4 = False
                            AxMbaxp4.Enabled = False
                            ComStatusLbl4.Text = ""
                        End If
                        ' Slot 4 closes its connection whatever the channel number or address. It
                        ' is the only slot in this Select whose link is always closed.
                        AxMbaxp4.CloseConnection()
                        ComStatusLbl4.Visible = False
                        ' A matching address closes the slot 4 link a second time and clears the
                        ' flag. The flag is therefore left True only when the channel is nonzero
                        ' and the address holds neither word.
                        If SetupInfo4.IPAddress.ToString.Contains("Slave") Or SetupInfo4.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp4.CloseConnection()
                            ControllerExists4 = False
                            RemoveArray.Item(SetupInfo4, a, ComPortArray4)
                            LastSerialComs4 = ComPortArray4(0)
                        End If
                        SetupInfo4 = New SetupInfo()
                        ControlMain4 = New Main1()
                    ' Fifth grid row, a = 4. Same pattern as slots 2 and 3: the channel test, then
                    ' the label is hidden, then the address test.
                    Case 5
                        ControlMain5.ArrayTimer.Enabled = False
                        ControlMain5.DataTimer.Enabled = False
                        ControlMain5.ChartTimer.Enabled = False
                        ControlMain5.AlarmTimer.Enabled = False

                        If SetupInfo5.F4ChannelNumber = 0 Then
                            ControllerExists5 = False
                            AxMbaxp5.CloseConnection()
                            ComStatusLbl5.Text = ""
                        End If
                        ComStatusLbl5.Visible = False
                        If SetupInfo5.IPAddress.ToString.Contains("Slave") Or SetupInfo5.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp5.CloseConnection()
                            ControllerExists5 = False
                            RemoveArray.Item(SetupInfo5, a, ComPortArray5)
                            LastSerialComs5 = ComPortArray5(0)
                        End If
                        SetupInfo5 = New SetupInfo()
                        ControlMain5 = New Main1()
                    ' Sixth grid row, a = 5. The teardown order here (timers, channel test, label
                    ' hidden, address test, new objects) repeats unchanged through slot 12.
                    Case 6
                        ControlMain6.ArrayTimer.Enabled = False
                        ControlMain6.DataTimer.Enabled = False
                        ControlMain6.ChartTimer.Enabled = False
                        ControlMain6.AlarmTimer.Enabled = False

                        If SetupInfo6.F4ChannelNumber = 0 Then
                            ControllerExists6 = False
                            AxMbaxp6.CloseConnection()
                            ComStatusLbl6.Text = ""
                        End If
                        ComStatusLbl6.Visible = False
                        If SetupInfo6.IPAddress.ToString.Contains("Slave") Or SetupInfo6.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp6.CloseConnection()
                            ControllerExists6 = False
                            RemoveArray.Item(SetupInfo6, a, ComPortArray6)
                            LastSerialComs6 = ComPortArray6(0)
                        End If
                        SetupInfo6 = New SetupInfo()
                        ControlMain6 = New Main1()
                    Case 7
                        ControlMain7.ArrayTimer.Enabled = False
                        ControlMain7.DataTimer.Enabled = False
                        ControlMain7.ChartTimer.Enabled = False
                        ControlMain7.AlarmTimer.Enabled = False

                        If SetupInfo7.F4ChannelNumber = 0 Then
                            ControllerExists7 = False
                            AxMbaxp7.CloseConnection()
                            ComStatusLbl7.Text = ""
                        End If
                        ComStatusLbl7.Visible = False
                        If SetupInfo7.IPAddress.ToString.Contains("Slave") Or SetupInfo7.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp7.CloseConnection()
                            ControllerExists7 = False
                            RemoveArray.Item(SetupInfo7, a, ComPortArray7)
                            LastSerialComs7 = ComPortArray7(0)
                        End If
                        SetupInfo7 = New SetupInfo()
                        ControlMain7 = New Main1()
                    Case 8
                        ControlMain8.ArrayTimer.Enabled = False
                        ControlMain8.DataTimer.Enabled = False
                        ControlMain8.ChartTimer.Enabled = False
                        ControlMain8.AlarmTimer.Enabled = False

                        If SetupInfo8.F4ChannelNumber = 0 Then
                            ControllerExists8 = False
                            AxMbaxp8.CloseConnection()
                            ComStatusLbl8.Text = ""
                        End If
                        ComStatusLbl8.Visible = False
                        If SetupInfo8.IPAddress.ToString.Contains("Slave") Or SetupInfo8.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp8.CloseConnection()
                            ControllerExists8 = False
                            RemoveArray.Item(SetupInfo8, a, ComPortArray8)
                            LastSerialComs8 = ComPortArray8(0)
                        End If
                        SetupInfo8 = New SetupInfo()
                        ControlMain8 = New Main1()
                    ' Ninth grid row, a = 8. Delete.WELVIMEXFile and Delete.WELVIMEXDataFile will later
                    ' receive CShort(8).
                    Case 9
                        ControlMain9.ArrayTimer.Enabled = False
                        ControlMain9.DataTimer.Enabled = False
                        ControlMain9.ChartTimer.Enabled = False
                        ControlMain9.AlarmTimer.Enabled = False

                        If SetupInfo9.F4ChannelNumber = 0 Then
                            ControllerExists9 = False
                            AxMbaxp9.CloseConnection()
                            ComStatusLbl9.Text = ""
                        End If
                        ComStatusLbl9.Visible = False
                        If SetupInfo9.IPAddress.ToString.Contains("Slave") Or SetupInfo9.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp9.CloseConnection()
                            ControllerExists9 = False
                            RemoveArray.Item(SetupInfo9, a, ComPortArray9)
                            LastSerialComs9 = ComPortArray9(0)
                        End If
                        SetupInfo9 = New SetupInfo()
                        ControlMain9 = New Main1()
                    ' Tenth grid row, a = 9. The slot number is always one more than the index
                    ' passed to RemoveArray.Item and to the Delete calls.
                    Case 10
                        ControlMain10.ArrayTimer.Enabled = False
                        ControlMain10.DataTimer.Enabled = False
                        ControlMain10.ChartTimer.Enabled = False
                        ControlMain10.AlarmTimer.Enabled = False

                        If SetupInfo10.F4ChannelNumber = 0 Then
                            ControllerExists10 = False
                            AxMbaxp10.CloseConnection()
                            ComStatusLbl10.Text = ""
                        End If
                        ComStatusLbl10.Visible = False
                        If SetupInfo10.IPAddress.ToString.Contains("Slave") Or SetupInfo10.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp10.CloseConnection()
                            ControllerExists10 = False
                            RemoveArray.Item(SetupInfo10, a, ComPortArray10)
                            LastSerialComs10 = ComPortArray10(0)
                        End If
                        SetupInfo10 = New SetupInfo()
                        ControlMain10 = New Main1()
                    Case 11
                        ControlMain11.ArrayTimer.Enabled = False
                        ControlMain11.DataTimer.Enabled = False
                        ControlMain11.ChartTimer.Enabled = False
                        ControlMain11.AlarmTimer.Enabled = False

                        If SetupInfo11.F4ChannelNumber = 0 Then
                            ControllerExists11 = False
                            AxMbaxp11.CloseConnection()
                            ComStatusLbl11.Text = ""
                        End If
                        ComStatusLbl11.Visible = False
                        If SetupInfo11.IPAddress.ToString.Contains("Slave") Or SetupInfo11.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp11.CloseConnection()
                            ControllerExists11 = False
                            RemoveArray.Item(SetupInfo11, a, ComPortArray11)
                            LastSerialComs11 = ComPortArray11(0)
                        End If
                        SetupInfo11 = New SetupInfo()
                        ControlMain11 = New Main1()
                    ' Twelfth grid row, a = 11. This is the last slot whose status label is both
                    ' blanked and hidden after the channel test.
                    Case 12
                        ControlMain12.ArrayTimer.Enabled = False
                        ControlMain12.DataTimer.Enabled = False
                        ControlMain12.ChartTimer.Enabled = False
                        ControlMain12.AlarmTimer.Enabled = False

                        If SetupInfo12.F4ChannelNumber = 0 Then
                            ControllerExists12 = False
                            AxMbaxp12.CloseConnection()
                            ComStatusLbl12.Text = ""
                        End If
                        ComStatusLbl12.Visible = False
                        If SetupInfo12.IPAddress.ToString.Contains("Slave") Or SetupInfo12.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp12.CloseConnection()
                            ControllerExists12 = False
                            RemoveArray.Item(SetupInfo12, a, ComPortArray12)
                            LastSerialComs12 = ComPortArray12(0)
                        End If
                        SetupInfo12 = New SetupInfo()
                        ControlMain12 = New Main1()
                    ' Thirteenth grid row, a = 12. Like slot 1, this slot hides its status label
                    ' before the channel test, so the label is hidden on every path.
                    Case 13
                        ControlMain13.ArrayTimer.Enabled = False
                        ControlMain13.DataTimer.Enabled = False
                        ControlMain13.ChartTimer.Enabled = False
                        ControlMain13.AlarmTimer.Enabled = False

                        ComStatusLbl13.Visible = False
                        If SetupInfo13.F4ChannelNumber = 0 Then
                            ControllerExists13 = False
                            AxMbaxp13.CloseConnection()
                            ComStatusLbl13.Text = ""
                        End If

                        If SetupInfo13.IPAddress.ToString.Contains("Slave") Or SetupInfo13.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp13.CloseConnection()
                            ControllerExists13 = False
                            RemoveArray.Item(SetupInfo13, a, ComPortArray13)
                            LastSerialComs13 = ComPortArray13(0)
                        End If
                        SetupInfo13 = New SetupInfo()
                        ControlMain13 = New Main1()
                    ' Fourteenth grid row, a = 13. Slots 14 and 15 blank the label text when the
                    ' channel is 0 but never change its Visible setting.
                    Case 14
                        ControlMain14.ArrayTimer.Enabled = False
                        ControlMain14.DataTimer.Enabled = False
                        ControlMain14.ChartTimer.Enabled = False
                        ControlMain14.AlarmTimer.Enabled = False

                        ' A nonzero channel number leaves the label text of slots 14 and 15
                        ' unchanged. In that case only the address test below can close the link.
                        If SetupInfo14.F4ChannelNumber = 0 Then
                            ControllerExists14 = False
                            AxMbaxp14.CloseConnection()
                            ComStatusLbl14.Text = ""
                        End If
                        If SetupInfo14.IPAddress.ToString.Contains("Slave") Or SetupInfo14.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp14.CloseConnection()
                            ControllerExists14 = False
                            RemoveArray.Item(SetupInfo14, a, ComPortArray14)
                            LastSerialComs14 = ComPortArray14(0)
                        End If
                        SetupInfo14 = New SetupInfo()
                        ControlMain14 = New Main1()
                    Case 15
                        ControlMain15.ArrayTimer.Enabled = False
                        ControlMain15.DataTimer.Enabled = False
                        ControlMain15.ChartTimer.Enabled = False
                        ControlMain15.AlarmTimer.Enabled = False

                        If SetupInfo15.F4ChannelNumber = 0 Then
                            ControllerExists15 = False
                            AxMbaxp15.CloseConnection()
                            ComStatusLbl15.Text = ""
                        End If
                        If SetupInfo15.IPAddress.ToString.Contains("Slave") Or SetupInfo15.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp15.CloseConnection()
                            ControllerExists15 = False
                            RemoveArray.Item(SetupInfo15, a, ComPortArray15)
                            LastSerialComs15 = ComPortArray15(0)
                        End If
                        SetupInfo15 = New SetupInfo()
                        ControlMain15 = New Main1()
                    ' Sixteenth grid row, a = 15. From slot 16 through slot 25 no status label is
                    ' touched; only the timers, connection, flag, port array and objects are
                    ' handled.
                    Case 16
                        ControlMain16.ArrayTimer.Enabled = False
                        ControlMain16.DataTimer.Enabled = False
                        ControlMain16.ChartTimer.Enabled = False
                        ControlMain16.AlarmTimer.Enabled = False

                        ' Slots 16 to 25 keep the independent channel test and address test.
                        ' Either one alone closes the link and clears the flag.
                        If SetupInfo16.F4ChannelNumber = 0 Then
                            ControllerExists16 = False
                            AxMbaxp16.CloseConnection()
                        End If
                        If SetupInfo16.IPAddress.ToString.Contains("Slave") Or SetupInfo16.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp16.CloseConnection()
                            ControllerExists16 = False
                            RemoveArray.Item(SetupInfo16, a, ComPortArray16)
                            LastSerialComs16 = ComPortArray16(0)
                        End If
                        SetupInfo16 = New SetupInfo()
                        ControlMain16 = New Main1()
                    Case 17
                        ControlMain17.ArrayTimer.Enabled = False
                        ControlMain17.DataTimer.Enabled = False
                        ControlMain17.ChartTimer.Enabled = False
                        ControlMain17.AlarmTimer.Enabled = False

                        If SetupInfo17.F4ChannelNumber = 0 Then
                            ControllerExists17 = False
                            AxMbaxp17.CloseConnection()
                        End If
                        If SetupInfo17.IPAddress.ToString.Contains("Slave") Or SetupInfo17.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp17.CloseConnection()
                            ControllerExists17 = False
                            RemoveArray.Item(SetupInfo17, a, ComPortArray17)
                            LastSerialComs17 = ComPortArray17(0)
                        End If
                        SetupInfo17 = New SetupInfo()
                        ControlMain17 = New Main1()
                    Case 18
                        ControlMain18.ArrayTimer.Enabled = False
                        ControlMain18.DataTimer.Enabled = False
                        ControlMain18.ChartTimer.Enabled = False
                        ControlMain18.AlarmTimer.Enabled = False
                        If SetupInfo18.F4ChannelNumber = 0 Then
                            ControllerExists18 = False
                            AxMbaxp18.CloseConnection()
                        End If
                        If SetupInfo18.IPAddress.ToString.Contains("Slave") Or SetupInfo18.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp18.CloseConnection()
                            ControllerExists18 = False
                            RemoveArray.Item(SetupInfo18, a, ComPortArray18)
                            LastSerialComs18 = ComPortArray18(0)
                        End If
                        SetupInfo18 = New SetupInfo()
                        ControlMain18 = New Main1()
                    Case 19
                        ControlMain19.ArrayTimer.Enabled = False
                        ControlMain19.DataTimer.Enabled = False
                        ControlMain19.ChartTimer.Enabled = False
                        ControlMain19.AlarmTimer.Enabled = False
                        If SetupInfo19.F4ChannelNumber = 0 Then
                            ControllerExists19 = False
                            AxMbaxp19.CloseConnection()
                        End If
                        If SetupInfo19.IPAddress.ToString.Contains("Slave") Or SetupInfo19.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp19.CloseConnection()
                            ControllerExists19 = False
                            RemoveArray.Item(SetupInfo19, a, ComPortArray19)
                            LastSerialComs19 = ComPortArray19(0)
                        End If
                        SetupInfo19 = New SetupInfo()
                        ControlMain19 = New Main1()
                    ' Twentieth grid row, a = 19. The handling matches slots 16 to 25, with no
                    ' label step.
                    Case 20
                        ControlMain20.ArrayTimer.Enabled = False
                        ControlMain20.DataTimer.Enabled = False
                        ControlMain20.ChartTimer.Enabled = False
                        ControlMain20.AlarmTimer.Enabled = False
                        If SetupInfo20.F4ChannelNumber = 0 Then
                            ControllerExists20 = False
                            AxMbaxp20.CloseConnection()
                        End If
                        If SetupInfo20.IPAddress.ToString.Contains("Slave") Or SetupInfo20.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp20.CloseConnection()
                            ControllerExists20 = False
                            RemoveArray.Item(SetupInfo20, a, ComPortArray20)
                            LastSerialComs20 = ComPortArray20(0)
                        End If
                        SetupInfo20 = New SetupInfo()
                        ControlMain20 = New Main1()
                    Case 21
                        ControlMain21.ArrayTimer.Enabled = False
                        ControlMain21.DataTimer.Enabled = False
                        ControlMain21.ChartTimer.Enabled = False
                        ControlMain21.AlarmTimer.Enabled = False
                        If SetupInfo21.F4ChannelNumber = 0 Then
                            ControllerExists21 = False
                            AxMbaxp21.CloseConnection()
                        End If
                        If SetupInfo21.IPAddress.ToString.Contains("Slave") Or SetupInfo21.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp21.CloseConnection()
                            ControllerExists21 = False
                            RemoveArray.Item(SetupInfo21, a, ComPortArray21)
                            LastSerialComs21 = ComPortArray21(0)
                        End If
                        SetupInfo21 = New SetupInfo()
                        ControlMain21 = New Main1()
                    Case 22
                        ControlMain22.ArrayTimer.Enabled = False
                        ControlMain22.DataTimer.Enabled = False
                        ControlMain22.ChartTimer.Enabled = False
                        ControlMain22.AlarmTimer.Enabled = False
                        If SetupInfo22.F4ChannelNumber = 0 Then
                            ControllerExists22 = False
                            AxMbaxp22.CloseConnection()
                        End If
                        If SetupInfo22.IPAddress.ToString.Contains("Slave") Or SetupInfo22.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp22.CloseConnection()
                            ControllerExists22 = False
                            RemoveArray.Item(SetupInfo22, a, ComPortArray22)
                            LastSerialComs22 = ComPortArray22(0)
                        End If
                        SetupInfo22 = New SetupInfo()
                        ControlMain22 = New Main1()
                    Case 23
                        ControlMain23.ArrayTimer.Enabled = False
                        ControlMain23.DataTimer.Enabled = False
                        ControlMain23.ChartTimer.Enabled = False
                        ControlMain23.AlarmTimer.Enabled = False
                        If SetupInfo23.F4ChannelNumber = 0 Then
                            ControllerExists23 = False
                            AxMbaxp23.CloseConnection()
                        End If
                        If SetupInfo23.IPAddress.ToString.Contains("Slave") Or SetupInfo23.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp23.CloseConnection()
                            ControllerExists23 = False
                            RemoveArray.Item(SetupInfo23, a, ComPortArray23)
                            LastSerialComs23 = ComPortArray23(0)
                        End If
                        SetupInfo23 = New SetupInfo()
                        ControlMain23 = New Main1()
                    Case 24
                        ControlMain24.ArrayTimer.Enabled = False
                        ControlMain24.DataTimer.Enabled = False
                        ControlMain24.ChartTimer.Enabled = False
                        ControlMain24.AlarmTimer.Enabled = False
                        If SetupInfo24.F4ChannelNumber = 0 Then
                            ControllerExists24 = False
                            AxMbaxp24.CloseConnection()
                        End If
                        If SetupInfo24.IPAddress.ToString.Contains("Slave") Or SetupInfo24.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp24.CloseConnection()
                            ControllerExists24 = False
                            RemoveArray.Item(SetupInfo24, a, ComPortArray24)
                            LastSerialComs24 = ComPortArray24(0)
                        End If
                        SetupInfo24 = New SetupInfo()
                        ControlMain24 = New Main1()
                    ' Twenty-fifth grid row, a = 24. This is the last slot whose channel test
                    ' stands on its own outside the address test.
                    Case 25
                        ControlMain25.ArrayTimer.Enabled = False
                        ControlMain25.DataTimer.Enabled = False
                        ControlMain25.ChartTimer.Enabled = False
                        ControlMain25.AlarmTimer.Enabled = False
                        If SetupInfo25.F4ChannelNumber = 0 Then
                            ControllerExists25 = False
                            AxMbaxp25.CloseConnection()
                        End If
                        If SetupInfo25.IPAddress.ToString.Contains("Slave") Or SetupInfo25.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp25.CloseConnection()
                            ControllerExists25 = False
                            RemoveArray.Item(SetupInfo25, a, ComPortArray25)
                            LastSerialComs25 = ComPortArray25(0)
                        End If
                        SetupInfo25 = New SetupInfo()
                        ControlMain25 = New Main1()
                    ' Twenty-sixth grid row, a = 25. In slots 26 and 27 the channel test is nested
                    ' inside the address test.
                    Case 26
                        ControlMain26.ArrayTimer.Enabled = False
                        ControlMain26.DataTimer.Enabled = False
                        ControlMain26.ChartTimer.Enabled = False
                        ControlMain26.AlarmTimer.Enabled = False
                        ' For slots 26 and 27, an address without Slave or Server skips the whole
                        ' block, even when F4ChannelNumber is 0. Only the timers stop and the
                        ' objects are replaced, and ControllerExists26 keeps its value.
                        If SetupInfo26.IPAddress.ToString.Contains("Slave") Or SetupInfo26.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp26.CloseConnection()
                            ' Within a Slave or Server address, the existence flag is cleared only
                            ' when the channel is also 0. A nonzero channel closes the link but
                            ' leaves the flag as it was.
                            If SetupInfo26.F4ChannelNumber = 0 Then
                                ControllerExists26 = False
                                AxMbaxp26.CloseConnection()
                            End If
                            RemoveArray.Item(SetupInfo26, a, ComPortArray26)
                            LastSerialComs26 = ComPortArray26(0)
                        End If
                        SetupInfo26 = New SetupInfo()
                        ControlMain26 = New Main1()
                    Case 27
                        ControlMain27.ArrayTimer.Enabled = False
                        ControlMain27.DataTimer.Enabled = False
                        ControlMain27.ChartTimer.Enabled = False
                        ControlMain27.AlarmTimer.Enabled = False
                        If SetupInfo27.IPAddress.ToString.Contains("Slave") Or SetupInfo27.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp27.CloseConnection()
                            If SetupInfo27.F4ChannelNumber = 0 Then
                                ControllerExists27 = False
                                AxMbaxp27.CloseConnection()
                            End If
                            RemoveArray.Item(SetupInfo27, a, ComPortArray27)
                            LastSerialComs27 = ComPortArray27(0)
                        End If
                        SetupInfo27 = New SetupInfo()
                        ControlMain27 = New Main1()
                    ' Twenty-eighth grid row, a = 27. From slot 28 to slot 50 there is no channel
                    ' test at all.
                    Case 28
                        ControlMain28.ArrayTimer.Enabled = False
                        ControlMain28.DataTimer.Enabled = False
                        ControlMain28.ChartTimer.Enabled = False
                        ControlMain28.AlarmTimer.Enabled = False
                        ' For slots 28 to 50, the link is closed and the flag cleared only when
                        ' the address contains Slave or Server. The timers are disabled and the
                        ' objects replaced in every case.
                        If SetupInfo28.IPAddress.ToString.Contains("Slave") Or SetupInfo28.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp28.CloseConnection()
                            ControllerExists28 = False
                            RemoveArray.Item(SetupInfo28, a, ComPortArray28)
                            LastSerialComs28 = ComPortArray28(0)
                        End If
                        SetupInfo28 = New SetupInfo()
                        ControlMain28 = New Main1()
                    Case 29
                        ControlMain29.ArrayTimer.Enabled = False
                        ControlMain29.DataTimer.Enabled = False
                        ControlMain29.ChartTimer.Enabled = False
                        ControlMain29.AlarmTimer.Enabled = False
                        If SetupInfo29.IPAddress.ToString.Contains("Slave") Or SetupInfo29.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp29.CloseConnection()
                            ControllerExists29 = False
                            RemoveArray.Item(SetupInfo29, a, ComPortArray29)
                            LastSerialComs29 = ComPortArray29(0)
                        End If
                        SetupInfo29 = New SetupInfo()
                        ControlMain29 = New Main1()
                    ' Thirtieth grid row, a = 29. Same address-only teardown as slot 28.
                    Case 30
                        ControlMain30.ArrayTimer.Enabled = False
                        ControlMain30.DataTimer.Enabled = False
                        ControlMain30.ChartTimer.Enabled = False
                        ControlMain30.AlarmTimer.Enabled = False
                        If SetupInfo30.IPAddress.ToString.Contains("Slave") Or SetupInfo30.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp30.CloseConnection()
                            ControllerExists30 = False
                            RemoveArray.Item(SetupInfo30, a, ComPortArray30)
                            LastSerialComs30 = ComPortArray30(0)
                        End If
                        SetupInfo30 = New SetupInfo()
                        ControlMain30 = New Main1()
                    Case 31
                        ControlMain31.ArrayTimer.Enabled = False
                        ControlMain31.DataTimer.Enabled = False
                        ControlMain31.ChartTimer.Enabled = False
                        ControlMain31.AlarmTimer.Enabled = False
                        If SetupInfo31.IPAddress.ToString.Contains("Slave") Or SetupInfo31.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp31.CloseConnection()
                            ControllerExists31 = False
                            RemoveArray.Item(SetupInfo31, a, ComPortArray31)
                            LastSerialComs31 = ComPortArray31(0)
                        End If
                        SetupInfo31 = New SetupInfo()
                        ControlMain31 = New Main1()
                    Case 32
                        ControlMain32.ArrayTimer.Enabled = False
                        ControlMain32.DataTimer.Enabled = False
                        ControlMain32.ChartTimer.Enabled = False
                        ControlMain32.AlarmTimer.Enabled = False
                        If SetupInfo32.IPAddress.ToString.Contains("Slave") Or SetupInfo32.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp32.CloseConnection()
                            ControllerExists32 = False
                            RemoveArray.Item(SetupInfo32, a, ComPortArray32)
                            LastSerialComs32 = ComPortArray32(0)
                        End If
                        SetupInfo32 = New SetupInfo()
                        ControlMain32 = New Main1()
                    Case 33
                        ControlMain33.ArrayTimer.Enabled = False
                        ControlMain33.DataTimer.Enabled = False
                        ControlMain33.ChartTimer.Enabled = False
                        ControlMain33.AlarmTimer.Enabled = False
                        If SetupInfo33.IPAddress.ToString.Contains("Slave") Or SetupInfo33.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp33.CloseConnection()
                            ControllerExists33 = False
                            RemoveArray.Item(SetupInfo33, a, ComPortArray33)
                            LastSerialComs33 = ComPortArray33(0)
                        End If
                        SetupInfo33 = New SetupInfo()
                        ControlMain33 = New Main1()
                    Case 34
                        ControlMain34.ArrayTimer.Enabled = False
                        ControlMain34.DataTimer.Enabled = False
                        ControlMain34.ChartTimer.Enabled = False
                        ControlMain34.AlarmTimer.Enabled = False
                        If SetupInfo34.IPAddress.ToString.Contains("Slave") Or SetupInfo34.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp34.CloseConnection()
                            ControllerExists34 = False
                            RemoveArray.Item(SetupInfo34, a, ComPortArray34)
                            LastSerialComs34 = ComPortArray34(0)
                        End If
                        SetupInfo34 = New SetupInfo()
                        ControlMain34 = New Main1()
                    Case 35
                        ControlMain35.ArrayTimer.Enabled = False
                        ControlMain35.DataTimer.Enabled = False
                        ControlMain35.ChartTimer.Enabled = False
                        ControlMain35.AlarmTimer.Enabled = False
                        If SetupInfo35.IPAddress.ToString.Contains("Slave") Or SetupInfo35.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp35.CloseConnection()
                            ControllerExists35 = False
                            RemoveArray.Item(SetupInfo35, a, ComPortArray35)
                            LastSerialComs35 = ComPortArray35(0)
                        End If
                        SetupInfo35 = New SetupInfo()
                        ControlMain35 = New Main1()
                    Case 36
                        ControlMain36.ArrayTimer.Enabled = False
                        ControlMain36.DataTimer.Enabled = False
                        ControlMain36.ChartTimer.Enabled = False
                        ControlMain36.AlarmTimer.Enabled = False
                        If SetupInfo36.IPAddress.ToString.Contains("Slave") Or SetupInfo36.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp36.CloseConnection()
                            ControllerExists36 = False
                            RemoveArray.Item(SetupInfo36, a, ComPortArray36)
                            LastSerialComs36 = ComPortArray36(0)
                        End If
                        SetupInfo36 = New SetupInfo()
                        ControlMain36 = New Main1()
                    Case 37
                        ControlMain37.ArrayTimer.Enabled = False
                        ControlMain37.DataTimer.Enabled = False
                        ControlMain37.ChartTimer.Enabled = False
                        ControlMain37.AlarmTimer.Enabled = False
                        If SetupInfo37.IPAddress.ToString.Contains("Slave") Or SetupInfo37.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp37.CloseConnection()
                            ControllerExists37 = False
                            RemoveArray.Item(SetupInfo37, a, ComPortArray37)
                            LastSerialComs37 = ComPortArray37(0)
                        End If
                        SetupInfo37 = New SetupInfo()
                        ControlMain37 = New Main1()
                    Case 38
                        ControlMain38.ArrayTimer.Enabled = False
                        ControlMain38.DataTimer.Enabled = False
                        ControlMain38.ChartTimer.Enabled = False
                        ControlMain38.AlarmTimer.Enabled = False
                        If SetupInfo38.IPAddress.ToString.Contains("Slave") Or SetupInfo38.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp38.CloseConnection()
                            ControllerExists38 = False
                            RemoveArray.Item(SetupInfo38, a, ComPortArray38)
                            LastSerialComs38 = ComPortArray38(0)
                        End If
                        SetupInfo38 = New SetupInfo()
                        ControlMain38 = New Main1()
                    Case 39
                        ControlMain39.ArrayTimer.Enabled = False
                        ControlMain39.DataTimer.Enabled = False
                        ControlMain39.ChartTimer.Enabled = False
                        ControlMain39.AlarmTimer.Enabled = False
                        If SetupInfo39.IPAddress.ToString.Contains("Slave") Or SetupInfo39.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp39.CloseConnection()
                            ControllerExists39 = False
                            RemoveArray.Item(SetupInfo39, a, ComPortArray39)
                            LastSerialComs39 = ComPortArray39(0)
                        End If
                        SetupInfo39 = New SetupInfo()
                        ControlMain39 = New Main1()
                    ' Fortieth grid row, a = 39. CShort(39) is what the file deletions after the
                    ' Select will receive.
                    Case 40
                        ControlMain40.ArrayTimer.Enabled = False
                        ControlMain40.DataTimer.Enabled = False
                        ControlMain40.ChartTimer.Enabled = False
                        ControlMain40.AlarmTimer.Enabled = False
                        If SetupInfo40.IPAddress.ToString.Contains("Slave") Or SetupInfo40.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp40.CloseConnection()
                            ControllerExists40 = False
                            RemoveArray.Item(SetupInfo40, a, ComPortArray40)
                            LastSerialComs40 = ComPortArray40(0)
                        End If
                        SetupInfo40 = New SetupInfo()
                        ControlMain40 = New Main1()
                    Case 41
                        ControlMain41.ArrayTimer.Enabled = False
                        ControlMain41.DataTimer.Enabled = False
                        ControlMain41.ChartTimer.Enabled = False
                        ControlMain41.AlarmTimer.Enabled = False
                        If SetupInfo41.IPAddress.ToString.Contains("Slave") Or SetupInfo41.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp41.CloseConnection()
                            ControllerExists41 = False
                            RemoveArray.Item(SetupInfo41, a, ComPortArray41)
                            LastSerialComs41 = ComPortArray41(0)
                        End If
                        SetupInfo41 = New SetupInfo()
                        ControlMain41 = New Main1()
                    Case 42
                        ControlMain42.ArrayTimer.Enabled = False
                        ControlMain42.DataTimer.Enabled = False
                        ControlMain42.ChartTimer.Enabled = False
                        ControlMain42.AlarmTimer.Enabled = False
                        If SetupInfo42.IPAddress.ToString.Contains("Slave") Or SetupInfo42.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp42.CloseConnection()
                            ControllerExists42 = False
                            RemoveArray.Item(SetupInfo42, a, ComPortArray42)
                            LastSerialComs42 = ComPortArray42(0)
                        End If
                        SetupInfo42 = New SetupInfo()
                        ControlMain42 = New Main1()

                    Case 43
                        ControlMain43.ArrayTimer.Enabled = False
                        ControlMain43.DataTimer.Enabled = False
                        ControlMain43.ChartTimer.Enabled = False
                        ControlMain43.AlarmTimer.Enabled = False
                        If SetupInfo43.IPAddress.ToString.Contains("Slave") Or SetupInfo43.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp43.CloseConnection()
                            ControllerExists43 = False
                            RemoveArray.Item(SetupInfo43, a, ComPortArray43)
                            LastSerialComs43 = ComPortArray43(0)
                        End If
                        SetupInfo43 = New SetupInfo()
                        ControlMain43 = New Main1()
                    Case 44
                        ControlMain44.ArrayTimer.Enabled = False
                        ControlMain44.DataTimer.Enabled = False
                        ControlMain44.ChartTimer.Enabled = False
                        ControlMain44.AlarmTimer.Enabled = False
                        If SetupInfo44.IPAddress.ToString.Contains("Slave") Or SetupInfo44.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp44.CloseConnection()
                            ControllerExists44 = False
                            RemoveArray.Item(SetupInfo44, a, ComPortArray44)
                            LastSerialComs44 = ComPortArray44(0)
                        End If
                        SetupInfo44 = New SetupInfo()
                        ControlMain44 = New Main1()
                    Case 45
                        ControlMain45.ArrayTimer.Enabled = False
                        ControlMain45.DataTimer.Enabled = False
                        ControlMain45.ChartTimer.Enabled = False
                        ControlMain45.AlarmTimer.Enabled = False
                        If SetupInfo45.IPAddress.ToString.Contains("Slave") Or SetupInfo45.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp45.CloseConnection()
                            ControllerExists45 = False
                            RemoveArray.Item(SetupInfo45, a, ComPortArray45)
                            LastSerialComs45 = ComPortArray45(0)
                        End If
                        SetupInfo45 = New SetupInfo()
                        ControlMain45 = New Main1()
                    Case 46
                        ControlMain46.ArrayTimer.Enabled = False
                        ControlMain46.DataTimer.Enabled = False
                        ControlMain46.ChartTimer.Enabled = False
                        ControlMain46.AlarmTimer.Enabled = False
                        If SetupInfo46.IPAddress.ToString.Contains("Slave") Or SetupInfo46.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp46.CloseConnection()
                            ControllerExists46 = False
                            RemoveArray.Item(SetupInfo46, a, ComPortArray46)
                            LastSerialComs46 = ComPortArray46(0)
                        End If
                        SetupInfo46 = New SetupInfo()
                        ControlMain46 = New Main1()
                    ' Forty-seventh grid row, a = 46. Same address-only teardown as slot 28.
                    Case 47
                        ControlMain47.ArrayTimer.Enabled = False
                        ControlMain47.DataTimer.Enabled = False
                        ControlMain47.ChartTimer.Enabled = False
                        ControlMain47.AlarmTimer.Enabled = False
                        If SetupInfo47.IPAddress.ToString.Contains("Slave") Or SetupInfo47.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp47.CloseConnection()
                            ControllerExists47 = False
                            RemoveArray.Item(SetupInfo47, a, ComPortArray47)
                            LastSerialComs47 = ComPortArray47(0)
                        End If
                        SetupInfo47 = New SetupInfo()
                        ControlMain47 = New Main1()
                    Case 48
                        ControlMain48.ArrayTimer.Enabled = False
                        ControlMain48.DataTimer.Enabled = False
                        ControlMain48.ChartTimer.Enabled = False
                        ControlMain48.AlarmTimer.Enabled = False
                        If SetupInfo48.IPAddress.ToString.Contains("Slave") Or SetupInfo48.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp48.CloseConnection()
                            ControllerExists48 = False
                            RemoveArray.Item(SetupInfo48, a, ComPortArray48)
                            LastSerialComs48 = ComPortArray48(0)
                        End If
                        SetupInfo48 = New SetupInfo()
                        ControlMain48 = New Main1()
                    Case 49
                        ControlMain49.ArrayTimer.Enabled = False
                        ControlMain49.DataTimer.Enabled = False
                        ControlMain49.ChartTimer.Enabled = False
                        ControlMain49.AlarmTimer.Enabled = False
                        If SetupInfo49.IPAddress.ToString.Contains("Slave") Or SetupInfo49.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp49.CloseConnection()
                            ControllerExists49 = False
                            RemoveArray.Item(SetupInfo49, a, ComPortArray49)
                            LastSerialComs49 = ComPortArray49(0)
                        End If
                        SetupInfo49 = New SetupInfo()
                        ControlMain49 = New Main1()
                    ' Slot 50 is the highest. A row index of 49 is the last one that reaches a
                    ' case, and any later row bypasses the Select entirely.
                    Case 50
                        ControlMain50.ArrayTimer.Enabled = False
                        ControlMain50.DataTimer.Enabled = False
                        ControlMain50.ChartTimer.Enabled = False
                        ControlMain50.AlarmTimer.Enabled = False
                        If SetupInfo50.IPAddress.ToString.Contains("Slave") Or SetupInfo50.IPAddress.ToString.Contains("Server") Then
                            AxMbaxp50.CloseConnection()
                            ControllerExists50 = False
                            RemoveArray.Item(SetupInfo50, a, ComPortArray50)
                            LastSerialComs50 = ComPortArray50(0)
                        End If
                        SetupInfo50 = New SetupInfo()
                        ControlMain50 = New Main1()
                End Select
                If ControllerExists1 = False And ControllerExists2 = False And ControllerExists3 = False And ControllerExists4 = False And _
                    ControllerExists5 = False And ControllerExists6 = False And ControllerExists7 = False And ControllerExists8 = False And _
                    ControllerExists9 = False And ControllerExists10 = False And ControllerExists11 = False And ControllerExists12 = False And _
                    ControllerExists13 = False And ControllerExists14 = False And ControllerExists15 = False And ControllerExists16 = False And _
                    ControllerExists17 = False And ControllerExists18 = False And ControllerExists19 = False And ControllerExists20 = False And _
                    ControllerExists21 = False And ControllerExists22 = False And ControllerExists23 = False And ControllerExists24 = False And _
                    ControllerExists25 = False And ControllerExists26 = False And ControllerExists27 = False And ControllerExists28 = False And _
                    ControllerExists29 = False And ControllerExists30 = False And ControllerExists31 = False And ControllerExists32 = False And _
                    ControllerExists33 = False And ControllerExists34 = False And ControllerExists35 = False And ControllerExists36 = False And _
                    ControllerExists37 = False And ControllerExists38 = False And ControllerExists39 = False And ControllerExists40 = False And _
                    ControllerExists41 = False And ControllerExists42 = False And ControllerExists43 = False And ControllerExists44 = False And _
                    ControllerExists45 = False And ControllerExists46 = False And ControllerExists47 = False And ControllerExists48 = False And _
                    ControllerExists49 = False And ControllerExists50 = False Then

                    ComStatusLbl13.Visible = False
                End If
                ' Only the tab search depends on this test. An Off Line row goes straight to file
                ' deletion by index, and any other value takes the tab path. A Nothing value
                ' compares unequal to Off Line, so it also takes the tab path.
                If DataGridView1.Rows(a).Cells("NetworkAddress").Value <> "Off Line" Then
                    ' Taken from the row before it is removed or blanked further down, since both
                    ' of those would erase the name needed to find the tab.
                    TempStr = CStr(DataGridView1.Rows(a).Cells("WELVIMEXName").Value)
                    ' A TabCount of 1 means only tab 0 exists, and the search never examines tab
                    ' 0. The files are deleted directly in that case.
                    If MainTab.TabCount <> 1 Then
                        ' The upper bound is fixed when the loop starts, so after a tab is removed
                        ' the later indexes shift down and the count is stale; the Exit For below
                        ' stops the loop at that point. If no caption matches, the loop ends
                        ' and the files are still deleted after it.
                        For i = 1 To MainTab.TabCount - 1
                            ' Matching is exact string equality with the caption. If two tabs
                            ' share a caption, only the one with the lowest index is removed.
                            If TempStr = MainTab.TabPages(i).Text Then
                                ' Removing the tab page takes the page out of MainTab, so this
                                ' controller's display disappears before its files are deleted.
                                MainTab.TabPages.Remove(MainTab.TabPages(i))
                                Exit For
                            End If
                        Next i
                        ' The raw zero-based index is passed, converted to Short. Indexes
                        ' up to 49, the highest that reaches a slot, fit easily in that
                        ' type.
                        Delete.WELVIMEXFile(CShort(a))
                        Delete.WELVIMEXDataFile(CShort(a))
                    Else
                        ' With tab 0 as the only tab there is no caption to match, so the two
                        ' files for index a are deleted unconditionally.
                        Delete.WELVIMEXFile(CShort(a))
                        Delete.WELVIMEXDataFile(CShort(a))
                    End If
                Else
                    ' Off-line controllers have their files deleted by index exactly as on-line
                    ' ones do; only the tab step is skipped.
                    Delete.WELVIMEXFile(CShort(a))
                    Delete.WELVIMEXDataFile(CShort(a))
                End If

                ' Only the last row is actually removed. Removing a middle row would shift every
                ' later row up one index, and since the index chooses both the slot and the file
                ' number, the next removal would act on the wrong slot. Example: with rows 0 to 3,
                ' removing row 1 blanks it in place, so row 2 still maps to slot 3 and file index
                ' 2.
                If a = DataGridView1.Rows.Count - 1 Then
                    DataGridView1.Rows.RemoveAt(a)
                Else
                    ' Every cell of the kept row is cleared, leaving the row as an empty
                    ' placeholder. The empty-name check at the top will refuse it if it is
                    ' selected for removal again.
                    For Each Cell As System.Windows.Forms.DataGridViewCell In DataGridView1.Rows(a).Cells
                        ' AndAlso tests the column position before the cell type. The last column
                        ' gets False when it holds a checkbox, so the box shows unchecked; every
                        ' other cell is set to Nothing.
                        If Cell.ColumnIndex = DataGridView1.Columns.Count - 1 AndAlso TypeOf Cell Is System.Windows.Forms.DataGridViewCheckBoxCell Then
                            Cell.Value = False
                        Else
                            Cell.Value = Nothing
                        End If
                    Next
                End If

                ' Empty means no rows, or exactly one row whose first cell is empty. OrElse stops
                ' before Rows(0) is read when the count is 0, which would otherwise throw. Blanked
                ' middle rows keep the count above one, so this fires only after the grid has
                ' shrunk that far. Example: a single row at index 0 is also the last row, so it is
                ' removed, the count drops to 0 and Delete.F4TMFile runs.
                If DataGridView1.Rows.Count = 0 OrElse (DataGridView1.Rows.Count = 1 And DataGridView1.Rows(0).Cells(0).Value = "") Then
                    Delete.F4TMFile()
                End If

                ' The message box is modal, so the menu reset below waits until the user dismisses
                ' it.
                System.Windows.Forms.MessageBox.Show("The Controller has been removed from the Network! If you want to add a controller later you will need to restart ProcessView")
                ' Set on every path that gets this far, whether or not the grid is now empty. Code
                ' outside this handler can read it to tell that a removal has completed.
                RemoveFlag = True
                ' Same emptiness test as above. This branch returns the menus to their
                ' no-controller state: the add, profile editor and settings items are enabled, and
                ' the items that need a controller are disabled.
                If DataGridView1.Rows.Count = 0 OrElse (DataGridView1.Rows.Count = 1 And DataGridView1.Rows(0).Cells(0).Value = "") Then
                    ' The three add items are enabled again, so a new controller of any type can
                    ' be configured once none remain.
                    AddWELVIMEXMenuItem.Enabled = True
                    AddNewF4MenuItem.Enabled = True
                    AddNewPMMenuItem.Enabled = True
                    EmailMenuItem.Enabled = False
                    ' Edit, security, login, logout, e-mail, web server and quality control items
                    ' are disabled, since each of them works on an existing controller.
                    EditWELVIMEXMenuItem.Enabled = False
                    SecurityMenuItem.Enabled = False
                    LoginMenuItem1.Enabled = False
                    ProfileEditorMenuItem.Enabled = True
                    ' RefreshBtn is hidden in this branch, which is why the refresh click happens
                    ' only in the other branch.
                    RefreshBtn.Visible = False
                    WebServerMenuItem.Enabled = False
                    QualityControlMenuItem.Enabled = False
                    LogoutMenuItem.Enabled = False
                    ' Remove is disabled because no controller row remains to remove; this also
                    ' stops this handler from running from the menu.
                    RemoveWELVIMEXMenuItem.Enabled = False
                    SettingsMenuItem.Enabled = True
                    ' Display.FirstTimeMenus runs after the individual items are set, so any item
                    ' it assigns ends with its value rather than with the assignments above.
                    Display.FirstTimeMenus()
                    ' The path is built from the machine-wide common application data folder, so
                    ' it points at the same SettingsF4TM.xml for every user of the machine.
                    Dim SettingsPath As String = Path.Combine(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings"), "SettingsF4TM.xml")
                    ' Checking first means File.Delete is called only when the file is there. It
                    ' also avoids the DirectoryNotFoundException that File.Delete raises when the
                    ' Settings folder itself is absent.
                    If File.Exists(SettingsPath) Then
                        File.Delete(SettingsPath)
                    End If
                ElseIf Not (DataGridView1.Rows.Count = 0 Or (DataGridView1.Rows.Count = 1 And DataGridView1.Rows(0).Cells(0).Value = "")) Then
                    ' Reached only when controller rows remain. PerformClick raises RefreshBtn's
                    ' Click event, so its handler updates the display of the controllers still
                    ' listed.
                    RefreshBtn.PerformClick()
                End If
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
