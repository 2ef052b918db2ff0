<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GroupControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GroupControl))
        Label1 = New Label()
        Label2 = New Label()
        ControllerLstBx = New ListBox()
        AddBtn = New Button()
        RemoveBtn = New Button()
        Label3 = New Label()
        GroupLstBx = New ListBox()
        ReturnBtn = New Button()
        ScanInputCkBx1 = New CheckBox()
        ScanInputCkBx2 = New CheckBox()
        ScanInputCkBx3 = New CheckBox()
        ScanInputCkBx4 = New CheckBox()
        ScanInputCkBx5 = New CheckBox()
        ScanInputCkBx6 = New CheckBox()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(15, 27)
        Label1.Name = "Label1"
        Label1.Size = New Size(127, 16)
        Label1.TabIndex = 0
        Label1.Text = "Available Controllers:"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(269, 27)
        Label2.Name = "Label2"
        Label2.Size = New Size(105, 16)
        Label2.TabIndex = 1
        Label2.Text = "Controller Group:"
        ' 
        ' ControllerLstBx
        ' 
        ControllerLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ControllerLstBx.FormattingEnabled = True
        ControllerLstBx.ItemHeight = 16
        ControllerLstBx.Location = New Point(18, 63)
        ControllerLstBx.Name = "ControllerLstBx"
        ControllerLstBx.Size = New Size(120, 340)
        ControllerLstBx.TabIndex = 3
        ' 
        ' AddBtn
        ' 
        AddBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AddBtn.Location = New Point(160, 63)
        AddBtn.Name = "AddBtn"
        AddBtn.Size = New Size(86, 45)
        AddBtn.TabIndex = 4
        AddBtn.Text = "Add"
        AddBtn.UseVisualStyleBackColor = True
        ' 
        ' RemoveBtn
        ' 
        RemoveBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RemoveBtn.Location = New Point(160, 115)
        RemoveBtn.Name = "RemoveBtn"
        RemoveBtn.Size = New Size(86, 45)
        RemoveBtn.TabIndex = 360
        RemoveBtn.Text = "Remove"
        RemoveBtn.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.Location = New Point(488, 27)
        Label3.Name = "Label3"
        Label3.Size = New Size(99, 16)
        Label3.TabIndex = 366
        Label3.Text = "Assign to Group:"
        ' 
        ' GroupLstBx
        ' 
        GroupLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GroupLstBx.FormattingEnabled = True
        GroupLstBx.ItemHeight = 16
        GroupLstBx.Location = New Point(272, 60)
        GroupLstBx.Name = "GroupLstBx"
        GroupLstBx.Size = New Size(120, 340)
        GroupLstBx.TabIndex = 371
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(286, 441)
        ReturnBtn.Margin = New Padding(2)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 372
        ReturnBtn.Text = "Exit and Save"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx1
        ' 
        ScanInputCkBx1.AutoSize = True
        ScanInputCkBx1.Checked = True
        ScanInputCkBx1.CheckState = CheckState.Checked
        ScanInputCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx1.Location = New Point(480, 60)
        ScanInputCkBx1.Name = "ScanInputCkBx1"
        ScanInputCkBx1.Size = New Size(121, 20)
        ScanInputCkBx1.TabIndex = 373
        ScanInputCkBx1.Text = "Load Operator ID"
        ScanInputCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx2
        ' 
        ScanInputCkBx2.AutoSize = True
        ScanInputCkBx2.Checked = True
        ScanInputCkBx2.CheckState = CheckState.Checked
        ScanInputCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx2.Location = New Point(480, 89)
        ScanInputCkBx2.Name = "ScanInputCkBx2"
        ScanInputCkBx2.Size = New Size(134, 20)
        ScanInputCkBx2.TabIndex = 374
        ScanInputCkBx2.Text = "Unload Operator ID"
        ScanInputCkBx2.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx3
        ' 
        ScanInputCkBx3.AutoSize = True
        ScanInputCkBx3.Checked = True
        ScanInputCkBx3.CheckState = CheckState.Checked
        ScanInputCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx3.Location = New Point(480, 118)
        ScanInputCkBx3.Name = "ScanInputCkBx3"
        ScanInputCkBx3.Size = New Size(94, 20)
        ScanInputCkBx3.TabIndex = 375
        ScanInputCkBx3.Text = "Product 1 ID"
        ScanInputCkBx3.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx4
        ' 
        ScanInputCkBx4.AutoSize = True
        ScanInputCkBx4.Checked = True
        ScanInputCkBx4.CheckState = CheckState.Checked
        ScanInputCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx4.Location = New Point(480, 147)
        ScanInputCkBx4.Name = "ScanInputCkBx4"
        ScanInputCkBx4.Size = New Size(96, 20)
        ScanInputCkBx4.TabIndex = 376
        ScanInputCkBx4.Text = "Product 2 ID"
        ScanInputCkBx4.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx5
        ' 
        ScanInputCkBx5.AutoSize = True
        ScanInputCkBx5.Checked = True
        ScanInputCkBx5.CheckState = CheckState.Checked
        ScanInputCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx5.Location = New Point(480, 175)
        ScanInputCkBx5.Name = "ScanInputCkBx5"
        ScanInputCkBx5.Size = New Size(74, 20)
        ScanInputCkBx5.TabIndex = 377
        ScanInputCkBx5.Text = "Batch ID"
        ScanInputCkBx5.UseVisualStyleBackColor = True
        ' 
        ' ScanInputCkBx6
        ' 
        ScanInputCkBx6.AutoSize = True
        ScanInputCkBx6.Checked = True
        ScanInputCkBx6.CheckState = CheckState.Checked
        ScanInputCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanInputCkBx6.Location = New Point(480, 204)
        ScanInputCkBx6.Name = "ScanInputCkBx6"
        ScanInputCkBx6.Size = New Size(91, 20)
        ScanInputCkBx6.TabIndex = 379
        ScanInputCkBx6.Text = "Load Profile"
        ScanInputCkBx6.UseVisualStyleBackColor = True
        ' 
        ' GroupControl
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(698, 519)
        Controls.Add(ScanInputCkBx6)
        Controls.Add(ScanInputCkBx5)
        Controls.Add(ScanInputCkBx4)
        Controls.Add(ScanInputCkBx3)
        Controls.Add(ScanInputCkBx2)
        Controls.Add(ScanInputCkBx1)
        Controls.Add(ReturnBtn)
        Controls.Add(GroupLstBx)
        Controls.Add(Label3)
        Controls.Add(RemoveBtn)
        Controls.Add(AddBtn)
        Controls.Add(ControllerLstBx)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "GroupControl"
        Text = "Setup Group Control"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ControllerLstBx As ListBox
    Friend WithEvents AddBtn As Button
    Friend WithEvents RemoveBtn As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupLstBx As ListBox
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents ScanInputCkBx1 As CheckBox
    Friend WithEvents ScanInputCkBx2 As CheckBox
    Friend WithEvents ScanInputCkBx3 As CheckBox
    Friend WithEvents ScanInputCkBx4 As CheckBox
    Friend WithEvents ScanInputCkBx5 As CheckBox
    Friend WithEvents ScanInputCkBx6 As CheckBox
End Class
