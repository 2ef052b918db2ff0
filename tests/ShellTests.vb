Imports System.IO
Imports System.Windows.Forms
Imports Profile.Utility.Tests.Person

' The data folder emptied as on a new machine, and a float preset in a controller stand-in.
Friend Module Plant
    Public Sub EmptyDataFolder()
        Dim data = Path.GetDirectoryName(SettingsFolder)
        If Not Directory.Exists(data) Then Return
        For Each folder In Directory.GetDirectories(data)
            Directory.Delete(folder, True)
        Next
        For Each file In Directory.GetFiles(data)
            IO.File.Delete(file)
        Next
    End Sub

    ' A float as the controller holds it: low word first.
    Public Sub PresetFloat(controller As ControllerStandIn.ModbusController, address As Integer, value As Single)
        Dim bytes = BitConverter.GetBytes(value)
        controller.Register(1, address) = BitConverter.ToUInt16(bytes, 0)
        controller.Register(1, address + 1) = BitConverter.ToUInt16(bytes, 2)
    End Sub
End Module

' The shell's jobs on a plant made as a user makes it: the program started on an empty data folder, a WELVIMEX
' stand-in on 127.0.0.1 (loop 1 a cascade loop reading 151.0), Add New WELVIMEX Online, a supervisor, an operator and
' a technician made in Security.
Public Class ShellTests
    Private Shared ReadOnly Sue As New Person()
    Private Shared Oven As ControllerStandIn.ModbusController
    Private Shared Main As MainStartup

    Private Shared Function Ready() As MainStartup
        If Main IsNot Nothing Then Return Main
        EmptyDataFolder()
        Oven = StandIn("127.0.0.1")
        PresetFloat(Oven, 4180, 151.0F)
        Sue.AddWelvimex("127.0.0.1", "Oven A")
        Sue.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
        Sue.AddUser("Ann Operator", "ann", "Kiln#2026", "Operator")
        Sue.AddUser("Tom Technician", "tom", "Tech#2026", "Technician")
        Main = Sue.Start()
        ' The new controller's tab looked at once, so its panel has loaded.
        Dim tabs = C(Of TabControl)(Main, "MainTab")
        tabs.SelectedTab = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "Oven A")
        Pump(1)
        tabs.SelectedIndex = 0
        Return Main
    End Function

    Private Shared Function Row(name As String) As DataGridViewRow
        Return C(Of DataGridView)(Main, "DataGridView1").Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells("WelvimexName").Value) = name)
    End Function

    Private Shared Sub SelectRow(name As String)
        C(Of DataGridView)(Main, "DataGridView1").CurrentCell = Row(name).Cells(0)
    End Sub

    Private Shared Function Saved(slot As Integer) As SetupInfo
        Return GetSetupInfo.ReadFile(New SetupInfo, $"SettingsWELVIMEX{slot}.XML")
    End Function

    Private Shared Function LoggedIn() As String
        Return C(Of ToolStripStatusLabel)(Main, "UserLoginLbl").Text
    End Function

    ' The add read the controller: the part number's loop configuration is stored with its loop, the slot is polled
    ' over TCP and its panel shows the loop's value.
    <Fact>
    Public Sub AddedWelvimexKeepsItsLoopsAndIsPolledOverEthernet()
        Ready()
        Dim info = Saved(1)
        Assert.Equal("6", info.WELVIMEXConfig)
        Assert.Equal("YES", info.Loop1)
        Assert.Equal("127.0.0.1", info.IPAddress)
        Assert.Equal(0, C(Of AxMBAXPLib.AxMbaxp)(Main, "AxMbaxp1").Connection)
        Assert.Equal("127.0.0.1", CStr(Row("Oven A").Cells("NetworkAddress").Value))
        Assert.True(Person.WaitFor(Function() C(Of Label)(MainStartup.ControlMain1, "ZoneValue1").Text.StartsWith("151.0"), 20))
        Assert.DoesNotContain(Sue.Said, Function(s) s.Contains("Already Exists") OrElse s.Contains("Configuration error") OrElse s.Contains("out of range"))
    End Sub

    ' Each role logs in to its own menus, a wrong password is refused, Logout ends the session.
    <Fact>
    Public Sub UsersLogInToTheirRolesMenusAndLogOut()
        Ready()
        Sue.LogIn("ann", "wrong#2026")
        Assert.True(Person.WaitFor(Function() Sue.Said.Any(Function(s) s.Contains("Invalid User Name or Password!"))))
        Assert.Equal("Current User: None", LoggedIn())
        Dim can = Function(item As String) C(Of ToolStripMenuItem)(Main, item).Enabled
        For Each user In {({"ann", "Kiln#2026"}), ({"tom", "Tech#2026"}), ({"sue", "Oven#2026"})}
            Sue.LogIn(user(0), user(1))
            Assert.True(Person.WaitFor(Function() LoggedIn() = "Current User: " & user(0)))
            Select Case user(0)
                Case "ann" : Assert.False(can("SecurityMenuItem") Or can("RemoveWELVIMEXMenuItem") Or can("AddWELVIMEXMenuItem"))
                Case "tom" : Assert.True(can("SecurityMenuItem") And can("AddWELVIMEXMenuItem") And can("WebServerMenuItem"))
                Case "sue" : Assert.True(can("SecurityMenuItem") And can("RemoveWELVIMEXMenuItem") And can("SettingsMenuItem"))
            End Select
            Choose(Main, "LogoutMenuItem")
            Assert.Equal("Current User: None", LoggedIn())
            Assert.Contains("User Logged Out", Sue.Said.Last())
            Assert.False(can("SecurityMenuItem"))
        Next
    End Sub

    ' Security > Edit Selected User's Permissions edits the user chosen in the list, also when a user made without a full
    ' name (which the list leaves out) comes before it: the new password and role log that user in to its new menus.
    <Fact>
    Public Sub PermissionsEditedInSecurityGoToTheChosenUser()
        Ready()
        Sue.LogIn("sue", "Oven#2026")
        Assert.True(Person.WaitFor(Function() LoggedIn() = "Current User: sue"))
        Sue.AddUser("", "kim", "Kiln#2027", "Operator")
        Sue.AddUser("Bob Operator", "bob", "Bake#2026", "Operator")
        Choose(Main, "SecurityMenuItem")
        Dim security = Forms(Of Security1)("Security1")
        C(Of TabControl)(security, "SecureTab").SelectedTab = C(Of TabPage)(security, "EditUser")
        Dim users = C(Of DataGridView)(security, "UsersDataGridView")
        users.CurrentCell = users.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "bob").Cells(1)
        C(Of Button)(security, "ResetPWBtn").PerformClick()
        Dim edit = Person.Open(Of ResetPW)()
        Assert.Equal("Bob Operator", C(Of TextBox)(edit, "FullNameTxBx").Text)
        C(Of TextBox)(edit, "PWTxBx").Text = "Tech#2027"
        C(Of TextBox)(edit, "ConfirmPWTxBx").Text = "Tech#2027"
        C(Of ComboBox)(edit, "RoleCmboBx").SelectedItem = "Technician"
        C(Of Button)(edit, "SubmitBtn").PerformClick()
        security.Close()
        Choose(Main, "LogoutMenuItem")
        Sue.LogIn("bob", "Tech#2027")
        Assert.True(Person.WaitFor(Function() LoggedIn() = "Current User: bob"))
        Assert.True(C(Of ToolStripMenuItem)(Main, "SecurityMenuItem").Enabled)
        Choose(Main, "LogoutMenuItem")
    End Sub

    ' A second controller is listed with its own tab, and so is each further one up to the seventh, the web pages' grid
    ' (/data) naming each too; Remove Selected takes them off the network again.
    <Fact>
    Public Sub SecondControllerIsListedAndRemovedThroughItsMenu()
        Ready()
        Dim names = {"Oven B", "Oven C", "Oven D", "Oven E", "Oven F", "Oven G"}
        Dim ovens = names.Skip(1).Select(Function(n, i) StandIn("127.0.0." & (i + 13))).ToList()
        Using second = StandIn("127.0.0.2")
            Sue.LogIn("sue", "Oven#2026")
            For i = 0 To names.Length - 1
                Sue.AddWelvimex(If(i = 0, "127.0.0.2", "127.0.0." & (i + 12)), names(i))
            Next
            Dim tabs = C(Of TabControl)(Main, "MainTab").TabPages.Cast(Of TabPage)
            Assert.Equal({"Oven A"}.Concat(names), tabs.Skip(1).Select(Function(p) p.Text))
            Assert.Equal("127.0.0.2", CStr(Row("Oven B").Cells("NetworkAddress").Value))
            Assert.Equal("Oven B", Saved(2).WelvimexName)
            Assert.Equal("Oven G", Saved(7).WelvimexName)
            Dim web = C(Of DataGridView)(Main, "WebGridView2").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ControllerName").Value))
            Assert.Equal({"Oven A"}.Concat(names), web.Where(Function(n) n <> ""))
            For slot = 7 To 2 Step -1
                SelectRow(names(slot - 2))
                Sue.Answers.Enqueue(DialogResult.Yes)
                Choose(Main, "RemoveWELVIMEXMenuItem")
                Assert.False(File.Exists(Path.Combine(SettingsFolder, "SettingsWELVIMEX" & slot & ".XML")))
                Assert.Null(Row(names(slot - 2)))
            Next
            Assert.DoesNotContain(C(Of TabControl)(Main, "MainTab").TabPages.Cast(Of TabPage), Function(p) p.Text = "Oven B")
            Assert.NotNull(Row("Oven A"))
            Assert.DoesNotContain(Sue.Said, Function(s) s.Contains("Web Grid Error"))
            ' A settings file that cannot be read (a save cut short left it empty): Refresh says why it stopped and puts
            ' its progress bar away; with the file gone it lists Oven A again.
            Dim unreadable = Path.Combine(SettingsFolder, "SettingsWELVIMEX2.XML")
            File.WriteAllText(unreadable, "")
            C(Of TabControl)(Main, "MainTab").SelectedIndex = 0
            Dim said = Sue.Said.Count
            C(Of Button)(Main, "RefreshBtn").PerformClick()
            Dim told = String.Join("|", Sue.Said.Skip(said))
            Dim barShown = C(Of ToolStripProgressBar)(Main, "DataViewProgressBar1").Available
            File.Delete(unreadable)
            C(Of Button)(Main, "RefreshBtn").PerformClick()
            Assert.NotEqual("", told)
            Assert.DoesNotContain("Refresh Completed!", told)
            Assert.False(barShown)
            Assert.NotNull(Row("Oven A"))
            Choose(Main, "LogoutMenuItem")
        End Using
        ovens.ForEach(Sub(o) o.Dispose())
    End Sub

    ' Edit Communications moves a controller to another address: it is listed, saved and polled there.
    <Fact>
    Public Sub EditCommunicationsMovesTheControllerToAnotherAddress()
        Ready()
        Using moved = StandIn("127.0.0.3")
            PresetFloat(moved, 4180, 77.0F)
            Sue.LogIn("sue", "Oven#2026")
            For Each address In {"127.0.0.3", "127.0.0.1"}
                SelectRow("Oven A")
                Choose(Main, "CommsMenuItem")
                Dim comms = Forms(Of Comms)("Comms")
                Sue.Typed.Enqueue(address)
                C(Of Button)(comms, "IPaddressBtn").PerformClick()
                C(Of Button)(comms, "ExitButton").PerformClick()
                Assert.Equal(address, CStr(Row("Oven A").Cells("NetworkAddress").Value))
                Assert.Equal(address, Saved(1).IPAddress)
                Dim shown = If(address = "127.0.0.3", "77.0", "151.0")
                Assert.True(Person.WaitFor(Function() C(Of Label)(MainStartup.ControlMain1, "ZoneValue1").Text.StartsWith(shown), 20))
            Next
            Choose(Main, "LogoutMenuItem")
        End Using
    End Sub

    ' Edit Units/Labels renames the loop: saved, and shown on the panel.
    <Fact>
    Public Sub EditUnitsLabelsRenamesTheLoop()
        Ready()
        Sue.LogIn("sue", "Oven#2026")
        SelectRow("Oven A")
        Choose(Main, "LabelsMenuItem")
        Assert.True(Person.WaitFor(Function() Open(Of SetupEdit)() IsNot Nothing))
        Dim edit = Open(Of SetupEdit)()
        C(Of TextBox)(edit, "CntrlTxBx1").Text = "Air"
        C(Of Button)(edit, "ExitButton").PerformClick()
        Assert.Equal("Air", Saved(1).ZoneName1)
        Assert.Equal("Air", C(Of Label)(MainStartup.ControlMain1, "Zone1Lbl").Text)
        Choose(Main, "LogoutMenuItem")
    End Sub

    ' Help > About and Help > Registration show the demo state; System Information and Display Scaling open.
    <Fact>
    Public Sub HelpShowsTheDemoStateSystemInformationAndDisplayScaling()
        Ready()
        Dim paid = ""
        Dim watch As New Timer With {.Interval = 50}
        AddHandler watch.Tick, Sub()
                                   Dim about = Open(Of About)()
                                   If about Is Nothing OrElse Not about.Visible Then Return
                                   paid = C(Of Label)(about, "Paid").Text
                                   about.Close()
                               End Sub
        watch.Start()
        Choose(Main, "AboutToolStripMenuItem")
        watch.Dispose()
        Assert.Equal("Demo Version", paid)
        Choose(Main, "RegistrationToolStripMenuItem")
        Assert.Contains(Sue.Said, Function(s) s.Contains("Demo Version") AndAlso s.Contains("Serial Number"))
        Choose(Main, "SystemInformationMenuItem")
        Assert.True(Person.WaitFor(Function() Open(Of PCDiagnostics)() IsNot Nothing))
        Open(Of PCDiagnostics)().Close()
        Choose(Main, "DisplayScalingMenuItem")
        Assert.True(Person.WaitFor(Function() Open(Of DisplayScaling)() IsNot Nothing))
        C(Of Button)(Open(Of DisplayScaling)(), "ReturnBtn").PerformClick()
    End Sub

    ' Dark Mode themes the network view with its column headers readable (their row holds their font), and back.
    <Fact>
    Public Sub DarkModeThemesTheNetworkViewWithReadableHeaders()
        Ready()
        Dim grid = C(Of DataGridView)(Main, "DataGridView1")
        Dim toggle = C(Of Button)(Main, "btnToggleTheme")
        Dim light = grid.ColumnHeadersDefaultCellStyle.BackColor
        toggle.PerformClick()
        Assert.Contains("Light Mode", toggle.Text)
        Assert.NotEqual(light, grid.ColumnHeadersDefaultCellStyle.BackColor)
        Assert.True(grid.ColumnHeadersHeight > grid.ColumnHeadersDefaultCellStyle.Font.Height + 4)
        toggle.PerformClick()
        Assert.Contains("Dark Mode", toggle.Text)
        Assert.Equal(light, grid.ColumnHeadersDefaultCellStyle.BackColor)
    End Sub
End Class

' A later start: the controller and menu files an earlier Add New WELVIMEX Online wrote (tests/data), no user made yet,
' are in the settings folder when the program starts as Program.Main starts it.
Public Class ShellStartTests
    <Fact>
    Public Sub StartListsTheSavedControllerWithItsLoadedPanelTakesTheFirstUserAndFileExitEnds()
        EmptyDataFolder()
        Directory.CreateDirectory(SettingsFolder)
        For Each name In {"SettingsWELVIMEX1.XML", "SettingsF4TM.XML"}
            File.Copy(Path.Combine(AppContext.BaseDirectory, "data", name), Path.Combine(SettingsFolder, name))
        Next
        Using user As New Person(), oven = StandIn("127.0.0.1")
            PresetFloat(oven, 4180, 151.0F)
            Dim main = user.Start()
            Assert.True(main.Isloaded)
            Assert.Contains(user.Said, Function(s) s.Contains("DEMO Mode"))
            Dim grid = C(Of DataGridView)(main, "DataGridView1")
            Assert.Equal({"Oven A", "127.0.0.1"}, {CStr(grid.Rows(0).Cells("WelvimexName").Value), CStr(grid.Rows(0).Cells("NetworkAddress").Value)})
            Assert.Equal("Oven A", MainStartup.WELVIMEX1.Text)
            Assert.Contains(MainStartup.WELVIMEX1, C(Of TabControl)(main, "MainTab").TabPages.Cast(Of TabPage))
            Assert.Same(MainStartup.WELVIMEX1, MainStartup.ControlMain1.Parent)
            Assert.True(MainStartup.ControlMain1.IsHandleCreated) ' its panel loaded during the start, before any log-in
            Assert.Equal(0, C(Of TabControl)(main, "MainTab").SelectedIndex)
            Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) f.Visible AndAlso (TypeOf f Is StartPopUp OrElse TypeOf f Is Splash1))
            Assert.True(C(Of Timer)(MainStartup.ControlMain1, "ChartTimer").Enabled)
            Assert.True(Person.WaitFor(Function() C(Of Label)(MainStartup.ControlMain1, "ZoneValue1").Text.StartsWith("151.0"), 20))
            ' The first user is made in Security and logs in.
            user.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
            user.LogIn("sue", "Oven#2026")
            Assert.Equal("Current User: sue", C(Of ToolStripStatusLabel)(main, "UserLoginLbl").Text)
            Choose(main, "ExitToolStripMenuItem")
            Assert.True(Person.WaitFor(Function() main.IsDisposed))
        End Using
    End Sub
End Class

' A legacy F4 behind its serial server, added through Add New Legacy F4 Online (in a program of its own: after a removal
' the program takes no new controller until it is restarted).
Public Class ShellSerialServerTests
    ' It stays on line through the minute's ping check of the server's address, and Remove Selected finds its tab and
    ' takes it off the network.
    <Fact>
    Public Sub LegacyF4StaysOnLineThroughThePingCheckAndIsRemoved()
        EmptyDataFolder()
        Using user As New Person(), server = StandIn("127.0.0.3")
            user.AddF4("127.0.0.3", "F4 1")
            user.AddUser("Sue Supervisor", "sue", "Oven#2026", "Supervisor")
            Dim main = user.Start()
            Dim tabs = C(Of TabControl)(main, "MainTab")
            Dim page = tabs.TabPages.Cast(Of TabPage).Single(Function(p) p.Text = "F4 1")
            tabs.SelectedTab = page
            Pump(65)
            tabs.SelectedIndex = 0
            Assert.Equal("F4 1", page.Text)
            Assert.True(page.Enabled)
            user.LogIn("sue", "Oven#2026")
            C(Of DataGridView)(main, "DataGridView1").CurrentCell = C(Of DataGridView)(main, "DataGridView1").Rows(0).Cells(0)
            user.Answers.Enqueue(DialogResult.Yes)
            Choose(main, "RemoveWELVIMEXMenuItem")
            Assert.DoesNotContain(tabs.TabPages.Cast(Of TabPage), Function(p) p.Text.StartsWith("F4 1"))
            Assert.False(File.Exists(Path.Combine(SettingsFolder, "SettingsWELVIMEX1.XML")))
        End Using
    End Sub
End Class
