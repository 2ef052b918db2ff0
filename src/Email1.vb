''' <summary>
''' E-mail notification settings: the SMTP server, sender address, password and port (filled from
''' the server profile chosen in Emailaddr, kept under "EmailContacts" in the settings store) and
''' the recipients, separated by commas or semicolons. With no profile chosen the server is this
''' machine (127.0.0.1, port 25). Email.Send reads these boxes.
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
    End Sub

    Private Sub ServersBtn_Click(sender As Object, e As EventArgs) Handles ServersBtn.Click
        Emailaddr.ShowDialog()
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        SaveSetting("EmailContacts", "Email1", "To", ToAddrTxtBx.Text)
        SaveSetting("EmailContacts", "Email1", "EnableSsl", SslCkBx.Checked.ToString())
        Hide()
    End Sub
End Class
