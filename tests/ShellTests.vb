Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class ShellTests
    Private Shared ReadOnly SettingsFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

    ' Answers the program's modal message boxes (and closes About) while a job runs, and keeps
    ' what they said.
    Private Class Dialogs
        Implements IDisposable
        Public ReadOnly Said As New List(Of String)
        Public Answer As DialogResult = DialogResult.OK
        Public Heard As Action(Of String) = Sub(text)
                                           End Sub
        Private WithEvents Poll As New Timer With {.Interval = 50}
        Public Sub New()
            Poll.Start()
        End Sub
        Private Sub Poll_Tick(sender As Object, e As EventArgs) Handles Poll.Tick
            For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                If TypeOf f Is About Then
                    Said.Add(C(Of Label)(f, "Paid").Text)
                    f.Close()
                ElseIf f.GetType().Name.Contains("MessageBox") Then
                    Said.Add(String.Join(" ", f.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic).Where(Function(x) x.FieldType Is GetType(String)).Select(Function(x) CStr(x.GetValue(f)))))
                    Heard(Said.Last())
                    f.DialogResult = Answer
                End If
            Next
        End Sub
        Public Sub Dispose() Implements IDisposable.Dispose
            Poll.Dispose()
        End Sub
    End Class

    ' The program's own default instance of the main window (Program.Main runs this one), and its
    ' designer controls, which are Friend.
    Private Shared Function Main() As MainStartup
        Dim project = GetType(MainStartup).Assembly.GetType("Profile.Utility.My.MyProject")
        Dim forms = project.GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty("MainStartup").GetValue(forms), MainStartup)
    End Function

    Private Shared Function C(Of T)(owner As Object, name As String) As T
        Return CType(owner.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(owner), T)
    End Function

    ' Shows the main window as Program.Main does. The test runner's own arguments are taken as a
    ' controller command, whose refusal closes the window; the File menu is greyed meanwhile so
    ' that the window refuses to close and the start carries on. What the starts said is kept,
    ' whichever test showed the window first.
    Private Shared ReadOnly StartSaid As New List(Of String)
    Private Shared Function Started(answers As Dialogs) As MainStartup
        Dim window = ShellTests.Main()
        If Not window.Visible Then
            answers.Heard = Sub(text) If text.Contains("Incorrect Command Line Argument") Then C(Of ToolStripMenuItem)(window, "FileMenuItem").Enabled = False
            window.Show()
            Pump(3)
            C(Of ToolStripMenuItem)(window, "FileMenuItem").Enabled = True
            StartSaid.AddRange(answers.Said)
        End If
        Return window
    End Function

    Private Shared Sub SaveController(slot As Integer, name As String, address As String)
        Directory.CreateDirectory(SettingsFolder)
        Dim info As New SetupInfo With {.WelvimexName = name, .IPAddress = address, .SaveFlag = GlobalVariables.Version, .WelvimexNumber = slot, .WELVIMEXRowNumber = CShort(slot - 1), .NetworkAddr = 1}
        info.ComPortArray(0) = slot
        Assert.True(File1.SaveXML(Path.Combine(SettingsFolder, $"SettingsWELVIMEX{slot}.XML"), info, GetType(SetupInfo)))
    End Sub

    Private Shared Sub Pump(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Job 1: the start reads the controllers configured in the settings folder; the network view
    ' lists each one, and each gets its own tab holding its controller panel (Main1). The test
    ' runner's own arguments would be taken as a controller command, so the window is kept open
    ' through that refusal and the normal start's listing step (Populate.GridView) follows.
    <Fact>
    Public Sub StartListsConfiguredControllersWithTheirPanels()
        SaveController(3, "Oven 3", "127.0.0.43")
        Using answers As New Dialogs(), controller As New Global.ControllerStandIn.ModbusController("127.0.0.43", 502)
            controller.Start()
            Dim main = Started(answers)
            Assert.Contains(StartSaid, Function(s) s.Contains("DEMO Mode"))
            Populate.GridView()
            Pump(1)
            Assert.Equal("Oven 3", CStr(C(Of DataGridView)(main, "DataGridView1").Rows(2).Cells("WelvimexName").Value))
            Assert.Contains(MainStartup.WELVIMEX3, C(Of TabControl)(main, "MainTab").TabPages.Cast(Of TabPage))
            Assert.Contains(MainStartup.ControlMain3, MainStartup.WELVIMEX3.Controls.Cast(Of Control))
            ' The panel's timers stop and the connections close, as on removing a controller.
            For Each name In {"ArrayTimer", "DataTimer", "ChartTimer", "AlarmTimer"}
                C(Of Timer)(MainStartup.ControlMain3, name).Enabled = False
            Next
            KillComs.Now()
            main.Hide()
        End Using
        File.Delete(Path.Combine(SettingsFolder, "SettingsWELVIMEX3.XML"))
        MainStartup.SetupInfo3 = New SetupInfo()
    End Sub

    ' Job 2: a supervisor adds an operator; the operator logs in, gets the operator's menus,
    ' changes the password and logs out.
    <Fact>
    Public Sub UserIsAddedLogsInWithRoleMenusChangesPasswordAndLogsOut()
        Using answers As New Dialogs()
            Dim main = ShellTests.Main()
            MainStartup.UserTable = New DataTable("Users")
            For Each column In {"FullName", "UserName", "Password", "Role", "CreateTime", "Pin"}
                MainStartup.UserTable.Columns.Add(column, GetType(String))
            Next
            Directory.CreateDirectory(SettingsFolder)
            MainStartup.UserTable.WriteXmlSchema(Path.Combine(SettingsFolder, "Users_sh.xml"))
            MainStartup.UserTable.WriteXml(Path.Combine(SettingsFolder, "Users_dt.xml"))

            Dim security As New Security1()
            security.Show()
            C(Of TabControl)(security, "SecureTab").SelectedTab = C(Of TabPage)(security, "AddUser")
            C(Of TextBox)(security, "FullNameTxBx").Text = "Ann Operator"
            C(Of TextBox)(security, "UserNameTxBx").Text = "ann"
            C(Of TextBox)(security, "PWTxBx").Text = "Oven#2026"
            C(Of TextBox)(security, "ConfirmPWTxBx").Text = "Oven#2026"
            C(Of ComboBox)(security, "RoleCmboBx").SelectedItem = "Operator"
            C(Of CheckBox)(security, "PinEnableCkBx").Checked = False
            C(Of Button)(security, "SubmitBtn").PerformClick()
            Pump(0.5)
            security.Close()
            Assert.Contains("User Sucessfully Added!", answers.Said.Last())

            MainStartup.Menus.OpFileBtn = False
            MainStartup.Menus.OpSecureBtn = True
            Dim login As New Login1()
            login.Show()
            C(Of TextBox)(login, "UserNameTxBx").Text = "ann"
            C(Of TextBox)(login, "PasswordTxBx").Text = "wrong"
            C(Of Button)(login, "LoginBtn").PerformClick()
            Assert.False(MainStartup.LoginFlag)
            C(Of TextBox)(login, "PasswordTxBx").Text = "Oven#2026"
            C(Of Button)(login, "LoginBtn").PerformClick()
            Assert.Equal(DialogResult.OK, login.DialogResult)
            Assert.True(MainStartup.LoginFlag)
            Assert.Equal("Current User: ann", C(Of ToolStripStatusLabel)(main, "UserLoginLbl").Text)
            Assert.False(C(Of ToolStripMenuItem)(main, "FileMenuItem").Enabled)
            Assert.True(C(Of ToolStripMenuItem)(main, "SecurityMenuItem").Enabled)
            login.Dispose()

            Dim change As New ChangePassword()
            change.Show()
            C(Of TextBox)(change, "NewPWTxBx").Text = "Kiln#2027"
            C(Of TextBox)(change, "ConfirmPWTxBx").Text = "Kiln#2027"
            C(Of Button)(change, "SubmitBtn").PerformClick()
            Dim stored As New DataTable()
            stored.ReadXmlSchema(Path.Combine(SettingsFolder, "Users_sh.xml"))
            stored.ReadXml(Path.Combine(SettingsFolder, "Users_dt.xml"))
            Assert.Equal("Kiln#2027", User.Decrypt(CStr(stored.Rows(0)("Password"))))

            C(Of ToolStripMenuItem)(main, "LogoutMenuItem").PerformClick()
            Assert.False(MainStartup.LoginFlag)
            Assert.Equal("Current User: None", C(Of ToolStripStatusLabel)(main, "UserLoginLbl").Text)
            Assert.Contains("User Logged Out", answers.Said.Last())
        End Using
    End Sub

    ' Job 3: with no registration (an empty licence table), Help > About and Help > Registration
    ' show the demo version.
    <Fact>
    Public Sub HelpShowsTheDemoState()
        Using answers As New Dialogs()
            Dim main = ShellTests.Main()
            main.CodeTable = New DataTable("Code")
            C(Of ToolStripMenuItem)(main, "AboutToolStripMenuItem").PerformClick()
            Pump(0.5)
            Assert.Contains("Demo Version", answers.Said)
            C(Of ToolStripMenuItem)(main, "RegistrationToolStripMenuItem").PerformClick()
            Pump(0.5)
            Assert.Contains(answers.Said, Function(s) s.Contains("Demo Version") AndAlso s.Contains("Serial Number"))
        End Using
    End Sub

    ' Job 3: a supervisor removes a controller from the network (its tab and settings file go),
    ' then File > Exit closes the main window (its Closing handler stops the timers and connections).
    <Fact>
    Public Sub ControllerIsRemovedAndExitCloses()
        SaveController(4, "Oven 4", "127.0.0.44")
        Dim allowed = {MainStartup.Menus.SupRemoveWELVIMEXBtn, MainStartup.Menus.SupFileBtn}
        Using answers As New Dialogs With {.Answer = DialogResult.Yes}, controller As New Global.ControllerStandIn.ModbusController("127.0.0.44", 502)
            controller.Start()
            Dim main = Started(answers)
            C(Of Button)(main, "RefreshBtn").PerformClick()
            Dim grid = C(Of DataGridView)(main, "DataGridView1")
            Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("WelvimexName").Value) = "Oven 4")
            grid.CurrentCell = row.Cells("WelvimexName")
            MainStartup.Menus.SupRemoveWELVIMEXBtn = True
            MainStartup.Menus.SupFileBtn = True
            Display.StartUpSupMenus()
            C(Of ToolStripMenuItem)(main, "RemoveWELVIMEXMenuItem").PerformClick()
            Assert.False(File.Exists(Path.Combine(SettingsFolder, "SettingsWELVIMEX4.XML")))
            Assert.DoesNotContain(C(Of TabControl)(main, "MainTab").TabPages.Cast(Of TabPage), Function(p) p.Text = "Oven 4")

            C(Of ToolStripMenuItem)(main, "ExitToolStripMenuItem").PerformClick()
            Pump(0.5)
            Assert.True(main.IsDisposed)
        End Using
        MainStartup.Menus.SupRemoveWELVIMEXBtn = allowed(0)
        MainStartup.Menus.SupFileBtn = allowed(1)
    End Sub

    ' Job 4: after the start has set up the ports, a command-line command ("f4ss8 1 75":
    ' controller 8, loop 1, static setpoint 75) is read as the start reads the program's own
    ' arguments, and the setpoint reaches the controller named.
    <Fact>
    Public Sub CommandLineSetsTheStaticSetpointOnTheNamedController()
        SaveController(8, "Oven 8", "127.0.0.48")
        Using answers As New Dialogs(), controller As New Global.ControllerStandIn.ModbusController("127.0.0.48", 502)
            controller.Start()
            GetType(MainStartup).GetMethod("ProcessControllerCommands", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Started(answers), {New String() {"ProfileUtility.exe", "f4ss8", "1", "75"}})
            Dim bits = CInt(controller.Register(1, 2783)) << 16 Or controller.Register(1, 2782)
            Assert.Equal(75.0F, BitConverter.ToSingle(BitConverter.GetBytes(bits), 0))
        End Using
        File.Delete(Path.Combine(SettingsFolder, "SettingsWELVIMEX8.XML"))
    End Sub

    ' Job 5: at start, a controller file written by an older version (VarButton5 saved as the text
    ' "Used") is migrated, and the controller's settings can then be read again.
    <Fact>
    Public Sub StartMigratesOldControllerSettings()
        Directory.CreateDirectory(SettingsFolder)
        Dim file47 As String = Path.Combine(SettingsFolder, "SettingsWELVIMEX47.XML")
        Assert.True(File1.SaveXML(file47, New SetupInfo With {.WelvimexName = "Oven 47", .VarButton5 = True}, GetType(SetupInfo)))
        File.WriteAllText(file47, Regex.Replace(File.ReadAllText(file47), "<VarButton5[^>]*>[^<]*</VarButton5>",
            "<VarButton5 xmlns:q2=""http://www.w3.org/2001/XMLSchema"" p3:type=""q2:string"" xmlns:p3=""http://www.w3.org/2001/XMLSchema-instance"">Used</VarButton5>"))
        Dim before As New SetupInfo
        Assert.Same(before, GetSetupInfo.ReadFile(before, "SettingsWELVIMEX47.XML"))

        SettingsMigration.MigrateAllSettingsFiles()

        Dim after As SetupInfo = GetSetupInfo.ReadFile(New SetupInfo, "SettingsWELVIMEX47.XML")
        Assert.Equal("Oven 47", after.WelvimexName)
        Assert.True(CBool(after.VarButton5))
        File.Delete(file47)
        File.Delete(file47 & ".bak")
    End Sub
End Class
