<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ElectronicSignature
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ElectronicSignature))
        AcceptRBtn = New RadioButton()
        RejectRBtn = New RadioButton()
        MeaningTxBx = New RichTextBox()
        MeaningLbl = New Label()
        UserNameLbl = New Label()
        PasswordLbl = New Label()
        PINLbl = New Label()
        UserNameTxBx = New TextBox()
        PasswordTxBx = New TextBox()
        PINTxBx = New TextBox()
        SignBtn = New Button()
        CancelBtn = New Button()
        ShowPWBtn = New Button()
        SuspendLayout()
        ' 
        ' AcceptRBtn
        ' 
        AcceptRBtn.AutoSize = True
        AcceptRBtn.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AcceptRBtn.Location = New Point(9, 27)
        AcceptRBtn.Margin = New Padding(2)
        AcceptRBtn.Name = "AcceptRBtn"
        AcceptRBtn.Size = New Size(113, 20)
        AcceptRBtn.TabIndex = 0
        AcceptRBtn.TabStop = True
        AcceptRBtn.Text = "Accept changes"
        AcceptRBtn.UseVisualStyleBackColor = True
        ' 
        ' RejectRBtn
        ' 
        RejectRBtn.AutoSize = True
        RejectRBtn.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RejectRBtn.Location = New Point(9, 62)
        RejectRBtn.Margin = New Padding(2)
        RejectRBtn.Name = "RejectRBtn"
        RejectRBtn.Size = New Size(110, 20)
        RejectRBtn.TabIndex = 1
        RejectRBtn.TabStop = True
        RejectRBtn.Text = "Reject changes"
        RejectRBtn.UseVisualStyleBackColor = True
        ' 
        ' MeaningTxBx
        ' 
        MeaningTxBx.Location = New Point(15, 153)
        MeaningTxBx.Margin = New Padding(2)
        MeaningTxBx.Name = "MeaningTxBx"
        MeaningTxBx.Size = New Size(289, 131)
        MeaningTxBx.TabIndex = 2
        MeaningTxBx.Text = ""
        ' 
        ' MeaningLbl
        ' 
        MeaningLbl.AutoSize = True
        MeaningLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MeaningLbl.Location = New Point(15, 133)
        MeaningLbl.Margin = New Padding(2, 0, 2, 0)
        MeaningLbl.Name = "MeaningLbl"
        MeaningLbl.Size = New Size(116, 16)
        MeaningLbl.TabIndex = 3
        MeaningLbl.Text = "Meaning of change:"
        ' 
        ' UserNameLbl
        ' 
        UserNameLbl.AutoSize = True
        UserNameLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UserNameLbl.Location = New Point(15, 333)
        UserNameLbl.Margin = New Padding(2, 0, 2, 0)
        UserNameLbl.Name = "UserNameLbl"
        UserNameLbl.Size = New Size(68, 16)
        UserNameLbl.TabIndex = 4
        UserNameLbl.Text = "Username:"
        ' 
        ' PasswordLbl
        ' 
        PasswordLbl.AutoSize = True
        PasswordLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PasswordLbl.Location = New Point(15, 370)
        PasswordLbl.Margin = New Padding(2, 0, 2, 0)
        PasswordLbl.Name = "PasswordLbl"
        PasswordLbl.Size = New Size(64, 16)
        PasswordLbl.TabIndex = 5
        PasswordLbl.Text = "Password:"
        ' 
        ' PINLbl
        ' 
        PINLbl.AutoSize = True
        PINLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PINLbl.Location = New Point(46, 404)
        PINLbl.Margin = New Padding(2, 0, 2, 0)
        PINLbl.Name = "PINLbl"
        PINLbl.Size = New Size(30, 16)
        PINLbl.TabIndex = 6
        PINLbl.Text = "PIN:"
        ' 
        ' UserNameTxBx
        ' 
        UserNameTxBx.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UserNameTxBx.Location = New Point(82, 333)
        UserNameTxBx.Margin = New Padding(2)
        UserNameTxBx.Name = "UserNameTxBx"
        UserNameTxBx.Size = New Size(113, 23)
        UserNameTxBx.TabIndex = 7
        ' 
        ' PasswordTxBx
        ' 
        PasswordTxBx.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PasswordTxBx.Location = New Point(82, 370)
        PasswordTxBx.Margin = New Padding(2)
        PasswordTxBx.Name = "PasswordTxBx"
        PasswordTxBx.Size = New Size(113, 23)
        PasswordTxBx.TabIndex = 8
        PasswordTxBx.UseSystemPasswordChar = True
        ' 
        ' PINTxBx
        ' 
        PINTxBx.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PINTxBx.Location = New Point(82, 402)
        PINTxBx.Margin = New Padding(2)
        PINTxBx.Name = "PINTxBx"
        PINTxBx.Size = New Size(50, 23)
        PINTxBx.TabIndex = 9
        ' 
        ' SignBtn
        ' 
        SignBtn.DialogResult = DialogResult.OK
        SignBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SignBtn.Location = New Point(21, 457)
        SignBtn.Margin = New Padding(2)
        SignBtn.Name = "SignBtn"
        SignBtn.Size = New Size(111, 60)
        SignBtn.TabIndex = 10
        SignBtn.Text = "Sign"
        SignBtn.UseVisualStyleBackColor = True
        ' 
        ' CancelBtn
        ' 
        CancelBtn.DialogResult = DialogResult.Cancel
        CancelBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CancelBtn.Location = New Point(192, 457)
        CancelBtn.Margin = New Padding(2)
        CancelBtn.Name = "CancelBtn"
        CancelBtn.Size = New Size(111, 60)
        CancelBtn.TabIndex = 11
        CancelBtn.Text = "Cancel"
        CancelBtn.UseVisualStyleBackColor = True
        ' 
        ' ShowPWBtn
        ' 
        ShowPWBtn.BackColor = Color.Transparent
        ShowPWBtn.Image = CType(resources.GetObject("ShowPWBtn.Image"), Image)
        ShowPWBtn.Location = New Point(217, 324)
        ShowPWBtn.Margin = New Padding(2)
        ShowPWBtn.Name = "ShowPWBtn"
        ShowPWBtn.Size = New Size(68, 84)
        ShowPWBtn.TabIndex = 12
        ShowPWBtn.UseVisualStyleBackColor = False
        ' 
        ' ElectronicSignature
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(322, 527)
        ControlBox = False
        Controls.Add(ShowPWBtn)
        Controls.Add(CancelBtn)
        Controls.Add(SignBtn)
        Controls.Add(PINTxBx)
        Controls.Add(PasswordTxBx)
        Controls.Add(UserNameTxBx)
        Controls.Add(PINLbl)
        Controls.Add(PasswordLbl)
        Controls.Add(UserNameLbl)
        Controls.Add(MeaningLbl)
        Controls.Add(MeaningTxBx)
        Controls.Add(RejectRBtn)
        Controls.Add(AcceptRBtn)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Margin = New Padding(2)
        Name = "ElectronicSignature"
        Text = "Electronic Signature"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents AcceptRBtn As RadioButton
    Friend WithEvents RejectRBtn As RadioButton
    Friend WithEvents MeaningTxBx As RichTextBox
    Friend WithEvents MeaningLbl As Label
    Friend WithEvents UserNameLbl As Label
    Friend WithEvents PasswordLbl As Label
    Friend WithEvents PINLbl As Label
    Friend WithEvents UserNameTxBx As TextBox
    Friend WithEvents PasswordTxBx As TextBox
    Friend WithEvents PINTxBx As TextBox
    Friend WithEvents SignBtn As Button
    Friend WithEvents CancelBtn As Button
    Friend WithEvents ShowPWBtn As Button
End Class
