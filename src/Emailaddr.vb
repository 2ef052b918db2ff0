''' <summary>
''' Settings window for mail server profiles, all kept under the "EmailContacts" application in the
''' VB settings store: section "ServerName" lists each profile name, and a section named after each
''' profile holds its SmtpServer, UserName, PassWord and Port values.
''' </summary>
Public Class Emailaddr

    ''' <summary>
    ''' Filled by GetAllSettings as a two-column array, with the key in column 0 and the value in
    ''' column 1; because saving uses the name as both, column 1 is the profile name. It is Nothing
    ''' when no profile has been stored.
    ''' </summary>
    Public MySettings As String(,)
    ''' <summary>
    ''' Loop counter shared by the Load and DropDown handlers.
    ''' </summary>
    Dim intSettings1 As Integer

    Private Sub Emailaddr_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True
        Try
            ThemeManager.ApplyTheme(Me, Nothing)
            FormScaler.ScaleForm(Me)

            MySettings = GetAllSettings("EmailContacts", "ServerName")
            If MySettings IsNot Nothing Then
                For intSettings1 = LBound(MySettings) To UBound(MySettings)
                    cbocontacts.Items.Add(MySettings(intSettings1, 1))
                Next intSettings1
                ' Choosing index 0 raises SelectedIndexChanged and TextChanged, which load the
                ' first profile's fields and enable Edit and Delete.
                cbocontacts.SelectedIndex = 0
            End If

            ' With no stored profiles, the fields show what the main sending screen Email1
            ' currently holds, and the buttons stay off until Create is pressed.
            If cbocontacts.Items.Count = 0 Then
                Btn_del.Enabled = False
                btn_save.Enabled = False
                Btn_edit.Enabled = False
                Smtp.Text = Email1.ServerSmtpTxtBx.Text
                email.Text = Email1.ServerEmailAddrTxtBx.Text
                PasswordTxBx.Text = Email1.ServerPWTxtBx.Text
                PortTxBx.Text = Email1.PortTxBx.Text
            End If

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Puts the form into entry mode: the four data fields become editable, and only Save stays
    ''' enabled.
    ''' </summary>
    Private Sub CreateServerBtn_Click(sender As Object, e As EventArgs) Handles CreateServerBtn.Click
        Try
            btn_save.Enabled = True
            Btn_edit.Enabled = False
            Btn_del.Enabled = False
            cbocontacts.Text = "New Server"
            ServerNameTxBx.Text = "New Server"
            email.ReadOnly = False
            PasswordTxBx.ReadOnly = False
            Smtp.ReadOnly = False
            PortTxBx.ReadOnly = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btn_save_Click(sender As Object, e As EventArgs) Handles btn_save.Click
        Try
            ' All five boxes must be non-empty; a blank one only shows the warning and writes
            ' nothing.
            If ServerNameTxBx.Text <> "" And Smtp.Text <> "" And email.Text <> "" And PasswordTxBx.Text <> "" And PortTxBx.Text <> "" Then
                ' For example, saving "Work" writes ServerName\Work = "Work" plus a Work section
                ' with four values; saving under an existing name overwrites that profile.
                SaveSetting("EmailContacts", "ServerName", ServerNameTxBx.Text, ServerNameTxBx.Text)
                SaveSetting("EmailContacts", ServerNameTxBx.Text, "SmtpServer", Smtp.Text)
                SaveSetting("EmailContacts", ServerNameTxBx.Text, "UserName", email.Text)
                SaveSetting("EmailContacts", ServerNameTxBx.Text, "PassWord", PasswordTxBx.Text)
                SaveSetting("EmailContacts", ServerNameTxBx.Text, "Port", PortTxBx.Text)
                MsgBox("Saved Successfully", MsgBoxStyle.Information, "Saving....")
                btn_save.Enabled = False
                email.ReadOnly = True
                PasswordTxBx.ReadOnly = True
                Btn_edit.Enabled = True
                My.Settings.Save()
                ' The name is appended without a duplicate check; DropDown later rebuilds the list
                ' from storage.
                cbocontacts.Items.Add(ServerNameTxBx.Text)
                ' Selecting the new last entry reloads the fields from storage through
                ' SelectedIndexChanged.
                cbocontacts.SelectedIndex = cbocontacts.Items.Count - 1
            Else
                MessageBox.Show("Please fill in all fields before saving information!")
            End If

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each time the list opens it is rebuilt from storage, skipping empty names, so it reflects
    ''' every save and delete.
    ''' </summary>
    Private Sub cbocontacts_DropDown(sender As Object, e As EventArgs) Handles cbocontacts.DropDown
        Try
            MySettings = GetAllSettings("EmailContacts", "ServerName")
            cbocontacts.Items.Clear()
            If MySettings IsNot Nothing Then
                For intSettings1 = LBound(MySettings) To UBound(MySettings)
                    If MySettings(intSettings1, 1) <> "" Then cbocontacts.Items.Add(MySettings(intSettings1, 1))
                Next intSettings1
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the profile chosen in the combo under the value names the save writes. The name box
    ''' takes the chosen name first: Mono raises no TextChanged when a list-only combo's choice
    ''' changes (Windows raises it before this event), so the box still held the previous name.
    ''' </summary>
    Private Sub cbocontacts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbocontacts.SelectedIndexChanged

        Try
            ServerNameTxBx.Text = cbocontacts.Text
            If ServerNameTxBx.Text <> "" Then
                email.Text = GetSetting("EmailContacts", ServerNameTxBx.Text, "UserName", "")
                PasswordTxBx.Text = GetSetting("EmailContacts", ServerNameTxBx.Text, "PassWord", "")
                Smtp.Text = GetSetting("EmailContacts", ServerNameTxBx.Text, "SmtpServer", "")
                PortTxBx.Text = GetSetting("EmailContacts", ServerNameTxBx.Text, "Port", "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A second handler on the same event, so each selection change also updates the Edit and
    ''' Delete buttons.
    ''' </summary>
    Private Sub cbocontacts_SelectedIndexchanged_1(sender As Object, e As EventArgs) Handles cbocontacts.SelectedIndexChanged
        If cbocontacts.Text = "" Then
            Btn_del.Enabled = False
            Btn_edit.Enabled = False
        Else
            Btn_del.Enabled = True
            Btn_edit.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the combo text into the name box, which Save, Delete, Load and the field lookup all
    ''' use as the profile name.
    ''' </summary>
    Private Sub cbocontacts_textchanged_1(sender As Object, e As EventArgs) Handles cbocontacts.TextChanged
        ServerNameTxBx.Text = cbocontacts.Text
        If cbocontacts.Text = "" Then
            Btn_edit.Enabled = False
            Btn_del.Enabled = False
        Else
            Btn_edit.Enabled = True
            Btn_del.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unlocks the fields; saving afterwards overwrites the profile under the name in
    ''' ServerNameTxBx.
    ''' </summary>
    Private Sub Btn_edit_Click(sender As Object, e As EventArgs) Handles Btn_edit.Click
        btn_save.Enabled = True
        Btn_edit.Enabled = False
        email.ReadOnly = False
        PasswordTxBx.ReadOnly = False
        Smtp.ReadOnly = False
        PortTxBx.ReadOnly = False
    End Sub

    ''' <summary>
    ''' After a Yes, removes the name entry and the whole profile section; any error from
    ''' DeleteSetting is routed to the Catch block.
    ''' </summary>
    Private Sub Btn_del_Click(sender As Object, e As EventArgs) Handles Btn_del.Click
        Dim response As DialogResult
        response = MessageBox.Show("Are you sure you want to delete the selected server?", "Attention!", MessageBoxButtons.YesNo)
        If response = DialogResult.Yes Then
            If Not (String.IsNullOrEmpty(CBocontacts.Text) Or CBocontacts.Text = "") Then
                Try
                    DeleteSetting("EmailContacts", "ServerName", ServerNameTxBx.Text)
                    DeleteSetting("EmailContacts", ServerNameTxBx.Text)
                Catch
                    CBocontacts.Items.Remove(CBocontacts.SelectedItem)
                    If CBocontacts.Items.Count > 0 Then
                        CBocontacts.SelectedIndex = 0
                        ServerNameTxBx.Text = CBocontacts.SelectedItem
                        CBocontacts.SelectedIndex = -1
                        CBocontacts.SelectedIndex = 0
                    End If
                    MessageBox.Show("No Contacts to Delete")
                    Return
                End Try
                CBocontacts.Items.Remove(CBocontacts.SelectedItem)

                ' Moving the selection to -1 and back to 0 raises the change events again, so the
                ' fields and buttons refresh for the first remaining entry.
                If CBocontacts.Items.Count > 0 Then
                    CBocontacts.SelectedIndex = 0
                    CBocontacts.SelectedIndex = -1
                    CBocontacts.SelectedIndex = 0
                End If

                MsgBox("Deleted Successfully", MsgBoxStyle.Information, "deleting....")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles password masking; a green button background marks the password as visible.
    ''' </summary>
    Private Sub ShowPWBtn_Click(sender As Object, e As EventArgs) Handles ShowPWBtn.Click
        If PasswordTxBx.UseSystemPasswordChar Then
            ShowPWBtn.BackColor = Color.Green
            PasswordTxBx.UseSystemPasswordChar = False
        Else
            PasswordTxBx.UseSystemPasswordChar = True
            ShowPWBtn.BackColor = Color.Transparent
        End If
    End Sub

    ''' <summary>
    ''' Records the chosen name under Selected/Name, copies the four fields into Email1, then
    ''' closes; an empty name box leaves the window open and changes nothing.
    ''' </summary>
    Private Sub Btn_load_Click(sender As Object, e As EventArgs) Handles Btn_load.Click
        If Not (String.IsNullOrEmpty(ServerNameTxBx.Text) Or ServerNameTxBx.Text = "") Then
            SaveSetting("EmailContacts", "Selected", "Name", ServerNameTxBx.Text)
            Email1.ServerSmtpTxtBx.Text = Smtp.Text
            Email1.ServerEmailAddrTxtBx.Text = email.Text
            Email1.ServerPWTxtBx.Text = PasswordTxBx.Text
            Email1.PortTxBx.Text = PortTxBx.Text

            Close()
            Dispose()
        End If
    End Sub
End Class
