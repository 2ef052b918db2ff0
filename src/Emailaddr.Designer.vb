<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Emailaddr
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Emailaddr))
        Btn_edit = New Button()
        Label6 = New Label()
        Label5 = New Label()
        CreateServerBtn = New Button()
        Label3 = New Label()
        Label2 = New Label()
        Btn_del = New Button()
        btn_save = New Button()
        PasswordTxBx = New TextBox()
        email = New TextBox()
        Label1 = New Label()
        cbocontacts = New ComboBox()
        Label8 = New Label()
        Smtp = New TextBox()
        ServerNameTxBx = New TextBox()
        ShowPWBtn = New Button()
        Btn_load = New Button()
        PortLbl = New Label()
        PortTxBx = New TextBox()
        SuspendLayout()
        ' 
        ' Btn_edit
        ' 
        Btn_edit.BackColor = SystemColors.Control
        Btn_edit.Enabled = False
        Btn_edit.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_edit.Location = New Point(127, 414)
        Btn_edit.Name = "Btn_edit"
        Btn_edit.Size = New Size(122, 61)
        Btn_edit.TabIndex = 72
        Btn_edit.Text = "Edit Server"
        Btn_edit.UseVisualStyleBackColor = True
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label6.ForeColor = Color.Navy
        Label6.Location = New Point(10, 138)
        Label6.Name = "Label6"
        Label6.Size = New Size(117, 21)
        Label6.TabIndex = 71
        Label6.Text = "Server Name :"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label5.ForeColor = Color.Navy
        Label5.Location = New Point(183, 69)
        Label5.Name = "Label5"
        Label5.Size = New Size(148, 21)
        Label5.TabIndex = 70
        Label5.Text = "Or Select a Server"
        ' 
        ' CreateServerBtn
        ' 
        CreateServerBtn.BackColor = SystemColors.Control
        CreateServerBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CreateServerBtn.Location = New Point(44, 55)
        CreateServerBtn.Name = "CreateServerBtn"
        CreateServerBtn.Size = New Size(122, 61)
        CreateServerBtn.TabIndex = 69
        CreateServerBtn.Text = "Create New Server"
        CreateServerBtn.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.Navy
        Label3.Location = New Point(43, 229)
        Label3.Name = "Label3"
        Label3.Size = New Size(89, 21)
        Label3.TabIndex = 61
        Label3.Text = "Password :"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.Navy
        Label2.Location = New Point(82, 195)
        Label2.Name = "Label2"
        Label2.Size = New Size(57, 21)
        Label2.TabIndex = 60
        Label2.Text = "Email :"
        ' 
        ' Btn_del
        ' 
        Btn_del.BackColor = SystemColors.Control
        Btn_del.Enabled = False
        Btn_del.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_del.Location = New Point(290, 341)
        Btn_del.Name = "Btn_del"
        Btn_del.Size = New Size(122, 61)
        Btn_del.TabIndex = 59
        Btn_del.Text = "Delete Server"
        Btn_del.UseVisualStyleBackColor = True
        ' 
        ' btn_save
        ' 
        btn_save.BackColor = SystemColors.Control
        btn_save.Enabled = False
        btn_save.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        btn_save.Location = New Point(127, 341)
        btn_save.Name = "btn_save"
        btn_save.Size = New Size(122, 61)
        btn_save.TabIndex = 57
        btn_save.Text = "Save Server"
        btn_save.UseVisualStyleBackColor = True
        ' 
        ' PasswordTxBx
        ' 
        PasswordTxBx.BackColor = Color.White
        PasswordTxBx.BorderStyle = BorderStyle.FixedSingle
        PasswordTxBx.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PasswordTxBx.Location = New Point(177, 227)
        PasswordTxBx.Name = "PasswordTxBx"
        PasswordTxBx.ReadOnly = True
        PasswordTxBx.Size = New Size(278, 29)
        PasswordTxBx.TabIndex = 56
        PasswordTxBx.UseSystemPasswordChar = True
        ' 
        ' email
        ' 
        email.BackColor = Color.White
        email.BorderStyle = BorderStyle.FixedSingle
        email.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        email.Location = New Point(177, 191)
        email.Name = "email"
        email.ReadOnly = True
        email.Size = New Size(278, 29)
        email.TabIndex = 55
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold Or FontStyle.Underline, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.Navy
        Label1.Location = New Point(34, 14)
        Label1.Name = "Label1"
        Label1.Size = New Size(82, 28)
        Label1.TabIndex = 54
        Label1.Text = "Server:"
        ' 
        ' cbocontacts
        ' 
        cbocontacts.DropDownStyle = ComboBoxStyle.DropDownList
        cbocontacts.Font = New Font("Tahoma", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        cbocontacts.FormattingEnabled = True
        cbocontacts.Location = New Point(134, 14)
        cbocontacts.MaxLength = 15
        cbocontacts.Name = "cbocontacts"
        cbocontacts.Size = New Size(278, 27)
        cbocontacts.TabIndex = 53
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(21, 264)
        Label8.Name = "Label8"
        Label8.Size = New Size(113, 21)
        Label8.TabIndex = 74
        Label8.Text = "SMTP Server:"
        ' 
        ' Smtp
        ' 
        Smtp.BackColor = Color.White
        Smtp.BorderStyle = BorderStyle.FixedSingle
        Smtp.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Smtp.Location = New Point(177, 262)
        Smtp.Name = "Smtp"
        Smtp.ReadOnly = True
        Smtp.Size = New Size(278, 29)
        Smtp.TabIndex = 73
        ' 
        ' ServerNameTxBx
        ' 
        ServerNameTxBx.BorderStyle = BorderStyle.FixedSingle
        ServerNameTxBx.Font = New Font("Microsoft Sans Serif", 13.8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ServerNameTxBx.Location = New Point(177, 138)
        ServerNameTxBx.Margin = New Padding(2)
        ServerNameTxBx.Name = "ServerNameTxBx"
        ServerNameTxBx.Size = New Size(278, 28)
        ServerNameTxBx.TabIndex = 75
        ' 
        ' ShowPWBtn
        ' 
        ShowPWBtn.BackColor = Color.Transparent
        ShowPWBtn.Image = CType(resources.GetObject("ShowPWBtn.Image"), Image)
        ShowPWBtn.Location = New Point(469, 214)
        ShowPWBtn.Margin = New Padding(2)
        ShowPWBtn.Name = "ShowPWBtn"
        ShowPWBtn.Size = New Size(58, 58)
        ShowPWBtn.TabIndex = 76
        ShowPWBtn.UseVisualStyleBackColor = False
        ' 
        ' Btn_load
        ' 
        Btn_load.BackColor = SystemColors.Control
        Btn_load.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Btn_load.Location = New Point(290, 414)
        Btn_load.Name = "Btn_load"
        Btn_load.Size = New Size(122, 61)
        Btn_load.TabIndex = 77
        Btn_load.Text = "Load Server" & vbCrLf & "And Exit"
        Btn_load.UseVisualStyleBackColor = True
        ' 
        ' PortLbl
        ' 
        PortLbl.AutoSize = True
        PortLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PortLbl.ForeColor = Color.Navy
        PortLbl.Location = New Point(21, 301)
        PortLbl.Name = "PortLbl"
        PortLbl.Size = New Size(102, 21)
        PortLbl.TabIndex = 79
        PortLbl.Text = "Port Server:"
        ' 
        ' PortTxBx
        ' 
        PortTxBx.BackColor = Color.White
        PortTxBx.BorderStyle = BorderStyle.FixedSingle
        PortTxBx.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PortTxBx.Location = New Point(177, 299)
        PortTxBx.Name = "PortTxBx"
        PortTxBx.ReadOnly = True
        PortTxBx.Size = New Size(278, 29)
        PortTxBx.TabIndex = 78
        ' 
        ' Emailaddr
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        BackColor = Color.White
        ClientSize = New Size(537, 483)
        Controls.Add(PortLbl)
        Controls.Add(PortTxBx)
        Controls.Add(Btn_load)
        Controls.Add(ShowPWBtn)
        Controls.Add(ServerNameTxBx)
        Controls.Add(Label8)
        Controls.Add(Smtp)
        Controls.Add(Btn_edit)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(CreateServerBtn)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Btn_del)
        Controls.Add(btn_save)
        Controls.Add(PasswordTxBx)
        Controls.Add(email)
        Controls.Add(Label1)
        Controls.Add(cbocontacts)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximumSize = New Size(554, 522)
        Name = "Emailaddr"
        Text = "Email Contacts"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Btn_edit As Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CreateServerBtn As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Btn_del As System.Windows.Forms.Button
    Friend WithEvents btn_save As System.Windows.Forms.Button
    Friend WithEvents PasswordTxBx As System.Windows.Forms.TextBox
    Friend WithEvents email As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbocontacts As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Smtp As System.Windows.Forms.TextBox
    Friend WithEvents ServerNameTxBx As TextBox
    Friend WithEvents ShowPWBtn As Button
    Friend WithEvents Btn_load As Button
    Friend WithEvents PortLbl As Label
    Friend WithEvents PortTxBx As TextBox
End Class
