Imports Profile.Utility.Security

''' <summary>
''' Maps role permissions and controller setup onto menu items and the Security1 form's trees. The
''' three StartUp role routines copy operator, technician or supervisor flags from MainStartup.Menus
''' onto the startup window's items, while FirstTimeMenus and StartUpMenus apply fixed states.
''' DisplayAllMenus and F4InitMenus raise every permission flag. Menus reads SetupInfoTemp flags,
''' alarm-button use and F4ChannelNumber to show items on a Main1 window. SecurityMenus and
''' MainMenus prune tree entries whose flags are denied. All state passes through MainStartup,
''' Security1 and the SetupInfo argument, so a flag must be written before the routine that reads it
''' runs.
''' </summary>
Public Class Display
    ''' <summary>
    ''' Raises node flags on SetupInfoTemp, picks the profile-control mode from the operator flag,
    ''' then shows or hides each item on ControlMain. Every node flag it later tests is first set
    ''' True here. The result therefore depends on alarm-button use, F4ChannelNumber,
    ''' ControlMain.ProfileUsed and OpMain, not on saved node permissions. Flags are only ever
    ''' raised in this method, never cleared.
    ''' </summary>
    Public Shared Sub Menus(ByVal SetupInfoTemp As SetupInfo, ControlMain As Main1)
        ' A button counts only when its text equals "Used". An unset (Nothing) button string
        ' compares as empty and so counts as unused. Or evaluates all four comparisons. When none
        ' is used, Alarms14Node keeps whatever value it already had.
        If SetupInfoTemp.AlarmButton1 = "Used" Or SetupInfoTemp.AlarmButton2 = "Used" _
            Or SetupInfoTemp.AlarmButton3 = "Used" Or SetupInfoTemp.AlarmButton4 = "Used" Then
            SetupInfoTemp.Alarms14Node = True
        End If
        ' Same test for alarm buttons 5 to 8, raising Alarms58Node. A value left from an earlier
        ' call is kept when no button in this group is used.
        If SetupInfoTemp.AlarmButton5 = "Used" Or SetupInfoTemp.AlarmButton6 = "Used" _
                     Or SetupInfoTemp.AlarmButton7 = "Used" Or SetupInfoTemp.AlarmButton8 = "Used" Then
            SetupInfoTemp.Alarms58Node = True
        End If
        ' Granting these flags makes the flag part of every visibility test below pass. The Batch
        ' flags are raised, but the batch menu items further down follow ProfileInfoNode instead.
        SetupInfoTemp.AlarmsNode = True
        SetupInfoTemp.SoakNode = True
        SetupInfoTemp.SoakAddNode = True
        SetupInfoTemp.SoakSetNode = True
        SetupInfoTemp.Limit1Node = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.SoftwareAlarmsNode = True
        SetupInfoTemp.ControlNode = True
        SetupInfoTemp.ProfileNode = True
        SetupInfoTemp.ViewProfileNode = True
        SetupInfoTemp.EditProfileNode = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.GraphNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.TuneNode = True
        SetupInfoTemp.PidSetsNode = True
        SetupInfoTemp.RemoteControlNode = True
        SetupInfoTemp.DatabaseNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.DataSetupNode = True
        SetupInfoTemp.DataLogNode = True
        SetupInfoTemp.HistNode = True
        SetupInfoTemp.ViewDataNode = True
        SetupInfoTemp.ProfileInfoNode = True
        SetupInfoTemp.ReportNode = True
        SetupInfoTemp.ViewReportNode = True
        SetupInfoTemp.ConfigReportNode = True
        SetupInfoTemp.SaveGraphNode = True
        SetupInfoTemp.AnalogNode = True
        SetupInfoTemp.BatchNode = True
        SetupInfoTemp.BatchInputNode = True
        SetupInfoTemp.BatchMapNode = True
        SetupInfoTemp.BatchSetupNode = True

        ' OpMain comes from the shared MainStartup.Menus permissions, not from SetupInfoTemp. It
        ' chooses between ProfileControl.Enable and ProfileControl.Disable for this window.
        If MainStartup.Menus.OpMain = True Then
            ProfileControl.Enable(ControlMain)
        Else
            ProfileControl.Disable(ControlMain)
        End If

        ' AlarmsNode was just set True, so this method always shows the alarms menu.
        If SetupInfoTemp.AlarmsNode = True Then
            ControlMain.AlarmsMenuItem.Visible = True
        Else
            ControlMain.AlarmsMenuItem.Visible = False
        End If

        ' Alarms14Node is never cleared in this method. The inner recheck of buttons 1 to 4 is
        ' what hides the item when the flag is left True from earlier but no button in that group
        ' is now "Used".
        If SetupInfoTemp.Alarms14Node = True Then
            If SetupInfoTemp.AlarmButton1 = "Used" Or SetupInfoTemp.AlarmButton2 = "Used" _
            Or SetupInfoTemp.AlarmButton3 = "Used" Or SetupInfoTemp.AlarmButton4 = "Used" Then
                ControlMain.Alarms14MenuItem.Visible = True
            Else
                ControlMain.Alarms14MenuItem.Visible = False
            End If
        Else
            ControlMain.Alarms14MenuItem.Visible = False
        End If

        If SetupInfoTemp.SoftwareAlarmsNode = True Then
            ControlMain.SoftwareAlarmsMenuItem.Visible = True
        Else
            ControlMain.SoftwareAlarmsMenuItem.Visible = False
        End If

        ' The = operator binds tighter than And, so this reads as Alarms58Node And (channel = 0).
        ' Alarm items 5 to 8 appear only for channel 0 with at least one of buttons 5 to 8 used.
        ' For example, channel 2 with button 6 used still hides them.
        If (SetupInfoTemp.Alarms58Node And (SetupInfoTemp.F4ChannelNumber = 0) = True) Then
            If SetupInfoTemp.AlarmButton5 = "Used" Or SetupInfoTemp.AlarmButton6 = "Used" _
                     Or SetupInfoTemp.AlarmButton7 = "Used" Or SetupInfoTemp.AlarmButton8 = "Used" Then
                ControlMain.Alarms58MenuItem.Visible = True
            Else
                ControlMain.Alarms58MenuItem.Visible = False
            End If
        Else
            ControlMain.Alarms58MenuItem.Visible = False
        End If

        If SetupInfoTemp.SoakAddNode = True Then
            ControlMain.AddSoakTimerMenuItem.Visible = True
        Else
            ControlMain.AddSoakTimerMenuItem.Visible = False
        End If
        If SetupInfoTemp.SoakSetNode = True Then
            ControlMain.SoakTimerSetupMenuItem.Visible = True
        Else
            ControlMain.SoakTimerSetupMenuItem.Visible = False
        End If


        ' Here SoakNode alone decides the parent soak-timer item. Unlike in SecurityMenus, the add
        ' and setup children above do not raise it.
        If SetupInfoTemp.SoakNode = True Then
            ControlMain.SoakTimerMenuItem.Visible = True
        Else
            ControlMain.SoakTimerMenuItem.Visible = False
        End If

        ' The control item has no channel condition, so it is shown whenever ControlNode is True,
        ' which this method always makes it.
        If SetupInfoTemp.ControlNode = True Then
            ControlMain.ControlMenuItem.Visible = True
        Else
            ControlMain.ControlMenuItem.Visible = False
        End If

        ' When ProfileNode is True but ControlMain.ProfileUsed is False, Visible is not written.
        ' The profiles item then keeps its current state rather than being hidden.
        If SetupInfoTemp.ProfileNode = True Then
            If ControlMain.ProfileUsed = True Then
                ControlMain.ProfilesMenuItem.Visible = True
            End If
        Else
            ControlMain.ProfilesMenuItem.Visible = False
        End If

        ' Parsed as (OpenLoopNode = True) And (channel = 0), so open-loop detect alarms are
        ' offered only on channel 0.
        If SetupInfoTemp.OpenLoopNode = True And (SetupInfoTemp.F4ChannelNumber = 0) Then
            ControlMain.OpenLoopDetectAlarmsMenuItem.Visible = True
        Else
            ControlMain.OpenLoopDetectAlarmsMenuItem.Visible = False
        End If

        If SetupInfoTemp.GraphNode = True Then
            ControlMain.GraphSetupMenuItem.Visible = True
        Else
            ControlMain.GraphSetupMenuItem.Visible = False
        End If

        ' One flag drives the user-input item and all three batch items together; the separate
        ' batch node flags are not consulted.
        If SetupInfoTemp.ProfileInfoNode = True Then
            ControlMain.UserInputMenuItem.Visible = True
            ControlMain.BatchInputMenuItem.Visible = True
            ControlMain.BatchSetupMenuItem.Visible = True
            ControlMain.BatchMapMenuItem.Visible = True
        Else
            ControlMain.UserInputMenuItem.Visible = False
            ControlMain.BatchInputMenuItem.Visible = False
            ControlMain.BatchSetupMenuItem.Visible = False
            ControlMain.BatchMapMenuItem.Visible = False
        End If

        ' ArchiveMenuItem is written here and in two later blocks from the same SaveGraphNode.
        ' Only the last of these also sets Enabled.
        If SetupInfoTemp.SaveGraphNode = True Then
            ControlMain.ArchiveMenuItem.Visible = True
        Else
            ControlMain.ArchiveMenuItem.Visible = False
        End If

        ' The channel test passes for 0, or for a value above 9 and below 11, which for
        ' whole-number channels means only 10. Worked cases: channel 0 or 10 shows Tuning, while
        ' channel 5 or 11 hides it.
        If SetupInfoTemp.TuneNode = True And ((SetupInfoTemp.F4ChannelNumber = 0) Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11)) Then
            ControlMain.TuningMenuItem.Visible = True
        Else
            ControlMain.TuningMenuItem.Visible = False
        End If

        ' Uses the same channel rule as Tuning, and both flags are set True above, so in this
        ' method analog inputs and tuning always appear or disappear together.
        If SetupInfoTemp.AnalogNode = True And ((SetupInfoTemp.F4ChannelNumber = 0) Or (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11)) Then
            ControlMain.AnalogInputsMenuItem.Visible = True
        Else
            ControlMain.AnalogInputsMenuItem.Visible = False
        End If

        ' Unlike Tuning and Analog, PID sets need the range test alone, so channel 0 hides them.
        ' For whole-number channels, only channel 10 shows them.
        If SetupInfoTemp.PidSetsNode = True And (SetupInfoTemp.F4ChannelNumber > 9 And SetupInfoTemp.F4ChannelNumber < 11) Then
            ControlMain.PIDSetsMenuItem.Visible = True
        Else
            ControlMain.PIDSetsMenuItem.Visible = False
        End If

        If SetupInfoTemp.SaveGraphNode = True Then
            ControlMain.ArchiveMenuItem.Visible = True
        Else
            ControlMain.ArchiveMenuItem.Visible = False
        End If

        ' The Else branch only hides the item and leaves Enabled as it was. The True branch is the
        ' one that re-enables it when it is shown.
        If SetupInfoTemp.ReportNode = True Then
            ControlMain.QAReportsMenuItem.Visible = True
            ControlMain.QAReportsMenuItem.Enabled = True
        Else
            ControlMain.QAReportsMenuItem.Visible = False
        End If

        ' Last write of ArchiveMenuItem in this method. It is visible and enabled when
        ' SaveGraphNode is True; otherwise it is hidden with Enabled unchanged.
        If SetupInfoTemp.SaveGraphNode = True Then
            ControlMain.ArchiveMenuItem.Visible = True
            ControlMain.ArchiveMenuItem.Enabled = True
        Else
            ControlMain.ArchiveMenuItem.Visible = False
        End If

        ' Remote control needs channel 0, as open-loop alarms do. It is explicitly enabled when
        ' shown and only hidden otherwise.
        If SetupInfoTemp.RemoteControlNode = True And (SetupInfoTemp.F4ChannelNumber = 0) Then
            ControlMain.RemoteControlMenuItem.Visible = True
            ControlMain.RemoteControlMenuItem.Enabled = True
        Else
            ControlMain.RemoteControlMenuItem.Visible = False
        End If

        ' The historical viewer and database items follow their own flags, with no channel
        ' condition.
        If SetupInfoTemp.HistNode = True Then
            ControlMain.HistoricalDataViewerMenuItem.Visible = True
        Else
            ControlMain.HistoricalDataViewerMenuItem.Visible = False
        End If

        If SetupInfoTemp.DatabaseNode = True Then
            ControlMain.DatabaseMenuItem.Visible = True
        Else
            ControlMain.DatabaseMenuItem.Visible = False
        End If

        ' When data logging is denied, the menu is hidden and the status indicator is forced to a
        ' gray OFF label on a transparent background. The off picture box also replaces the on
        ' picture box. The True branch does not touch the indicator at all.
        If SetupInfoTemp.DataLogNode = True Then
            ControlMain.DataLogMenuItem.Visible = True
        Else
            ControlMain.DataLogMenuItem.Visible = False
            ControlMain.EnableLbl.Text = "OFF"
            ControlMain.EnableLbl.ForeColor = Color.Gray
            ControlMain.EnableLbl.BackColor = Color.Transparent
            ControlMain.DataLogOffPxBx.Visible = True
            ControlMain.DataLogPxBx.Visible = False
        End If

        ' Repeats the ProfileInfoNode block above in a different order. Its False branch does not
        ' write BatchSetupMenuItem, so that item's state comes from the earlier block, which hides
        ' it under the same condition.
        If SetupInfoTemp.ProfileInfoNode = True Then
            ControlMain.UserInputMenuItem.Visible = True
            ControlMain.BatchInputMenuItem.Visible = True
            ControlMain.BatchMapMenuItem.Visible = True
            ControlMain.BatchSetupMenuItem.Visible = True
        Else
            ControlMain.UserInputMenuItem.Visible = False
            ControlMain.BatchInputMenuItem.Visible = False
            ControlMain.BatchMapMenuItem.Visible = False
        End If


    End Sub

    ''' <summary>
    ''' Prunes the Security1 form's DetailTreeVw down to the entries SetupInfoTemp allows. Child
    ''' flags are checked first; a granted child raises its parent flag (AlarmsNode, SoakNode or
    ''' DataLogNode). Afterwards each parent node is removed if its flag is still not True. Flags
    ''' are only raised here, so a parent the caller already set True keeps its node. Nodes are only
    ''' ever removed, never re-added.
    ''' </summary>
    Public Shared Sub SecurityMenus(ByVal SetupInfoTemp As SetupInfo)

        ' Each removal sits in an empty Catch. TreeNodeCollection.Item(key) returns Nothing for an
        ' unknown key, so a missing parent makes the .Nodes access throw. That exception is
        ' swallowed, and the tree is left unchanged for that entry.
        If SetupInfoTemp.SoftwareAlarmsNode = True Then
            SetupInfoTemp.AlarmsNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.ContainsKey("SoftwareAlarms") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.Item("SoftwareAlarms").Remove()
                End If
            Catch
            End Try
        End If

        ' Example: with Alarms14Node True and SoftwareAlarmsNode False, SoftwareAlarms is dropped
        ' and AlarmsNode becomes True. The Alarms parent then survives the parent check further
        ' down.
        If SetupInfoTemp.Alarms14Node = True Then
            SetupInfoTemp.AlarmsNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.ContainsKey("Alarms14") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.Item("Alarms14").Remove()
                End If
            Catch
            End Try
        End If

        '************** Control Submenu **********
        '***** Soak Timer
        If SetupInfoTemp.SoakAddNode = True Then
            SetupInfoTemp.SoakNode = True
        Else
            Try
                ' The parent key is "SoakTimer"; its text "Soak Timer  " is not a key.
                If Security1.DetailTreeVw.Nodes.Item("SoakTimer").Nodes.ContainsKey("SoakAdd") = True Then
                    Security1.DetailTreeVw.Nodes.Item("SoakTimer").Nodes.Item("SoakAdd").Remove()
                End If
            Catch
            End Try
        End If

        ' Either soak child raises SoakNode. The Soak Timer parent is removed below when SoakNode
        ' is still not True.
        If SetupInfoTemp.SoakSetNode = True Then
            SetupInfoTemp.SoakNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("SoakTimer").Nodes.ContainsKey("SoakSet") = True Then
                    Security1.DetailTreeVw.Nodes.Item("SoakTimer").Nodes.Item("SoakSet").Remove()
                End If
            Catch
            End Try
        End If

        If SetupInfoTemp.SoakNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("SoakTimer") = True Then
                    Security1.DetailTreeVw.Nodes.Item("SoakTimer").Remove()
                End If
            Catch
            End Try
        End If

        '****** Limit
        If SetupInfoTemp.Limit1Node = True Then
            ' A granted limit entry also keeps the Alarms parent alive, just like the
            ' software-alarm and alarm 1-4 entries.
            SetupInfoTemp.AlarmsNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.ContainsKey("Limit1") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.Item("Limit1").Remove()
                End If
            Catch
            End Try
        End If

        '******* Open Loop Timer
        If SetupInfoTemp.OpenLoopNode = True Then
            ' Open-loop is the last of the four children that can raise AlarmsNode before the
            ' parent check runs.
            SetupInfoTemp.AlarmsNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.ContainsKey("OpenLoop") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Alarms").Nodes.Item("OpenLoop").Remove()
                End If
            Catch
            End Try
        End If

        ' This must run after all four alarm children have had the chance to raise AlarmsNode. If
        ' it ran above them, the whole Alarms branch would be removed while a child is still
        ' allowed.
        If SetupInfoTemp.AlarmsNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Alarms") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Alarms").Remove()
                End If
            Catch
            End Try
        End If

        ' Top-level entries with no child flags in this method are removed purely on their own
        ' flag.
        If SetupInfoTemp.ControlNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Control") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Control").Remove()
                End If
            Catch
            End Try
        End If


        If SetupInfoTemp.ProfileNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Profile") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Profile").Remove()
                End If
            Catch
            End Try
        End If

        If SetupInfoTemp.GraphNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Graph") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Graph").Remove()
                End If
            Catch
            End Try
        End If

        ' Tuning is pruned on TuneNode alone. The channel rule that Menus applies to the tuning
        ' menu item plays no part in the tree.
        If SetupInfoTemp.TuneNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Tuning") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Tuning").Remove()
                End If
            Catch
            End Try
        End If

        If SetupInfoTemp.ReportNode = True Then

        Else

        End If

        If SetupInfoTemp.RemoteControlNode <> True Then

            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("RemoteControl") = True Then
                    Security1.DetailTreeVw.Nodes.Item("RemoteControl").Remove()
                End If
            Catch
            End Try
        End If

        If SetupInfoTemp.DatabaseNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Database") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Database").Remove()
                End If
            Catch
            End Try
        End If

        ' Tolerance sits under the Report parent. Only this child is removed here; the Report
        ' parent is never removed by this method.
        If SetupInfoTemp.TolNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.Item("Report").Nodes.ContainsKey("Tolerance") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Report").Nodes.Item("Tolerance").Remove()
                End If
            Catch
            End Try
        End If

        '*** DataLog *****
        If SetupInfoTemp.HistNode = True Then
            SetupInfoTemp.DataLogNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.ContainsKey("Historical") = True Then
                    Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.Item("Historical").Remove()
                End If
            Catch
            End Try
        End If

        ' Historical, DataSetup and ViewData each raise DataLogNode, which the parent check below
        ' reads.
        If SetupInfoTemp.DataSetupNode = True Then
            SetupInfoTemp.DataLogNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.ContainsKey("DataSetup") = True Then
                    Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.Item("DataSetup").Remove()
                End If
            Catch
            End Try
        End If

        If SetupInfoTemp.ViewDataNode = True Then
            SetupInfoTemp.DataLogNode = True
        Else
            Try
                If Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.ContainsKey("ViewData") = True Then
                    Security1.DetailTreeVw.Nodes.Item("DataLog").Nodes.Item("ViewData").Remove()
                End If
            Catch
            End Try
        End If

        ' The parent check comes after its three children for the same reason as the Alarms check.
        ' Removing DataLog also discards any child still attached to it.
        If SetupInfoTemp.DataLogNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("DataLog") = True Then
                    Security1.DetailTreeVw.Nodes.Item("DataLog").Remove()
                End If
            Catch
            End Try
        End If

        ' ViewReport and ConfigReport raise ReportNode on SetupInfoTemp. No Report node is removed
        ' in this method, so only the flag changes.
        If SetupInfoTemp.ViewReportNode = True Then
            SetupInfoTemp.ReportNode = True
        End If
        If SetupInfoTemp.TolNode = True Then
            SetupInfoTemp.TolNode = True
        End If
        If SetupInfoTemp.ConfigReportNode = True Then
            SetupInfoTemp.ReportNode = True
        End If

        ' Batch entries follow ProfileInfoNode, matching how Menus ties the batch menu items to
        ' that flag.
        If SetupInfoTemp.ProfileInfoNode <> True Then
            Try
                If Security1.DetailTreeVw.Nodes.ContainsKey("Batch") = True Then
                    Security1.DetailTreeVw.Nodes.Item("Batch").Remove()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Fixed state that reads no permissions. Settings and the add-controller items are shown and
    ''' enabled, while edit, email, removal, security, login, logout, web, quality and remote-PC
    ''' items are hidden. AddNewD4TOnline and EditD4TConfiguration are only enabled, and their
    ''' visibility is left as it was.
    ''' </summary>
    Public Shared Sub FirstTimeMenus()
        MainStartup.SettingsMenuItem.Visible = True
        MainStartup.AddWELVIMEXMenuItem.Visible = True
        MainStartup.AddNewF4MenuItem.Visible = True
        MainStartup.AddNewPMMenuItem.Visible = True

        MainStartup.SettingsMenuItem.Enabled = True
        MainStartup.AddWELVIMEXMenuItem.Enabled = True
        MainStartup.AddNewF4MenuItem.Enabled = True
        MainStartup.AddNewPMMenuItem.Enabled = True
        MainStartup.AddNewD4TOnlineMenuItem.Enabled = True
        MainStartup.EditD4TConfigurationMenuItem.Enabled = True

        MainStartup.EditWELVIMEXMenuItem.Visible = False
        MainStartup.EmailMenuItem.Visible = False
        MainStartup.RemoveWELVIMEXMenuItem.Visible = False
        MainStartup.SecurityMenuItem.Visible = False
        MainStartup.LoginMenuItem1.Visible = False
        MainStartup.WebServerMenuItem.Visible = False
        MainStartup.QualityControlMenuItem.Visible = False
        MainStartup.RemotePCMenuItem.Visible = False
        MainStartup.LogoutMenuItem.Visible = False


        MainStartup.FileMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Fixed state with only Settings, Login and File enabled and every other listed item disabled.
    ''' Only Enabled is written, so items keep whatever visibility an earlier call gave them.
    ''' </summary>
    Public Shared Sub StartUpMenus()
        MainStartup.SettingsMenuItem.Enabled = True
        MainStartup.AddWELVIMEXMenuItem.Enabled = False
        MainStartup.AddNewF4MenuItem.Enabled = False
        MainStartup.AddNewPMMenuItem.Enabled = False

        MainStartup.EditWELVIMEXMenuItem.Enabled = False
        MainStartup.EmailMenuItem.Enabled = False
        MainStartup.EditD4TConfigurationMenuItem.Enabled = False
        MainStartup.AddNewD4TOnlineMenuItem.Enabled = False
        MainStartup.RemoveWELVIMEXMenuItem.Enabled = False
        MainStartup.SecurityMenuItem.Enabled = False
        MainStartup.ProfileEditorMenuItem.Enabled = False
        MainStartup.LoginMenuItem1.Enabled = True
        MainStartup.QualityControlMenuItem.Enabled = False
        MainStartup.WebServerMenuItem.Enabled = False
        MainStartup.RemotePCMenuItem.Enabled = False


        MainStartup.FileMenuItem.Enabled = True
    End Sub

    ''' <summary>
    ''' Applies the operator's saved flags from MainStartup.Menus to the startup menu. When
    ''' HideMenuCkBx is False, a denied item stays visible but is disabled. When it is True, a
    ''' denied item is hidden and Enabled is not touched. Each item has its own Try with an empty
    ''' Catch, so a failure such as Menus being Nothing leaves that item unchanged and the rest
    ''' still run.
    ''' </summary>
    Public Shared Sub StartUpOpMenus()
        '*** Main Screen Buttons
        Try

            ' Worked case: suppose StartUpMenus has already disabled AddWELVIMEXMenuItem. With
            ' HideMenuCkBx True and OpWELVIMEXBtn True, this only makes the item visible, so it shows
            ' but stays disabled. With HideMenuCkBx False, it is enabled instead.
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpWELVIMEXBtn = True Then
                    MainStartup.AddWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.AddWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpWELVIMEXBtn = True Then
                    MainStartup.AddWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.AddWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpPMBtn = True Then
                    MainStartup.AddNewPMMenuItem.Enabled = True
                Else
                    MainStartup.AddNewPMMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpPMBtn = True Then
                    MainStartup.AddNewPMMenuItem.Visible = True
                Else
                    MainStartup.AddNewPMMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpEditWELVIMEXBtn = True Then
                    MainStartup.EditWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.EditWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpEditWELVIMEXBtn = True Then
                    MainStartup.EditWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.EditWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpEmailBtn = True Then
                    MainStartup.EmailMenuItem.Enabled = True
                Else
                    MainStartup.EmailMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpEmailBtn = True Then
                    MainStartup.EmailMenuItem.Visible = True
                Else
                    MainStartup.EmailMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpOfflineProfileBtn = True Then
                    MainStartup.ProfileEditorMenuItem.Enabled = True
                Else
                    MainStartup.ProfileEditorMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpOfflineProfileBtn = True Then
                    MainStartup.ProfileEditorMenuItem.Visible = True
                Else
                    MainStartup.ProfileEditorMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' In hide mode, a False OpSecureBtn removes the security entry from view; in the other
        ' mode it stays listed but greyed.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpSecureBtn = True Then
                    MainStartup.SecurityMenuItem.Enabled = True
                Else
                    MainStartup.SecurityMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpSecureBtn = True Then
                    MainStartup.SecurityMenuItem.Visible = True
                Else
                    MainStartup.SecurityMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpWebBtn = True Then
                    MainStartup.WebServerMenuItem.Enabled = True
                Else
                    MainStartup.WebServerMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpWebBtn = True Then
                    MainStartup.WebServerMenuItem.Visible = True
                Else
                    MainStartup.WebServerMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' File is the one item with a fallback for an unset flag, handled after the usual two-way
        ' choice.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpFileBtn = True Then
                    MainStartup.FileMenuItem.Enabled = True
                Else
                    MainStartup.FileMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpFileBtn = True Then
                    MainStartup.FileMenuItem.Visible = True
                Else
                    MainStartup.FileMenuItem.Visible = False
                End If
            End If

            ' A flag of Nothing fails the = True test, so the branch above disables or hides File
            ' first, and this check then re-enables it. In hide mode only Enabled is restored, so
            ' an unset flag leaves File hidden but enabled.
            If MainStartup.Menus.OpFileBtn Is Nothing Then
                MainStartup.FileMenuItem.Enabled = True
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpQualityBtn = True Then
                    MainStartup.QualityControlMenuItem.Enabled = True
                Else
                    MainStartup.QualityControlMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpQualityBtn = True Then
                    MainStartup.QualityControlMenuItem.Visible = True
                Else
                    MainStartup.QualityControlMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpRemotePCBtn = True Then
                    MainStartup.RemotePCMenuItem.Enabled = True
                Else
                    MainStartup.RemotePCMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpRemotePCBtn = True Then
                    MainStartup.RemotePCMenuItem.Visible = True
                Else
                    MainStartup.RemotePCMenuItem.Visible = False
                End If
            End If
        Catch

        End Try

        '*** * Settings Menus ********************************************************
        '*** RemoveWELVIMEX *********
        Try
            ' Settings-menu items follow the same two styles. Their parent SettingsMenuItem is not
            ' written here, so it keeps the state StartUpMenus or an earlier call gave it.
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpRemoveWELVIMEXBtn = True Then
                    MainStartup.RemoveWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.RemoveWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpRemoveWELVIMEXBtn = True Then
                    MainStartup.RemoveWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.RemoveWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' For operators, OpF4Btn drives only AddNewF4MenuItem. In the supervisor routine, the
        ' matching flag also writes the PM item.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpF4Btn = True Then
                    MainStartup.AddNewF4MenuItem.Enabled = True
                Else
                    MainStartup.AddNewF4MenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpF4Btn = True Then
                    MainStartup.AddNewF4MenuItem.Visible = True
                Else
                    MainStartup.AddNewF4MenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' StartUpMenus disables both D4T items. Unless the flag here is True, they stay disabled
        ' in the enable/disable style.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpAddD4TBtn = True Then
                    MainStartup.AddNewD4TOnlineMenuItem.Enabled = True
                Else
                    MainStartup.AddNewD4TOnlineMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpAddD4TBtn = True Then
                    MainStartup.AddNewD4TOnlineMenuItem.Visible = True
                Else
                    MainStartup.AddNewD4TOnlineMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.OpEditD4TBtn = True Then
                    MainStartup.EditD4TConfigurationMenuItem.Enabled = True
                Else
                    MainStartup.EditD4TConfigurationMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.OpEditD4TBtn = True Then
                    MainStartup.EditD4TConfigurationMenuItem.Visible = True
                Else
                    MainStartup.EditD4TConfigurationMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

    End Sub

    '================================================================================================
    Public Shared Sub StartUpTechMenus()
        '*** Main Screen Buttons
        Try
            ' Technician counterpart of the operator routine, with every decision reading the
            ' Tech-prefixed flags. HideMenuCkBx is the same shared field both routines read, so
            ' one setting switches both roles between disabling and hiding.
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechWELVIMEXBtn = True Then
                    MainStartup.AddWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.AddWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechWELVIMEXBtn = True Then
                    MainStartup.AddWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.AddWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechPMBtn = True Then
                    MainStartup.AddNewPMMenuItem.Enabled = True
                Else
                    MainStartup.AddNewPMMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechPMBtn = True Then
                    MainStartup.AddNewPMMenuItem.Visible = True
                Else
                    MainStartup.AddNewPMMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechEditWELVIMEXBtn = True Then
                    MainStartup.EditWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.EditWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechEditWELVIMEXBtn = True Then
                    MainStartup.EditWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.EditWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechEmailBtn = True Then
                    MainStartup.EmailMenuItem.Enabled = True
                Else
                    MainStartup.EmailMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechEmailBtn = True Then
                    MainStartup.EmailMenuItem.Visible = True
                Else
                    MainStartup.EmailMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechOfflineProfileBtn = True Then
                    MainStartup.ProfileEditorMenuItem.Enabled = True
                Else
                    MainStartup.ProfileEditorMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechOfflineProfileBtn = True Then
                    MainStartup.ProfileEditorMenuItem.Visible = True
                Else
                    MainStartup.ProfileEditorMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' As with operators, TechSecureBtn either greys out or hides the security item, depending
        ' on HideMenuCkBx.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechSecureBtn = True Then
                    MainStartup.SecurityMenuItem.Enabled = True
                Else
                    MainStartup.SecurityMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechSecureBtn = True Then
                    MainStartup.SecurityMenuItem.Visible = True
                Else
                    MainStartup.SecurityMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechWebBtn = True Then
                    MainStartup.WebServerMenuItem.Enabled = True
                Else
                    MainStartup.WebServerMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechWebBtn = True Then
                    MainStartup.WebServerMenuItem.Visible = True
                Else
                    MainStartup.WebServerMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        ' As for operators, File gets a fallback after the two-way choice. In hide mode, an unset
        ' TechFileBtn leaves File hidden but enabled.
        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechFileBtn = True Then
                    MainStartup.FileMenuItem.Enabled = True
                Else
                    MainStartup.FileMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechFileBtn = True Then
                    MainStartup.FileMenuItem.Visible = True
                Else
                    MainStartup.FileMenuItem.Visible = False
                End If
            End If
            ' If Nothing that menu was never used
            If MainStartup.Menus.TechFileBtn Is Nothing Then
                MainStartup.FileMenuItem.Enabled = True
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechQualityBtn = True Then
                    MainStartup.QualityControlMenuItem.Enabled = True
                Else
                    MainStartup.QualityControlMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechQualityBtn = True Then
                    MainStartup.QualityControlMenuItem.Visible = True
                Else
                    MainStartup.QualityControlMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechRemotePCBtn = True Then
                    MainStartup.RemotePCMenuItem.Enabled = True
                Else
                    MainStartup.RemotePCMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechRemotePCBtn = True Then
                    MainStartup.RemotePCMenuItem.Visible = True
                Else
                    MainStartup.RemotePCMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        '*** * Settings Menus ********************************************************
        '*** RemoveWELVIMEX *********
        Try
            ' The technician settings items follow the same per-item pattern, each guarded by its
            ' own Try so one failure does not stop the next.
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechRemoveWELVIMEXBtn = True Then
                    MainStartup.RemoveWELVIMEXMenuItem.Enabled = True
                Else
                    MainStartup.RemoveWELVIMEXMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechRemoveWELVIMEXBtn = True Then
                    MainStartup.RemoveWELVIMEXMenuItem.Visible = True
                Else
                    MainStartup.RemoveWELVIMEXMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechF4Btn = True Then
                    MainStartup.AddNewF4MenuItem.Enabled = True
                Else
                    MainStartup.AddNewF4MenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechF4Btn = True Then
                    MainStartup.AddNewF4MenuItem.Visible = True
                Else
                    MainStartup.AddNewF4MenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechAddD4TBtn = True Then
                    MainStartup.AddNewD4TOnlineMenuItem.Enabled = True
                Else
                    MainStartup.AddNewD4TOnlineMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechAddD4TBtn = True Then
                    MainStartup.AddNewD4TOnlineMenuItem.Visible = True
                Else
                    MainStartup.AddNewD4TOnlineMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.HideMenuCkBx = False Then
                If MainStartup.Menus.TechEditD4TBtn = True Then
                    MainStartup.EditD4TConfigurationMenuItem.Enabled = True
                Else
                    MainStartup.EditD4TConfigurationMenuItem.Enabled = False
                End If
            Else
                If MainStartup.Menus.TechEditD4TBtn = True Then
                    MainStartup.EditD4TConfigurationMenuItem.Visible = True
                Else
                    MainStartup.EditD4TConfigurationMenuItem.Visible = False
                End If
            End If
        Catch
        End Try

    End Sub

    '************************************************************************************************
    Public Shared Sub StartUpSupMenus()

        '*** Main Screen Buttons
        Try
            ' Supervisor flags are applied only to Enabled, and HideMenuCkBx is not read, so this
            ' routine never hides an item. Each flag is tested against True and against False
            ' separately rather than with Else.
            If MainStartup.Menus.SupWELVIMEXBtn = True Then
                MainStartup.AddWELVIMEXMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupWELVIMEXBtn = False Then
                MainStartup.AddWELVIMEXMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupPMBtn = True Then
                MainStartup.AddNewPMMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupPMBtn = False Then
                MainStartup.AddNewPMMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupEditWELVIMEXBtn = True Then
                MainStartup.EditWELVIMEXMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupEditWELVIMEXBtn = False Then
                MainStartup.EditWELVIMEXMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupEmailBtn = True Then
                MainStartup.EmailMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupEmailBtn = False Then
                MainStartup.EmailMenuItem.Enabled = False
            End If

        Catch
        End Try

        ' SupSecureBtn decides whether the security item is enabled for supervisors; its
        ' visibility is whatever an earlier call left.
        Try
            If MainStartup.Menus.SupSecureBtn = True Then
                MainStartup.SecurityMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupSecureBtn = False Then
                MainStartup.SecurityMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupOfflineProfileBtn = True Then
                MainStartup.ProfileEditorMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupOfflineProfileBtn = False Then
                MainStartup.ProfileEditorMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupWebBtn = True Then
                MainStartup.WebServerMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupWebBtn = False Then
                MainStartup.WebServerMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            ' The Is Nothing check runs last, so an unset SupFileBtn always ends with File
            ' enabled, whatever the two tests before it did.
            If MainStartup.Menus.SupFileBtn = True Then
                MainStartup.FileMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupFileBtn = False Then
                MainStartup.FileMenuItem.Enabled = False
            End If
            ' If Nothing that menu has never been used
            If MainStartup.Menus.SupFileBtn Is Nothing Then
                MainStartup.FileMenuItem.Enabled = True
            End If
        Catch
        End Try

        Try
            If MainStartup.Menus.SupQualityBtn = True Then
                MainStartup.QualityControlMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupQualityBtn = False Then
                MainStartup.QualityControlMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupRemotePCBtn = True Then
                MainStartup.RemotePCMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupRemotePCBtn = False Then
                MainStartup.RemotePCMenuItem.Enabled = False
            End If

        Catch
        End Try
        '*** * Settings Menus ********************************************************
        '*** RemoveWELVIMEX *********
        Try
            If MainStartup.Menus.SupRemoveWELVIMEXBtn = True Then
                MainStartup.RemoveWELVIMEXMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupRemoveWELVIMEXBtn = False Then
                MainStartup.RemoveWELVIMEXMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupF4Btn = True Then
                MainStartup.AddNewF4MenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupF4Btn = False Then
                MainStartup.AddNewF4MenuItem.Enabled = False
            End If

        Catch
        End Try

        ' This runs after the SupPMBtn block and writes the same AddNewPMMenuItem from SupF4Btn.
        ' The PM item's final Enabled state therefore follows SupF4Btn, and SupPMBtn's effect
        ' survives only when neither test on SupF4Btn passes.
        Try
            If MainStartup.Menus.SupF4Btn = True Then
                MainStartup.AddNewPMMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupF4Btn = False Then
                MainStartup.AddNewPMMenuItem.Enabled = False
            End If

        Catch
        End Try

        Try
            If MainStartup.Menus.SupAddD4TBtn = True Then
                MainStartup.AddNewD4TOnlineMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupAddD4TBtn = False Then
                MainStartup.AddNewD4TOnlineMenuItem.Enabled = False
            End If

        Catch
        End Try

        ' Last supervisor item. Like every block here, a thrown exception leaves only this item
        ' unchanged.
        Try
            If MainStartup.Menus.SupEditD4TBtn = True Then
                MainStartup.EditD4TConfigurationMenuItem.Enabled = True
            End If
            If MainStartup.Menus.SupEditD4TBtn = False Then
                MainStartup.EditD4TConfigurationMenuItem.Enabled = False
            End If

        Catch
        End Try
    End Sub

    '************************************************************************************************
    Public Shared Sub DisplayAllMenus(SetupInfoTemp As SetupInfo)
        ' Grants everything: raises every shared MainStartup.Menus node flag, enables and shows
        ' the startup items, and raises the SetupInfoTemp node flags the way Menus does.
        ' FileMenuItem and ProfileEditorMenuItem are not touched. The two D4T items are enabled,
        ' but their visibility is left unchanged.
        MainStartup.Menus.SettingsNode = True
        MainStartup.Menus.NewWELVIMEXNode = True
        MainStartup.Menus.NewF4Node = True
        MainStartup.Menus.NewPMNode = True
        MainStartup.Menus.Comms3Node = True
        MainStartup.Menus.Sensor3Node = True
        MainStartup.Menus.Var3Node = True
        MainStartup.Menus.CellNode = True
        MainStartup.Menus.EmailNode = True
        MainStartup.Menus.RemoveF4Node = True
        MainStartup.Menus.HistNode = True
        MainStartup.Menus.AddRMSNode = True
        MainStartup.Menus.EditRMSNode = True
        MainStartup.Menus.RemoveRMSNode = True
        MainStartup.Menus.MonitorValuesNode = True
        MainStartup.Menus.SecurityNode = True
        MainStartup.Menus.ScanNode = True
        MainStartup.Menus.WebNode = True
        MainStartup.Menus.QualityNode = True
        MainStartup.Menus.RemotePCNode = True
        MainStartup.Menus.GroupNode = True
        MainStartup.Menus.SetGroupNode = True
        MainStartup.Menus.ScanGroupNode = True
        MainStartup.Menus.EditF4Node = True
        MainStartup.Menus.EditD4TNode = True
        MainStartup.Menus.AddD4TNode = True
        MainStartup.Menus.FileNode = True
        MainStartup.Menus.RemotePCNode = True


        ' Enabled is written for the whole set before Visible; each property is independent, so
        ' either order gives the same end state.
        MainStartup.SettingsMenuItem.Enabled = True
        MainStartup.AddWELVIMEXMenuItem.Enabled = True
        MainStartup.AddNewF4MenuItem.Enabled = True
        MainStartup.AddNewPMMenuItem.Enabled = True
        MainStartup.EditWELVIMEXMenuItem.Enabled = True
        MainStartup.EmailMenuItem.Enabled = True
        MainStartup.AddNewD4TOnlineMenuItem.Enabled = True
        MainStartup.EditD4TConfigurationMenuItem.Enabled = True
        MainStartup.RemoveWELVIMEXMenuItem.Enabled = True
        MainStartup.SecurityMenuItem.Enabled = True
        MainStartup.RemotePCMenuItem.Enabled = True
        MainStartup.WebServerMenuItem.Enabled = True
        MainStartup.QualityControlMenuItem.Enabled = True

        MainStartup.SettingsMenuItem.Visible = True
        MainStartup.AddWELVIMEXMenuItem.Visible = True
        MainStartup.AddNewF4MenuItem.Visible = True
        MainStartup.AddNewPMMenuItem.Visible = True
        MainStartup.EditWELVIMEXMenuItem.Visible = True
        MainStartup.EmailMenuItem.Visible = True
        MainStartup.RemoveWELVIMEXMenuItem.Visible = True
        MainStartup.SecurityMenuItem.Visible = True
        MainStartup.WebServerMenuItem.Visible = True
        MainStartup.QualityControlMenuItem.Visible = True
        MainStartup.RemotePCMenuItem.Visible = True
        ' Login and logout are both made visible and enabled here, whereas FirstTimeMenus hides
        ' both.
        MainStartup.LoginMenuItem1.Visible = True
        MainStartup.LogoutMenuItem.Visible = True

        MainStartup.LoginMenuItem1.Enabled = True
        MainStartup.LogoutMenuItem.Enabled = True

        ' As in Menus, alarm groups 1-4 and 5-8 are raised only when a button of that group is
        ' "Used". They are never lowered, so a group granted earlier stays granted.
        If SetupInfoTemp.AlarmButton1 = "Used" Or SetupInfoTemp.AlarmButton2 = "Used" _
                   Or SetupInfoTemp.AlarmButton3 = "Used" Or SetupInfoTemp.AlarmButton4 = "Used" Then
            SetupInfoTemp.Alarms14Node = True
        End If

        If SetupInfoTemp.AlarmButton5 = "Used" Or SetupInfoTemp.AlarmButton6 = "Used" _
                   Or SetupInfoTemp.AlarmButton7 = "Used" Or SetupInfoTemp.AlarmButton8 = "Used" Then
            SetupInfoTemp.Alarms58Node = True
        End If

        ' These match the flags Menus raises, so a following Menus or SecurityMenus call sees
        ' every SetupInfoTemp node as allowed.
        SetupInfoTemp.AlarmsNode = True
        SetupInfoTemp.SoakNode = True
        SetupInfoTemp.SoakAddNode = True
        SetupInfoTemp.SoakSetNode = True
        SetupInfoTemp.Limit1Node = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.SoftwareAlarmsNode = True
        SetupInfoTemp.ControlNode = True
        SetupInfoTemp.ProfileNode = True
        SetupInfoTemp.ViewProfileNode = True
        SetupInfoTemp.EditProfileNode = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.GraphNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.TuneNode = True
        SetupInfoTemp.PidSetsNode = True
        SetupInfoTemp.RemoteControlNode = True
        SetupInfoTemp.DatabaseNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.HistNode = True
        SetupInfoTemp.DataSetupNode = True
        SetupInfoTemp.DataLogNode = True
        SetupInfoTemp.ViewDataNode = True
        SetupInfoTemp.ProfileInfoNode = True
        SetupInfoTemp.ReportNode = True
        SetupInfoTemp.ViewReportNode = True
        SetupInfoTemp.ConfigReportNode = True
        SetupInfoTemp.SaveGraphNode = True
        SetupInfoTemp.AnalogNode = True
        SetupInfoTemp.RemoteControlNode = True
        SetupInfoTemp.BatchNode = True
        SetupInfoTemp.BatchInputNode = True
        SetupInfoTemp.BatchMapNode = True
        SetupInfoTemp.BatchSetupNode = True

    End Sub
    ''' <summary>
    ''' Raises the same permission flags as DisplayAllMenus, except GroupNode, SetGroupNode and
    ''' ScanGroupNode, which keep their current values. It changes no startup item except login and
    ''' logout. In this class, the flags reach the menus when MainMenus reads MainStartup.Menus and
    ''' when Menus or SecurityMenus read SetupInfoTemp.
    ''' </summary>
    Public Shared Sub F4InitMenus(SetupInfoTemp As SetupInfo)

        MainStartup.Menus.SettingsNode = True
        MainStartup.Menus.NewWELVIMEXNode = True
        MainStartup.Menus.NewF4Node = True
        MainStartup.Menus.NewPMNode = True
        MainStartup.Menus.Comms3Node = True
        MainStartup.Menus.Sensor3Node = True
        MainStartup.Menus.Var3Node = True
        MainStartup.Menus.CellNode = True
        MainStartup.Menus.EmailNode = True
        MainStartup.Menus.RemoveF4Node = True
        MainStartup.Menus.HistNode = True
        MainStartup.Menus.AddRMSNode = True
        MainStartup.Menus.EditRMSNode = True
        MainStartup.Menus.RemoveRMSNode = True
        MainStartup.Menus.MonitorValuesNode = True
        MainStartup.Menus.SecurityNode = True
        MainStartup.Menus.ScanNode = True
        MainStartup.Menus.WebNode = True
        MainStartup.Menus.FileNode = True
        MainStartup.Menus.QualityNode = True
        MainStartup.Menus.RemotePCNode = True
        MainStartup.Menus.EditF4Node = True
        MainStartup.Menus.EditD4TNode = True
        MainStartup.Menus.AddD4TNode = True

        ' Alarm groups are raised from button use exactly as in DisplayAllMenus, never cleared.
        If SetupInfoTemp.AlarmButton1 = "Used" Or SetupInfoTemp.AlarmButton2 = "Used" _
                    Or SetupInfoTemp.AlarmButton3 = "Used" Or SetupInfoTemp.AlarmButton4 = "Used" Then
            SetupInfoTemp.Alarms14Node = True
        End If

        If SetupInfoTemp.AlarmButton5 = "Used" Or SetupInfoTemp.AlarmButton6 = "Used" _
                   Or SetupInfoTemp.AlarmButton7 = "Used" Or SetupInfoTemp.AlarmButton8 = "Used" Then
            SetupInfoTemp.Alarms58Node = True
        End If

        SetupInfoTemp.AlarmsNode = True
        SetupInfoTemp.Limit1Node = True
        SetupInfoTemp.SoakNode = True
        SetupInfoTemp.SoakAddNode = True
        SetupInfoTemp.SoakSetNode = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.SoftwareAlarmsNode = True
        SetupInfoTemp.ControlNode = True
        SetupInfoTemp.ProfileNode = True
        SetupInfoTemp.ViewProfileNode = True
        SetupInfoTemp.EditProfileNode = True
        SetupInfoTemp.OpenLoopNode = True
        SetupInfoTemp.GraphNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.TuneNode = True
        SetupInfoTemp.PidSetsNode = True
        SetupInfoTemp.RemoteControlNode = True
        SetupInfoTemp.DatabaseNode = True
        SetupInfoTemp.TolNode = True
        SetupInfoTemp.HistNode = True
        SetupInfoTemp.DataSetupNode = True
        SetupInfoTemp.DataLogNode = True
        SetupInfoTemp.ViewDataNode = True
        SetupInfoTemp.DataLogNode = True
        SetupInfoTemp.ProfileInfoNode = True
        SetupInfoTemp.ReportNode = True
        SetupInfoTemp.ViewReportNode = True
        SetupInfoTemp.ConfigReportNode = True
        SetupInfoTemp.SaveGraphNode = True
        SetupInfoTemp.AnalogNode = True
        SetupInfoTemp.BatchNode = True
        SetupInfoTemp.BatchInputNode = True
        SetupInfoTemp.BatchMapNode = True
        SetupInfoTemp.BatchSetupNode = True

        ' Login and logout are the only items this routine makes visible and enabled.
        MainStartup.LoginMenuItem1.Visible = True
        MainStartup.LogoutMenuItem.Visible = True

        MainStartup.LoginMenuItem1.Enabled = True
        MainStartup.LogoutMenuItem.Enabled = True

    End Sub

    '************************************************************************************************
    Public Shared Sub MainMenus()

        ' Reads the shared MainStartup.Menus node flags. An allowed item is shown; a denied one is
        ' hidden and its entry is removed from the Security1 form's NetworkTreeVw. Removal is
        ' one-way: a later call with the flag True shows the menu item again but does not restore
        ' the tree node. Enabled is never written here.
        If MainStartup.Menus.NewWELVIMEXNode = True Then
            MainStartup.AddWELVIMEXMenuItem.Visible = True
        Else
            Try
                ' Child entries under Settings are removed without the IsHandleCreated guard used
                ' for top-level entries. A missing Settings parent makes Item return Nothing, and
                ' the resulting exception is swallowed.
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("NewWELVIMEX").Remove()

            Catch

            End Try
            ' Here Visible is set after the removal attempt. Because the Catch swallows any
            ' failure, the item is hidden either way.
            MainStartup.AddWELVIMEXMenuItem.Visible = False
        End If

        If MainStartup.Menus.NewF4Node = True Then
            MainStartup.AddNewF4MenuItem.Visible = True
        Else
            MainStartup.AddNewF4MenuItem.Visible = False
            Try
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("NewF4").Remove()
            Catch

            End Try
        End If

        If MainStartup.Menus.NewPMNode = True Then
            MainStartup.AddNewPMMenuItem.Visible = True
        Else
            MainStartup.AddNewPMMenuItem.Visible = False
            Try
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("NewPM").Remove()
            Catch

            End Try
        End If

        If MainStartup.Menus.EditF4Node = True Then
            MainStartup.EditWELVIMEXMenuItem.Visible = True
        Else
            MainStartup.EditWELVIMEXMenuItem.Visible = False
            Try
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("EditWELVIMEX").Remove()
            Catch

            End Try
        End If

        If MainStartup.Menus.EmailNode = True Then
            MainStartup.EmailMenuItem.Visible = True
        Else
            MainStartup.EmailMenuItem.Visible = False
            Try
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("Email").Remove()
            Catch

            End Try
        End If

        If MainStartup.Menus.RemoveF4Node = True Then
            MainStartup.RemoveWELVIMEXMenuItem.Visible = True
        Else
            MainStartup.RemoveWELVIMEXMenuItem.Visible = False
            Try
                Security1.NetworkTreeVw.Nodes.Item("Settings").Nodes.Item("RemoveF4").Remove()
            Catch

            End Try
        End If

        ' Checked after its six children. When Settings is denied, the whole Settings branch goes,
        ' including any child still allowed, and the Settings menu item is hidden.
        If MainStartup.Menus.SettingsNode = True Then
            MainStartup.SettingsMenuItem.Visible = True
        Else
            MainStartup.SettingsMenuItem.Visible = False
            Try
                ' IsHandleCreated guards each top-level removal, so these nodes are removed only
                ' once the Security1 form's handle exists. If MainMenus runs before that, the menu
                ' item is still hidden but the tree keeps its node.
                If Security1.IsHandleCreated = True Then
                    Security1.NetworkTreeVw.Nodes.Item("Settings").Remove()
                End If
            Catch
            End Try
        End If

        ' RemotePC is a top-level tree entry, not a Settings child, so it has its own guarded
        ' removal.
        If MainStartup.Menus.RemotePCNode = True Then
            MainStartup.RemotePCMenuItem.Visible = True
        Else
            MainStartup.RemotePCMenuItem.Visible = False
            Try
                If Security1.IsHandleCreated = True Then
                    Security1.NetworkTreeVw.Nodes.Item("RemotePC").Remove()
                End If
            Catch
            End Try
        End If


        ' Denying SecurityNode hides the security menu and drops the Security entry from the
        ' network tree in the same step.
        If MainStartup.Menus.SecurityNode = True Then
            MainStartup.SecurityMenuItem.Visible = True
        Else
            MainStartup.SecurityMenuItem.Visible = False
            Try
                If Security1.IsHandleCreated = True Then
                    Security1.NetworkTreeVw.Nodes.Item("Security").Remove()
                End If
            Catch
            End Try
        End If

        ' The web server entry follows the same show, or hide-and-remove, rule.
        If MainStartup.Menus.WebNode = True Then
            MainStartup.WebServerMenuItem.Visible = True
        Else
            MainStartup.WebServerMenuItem.Visible = False
            Try
                If Security1.IsHandleCreated = True Then
                    Security1.NetworkTreeVw.Nodes.Item("WebServer").Remove()
                End If
            Catch
            End Try
        End If

        ' The quality entry follows the same rule, and it is the last top-level entry pruned.
        If MainStartup.Menus.QualityNode = True Then
            MainStartup.QualityControlMenuItem.Visible = True
        Else
            MainStartup.QualityControlMenuItem.Visible = False
            Try
                If Security1.IsHandleCreated = True Then
                    Security1.NetworkTreeVw.Nodes.Item("Quality").Remove()
                End If
            Catch
            End Try
        End If
    End Sub
End Class
