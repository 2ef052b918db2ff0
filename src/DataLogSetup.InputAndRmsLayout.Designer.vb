Partial Class DataLogSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        AnInCxBx33.Location = New Point(6, 265)
        AnInCxBx33.Name = "AnInCxBx33"
        AnInCxBx33.Size = New Size(98, 20)
        AnInCxBx33.TabIndex = 18
        AnInCxBx33.Text = "Slot 1 Input 1"
        AnInCxBx33.UseVisualStyleBackColor = True
        AnInCxBx32.AutoSize = True
        AnInCxBx32.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx32.Location = New Point(6, 241)
        AnInCxBx32.Name = "AnInCxBx32"
        AnInCxBx32.Size = New Size(98, 20)
        AnInCxBx32.TabIndex = 17
        AnInCxBx32.Text = "Slot 1 Input 1"
        AnInCxBx32.UseVisualStyleBackColor = True
        AnInCxBx31.AutoSize = True
        AnInCxBx31.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx31.Location = New Point(6, 218)
        AnInCxBx31.Name = "AnInCxBx31"
        AnInCxBx31.Size = New Size(98, 20)
        AnInCxBx31.TabIndex = 16
        AnInCxBx31.Text = "Slot 1 Input 1"
        AnInCxBx31.UseVisualStyleBackColor = True
        AnInCxBx24.AutoSize = True
        AnInCxBx24.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx24.Location = New Point(6, 194)
        AnInCxBx24.Name = "AnInCxBx24"
        AnInCxBx24.Size = New Size(98, 20)
        AnInCxBx24.TabIndex = 15
        AnInCxBx24.Text = "Slot 1 Input 1"
        AnInCxBx24.UseVisualStyleBackColor = True
        AnInCxBx23.AutoSize = True
        AnInCxBx23.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx23.Location = New Point(6, 171)
        AnInCxBx23.Name = "AnInCxBx23"
        AnInCxBx23.Size = New Size(98, 20)
        AnInCxBx23.TabIndex = 14
        AnInCxBx23.Text = "Slot 1 Input 1"
        AnInCxBx23.UseVisualStyleBackColor = True
        AnInCxBx22.AutoSize = True
        AnInCxBx22.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx22.Location = New Point(6, 147)
        AnInCxBx22.Name = "AnInCxBx22"
        AnInCxBx22.Size = New Size(98, 20)
        AnInCxBx22.TabIndex = 13
        AnInCxBx22.Text = "Slot 1 Input 1"
        AnInCxBx22.UseVisualStyleBackColor = True
        AnInCxBx21.AutoSize = True
        AnInCxBx21.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx21.Location = New Point(6, 124)
        AnInCxBx21.Name = "AnInCxBx21"
        AnInCxBx21.Size = New Size(98, 20)
        AnInCxBx21.TabIndex = 12
        AnInCxBx21.Text = "Slot 1 Input 1"
        AnInCxBx21.UseVisualStyleBackColor = True
        AnInCxBx14.AutoSize = True
        AnInCxBx14.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx14.Location = New Point(6, 100)
        AnInCxBx14.Name = "AnInCxBx14"
        AnInCxBx14.Size = New Size(98, 20)
        AnInCxBx14.TabIndex = 11
        AnInCxBx14.Text = "Slot 1 Input 1"
        AnInCxBx14.UseVisualStyleBackColor = True
        AnInCxBx13.AutoSize = True
        AnInCxBx13.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx13.Location = New Point(6, 77)
        AnInCxBx13.Name = "AnInCxBx13"
        AnInCxBx13.Size = New Size(98, 20)
        AnInCxBx13.TabIndex = 10
        AnInCxBx13.Text = "Slot 1 Input 1"
        AnInCxBx13.UseVisualStyleBackColor = True
        AnInCxBx12.AutoSize = True
        AnInCxBx12.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx12.Location = New Point(6, 53)
        AnInCxBx12.Name = "AnInCxBx12"
        AnInCxBx12.Size = New Size(98, 20)
        AnInCxBx12.TabIndex = 9
        AnInCxBx12.Text = "Slot 1 Input 1"
        AnInCxBx12.UseVisualStyleBackColor = True
        AnInCxBx11.AutoSize = True
        AnInCxBx11.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnInCxBx11.Location = New Point(6, 30)
        AnInCxBx11.Name = "AnInCxBx11"
        AnInCxBx11.Size = New Size(98, 20)
        AnInCxBx11.TabIndex = 8
        AnInCxBx11.Text = "Slot 1 Input 1"
        AnInCxBx11.UseVisualStyleBackColor = True
        FTPChkBx.AutoSize = True
        FTPChkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FTPChkBx.Location = New Point(94, 479)
        FTPChkBx.Name = "FTPChkBx"
        FTPChkBx.Size = New Size(164, 36)
        FTPChkBx.TabIndex = 481
        FTPChkBx.Text = "Send CSV Data File to" & vbCrLf & "FTP Site at End of Profile"
        FTPChkBx.UseVisualStyleBackColor = True
        PrintProfCkBx.AutoSize = True
        PrintProfCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PrintProfCkBx.Location = New Point(94, 174)
        PrintProfCkBx.Name = "PrintProfCkBx"
        PrintProfCkBx.Size = New Size(133, 36)
        PrintProfCkBx.TabIndex = 480
        PrintProfCkBx.Text = "Print Data Graph at" & vbCrLf & "End of Profile"
        PrintProfCkBx.UseVisualStyleBackColor = True
        TabControl1.Controls.Add(DataToLog)
        TabControl1.Controls.Add(LogFileName)
        TabControl1.Controls.Add(StartStop)
        TabControl1.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TabControl1.Location = New Point(1, 2)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(1351, 697)
        TabControl1.TabIndex = 482
        DataToLog.BackColor = SystemColors.Control
        DataToLog.Controls.Add(GroupBox1)
        DataToLog.Controls.Add(ToleranceGpBx)
        DataToLog.Controls.Add(D4TGrpBx1)
        DataToLog.Controls.Add(ActiveProfileCkBx)
        DataToLog.Controls.Add(DataIntervalBtn)
        DataToLog.Controls.Add(LogIntervalValue)
        DataToLog.Controls.Add(UnitsLbl)
        DataToLog.Controls.Add(UnitsCmboBx)
        DataToLog.Controls.Add(UserNameCkBx)
        DataToLog.Controls.Add(ControlGrpBx1)
        DataToLog.Controls.Add(AlarmGrpBx1)
        DataToLog.Controls.Add(ControlGrpBx2)
        DataToLog.Controls.Add(AnalogGrpBx)
        DataToLog.Controls.Add(AlarmGrpBx2)
        DataToLog.Controls.Add(ControlGrpBx3)
        DataToLog.Controls.Add(AlarmGrpBx4)
        DataToLog.Controls.Add(ControlGrpBx4)
        DataToLog.Controls.Add(AlarmGrpBx3)
        DataToLog.Controls.Add(MonitorGrpBx)
        DataToLog.Controls.Add(ProfileGrpBx)
        DataToLog.Controls.Add(LimitGrpBx2)
        DataToLog.Controls.Add(EventGrpBx)
        DataToLog.Controls.Add(LimitGrpBx1)
        DataToLog.Location = New Point(4, 24)
        DataToLog.Name = "DataToLog"
        DataToLog.Padding = New Padding(3)
        DataToLog.Size = New Size(1343, 669)
        DataToLog.TabIndex = 0
        DataToLog.Text = "Data To Log"
        GroupBox1.Controls.Add(VarCkBx16)
        GroupBox1.Controls.Add(VarCkBx15)
        GroupBox1.Controls.Add(VarCkBx14)
        GroupBox1.Controls.Add(VarCkBx13)
        GroupBox1.Controls.Add(VarCkBx12)
        GroupBox1.Controls.Add(VarCkBx11)
        GroupBox1.Controls.Add(VarCkBx10)
        GroupBox1.Controls.Add(VarCkBx9)
        GroupBox1.Controls.Add(VarCkBx8)
        GroupBox1.Controls.Add(VarCkBx7)
        GroupBox1.Controls.Add(VarCkBx6)
        GroupBox1.Controls.Add(VarCkBx5)
        GroupBox1.Controls.Add(VarCkBx4)
        GroupBox1.Controls.Add(VarCkBx3)
        GroupBox1.Controls.Add(VarCkBx2)
        GroupBox1.Controls.Add(VarCkBx1)
        GroupBox1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GroupBox1.Location = New Point(850, 211)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(129, 400)
        GroupBox1.TabIndex = 486
        GroupBox1.TabStop = False
        GroupBox1.Text = "Variables 1-16"
        VarCkBx16.AutoSize = True
        VarCkBx16.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx16.Location = New Point(15, 374)
        VarCkBx16.Name = "VarCkBx16"
        VarCkBx16.Size = New Size(86, 20)
        VarCkBx16.TabIndex = 39
        VarCkBx16.Text = "Variable 16"
        VarCkBx16.UseVisualStyleBackColor = True
        VarCkBx15.AutoSize = True
        VarCkBx15.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx15.Location = New Point(15, 350)
        VarCkBx15.Name = "VarCkBx15"
        VarCkBx15.Size = New Size(86, 20)
        VarCkBx15.TabIndex = 38
        VarCkBx15.Text = "Variable 15"
        VarCkBx15.UseVisualStyleBackColor = True
        VarCkBx14.AutoSize = True
        VarCkBx14.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx14.Location = New Point(15, 327)
        VarCkBx14.Name = "VarCkBx14"
        VarCkBx14.Size = New Size(86, 20)
        VarCkBx14.TabIndex = 37
        VarCkBx14.Text = "Variable 14"
        VarCkBx14.UseVisualStyleBackColor = True
        VarCkBx13.AutoSize = True
        VarCkBx13.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx13.Location = New Point(15, 303)
        VarCkBx13.Name = "VarCkBx13"
        VarCkBx13.Size = New Size(86, 20)
        VarCkBx13.TabIndex = 36
        VarCkBx13.Text = "Variable 13"
        VarCkBx13.UseVisualStyleBackColor = True
        VarCkBx12.AutoSize = True
        VarCkBx12.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx12.Location = New Point(15, 280)
        VarCkBx12.Name = "VarCkBx12"
        VarCkBx12.Size = New Size(86, 20)
        VarCkBx12.TabIndex = 35
        VarCkBx12.Text = "Variable 12"
        VarCkBx12.UseVisualStyleBackColor = True
        VarCkBx11.AutoSize = True
        VarCkBx11.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx11.Location = New Point(15, 257)
        VarCkBx11.Name = "VarCkBx11"
        VarCkBx11.Size = New Size(84, 20)
        VarCkBx11.TabIndex = 34
        VarCkBx11.Text = "Variable 11"
        VarCkBx11.UseVisualStyleBackColor = True
        VarCkBx10.AutoSize = True
        VarCkBx10.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx10.Location = New Point(15, 233)
        VarCkBx10.Name = "VarCkBx10"
        VarCkBx10.Size = New Size(86, 20)
        VarCkBx10.TabIndex = 33
        VarCkBx10.Text = "Variable 10"
        VarCkBx10.UseVisualStyleBackColor = True
        VarCkBx9.AutoSize = True
        VarCkBx9.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx9.Location = New Point(15, 210)
        VarCkBx9.Name = "VarCkBx9"
        VarCkBx9.Size = New Size(81, 20)
        VarCkBx9.TabIndex = 32
        VarCkBx9.Text = "Variable 9"
        VarCkBx9.UseVisualStyleBackColor = True
        VarCkBx8.AutoSize = True
        VarCkBx8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx8.Location = New Point(15, 186)
        VarCkBx8.Name = "VarCkBx8"
        VarCkBx8.Size = New Size(81, 20)
        VarCkBx8.TabIndex = 31
        VarCkBx8.Text = "Variable 8"
        VarCkBx8.UseVisualStyleBackColor = True
        VarCkBx7.AutoSize = True
        VarCkBx7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx7.Location = New Point(15, 163)
        VarCkBx7.Name = "VarCkBx7"
        VarCkBx7.Size = New Size(81, 20)
        VarCkBx7.TabIndex = 30
        VarCkBx7.Text = "Variable 7"
        VarCkBx7.UseVisualStyleBackColor = True
        VarCkBx6.AutoSize = True
        VarCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx6.Location = New Point(15, 139)
        VarCkBx6.Name = "VarCkBx6"
        VarCkBx6.Size = New Size(81, 20)
        VarCkBx6.TabIndex = 29
        VarCkBx6.Text = "Variable 6"
        VarCkBx6.UseVisualStyleBackColor = True
        VarCkBx5.AutoSize = True
        VarCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx5.Location = New Point(15, 116)
        VarCkBx5.Name = "VarCkBx5"
        VarCkBx5.Size = New Size(81, 20)
        VarCkBx5.TabIndex = 28
        VarCkBx5.Text = "Variable 5"
        VarCkBx5.UseVisualStyleBackColor = True
        VarCkBx4.AutoSize = True
        VarCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx4.Location = New Point(15, 92)
        VarCkBx4.Name = "VarCkBx4"
        VarCkBx4.Size = New Size(81, 20)
        VarCkBx4.TabIndex = 27
        VarCkBx4.Text = "Variable 4"
        VarCkBx4.UseVisualStyleBackColor = True
        VarCkBx3.AutoSize = True
        VarCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx3.Location = New Point(15, 69)
        VarCkBx3.Name = "VarCkBx3"
        VarCkBx3.Size = New Size(81, 20)
        VarCkBx3.TabIndex = 26
        VarCkBx3.Text = "Variable 3"
        VarCkBx3.UseVisualStyleBackColor = True
        VarCkBx2.AutoSize = True
        VarCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx2.Location = New Point(15, 45)
        VarCkBx2.Name = "VarCkBx2"
        VarCkBx2.Size = New Size(81, 20)
        VarCkBx2.TabIndex = 25
        VarCkBx2.Text = "Variable 2"
        VarCkBx2.UseVisualStyleBackColor = True
        VarCkBx1.AutoSize = True
        VarCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarCkBx1.Location = New Point(15, 22)
        VarCkBx1.Name = "VarCkBx1"
        VarCkBx1.Size = New Size(79, 20)
        VarCkBx1.TabIndex = 24
        VarCkBx1.Text = "Variable 1"
        VarCkBx1.UseVisualStyleBackColor = True
        ToleranceGpBx.Controls.Add(HighTolCkBx2)
        ToleranceGpBx.Controls.Add(LowTolCkBx1)
        ToleranceGpBx.Controls.Add(LowTolCkBx2)
        ToleranceGpBx.Controls.Add(HighTolCkBx1)
        ToleranceGpBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ToleranceGpBx.Location = New Point(850, 7)
        ToleranceGpBx.Name = "ToleranceGpBx"
        ToleranceGpBx.Size = New Size(129, 198)
        ToleranceGpBx.TabIndex = 485
        ToleranceGpBx.TabStop = False
        ToleranceGpBx.Text = "Tolerance"
        HighTolCkBx2.AutoSize = True
        HighTolCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighTolCkBx2.Location = New Point(6, 107)
        HighTolCkBx2.Name = "HighTolCkBx2"
        HighTolCkBx2.Size = New Size(91, 36)
        HighTolCkBx2.TabIndex = 5
        HighTolCkBx2.Text = "High" & vbCrLf & "Tolerance 2"
        HighTolCkBx2.UseVisualStyleBackColor = True
        LowTolCkBx1.AutoSize = True
        LowTolCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowTolCkBx1.Location = New Point(6, 64)
        LowTolCkBx1.Name = "LowTolCkBx1"
        LowTolCkBx1.Size = New Size(89, 36)
        LowTolCkBx1.TabIndex = 4
        LowTolCkBx1.Text = "Low" & vbCrLf & "Tolerance 1"
        LowTolCkBx1.UseVisualStyleBackColor = True
        LowTolCkBx2.AutoSize = True
        LowTolCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowTolCkBx2.Location = New Point(6, 149)
        LowTolCkBx2.Name = "LowTolCkBx2"
        LowTolCkBx2.Size = New Size(91, 36)
        LowTolCkBx2.TabIndex = 3
        LowTolCkBx2.Text = "Low" & vbCrLf & "Tolerance 2"
        LowTolCkBx2.UseVisualStyleBackColor = True
        HighTolCkBx1.AutoSize = True
        HighTolCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighTolCkBx1.Location = New Point(6, 21)
        HighTolCkBx1.Name = "HighTolCkBx1"
        HighTolCkBx1.Size = New Size(89, 36)
        HighTolCkBx1.TabIndex = 1
        HighTolCkBx1.Text = "High " & vbCrLf & "Tolerance 1"
        HighTolCkBx1.UseVisualStyleBackColor = True
        D4TGrpBx1.Controls.Add(RMSCkBx24)
        D4TGrpBx1.Controls.Add(RMSCkBx23)
        D4TGrpBx1.Controls.Add(RMSCkBx22)
        D4TGrpBx1.Controls.Add(RMSCkBx21)
        D4TGrpBx1.Controls.Add(RMSCkBx20)
        D4TGrpBx1.Controls.Add(RMSCkBx19)
        D4TGrpBx1.Controls.Add(RMSCkBx18)
        D4TGrpBx1.Controls.Add(RMSCkBx17)
        D4TGrpBx1.Controls.Add(RMSCkBx16)
        D4TGrpBx1.Controls.Add(RMSCkBx15)
        D4TGrpBx1.Controls.Add(RMSCkBx14)
        D4TGrpBx1.Controls.Add(RMSCkBx13)
        D4TGrpBx1.Controls.Add(RMSCkBx8)
        D4TGrpBx1.Controls.Add(RMSCkBx7)
        D4TGrpBx1.Controls.Add(RMSCkBx6)
        D4TGrpBx1.Controls.Add(RMSCkBx5)
        D4TGrpBx1.Controls.Add(RMSCkBx12)
        D4TGrpBx1.Controls.Add(RMSCkBx11)
        D4TGrpBx1.Controls.Add(RMSCkBx10)
        D4TGrpBx1.Controls.Add(RMSCkBx9)
        D4TGrpBx1.Controls.Add(RMSCkBx4)
        D4TGrpBx1.Controls.Add(RMSCkBx3)
        D4TGrpBx1.Controls.Add(RMSCkBx2)
        D4TGrpBx1.Controls.Add(RMSCkBx1)
        D4TGrpBx1.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        D4TGrpBx1.Location = New Point(1150, 7)
        D4TGrpBx1.Name = "D4TGrpBx1"
        D4TGrpBx1.Size = New Size(164, 604)
        D4TGrpBx1.TabIndex = 484
        D4TGrpBx1.TabStop = False
        D4TGrpBx1.Text = "D4T Monitor"
        RMSCkBx24.AutoSize = True
        RMSCkBx24.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx24.Location = New Point(17, 570)
        RMSCkBx24.Name = "RMSCkBx24"
        RMSCkBx24.Size = New Size(86, 19)
        RMSCkBx24.TabIndex = 27
        RMSCkBx24.Text = "Monitor 24"
        RMSCkBx24.UseVisualStyleBackColor = True
        RMSCkBx23.AutoSize = True
        RMSCkBx23.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx23.Location = New Point(17, 546)
        RMSCkBx23.Name = "RMSCkBx23"
        RMSCkBx23.Size = New Size(86, 19)
        RMSCkBx23.TabIndex = 26
        RMSCkBx23.Text = "Monitor 23"
        RMSCkBx23.UseVisualStyleBackColor = True
        RMSCkBx22.AutoSize = True
        RMSCkBx22.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx22.Location = New Point(17, 523)
        RMSCkBx22.Name = "RMSCkBx22"
        RMSCkBx22.Size = New Size(86, 19)
        RMSCkBx22.TabIndex = 25
        RMSCkBx22.Text = "Monitor 22"
        RMSCkBx22.UseVisualStyleBackColor = True
        RMSCkBx21.AutoSize = True
        RMSCkBx21.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx21.Location = New Point(17, 499)
        RMSCkBx21.Name = "RMSCkBx21"
        RMSCkBx21.Size = New Size(86, 19)
        RMSCkBx21.TabIndex = 24
        RMSCkBx21.Text = "Monitor 21"
        RMSCkBx21.UseVisualStyleBackColor = True
        RMSCkBx20.AutoSize = True
        RMSCkBx20.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx20.Location = New Point(17, 476)
        RMSCkBx20.Name = "RMSCkBx20"
        RMSCkBx20.Size = New Size(86, 19)
        RMSCkBx20.TabIndex = 23
        RMSCkBx20.Text = "Monitor 20"
        RMSCkBx20.UseVisualStyleBackColor = True
        RMSCkBx19.AutoSize = True
        RMSCkBx19.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx19.Location = New Point(17, 452)
        RMSCkBx19.Name = "RMSCkBx19"
        RMSCkBx19.Size = New Size(86, 19)
        RMSCkBx19.TabIndex = 22
        RMSCkBx19.Text = "Monitor 19"
        RMSCkBx19.UseVisualStyleBackColor = True
        RMSCkBx18.AutoSize = True
        RMSCkBx18.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx18.Location = New Point(17, 429)
        RMSCkBx18.Name = "RMSCkBx18"
        RMSCkBx18.Size = New Size(86, 19)
        RMSCkBx18.TabIndex = 21
        RMSCkBx18.Text = "Monitor 18"
        RMSCkBx18.UseVisualStyleBackColor = True
        RMSCkBx17.AutoSize = True
        RMSCkBx17.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx17.Location = New Point(17, 404)
        RMSCkBx17.Name = "RMSCkBx17"
        RMSCkBx17.Size = New Size(86, 19)
        RMSCkBx17.TabIndex = 20
        RMSCkBx17.Text = "Monitor 17"
        RMSCkBx17.UseVisualStyleBackColor = True
        RMSCkBx16.AutoSize = True
        RMSCkBx16.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx16.Location = New Point(17, 378)
        RMSCkBx16.Name = "RMSCkBx16"
        RMSCkBx16.Size = New Size(86, 19)
        RMSCkBx16.TabIndex = 19
        RMSCkBx16.Text = "Monitor 16"
        RMSCkBx16.UseVisualStyleBackColor = True
        RMSCkBx15.AutoSize = True
        RMSCkBx15.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx15.Location = New Point(17, 354)
        RMSCkBx15.Name = "RMSCkBx15"
        RMSCkBx15.Size = New Size(86, 19)
        RMSCkBx15.TabIndex = 18
        RMSCkBx15.Text = "Monitor 15"
        RMSCkBx15.UseVisualStyleBackColor = True
        RMSCkBx14.AutoSize = True
        RMSCkBx14.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx14.Location = New Point(17, 331)
        RMSCkBx14.Name = "RMSCkBx14"
        RMSCkBx14.Size = New Size(86, 19)
        RMSCkBx14.TabIndex = 17
        RMSCkBx14.Text = "Monitor 14"
        RMSCkBx14.UseVisualStyleBackColor = True
        RMSCkBx13.AutoSize = True
        RMSCkBx13.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx13.Location = New Point(17, 307)
        RMSCkBx13.Name = "RMSCkBx13"
        RMSCkBx13.Size = New Size(86, 19)
        RMSCkBx13.TabIndex = 16
        RMSCkBx13.Text = "Monitor 13"
        RMSCkBx13.UseVisualStyleBackColor = True
        RMSCkBx8.AutoSize = True
        RMSCkBx8.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx8.Location = New Point(17, 190)
        RMSCkBx8.Name = "RMSCkBx8"
        RMSCkBx8.Size = New Size(79, 19)
        RMSCkBx8.TabIndex = 15
        RMSCkBx8.Text = "Monitor 8"
        RMSCkBx8.UseVisualStyleBackColor = True
        RMSCkBx7.AutoSize = True
        RMSCkBx7.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx7.Location = New Point(17, 166)
        RMSCkBx7.Name = "RMSCkBx7"
        RMSCkBx7.Size = New Size(79, 19)
        RMSCkBx7.TabIndex = 14
        RMSCkBx7.Text = "Monitor 7"
        RMSCkBx7.UseVisualStyleBackColor = True
        RMSCkBx6.AutoSize = True
        RMSCkBx6.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx6.Location = New Point(17, 143)
        RMSCkBx6.Name = "RMSCkBx6"
        RMSCkBx6.Size = New Size(79, 19)
        RMSCkBx6.TabIndex = 13
        RMSCkBx6.Text = "Monitor 6"
        RMSCkBx6.UseVisualStyleBackColor = True
        RMSCkBx5.AutoSize = True
        RMSCkBx5.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx5.Location = New Point(17, 119)
        RMSCkBx5.Name = "RMSCkBx5"
        RMSCkBx5.Size = New Size(79, 19)
        RMSCkBx5.TabIndex = 12
        RMSCkBx5.Text = "Monitor 5"
        RMSCkBx5.UseVisualStyleBackColor = True
        RMSCkBx12.AutoSize = True
        RMSCkBx12.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx12.Location = New Point(17, 284)
        RMSCkBx12.Name = "RMSCkBx12"
        RMSCkBx12.Size = New Size(86, 19)
        RMSCkBx12.TabIndex = 11
        RMSCkBx12.Text = "Monitor 12"
        RMSCkBx12.UseVisualStyleBackColor = True
        RMSCkBx11.AutoSize = True
        RMSCkBx11.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx11.Location = New Point(17, 260)
        RMSCkBx11.Name = "RMSCkBx11"
        RMSCkBx11.Size = New Size(85, 19)
        RMSCkBx11.TabIndex = 10
        RMSCkBx11.Text = "Monitor 11"
        RMSCkBx11.UseVisualStyleBackColor = True
        RMSCkBx10.AutoSize = True
        RMSCkBx10.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx10.Location = New Point(17, 237)
        RMSCkBx10.Name = "RMSCkBx10"
        RMSCkBx10.Size = New Size(86, 19)
        RMSCkBx10.TabIndex = 9
        RMSCkBx10.Text = "Monitor 10"
        RMSCkBx10.UseVisualStyleBackColor = True
        RMSCkBx9.AutoSize = True
        RMSCkBx9.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx9.Location = New Point(17, 213)
        RMSCkBx9.Name = "RMSCkBx9"
        RMSCkBx9.Size = New Size(79, 19)
        RMSCkBx9.TabIndex = 8
        RMSCkBx9.Text = "Monitor 9"
        RMSCkBx9.UseVisualStyleBackColor = True
        RMSCkBx4.AutoSize = True
        RMSCkBx4.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx4.Location = New Point(17, 97)
        RMSCkBx4.Name = "RMSCkBx4"
        RMSCkBx4.Size = New Size(79, 19)
        RMSCkBx4.TabIndex = 7
        RMSCkBx4.Text = "Monitor 4"
        RMSCkBx4.UseVisualStyleBackColor = True
        RMSCkBx3.AutoSize = True
        RMSCkBx3.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx3.Location = New Point(17, 70)
        RMSCkBx3.Name = "RMSCkBx3"
        RMSCkBx3.Size = New Size(79, 19)
        RMSCkBx3.TabIndex = 6
        RMSCkBx3.Text = "Monitor 3"
        RMSCkBx3.UseVisualStyleBackColor = True
        RMSCkBx2.AutoSize = True
        RMSCkBx2.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx2.Location = New Point(17, 47)
        RMSCkBx2.Name = "RMSCkBx2"
        RMSCkBx2.Size = New Size(79, 19)
        RMSCkBx2.TabIndex = 5
        RMSCkBx2.Text = "Monitor 2"
        RMSCkBx2.UseVisualStyleBackColor = True
        RMSCkBx1.AutoSize = True
        RMSCkBx1.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RMSCkBx1.Location = New Point(17, 25)
        RMSCkBx1.Name = "RMSCkBx1"
        RMSCkBx1.Size = New Size(79, 19)
        RMSCkBx1.TabIndex = 4
        RMSCkBx1.Text = "Monitor 1"
        RMSCkBx1.UseVisualStyleBackColor = True
        ActiveProfileCkBx.AutoSize = True
        ActiveProfileCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ActiveProfileCkBx.Location = New Point(7, 118)
        ActiveProfileCkBx.Name = "ActiveProfileCkBx"
        ActiveProfileCkBx.Size = New Size(103, 20)
        ActiveProfileCkBx.TabIndex = 483
        ActiveProfileCkBx.Text = "Active Profile"
        ActiveProfileCkBx.UseVisualStyleBackColor = True
        DataIntervalBtn.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DataIntervalBtn.Location = New Point(7, 13)
        DataIntervalBtn.Name = "DataIntervalBtn"
        DataIntervalBtn.Size = New Size(88, 76)
        DataIntervalBtn.TabIndex = 482
        DataIntervalBtn.Text = "Data Log" & vbCrLf & "Interval"
        DataIntervalBtn.UseVisualStyleBackColor = True
        LogIntervalValue.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LogIntervalValue.Location = New Point(93, 38)
        LogIntervalValue.Margin = New Padding(5, 0, 5, 0)
        LogIntervalValue.Name = "LogIntervalValue"
        LogIntervalValue.Size = New Size(60, 26)
        LogIntervalValue.TabIndex = 481
        LogIntervalValue.Text = "5.0"
        LogIntervalValue.TextAlign = ContentAlignment.MiddleRight
        UnitsLbl.AutoSize = True
        UnitsLbl.BackColor = SystemColors.Control
        UnitsLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitsLbl.ForeColor = Color.Black
        UnitsLbl.Location = New Point(181, 12)
        UnitsLbl.Name = "UnitsLbl"
        UnitsLbl.Size = New Size(38, 16)

    End Sub

End Class
