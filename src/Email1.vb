''' <summary>
''' E-mail notification settings: the SMTP server, sender address, password and port (filled from
''' the server profile chosen in Emailaddr, kept under "EmailContacts" in the settings store) and
''' the recipients, separated by commas or semicolons. With no profile chosen the server is this
''' machine (127.0.0.1, port 25). Email.Send reads these boxes. The four check boxes are the
''' Menus flags that turn alarm and end-of-profile notices on, kept in SettingsF4TM.XML.
''' </summary>
Public Class Email1
    Public Sub New()
        InitializeComponent()
        Dim profile As String = GetSetting("EmailContacts", "Selected", "Name", "")
        If profile <> "" Then
            ServerSmtpTxtBx.Text = GetSetting("EmailContacts", profile, "SmtpServer", "")
            ServerEmailAddrTxtBx.Text = GetSetting("EmailContacts", profile, "UserName", "")
            ServerPWTxtBx.Text = GetSetting("EmailContacts", profile, "PassWord", "")
            PortTxBx.Text = GetSetting("EmailContacts", profile, "Port", "")
        End If
        If ServerSmtpTxtBx.Text = "" Then ServerSmtpTxtBx.Text = "127.0.0.1"
        If PortTxBx.Text = "" Then PortTxBx.Text = "25"
        ToAddrTxtBx.Text = GetSetting("EmailContacts", "Email1", "To", "")
        SslCkBx.Checked = CBool(GetSetting("EmailContacts", "Email1", "EnableSsl", "False"))
        EmailAlarmCkBx.Checked = MainStartup.Menus.EmailAlarm
        SMSAlarmCkBx.Checked = MainStartup.Menus.SMSAlarm
        EmailProfileCkBx.Checked = MainStartup.Menus.EmailProfile
        SMSProfileCkBx.Checked = MainStartup.Menus.SMSProfile
    End Sub

    Private Sub ServersBtn_Click(sender As Object, e As EventArgs) Handles ServersBtn.Click
        Emailaddr.ShowDialog()
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        SaveSetting("EmailContacts", "Email1", "To", ToAddrTxtBx.Text)
        SaveSetting("EmailContacts", "Email1", "EnableSsl", SslCkBx.Checked.ToString())
        MainStartup.Menus.EmailAlarm = EmailAlarmCkBx.Checked
        MainStartup.Menus.SMSAlarm = SMSAlarmCkBx.Checked
        MainStartup.Menus.EmailProfile = EmailProfileCkBx.Checked
        MainStartup.Menus.SMSProfile = SMSProfileCkBx.Checked
        Dim settingsFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView", "Settings", "SettingsF4TM.XML")
        If File1.SaveXML(settingsFile, MainStartup.Menus, GetType(MenuMgr)) = False Then
            MessageBox.Show("Error Saving XML File")
        End If
        Hide()
    End Sub
End Class
