<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FTPLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FTPLogin))
        FTPSiteLbl = New Label()
        UserNameLbl = New Label()
        PasswordLbl = New Label()
        FTPSiteTxBx = New TextBox()
        FTPUserNameTxBx = New TextBox()
        FTPPasswordTxBx = New TextBox()
        ReturnBtn = New Button()
        Label1 = New Label()
        PortTxBx = New TextBox()
        PortLbl = New Label()
        SuspendLayout()
        ' 
        ' FTPSiteLbl
        ' 
        FTPSiteLbl.AutoSize = True
        FTPSiteLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FTPSiteLbl.Location = New Point(9, 43)
        FTPSiteLbl.Margin = New Padding(2, 0, 2, 0)
        FTPSiteLbl.Name = "FTPSiteLbl"
        FTPSiteLbl.Size = New Size(90, 15)
        FTPSiteLbl.TabIndex = 0
        FTPSiteLbl.Text = "FTP Site Address:"
        ' 
        ' UserNameLbl
        ' 
        UserNameLbl.AutoSize = True
        UserNameLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UserNameLbl.Location = New Point(26, 113)
        UserNameLbl.Margin = New Padding(2, 0, 2, 0)
        UserNameLbl.Name = "UserNameLbl"
        UserNameLbl.Size = New Size(57, 15)
        UserNameLbl.TabIndex = 1
        UserNameLbl.Text = "Username:"
        ' 
        ' PasswordLbl
        ' 
        PasswordLbl.AutoSize = True
        PasswordLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PasswordLbl.Location = New Point(26, 145)
        PasswordLbl.Margin = New Padding(2, 0, 2, 0)
        PasswordLbl.Name = "PasswordLbl"
        PasswordLbl.Size = New Size(54, 15)
        PasswordLbl.TabIndex = 2
        PasswordLbl.Text = "Password:"
        ' 
        ' FTPSiteTxBx
        ' 
        FTPSiteTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FTPSiteTxBx.Location = New Point(122, 39)
        FTPSiteTxBx.Margin = New Padding(2)
        FTPSiteTxBx.Name = "FTPSiteTxBx"
        FTPSiteTxBx.Size = New Size(306, 22)
        FTPSiteTxBx.TabIndex = 3
        ' 
        ' FTPUserNameTxBx
        ' 
        FTPUserNameTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FTPUserNameTxBx.Location = New Point(122, 113)
        FTPUserNameTxBx.Margin = New Padding(2)
        FTPUserNameTxBx.Name = "FTPUserNameTxBx"
        FTPUserNameTxBx.Size = New Size(150, 22)
        FTPUserNameTxBx.TabIndex = 4
        ' 
        ' FTPPasswordTxBx
        ' 
        FTPPasswordTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FTPPasswordTxBx.Location = New Point(122, 143)
        FTPPasswordTxBx.Margin = New Padding(2)
        FTPPasswordTxBx.Name = "FTPPasswordTxBx"
        FTPPasswordTxBx.Size = New Size(150, 22)
        FTPPasswordTxBx.TabIndex = 5
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(172, 227)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 6
        ReturnBtn.Text = "Save and Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = SystemColors.Info
        Label1.BorderStyle = BorderStyle.FixedSingle
        Label1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(122, 76)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(199, 18)
        Label1.TabIndex = 7
        Label1.Text = "Example: ftp://ftp.myftpsite.com/"
        ' 
        ' PortTxBx
        ' 
        PortTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PortTxBx.Location = New Point(122, 190)
        PortTxBx.Margin = New Padding(2)
        PortTxBx.Name = "PortTxBx"
        PortTxBx.Size = New Size(48, 22)
        PortTxBx.TabIndex = 11
        PortTxBx.Text = "21"
        ' 
        ' PortLbl
        ' 
        PortLbl.AutoSize = True
        PortLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PortLbl.Location = New Point(26, 194)
        PortLbl.Margin = New Padding(2, 0, 2, 0)
        PortLbl.Name = "PortLbl"
        PortLbl.Size = New Size(71, 15)
        PortLbl.TabIndex = 10
        PortLbl.Text = "Port Number:"
        ' 
        ' FTPLogin
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(436, 308)
        Controls.Add(PortTxBx)
        Controls.Add(PortLbl)
        Controls.Add(Label1)
        Controls.Add(ReturnBtn)
        Controls.Add(FTPPasswordTxBx)
        Controls.Add(FTPUserNameTxBx)
        Controls.Add(FTPSiteTxBx)
        Controls.Add(PasswordLbl)
        Controls.Add(UserNameLbl)
        Controls.Add(FTPSiteLbl)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        Name = "FTPLogin"
        Text = "FTP Login Information"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents FTPSiteLbl As Label
    Friend WithEvents UserNameLbl As Label
    Friend WithEvents PasswordLbl As Label
    Friend WithEvents FTPSiteTxBx As TextBox
    Friend WithEvents FTPUserNameTxBx As TextBox
    Friend WithEvents FTPPasswordTxBx As TextBox
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents PortTxBx As TextBox
    Friend WithEvents PortLbl As Label
End Class
