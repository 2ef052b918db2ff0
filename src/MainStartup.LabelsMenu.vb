Imports Profile.Environment
Imports System.Threading
Imports System.Data.OleDb
Imports System.ComponentModel.Design
Imports System.IO.Ports
Imports Microsoft.Win32
Imports Nancy
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Http
Imports System.Security.Cryptography.Xml

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    'Edit Setup Menu Items 
    Private Sub LabelsMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelsMenuItem.Click
        If DataGridView1.CurrentRow Is Nothing Then
            MessageBox.Show("Blank Network View Row Selected! Please select a populated Network View Row")
            Exit Sub
        End If
        ' IRow is the zero-based position of the grid's current row. It is used twice: to read
        ' that row's first cell, and as the key of both Select Case blocks. The branches
        ' therefore assume the grid lists the controller slots in the same order as the
        ' numbered SetupInfo and editor fields.
        Dim IRow As Integer = DataGridView1.CurrentRow.Index
        ' Assigning an Integer expression to a String relies on implicit conversion, and the
        ' result is a one-based slot number in text form. For the third grid row IRow is 2 and
        ' slotText becomes "3", the same number carried by SetupInfo3 and ISetupEdit3 in that
        ' row's branch.
        Dim slotText As String = IRow + 1
        ' This call comes before every test on the row, so it runs for a graph row, a blank
        ' row or an index that matches no Case. It receives the one-based slot text together
        ' with the shared setup, alarm, logging, database and editor objects. The tests that
        ' follow read SetupInfoTemp.F4ChannelNumber, so they act on whatever that object holds
        ' once this call returns.
        SelectForm.Used(slotText, ControlMain, ComPort, SetupInfoTemp, Control, Alarm12, Alarm22, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
        ' Cells(0) holds the row's label. Its Value is an Object, so the comparison with the
        ' literal text is late-bound. A row labelled exactly "Monitor Graph" skips every
        ' editor and goes to the final Else; other labels continue into the dispatch.
        If DataGridView1.Rows.Item(IRow).Cells(0).Value <> "Monitor Graph" Then
            ' This range test reads SetupInfoTemp, the shared record handed to
            ' SelectForm.Used. The branches inside read each slot's own SetupInfo object
            ' instead, which is a different field from SetupInfoTemp.
            If (SetupInfoTemp.F4ChannelNumber <= 3 Or SetupInfoTemp.F4ChannelNumber > 9 Or SetupInfoTemp.F4ChannelNumber < 11 Or SetupInfoTemp.F4ChannelNumber = 20) Then
                ' Splits the work between two blocks. This one takes rows with a non-empty
                ' first cell and a SetupInfoTemp channel number other than 20, and the later
                ' If takes channel 20 only, so one click never opens both an MCT4 editor and
                ' one of the other three kinds. VB's And evaluates both operands, so the
                ' channel number is read even when the cell is empty.
                If (DataGridView1.Rows.Item(IRow).Cells(0).Value <> "" And SetupInfoTemp.F4ChannelNumber <> 20) Then
                    ' Each Case reads a slot-specific SetupInfo object and shows slot-specific
                    ' forms rather than using SetupInfoTemp. Within a slot, the channel number
                    ' picks the editor in three steps: exactly 0 opens the standard ISetupEdit
                    ' form, any other value below 4 (1 to 3, or a negative number) opens the
                    ' IF4SetupEdit form, and 4 or more opens the IPMSetupEdit form. An index
                    ' that matches no Case opens nothing and shows no message.
                    Select Case IRow
                        ' First grid row. With SetupInfo1.F4ChannelNumber at 0 the standard
                        ' editor opens. At 2 the zero test fails and the below-4 test picks
                        ' IF4SetupEdit1. At 6 both tests fail and IPMSetupEdit1 opens.
                        Case 0
                            If SetupInfo1.F4ChannelNumber = 0 Then
                                ' Text is set before Show so the window appears already named
                                ' for its slot. Because it is assigned on every click, it
                                ' replaces any title the form may have given itself since the
                                ' last click.
                                ISetupEdit1.Text = "Edit Setup 1"
                                ' Show opens the form modelessly and returns at once. The
                                ' handler neither waits for the edit to finish nor reads
                                ' anything back, and the main form stays usable while the
                                ' editor is open.
                                ISetupEdit1.Show()
                            ElseIf SetupInfo1.F4ChannelNumber < 4 Then
                                IF4SetupEdit1.Text = "Edit Setup 1"
                                ' Because the test is strictly less than 4, 3 is the highest
                                ' value that reaches the F4 editor; a slot value of 4 passes
                                ' over this line to the Else.
                                IF4SetupEdit1.Show()
                            Else
                                ' Reached for any SetupInfo1 channel number of 4 or more, such
                                ' as 4, 9 or 20. Only the per-slot value counts here; the 20
                                ' that sends SetupInfoTemp to the MCT4 block has no effect on
                                ' this choice.
                                IPMSetupEdit1.Text = "PM Edit Setup 1"
                                IPMSetupEdit1.Show()
                            End If

                        ' Second grid row, IRow 1, which uses slot 2 fields throughout. Each
                        ' slot has its own named editor fields, so the title written here
                        ' carries that slot's number.
                        Case 1
                            If SetupInfo2.F4ChannelNumber = 0 Then
                                ISetupEdit2.Text = "Edit Setup 2"
                                ISetupEdit2.Show()
                            ElseIf SetupInfo2.F4ChannelNumber < 4 Then
                                IF4SetupEdit2.Text = "Edit Setup 2"
                                IF4SetupEdit2.Show()
                            Else
                                IPMSetupEdit2.Text = "Edit Setup 2"
                                IPMSetupEdit2.Show()
                            End If

                        ' IRow 2 maps to slot 3. With SetupInfo3.F4ChannelNumber equal to 4,
                        ' neither the zero test nor the below-4 test holds, so IPMSetupEdit3
                        ' is titled and shown.
                        Case 2
                            If SetupInfo3.F4ChannelNumber = 0 Then
                                ISetupEdit3.Text = "Edit Setup 3"
                                ISetupEdit3.Show()
                            ElseIf SetupInfo3.F4ChannelNumber < 4 Then
                                IF4SetupEdit3.Text = "Edit Setup 3"
                                IF4SetupEdit3.Show()
                            Else
                                IPMSetupEdit3.Text = "Edit Setup 3"
                                IPMSetupEdit3.Show()
                            End If

                        ' IRow 3 maps to slot 4. A SetupInfo4 value of 3 is the top of the F4
                        ' range, so it opens IF4SetupEdit4.
                        Case 3
                            If SetupInfo4.F4ChannelNumber = 0 Then
                                ISetupEdit4.Text = "Edit Setup 4"
                                ISetupEdit4.Show()
                            ElseIf SetupInfo4.F4ChannelNumber < 4 Then
                                IF4SetupEdit4.Text = "Edit Setup 4"
                                IF4SetupEdit4.Show()
                            Else
                                IPMSetupEdit4.Text = "PM Edit Setup 4"
                                IPMSetupEdit4.Show()
                            End If

                        ' IRow 4, slot 5. The choice reads SetupInfo5 rather than
                        ' SetupInfoTemp, so two rows can open different kinds of editor on
                        ' consecutive clicks while SetupInfoTemp holds the same value both
                        ' times.
                        Case 4
                            If SetupInfo5.F4ChannelNumber = 0 Then
                                ISetupEdit5.Text = "Edit Setup 5"
                                ISetupEdit5.Show()
                            ElseIf SetupInfo5.F4ChannelNumber < 4 Then
                                IF4SetupEdit5.Text = "Edit Setup 5"
                                IF4SetupEdit5.Show()
                            Else
                                IPMSetupEdit5.Text = "Edit Setup 5"
                                IPMSetupEdit5.Show()
                            End If

                        ' IRow 5, slot 6. A SetupInfo6 value of -1 fails the zero test but
                        ' passes the below-4 test, so the F4 editor opens, not the PM one.
                        Case 5
                            If SetupInfo6.F4ChannelNumber = 0 Then
                                ISetupEdit6.Text = "Edit Setup 6"
                                ISetupEdit6.Show()
                            ElseIf SetupInfo6.F4ChannelNumber < 4 Then
                                IF4SetupEdit6.Text = "Edit Setup 6"
                                IF4SetupEdit6.Show()
                            Else
                                IPMSetupEdit6.Text = "PM Edit Setup 6"
                                IPMSetupEdit6.Show()
                            End If

                        ' IRow 6 maps to slot 7 and to the SetupInfo7, ISetupEdit7,
                        ' IF4SetupEdit7 and IPMSetupEdit7 fields.
                        Case 6
                            If SetupInfo7.F4ChannelNumber = 0 Then
                                ISetupEdit7.Text = "Edit Setup 7"
                                ISetupEdit7.Show()
                            ElseIf SetupInfo7.F4ChannelNumber < 4 Then
                                IF4SetupEdit7.Text = "Edit Setup 7"
                                IF4SetupEdit7.Show()
                            Else
                                IPMSetupEdit7.Text = "PM Edit Setup 7"
                                IPMSetupEdit7.Show()
                            End If

                        ' IRow 7, slot 8. Each click titles and shows just one of the three
                        ' forms; the other two keep their current title and visibility.
                        Case 7
                            If SetupInfo8.F4ChannelNumber = 0 Then
                                ISetupEdit8.Text = "Edit Setup 8"
                                ISetupEdit8.Show()
                            ElseIf SetupInfo8.F4ChannelNumber < 4 Then
                                IF4SetupEdit8.Text = "Edit Setup 8"
                                IF4SetupEdit8.Show()
                            Else
                                IPMSetupEdit8.Text = "PM Edit Setup 8"
                                IPMSetupEdit8.Show()
                            End If

                        ' IRow 8, slot 9. A SetupInfo9 value of 1 leads to the F4 form for
                        ' this row.
                        Case 8
                            If SetupInfo9.F4ChannelNumber = 0 Then
                                ISetupEdit9.Text = "Edit Setup 9"
                                ISetupEdit9.Show()
                            ElseIf SetupInfo9.F4ChannelNumber < 4 Then
                                IF4SetupEdit9.Text = "Edit Setup 9"
                                IF4SetupEdit9.Show()
                            Else
                                IPMSetupEdit9.Text = "PM Edit Setup 9"
                                IPMSetupEdit9.Show()
                            End If

                        ' IRow 9 is the tenth grid row and the first two-digit slot, 10.
                        Case 9
                            If SetupInfo10.F4ChannelNumber = 0 Then
                                ISetupEdit10.Text = "Edit Setup 10"
                                ISetupEdit10.Show()
                            ElseIf SetupInfo10.F4ChannelNumber < 4 Then
                                IF4SetupEdit10.Text = "Edit Setup 10"
                                IF4SetupEdit10.Show()
                            Else
                                IPMSetupEdit10.Text = "PM Edit Setup 10"
                                IPMSetupEdit10.Show()
                            End If

                        ' IRow 10, slot 11. The handler reaches the forms through existing
                        ' fields and creates none with New; it only sets their title and shows
                        ' them.
                        Case 10
                            If SetupInfo11.F4ChannelNumber = 0 Then
                                ISetupEdit11.Text = "Edit Setup 11"
                                ISetupEdit11.Show()
                            ElseIf SetupInfo11.F4ChannelNumber < 4 Then
                                IF4SetupEdit11.Text = "Edit Setup 11"
                                IF4SetupEdit11.Show()
                            Else
                                IPMSetupEdit11.Text = "PM Edit Setup 11"
                                IPMSetupEdit11.Show()
                            End If

                        ' IRow 11, slot 12. The three-way choice is re-evaluated on every
                        ' click, so a change to SetupInfo12's channel number between clicks
                        ' changes which editor opens.
                        Case 11
                            If SetupInfo12.F4ChannelNumber = 0 Then
                                ISetupEdit12.Text = "Edit Setup 12"
                                ISetupEdit12.Show()
                            ElseIf SetupInfo12.F4ChannelNumber < 4 Then
                                IF4SetupEdit12.Text = "Edit Setup 12"
                                IF4SetupEdit12.Show()
                            Else
                                IPMSetupEdit12.Text = "PM Edit Setup 12"
                                IPMSetupEdit12.Show()
                            End If

                        ' IRow 12, slot 13. A value of 0 keeps the standard editor even if
                        ' SetupInfoTemp held a different number when the range tests above
                        ' ran.
                        Case 12
                            If SetupInfo13.F4ChannelNumber = 0 Then
                                ISetupEdit13.Text = "Edit Setup 13"
                                ISetupEdit13.Show()
                            ElseIf SetupInfo13.F4ChannelNumber < 4 Then
                                IF4SetupEdit13.Text = "Edit Setup 13"
                                IF4SetupEdit13.Show()
                            Else
                                IPMSetupEdit13.Text = "PM Edit Setup 13"
                                IPMSetupEdit13.Show()
                            End If

                        ' IRow 13, slot 14. Worked choice: SetupInfo14 at 5 is not 0 and not
                        ' below 4, so the PM editor opens.
                        Case 13
                            If SetupInfo14.F4ChannelNumber = 0 Then
                                ISetupEdit14.Text = "Edit Setup 14"
                                ISetupEdit14.Show()
                            ElseIf SetupInfo14.F4ChannelNumber < 4 Then
                                IF4SetupEdit14.Text = "Edit Setup 14"
                                IF4SetupEdit14.Show()
                            Else
                                IPMSetupEdit14.Text = "PM Edit Setup 14"
                                IPMSetupEdit14.Show()
                            End If

                        ' IRow 14 is the fifteenth grid row and uses slot 15.
                        Case 14
                            If SetupInfo15.F4ChannelNumber = 0 Then
                                ISetupEdit15.Text = "Edit Setup 15"
                                ISetupEdit15.Show()
                            ElseIf SetupInfo15.F4ChannelNumber < 4 Then
                                IF4SetupEdit15.Text = "Edit Setup 15"
                                IF4SetupEdit15.Show()
                            Else
                                IPMSetupEdit15.Text = "PM Edit Setup 15"
                                IPMSetupEdit15.Show()
                            End If

                        ' IRow 15, slot 16. A SetupInfo16 value of 2 opens IF4SetupEdit16.
                        Case 15
                            If SetupInfo16.F4ChannelNumber = 0 Then
                                ISetupEdit16.Text = "Edit Setup 16"
                                ISetupEdit16.Show()
                            ElseIf SetupInfo16.F4ChannelNumber < 4 Then
                                IF4SetupEdit16.Text = "Edit Setup 16"
                                IF4SetupEdit16.Show()
                            Else
                                IPMSetupEdit16.Text = "PM Edit Setup 16"
                                IPMSetupEdit16.Show()
                            End If

                        ' IRow 16, slot 17; the standard, F4 and PM forms for this slot are
                        ' all numbered 17.
                        Case 16
                            If SetupInfo17.F4ChannelNumber = 0 Then
                                ISetupEdit17.Text = "Edit Setup 17"
                                ISetupEdit17.Show()
                            ElseIf SetupInfo17.F4ChannelNumber < 4 Then
                                IF4SetupEdit17.Text = "Edit Setup 17"
                                IF4SetupEdit17.Show()
                            Else
                                IPMSetupEdit17.Text = "PM Edit Setup 17"
                                IPMSetupEdit17.Show()
                            End If

                        ' IRow 17, slot 18. Worked choice: 0 opens ISetupEdit18, 3 opens
                        ' IF4SetupEdit18, and 10 opens IPMSetupEdit18.
                        Case 17
                            If SetupInfo18.F4ChannelNumber = 0 Then
                                ISetupEdit18.Text = "Edit Setup 18"
                                ISetupEdit18.Show()
                            ElseIf SetupInfo18.F4ChannelNumber < 4 Then
                                IF4SetupEdit18.Text = "Edit Setup 18"
                                IF4SetupEdit18.Show()
                            Else
                                IPMSetupEdit18.Text = "PM Edit Setup 18"
                                IPMSetupEdit18.Show()
                            End If

                        ' IRow 18, slot 19.
                        Case 18
                            If SetupInfo19.F4ChannelNumber = 0 Then
                                ISetupEdit19.Text = "Edit Setup 19"
                                ISetupEdit19.Show()
                            ElseIf SetupInfo19.F4ChannelNumber < 4 Then
                                IF4SetupEdit19.Text = "Edit Setup 19"
                                IF4SetupEdit19.Show()
                            Else
                                IPMSetupEdit19.Text = "PM Edit Setup 19"
                                IPMSetupEdit19.Show()
                            End If

                        ' IRow 19 is the twentieth grid row and uses slot 20. Within this
                        ' block, a slot channel number of 20 counts as PM because it is 4 or
                        ' more.
                        Case 19
                            If SetupInfo20.F4ChannelNumber = 0 Then
                                ISetupEdit20.Text = "Edit Setup 20"
                                ISetupEdit20.Show()
                            ElseIf SetupInfo20.F4ChannelNumber < 4 Then
                                IF4SetupEdit20.Text = "Edit Setup 20"
                                IF4SetupEdit20.Show()
                            Else
                                IPMSetupEdit20.Text = "PM Edit Setup 20"
                                IPMSetupEdit20.Show()
                            End If

                        ' IRow 20, slot 21. The same row index can also reach IMCT4SetupEdit21
                        ' in the later block, but only on a click where SetupInfoTemp reads
                        ' 20, which keeps this block from running.
                        Case 20
                            If SetupInfo21.F4ChannelNumber = 0 Then
                                ISetupEdit21.Text = "Edit Setup 21"
                                ISetupEdit21.Show()
                            ElseIf SetupInfo21.F4ChannelNumber < 4 Then
                                IF4SetupEdit21.Text = "Edit Setup 21"
                                IF4SetupEdit21.Show()
                            Else
                                IPMSetupEdit21.Text = "Edit Setup 21"
                                IPMSetupEdit21.Show()
                            End If

                        ' IRow 21, slot 22. A SetupInfo22 value of 4 opens IPMSetupEdit22.
                        Case 21
                            If SetupInfo22.F4ChannelNumber = 0 Then
                                ISetupEdit22.Text = "Edit Setup 22"
                                ISetupEdit22.Show()
                            ElseIf SetupInfo22.F4ChannelNumber < 4 Then
                                IF4SetupEdit22.Text = "Edit Setup 22"
                                IF4SetupEdit22.Show()
                            Else
                                IPMSetupEdit22.Text = "Edit Setup 22"
                                IPMSetupEdit22.Show()
                            End If

                        ' IRow 22, slot 23.
                        Case 22
                            If SetupInfo23.F4ChannelNumber = 0 Then
                                ISetupEdit23.Text = "Edit Setup 23"
                                ISetupEdit23.Show()
                            ElseIf SetupInfo23.F4ChannelNumber < 4 Then
                                IF4SetupEdit23.Text = "Edit Setup 23"
                                IF4SetupEdit23.Show()
                            Else
                                IPMSetupEdit23.Text = "Edit Setup 23"
                                IPMSetupEdit23.Show()
                            End If

                        ' IRow 23, slot 24. A SetupInfo24 value of 1 opens the F4 form.
                        Case 23
                            If SetupInfo24.F4ChannelNumber = 0 Then
                                ISetupEdit24.Text = "Edit Setup 24"
                                ISetupEdit24.Show()
                            ElseIf SetupInfo24.F4ChannelNumber < 4 Then
                                IF4SetupEdit24.Text = "Edit Setup 24"
                                IF4SetupEdit24.Show()
                            Else
                                IPMSetupEdit24.Text = "Edit Setup 24"
                                IPMSetupEdit24.Show()
                            End If

                        ' IRow 24 is the twenty-fifth grid row and uses slot 25, the highest
                        ' slot that also has an MCT4 editor in the later block.
                        Case 24
                            If SetupInfo25.F4ChannelNumber = 0 Then
                                ISetupEdit25.Text = "Edit Setup 25"
                                ISetupEdit25.Show()
                            ElseIf SetupInfo25.F4ChannelNumber < 4 Then
                                IF4SetupEdit25.Text = "Edit Setup 25"
                                IF4SetupEdit25.Show()
                            Else
                                IPMSetupEdit25.Text = "Edit Setup 25"
                                IPMSetupEdit25.Show()
                            End If

                        ' IRow 25, slot 26. From here on only the standard, F4 and PM editors
                        ' exist for a row; an MCT4 click for this index matches no Case in the
                        ' later block.
                        Case 25
                            If SetupInfo26.F4ChannelNumber = 0 Then
                                ISetupEdit26.Text = "Edit Setup 26"
                                ISetupEdit26.Show()
                            ElseIf SetupInfo26.F4ChannelNumber < 4 Then
                                IF4SetupEdit26.Text = "Edit Setup 26"
                                IF4SetupEdit26.Show()
                            Else
                                IPMSetupEdit26.Text = "Edit Setup 26"
                                IPMSetupEdit26.Show()
                            End If

                        ' IRow 26, slot 27.
                        Case 26
                            If SetupInfo27.F4ChannelNumber = 0 Then
                                ISetupEdit27.Text = "Edit Setup 27"
                                ISetupEdit27.Show()
                            ElseIf SetupInfo27.F4ChannelNumber < 4 Then
                                IF4SetupEdit27.Text = "Edit Setup 27"
                                IF4SetupEdit27.Show()
                            Else
                                IPMSetupEdit27.Text = "Edit Setup 27"
                                IPMSetupEdit27.Show()
                            End If

                        ' IRow 27, slot 28. A SetupInfo28 value of 0 opens the standard
                        ' ISetupEdit28.
                        Case 27
                            If SetupInfo28.F4ChannelNumber = 0 Then
                                ISetupEdit28.Text = "Edit Setup 28"
                                ISetupEdit28.Show()
                            ElseIf SetupInfo28.F4ChannelNumber < 4 Then
                                IF4SetupEdit28.Text = "Edit Setup 28"
                                IF4SetupEdit28.Show()
                            Else
                                IPMSetupEdit28.Text = "Edit Setup 28"
                                IPMSetupEdit28.Show()
                            End If

                        ' IRow 28, slot 29.
                        Case 28
                            If SetupInfo29.F4ChannelNumber = 0 Then
                                ISetupEdit29.Text = "Edit Setup 29"
                                ISetupEdit29.Show()
                            ElseIf SetupInfo29.F4ChannelNumber < 4 Then
                                IF4SetupEdit29.Text = "Edit Setup 29"
                                IF4SetupEdit29.Show()
                            Else
                                IPMSetupEdit29.Text = "Edit Setup 29"
                                IPMSetupEdit29.Show()
                            End If

                        ' IRow 29 is the thirtieth grid row and uses slot 30.
                        Case 29
                            If SetupInfo30.F4ChannelNumber = 0 Then
                                ISetupEdit30.Text = "Edit Setup 30"
                                ISetupEdit30.Show()
                            ElseIf SetupInfo30.F4ChannelNumber < 4 Then
                                IF4SetupEdit30.Text = "Edit Setup 30"
                                IF4SetupEdit30.Show()
                            Else
                                IPMSetupEdit30.Text = "Edit Setup 30"
                                IPMSetupEdit30.Show()
                            End If

                        ' IRow 30, slot 31. A SetupInfo31 value of 7 opens IPMSetupEdit31.
                        Case 30
                            If SetupInfo31.F4ChannelNumber = 0 Then
                                ISetupEdit31.Text = "Edit Setup 31"
                                ISetupEdit31.Show()
                            ElseIf SetupInfo31.F4ChannelNumber < 4 Then
                                IF4SetupEdit31.Text = "Edit Setup 31"
                                IF4SetupEdit31.Show()
                            Else
                                IPMSetupEdit31.Text = "Edit Setup 31"
                                IPMSetupEdit31.Show()
                            End If

                        Case 31
                            If SetupInfo32.F4ChannelNumber = 0 Then
                                ISetupEdit32.Text = "Edit Setup 32"
                                ISetupEdit32.Show()
                            ElseIf SetupInfo32.F4ChannelNumber < 4 Then
                                IF4SetupEdit32.Text = "Edit Setup 32"
                                IF4SetupEdit32.Show()
                            Else
                                IPMSetupEdit32.Text = "Edit Setup 32"
                                IPMSetupEdit32.Show()
                            End If

                        Case 32
                            If SetupInfo33.F4ChannelNumber = 0 Then
                                ISetupEdit33.Text = "Edit Setup 33"
                                ISetupEdit33.Show()
                            ElseIf SetupInfo33.F4ChannelNumber < 4 Then
                                IF4SetupEdit33.Text = "Edit Setup 33"
                                IF4SetupEdit33.Show()
                            Else
                                IPMSetupEdit33.Text = "Edit Setup 33"
                                IPMSetupEdit33.Show()
                            End If

                        Case 33
                            If SetupInfo34.F4ChannelNumber = 0 Then
                                ISetupEdit34.Text = "Edit Setup 34"
                                ISetupEdit34.Show()
                            ElseIf SetupInfo34.F4ChannelNumber < 4 Then
                                IF4SetupEdit34.Text = "Edit Setup 34"
                                IF4SetupEdit34.Show()
                            Else
                                IPMSetupEdit34.Text = "Edit Setup 34"
                                IPMSetupEdit34.Show()
                            End If

                        Case 34
                            If SetupInfo35.F4ChannelNumber = 0 Then
                                ISetupEdit35.Text = "Edit Setup 35"
                                ISetupEdit35.Show()
                            ElseIf SetupInfo35.F4ChannelNumber < 4 Then
                                IF4SetupEdit35.Text = "Edit Setup 35"
                                IF4SetupEdit35.Show()
                            Else
                                IPMSetupEdit35.Text = "Edit Setup 35"
                                IPMSetupEdit35.Show()
                            End If

                        Case 35
                            If SetupInfo36.F4ChannelNumber = 0 Then
                                ISetupEdit36.Text = "Edit Setup 36"
                                ISetupEdit36.Show()
                            ElseIf SetupInfo36.F4ChannelNumber < 4 Then
                                IF4SetupEdit36.Text = "Edit Setup 36"
                                IF4SetupEdit36.Show()
                            Else
                                IPMSetupEdit36.Text = "Edit Setup 36"
                                IPMSetupEdit36.Show()
                            End If

                        Case 36
                            If SetupInfo37.F4ChannelNumber = 0 Then
                                ISetupEdit37.Text = "Edit Setup 37"
                                ISetupEdit37.Show()
                            ElseIf SetupInfo37.F4ChannelNumber < 4 Then
                                IF4SetupEdit37.Text = "Edit Setup 37"
                                IF4SetupEdit37.Show()
                            Else
                                IPMSetupEdit37.Text = "Edit Setup 37"
                                IPMSetupEdit37.Show()
                            End If

                        ' IRow 37, slot 38. SetupInfo38 at 3 opens IF4SetupEdit38, and at 4
                        ' opens IPMSetupEdit38.
                        Case 37
                            If SetupInfo38.F4ChannelNumber = 0 Then
                                ISetupEdit38.Text = "Edit Setup 38"
                                ISetupEdit38.Show()
                            ElseIf SetupInfo38.F4ChannelNumber < 4 Then
                                IF4SetupEdit38.Text = "Edit Setup 38"
                                IF4SetupEdit38.Show()
                            Else
                                IPMSetupEdit38.Text = "Edit Setup 38"
                                IPMSetupEdit38.Show()
                            End If

                        ' IRow 38, slot 39.
                        Case 38
                            If SetupInfo39.F4ChannelNumber = 0 Then
                                ISetupEdit39.Text = "Edit Setup 39"
                                ISetupEdit39.Show()
                            ElseIf SetupInfo39.F4ChannelNumber < 4 Then
                                IF4SetupEdit39.Text = "Edit Setup 39"
                                IF4SetupEdit39.Show()
                            Else
                                IPMSetupEdit39.Text = "Edit Setup 39"
                                IPMSetupEdit39.Show()
                            End If

                        ' IRow 39 is the fortieth grid row and uses slot 40.
                        Case 39
                            If SetupInfo40.F4ChannelNumber = 0 Then
                                ISetupEdit40.Text = "Edit Setup 40"
                                ISetupEdit40.Show()
                            ElseIf SetupInfo40.F4ChannelNumber < 4 Then
                                IF4SetupEdit40.Text = "Edit Setup 40"
                                IF4SetupEdit40.Show()
                            Else
                                IPMSetupEdit40.Text = "PM Edit Setup 40"
                                IPMSetupEdit40.Show()
                            End If

                        ' IRow 40, slot 41. Worked choice: SetupInfo41 at 0 opens
                        ' ISetupEdit41.
                        Case 40
                            If SetupInfo41.F4ChannelNumber = 0 Then
                                ISetupEdit41.Text = "Edit Setup 41"
                                ISetupEdit41.Show()
                            ElseIf SetupInfo41.F4ChannelNumber < 4 Then
                                IF4SetupEdit41.Text = "Edit Setup 41"
                                IF4SetupEdit41.Show()
                            Else
                                IPMSetupEdit41.Text = "PM Edit Setup 41"
                                IPMSetupEdit41.Show()
                            End If

                        ' IRow 41, slot 42.
                        Case 41
                            If SetupInfo42.F4ChannelNumber = 0 Then
                                ISetupEdit42.Text = "Edit Setup 42"
                                ISetupEdit42.Show()
                            ElseIf SetupInfo42.F4ChannelNumber < 4 Then
                                IF4SetupEdit42.Text = "Edit Setup 42"
                                IF4SetupEdit42.Show()
                            Else
                                IPMSetupEdit42.Text = "PM Edit Setup 42"
                                IPMSetupEdit42.Show()
                            End If

                        ' IRow 42, slot 43. A negative SetupInfo43 value falls into the F4
                        ' branch because it is below 4.
                        Case 42
                            If SetupInfo43.F4ChannelNumber = 0 Then
                                ISetupEdit43.Text = "Edit Setup 43"
                                ISetupEdit43.Show()
                            ElseIf SetupInfo43.F4ChannelNumber < 4 Then
                                IF4SetupEdit43.Text = "Edit Setup 43"
                                IF4SetupEdit43.Show()
                            Else
                                IPMSetupEdit43.Text = "PM Edit Setup 43"
                                IPMSetupEdit43.Show()
                            End If

                        ' IRow 43, slot 44.
                        Case 43
                            If SetupInfo44.F4ChannelNumber = 0 Then
                                ISetupEdit44.Text = "Edit Setup 44"
                                ISetupEdit44.Show()
                            ElseIf SetupInfo44.F4ChannelNumber < 4 Then
                                IF4SetupEdit44.Text = "Edit Setup 44"
                                IF4SetupEdit44.Show()
                            Else
                                IPMSetupEdit44.Text = "PM Edit Setup 44"
                                IPMSetupEdit44.Show()
                            End If

                        ' IRow 44, slot 45. A SetupInfo45 value of 12 opens IPMSetupEdit45.
                        Case 44
                            If SetupInfo45.F4ChannelNumber = 0 Then
                                ISetupEdit45.Text = "Edit Setup 45"
                                ISetupEdit45.Show()
                            ElseIf SetupInfo45.F4ChannelNumber < 4 Then
                                IF4SetupEdit45.Text = "Edit Setup 45"
                                IF4SetupEdit45.Show()
                            Else
                                IPMSetupEdit45.Text = "PM Edit Setup 45"
                                IPMSetupEdit45.Show()
                            End If

                        ' IRow 45, slot 46.
                        Case 45
                            If SetupInfo46.F4ChannelNumber = 0 Then
                                ISetupEdit46.Text = "Edit Setup 46"
                                ISetupEdit46.Show()
                            ElseIf SetupInfo46.F4ChannelNumber < 4 Then
                                IF4SetupEdit46.Text = "Edit Setup 46"
                                IF4SetupEdit46.Show()
                            Else
                                IPMSetupEdit46.Text = "PM Edit Setup 46"
                                IPMSetupEdit46.Show()
                            End If

                        ' IRow 46, slot 47.
                        Case 46
                            If SetupInfo47.F4ChannelNumber = 0 Then
                                ISetupEdit47.Text = "Edit Setup 47"
                                ISetupEdit47.Show()
                            ElseIf SetupInfo47.F4ChannelNumber < 4 Then
                                IF4SetupEdit47.Text = "Edit Setup 47"
                                IF4SetupEdit47.Show()
                            Else
                                IPMSetupEdit47.Text = "PM Edit Setup 47"
                                IPMSetupEdit47.Show()
                            End If

                        ' IRow 47, slot 48. A SetupInfo48 value of 2 opens IF4SetupEdit48.
                        Case 47
                            If SetupInfo48.F4ChannelNumber = 0 Then
                                ISetupEdit48.Text = "Edit Setup 48"
                                ISetupEdit48.Show()
                            ElseIf SetupInfo48.F4ChannelNumber < 4 Then
                                IF4SetupEdit48.Text = "Edit Setup 48"
                                IF4SetupEdit48.Show()
                            Else
                                IPMSetupEdit48.Text = "PM Edit Setup 48"
                                IPMSetupEdit48.Show()
                            End If

                        ' IRow 48, slot 49.
                        Case 48
                            If SetupInfo49.F4ChannelNumber = 0 Then
                                ISetupEdit49.Text = "Edit Setup 49"
                                ISetupEdit49.Show()
                            ElseIf SetupInfo49.F4ChannelNumber < 4 Then
                                IF4SetupEdit49.Text = "Edit Setup 49"
                                IF4SetupEdit49.Show()
                            Else
                                IPMSetupEdit49.Text = "PM Edit Setup 49"
                                IPMSetupEdit49.Show()
                            End If

                        ' IRow 49, the fiftieth grid row and the highest index this block
                        ' handles. A fifty-first row, index 50, matches no Case and the click
                        ' opens nothing.
                        Case 49
                            If SetupInfo50.F4ChannelNumber = 0 Then
                                ISetupEdit50.Text = "Edit Setup 50"
                                ISetupEdit50.Show()
                            ElseIf SetupInfo50.F4ChannelNumber < 4 Then
                                IF4SetupEdit50.Text = "Edit Setup 50"
                                IF4SetupEdit50.Show()
                            Else
                                IPMSetupEdit50.Text = "PM Edit Setup 50"
                                IPMSetupEdit50.Show()
                            End If
                    End Select
                End If
                ' A channel number of 20 in SetupInfoTemp routes the click to the MCT4
                ' editors. This test does not look at the row's first cell, and the slot's own
                ' SetupInfo object plays no part, so the choice of MCT4 rests entirely on
                ' SetupInfoTemp after SelectForm.Used has run.
                If SetupInfoTemp.F4ChannelNumber = 20 Then
                    ' IRow.ToString gives the index as plain decimal text, so the first grid
                    ' row matches Case "0" and the eleventh matches "10". The form number is
                    ' one more than the index; for example, index "9" opens IMCT4SetupEdit10.
                    ' Indexes past "24" match no Case and open nothing.
                    Select Case IRow.ToString
                        ' First grid row. Unlike the block above, there is no further choice
                        ' by channel number inside a slot; the MCT4 form is titled and shown
                        ' modelessly.
                        Case "0"
                            IMCT4SetupEdit1.Text = "MCT4 Setup Edit 1"
                            IMCT4SetupEdit1.Show()
                        Case "1"
                            IMCT4SetupEdit2.Text = "MCT4 Setup Edit 2"
                            IMCT4SetupEdit2.Show()
                        ' Index "2" is the third grid row and opens the slot 3 MCT4 editor.
                        Case "2"
                            IMCT4SetupEdit3.Text = "MCT4 Setup Edit 3"
                            IMCT4SetupEdit3.Show()
                        Case "3"
                            IMCT4SetupEdit4.Text = "MCT4 Setup Edit 4"
                            IMCT4SetupEdit4.Show()
                        Case "4"
                            IMCT4SetupEdit5.Text = "MCT4 Setup Edit 5"
                            IMCT4SetupEdit5.Show()
                        Case "5"
                            IMCT4SetupEdit6.Text = "MCT4 Setup Edit 6"
                            IMCT4SetupEdit6.Show()
                        ' Index "6" is the seventh grid row, so the form number is 7.
                        Case "6"
                            IMCT4SetupEdit7.Text = "MCT4 Setup Edit 7"
                            IMCT4SetupEdit7.Show()
                        Case "7"
                            IMCT4SetupEdit8.Text = "MCT4 Setup Edit 8"
                            IMCT4SetupEdit8.Show()
                        Case "8"
                            IMCT4SetupEdit9.Text = "MCT4 Setup Edit 9"
                            IMCT4SetupEdit9.Show()
                        Case "9"
                            IMCT4SetupEdit10.Text = "MCT4 Setup Edit 10"
                            IMCT4SetupEdit10.Show()
                        ' Index "10" is the eleventh grid row. The Case is a two-character
                        ' string, so it matches only the text "10", not "1".
                        Case "10"
                            IMCT4SetupEdit11.Text = "MCT4 Setup Edit 11"
                            IMCT4SetupEdit11.Show()
                        Case "11"
                            IMCT4SetupEdit12.Text = "MCT4 Setup Edit 12"
                            IMCT4SetupEdit12.Show()
                        Case "12"
                            IMCT4SetupEdit13.Text = "MCT4 Setup Edit 13"
                            IMCT4SetupEdit13.Show()
                        Case "13"
                            IMCT4SetupEdit14.Text = "MCT4 Setup Edit 14"
                            IMCT4SetupEdit14.Show()
                        Case "14"
                            IMCT4SetupEdit15.Text = "MCT4 Setup Edit 15"
                            IMCT4SetupEdit15.Show()
                        Case "15"
                            IMCT4SetupEdit16.Text = "MCT4 Setup Edit 16"
                            IMCT4SetupEdit16.Show()
                        Case "16"
                            IMCT4SetupEdit17.Text = "MCT4 Setup Edit 17"
                            IMCT4SetupEdit17.Show()
                        Case "17"
                            IMCT4SetupEdit18.Text = "MCT4 Setup Edit 18"
                            IMCT4SetupEdit18.Show()
                        Case "18"
                            IMCT4SetupEdit19.Text = "MCT4 Setup Edit 19"
                            IMCT4SetupEdit19.Show()
                        Case "19"
                            IMCT4SetupEdit20.Text = "MCT4 Setup Edit 20"
                            IMCT4SetupEdit20.Show()
                        ' Index "20" opens IMCT4SetupEdit21. The text "20" here is a row index
                        ' and has nothing to do with the channel number 20 tested above.
                        Case "20"
                            IMCT4SetupEdit21.Text = "MCT4 Setup Edit 21"
                            IMCT4SetupEdit21.Show()
                        Case "21"
                            IMCT4SetupEdit22.Text = "MCT4 Setup Edit 22"
                            IMCT4SetupEdit22.Show()
                        Case "22"
                            IMCT4SetupEdit23.Text = "MCT4 Setup Edit 23"
                            IMCT4SetupEdit23.Show()
                        Case "23"
                            IMCT4SetupEdit24.Text = "MCT4 Setup Edit 24"
                            IMCT4SetupEdit24.Show()
                        ' Last listed index, the twenty-fifth grid row. Any larger index
                        ' leaves the handler with no editor shown and no message.
                        Case "24"
                            IMCT4SetupEdit25.Text = "MCT4 Setup Edit 25"
                            IMCT4SetupEdit25.Show()
                    End Select
                End If
            Else
                MessageBox.Show("Blank Network View Row Selected! Please select a populated Network View Row")
            End If
        Else
            ' Reached when the first cell reads "Monitor Graph". SelectForm.Used has already
            ' been called for this row by then, but no editor form is titled or shown.
            MessageBox.Show("Please select an WELVIMEX or F4 controller")
        End If
    End Sub

End Class
