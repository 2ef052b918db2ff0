Public Class ResetPW

    ''' <summary>
    ''' Fills the fields from the values Security1 holds for the selected user, except the password.
    ''' Both password boxes are left empty, so a password must be typed and confirmed before a save
    ''' can pass the match check.
    ''' </summary>
    Private Sub ResetPW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        FullNameTxBx.Text = Security1.OldFullName
        UserNameTxBx.Text = Security1.OldUserName
        PinTxBx.Text = Security1.OldPin
        PWTxBx.Text = String.Empty
        RoleCmboBx.SelectedItem = Security1.OldRole

    End Sub
    Private Sub SubmitBtn_Click(sender As Object, e As EventArgs) Handles SubmitBtn.Click
        Try

            ' Strength is checked first, so a weak password is rejected even when both boxes
            ' match. Only a strong one goes on to the match check.
            If Security1.ValidatePassword(PWTxBx.Text, 8, 1, 1, 1, 1) = True Then
                If PWTxBx.Text <> ConfirmPWTxBx.Text Then
                    MessageBox.Show("Passwords do not match, please enter a matching confirming passoword!", "Passwords", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Exit Sub
                Else
                    Dim directoryPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")

                    ' The row is the user named in the current row of Security1's grid, so that
                    ' grid's selection must still point at the edited user. Only Password, Role
                    ' and Pin are overwritten, each stored as the string form of its encrypted
                    ' value.
                    Dim userRow As DataRow = Security1.GetUserRow(Security1.UsersDataGridView.CurrentCell.RowIndex)
                    userRow.Item("Password") = User.Encrypt(PWTxBx.Text).ToString()
                    userRow.Item("Role") = User.Encrypt(CStr(RoleCmboBx.SelectedItem)).ToString()
                    userRow.Item("Pin") = User.Encrypt(PinTxBx.Text).ToString()

                    ' The schema and the data go to separate files, which are presumably read back
                    ' as a pair. If either write throws, the table rows have already changed in
                    ' memory and the catch only shows the message.
                    MainStartup.UserTable.WriteXmlSchema(directoryPath & "\Users_sh.xml")
                    MainStartup.UserTable.WriteXml(directoryPath & "\Users_dt.xml")
                    If MainStartup.Menus.AuditEnableCkBx = True Then
                        Dim TimeNow As String = DateTimeOffset.Now.ToString()
                        ' The audit row has eight cells: time, logged-in user, source, message,
                        ' and four empty columns.
                        Dim newRow As String() = {TimeNow, MainStartup.UserLoginLbl.Text, "System", "User: " & FullNameTxBx.Text & "Permissions Changed", "", "", "", ""}
                        AuditTrail.AuditGridView.Rows.Add(newRow)
                    End If
                    MessageBox.Show("Selected User Permissions Updated!", "Permissions", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                    Me.Close()
                End If
            Else
                MessageBox.Show("Invalid Password, The password must be between 8-12 characters and contain 1 uppercase character, 1 lowercase character, 1 number and 1 special character and contain no white spaces, periods or commas")
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        ' The password box's state drives both boxes, so they always toggle together. The button
        ' turns green while text is shown.
        If PWTxBx.UseSystemPasswordChar = True Then
            PWTxBx.UseSystemPasswordChar = False
            ConfirmPWTxBx.UseSystemPasswordChar = False
            ShowPWBtn.BackColor = Color.Green
        Else
            PWTxBx.UseSystemPasswordChar = True
            ConfirmPWTxBx.UseSystemPasswordChar = True
            ShowPWBtn.BackColor = Color.Transparent
        End If
    End Sub


End Class
