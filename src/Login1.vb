''' <summary>
''' The log-in dialog. It checks the user name and password against MainStartup.UserTable (kept
''' encrypted in Users_dt.xml), then sets the current user, the login flags and the status label,
''' and opens the menus and controller panels the user's role (Operator, Technician, Supervisor)
''' allows. Its DialogResult is OK only after a good log-in, so a caller asking for
''' re-authentication tests DialogResult and MainStartup.LoginFlag. Failed attempts count towards
''' MainStartup.LoginFailAttemptsLimit, after which the user is locked out for Menus.LockOutTime
''' ProgramTimer ticks. A password older than Menus.UserDays days, when Menus.UserTimeCkBx is set,
''' must be changed (ChangePassword, which sets PassFlag) before the log-in completes.
''' </summary>
Public Class Login1
    Inherits System.Windows.Forms.Form

    Public PassFlag As Boolean = False
    Friend WithEvents UserNameTxBx As New TextBox
    Friend WithEvents PasswordTxBx As New TextBox With {.UseSystemPasswordChar = True}
    Friend WithEvents LoginBtn As New Button With {.Text = "Login"}
    Friend WithEvents CancelBtn As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Login"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 130)
        Dim UserLbl As New Label With {.Text = "User Name"}
        Dim PasswordLbl As New Label With {.Text = "Password"}
        UserLbl.SetBounds(10, 14, 80, 20)
        PasswordLbl.SetBounds(10, 48, 80, 20)
        UserNameTxBx.SetBounds(95, 10, 190, 24)
        PasswordTxBx.SetBounds(95, 44, 190, 24)
        LoginBtn.SetBounds(95, 86, 90, 30)
        CancelBtn.SetBounds(195, 86, 90, 30)
        Me.Controls.AddRange(New Control() {UserLbl, PasswordLbl, UserNameTxBx, PasswordTxBx, LoginBtn, CancelBtn})
        Me.AcceptButton = LoginBtn
        Me.CancelButton = CancelBtn
    End Sub

    Private Sub Login1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        PasswordTxBx.Text = ""
    End Sub

    Private Sub LoginBtn_Click(sender As Object, e As EventArgs) Handles LoginBtn.Click
        Dim Name As String = UserNameTxBx.Text
        If MainStartup.LockedOutUser <> "" AndAlso MainStartup.LockedOutUser = Name Then
            MessageBox.Show("User " & Name & " is locked out, please try again later!")
            Exit Sub
        End If

        Dim Found As DataRow = Nothing
        If MainStartup.UserTable IsNot Nothing Then
            For Each row As DataRow In MainStartup.UserTable.Rows
                If Name = User.Decrypt(row("UserName").ToString) And PasswordTxBx.Text = User.Decrypt(row("Password").ToString) Then
                    Found = row
                    Exit For
                End If
            Next
        End If

        If Found Is Nothing Then
            MainStartup.LoginFailedAttempts += 1
            If MainStartup.LoginFailedAttempts >= MainStartup.LoginFailAttemptsLimit Then
                MainStartup.LockedOutUser = Name
                MainStartup.CurrentLockTime = MainStartup.Menus.LockOutTime
                MessageBox.Show("Too many failed attempts, user " & Name & " is locked out!")
            Else
                MessageBox.Show("Invalid User Name or Password!")
            End If
            Exit Sub
        End If

        MainStartup.CurrentUser = Name
        MainStartup.CurrentPassword = PasswordTxBx.Text
        MainStartup.CurrentPIN = User.Decrypt(Found("Pin").ToString)
        MainStartup.NewPIN = MainStartup.CurrentPIN

        If MainStartup.Menus.UserTimeCkBx Then
            Dim Created As Date
            If Date.TryParse(User.Decrypt(Found("CreateTime").ToString), Created) AndAlso Created.AddDays(MainStartup.Menus.UserDays) < Date.Now Then
                MessageBox.Show("Your password has expired, please enter a new one!")
                PassFlag = False
                ChangePassword.ShowDialog()
                If Not PassFlag Then Exit Sub
                MainStartup.CurrentPassword = MainStartup.NewPassword
            End If
        End If

        MainStartup.UserName = Name
        MainStartup.UserLoginLbl.Text = "Current User: " & Name
        MainStartup.LoginFlag = True
        MainStartup.UserLoggedInFlg = True
        MainStartup.UserLoggedOutFlg = False
        MainStartup.LoginFailedAttempts = 0
        MainStartup.AutoLogoutTime = 0

        Dim Role As String = User.Decrypt(Found("Role").ToString)
        Select Case Role
            Case "Operator" : Display.StartUpOpMenus()
            Case "Technician" : Display.StartUpTechMenus()
            Case "Supervisor" : Display.StartUpSupMenus()
        End Select
        For n = 1 To 50
            Dim Info = CType(GetType(MainStartup).GetField("SetupInfo" & n).GetValue(Nothing), SetupInfo)
            Dim Panel = CType(GetType(MainStartup).GetField("ControlMain" & n).GetValue(Nothing), Main1)
            If Info Is Nothing OrElse Panel Is Nothing Then Continue For
            Select Case Role
                Case "Operator" : Menu1.OpDisplay(Info, Panel)
                Case "Technician" : Menu1.TechDisplay(Info, Panel)
                Case "Supervisor" : Menu1.SupDisplay(Info, Panel)
            End Select
        Next

        If MainStartup.Menus.AuditEnableCkBx = True Then
            Dim row() As String = {DateTimeOffset.Now.ToString, Name, "System", Name & " Logged In", "", "", "", ""}
            AuditTrail.AuditGridView.Rows.Add(row)
        End If

        Me.DialogResult = DialogResult.OK
    End Sub
End Class
