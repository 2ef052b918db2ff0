<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Email1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ServerSmtpLbl = New Label()
        ServerSmtpTxtBx = New TextBox()
        PortLbl = New Label()
        PortTxBx = New TextBox()
        ServerEmailAddrLbl = New Label()
        ServerEmailAddrTxtBx = New TextBox()
        ServerPWLbl = New Label()
        ServerPWTxtBx = New TextBox()
        ToAddrLbl = New Label()
        ToAddrTxtBx = New TextBox()
        SslCkBx = New CheckBox()
        EmailAlarmCkBx = New CheckBox()
        SMSAlarmCkBx = New CheckBox()
        EmailProfileCkBx = New CheckBox()
        SMSProfileCkBx = New CheckBox()
        ServersBtn = New Button()
        ReturnBtn = New Button()
        SuspendLayout()
        ServerSmtpLbl.AutoSize = True
        ServerSmtpLbl.Location = New Point(12, 15)
        ServerSmtpLbl.Text = "SMTP server:"
        ServerSmtpLbl.Name = "ServerSmtpLbl"
        ServerSmtpTxtBx.Location = New Point(120, 12)
        ServerSmtpTxtBx.Size = New Size(250, 23)
        ServerSmtpTxtBx.Name = "ServerSmtpTxtBx"
        PortLbl.AutoSize = True
        PortLbl.Location = New Point(12, 45)
        PortLbl.Text = "Port:"
        PortLbl.Name = "PortLbl"
        PortTxBx.Location = New Point(120, 42)
        PortTxBx.Size = New Size(250, 23)
        PortTxBx.Name = "PortTxBx"
        ServerEmailAddrLbl.AutoSize = True
        ServerEmailAddrLbl.Location = New Point(12, 75)
        ServerEmailAddrLbl.Text = "Sender address:"
        ServerEmailAddrLbl.Name = "ServerEmailAddrLbl"
        ServerEmailAddrTxtBx.Location = New Point(120, 72)
        ServerEmailAddrTxtBx.Size = New Size(250, 23)
        ServerEmailAddrTxtBx.Name = "ServerEmailAddrTxtBx"
        ServerPWLbl.AutoSize = True
        ServerPWLbl.Location = New Point(12, 105)
        ServerPWLbl.Text = "Password:"
        ServerPWLbl.Name = "ServerPWLbl"
        ServerPWTxtBx.Location = New Point(120, 102)
        ServerPWTxtBx.Size = New Size(250, 23)
        ServerPWTxtBx.UseSystemPasswordChar = True
        ServerPWTxtBx.Name = "ServerPWTxtBx"
        ToAddrLbl.AutoSize = True
        ToAddrLbl.Location = New Point(12, 135)
        ToAddrLbl.Text = "Send to:"
        ToAddrLbl.Name = "ToAddrLbl"
        ToAddrTxtBx.Location = New Point(120, 132)
        ToAddrTxtBx.Size = New Size(250, 23)
        ToAddrTxtBx.Name = "ToAddrTxtBx"
        SslCkBx.AutoSize = True
        SslCkBx.Location = New Point(120, 162)
        SslCkBx.Text = "Use SSL"
        SslCkBx.Name = "SslCkBx"
        EmailAlarmCkBx.AutoSize = True
        EmailAlarmCkBx.Location = New Point(12, 192)
        EmailAlarmCkBx.Text = "E-mail on alarm"
        EmailAlarmCkBx.Name = "EmailAlarmCkBx"
        SMSAlarmCkBx.AutoSize = True
        SMSAlarmCkBx.Location = New Point(200, 192)
        SMSAlarmCkBx.Text = "SMS on alarm"
        SMSAlarmCkBx.Name = "SMSAlarmCkBx"
        EmailProfileCkBx.AutoSize = True
        EmailProfileCkBx.Location = New Point(12, 218)
        EmailProfileCkBx.Text = "E-mail at end of profile"
        EmailProfileCkBx.Name = "EmailProfileCkBx"
        SMSProfileCkBx.AutoSize = True
        SMSProfileCkBx.Location = New Point(200, 218)
        SMSProfileCkBx.Text = "SMS at end of profile"
        SMSProfileCkBx.Name = "SMSProfileCkBx"
        ServersBtn.Location = New Point(120, 250)
        ServersBtn.Size = New Size(110, 30)
        ServersBtn.Text = "Servers..."
        ServersBtn.Name = "ServersBtn"
        ReturnBtn.Location = New Point(260, 250)
        ReturnBtn.Size = New Size(110, 30)
        ReturnBtn.Text = "Return"
        ReturnBtn.Name = "ReturnBtn"
        ClientSize = New Size(384, 292)
        Controls.Add(ServerSmtpLbl)
        Controls.Add(ServerSmtpTxtBx)
        Controls.Add(PortLbl)
        Controls.Add(PortTxBx)
        Controls.Add(ServerEmailAddrLbl)
        Controls.Add(ServerEmailAddrTxtBx)
        Controls.Add(ServerPWLbl)
        Controls.Add(ServerPWTxtBx)
        Controls.Add(ToAddrLbl)
        Controls.Add(ToAddrTxtBx)
        Controls.Add(SslCkBx)
        Controls.Add(EmailAlarmCkBx)
        Controls.Add(SMSAlarmCkBx)
        Controls.Add(EmailProfileCkBx)
        Controls.Add(SMSProfileCkBx)
        Controls.Add(ServersBtn)
        Controls.Add(ReturnBtn)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "Email1"
        Text = "E-mail Notifications"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents ServerSmtpLbl As System.Windows.Forms.Label
    Friend WithEvents ServerSmtpTxtBx As System.Windows.Forms.TextBox
    Friend WithEvents PortLbl As System.Windows.Forms.Label
    Friend WithEvents PortTxBx As System.Windows.Forms.TextBox
    Friend WithEvents ServerEmailAddrLbl As System.Windows.Forms.Label
    Friend WithEvents ServerEmailAddrTxtBx As System.Windows.Forms.TextBox
    Friend WithEvents ServerPWLbl As System.Windows.Forms.Label
    Friend WithEvents ServerPWTxtBx As System.Windows.Forms.TextBox
    Friend WithEvents ToAddrLbl As System.Windows.Forms.Label
    Friend WithEvents ToAddrTxtBx As System.Windows.Forms.TextBox
    Friend WithEvents SslCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents EmailAlarmCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents SMSAlarmCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents EmailProfileCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents SMSProfileCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents ServersBtn As System.Windows.Forms.Button
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
End Class
