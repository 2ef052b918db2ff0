Imports System.Linq.Expressions
Imports Profile.Utility.SQLite
Imports System.Net.Sockets
Imports System.Net.WebSockets
Imports System.IO.Ports
Imports Nancy
Imports Nancy.Routing
Imports System.Security.Claims
Imports System.Net.Mail


Public Class Populate
    ''' <summary>
    ''' Rebuilds the monitoring rows by walking slots 1 through 50 in a fixed order. Each qualifying
    ''' slot's SetupInfoN is handed to AddNewRow.AddRow together with the AxMbaxpN control of the
    ''' same number. Rows are only ever appended, never inserted or cleared, so grid order follows
    ''' slot order, and any rows already in DataGridView1 stay ahead of the new ones. It takes no
    ''' arguments and works directly on MainStartup's controls, so it must run where those controls
    ''' may be touched, normally the UI thread.
    ''' </summary>
    Public Shared Sub GridView()
        ' Everything, including the trailing cleanup, sits inside one Try whose Catch is empty. An
        ' exception from any slot ends the routine silently: later slots are not visited and no
        ' error reaches the caller.
        Try
            Dim numrows As Short
            numrows = MainStartup.DataGridView1.RowCount + 1
            Dim tabPage As New TabPage
            ' Blank row for an unconfigured slot in DataGridView1. Rows.Add takes the array as the
            ' cell values, one empty string per column, filled left to right.
            Dim row As String() = New String() {"", "", "", "", "", "", "", "", ""}
            ' The matching blank for WebGridView2, which takes eight values rather than nine.
            Dim row2 As String() = New String() {"", "", "", "", "", "", "", ""}

            Dim info2 As Object

            ' The label and bar are shown before the slow part, which is reading setup and adding
            ' rows, and hidden again once every slot is done. No progress value is set here, so
            ' the bar only signals that loading is under way.
            MainStartup.ProgressBarLabel1.Visible = True
            MainStartup.DataViewProgressBar1.Visible = True
            ' Runs before any slot is tested, so every SaveFlag and ComPortArray checked below is
            ' read after it returns.
            ReadSetup.InfoFile()

            ' A slot gets a real row only when its SaveFlag is set and CheckComArray.Formatch
            ' accepts its ComPortArray for slot number 1. VB's And does not short-circuit, so
            ' Formatch is called for every slot, even when SaveFlag is Nothing.
            If MainStartup.SetupInfo1.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo1.ComPortArray, 1) = True Then
                ' The AxMbaxp control with the same number as the SetupInfo is passed alongside
                ' it. Mixing the numbers would attach one slot's settings to another slot's
                ' control. AddRow builds the row from both objects, and whatever it adds lands in
                ' slot order.
                AddNewRow.AddRow(MainStartup.AxMbaxp1, MainStartup.SetupInfo1)
                info2 = MainStartup.AxMbaxp1
            Else
                ' An unconfigured or rejected slot gets a blank row instead of being skipped, so
                ' it still takes a position in DataGridView1 and does not leave its place to the
                ' next configured slot.
                MainStartup.DataGridView1.Rows.Add(row)
                ' The web grid's blank uses row2, the eight-value array, so an unconfigured slot
                ' among the first six shows up in WebGridView2 too.
                MainStartup.WebGridView2.Rows.Add(row2)
            End If

            ' Every block repeats the same test. The number passed to Formatch must match the N in
            ' SetupInfoN and AxMbaxpN, here 2, or the check is made against the wrong slot.
            If MainStartup.SetupInfo2.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo2.ComPortArray, 2) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp2, MainStartup.SetupInfo2)
                info2 = MainStartup.AxMbaxp2
            Else
                ' The same row and row2 arrays are reused for every blank. Rows.Add copies the
                ' string values into new cells, so reusing the arrays does not tie the blank rows
                ' to each other.
                MainStartup.DataGridView1.Rows.Add(row)
                MainStartup.WebGridView2.Rows.Add(row2)
            End If

            If MainStartup.SetupInfo3.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo3.ComPortArray, 3) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp3, MainStartup.SetupInfo3)
                info2 = MainStartup.AxMbaxp3
            Else
                MainStartup.DataGridView1.Rows.Add(row)
                MainStartup.WebGridView2.Rows.Add(row2)
            End If
            If MainStartup.SetupInfo4.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo4.ComPortArray, 4) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp4, MainStartup.SetupInfo4)
                info2 = MainStartup.AxMbaxp4
            Else
                MainStartup.DataGridView1.Rows.Add(row)
                MainStartup.WebGridView2.Rows.Add(row2)
            End If
            If MainStartup.SetupInfo5.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo5.ComPortArray, 5) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp5, MainStartup.SetupInfo5)
                info2 = MainStartup.AxMbaxp5
            Else
                MainStartup.DataGridView1.Rows.Add(row)
                MainStartup.WebGridView2.Rows.Add(row2)
            End If
            If MainStartup.SetupInfo6.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo6.ComPortArray, 6) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp6, MainStartup.SetupInfo6)
                info2 = MainStartup.AxMbaxp6
            Else
                MainStartup.DataGridView1.Rows.Add(row)
                MainStartup.WebGridView2.Rows.Add(row2)
            End If
            ' From slot 7 on, an unconfigured slot adds a blank only to DataGridView1.
            ' WebGridView2's blank rows therefore cover just slots 1 to 6, and its row count can
            ' differ from DataGridView1's.
            If MainStartup.SetupInfo7.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo7.ComPortArray, 7) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp7, MainStartup.SetupInfo7)
                info2 = MainStartup.AxMbaxp7
            Else
                ' Blanks added here and in later slots that end up after the last configured slot
                ' are exactly the rows the cleanup at the end removes from DataGridView1.
                MainStartup.DataGridView1.Rows.Add(row)

            End If
            If MainStartup.SetupInfo8.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo8.ComPortArray, 8) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp8, MainStartup.SetupInfo8)
                info2 = MainStartup.AxMbaxp8
            Else
                MainStartup.DataGridView1.Rows.Add(row)

            End If
            If MainStartup.SetupInfo9.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo9.ComPortArray, 9) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp9, MainStartup.SetupInfo9)
                info2 = MainStartup.AxMbaxp9
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo10.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo10.ComPortArray, 10) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp10, MainStartup.SetupInfo10)
                info2 = MainStartup.AxMbaxp10
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo11.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo11.ComPortArray, 11) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp11, MainStartup.SetupInfo11)
                info2 = MainStartup.AxMbaxp11
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo12.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo12.ComPortArray, 12) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp12, MainStartup.SetupInfo12)
                info2 = MainStartup.AxMbaxp12
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo13.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo13.ComPortArray, 13) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp13, MainStartup.SetupInfo13)
                info2 = MainStartup.AxMbaxp13
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo14.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo14.ComPortArray, 14) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp14, MainStartup.SetupInfo14)
                info2 = MainStartup.AxMbaxp14
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo15.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo15.ComPortArray, 15) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp15, MainStartup.SetupInfo15)
                info2 = MainStartup.AxMbaxp15
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo16.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo16.ComPortArray, 16) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp16, MainStartup.SetupInfo16)
                info2 = MainStartup.AxMbaxp16
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo17.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo17.ComPortArray, 17) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp17, MainStartup.SetupInfo17)
                info2 = MainStartup.AxMbaxp17
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo18.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo18.ComPortArray, 18) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp18, MainStartup.SetupInfo18)
                info2 = MainStartup.AxMbaxp18
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo19.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo19.ComPortArray, 19) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp19, MainStartup.SetupInfo19)
                info2 = MainStartup.AxMbaxp19
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo20.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo20.ComPortArray, 20) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp20, MainStartup.SetupInfo20)
                info2 = MainStartup.AxMbaxp20
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo21.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo21.ComPortArray, 21) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp21, MainStartup.SetupInfo21)
                info2 = MainStartup.AxMbaxp21
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo22.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo22.ComPortArray, 22) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp22, MainStartup.SetupInfo22)
                info2 = MainStartup.AxMbaxp22
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo23.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo23.ComPortArray, 23) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp23, MainStartup.SetupInfo23)
                info2 = MainStartup.AxMbaxp23
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo24.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo24.ComPortArray, 24) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp24, MainStartup.SetupInfo24)
                info2 = MainStartup.AxMbaxp24
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo25.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo25.ComPortArray, 25) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp25, MainStartup.SetupInfo25)
                info2 = MainStartup.AxMbaxp25
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo26.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo26.ComPortArray, 26) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp26, MainStartup.SetupInfo26)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo27.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo27.ComPortArray, 27) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp27, MainStartup.SetupInfo27)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo28.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo28.ComPortArray, 28) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp28, MainStartup.SetupInfo28)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo29.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo29.ComPortArray, 29) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp29, MainStartup.SetupInfo29)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo30.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo30.ComPortArray, 30) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp30, MainStartup.SetupInfo30)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo31.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo31.ComPortArray, 31) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp31, MainStartup.SetupInfo31)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo32.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo32.ComPortArray, 32) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp32, MainStartup.SetupInfo32)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo33.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo33.ComPortArray, 33) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp33, MainStartup.SetupInfo33)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo34.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo34.ComPortArray, 34) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp34, MainStartup.SetupInfo34)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo35.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo35.ComPortArray, 35) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp35, MainStartup.SetupInfo35)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo36.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo36.ComPortArray, 36) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp36, MainStartup.SetupInfo36)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo37.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo37.ComPortArray, 37) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp37, MainStartup.SetupInfo37)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo38.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo38.ComPortArray, 38) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp38, MainStartup.SetupInfo38)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo39.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo39.ComPortArray, 39) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp39, MainStartup.SetupInfo39)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo40.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo40.ComPortArray, 40) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp40, MainStartup.SetupInfo40)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo41.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo41.ComPortArray, 41) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp41, MainStartup.SetupInfo41)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo42.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo42.ComPortArray, 42) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp42, MainStartup.SetupInfo42)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo43.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo43.ComPortArray, 43) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp43, MainStartup.SetupInfo43)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo44.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo44.ComPortArray, 44) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp44, MainStartup.SetupInfo44)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo45.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo45.ComPortArray, 45) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp45, MainStartup.SetupInfo45)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo46.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo46.ComPortArray, 46) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp46, MainStartup.SetupInfo46)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo47.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo47.ComPortArray, 47) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp47, MainStartup.SetupInfo47)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo48.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo48.ComPortArray, 48) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp48, MainStartup.SetupInfo48)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            If MainStartup.SetupInfo49.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo49.ComPortArray, 49) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp49, MainStartup.SetupInfo49)
            Else
                MainStartup.DataGridView1.Rows.Add(row)
            End If
            ' Slot 50 is the last one read. One call adds at most fifty configured rows, plus
            ' whatever rows the grid already held.
            If MainStartup.SetupInfo50.SaveFlag IsNot Nothing And CheckComArray.Formatch(MainStartup.SetupInfo50.ComPortArray, 50) = True Then
                AddNewRow.AddRow(MainStartup.AxMbaxp50, MainStartup.SetupInfo50)
            Else
                ' By this point DataGridView1 has gained one blank row for each unconfigured or
                ' rejected slot. The cleanup below removes only the blanks that sit at the bottom.
                MainStartup.DataGridView1.Rows.Add(row)
            End If

            ' Hidden only after all fifty slots finish, so the trimming below runs with the
            ' indicator already gone. WebGridView2 is not trimmed at all.
            MainStartup.DataViewProgressBar1.Visible = False
            MainStartup.ProgressBarLabel1.Visible = False

            ' Cancellazione riga nella grIglia


            Dim lastRowIndex As Integer = MainStartup.DataGridView1.Rows.Count - 1

            ' Trims trailing rows whose WelvimexName is empty, walking upward from the last row. lastRowIndex is
            ' both the index being checked and, at the start, the loop's upper bound. For fixes
            ' that bound once, so there are at most lastRowIndex+1 passes, and because lastRowIndex drops by one per
            ' removal the index never goes below zero. Example: five rows with names in rows 0 to
            ' 2 and blanks in rows 3 and 4. Row 4 is removed and lastRowIndex becomes 3, row 3 is removed
            ' and lastRowIndex becomes 2, then row 2 has a name and the loop exits with three rows left.
            For i As Integer = 0 To lastRowIndex

                ' The lastRowIndex > 0 test keeps row 0 even when its name is empty, so a grid holding only
                ' blank rows is cut down to one row rather than emptied. A blank row between named
                ' rows is never reached, because the walk stops at the first named row from the
                ' bottom.
                If MainStartup.DataGridView1.Rows(lastRowIndex).Cells("WelvimexName").Value = "" And lastRowIndex > 0 Then
                    ' Removing from the end leaves the indices of all earlier rows unchanged, so
                    ' lastRowIndex - 1 still names the next row up.
                    MainStartup.DataGridView1.Rows.RemoveAt(lastRowIndex)
                    ' Tracks the new last index after the removal.
                    lastRowIndex = lastRowIndex - 1
                Else
                    ' The first named row from the bottom, or row 0, ends the trim.
                    Exit For
                End If
            Next
        Catch ex As Exception

        Finally
            MainStartup.DataViewProgressBar1.Visible = False
            MainStartup.ProgressBarLabel1.Visible = False
        End Try
    End Sub
End Class
