Imports System.IO
Imports Profile.Utility.ThemeManager

''' <summary>
''' Lets operators build a controller group and set scan-input options, working entirely through the
''' shared state on MainStartup. On load it fills the available list from the controller grid,
''' relabels and checks the scan-input boxes from MainStartup's values, and lists the non-empty
''' ControlGroup slots of MainStartup.Menus. Add and Remove edit the group list box. The exit button
''' then copies the checkbox texts and states into Menus, blanks all 25 group slots, refills them
''' from the list in order, and writes Menus to the settings XML. StartStopProfile drives one
''' controller's profile by switching the main tab to that controller and clicking its start button.
''' </summary>
Public Class GroupControl
    Private ControlMain As Main1
    ''' <summary>
    ''' Index of the main tab last matched by name in StartStopProfile. As a field it keeps its
    ''' value between calls, so a name with no matching tab reuses the previous index, which is 0
    ''' before any match.
    ''' </summary>
    Dim TabIndex1 As Integer = 0
    ''' <summary>
    ''' Reads everything from MainStartup, so its grid, labels and Menus need to hold their current
    ''' values before this form is shown.
    ''' </summary>
    Private Sub GroupControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ApplyTheme(Me)

        '-----Populate Available Control Rows-------------
        For i = 0 To MainStartup.DataGridView1.Rows.Count - 1
            ' One entry per grid row, in row order, taken from the WelvimexName cell value as it is. A
            ' name that appears twice in the grid shows up twice here.
            ControllerLstBx.Items.Add(MainStartup.DataGridView1.Rows(i).Cells("WelvimexName").Value())
        Next

        ' A custom label replaces the designer text only when the matching ScanInput value is
        ' non-empty; otherwise the default, such as Load Operator ID, stays.
        If MainStartup.ScanInput1 <> "" Then
            ScanInputCkBx1.Text = MainStartup.ScanInputLbl1
        End If
        If MainStartup.ScanInput2 <> "" Then
            ScanInputCkBx2.Text = MainStartup.ScanInputLbl2
        End If
        If MainStartup.ScanInput3 <> "" Then
            ScanInputCkBx3.Text = MainStartup.ScanInputLbl3
        End If
        If MainStartup.ScanInput4 <> "" Then
            ScanInputCkBx4.Text = MainStartup.ScanInputLbl4
        End If
        If MainStartup.ScanInput5 <> "" Then
            ScanInputCkBx5.Text = MainStartup.ScanInputLbl5
        End If
        ' Saved states override the designer default, which has every box checked.
        ScanInputCkBx1.Checked = MainStartup.Menus.ScanInputCkBx1
        ScanInputCkBx2.Checked = MainStartup.Menus.ScanInputCkBx2
        ScanInputCkBx3.Checked = MainStartup.Menus.ScanInputCkBx3
        ScanInputCkBx4.Checked = MainStartup.Menus.ScanInputCkBx4
        ScanInputCkBx5.Checked = MainStartup.Menus.ScanInputCkBx5
        ScanInputCkBx6.Checked = MainStartup.Menus.ScanInputCkBx6
        FillGroupList()
    End Sub

    Private Sub ControllerLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ControllerLstBx.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Commits the form's edits, first to MainStartup.Menus in memory and then to the settings file
    ''' on disk.
    ''' </summary>
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' The stored texts are whatever the boxes show. A custom label applied in Load is written
        ' back as the ScanInput value, and a box that was never relabelled saves its designer
        ' default.
        MainStartup.Menus.ScanInput1 = ScanInputCkBx1.Text
        MainStartup.Menus.ScanInput2 = ScanInputCkBx2.Text
        MainStartup.Menus.ScanInput3 = ScanInputCkBx3.Text
        MainStartup.Menus.ScanInput4 = ScanInputCkBx4.Text
        MainStartup.Menus.ScanInput5 = ScanInputCkBx5.Text
        MainStartup.Menus.ScanInput6 = ScanInputCkBx6.Text

        MainStartup.Menus.ScanInputCkBx1 = ScanInputCkBx1.Checked
        MainStartup.Menus.ScanInputCkBx2 = ScanInputCkBx2.Checked
        MainStartup.Menus.ScanInputCkBx3 = ScanInputCkBx3.Checked
        MainStartup.Menus.ScanInputCkBx4 = ScanInputCkBx4.Checked
        MainStartup.Menus.ScanInputCkBx5 = ScanInputCkBx5.Checked
        MainStartup.Menus.ScanInputCkBx6 = ScanInputCkBx6.Checked

        ' ClearGroup must come first. SaveGroupList writes only slots that have a list entry, so
        ' after the list shrinks from 4 entries to 2, slots 3 and 4 would otherwise keep their old
        ' controllers.
        ClearGroup()
        SaveGroupList()

        '-----------XML SAVE---------------
        Dim xmlFilePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView")
        ' The file is only overwritten, never created. If it is missing, the new values stay in
        ' memory on MainStartup.Menus. A False return from SaveXML shows an error message.
        If File.Exists(xmlFilePath & "\Settings\SettingsF4TM.XML") Then
            If Not File1.SaveXML(xmlFilePath & "\Settings\SettingsF4TM.XML", MainStartup.Menus, GetType(MenuMgr)) Then
                MessageBox.Show("Error Saving XML File")
            End If
        End If
        ' Close runs whether or not the save succeeded, and Menus already holds the changes in
        ' memory either way.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the selected available controller to the end of the group. Nothing stops the same
    ''' controller being added more than once. With no selection, SelectedIndex is -1 and only a
    ''' prompt appears.
    ''' </summary>
    Private Sub AddBtn_Click(sender As Object, e As EventArgs) Handles AddBtn.Click
        If ControllerLstBx.SelectedIndex <> -1 Then
            GroupLstBx.Items.Add(ControllerLstBx.SelectedItem)
        Else
            MessageBox.Show("Please select a controller in the Controller list box!")
        End If
    End Sub

    ''' <summary>
    ''' Removing an entry shifts every later entry up by one, which changes its slot number. The
    ''' saved slots are rebuilt from the final list order when the exit button runs ClearGroup and
    ''' SaveGroupList.
    ''' </summary>
    Private Sub RemoveBtn_Click(sender As Object, e As EventArgs) Handles RemoveBtn.Click
        If GroupLstBx.SelectedIndex <> -1 Then
            GroupLstBx.Items.RemoveAt(GroupLstBx.SelectedIndex)
            Select Case GroupLstBx.SelectedIndex
                Case 0
                    MainStartup.Menus.ControlGroup1 = ""
                Case 1
                    MainStartup.Menus.ControlGroup2 = ""
                Case 2
                    MainStartup.Menus.ControlGroup3 = ""
                Case 3
                    MainStartup.Menus.ControlGroup4 = ""
                Case 4
                    MainStartup.Menus.ControlGroup5 = ""
                Case 5
                    MainStartup.Menus.ControlGroup6 = ""
                Case 6
                    MainStartup.Menus.ControlGroup7 = ""
                Case 7
                    MainStartup.Menus.ControlGroup8 = ""
                Case 8
                    MainStartup.Menus.ControlGroup9 = ""
                Case 9
                    MainStartup.Menus.ControlGroup10 = ""
                Case 10
                    MainStartup.Menus.ControlGroup11 = ""
                Case 11
                    MainStartup.Menus.ControlGroup12 = ""
                Case 12
                    MainStartup.Menus.ControlGroup13 = ""
                Case 13
                    MainStartup.Menus.ControlGroup14 = ""
                Case 14
                    MainStartup.Menus.ControlGroup15 = ""
                Case 15
                    MainStartup.Menus.ControlGroup16 = ""
                Case 16
                    MainStartup.Menus.ControlGroup17 = ""
                Case 17
                    MainStartup.Menus.ControlGroup18 = ""
                Case 18
                    MainStartup.Menus.ControlGroup19 = ""
                Case 19
                    MainStartup.Menus.ControlGroup20 = ""
                Case 20
                    MainStartup.Menus.ControlGroup21 = ""
                Case 21
                    MainStartup.Menus.ControlGroup22 = ""
                Case 22
                    MainStartup.Menus.ControlGroup23 = ""
                Case 23
                    MainStartup.Menus.ControlGroup24 = ""
                Case 24
                    MainStartup.Menus.ControlGroup25 = ""
            End Select
        Else
            MessageBox.Show("Please select a controller from the Group List Box to remove!")
        End If
    End Sub
    ''' <summary>
    ''' Starts (Mode 1) or stops (Mode 2) the profile of controller Row by showing its tab and
    ''' clicking its ButtonStartProfile. Row must be 1 to 25; any other value matches no case and
    ''' leaves ControlMainName as Nothing. A Mode other than 1 or 2 does nothing beyond the tab
    ''' search.
    ''' </summary>
    Private Sub StartStopProfile(Row As Integer, Mode As Integer, ControlName As String)
        Dim ControlMainName As Main1
        Select Case Row
            Case 1
                ControlMainName = MainStartup.ControlMain1
            Case 2
                ControlMainName = MainStartup.ControlMain2
            Case 3
                ControlMainName = MainStartup.ControlMain3
            Case 4
                ControlMainName = MainStartup.ControlMain4
            Case 5
                ControlMainName = MainStartup.ControlMain5
            Case 6
                ControlMainName = MainStartup.ControlMain6
            Case 7
                ControlMainName = MainStartup.ControlMain7
            Case 8
                ControlMainName = MainStartup.ControlMain8
            Case 9
                ControlMainName = MainStartup.ControlMain9
            Case 10
                ControlMainName = MainStartup.ControlMain10
            Case 11
                ControlMainName = MainStartup.ControlMain11
            Case 12
                ControlMainName = MainStartup.ControlMain12
            Case 13
                ControlMainName = MainStartup.ControlMain13
            Case 14
                ControlMainName = MainStartup.ControlMain14
            Case 15
                ControlMainName = MainStartup.ControlMain15
            Case 16
                ControlMainName = MainStartup.ControlMain16
            Case 17
                ControlMainName = MainStartup.ControlMain17
            Case 18
                ControlMainName = MainStartup.ControlMain18
            Case 19
                ControlMainName = MainStartup.ControlMain19
            Case 20
                ControlMainName = MainStartup.ControlMain20
            Case 21
                ControlMainName = MainStartup.ControlMain21
            Case 22
                ControlMainName = MainStartup.ControlMain22
            Case 23
                ControlMainName = MainStartup.ControlMain23
            Case 24
                ControlMainName = MainStartup.ControlMain24
            Case 25
                ControlMainName = MainStartup.ControlMain25
        End Select
        ' Tab 0 is skipped. Each tab is selected in turn to read its text, so the visible tab
        ' changes during the search and ends on the last tab. If two tabs share ControlName, the
        ' later one wins.
        For tabs = 1 To MainStartup.MainTab.TabPages.Count - 1
            MainStartup.MainTab.SelectedIndex = tabs
            If MainStartup.MainTab.SelectedTab.Text = ControlName Then
                TabIndex1 = tabs
            End If
        Next
        Select Case Mode
            Case 1
                ' Starting is refused while the status text reads Running or Paused. The
                ' controller's tab is selected again before the click, because the search loop
                ' left a different tab showing.
                If ControlMainName.ProfileStatusValue1.Text <> "Running" And ControlMainName.ProfileStatusValue1.Text <> "Paused" Then
                    MainStartup.MainTab.SelectedIndex = TabIndex1
                    ControlMainName.ButtonStartProfile.PerformClick()
                Else
                    MessageBox.Show(ControlName & " has a profile running or paused, therefore it cannot be started!")
                End If
            Case 2
                ' The stop flag and StopNumber are set before PerformClick because the click
                ' handler runs synchronously inside that call and must see them. Stopping clicks
                ' the same start button as starting does.
                If ControlMainName.ProfileStatusValue1.Text = "Running" Or ControlMainName.ProfileStatusValue1.Text = "Paused" Then
                    ControlMainName.RemoteStopFlag = True
                    MainStartup.StopNumber = TabIndex1
                    MainStartup.MainTab.SelectedIndex = TabIndex1
                    ControlMainName.ButtonStartProfile.PerformClick()
                Else
                    MessageBox.Show(ControlName & " has a profile already terminated or ended, therefore it cannot be stopped!")
                End If
        End Select
    End Sub

    Private Sub ButtonPauseProfile_Click(sender As Object, e As EventArgs)
    End Sub
    ''' <summary>
    ''' Adds the saved slots in order 1 to 25 and skips blank ones, so gaps close up. For example,
    ''' slots holding A, an empty string and B give a two-item list of A, B.
    ''' </summary>
    Private Sub FillGroupList()
        If MainStartup.Menus.ControlGroup1 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup1)
        End If
        If MainStartup.Menus.ControlGroup2 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup2)
        End If
        If MainStartup.Menus.ControlGroup3 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup3)
        End If
        If MainStartup.Menus.ControlGroup4 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup4)
        End If
        If MainStartup.Menus.ControlGroup5 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup5)
        End If
        If MainStartup.Menus.ControlGroup6 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup6)
        End If
        If MainStartup.Menus.ControlGroup7 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup7)
        End If
        If MainStartup.Menus.ControlGroup8 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup8)
        End If
        If MainStartup.Menus.ControlGroup9 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup9)
        End If
        If MainStartup.Menus.ControlGroup10 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup10)
        End If
        If MainStartup.Menus.ControlGroup11 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup11)
        End If
        If MainStartup.Menus.ControlGroup12 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup12)
        End If
        If MainStartup.Menus.ControlGroup13 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup13)
        End If
        If MainStartup.Menus.ControlGroup14 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup14)
        End If
        If MainStartup.Menus.ControlGroup15 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup15)
        End If
        If MainStartup.Menus.ControlGroup16 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup16)
        End If
        If MainStartup.Menus.ControlGroup17 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup17)
        End If
        If MainStartup.Menus.ControlGroup18 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup18)
        End If
        If MainStartup.Menus.ControlGroup19 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup19)
        End If
        If MainStartup.Menus.ControlGroup20 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup20)
        End If
        If MainStartup.Menus.ControlGroup21 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup21)
        End If
        If MainStartup.Menus.ControlGroup22 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup22)
        End If
        If MainStartup.Menus.ControlGroup23 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup23)
        End If
        If MainStartup.Menus.ControlGroup24 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup24)
        End If
        If MainStartup.Menus.ControlGroup25 <> "" Then
            GroupLstBx.Items.Add(MainStartup.Menus.ControlGroup25)
        End If
    End Sub

    ''' <summary>
    ''' Item i goes to slot i + 1 when the list has more than i entries and the item is non-empty.
    ''' Slots past the list's count are left untouched, and entries beyond the 25th are not saved.
    ''' With three items, ControlGroup1 to ControlGroup3 are filled and slots 4 to 25 keep whatever
    ''' they held.
    ''' </summary>
    Public Sub SaveGroupList()
        Dim listBoxCount As Integer = GroupLstBx.Items.Count
        If listBoxCount > 0 AndAlso GroupLstBx.Items(0) <> "" Then
            MainStartup.Menus.ControlGroup1 = GroupLstBx.Items(0)
        End If
        If listBoxCount > 1 AndAlso GroupLstBx.Items(1) <> "" Then
            MainStartup.Menus.ControlGroup2 = GroupLstBx.Items(1)
        End If
        If listBoxCount > 2 AndAlso GroupLstBx.Items(2) <> "" Then
            MainStartup.Menus.ControlGroup3 = GroupLstBx.Items(2)
        End If
        If listBoxCount > 3 AndAlso GroupLstBx.Items(3) <> "" Then
            MainStartup.Menus.ControlGroup4 = GroupLstBx.Items(3)
        End If
        If listBoxCount > 4 AndAlso GroupLstBx.Items(4) <> "" Then
            MainStartup.Menus.ControlGroup5 = GroupLstBx.Items(4)
        End If
        If listBoxCount > 5 AndAlso GroupLstBx.Items(5) <> "" Then
            MainStartup.Menus.ControlGroup6 = GroupLstBx.Items(5)
        End If
        If listBoxCount > 6 AndAlso GroupLstBx.Items(6) <> "" Then
            MainStartup.Menus.ControlGroup7 = GroupLstBx.Items(6)
        End If
        If listBoxCount > 7 AndAlso GroupLstBx.Items(7) <> "" Then
            MainStartup.Menus.ControlGroup8 = GroupLstBx.Items(7)
        End If
        If listBoxCount > 8 AndAlso GroupLstBx.Items(8) <> "" Then
            MainStartup.Menus.ControlGroup9 = GroupLstBx.Items(8)
        End If
        If listBoxCount > 9 AndAlso GroupLstBx.Items(9) <> "" Then
            MainStartup.Menus.ControlGroup10 = GroupLstBx.Items(9)
        End If
        If listBoxCount > 10 AndAlso GroupLstBx.Items(10) <> "" Then
            MainStartup.Menus.ControlGroup11 = GroupLstBx.Items(10)
        End If
        If listBoxCount > 11 AndAlso GroupLstBx.Items(11) <> "" Then
            MainStartup.Menus.ControlGroup12 = GroupLstBx.Items(11)
        End If
        If listBoxCount > 12 AndAlso GroupLstBx.Items(12) <> "" Then
            MainStartup.Menus.ControlGroup13 = GroupLstBx.Items(12)
        End If
        If listBoxCount > 13 AndAlso GroupLstBx.Items(13) <> "" Then
            MainStartup.Menus.ControlGroup14 = GroupLstBx.Items(13)
        End If
        If listBoxCount > 14 AndAlso GroupLstBx.Items(14) <> "" Then
            MainStartup.Menus.ControlGroup15 = GroupLstBx.Items(14)
        End If
        If listBoxCount > 15 AndAlso GroupLstBx.Items(15) <> "" Then
            MainStartup.Menus.ControlGroup16 = GroupLstBx.Items(15)
        End If
        If listBoxCount > 16 AndAlso GroupLstBx.Items(16) <> "" Then
            MainStartup.Menus.ControlGroup17 = GroupLstBx.Items(16)
        End If
        If listBoxCount > 17 AndAlso GroupLstBx.Items(17) <> "" Then
            MainStartup.Menus.ControlGroup18 = GroupLstBx.Items(17)
        End If
        If listBoxCount > 18 AndAlso GroupLstBx.Items(18) <> "" Then
            MainStartup.Menus.ControlGroup19 = GroupLstBx.Items(18)
        End If
        If listBoxCount > 19 AndAlso GroupLstBx.Items(19) <> "" Then
            MainStartup.Menus.ControlGroup20 = GroupLstBx.Items(19)
        End If
        If listBoxCount > 20 AndAlso GroupLstBx.Items(20) <> "" Then
            MainStartup.Menus.ControlGroup21 = GroupLstBx.Items(20)
        End If
        If listBoxCount > 21 AndAlso GroupLstBx.Items(21) <> "" Then
            MainStartup.Menus.ControlGroup22 = GroupLstBx.Items(21)
        End If
        If listBoxCount > 22 AndAlso GroupLstBx.Items(22) <> "" Then
            MainStartup.Menus.ControlGroup23 = GroupLstBx.Items(22)
        End If
        If listBoxCount > 23 AndAlso GroupLstBx.Items(23) <> "" Then
            MainStartup.Menus.ControlGroup24 = GroupLstBx.Items(23)
        End If
        If listBoxCount > 24 AndAlso GroupLstBx.Items(24) <> "" Then
            MainStartup.Menus.ControlGroup25 = GroupLstBx.Items(24)
        End If
    End Sub
    ''' <summary>
    ''' Blanks all 25 group slots, but only in memory on MainStartup.Menus. Because it is Public, a
    ''' caller that wants the group kept must follow it with SaveGroupList, as the exit button does.
    ''' </summary>
    Public Sub ClearGroup()
        MainStartup.Menus.ControlGroup1 = ""
        MainStartup.Menus.ControlGroup2 = ""
        MainStartup.Menus.ControlGroup3 = ""
        MainStartup.Menus.ControlGroup4 = ""
        MainStartup.Menus.ControlGroup5 = ""
        MainStartup.Menus.ControlGroup6 = ""
        MainStartup.Menus.ControlGroup7 = ""
        MainStartup.Menus.ControlGroup8 = ""
        MainStartup.Menus.ControlGroup9 = ""
        MainStartup.Menus.ControlGroup10 = ""
        MainStartup.Menus.ControlGroup11 = ""
        MainStartup.Menus.ControlGroup12 = ""
        MainStartup.Menus.ControlGroup13 = ""
        MainStartup.Menus.ControlGroup14 = ""
        MainStartup.Menus.ControlGroup15 = ""
        MainStartup.Menus.ControlGroup16 = ""
        MainStartup.Menus.ControlGroup17 = ""
        MainStartup.Menus.ControlGroup18 = ""
        MainStartup.Menus.ControlGroup19 = ""
        MainStartup.Menus.ControlGroup20 = ""
        MainStartup.Menus.ControlGroup21 = ""
        MainStartup.Menus.ControlGroup22 = ""
        MainStartup.Menus.ControlGroup23 = ""
        MainStartup.Menus.ControlGroup24 = ""
        MainStartup.Menus.ControlGroup25 = ""
    End Sub
End Class
