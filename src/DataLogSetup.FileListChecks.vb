Partial Public Class DataLogSetup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the suggested log file name in DateLbl whenever an item in FileListView is checked
    ''' or unchecked. It works in two passes: first it turns the text of each of the nine list
    ''' positions into a component string, then it joins the strings of the checked positions in
    ''' list order. It then cleans the result and adds the optional user text and the ".csv"
    ''' extension. Because positions are read by index, the order the items have in the list is the
    ''' order of the components in the name.
    ''' </summary>
    Private Sub FileListView_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles FileListView.ItemChecked

        ' Each of these nine locals holds the component for one list position, not the part its
        ' name suggests: Month holds position 0, Day position 1, Year 2, Hour 3, Min 4, Sec 5,
        ' Batch 6, Controller 7 and ActProfile 8. They start empty, so an item whose text matches
        ' no Case adds nothing to the name.
        Dim Month As String = ""
        Dim Day As String = ""
        Dim Year As String = ""
        Dim Hour As String = ""
        Dim Min As String = ""
        Dim Sec As String = ""
        Dim Batch As String = ""
        Dim Controller As String = ""
        Dim ActProfile As String = ""
        ' ActiveProfile is scratch space shared by every "Active Profile" case below; it receives
        ' the combo box text and is then cut down to the part after the first colon.
        Dim ActiveProfile As String = ""
        ' The clock is read once here, so every time part of the name comes from the same moment.
        Dim Now As DateTime = DateTime.Now

        ' Any exception raised while building the name ends the handler through the empty Catch at
        ' the bottom, so DateLbl keeps whatever text it held at that moment.
        Try

            ' Nothing is rebuilt until IsLoaded is True, so check events raised before then leave
            ' DateLbl untouched.
            If IsLoaded Then

                'check if there is a date in first in the list view first string
                If FileListView.Items(0) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(0).Text

                        ' Matching on the item text is exact, so an item's Text must equal the
                        ' Case string, including capitals and spaces, to produce a component.
                        Case "Month"

                            ' The character after each part depends on both the part and the
                            ' position: in position 0, Month, Day, Year, Hours and Minutes get "-"
                            ' while Seconds gets "_".
                            Month = Format(Now, "MM") + "-"

                        Case "Day"

                            Month = Format(Now, "dd") + "-"

                        Case "Year"

                            Month = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            ' "HH" is the 24-hour clock, so at 14 o'clock this position becomes
                            ' "14-".
                            Month = Format(Now, "HH") + "-"

                        Case "Minutes"

                            Month = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Month = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            ' The batch ID is read from the third row, second column of
                            ' ControlMain.BatchInfo and converted with ToString; with fewer rows
                            ' the component stays empty.
                            If ControlMain.BatchInfo.Rows.Count > 2 Then Month = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            ' The controller name is used as it stands; any characters not allowed
                            ' in a file name are handled by the cleaning step further down.
                            Month = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            ' The combo box text is copied only when an entry is selected;
                            ' otherwise ActiveProfile keeps its earlier value, which is "" unless
                            ' an earlier position already handled "Active Profile".
                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ' Split on ":" keeps the text between the first and any second colon,
                            ' without trimming; a selected item "2: Soak" gives " Soak", so this
                            ' position becomes " Soak_".
                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Month = ActiveProfile + "_"

                    End Select

                End If

                ' Positions 1 to 8 repeat the same mapping and differ only in separators, so
                ' changing the separator for a component means editing every position block where
                ' it should change.
                If FileListView.Items(1) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(1).Text

                        Case "Month"

                            Day = Format(Now, "MM") + "-"

                        Case "Day"

                            Day = Format(Now, "dd") + "-"

                        Case "Year"

                            Day = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            ' In position 1, Hours is followed by "-" rather than "_", so with
                            ' Month in position 0 and Hours here the name begins "MM-HH-".
                            Day = Format(Now, "HH") + "-"

                        Case "Minutes"

                            Day = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Day = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Day = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Day = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Day = ActiveProfile + "_"

                    End Select

                End If

                If FileListView.Items(2) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(2).Text

                        Case "Month"

                            ' Position 2 ends every component with "_"; with Month, Day and Year
                            ' checked in positions 0 to 2 the name begins "MM-dd-yyyy_".
                            Year = Format(Now, "MM") + "_"

                        Case "Day"

                            Year = Format(Now, "dd") + "_"

                        Case "Year"

                            Year = Format(Now, "yyyy") + "_"

                        Case "Hours"

                            Year = Format(Now, "HH") + "_"

                        Case "Minutes"

                            Year = Format(Now, "mm") + "_"

                        Case "Seconds"

                            Year = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Year = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Year = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Year = ActiveProfile + "_"

                    End Select

                End If

                ' Position 3 uses the same separators as position 1: "-" after every time part
                ' except Seconds.
                If FileListView.Items(3) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(3).Text

                        Case "Month"

                            Hour = Format(Now, "MM") + "-"

                        Case "Day"

                            Hour = Format(Now, "dd") + "-"

                        Case "Year"

                            Hour = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            Hour = Format(Now, "HH") + "-"

                        Case "Minutes"

                            Hour = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Hour = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Hour = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Hour = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Hour = ActiveProfile + "_"

                    End Select

                End If

                ' Position 4 also follows position 1's separators, with "-" after Hours.
                If FileListView.Items(4) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(4).Text

                        Case "Month"

                            Min = Format(Now, "MM") + "-"

                        Case "Day"

                            Min = Format(Now, "dd") + "-"

                        Case "Year"

                            Min = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            Min = Format(Now, "HH") + "-"

                        Case "Minutes"

                            Min = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Min = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Min = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Min = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Min = ActiveProfile + "_"

                    End Select

                End If

                ' Positions 5 to 8 use the separators of position 0, except "_" after Hours: "_"
                ' after Seconds, "-" after Month, Day, Year and Minutes, and "_" after the non-time
                ' components.
                If FileListView.Items(5) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(5).Text

                        Case "Month"

                            Sec = Format(Now, "MM") + "-"

                        Case "Day"

                            Sec = Format(Now, "dd") + "-"

                        Case "Year"

                            Sec = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            Sec = Format(Now, "HH") + "_"

                        Case "Minutes"

                            Sec = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Sec = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Sec = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Sec = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Sec = ActiveProfile + "_"

                    End Select

                End If

                If FileListView.Items(6) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(6).Text

                        Case "Month"

                            Batch = Format(Now, "MM") + "-"

                        Case "Day"

                            Batch = Format(Now, "dd") + "-"

                        Case "Year"

                            Batch = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            Batch = Format(Now, "HH") + "_"

                        Case "Minutes"

                            Batch = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Batch = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Batch = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Batch = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Batch = ActiveProfile + "_"

                    End Select

                End If

                If FileListView.Items(7) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(7).Text

                        Case "Month"

                            Controller = Format(Now, "MM") + "-"

                        Case "Day"

                            Controller = Format(Now, "dd") + "-"

                        Case "Year"

                            Controller = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            Controller = Format(Now, "HH") + "_"

                        Case "Minutes"

                            Controller = Format(Now, "mm") + "-"

                        Case "Seconds"

                            Controller = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then Controller = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            Controller = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            Controller = ActiveProfile + "_"

                    End Select

                End If

                ' Position 8 is the last one read, so the list is expected to hold nine items for
                ' every position to be filled.
                If FileListView.Items(8) IsNot Nothing Then

                    'cheacks for month, day, year, hour, etc.
                    Select Case FileListView.Items(8).Text

                        Case "Month"

                            ActProfile = Format(Now, "MM") + "-"

                        Case "Day"

                            ActProfile = Format(Now, "dd") + "-"

                        Case "Year"

                            ActProfile = Format(Now, "yyyy") + "-"

                        Case "Hours"

                            ActProfile = Format(Now, "HH") + "_"

                        Case "Minutes"

                            ActProfile = Format(Now, "mm") + "-"

                        Case "Seconds"

                            ActProfile = Format(Now, "ss") + "_"

                        Case "Batch ID"

                            If ControlMain.BatchInfo.Rows.Count > 2 Then ActProfile = ControlMain.BatchInfo.Rows(2).Item(1).ToString() + "_"

                        Case "Controller Name"

                            ActProfile = SetupInfoTemp.WelvimexName & "_"

                        Case "Active Profile"

                            If ControlMain.ProfileCmBx.SelectedIndex <> -1 Then
                                ActiveProfile = ControlMain.ProfileCmBx.SelectedItem.ToString()
                            End If

                            ActiveProfile = If(ActiveProfile.Contains(":"), ActiveProfile.Split(":"c)(1), ActiveProfile)

                            ActProfile = ActiveProfile + "_"

                    End Select

                End If

                ' The label is cleared first so that each event builds the name from scratch
                ' instead of appending to the previous one.
                DateLbl.Text = ""

                ' Only checked positions contribute, appended in index order 0 to 8; unchecked
                ' positions were still computed above but are dropped here.
                If FileListView.Items(0) IsNot Nothing Then

                    If FileListView.Items(0).Checked Then
                        DateLbl.Text = DateLbl.Text + Month
                    End If

                End If

                ' With position 0 unchecked and position 1 checked, the name starts with position
                ' 1's component, so a separator chosen for a middle position can end up at the
                ' front.
                If FileListView.Items(1) IsNot Nothing Then

                    If FileListView.Items(1).Checked Then
                        DateLbl.Text = DateLbl.Text + Day
                    End If

                End If

                If FileListView.Items(2) IsNot Nothing Then

                    If FileListView.Items(2).Checked Then
                        DateLbl.Text = DateLbl.Text + Year
                    End If

                End If

                If FileListView.Items(3) IsNot Nothing Then

                    If FileListView.Items(3).Checked Then
                        DateLbl.Text = DateLbl.Text + Hour
                    End If

                End If

                If FileListView.Items(4) IsNot Nothing Then

                    If FileListView.Items(4).Checked Then
                        DateLbl.Text = DateLbl.Text + Min
                    End If

                End If

                If FileListView.Items(5) IsNot Nothing Then

                    If FileListView.Items(5).Checked Then
                        DateLbl.Text = DateLbl.Text + Sec
                    End If

                End If

                If FileListView.Items(6) IsNot Nothing Then

                    If FileListView.Items(6).Checked Then
                        DateLbl.Text = DateLbl.Text + Batch
                    End If

                End If

                If FileListView.Items(7) IsNot Nothing Then

                    If FileListView.Items(7).Checked Then
                        DateLbl.Text = DateLbl.Text + Controller
                    End If

                End If

                ' The last checked component keeps its trailing separator, since nothing strips it
                ' before the extension or user text is added.
                If FileListView.Items(8) IsNot Nothing Then

                    If FileListView.Items(8).Checked Then
                        DateLbl.Text = DateLbl.Text + ActProfile
                    End If

                End If

                '==========================================================================================================

                DateLbl.Text = FileNameValidator.RemoveFileNameChars(DateLbl.Text, "_")
                ' Both the joined name and the user text pass through
                ' FileNameValidator.RemoveFileNameChars with "_" as the second argument before
                ' ".csv" is added, so the extension's dot is appended after cleaning. Assigning
                ' back to UserValueTxBx.Text changes the text shown in the box, not just the value
                ' used here.
                UserValueTxBx.Text = FileNameValidator.RemoveFileNameChars(UserValueTxBx.Text, "_")

                'Check if user value is check to make sure it has something in the text box and if it had something in text box that it add it to the file name.
                If (UserValueChkbx.Checked = True And UserValueTxBx.Text <> "") Then
                    ' The user text is added only when the check box is ticked and the cleaned
                    ' text is not empty, and And evaluates both sides. With components
                    ' "MM-dd-yyyy_" and user text "Run1", left unchanged by cleaning, the label
                    ' reads "MM-dd-yyyy__Run1.csv".
                    DateLbl.Text = DateLbl.Text + "_" + UserValueTxBx.Text + ".csv"
                Else
                    ' With no user text, the name is the joined components plus ".csv"; if no
                    ' position is checked, it is ".csv" alone.
                    DateLbl.Text = DateLbl.Text + ".csv"
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub


End Class
