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

    Private Shared Sub Pump(seconds As Double)
        Dim until = DateTime.Now.AddSeconds(seconds)
        While DateTime.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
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
    End Sub
End Class
