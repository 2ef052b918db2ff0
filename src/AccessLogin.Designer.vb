<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AccessLogin
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        PasswordLbl = New Label()
        PasswordTxBx = New TextBox()
        OKBtn = New Button()
        CancelBtn = New Button()
        SuspendLayout()
        PasswordLbl.AutoSize = True
        PasswordLbl.Location = New Point(12, 12)
        PasswordLbl.Name = "PasswordLbl"
        PasswordLbl.Text = "Access database password:"
        PasswordTxBx.Location = New Point(12, 36)
        PasswordTxBx.Name = "PasswordTxBx"
        PasswordTxBx.Size = New Size(260, 23)
        PasswordTxBx.UseSystemPasswordChar = True
        OKBtn.Location = New Point(116, 72)
        OKBtn.Name = "OKBtn"
        OKBtn.Size = New Size(75, 30)
        OKBtn.Text = "OK"
        CancelBtn.Location = New Point(197, 72)
        CancelBtn.Name = "CancelBtn"
        CancelBtn.Size = New Size(75, 30)
        CancelBtn.Text = "Cancel"
        AcceptButton = OKBtn
        CancelButton = CancelBtn
        ClientSize = New Size(284, 114)
        Controls.Add(PasswordLbl)
        Controls.Add(PasswordTxBx)
        Controls.Add(OKBtn)
        Controls.Add(CancelBtn)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Name = "AccessLogin"
        Text = "Access Database Login"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents PasswordLbl As System.Windows.Forms.Label
    Friend WithEvents PasswordTxBx As System.Windows.Forms.TextBox
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
End Class
