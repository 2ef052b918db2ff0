' Lets the signed-in user replace their password and, when they have a PIN, their PIN. On load,
' fields are prefilled from MainStartup's shared state. On submit, the new password is checked
' with ValidatePassword and then against the confirmation and the current PIN. Any matching row in
' MainStartup.UserTable is rewritten with encrypted values and saved as XML. Login1.PassFlag is
' then set and AuditTrail is optionally written to, and the form closes whatever the outcome.
Imports System.Text.RegularExpressions

Public Class ChangePassword
    Private Sub ChangePassword_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.TopMost = True
        ThemeManager.ApplyTheme(Me)
        FormScaler.ScaleForm(Me)

        CurrentPWTxBx.Text = MainStartup.CurrentPassword

        ' An empty stored PIN means the user has none, so all four PIN controls are hidden and the
        ' PIN prefill below is skipped.
        If MainStartup.CurrentPIN = "" Then
            CurrentPinLbl.Visible = False
            CurrentPinTxBx.Visible = False
            NewPinLbl.Visible = False
            NewPinTxBx.Visible = False

            Exit Sub

        End If

        CurrentPinLbl.Visible = True
        CurrentPinTxBx.Visible = True
        NewPinLbl.Visible = True
        NewPinTxBx.Visible = True


        CurrentPinTxBx.Text = MainStartup.CurrentPIN
        ' NewPinTxBx starts with MainStartup.NewPIN, so submitting without editing it writes that
        ' value back as the PIN.
        NewPinTxBx.Text = MainStartup.NewPIN

    End Sub

    Private Sub SubmitBtn_Click(sender As Object, e As EventArgs) Handles SubmitBtn.Click

        ' No later branch changes this, so the caller sees Cancel whether or not the change was
        ' saved.
        DialogResult = DialogResult.Cancel

        If Me.ValidatePassword(NewPWTxBx.Text, 8, 1, 1, 1, 1) Then
            If NewPWTxBx.Text = ConfirmPWTxBx.Text And
                CurrentPinTxBx.Text = MainStartup.CurrentPIN Then

                Dim folderPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

                Dim currentDate = DateTime.Now
                Dim date2 As String = currentDate.ToLongDateString

                MainStartup.NewPassword = NewPWTxBx.Text

                ' A row matches when its decrypted user name and password equal the current user
                ' and CurrentPWTxBx. Each matching row gets the new encrypted password, the long
                ' date as CreateTime, and the new PIN, which is encrypted even when empty.
                For Each row As DataRow In MainStartup.UserTable.Rows

                    If CurrentPWTxBx.Text = User.Decrypt(row("Password").ToString) And
                    MainStartup.CurrentUser = User.Decrypt(row("UserName").ToString) Then

                        row("Password") = User.Encrypt(ConfirmPWTxBx.Text).ToString
                        row("CreateTime") = User.Encrypt(date2)
                        row("Pin") = User.Encrypt(NewPinTxBx.Text).ToString

                    End If

                Next

                ' The schema goes into Users_sh.xml and the rows into Users_dt.xml, both under the
                ' common application data folder.
                MainStartup.UserTable.WriteXmlSchema(folderPath + "\Users_sh.xml")
                MainStartup.UserTable.WriteXml(folderPath + "\Users_dt.xml")

                If NewPinTxBx.Text = "" Then
                    MessageBox.Show("New Password Saved!")
                End If

                ' Set even when no row matched in the loop above.
                Login1.PassFlag = True

                If MainStartup.Menus.AuditEnableCkBx = True Then
                    Dim OperatorTime As String = DateTimeOffset.Now.ToString
                    Dim row() As String = {OperatorTime, MainStartup.CurrentUser, "System", "User Password Changed", "", "", "", ""}
                    AuditTrail.AuditGridView.Rows.Add(row)
                End If

                ' A non-empty PIN gets a combined message instead of the password-only one, plus a
                ' second audit entry.
                If NewPinTxBx.Text <> "" Then
                    MainStartup.NewPIN = NewPinTxBx.Text
                    MessageBox.Show("New Password and PIN Saved!")

                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        Dim OperatorTime As String = DateTimeOffset.Now.ToString
                        Dim row() As String = {OperatorTime, MainStartup.CurrentUser, "System", "User PIN Changed", "", "", "", ""}
                        AuditTrail.AuditGridView.Rows.Add(row)
                    End If

                End If
            Else

                MessageBox.Show("Confirmed Password does not match new password")
            End If

        Else

            MessageBox.Show("Invalid Password, The password must be between 8-12 characters and contain 1 uppercase character, 1 lowercase character, 1 number and 1 special character and contain no white spaces, periods or commas")
        End If

        Me.Close()

    End Sub
    ''' <summary>
    ''' With defaults, "Abcdef1!" has length 8 and one each of upper, lower, digit and special, so
    ''' it returns True. "Abcdef1." also passes the special count, because the period is
    ''' non-alphanumeric, but the later period check returns False.
    ''' </summary>
    Public Function ValidatePassword(pwd As String, Optional minLength As Integer = 8,
       Optional numUpper As Integer = 1, Optional numLower As Integer = 1, Optional numNumbers As Integer = 1,
       Optional numSpecial As Integer = 1) As Boolean
        ' Create a unicode character subclasses regular expression.
        ' For more info, see msdn.microsoft.com/en-us/library/20bw873z(VS.85).aspx
        Dim upper As New Regex("[A-Z]")
        Dim lower As New Regex("[a-z]")
        Dim number As New Regex("[0-9]")
        ' Any character other than an ASCII letter or digit counts, a space included; spaces are
        ' rejected only by the later check.
        Dim special As New Regex("[^a-zA-Z0-9]")
        ' Simulate a RexExp Lookahead for Length.
        If Len(pwd) < minLength Then Return False
        ' Test for requisite number of uppercase letters.
        If upper.Matches(pwd).Count < numUpper Then Return False
        ' Test for requisite number of lowercase letters.
        If lower.Matches(pwd).Count < numLower Then Return False
        ' Test for requisite number of numeric digits.
        If number.Matches(pwd).Count < numNumbers Then Return False
        ' Test for requisite number of special characters.
        If special.Matches(pwd).Count < numSpecial Then Return False
        ' Test for any unwanted characters.
        If pwd.Contains(" ") Then Return False
        If pwd.Contains(",") Then Return False
        If pwd.Contains(".") Then Return False
        ' If we get to this point, all the constraints passed.
        Return True
    End Function
    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        ' The new-password box's masking decides the direction, and all three boxes are switched
        ' together so they stay in step. The button is green while text is shown.
        If NewPWTxBx.UseSystemPasswordChar = True Then
            ShowPWBtn.BackColor = Color.Green
            NewPinTxBx.UseSystemPasswordChar = False
            ConfirmPWTxBx.UseSystemPasswordChar = False
            NewPWTxBx.UseSystemPasswordChar = False
        Else
            NewPinTxBx.UseSystemPasswordChar = True
            ShowPWBtn.BackColor = Color.Transparent
            ConfirmPWTxBx.UseSystemPasswordChar = True
            NewPWTxBx.UseSystemPasswordChar = True
            Return
        End If
    End Sub
End Class
