Public Class Menu1

    Private Class MenuItemMapping
        Public Property PropertySuffix As String
        Public Property MenuItem As ToolStripMenuItem

        Public Sub New(suffix As String, item As ToolStripMenuItem)
            PropertySuffix = suffix
            MenuItem = item
        End Sub
    End Class

    ''' <summary>
    ''' Applies one role's stored permissions to the startup form's menu items and the main control
    ''' form, building the permission name from rolePrefix plus each suffix. Each group of items has
    ''' its own Try, so a failure in one group leaves the later groups applied. The outer Catch
    ''' discards any remaining exception, so callers never see an error and may get partly applied
    ''' settings.
    ''' </summary>
    Public Shared Sub RoleDisplay(SetupInfoTemp As SetupInfo, ControlMain As Main1, rolePrefix As String)
        Try
            ' Without a name nothing is changed at all, so the menus keep whatever state
            ' StartDisplay or an earlier role call left them in.
            If SetupInfoTemp.WelvimexName = "" Then
                Exit Sub
            End If
            ' Check HideMenuCkBx: when unchecked, disable instead of hide
            Dim hideDisabled As Boolean = MainStartup.Menus.HideMenuCkBx

            ' Basic PM menu mappings
            Dim basic As New List(Of MenuItemMapping) From {
            New MenuItemMapping("SettingsBtn", MainStartup.SettingsMenuItem),
            New MenuItemMapping("WELVIMEXBtn", MainStartup.AddWELVIMEXMenuItem),
            New MenuItemMapping("PMBtn", MainStartup.AddNewPMMenuItem),
            New MenuItemMapping("EditWELVIMEXBtn", MainStartup.EditWELVIMEXMenuItem),
            New MenuItemMapping("EmailBtn", MainStartup.EmailMenuItem),
            New MenuItemMapping("OfflineProfileBtn", MainStartup.ProfileEditorMenuItem),
            New MenuItemMapping("SecureBtn", MainStartup.SecurityMenuItem),
            New MenuItemMapping("WebBtn", MainStartup.WebServerMenuItem),
            New MenuItemMapping("QualityBtn", MainStartup.QualityControlMenuItem),
            New MenuItemMapping("RemotePCBtn", MainStartup.RemotePCMenuItem),
            New MenuItemMapping("RemoveWELVIMEXBtn", MainStartup.RemoveWELVIMEXMenuItem),
            New MenuItemMapping("F4Btn", MainStartup.AddNewF4MenuItem),
            New MenuItemMapping("AddD4TBtn", MainStartup.AddNewD4TOnlineMenuItem),
            New MenuItemMapping("EditD4TBtn", MainStartup.EditD4TConfigurationMenuItem)
        }
            ' The Try is inside the loop so one missing or failing item skips only that entry and
            ' the rest of the list is still applied.
            For Each mapping As MenuItemMapping In basic
                Try
                    ' Permissions are always read from MainStartup.Menus, even for items that live
                    ' on ControlMain; the result and hideDisabled are then passed to
                    ' ApplyMenuPermission.
                    Dim enabled As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, mapping.PropertySuffix)
                    MenuSecurityHelper.ApplyMenuPermission(mapping.MenuItem, enabled, hideDisabled)
                Catch
                    ' Control may not exist on this role's form configuration
                End Try
            Next

            ' File menu (MainStartup) with config default: if no value stored, enable
            Try
                ' The File menu gets the normal permission first and may then be overridden by the
                ' check below.
                Dim fileEnabled As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "FileBtn")
                MenuSecurityHelper.ApplyMenuPermission(MainStartup.FileMenuItem, fileEnabled, hideDisabled)
                ' CallByName reads the property named rolePrefix & "FileBtn" directly, e.g.
                ' "OpFileBtn" for operators; when it holds Nothing the menu is re-enabled whatever
                ' GetMenuValue returned. Only Enabled is forced here, and Visible stays as
                ' ApplyMenuPermission left it.
                If CallByName(MainStartup.Menus, rolePrefix & "FileBtn", CallType.Get) Is Nothing Then
                    MainStartup.FileMenuItem.Enabled = True
                End If
            Catch
                ' MainStartup may not be loaded
            End Try

            ' Control 1.6 main menu mappings
            Dim pm16Main As New List(Of MenuItemMapping) From {
            New MenuItemMapping("AlarmBtn", ControlMain.AlarmsMenuItem),
            New MenuItemMapping("SoakBtn", ControlMain.SoakTimerMenuItem),
            New MenuItemMapping("SoakAddBtn", ControlMain.AddSoakTimerMenuItem),
            New MenuItemMapping("SoakSetBtn", ControlMain.SoakTimerSetupMenuItem),
            New MenuItemMapping("ProfileBtn", ControlMain.ProfilesMenuItem),
            New MenuItemMapping("TuneBtn", ControlMain.TuningMenuItem),
            New MenuItemMapping("AnalogBtn", ControlMain.AnalogInputsMenuItem),
            New MenuItemMapping("PidSetsBtn", ControlMain.PIDSetsMenuItem),
            New MenuItemMapping("SaveGraphBtn", ControlMain.ArchiveMenuItem),
            New MenuItemMapping("GraphBtn", ControlMain.GraphSetupMenuItem),
            New MenuItemMapping("TolBtn", ControlMain.ToleranceMenuItem),
            New MenuItemMapping("DataLogBtn", ControlMain.DataLogMenuItem),
            New MenuItemMapping("DataBtn", ControlMain.SetupDataLoggingMenuItem),
            New MenuItemMapping("DataViewBtn", ControlMain.ViewLogActivityToolStripMenuItem),
            New MenuItemMapping("DatabaseBtn", ControlMain.DatabaseMenuItem),
            New MenuItemMapping("BatchInfoBtn", ControlMain.UserInputMenuItem),
            New MenuItemMapping("BatchInputBtn", ControlMain.BatchInputMenuItem),
            New MenuItemMapping("BatchMapBtn", ControlMain.BatchMapMenuItem),
            New MenuItemMapping("BatchSetupBtn", ControlMain.BatchSetupMenuItem),
            New MenuItemMapping("DiagBtn", ControlMain.DiagMenuItem),
            New MenuItemMapping("LimitBtn", ControlMain.LimitMenuItem),
            New MenuItemMapping("OpenLoopBtn", ControlMain.OpenLoopDetectAlarmsMenuItem),
            New MenuItemMapping("SoftAlarmsBtn", ControlMain.SoftwareAlarmsMenuItem),
            New MenuItemMapping("ReportBtn", ControlMain.QAReportsMenuItem),
            New MenuItemMapping("ViewReportBtn", ControlMain.ViewReportMenuItem),
            New MenuItemMapping("ConfigReportBtn", ControlMain.ConfigureReportMenuItem)
        }
            ' Entries are applied in list order. ReportBtn is the QA Reports menu, the parent of
            ' View Report, Configure Report and Tolerance (the Report node of the rights tree).
            For Each mapping As MenuItemMapping In pm16Main
                Try
                    Dim enabled As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, mapping.PropertySuffix)
                    MenuSecurityHelper.ApplyMenuPermission(mapping.MenuItem, enabled, hideDisabled)
                Catch
                    ' Some 1.6-only mappings may not exist on 1.5 forms
                End Try
            Next

            ' Historical Data Viewer (special: always accessible)
            Try
                ' This runs after both mapping lists, so the viewer is visible and enabled for
                ' every role no matter what was applied above.
                ControlMain.HistoricalDataViewerMenuItem.Visible = True
                ControlMain.HistoricalDataViewerMenuItem.Enabled = True
            Catch
            End Try

            ' Control menu and sub-items: Control btn on/off, remote control buttons
            Try
                ' One ControlBtn value drives both the Control menu and the four SP toolbar
                ' buttons, so they are always allowed or denied together. The buttons are plain
                ' controls and go through ApplyControlPermission instead of ApplyMenuPermission.
                Dim fileEnabled As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "ControlBtn")
                MenuSecurityHelper.ApplyMenuPermission(ControlMain.ControlMenuItem, fileEnabled, hideDisabled)
                MenuSecurityHelper.ApplyControlPermission(ControlMain.SPBtn1, fileEnabled, hideDisabled)
                MenuSecurityHelper.ApplyControlPermission(ControlMain.SPBtn2, fileEnabled, hideDisabled)
                MenuSecurityHelper.ApplyControlPermission(ControlMain.SPBtn3, fileEnabled, hideDisabled)
                MenuSecurityHelper.ApplyControlPermission(ControlMain.SPBtn4, fileEnabled, hideDisabled)
            Catch
            End Try

            ' Main form control enable/disable
            Try
                ' The "Main" permission picks between ProfileControl.Enable and
                ' ProfileControl.Disable for the whole ControlMain form.
                If MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "Main") = True Then
                    ProfileControl.Enable(ControlMain)
                Else
                    ProfileControl.Disable(ControlMain)
                End If
            Catch
            End Try

            Try
                ' Remote control needs both the role permission and at least one configured
                ' variable button among VarButton5 to VarButton12.
                Dim basePermission As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "RemoteControlBtn")
                Dim hasButtons As Boolean = False
                ' If any of those values cannot be converted by CBool, the inner Catch treats the
                ' setup as having no buttons.
                Try
                    hasButtons = CBool(SetupInfoTemp.VarButton5) OrElse
                CBool(SetupInfoTemp.VarButton6) OrElse
                CBool(SetupInfoTemp.VarButton7) OrElse
                CBool(SetupInfoTemp.VarButton8) OrElse
                CBool(SetupInfoTemp.VarButton9) OrElse
                CBool(SetupInfoTemp.VarButton10) OrElse
                CBool(SetupInfoTemp.VarButton11) OrElse
                CBool(SetupInfoTemp.VarButton12)
                Catch
                    hasButtons = False
                End Try
                ' This If behaves as an AND. With basePermission True, VarButton5 to VarButton11
                ' False and VarButton12 True, finalPermission is True. With basePermission False
                ' it is False whatever the buttons hold.
                Dim finalPermission As Boolean = If(basePermission, hasButtons, False)
                MenuSecurityHelper.ApplyMenuPermission(ControlMain.RemoteControlMenuItem, finalPermission, hideDisabled)
            Catch
            End Try

            ' Alarms14btn, Alarms58btn may not exist in 1.5 form
            Try
                ' Alarms 1 to 4 are allowed only when the role permits Alarm14Btn and at least one
                ' of AlarmButton1 to AlarmButton4 equals "Used". For example, permission True with
                ' only AlarmButton3 "Used" shows the item.
                Dim basePermission As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "Alarm14Btn")
                Dim TechAuth As Boolean = CBool(
                    SetupInfoTemp.AlarmButton1 = "Used" OrElse
                    SetupInfoTemp.AlarmButton2 = "Used" OrElse
                    SetupInfoTemp.AlarmButton3 = "Used" OrElse
                    SetupInfoTemp.AlarmButton4 = "Used")
                Dim finalPermission As Boolean = basePermission AndAlso TechAuth
                ' Visible and Enabled are set directly instead of through ApplyMenuPermission, so
                ' a denied alarm item is hidden even when HideMenuCkBx asks for disabling.
                If finalPermission Then
                    ControlMain.Alarms14MenuItem.Visible = True
                    ControlMain.Alarms14MenuItem.Enabled = True
                Else
                    ControlMain.Alarms14MenuItem.Visible = False
                    ControlMain.Alarms14MenuItem.Enabled = False
                End If
            Catch
            End Try

            Try
                ' The same rule for alarms 5 to 8. The item is shown only when the role permits
                ' Alarm58Btn and at least one of AlarmButton5 to AlarmButton8 equals "Used".
                Dim basePermission As Boolean = MenuSecurityHelper.GetMenuValue(MainStartup.Menus, rolePrefix, "Alarm58Btn")
                Dim TechAuth As Boolean = CBool(
                  SetupInfoTemp.AlarmButton5 = "Used" OrElse
                  SetupInfoTemp.AlarmButton6 = "Used" OrElse
                  SetupInfoTemp.AlarmButton7 = "Used" OrElse
                  SetupInfoTemp.AlarmButton8 = "Used")
                Dim finalPermission As Boolean = basePermission AndAlso TechAuth
                If finalPermission Then
                    ControlMain.Alarms58MenuItem.Visible = True
                    ControlMain.Alarms58MenuItem.Enabled = True
                Else
                    ControlMain.Alarms58MenuItem.Visible = False
                    ControlMain.Alarms58MenuItem.Enabled = False
                End If
            Catch
            End Try

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The "Op" prefix selects the operator set of permission properties.
    ''' </summary>
    Public Shared Sub OpDisplay(SetupInfoTemp As SetupInfo, ControlMain As Main1)
        RoleDisplay(SetupInfoTemp, ControlMain, "Op")
    End Sub

    ''' <summary>
    ''' The "Tech" prefix selects the technician set of permission properties.
    ''' </summary>
    Public Shared Sub TechDisplay(SetupInfoTemp As SetupInfo, ControlMain As Main1)
        RoleDisplay(SetupInfoTemp, ControlMain, "Tech")
    End Sub

    ''' <summary>
    ''' The "Sup" prefix selects the supervisor set of permission properties.
    ''' </summary>
    Public Shared Sub SupDisplay(SetupInfoTemp As SetupInfo, ControlMain As Main1)
        RoleDisplay(SetupInfoTemp, ControlMain, "Sup")
    End Sub

    ''' <summary>
    ''' Locks the control features before anyone logs in. No role permissions are read here; every
    ''' listed item is hidden or disabled according to HideMenuCkBx alone. A later RoleDisplay call
    ''' then opens items again per role. As in RoleDisplay, an empty name leaves everything
    ''' untouched.
    ''' </summary>
    Public Shared Sub StartDisplay(SetupInfoTemp As SetupInfo, ControlMain As Main1)
        Try
            If SetupInfoTemp.WelvimexName <> "" Then
                ' Determine if controls should be hidden or disabled based on HideMenuCkBx
                Dim hideDisabled As Boolean = MainStartup.Menus.HideMenuCkBx

                ' Control menu and sub-items: hide or disable until logged in
                Dim controlMenuItems() As ToolStripMenuItem = {
                    ControlMain.AlarmsMenuItem, ControlMain.SoakTimerMenuItem, ControlMain.ProfilesMenuItem,
                    ControlMain.ControlMenuItem, ControlMain.TuningMenuItem, ControlMain.RemoteControlMenuItem,
                    ControlMain.GraphSetupMenuItem, ControlMain.SetupDataLoggingMenuItem, ControlMain.DatabaseMenuItem, ControlMain.DataLogMenuItem,
                    ControlMain.PIDSetsMenuItem, ControlMain.QAReportsMenuItem, ControlMain.UserInputMenuItem,
                    ControlMain.ArchiveMenuItem, ControlMain.LimitMenuItem, ControlMain.OpenLoopDetectAlarmsMenuItem,
                    ControlMain.SoftwareAlarmsMenuItem, ControlMain.BatchInputMenuItem, ControlMain.BatchMapMenuItem,
                    ControlMain.BatchSetupMenuItem, ControlMain.AnalogInputsMenuItem, ControlMain.DiagMenuItem
                }

                ' In hide mode only Visible is cleared and Enabled is left unchanged. In disable
                ' mode the item stays visible but greyed out.
                For Each item As ToolStripMenuItem In controlMenuItems
                    Try
                        If hideDisabled Then
                            item.Visible = False
                        Else
                            item.Visible = True
                            item.Enabled = False
                        End If
                    Catch
                    End Try
                Next

                ' Toolbar control buttons: hide or disable
                Dim controlButtons() As Control = {ControlMain.SPBtn1, ControlMain.SPBtn2,
                                               ControlMain.SPBtn3, ControlMain.SPBtn4}

                ' The SP buttons follow the same hide-or-disable rule as the menu items, matching
                ' how RoleDisplay later treats them through ApplyControlPermission.
                For Each btn As Control In controlButtons
                    Try
                        If hideDisabled Then
                            btn.Visible = False
                        Else
                            btn.Visible = True
                            btn.Enabled = False
                        End If
                    Catch
                    End Try
                Next

                ' Hide or disable File menu items (browse within)
                Dim fileMenuItems() As ToolStripMenuItem = {
                MainStartup.SettingsMenuItem, MainStartup.WebServerMenuItem,
                MainStartup.RemotePCMenuItem, MainStartup.QualityControlMenuItem,
                MainStartup.ProfileEditorMenuItem, MainStartup.SecurityMenuItem
            }
                ' Only these six startup items are locked. Items such as the add, edit and remove
                ' entries and Email are left as they are until a role is applied.
                For Each item As ToolStripMenuItem In fileMenuItems
                    Try
                        If hideDisabled Then
                            item.Visible = False
                        Else
                            item.Visible = True
                            item.Enabled = False
                        End If
                    Catch
                    End Try
                Next

                ' These profile controls and toggles are always disabled and never hidden,
                ' whatever HideMenuCkBx says. They share one Try, so an exception on one of them
                ' leaves the ones after it unchanged.
                Try
                    ControlMain.ButtonPauseProfile.Enabled = False
                    ControlMain.ButtonStartProfile.Enabled = False
                    ControlMain.ProfileCmBx.Enabled = False
                    ControlMain.Toggle1.Enabled = False
                    ControlMain.Toggle2.Enabled = False
                    ControlMain.Toggle3.Enabled = False
                    ControlMain.Toggle4.Enabled = False
                    ControlMain.Toggle5.Enabled = False
                    ControlMain.Toggle6.Enabled = False
                    ControlMain.Toggle7.Enabled = False
                    ControlMain.Toggle8.Enabled = False
                Catch
                End Try

                ' The viewer stays usable before login, so historical data can be browsed without
                ' credentials.
                Try
                    ControlMain.HistoricalDataViewerMenuItem.Visible = True
                    ControlMain.HistoricalDataViewerMenuItem.Enabled = True
                Catch
                End Try

                ' The alarm group items are always both disabled and hidden before login,
                ' regardless of HideMenuCkBx, which matches how RoleDisplay treats a denied alarm
                ' group.
                Try
                    ControlMain.Alarms14MenuItem.Enabled = False
                    ControlMain.Alarms14MenuItem.Visible = False
                Catch
                End Try

                ' Same lock for alarms 5 to 8. RoleDisplay shows them again only when both the
                ' role permission and the "Used" setup check pass.
                Try
                    ControlMain.Alarms58MenuItem.Enabled = False
                    ControlMain.Alarms58MenuItem.Visible = False
                Catch
                End Try
            End If
        Catch
        End Try
    End Sub

End Class
