Imports System.CodeDom
Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

#Region " Menu Strip Items "

    ''' <summary>
    ''' Menu handler that only delegates, so the menu item and any other caller of Logout share the
    ''' same audit, reset and message behaviour.
    ''' </summary>
    Private Sub LogoutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LogoutMenuItem.Click
        Logout()
    End Sub

    ''' <summary>
    ''' Logs the current user out. When audit logging is on, it first adds a row to the audit grid,
    ''' then resets the login label, the login flags and the startup menus and displays. When nobody
    ''' is logged in, it only warns, and only when no auto-login choice is set.
    ''' </summary>
    Private Sub Logout()
        Dim strDate As [String]
        Dim Items() As String
        ' The label text doubles as the login state: the exact string "Current User: None" means
        ' nobody is logged in, so any other caption is treated as a live session.
        If UserLoginLbl.Text <> "Current User: None" Then
            ' The audit row is written only while Menus.AuditEnableCkBx is True. With auditing
            ' off, the logout still happens in full but leaves no trace in
            ' AuditTrail.AuditGridView.
            If Menus.AuditEnableCkBx = True Then
                ' DateTimeOffset.Now.ToString() formats with the current culture and includes the
                ' UTC offset, so the timestamp text depends on the machine's regional settings.
                strDate = DateTimeOffset.Now.ToString()
                ' The row has eight cells in grid column order: time, the full login label text
                ' (including its "Current User: " prefix), the source "System", the event text
                ' built from UserName, and four empty cells. It must match the audit grid's column
                ' count, or Rows.Add will fail.
                Items = New String() {strDate, UserLoginLbl.Text, "System", UserName & " Logged Out", "", "", "", ""}
                ' The row is added before the label is reset on the next line, so the audit entry
                ' still holds the name of the user who is leaving.
                AuditTrail.AuditGridView.Rows.Add(Items)
            End If

            ' Restoring the exact sentinel text is what makes the next Logout call take the "not
            ' logged in" branch.
            UserLoginLbl.Text = "Current User: None"
            ' UserLoggedInFlg is cleared before the menu and display resets run, and
            ' UserLoggedOutFlg is set only after them, so the two flags are briefly both False
            ' during those calls.
            UserLoggedInFlg = False
            Display.StartUpMenus()
            SetMenu.StartupDisplays()
            UserLoggedOutFlg = True
            LoginFlag = False
            ' The confirmation box is modal, so it appears only after every flag and menu reset
            ' above has completed.
            MessageBox.Show("User Logged Out")
        Else
            ' The "not logged in" warning appears only when Menus.AutoLoginCmbBx is "None". With
            ' any auto-login choice selected, a logout click while nobody is logged in does
            ' nothing visible.
            If Menus.AutoLoginCmbBx = "None" Then
                MessageBox.Show("User Not Logged In!")
            End If

        End If
    End Sub

#Region " Tab Box "

    ''' <summary>
    ''' Runs when the user switches tabs. For a controller tab it points the shared ControlMain and
    ''' SetupInfoTemp fields at that tab's pair and moves the grid's current cell to the row with
    ''' the same name. It then may rebuild the setpoint area for the stored pair. Every exception is
    ''' absorbed by the empty Catch, so a failure leaves the previous selection state in place.
    ''' </summary>
    Private Sub MainTab_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles MainTab.SelectedIndexChanged
        Try
            Dim TabName As String
            Dim tab As Integer
            Dim Display1 As Integer

            ' Guards against SelectedIndex being -1 or past the last tab, which can happen while
            ' tabs are being added or removed.
            If MainTab.SelectedIndex >= 0 AndAlso MainTab.SelectedIndex < MainTab.TabCount Then
                TabName = MainTab.SelectedTab.Text

                tab = 0

                Display1 = 0

                ' The two fixed pages, "Network View" and "Monitor Graph", have no controller pair
                ' or grid row, so they skip both the field update and the grid sync.
                If MainTab.SelectedTab.Text <> "Network View" And MainTab.SelectedTab.Text <> "Monitor Graph" Then
                    ' Maps tab index N (1 to 25) to ControlMainN and SetupInfoN. For example,
                    ' index 3 selects ControlMain3 and SetupInfo3. Any other index matches no
                    ' Case, so the fields keep whatever pair was chosen last.
                    Select Case MainTab.SelectedIndex
                        Case 1
                            ControlMain = ControlMain1
                            SetupInfoTemp = SetupInfo1
                        Case 2
                            ControlMain = ControlMain2
                            SetupInfoTemp = SetupInfo2
                        Case 3
                            ControlMain = ControlMain3
                            SetupInfoTemp = SetupInfo3
                        Case 4
                            ControlMain = ControlMain4
                            SetupInfoTemp = SetupInfo4
                        Case 5
                            ControlMain = ControlMain5
                            SetupInfoTemp = SetupInfo5
                        Case 6
                            ControlMain = ControlMain6
                            SetupInfoTemp = SetupInfo6
                        Case 7
                            ControlMain = ControlMain7
                            SetupInfoTemp = SetupInfo7
                        Case 8
                            ControlMain = ControlMain8
                            SetupInfoTemp = SetupInfo8
                        Case 9
                            ControlMain = ControlMain9
                            SetupInfoTemp = SetupInfo9
                        Case 10
                            ControlMain = ControlMain10
                            SetupInfoTemp = SetupInfo10
                        Case 11
                            ControlMain = ControlMain11
                            SetupInfoTemp = SetupInfo11
                        Case 12
                            ControlMain = ControlMain12
                            SetupInfoTemp = SetupInfo12
                        Case 13
                            ControlMain = ControlMain13
                            SetupInfoTemp = SetupInfo13
                        Case 14
                            ControlMain = ControlMain14
                            SetupInfoTemp = SetupInfo14
                        Case 15
                            ControlMain = ControlMain15
                            SetupInfoTemp = SetupInfo15
                        Case 16
                            ControlMain = ControlMain16
                            SetupInfoTemp = SetupInfo16
                        Case 17
                            ControlMain = ControlMain17
                            SetupInfoTemp = SetupInfo17
                        Case 18
                            ControlMain = ControlMain18
                            SetupInfoTemp = SetupInfo18
                        Case 19
                            ControlMain = ControlMain19
                            SetupInfoTemp = SetupInfo19
                        Case 20
                            ControlMain = ControlMain20
                            SetupInfoTemp = SetupInfo20
                        Case 21
                            ControlMain = ControlMain21
                            SetupInfoTemp = SetupInfo21
                        Case 22
                            ControlMain = ControlMain22
                            SetupInfoTemp = SetupInfo22
                        Case 23
                            ControlMain = ControlMain23
                            SetupInfoTemp = SetupInfo23
                        Case 24
                            ControlMain = ControlMain24
                            SetupInfoTemp = SetupInfo24
                        Case 25
                            ControlMain = ControlMain25
                            SetupInfoTemp = SetupInfo25
                    End Select
                    ' tab is first loaded with the last row index. The For statement on the next
                    ' line uses this value as its upper limit before it resets tab to 0.
                    tab = DataGridView1.Rows.Count - 1

                    ' A VB For loop reads its limit once, so reusing tab as both limit and counter
                    ' is well defined. On Exit For, tab holds the matching row. If the loop runs
                    ' to the end, tab finishes one past the limit, which equals Rows.Count.
                    For tab = 0 To tab

                        Dim F4Cell As String = Convert.ToString(DataGridView1.Rows(tab).Cells("WelvimexName").Value)
                        Dim GridTabName As String = MainTab.SelectedTab.Text

                        ' Rows are matched by comparing the WelvimexName cell text with the tab
                        ' caption. A grid row and a tab therefore line up by name, not by
                        ' position.
                        If Convert.ToString(DataGridView1.Rows(tab).Cells("WelvimexName").Value) = MainTab.SelectedTab.Text Then
                            Exit For
                        End If
                    Next

                    ' No row matched, so tab equals Rows.Count. Stepping back one selects the last
                    ' row instead. For example, with 3 rows and no match, tab goes from 3 to 2.
                    If tab = DataGridView1.Rows.Count Then
                        tab -= 1
                    End If

                    ' Setting CurrentCell to the row's first cell makes that row current and
                    ' scrolls it into view. This keeps the grid in step with the chosen tab.
                    DataGridView1.CurrentCell = DataGridView1.Rows(tab).Cells(0)

                End If
            End If
            ' This check sits outside the tab test, so it also runs on the Network View and
            ' Monitor Graph pages, using the last stored pair. For a whole-number channel, "> 9
            ' And < 11" passes only for channel 10, and only then is the setpoint area rebuilt.
            If SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11 Then
                UpdateSetpointGroupBox(ControlMain, SetupInfoTemp)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the setpoint and process-value area of one controller display for a two-zone
    ''' layout. Slots 1 and 2 mirror the visibility of the display's existing zone and setpoint
    ''' controls, and slots 3 and 4 are hidden. It is Shared and touches only the controls passed
    ''' in, so it can act on any of the numbered ControlMain displays.
    ''' </summary>
    Private Shared Sub UpdateSetpointGroupBox(ByVal controlMain As Main1, ByVal SetupInfoTemp As SetupInfo)
        Try
            With controlMain
                ' Each new setpoint value box copies the visibility of the matching SPValue
                ' control. A zone whose setpoint is hidden elsewhere on the display stays hidden
                ' here too.
                .SP1Value.Visible = .SPValue1.Visible
                .SP2Value.Visible = .SPValue2.Visible
                .SP3Value.Visible = False
                .SP4Value.Visible = False
                .SPLabel1.Visible = .SPLbl1.Visible
                .SPLabel2.Visible = .SPLbl2.Visible
                .SPLabel3.Visible = False
                .SPLabel4.Visible = False
                ' The setpoint buttons follow the SPLbl label visibility rather than the SPValue
                ' visibility. A button shows whenever its setpoint label does.
                .SPBtn1.Visible = .SPLbl1.Visible
                .SPBtn2.Visible = .SPLbl2.Visible
                .SPBtn3.Visible = False
                .SPBtn4.Visible = False
                ' The buttons are enabled only when ControlMenuItem is enabled, so the setpoint
                ' buttons follow the same permission as the control menu.
                .SPBtn1.Enabled = (.ControlMenuItem.Enabled)
                .SPBtn2.Enabled = (.ControlMenuItem.Enabled)

                ' Process-value boxes and labels for zones 1 and 2 follow the Zone1Lbl and
                ' Zone2Lbl visibility, so a zone that is not shown gets no PV readout.
                .PVValue1.Visible = .Zone1Lbl.Visible
                .PVLabel1.Visible = .Zone1Lbl.Visible
                .PVValue2.Visible = .Zone2Lbl.Visible
                .PVLabel2.Visible = .Zone2Lbl.Visible
                .PVValue3.Visible = False
                .PVLabel3.Visible = False
                .PVValue4.Visible = False
                .PVLabel4.Visible = False

                ' The zone 3 and zone 4 rows, including their PID heat and cool fields, are always
                ' hidden here. This makes the panel a two-zone layout regardless of their earlier
                ' state.
                .Zone3Lbl.Visible = False
                .ZoneValue3.Visible = False
                .SPValue3.Visible = False
                .SPLbl3.Visible = False
                .PIDHeatLbl3.Visible = False
                .PIDHeatValue3.Visible = False
                .PIDCoolLbl3.Visible = False
                .PIDCoolValue3.Visible = False

                .Zone4Lbl.Visible = False
                .ZoneValue4.Visible = False
                .SPValue4.Visible = False
                .SPLbl4.Visible = False
                .PIDHeatLbl4.Visible = False
                .PIDHeatValue4.Visible = False
                .PIDCoolLbl4.Visible = False
                .PIDCoolValue4.Visible = False

                ' The PV captions take the zone names from the SetupInfo passed in, so each
                ' display shows the names stored for its own controller.
                .PVLabel1.Text = SetupInfoTemp.ZoneName1
                .PVLabel2.Text = SetupInfoTemp.ZoneName2
            End With

        Catch ex As System.Exception
        End Try

    End Sub

#End Region

    Private Sub MainStartup_Scroll_1(sender As Object, e As ScrollEventArgs) Handles Me.Scroll

    End Sub

    Private Sub AddMyScrollEventHandlers()
        Dim vScrollBar1 As New VScrollBar
    End Sub

    Private Sub vScrollBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim myValue As Integer
        myValue = myValue
    End Sub

    Private Sub vScrollBar1_Scroll(sender As Object, e As ScrollEventArgs)
    End Sub

    Private Sub DataGridView1_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint

    End Sub
#End Region

    ''' <summary>
    ''' The caption is set before Show, so the profile editor window opens with this title each time
    ''' it is shown.
    ''' </summary>
    Private Sub ProfileEditorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProfileEditorMenuItem.Click
        ProfileEditorMain.Text = "Profile Editor Main"
        ProfileEditorMain.Show()
    End Sub

    Private Sub AddNewPMControllerOnlineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddNewPMMenuItem.Click

        ' Once RemoveFlag is set, adding a PM controller is refused until the program restarts.
        ' The same rule guards the D4T add menu.
        If RemoveFlag = False Then
            PM_Setup.Show()

        Else
            MessageBox.Show("Please restart ProcessView to add another Controller!")
        End If
    End Sub

    Private Sub WebServerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WebServerMenuItem.Click
        WebServer.Show()
    End Sub

    ''' <summary>
    ''' Advances LastSerialComs to the next port number in ComPortArray whose ControllerExistsN flag
    ''' is True, wrapping to the start of the array when the next slot is 0 or no later port exists.
    ''' Offset is then set from the SetupInfo passed in. All three ByRef values are written back to
    ''' the caller. Port numbers outside 1 to 50, including 0, match no Case and are skipped.
    ''' </summary>
    Sub GotoNextControl(ByRef LastSerialComs As Integer, ByRef ComPortArray() As Integer, ByRef Offset As Integer, ByVal SetupInfoTemp As SetupInfo)
        Dim i As Integer
        Dim j As Integer
        ' If the second slot is 0, the array holds at most one port, so LastSerialComs is left as
        ' it is. Only Offset is then updated below.
        If ComPortArray(1) <> 0 Then
            ' Finds the position of the current port in the array. Exit For leaves i at that
            ' index, which the next steps use as the starting point.
            For i = 0 To (ComPortArray.Length) - 1

                If ComPortArray(i) = LastSerialComs Then
                    Exit For
                End If
            Next
            ' A nonzero next slot means there are ports after the current one, so the scan moves
            ' forward. A 0 there marks the end of the used entries, and the wrap scan below runs
            ' from the start.
            If ComPortArray(i + 1) <> 0 Then
                ' j runs to Length - 2 because the loop reads ComPortArray(j + 1), so the last
                ' element read is the last element of the array.
                For j = i To (ComPortArray.Length) - 2
                    ' Exit For inside a Case leaves this For loop, because Select is not a loop.
                    ' The first later port whose ControllerExists flag is True wins. If none of
                    ' the later ports exists, the wrap scan below starts again from index 0.
                    Select Case ComPortArray(j + 1)
                        Case 1
                            If ControllerExists1 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 2
                            If ControllerExists2 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 3
                            If ControllerExists3 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 4
                            If ControllerExists4 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 5
                            If ControllerExists5 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 6
                            If ControllerExists6 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 7
                            If ControllerExists7 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 8
                            If ControllerExists8 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 9
                            If ControllerExists9 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 10
                            If ControllerExists10 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 11
                            If ControllerExists11 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 12
                            If ControllerExists12 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 13
                            If ControllerExists13 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 14
                            If ControllerExists14 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 15
                            If ControllerExists15 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 16
                            If ControllerExists16 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 17
                            If ControllerExists17 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 18
                            If ControllerExists18 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 19
                            If ControllerExists19 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 20
                            If ControllerExists20 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 21
                            If ControllerExists21 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 22
                            If ControllerExists22 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 23
                            If ControllerExists23 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 24
                            If ControllerExists24 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 25
                            If ControllerExists25 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 26
                            If ControllerExists26 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 27
                            If ControllerExists27 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 28
                            If ControllerExists28 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 29
                            If ControllerExists29 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 30
                            If ControllerExists30 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 31
                            If ControllerExists31 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 32
                            If ControllerExists32 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 33
                            If ControllerExists33 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 34
                            If ControllerExists34 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 35
                            If ControllerExists35 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 36
                            If ControllerExists36 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 37
                            If ControllerExists37 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 38
                            If ControllerExists38 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 39
                            If ControllerExists39 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 40
                            If ControllerExists40 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 41
                            If ControllerExists41 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 42
                            If ControllerExists42 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 43
                            If ControllerExists43 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 44
                            If ControllerExists44 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 45
                            If ControllerExists45 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 46
                            If ControllerExists46 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 47
                            If ControllerExists47 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 48
                            If ControllerExists48 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 49
                            If ControllerExists49 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                        Case 50
                            If ControllerExists50 = True Then
                                LastSerialComs = ComPortArray(j + 1)
                                Exit For
                            End If

                    End Select
                Next


            End If
            If ComPortArray(i + 1) = 0 OrElse j > (ComPortArray.Length) - 2 Then
                'do else thing go to begining
                For i = 0 To (ComPortArray.Length) - 1
                    ' The wrap scan starts at index 0 and can pick the current port itself. For
                    ' example, with {3, 5, 0} and LastSerialComs = 5, it returns 3 if
                    ' ControllerExists3 is True. If only 5 exists, it stays 5. Together with the
                    ' forward branch, this makes the sequence 3 → 5 → 3.
                    Select Case ComPortArray(i)
                        Case 1
                            If ControllerExists1 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 2
                            If ControllerExists2 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 3
                            If ControllerExists3 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 4
                            If ControllerExists4 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 5
                            If ControllerExists5 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 6
                            If ControllerExists6 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 7
                            If ControllerExists7 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 8
                            If ControllerExists8 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 9
                            If ControllerExists9 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 10
                            If ControllerExists10 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 11
                            If ControllerExists11 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 12
                            If ControllerExists12 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 13
                            If ControllerExists13 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 14
                            If ControllerExists14 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 15
                            If ControllerExists15 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 16
                            If ControllerExists16 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 17
                            If ControllerExists17 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 18
                            If ControllerExists18 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 19
                            If ControllerExists19 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 20
                            If ControllerExists20 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 21
                            If ControllerExists21 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 22
                            If ControllerExists22 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 23
                            If ControllerExists23 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 24
                            If ControllerExists24 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 25
                            If ControllerExists25 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 26
                            If ControllerExists26 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 27
                            If ControllerExists27 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 28
                            If ControllerExists28 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 29
                            If ControllerExists29 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 30
                            If ControllerExists30 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 31
                            If ControllerExists31 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 32
                            If ControllerExists32 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 33
                            If ControllerExists33 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 34
                            If ControllerExists34 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 35
                            If ControllerExists35 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 36
                            If ControllerExists36 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 37
                            If ControllerExists37 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 38
                            If ControllerExists38 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 39
                            If ControllerExists39 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 40
                            If ControllerExists40 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 41
                            If ControllerExists41 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 42
                            If ControllerExists42 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 43
                            If ControllerExists43 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 44
                            If ControllerExists44 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 45
                            If ControllerExists45 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 46
                            If ControllerExists46 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 47
                            If ControllerExists47 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 48
                            If ControllerExists48 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 49
                            If ControllerExists49 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                        Case 50
                            If ControllerExists50 = True Then
                                LastSerialComs = ComPortArray(i)
                                Exit For
                            End If

                    End Select
                Next
            End If

        End If

        ' Offset is set on every call, even when the port was not changed. It is the
        ' SetupInfoTemp.RuiOffset value when RuiUsed1 is True, and 0 otherwise.
        If SetupInfoTemp.RuiUsed1 = True Then
            Offset = SetupInfoTemp.RuiOffset
        Else
            Offset = 0
        End If
    End Sub

    Private Sub AuditTrailMenuItem_Click(sender As Object, e As EventArgs) Handles QualityControlMenuItem.Click

    End Sub

    ''' <summary>
    ''' Opens the audit window whose AuditGridView receives the logout rows that Logout adds.
    ''' </summary>
    Private Sub ViewAuditTrailToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewAuditTrailMenuItem.Click

        AuditTrail.Show()
    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached elsewhere with
    ''' AddHandler.
    ''' </summary>
    Private Sub SetupAuditTrailMenuItem_Click(sender As Object, e As EventArgs)
        AuditSetup.Show()
    End Sub

    Private Sub ExportAuditTrailMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAuditTrailMenuItem.Click
        AuditTrailHistory.Show()
    End Sub

    ''' <summary>
    ''' Runs when the user is about to change tabs. If the controller tied to the target tab index
    ''' is disabled and its address reads "Off Line", the selection is refused. Exceptions, such as
    ''' a missing grid column, are swallowed by the empty Catch.
    ''' </summary>
    Private Sub MainTab_Selecting(sender As Object, e As TabControlCancelEventArgs) Handles MainTab.Selecting
        Try

            ' The check reads e.TabPageIndex, not MainTab.SelectedIndex, so it looks at the tab
            ' that is about to be selected when Selecting fires.
            Dim CurrentTab As Integer = e.TabPageIndex
            ' Tab index N maps to grid row N - 1 here. Requiring N > 0 keeps the row index at 0 or
            ' above, and N < Rows.Count keeps N - 1 within the grid.
            If CurrentTab > 0 And CurrentTab < DataGridView1.Rows.Count Then
                ' Both the Enabled cell being False and the NetworkAddress cell equal to "Off
                ' Line" must hold. A disabled controller with any other address text is left
                ' selectable.
                If DataGridView1.Rows(CurrentTab - 1).Cells("Enabled").Value = False And DataGridView1.Rows(CurrentTab - 1).Cells("NetworkAddress").Value = "Off Line" And DataGridView1.Rows(CurrentTab - 1).Cells("NetworkAddress").Value <> "" Then

                    ' Refused rather than moved to NetworkTab from inside this event: under Mono the
                    ' selection under way then shows the offline page below the Network View header.
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' If Network is down, disable the control tab so it cannot be selected


    Private Sub AddNewD4TOnlineToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewD4TOnlineMenuItem.Click
        ' The same RemoveFlag rule as for PM controllers applies. The window title is set before
        ' Show so the shared D4TSetup form opens in "add" mode.
        If RemoveFlag = False Then
            D4TSetup.Text = "Add New D4T Online"
            D4TSetup.Show()
        Else
            MessageBox.Show("Please restart ProcessView to add another Controller!")
        End If
    End Sub

    ''' <summary>
    ''' Opens the analog-input editor for the grid's current row, but only when the first cell of
    ''' that row reads "Monitor Graph". Any other row gets a prompt instead.
    ''' </summary>
    Private Sub EditD4TConfigurationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditD4TConfigurationMenuItem.Click
        Dim rowSelected As Integer

        ' The row comes from DataGridView1.CurrentRow, so which controller is edited depends on
        ' the grid row last made current. MainTab_SelectedIndexChanged also sets that row when the
        ' user changes tabs.
        rowSelected = DataGridView1.CurrentRow.Index
        ' The row is accepted only by an exact, case-sensitive string match on its first cell,
        ' read through late binding.
        If DataGridView1.Rows(rowSelected).Cells(0).Value = "Monitor Graph" Then
            D4TSetupEdit.Text = "Edit Analog Inputs"
            D4TSetupEdit.Show()
        Else
            MessageBox.Show("Please select the D4T controller in the Network View page to be edited!")
        End If
    End Sub

    ''' <summary>
    ''' Opens the diagnostics window. No login or flag check is applied to this menu item.
    ''' </summary>
    Private Sub SystemInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SystemInformationMenuItem.Click
        PCDiagnostics.Show()
    End Sub

    ''' <summary>
    ''' Opens the log-in dialog; Login1 sets the current user and the menus of the user's role.
    ''' </summary>
    Private Sub LoginMenuItem1_Click(sender As Object, e As EventArgs) Handles LoginMenuItem1.Click
        Login1.ShowDialog()
        Login1.Dispose()
    End Sub

    ''' <summary>Opens the user and role settings.</summary>
    Private Sub SecurityMenuItem_Click(sender As Object, e As EventArgs) Handles SecurityMenuItem.Click
        Security1.Show()
    End Sub

    ''' <summary>File > Exit closes the main window, which ends the program (MainStartup_FormClosing may refuse).</summary>
    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Once the close is allowed, the timers stop and every controller connection is closed.
    ''' </summary>
    Private Sub MainStartup_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If FileMenuItem.Enabled = False Then Exit Sub
        ProgramTimer.Enabled = False
        Try
            KillComs.Now()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Help > Help opens the help file named by HelpProvider1.</summary>
    Private Sub HelpToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles HelpToolStripMenuItem1.Click
        Try
            Help.ShowHelp(Me, HelpProvider1.HelpNamespace)
        Catch ex As Exception
            MessageBox.Show("The help file could not be opened: " & HelpProvider1.HelpNamespace)
        End Try
    End Sub

    ''' <summary>Help > About shows the version and the licence state (About_Load).</summary>
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        About.ShowDialog()
    End Sub

    ''' <summary>
    ''' Help > Registration shows whether this copy is registered and the machine's serial number,
    ''' which a registration is issued for.
    ''' </summary>
    Private Sub RegistrationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrationToolStripMenuItem.Click
        Dim Registered As Boolean = False
        Try
            Registered = CodeTable IsNot Nothing AndAlso CodeTable.Rows.Count > 0 AndAlso String.Equals(User.Decrypt(CStr(CodeTable.Rows(0)(1))), "True")
        Catch ex As Exception
        End Try
        MessageBox.Show(If(Registered, "This copy is registered.", "This copy is not registered: Demo Version.") & vbCrLf & "Serial Number: " & GenerateSerialNumber(), "Registration")
    End Sub

End Class
