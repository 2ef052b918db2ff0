Partial Public Class DataLogSetup
    Inherits Form

    ''' <summary>
    ''' Click handler for UpBtn that moves a list entry up and then rebuilds the file-name preview
    ''' in DateLbl. It reads the nine FileListView positions in their current order, turns each
    ''' position's text into a fragment, and joins the fragments of the ticked positions.
    ''' </summary>
    Private Sub UpBtn_Click(sender As Object, e As EventArgs) Handles UpBtn.Click
        ' The handler reads items by fixed index 0 to 8, so FileListView must hold at least nine
        ' items. Any exception from the move or the rebuild is caught and discarded, and the label
        ' keeps whatever text it had reached at that point.
        Try
            ' The move runs before the rebuild so the Select blocks below read FileListView in its
            ' new order and the preview matches what the user now sees.
            Call MoveListViewItemUp(FileListView)

            ' Each dateN holds the fragment for list position N-1 and starts empty. Text that
            ' matches no Case, or a Batch ID with fewer than three batch rows, leaves that position
            ' contributing nothing.
            Dim date1 As String = ""
            Dim date2 As String = ""
            Dim date3 As String = ""
            Dim date4 As String = ""
            Dim date5 As String = ""
            Dim date6 As String = ""
            Dim date7 As String = ""
            Dim date8 As String = ""
            Dim date9 As String = ""

            ' Date and time parts are formatted from DateTime.Now with two-digit or four-digit
            ' fields plus a trailing separator. At 14:05:09, "Hours" gives "14-", "Minutes" gives
            ' "05-" and "Seconds" gives "09_". Each part calls DateTime.Now separately.
            Select Case FileListView.Items(0).Text
                Case "Month"
                    date1 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date1 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date1 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date1 = DateTime.Now.ToString("HH") & "-"
                Case "Minutes"
                    date1 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date1 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    ' Batch ID is the cell at row index 2, column index 1 of
                    ' ControlMain.BatchInfo, converted with ToString. When that table has fewer
                    ' than three rows, the fragment stays empty.
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date1 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    ' The controller name fragment is SetupInfoTemp.WelvimexName followed by an
                    ' underscore. The same value is appended again after the ticked parts when the
                    ' name is finished.
                    date1 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    ' SelectedItem is an Object, so & converts it to text. With no profile
                    ' selected it is Nothing, and the fragment is just "_".
                    date1 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            ' Each position has its own separator table, so a part's trailing character depends on
            ' the slot it lands in. Here "Hours" ends in "-", as in position 0.
            Select Case FileListView.Items(1).Text
                Case "Month"
                    date2 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date2 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date2 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date2 = DateTime.Now.ToString("HH") & "-"
                Case "Minutes"
                    date2 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date2 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date2 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date2 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date2 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            ' In position 2 every part, date and time alike, ends in an underscore. For example,
            ' "Year" gives "2024_" style four-digit text followed by "_".
            Select Case FileListView.Items(2).Text
                Case "Month"
                    date3 = DateTime.Now.ToString("MM") & "_"
                Case "Day"
                    date3 = DateTime.Now.ToString("dd") & "_"
                Case "Year"
                    date3 = DateTime.Now.ToString("yyyy") & "_"
                Case "Hours"
                    date3 = DateTime.Now.ToString("HH") & "_"
                Case "Minutes"
                    date3 = DateTime.Now.ToString("mm") & "_"
                Case "Seconds"
                    date3 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date3 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date3 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date3 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            ' Positions 3 and 4 use the same table as position 1: date parts, Hours and Minutes
            ' end in "-", and Seconds and the text parts end in "_".
            Select Case FileListView.Items(3).Text
                Case "Month"
                    date4 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date4 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date4 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date4 = DateTime.Now.ToString("HH") & "-"
                Case "Minutes"
                    date4 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date4 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date4 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date4 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date4 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            Select Case FileListView.Items(4).Text
                Case "Month"
                    date5 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date5 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date5 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date5 = DateTime.Now.ToString("HH") & "-"
                Case "Minutes"
                    date5 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date5 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date5 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date5 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date5 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            ' Positions 5 through 8 share the table of position 0, except that Hours ends in "_";
            ' the other date and time parts except Seconds end in "-".
            Select Case FileListView.Items(5).Text
                Case "Month"
                    date6 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date6 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date6 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date6 = DateTime.Now.ToString("HH") & "_"
                Case "Minutes"
                    date6 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date6 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date6 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date6 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date6 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            Select Case FileListView.Items(6).Text
                Case "Month"
                    date7 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date7 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date7 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date7 = DateTime.Now.ToString("HH") & "_"
                Case "Minutes"
                    date7 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date7 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date7 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date7 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date7 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            Select Case FileListView.Items(7).Text
                Case "Month"
                    date8 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date8 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date8 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date8 = DateTime.Now.ToString("HH") & "_"
                Case "Minutes"
                    date8 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date8 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date8 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date8 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date8 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            Select Case FileListView.Items(8).Text
                Case "Month"
                    date9 = DateTime.Now.ToString("MM") & "-"
                Case "Day"
                    date9 = DateTime.Now.ToString("dd") & "-"
                Case "Year"
                    date9 = DateTime.Now.ToString("yyyy") & "-"
                Case "Hours"
                    date9 = DateTime.Now.ToString("HH") & "_"
                Case "Minutes"
                    date9 = DateTime.Now.ToString("mm") & "-"
                Case "Seconds"
                    date9 = DateTime.Now.ToString("ss") & "_"
                Case "Batch ID"
                    If ControlMain.BatchInfo.Rows.Count > 2 Then date9 = ControlMain.BatchInfo.Rows(2)(1).ToString & "_"
                Case "Controller Name"
                    date9 = SetupInfoTemp.WelvimexName & "_"
                Case "Active Profile"
                    date9 = ControlMain.ProfileCmBx.SelectedItem & "_"
            End Select

            ' Position 0 assigns DateLbl.Text, while each later ticked position appends to
            ' whatever the label already holds. An unticked position's fragment is built but never
            ' used.
            If FileListView.Items(0).Checked Then
                DateLbl.Text = date1
            Else
                DateLbl.Text = ""
            End If
            ' The order of these checks follows list positions, not part names, so moving an entry
            ' up changes where its fragment sits in the name.
            If FileListView.Items(1).Checked Then
                DateLbl.Text = DateLbl.Text & date2
            End If
            If FileListView.Items(2).Checked Then
                DateLbl.Text = DateLbl.Text & date3
            End If
            If FileListView.Items(3).Checked Then
                DateLbl.Text = DateLbl.Text & date4
            End If
            If FileListView.Items(4).Checked Then
                DateLbl.Text = DateLbl.Text & date5
            End If
            If FileListView.Items(5).Checked Then
                DateLbl.Text = DateLbl.Text & date6
            End If
            If FileListView.Items(6).Checked Then
                DateLbl.Text = DateLbl.Text & date7
            End If

            ' The last two positions follow the same rule: a ticked position appends its fragment
            ' and an unticked one adds nothing.
            If FileListView.Items(7).Checked Then
                DateLbl.Text = DateLbl.Text & date8
            End If

            If FileListView.Items(8).Checked Then
                DateLbl.Text = DateLbl.Text & date9
            End If
            ' SetupInfoTemp.WelvimexName and ".csv" are always appended after the ticked parts. With
            ' only positions 0 to 2 ticked, holding Hours, Minutes and Seconds at 14:05:09, the
            ' label ends as "14-05-09_" followed by WelvimexName and ".csv".
            DateLbl.Text = DateLbl.Text & SetupInfoTemp.WelvimexName & ".csv"


            ' Both conditions are evaluated because And does not short-circuit. The user text
            ' counts only when the box is ticked and the text is non-empty. In that case, the trailing
            ' ".csv" is replaced by an underscore, the user text and ".csv".
            If UserValueChkbx.Checked And UserValueTxBx.Text <> "" Then
                DateLbl.Text = DateLbl.Text.Substring(0, DateLbl.Text.Length - 4) & "_" & UserValueTxBx.Text & ".csv"
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
