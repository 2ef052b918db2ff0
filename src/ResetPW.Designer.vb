<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResetPW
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResetPW))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UserRoleLbl = New System.Windows.Forms.Label()
        Me.RoleCmboBx = New System.Windows.Forms.ComboBox()
        Me.ShowPWBtn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ConfirmPWTxBx = New System.Windows.Forms.TextBox()
        Me.FullNameTxBx = New System.Windows.Forms.TextBox()
        Me.FullNameLbl = New System.Windows.Forms.Label()
        Me.PinLbl = New System.Windows.Forms.Label()
        Me.PinTxBx = New System.Windows.Forms.TextBox()
        Me.PWLbl = New System.Windows.Forms.Label()
        Me.PWTxBx = New System.Windows.Forms.TextBox()
        Me.UserNameTxBx = New System.Windows.Forms.TextBox()
        Me.UserNameLbl = New System.Windows.Forms.Label()
        Me.SubmitBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UserRoleLbl)
        Me.GroupBox1.Controls.Add(Me.RoleCmboBx)
        Me.GroupBox1.Controls.Add(Me.ShowPWBtn)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ConfirmPWTxBx)
        Me.GroupBox1.Controls.Add(Me.FullNameTxBx)
        Me.GroupBox1.Controls.Add(Me.FullNameLbl)
        Me.GroupBox1.Controls.Add(Me.PinLbl)
        Me.GroupBox1.Controls.Add(Me.PinTxBx)
        Me.GroupBox1.Controls.Add(Me.PWLbl)
        Me.GroupBox1.Controls.Add(Me.PWTxBx)
        Me.GroupBox1.Controls.Add(Me.UserNameTxBx)
        Me.GroupBox1.Controls.Add(Me.UserNameLbl)
        Me.GroupBox1.Controls.Add(Me.SubmitBtn)
        Me.GroupBox1.Location = New System.Drawing.Point(20, 13)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(2)
        Me.GroupBox1.Size = New System.Drawing.Size(400, 462)
        Me.GroupBox1.TabIndex = 19
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Edit User"
        '
        'UserRoleLbl
        '
        Me.UserRoleLbl.AutoSize = True
        Me.UserRoleLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserRoleLbl.Location = New System.Drawing.Point(31, 280)
        Me.UserRoleLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.UserRoleLbl.Name = "UserRoleLbl"
        Me.UserRoleLbl.Size = New System.Drawing.Size(94, 26)
        Me.UserRoleLbl.TabIndex = 16
        Me.UserRoleLbl.Text = "User Role:"
        '
        'RoleCmboBx
        '
        Me.RoleCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RoleCmboBx.FormattingEnabled = True
        Me.RoleCmboBx.Items.AddRange(New Object() {"Operator", "Technician", "Supervisor"})
        Me.RoleCmboBx.Location = New System.Drawing.Point(144, 276)
        Me.RoleCmboBx.Margin = New System.Windows.Forms.Padding(2)
        Me.RoleCmboBx.Name = "RoleCmboBx"
        Me.RoleCmboBx.Size = New System.Drawing.Size(136, 34)
        Me.RoleCmboBx.TabIndex = 15
        '
        'ShowPWBtn
        '
        Me.ShowPWBtn.BackColor = System.Drawing.Color.Transparent
        Me.ShowPWBtn.Image = CType(resources.GetObject("ShowPWBtn.Image"), System.Drawing.Image)
        Me.ShowPWBtn.Location = New System.Drawing.Point(306, 155)
        Me.ShowPWBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ShowPWBtn.Name = "ShowPWBtn"
        Me.ShowPWBtn.Size = New System.Drawing.Size(68, 84)
        Me.ShowPWBtn.TabIndex = 14
        Me.ShowPWBtn.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(31, 198)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 52)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Confirm " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Password:"
        '
        'ConfirmPWTxBx
        '
        Me.ConfirmPWTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmPWTxBx.Location = New System.Drawing.Point(142, 217)
        Me.ConfirmPWTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ConfirmPWTxBx.MaxLength = 12
        Me.ConfirmPWTxBx.Name = "ConfirmPWTxBx"
        Me.ConfirmPWTxBx.Size = New System.Drawing.Size(140, 33)
        Me.ConfirmPWTxBx.TabIndex = 3
        Me.ConfirmPWTxBx.UseSystemPasswordChar = True
        '
        'FullNameTxBx
        '
        Me.FullNameTxBx.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FullNameTxBx.Location = New System.Drawing.Point(143, 20)
        Me.FullNameTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.FullNameTxBx.MaxLength = 20
        Me.FullNameTxBx.Name = "FullNameTxBx"
        Me.FullNameTxBx.ReadOnly = True
        Me.FullNameTxBx.Size = New System.Drawing.Size(231, 29)
        Me.FullNameTxBx.TabIndex = 0
        '
        'FullNameLbl
        '
        Me.FullNameLbl.AutoSize = True
        Me.FullNameLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FullNameLbl.Location = New System.Drawing.Point(31, 23)
        Me.FullNameLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.FullNameLbl.Name = "FullNameLbl"
        Me.FullNameLbl.Size = New System.Drawing.Size(97, 26)
        Me.FullNameLbl.TabIndex = 10
        Me.FullNameLbl.Text = "Full Name:"
        '
        'PinLbl
        '
        Me.PinLbl.AutoSize = True
        Me.PinLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinLbl.Location = New System.Drawing.Point(79, 340)
        Me.PinLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PinLbl.Name = "PinLbl"
        Me.PinLbl.Size = New System.Drawing.Size(45, 26)
        Me.PinLbl.TabIndex = 7
        Me.PinLbl.Text = "PIN:"
        '
        'PinTxBx
        '
        Me.PinTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PinTxBx.Location = New System.Drawing.Point(142, 338)
        Me.PinTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PinTxBx.MaxLength = 4
        Me.PinTxBx.Name = "PinTxBx"
        Me.PinTxBx.Size = New System.Drawing.Size(63, 33)
        Me.PinTxBx.TabIndex = 5
        '
        'PWLbl
        '
        Me.PWLbl.AutoSize = True
        Me.PWLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PWLbl.Location = New System.Drawing.Point(35, 155)
        Me.PWLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PWLbl.Name = "PWLbl"
        Me.PWLbl.Size = New System.Drawing.Size(95, 26)
        Me.PWLbl.TabIndex = 3
        Me.PWLbl.Text = "Password:"
        '
        'PWTxBx
        '
        Me.PWTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PWTxBx.Location = New System.Drawing.Point(142, 152)
        Me.PWTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PWTxBx.MaxLength = 12
        Me.PWTxBx.Name = "PWTxBx"
        Me.PWTxBx.Size = New System.Drawing.Size(140, 33)
        Me.PWTxBx.TabIndex = 2
        Me.PWTxBx.Text = "Password"
        Me.PWTxBx.UseSystemPasswordChar = True
        '
        'UserNameTxBx
        '
        Me.UserNameTxBx.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameTxBx.Location = New System.Drawing.Point(143, 72)
        Me.UserNameTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.UserNameTxBx.MaxLength = 15
        Me.UserNameTxBx.Name = "UserNameTxBx"
        Me.UserNameTxBx.ReadOnly = True
        Me.UserNameTxBx.Size = New System.Drawing.Size(176, 29)
        Me.UserNameTxBx.TabIndex = 1
        '
        'UserNameLbl
        '
        Me.UserNameLbl.AutoSize = True
        Me.UserNameLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNameLbl.Location = New System.Drawing.Point(3, 74)
        Me.UserNameLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.UserNameLbl.Name = "UserNameLbl"
        Me.UserNameLbl.Size = New System.Drawing.Size(130, 26)
        Me.UserNameLbl.TabIndex = 1
        Me.UserNameLbl.Text = "User Name ID:"
        '
        'SubmitBtn
        '
        Me.SubmitBtn.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubmitBtn.Location = New System.Drawing.Point(264, 376)
        Me.SubmitBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.SubmitBtn.Name = "SubmitBtn"
        Me.SubmitBtn.Size = New System.Drawing.Size(122, 66)
        Me.SubmitBtn.TabIndex = 9
        Me.SubmitBtn.Text = "Save User"
        Me.SubmitBtn.UseVisualStyleBackColor = True
        '
        'ResetPW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 519)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ResetPW"
        Me.Text = "Edit User Permissions"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ShowPWBtn As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ConfirmPWTxBx As System.Windows.Forms.TextBox
    Friend WithEvents FullNameTxBx As System.Windows.Forms.TextBox
    Friend WithEvents FullNameLbl As System.Windows.Forms.Label
    Friend WithEvents PinLbl As System.Windows.Forms.Label
    Friend WithEvents PinTxBx As System.Windows.Forms.TextBox
    Friend WithEvents PWLbl As System.Windows.Forms.Label
    Friend WithEvents PWTxBx As System.Windows.Forms.TextBox
    Friend WithEvents UserNameTxBx As System.Windows.Forms.TextBox
    Friend WithEvents UserNameLbl As System.Windows.Forms.Label
    Friend WithEvents SubmitBtn As System.Windows.Forms.Button
    Friend WithEvents UserRoleLbl As System.Windows.Forms.Label
    Friend WithEvents RoleCmboBx As System.Windows.Forms.ComboBox
End Class
