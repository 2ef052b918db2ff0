Imports System.Data.OleDb
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports ChartDirector
Imports Microsoft.Office.Interop.Excel
Imports Profile.SecSerDataTableAdapters

Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs when the down button is clicked. It first moves the selected part one row lower. It
    ''' then builds a text piece for each of the first nine rows and joins the checked pieces, in
    ''' row order, into the file-name preview in DateLbl. Everything sits inside one Try with an
    ''' empty Catch, so any exception ends the rebuild without a message, and DateLbl keeps whatever
    ''' text it had reached at that point.
    ''' </summary>
    Private Sub DownBtn_Click(sender As Object, e As EventArgs) Handles DownBtn.Click
        Try
            ' The move has to come first, because the slot reads below take rows by position. If
            ' the rows were read before the move, the preview would show the old order.
            MoveListViewItemDown(FileListView)

            ' Each string belongs to a row position, not to a part. A slot stays empty when its
            ' row text matches none of the cases below, such as a user-value row, so that row adds
            ' nothing even when it is checked.
            Dim Item1Str As String = ""
            Dim Item2Str As String = ""
            Dim Item3Str As String = ""
            Dim Item4Str As String = ""
            Dim Item5Str As String = ""
            Dim Item6Str As String = ""
            Dim Item7Str As String = ""
            Dim Item8Str As String = ""
            Dim Item9Str As String = ""

            ' Rows are read as Items.Item(0) through Item(8), so the list is expected to hold at
            ' least nine rows. With fewer rows, the indexer throws ArgumentOutOfRangeException
            ' before this test can run, and the Catch ends the rebuild.
            If (Not FileListView.Items.Item(0) Is Nothing) Then
                ' Each date or time piece calls Date.Now on its own, so pieces can come from
                ' slightly different instants, for example when the seconds roll over between two
                ' reads. The separator after a piece depends on the slot as well as the part. In
                ' this slot, Seconds ends in "_" and the other date parts end in "-".
                Select Case FileListView.Items.Item(0).Text
                    Case "Month"
                        Item1Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item1Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item1Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item1Str = Date.Now.ToString("HH") & "-"
                    Case "Minutes"
                        Item1Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item1Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        ' The row count is checked before row index 2, column index 1 is read,
                        ' so with fewer than three rows the piece stays empty.
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item1Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        ' WelvimexName is used as stored, followed by "_". The same value is added
                        ' again before ".csv" at the end, so a checked Controller Name puts it in
                        ' the name twice.
                        Item1Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        ' SelectedItem is an Object, and the & operator turns it into text. When
                        ' nothing is selected it counts as an empty string, so the piece is just
                        ' "_".
                        Item1Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(1) Is Nothing) Then
                ' Slot 1 has the same cases as slot 0, except that Hours ends in "-" instead of
                ' "_".
                Select Case FileListView.Items.Item(1).Text
                    Case "Month"
                        Item2Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item2Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item2Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item2Str = Date.Now.ToString("HH") & "-"
                    Case "Minutes"
                        Item2Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item2Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item2Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item2Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item2Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(2) Is Nothing) Then
                ' In slot 2, every part ends in "_", the date pieces included. For example, Month,
                ' Day and Year in slots 0, 1 and 2 give two digits, "-", two digits, "-", four
                ' digits and then "_".
                Select Case FileListView.Items.Item(2).Text
                    Case "Month"
                        Item3Str = Date.Now.ToString("MM") & "_"
                    Case "Day"
                        Item3Str = Date.Now.ToString("dd") & "_"
                    Case "Year"
                        Item3Str = Date.Now.ToString("yyyy") & "_"
                    Case "Hours"
                        Item3Str = Date.Now.ToString("HH") & "_"
                    Case "Minutes"
                        Item3Str = Date.Now.ToString("mm") & "_"
                    Case "Seconds"
                        Item3Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item3Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item3Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item3Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(3) Is Nothing) Then
                ' Slots 3 and 4 follow slot 1 and put "-" after Hours. With Hours, Minutes and
                ' Seconds in slots 3, 4 and 5 at 14:05:09, the pieces join into "14-05-09_".
                Select Case FileListView.Items.Item(3).Text
                    Case "Month"
                        Item4Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item4Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item4Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item4Str = Date.Now.ToString("HH") & "-"
                    Case "Minutes"
                        Item4Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item4Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item4Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item4Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item4Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(4) Is Nothing) Then
                Select Case FileListView.Items.Item(4).Text
                    Case "Month"
                        Item5Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item5Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item5Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item5Str = Date.Now.ToString("HH") & "-"
                    Case "Minutes"
                        Item5Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item5Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item5Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item5Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item5Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(5) Is Nothing) Then
                ' Slots 5 through 8 put "_" after Hours. With Hours and Minutes
                ' in slots 5 and 6 at 14:05, the pieces give "14_05-".
                Select Case FileListView.Items.Item(5).Text
                    Case "Month"
                        Item6Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item6Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item6Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item6Str = Date.Now.ToString("HH") & "_"
                    Case "Minutes"
                        Item6Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item6Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item6Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item6Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item6Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(6) Is Nothing) Then
                Select Case FileListView.Items.Item(6).Text
                    Case "Month"
                        Item7Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item7Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item7Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item7Str = Date.Now.ToString("HH") & "_"
                    Case "Minutes"
                        Item7Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item7Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item7Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item7Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item7Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            If (Not FileListView.Items.Item(7) Is Nothing) Then
                Select Case FileListView.Items.Item(7).Text
                    Case "Month"
                        Item8Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item8Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item8Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item8Str = Date.Now.ToString("HH") & "_"
                    Case "Minutes"
                        Item8Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item8Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item8Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item8Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item8Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            ' Slot 8 is the last slot read, so rows after the ninth never reach the preview.
            If (Not FileListView.Items.Item(8) Is Nothing) Then
                Select Case FileListView.Items.Item(8).Text
                    Case "Month"
                        Item9Str = Date.Now.ToString("MM") & "-"
                    Case "Day"
                        Item9Str = Date.Now.ToString("dd") & "-"
                    Case "Year"
                        Item9Str = Date.Now.ToString("yyyy") & "-"
                    Case "Hours"
                        Item9Str = Date.Now.ToString("HH") & "_"
                    Case "Minutes"
                        Item9Str = Date.Now.ToString("mm") & "-"
                    Case "Seconds"
                        Item9Str = Date.Now.ToString("ss") & "_"
                    Case "Batch ID"
                        If (ControlMain.BatchInfo.Rows.Count > 2) Then
                            Item9Str = ControlMain.BatchInfo.Rows(2).Item(1).ToString & "_"
                        End If
                    Case "Controller Name"
                        Item9Str = SetupInfoTemp.WelvimexName & "_"
                    Case "Active Profile"
                        Item9Str = ControlMain.ProfileCmBx.SelectedItem & "_"
                End Select
            End If

            ' The label is cleared first, and every checked slot then appends to it.
            DateLbl.Text = ""
            If FileListView.Items(0).Checked = True Then
                DateLbl.Text = Item1Str
            End If

            ' Unchecked rows are skipped here, but their pieces were already built above. This
            ' means BatchInfo and ProfileCmBx are read for every matching row, whether or not it
            ' is checked.
            If FileListView.Items(1).Checked = True Then
                DateLbl.Text &= Item2Str
            End If

            If FileListView.Items(2).Checked = True Then
                DateLbl.Text &= Item3Str
            End If

            If FileListView.Items(3).Checked = True Then
                DateLbl.Text &= Item4Str
            End If

            If FileListView.Items(4).Checked = True Then
                DateLbl.Text &= Item5Str
            End If

            If FileListView.Items(5).Checked = True Then
                DateLbl.Text &= Item6Str
            End If

            If FileListView.Items(6).Checked = True Then
                DateLbl.Text &= Item7Str
            End If

            If FileListView.Items(7).Checked = True Then
                DateLbl.Text &= Item8Str
            End If

            If FileListView.Items(8).Checked = True Then
                DateLbl.Text &= Item9Str
            End If


            ' The controller name is added on every rebuild, whichever rows are checked, as the
            ' log file name gets it. For example, if only Controller Name is checked and
            ' WelvimexName is "Oven1", the preview becomes "Oven1_Oven1.csv".
            DateLbl.Text &= SetupInfoTemp.WelvimexName

            ' And evaluates both of its operands, and the user value is used only when the box is
            ' ticked and the text is not empty. With WelvimexName "Oven1" and the value "RunA", the
            ' end of the preview reads "Oven1_RunA.csv".
            If UserValueChkbx.Checked And UserValueTxBx.Text <> "" Then
                DateLbl.Text &= "_" & UserValueTxBx.Text
            End If
            DateLbl.Text &= ".csv"

        Catch

        End Try
    End Sub


End Class
