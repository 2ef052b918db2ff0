Partial Class DataLogSetup
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        ControlGrpBx2.Text = "Control Loop 2"
        CurSPCkBx2.AutoSize = True
        CurSPCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx2.Location = New System.Drawing.Point(12, 46)
        CurSPCkBx2.Name = "CurSPCkBx2"
        CurSPCkBx2.Size = New System.Drawing.Size(86, 19)
        CurSPCkBx2.TabIndex = 448
        CurSPCkBx2.Text = "Current SP"
        CurSPCkBx2.UseVisualStyleBackColor = True
        ZoneOuterCkBx2.AutoSize = True
        ZoneOuterCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneOuterCkBx2.Location = New System.Drawing.Point(12, 84)
        ZoneOuterCkBx2.Name = "ZoneOuterCkBx2"
        ZoneOuterCkBx2.Size = New System.Drawing.Size(74, 19)
        ZoneOuterCkBx2.TabIndex = 446
        ZoneOuterCkBx2.Text = "Outer PV"
        ZoneOuterCkBx2.UseVisualStyleBackColor = True
        ZoneCoolCkBx2.AutoSize = True
        ZoneCoolCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneCoolCkBx2.Location = New System.Drawing.Point(12, 123)
        ZoneCoolCkBx2.Name = "ZoneCoolCkBx2"
        ZoneCoolCkBx2.Size = New System.Drawing.Size(79, 19)
        ZoneCoolCkBx2.TabIndex = 445
        ZoneCoolCkBx2.Text = "Cool PWR"
        ZoneCoolCkBx2.UseVisualStyleBackColor = True
        ZoneHeatCkBx2.AutoSize = True
        ZoneHeatCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneHeatCkBx2.Location = New System.Drawing.Point(12, 103)
        ZoneHeatCkBx2.Name = "ZoneHeatCkBx2"
        ZoneHeatCkBx2.Size = New System.Drawing.Size(79, 19)
        ZoneHeatCkBx2.TabIndex = 444
        ZoneHeatCkBx2.Text = "Heat PWR"
        ZoneHeatCkBx2.UseVisualStyleBackColor = True
        ZoneSPCkBx2.AutoSize = True
        ZoneSPCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneSPCkBx2.Location = New System.Drawing.Point(12, 27)
        ZoneSPCkBx2.Name = "ZoneSPCkBx2"
        ZoneSPCkBx2.Size = New System.Drawing.Size(77, 19)
        ZoneSPCkBx2.TabIndex = 443
        ZoneSPCkBx2.Text = "Target SP"
        ZoneSPCkBx2.UseVisualStyleBackColor = True
        ZoneInnerCkBx2.AutoSize = True
        ZoneInnerCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneInnerCkBx2.Location = New System.Drawing.Point(12, 65)
        ZoneInnerCkBx2.Name = "ZoneInnerCkBx2"
        ZoneInnerCkBx2.Size = New System.Drawing.Size(71, 19)
        ZoneInnerCkBx2.TabIndex = 442
        ZoneInnerCkBx2.Text = "Inner PV"
        ZoneInnerCkBx2.UseVisualStyleBackColor = True
        ControlGrpBx3.Controls.Add(CurSPCkBx3)
        ControlGrpBx3.Controls.Add(ZoneCoolCkBx3)
        ControlGrpBx3.Controls.Add(ZoneHeatCkBx3)
        ControlGrpBx3.Controls.Add(ZoneSPCkBx3)
        ControlGrpBx3.Controls.Add(ZoneInnerCkBx3)
        ControlGrpBx3.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ControlGrpBx3.Location = New System.Drawing.Point(245, 329)
        ControlGrpBx3.Name = "ControlGrpBx3"
        ControlGrpBx3.Size = New System.Drawing.Size(143, 132)
        ControlGrpBx3.TabIndex = 462
        ControlGrpBx3.TabStop = False
        ControlGrpBx3.Text = "Control Loop 3"
        CurSPCkBx3.AutoSize = True
        CurSPCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx3.Location = New System.Drawing.Point(12, 46)
        CurSPCkBx3.Name = "CurSPCkBx3"
        CurSPCkBx3.Size = New System.Drawing.Size(86, 19)
        CurSPCkBx3.TabIndex = 448
        CurSPCkBx3.Text = "Current SP"
        CurSPCkBx3.UseVisualStyleBackColor = True
        ZoneCoolCkBx3.AutoSize = True
        ZoneCoolCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneCoolCkBx3.Location = New System.Drawing.Point(12, 103)
        ZoneCoolCkBx3.Name = "ZoneCoolCkBx3"
        ZoneCoolCkBx3.Size = New System.Drawing.Size(79, 19)
        ZoneCoolCkBx3.TabIndex = 445
        ZoneCoolCkBx3.Text = "Cool PWR"
        ZoneCoolCkBx3.UseVisualStyleBackColor = True
        ZoneHeatCkBx3.AutoSize = True
        ZoneHeatCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneHeatCkBx3.Location = New System.Drawing.Point(12, 84)
        ZoneHeatCkBx3.Name = "ZoneHeatCkBx3"
        ZoneHeatCkBx3.Size = New System.Drawing.Size(79, 19)
        ZoneHeatCkBx3.TabIndex = 444
        ZoneHeatCkBx3.Text = "Heat PWR"
        ZoneHeatCkBx3.UseVisualStyleBackColor = True
        ZoneSPCkBx3.AutoSize = True
        ZoneSPCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneSPCkBx3.Location = New System.Drawing.Point(12, 27)
        ZoneSPCkBx3.Name = "ZoneSPCkBx3"
        ZoneSPCkBx3.Size = New System.Drawing.Size(77, 19)
        ZoneSPCkBx3.TabIndex = 443
        ZoneSPCkBx3.Text = "Target SP"
        ZoneSPCkBx3.UseVisualStyleBackColor = True
        ZoneInnerCkBx3.AutoSize = True
        ZoneInnerCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneInnerCkBx3.Location = New System.Drawing.Point(12, 65)
        ZoneInnerCkBx3.Name = "ZoneInnerCkBx3"
        ZoneInnerCkBx3.Size = New System.Drawing.Size(79, 19)
        ZoneInnerCkBx3.TabIndex = 442
        ZoneInnerCkBx3.Text = "Loop 3 PV"
        ZoneInnerCkBx3.UseVisualStyleBackColor = True
        ControlGrpBx4.Controls.Add(CurSPCkBx4)
        ControlGrpBx4.Controls.Add(ZoneCoolCkBx4)
        ControlGrpBx4.Controls.Add(ZoneHeatCkBx4)
        ControlGrpBx4.Controls.Add(ZoneSPCkBx4)
        ControlGrpBx4.Controls.Add(ZoneInnerCkBx4)
        ControlGrpBx4.Font = New System.Drawing.Font("Arial", 7.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ControlGrpBx4.Location = New System.Drawing.Point(245, 467)
        ControlGrpBx4.Name = "ControlGrpBx4"
        ControlGrpBx4.Size = New System.Drawing.Size(143, 134)
        ControlGrpBx4.TabIndex = 463
        ControlGrpBx4.TabStop = False
        ControlGrpBx4.Text = "Control Loop 4"
        CurSPCkBx4.AutoSize = True
        CurSPCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx4.Location = New System.Drawing.Point(12, 42)
        CurSPCkBx4.Name = "CurSPCkBx4"
        CurSPCkBx4.Size = New System.Drawing.Size(86, 19)
        CurSPCkBx4.TabIndex = 448
        CurSPCkBx4.Text = "Current SP"
        CurSPCkBx4.UseVisualStyleBackColor = True
        ZoneCoolCkBx4.AutoSize = True
        ZoneCoolCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneCoolCkBx4.Location = New System.Drawing.Point(12, 102)
        ZoneCoolCkBx4.Name = "ZoneCoolCkBx4"
        ZoneCoolCkBx4.Size = New System.Drawing.Size(79, 19)
        ZoneCoolCkBx4.TabIndex = 445
        ZoneCoolCkBx4.Text = "Cool PWR"
        ZoneCoolCkBx4.UseVisualStyleBackColor = True
        ZoneHeatCkBx4.AutoSize = True
        ZoneHeatCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneHeatCkBx4.Location = New System.Drawing.Point(12, 82)
        ZoneHeatCkBx4.Name = "ZoneHeatCkBx4"
        ZoneHeatCkBx4.Size = New System.Drawing.Size(79, 19)
        ZoneHeatCkBx4.TabIndex = 444
        ZoneHeatCkBx4.Text = "Heat PWR" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        ZoneHeatCkBx4.UseVisualStyleBackColor = True
        ZoneSPCkBx4.AutoSize = True
        ZoneSPCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneSPCkBx4.Location = New System.Drawing.Point(12, 21)
        ZoneSPCkBx4.Name = "ZoneSPCkBx4"
        ZoneSPCkBx4.Size = New System.Drawing.Size(77, 19)
        ZoneSPCkBx4.TabIndex = 443
        ZoneSPCkBx4.Text = "Target SP"
        ZoneSPCkBx4.UseVisualStyleBackColor = True
        ZoneInnerCkBx4.AutoSize = True
        ZoneInnerCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ZoneInnerCkBx4.Location = New System.Drawing.Point(12, 62)
        ZoneInnerCkBx4.Name = "ZoneInnerCkBx4"
        ZoneInnerCkBx4.Size = New System.Drawing.Size(79, 19)
        ZoneInnerCkBx4.TabIndex = 442
        ZoneInnerCkBx4.Text = "Loop 4 PV"
        ZoneInnerCkBx4.UseVisualStyleBackColor = True
        MonitorGrpBx.Controls.Add(InputChkBx8)
        MonitorGrpBx.Controls.Add(InputChkBx7)
        MonitorGrpBx.Controls.Add(InputChkBx6)
        MonitorGrpBx.Controls.Add(InputChkBx5)
        MonitorGrpBx.Controls.Add(InputChkBx4)
        MonitorGrpBx.Controls.Add(InputChkBx3)
        MonitorGrpBx.Controls.Add(InputChkBx2)
        MonitorGrpBx.Controls.Add(InputChkBx1)
        MonitorGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        MonitorGrpBx.Location = New System.Drawing.Point(398, 414)
        MonitorGrpBx.Name = "MonitorGrpBx"
        MonitorGrpBx.Size = New System.Drawing.Size(143, 195)
        MonitorGrpBx.TabIndex = 464
        MonitorGrpBx.TabStop = False
        MonitorGrpBx.Text = "WELVIMEX Monitor"
        InputChkBx8.AutoSize = True
        InputChkBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx8.Location = New System.Drawing.Point(16, 166)
        InputChkBx8.Name = "InputChkBx8"
        InputChkBx8.Size = New System.Drawing.Size(65, 20)
        InputChkBx8.TabIndex = 7
        InputChkBx8.Text = "Zone 8"
        InputChkBx8.UseVisualStyleBackColor = True
        InputChkBx7.AutoSize = True
        InputChkBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx7.Location = New System.Drawing.Point(16, 146)
        InputChkBx7.Name = "InputChkBx7"
        InputChkBx7.Size = New System.Drawing.Size(65, 20)
        InputChkBx7.TabIndex = 6
        InputChkBx7.Text = "Zone 7"
        InputChkBx7.UseVisualStyleBackColor = True
        InputChkBx6.AutoSize = True
        InputChkBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx6.Location = New System.Drawing.Point(16, 126)
        InputChkBx6.Name = "InputChkBx6"
        InputChkBx6.Size = New System.Drawing.Size(65, 20)
        InputChkBx6.TabIndex = 5
        InputChkBx6.Text = "Zone 6"
        InputChkBx6.UseVisualStyleBackColor = True
        InputChkBx5.AutoSize = True
        InputChkBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx5.Location = New System.Drawing.Point(16, 106)
        InputChkBx5.Name = "InputChkBx5"
        InputChkBx5.Size = New System.Drawing.Size(65, 20)
        InputChkBx5.TabIndex = 4
        InputChkBx5.Text = "Zone 5"
        InputChkBx5.UseVisualStyleBackColor = True
        InputChkBx4.AutoSize = True
        InputChkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx4.Location = New System.Drawing.Point(16, 85)
        InputChkBx4.Name = "InputChkBx4"
        InputChkBx4.Size = New System.Drawing.Size(65, 20)
        InputChkBx4.TabIndex = 3
        InputChkBx4.Text = "Zone 4"
        InputChkBx4.UseVisualStyleBackColor = True
        InputChkBx3.AutoSize = True
        InputChkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx3.Location = New System.Drawing.Point(16, 65)
        InputChkBx3.Name = "InputChkBx3"
        InputChkBx3.Size = New System.Drawing.Size(65, 20)
        InputChkBx3.TabIndex = 2
        InputChkBx3.Text = "Zone 3"
        InputChkBx3.UseVisualStyleBackColor = True
        InputChkBx2.AutoSize = True
        InputChkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx2.Location = New System.Drawing.Point(16, 45)
        InputChkBx2.Name = "InputChkBx2"
        InputChkBx2.Size = New System.Drawing.Size(65, 20)
        InputChkBx2.TabIndex = 1
        InputChkBx2.Text = "Zone 2"
        InputChkBx2.UseVisualStyleBackColor = True
        InputChkBx1.AutoSize = True
        InputChkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        InputChkBx1.Location = New System.Drawing.Point(16, 25)
        InputChkBx1.Name = "InputChkBx1"
        InputChkBx1.Size = New System.Drawing.Size(63, 20)
        InputChkBx1.TabIndex = 0
        InputChkBx1.Text = "Zone 1"
        InputChkBx1.UseVisualStyleBackColor = True
        DataLogProfCkBx.AutoSize = True
        DataLogProfCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataLogProfCkBx.Location = New System.Drawing.Point(94, 81)
        DataLogProfCkBx.Name = "DataLogProfCkBx"
        DataLogProfCkBx.Size = New System.Drawing.Size(184, 52)
        DataLogProfCkBx.TabIndex = 466
        DataLogProfCkBx.Text = "Start/Stop Data Logging" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "only when Profile is started " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and stopped."
        DataLogProfCkBx.UseVisualStyleBackColor = True
        FileLbl.AutoSize = True
        FileLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        FileLbl.Location = New System.Drawing.Point(36, 26)
        FileLbl.Name = "FileLbl"
        FileLbl.Size = New System.Drawing.Size(132, 16)
        FileLbl.TabIndex = 472
        FileLbl.Text = "Data Log File Location:"
        AlarmGrpBx2.Controls.Add(AlarmStatCkBx4)
        AlarmGrpBx2.Controls.Add(AlarmLowCkBx4)
        AlarmGrpBx2.Controls.Add(AlarmHighCkBx4)
        AlarmGrpBx2.Controls.Add(AlarmStatCkBx3)
        AlarmGrpBx2.Controls.Add(AlarmLowCkBx3)
        AlarmGrpBx2.Controls.Add(AlarmHighCkBx3)
        AlarmGrpBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmGrpBx2.Location = New System.Drawing.Point(701, 9)
        AlarmGrpBx2.Name = "AlarmGrpBx2"
        AlarmGrpBx2.Size = New System.Drawing.Size(143, 298)
        AlarmGrpBx2.TabIndex = 473
        AlarmGrpBx2.TabStop = False
        AlarmGrpBx2.Text = "Alarms 3-4"
        AlarmStatCkBx4.AutoSize = True
        AlarmStatCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx4.Location = New System.Drawing.Point(12, 159)
        AlarmStatCkBx4.Name = "AlarmStatCkBx4"
        AlarmStatCkBx4.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx4.TabIndex = 5
        AlarmStatCkBx4.Text = "Alarm 4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        AlarmStatCkBx4.UseVisualStyleBackColor = True
        AlarmLowCkBx4.AutoSize = True
        AlarmLowCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx4.Location = New System.Drawing.Point(12, 251)
        AlarmLowCkBx4.Name = "AlarmLowCkBx4"
        AlarmLowCkBx4.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx4.TabIndex = 4
        AlarmLowCkBx4.Text = "Alarm 4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx4.UseVisualStyleBackColor = True
        AlarmHighCkBx4.AutoSize = True
        AlarmHighCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx4.Location = New System.Drawing.Point(12, 205)
        AlarmHighCkBx4.Name = "AlarmHighCkBx4"
        AlarmHighCkBx4.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx4.TabIndex = 3
        AlarmHighCkBx4.Text = "Alarm 4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx4.UseVisualStyleBackColor = True
        AlarmStatCkBx3.AutoSize = True
        AlarmStatCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx3.Location = New System.Drawing.Point(12, 21)
        AlarmStatCkBx3.Name = "AlarmStatCkBx3"
        AlarmStatCkBx3.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx3.TabIndex = 2
        AlarmStatCkBx3.Text = "Alarm 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        AlarmStatCkBx3.UseVisualStyleBackColor = True
        AlarmLowCkBx3.AutoSize = True
        AlarmLowCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx3.Location = New System.Drawing.Point(12, 113)
        AlarmLowCkBx3.Name = "AlarmLowCkBx3"
        AlarmLowCkBx3.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx3.TabIndex = 1
        AlarmLowCkBx3.Text = "Alarm 3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx3.UseVisualStyleBackColor = True
        AlarmHighCkBx3.AutoSize = True
        AlarmHighCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx3.Location = New System.Drawing.Point(12, 67)
        AlarmHighCkBx3.Name = "AlarmHighCkBx3"
        AlarmHighCkBx3.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx3.TabIndex = 0
        AlarmHighCkBx3.Text = "Alarm 3" & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx3.UseVisualStyleBackColor = True
        AlarmGrpBx3.Controls.Add(AlarmStatCkBx6)
        AlarmGrpBx3.Controls.Add(AlarmLowCkBx6)
        AlarmGrpBx3.Controls.Add(AlarmHighCkBx6)
        AlarmGrpBx3.Controls.Add(AlarmStatCkBx5)
        AlarmGrpBx3.Controls.Add(AlarmLowCkBx5)
        AlarmGrpBx3.Controls.Add(AlarmHighCkBx5)
        AlarmGrpBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmGrpBx3.Location = New System.Drawing.Point(548, 311)
        AlarmGrpBx3.Name = "AlarmGrpBx3"
        AlarmGrpBx3.Size = New System.Drawing.Size(143, 298)
        AlarmGrpBx3.TabIndex = 474
        AlarmGrpBx3.TabStop = False
        AlarmGrpBx3.Text = "Alarms 5-6"
        AlarmStatCkBx6.AutoSize = True
        AlarmStatCkBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx6.Location = New System.Drawing.Point(12, 156)
        AlarmStatCkBx6.Name = "AlarmStatCkBx6"
        AlarmStatCkBx6.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx6.TabIndex = 5
        AlarmStatCkBx6.Text = "Alarm 6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        AlarmStatCkBx6.UseVisualStyleBackColor = True
        AlarmLowCkBx6.AutoSize = True
        AlarmLowCkBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx6.Location = New System.Drawing.Point(12, 245)
        AlarmLowCkBx6.Name = "AlarmLowCkBx6"
        AlarmLowCkBx6.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx6.TabIndex = 4
        AlarmLowCkBx6.Text = "Alarm 6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx6.UseVisualStyleBackColor = True
        AlarmHighCkBx6.AutoSize = True
        AlarmHighCkBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx6.Location = New System.Drawing.Point(12, 201)
        AlarmHighCkBx6.Name = "AlarmHighCkBx6"
        AlarmHighCkBx6.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx6.TabIndex = 3
        AlarmHighCkBx6.Text = "Alarm 6" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx6.UseVisualStyleBackColor = True
        AlarmStatCkBx5.AutoSize = True
        AlarmStatCkBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx5.Location = New System.Drawing.Point(12, 21)
        AlarmStatCkBx5.Name = "AlarmStatCkBx5"
        AlarmStatCkBx5.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx5.TabIndex = 2
        AlarmStatCkBx5.Text = "Alarm 5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        AlarmStatCkBx5.UseVisualStyleBackColor = True
        AlarmLowCkBx5.AutoSize = True
        AlarmLowCkBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx5.Location = New System.Drawing.Point(12, 111)
        AlarmLowCkBx5.Name = "AlarmLowCkBx5"
        AlarmLowCkBx5.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx5.TabIndex = 1
        AlarmLowCkBx5.Text = "Alarm 5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx5.UseVisualStyleBackColor = True
        AlarmHighCkBx5.AutoSize = True
        AlarmHighCkBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx5.Location = New System.Drawing.Point(12, 66)
        AlarmHighCkBx5.Name = "AlarmHighCkBx5"
        AlarmHighCkBx5.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx5.TabIndex = 0
        AlarmHighCkBx5.Text = "Alarm 5" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx5.UseVisualStyleBackColor = True
        AlarmGrpBx4.Controls.Add(AlarmStatCkBx8)
        AlarmGrpBx4.Controls.Add(AlarmLowCkBx8)
        AlarmGrpBx4.Controls.Add(AlarmHighCkBx8)
        AlarmGrpBx4.Controls.Add(AlarmStatCkBx7)
        AlarmGrpBx4.Controls.Add(AlarmLowCkBx7)
        AlarmGrpBx4.Controls.Add(AlarmHighCkBx7)
        AlarmGrpBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmGrpBx4.Location = New System.Drawing.Point(701, 313)
        AlarmGrpBx4.Name = "AlarmGrpBx4"
        AlarmGrpBx4.Size = New System.Drawing.Size(143, 298)
        AlarmGrpBx4.TabIndex = 475
        AlarmGrpBx4.TabStop = False
        AlarmGrpBx4.Text = "Alarms 7-8"
        AlarmStatCkBx8.AutoSize = True
        AlarmStatCkBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx8.Location = New System.Drawing.Point(12, 159)
        AlarmStatCkBx8.Name = "AlarmStatCkBx8"
        AlarmStatCkBx8.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx8.TabIndex = 5
        AlarmStatCkBx8.Text = "Alarm 8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        AlarmStatCkBx8.UseVisualStyleBackColor = True
        AlarmLowCkBx8.AutoSize = True
        AlarmLowCkBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx8.Location = New System.Drawing.Point(12, 251)
        AlarmLowCkBx8.Name = "AlarmLowCkBx8"
        AlarmLowCkBx8.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx8.TabIndex = 4
        AlarmLowCkBx8.Text = "Alarm 8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx8.UseVisualStyleBackColor = True
        AlarmHighCkBx8.AutoSize = True
        AlarmHighCkBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx8.Location = New System.Drawing.Point(12, 205)
        AlarmHighCkBx8.Name = "AlarmHighCkBx8"
        AlarmHighCkBx8.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx8.TabIndex = 3
        AlarmHighCkBx8.Text = "Alarm 8" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx8.UseVisualStyleBackColor = True
        AlarmStatCkBx7.AutoSize = True
        AlarmStatCkBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmStatCkBx7.Location = New System.Drawing.Point(12, 21)
        AlarmStatCkBx7.Name = "AlarmStatCkBx7"
        AlarmStatCkBx7.Size = New System.Drawing.Size(70, 36)
        AlarmStatCkBx7.TabIndex = 2
        AlarmStatCkBx7.Text = "Alarm 7" & Global.Microsoft.VisualBasic.ChrW(13) & "Status"
        AlarmStatCkBx7.UseVisualStyleBackColor = True
        AlarmLowCkBx7.AutoSize = True
        AlarmLowCkBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmLowCkBx7.Location = New System.Drawing.Point(12, 113)
        AlarmLowCkBx7.Name = "AlarmLowCkBx7"
        AlarmLowCkBx7.Size = New System.Drawing.Size(70, 36)
        AlarmLowCkBx7.TabIndex = 1
        AlarmLowCkBx7.Text = "Alarm 7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low SP"
        AlarmLowCkBx7.UseVisualStyleBackColor = True
        AlarmHighCkBx7.AutoSize = True
        AlarmHighCkBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AlarmHighCkBx7.Location = New System.Drawing.Point(12, 67)
        AlarmHighCkBx7.Name = "AlarmHighCkBx7"
        AlarmHighCkBx7.Size = New System.Drawing.Size(70, 36)
        AlarmHighCkBx7.TabIndex = 0
        AlarmHighCkBx7.Text = "Alarm 7" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High SP"
        AlarmHighCkBx7.UseVisualStyleBackColor = True
        AnalogGrpBx.Controls.Add(AnInCxBx64)
        AnalogGrpBx.Controls.Add(AnInCxBx63)
        AnalogGrpBx.Controls.Add(AnInCxBx62)
        AnalogGrpBx.Controls.Add(AnInCxBx61)
        AnalogGrpBx.Controls.Add(AnInCxBx54)
        AnalogGrpBx.Controls.Add(AnInCxBx53)
        AnalogGrpBx.Controls.Add(AnInCxBx52)
        AnalogGrpBx.Controls.Add(AnInCxBx51)
        AnalogGrpBx.Controls.Add(AnInCxBx44)
        AnalogGrpBx.Controls.Add(AnInCxBx43)
        AnalogGrpBx.Controls.Add(AnInCxBx42)
        AnalogGrpBx.Controls.Add(AnInCxBx41)
        AnalogGrpBx.Controls.Add(AnInCxBx34)
        AnalogGrpBx.Controls.Add(AnInCxBx33)
        AnalogGrpBx.Controls.Add(AnInCxBx32)
        AnalogGrpBx.Controls.Add(AnInCxBx31)
        AnalogGrpBx.Controls.Add(AnInCxBx24)
        AnalogGrpBx.Controls.Add(AnInCxBx23)
        AnalogGrpBx.Controls.Add(AnInCxBx22)
        AnalogGrpBx.Controls.Add(AnInCxBx21)
        AnalogGrpBx.Controls.Add(AnInCxBx14)
        AnalogGrpBx.Controls.Add(AnInCxBx13)
        AnalogGrpBx.Controls.Add(AnInCxBx12)
        AnalogGrpBx.Controls.Add(AnInCxBx11)
        AnalogGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnalogGrpBx.Location = New System.Drawing.Point(989, 7)
        AnalogGrpBx.Name = "AnalogGrpBx"
        AnalogGrpBx.Size = New System.Drawing.Size(155, 604)
        AnalogGrpBx.TabIndex = 477
        AnalogGrpBx.TabStop = False
        AnalogGrpBx.Text = "Analog Inputs"
        AnInCxBx64.AutoSize = True
        AnInCxBx64.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx64.Location = New System.Drawing.Point(6, 570)
        AnInCxBx64.Name = "AnInCxBx64"
        AnInCxBx64.Size = New System.Drawing.Size(98, 20)
        AnInCxBx64.TabIndex = 31
        AnInCxBx64.Text = "Slot 1 Input 1"
        AnInCxBx64.UseVisualStyleBackColor = True
        AnInCxBx63.AutoSize = True
        AnInCxBx63.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx63.Location = New System.Drawing.Point(6, 546)
        AnInCxBx63.Name = "AnInCxBx63"
        AnInCxBx63.Size = New System.Drawing.Size(98, 20)
        AnInCxBx63.TabIndex = 30
        AnInCxBx63.Text = "Slot 1 Input 1"
        AnInCxBx63.UseVisualStyleBackColor = True
        AnInCxBx62.AutoSize = True
        AnInCxBx62.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx62.Location = New System.Drawing.Point(6, 523)
        AnInCxBx62.Name = "AnInCxBx62"
        AnInCxBx62.Size = New System.Drawing.Size(98, 20)
        AnInCxBx62.TabIndex = 29
        AnInCxBx62.Text = "Slot 1 Input 1"
        AnInCxBx62.UseVisualStyleBackColor = True
        AnInCxBx61.AutoSize = True
        AnInCxBx61.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx61.Location = New System.Drawing.Point(6, 499)
        AnInCxBx61.Name = "AnInCxBx61"
        AnInCxBx61.Size = New System.Drawing.Size(98, 20)
        AnInCxBx61.TabIndex = 28
        AnInCxBx61.Text = "Slot 1 Input 1"
        AnInCxBx61.UseVisualStyleBackColor = True
        AnInCxBx54.AutoSize = True
        AnInCxBx54.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx54.Location = New System.Drawing.Point(6, 476)
        AnInCxBx54.Name = "AnInCxBx54"
        AnInCxBx54.Size = New System.Drawing.Size(98, 20)
        AnInCxBx54.TabIndex = 27
        AnInCxBx54.Text = "Slot 1 Input 1"
        AnInCxBx54.UseVisualStyleBackColor = True
        AnInCxBx53.AutoSize = True
        AnInCxBx53.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx53.Location = New System.Drawing.Point(6, 452)
        AnInCxBx53.Name = "AnInCxBx53"
        AnInCxBx53.Size = New System.Drawing.Size(98, 20)
        AnInCxBx53.TabIndex = 26
        AnInCxBx53.Text = "Slot 1 Input 1"
        AnInCxBx53.UseVisualStyleBackColor = True
        AnInCxBx52.AutoSize = True
        AnInCxBx52.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx52.Location = New System.Drawing.Point(6, 429)
        AnInCxBx52.Name = "AnInCxBx52"
        AnInCxBx52.Size = New System.Drawing.Size(98, 20)
        AnInCxBx52.TabIndex = 25
        AnInCxBx52.Text = "Slot 1 Input 1"
        AnInCxBx52.UseVisualStyleBackColor = True
        AnInCxBx51.AutoSize = True
        AnInCxBx51.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx51.Location = New System.Drawing.Point(6, 405)
        AnInCxBx51.Name = "AnInCxBx51"
        AnInCxBx51.Size = New System.Drawing.Size(98, 20)
        AnInCxBx51.TabIndex = 24
        AnInCxBx51.Text = "Slot 1 Input 1"
        AnInCxBx51.UseVisualStyleBackColor = True
        AnInCxBx44.AutoSize = True
        AnInCxBx44.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx44.Location = New System.Drawing.Point(6, 382)
        AnInCxBx44.Name = "AnInCxBx44"
        AnInCxBx44.Size = New System.Drawing.Size(98, 20)
        AnInCxBx44.TabIndex = 23
        AnInCxBx44.Text = "Slot 1 Input 1"
        AnInCxBx44.UseVisualStyleBackColor = True
        AnInCxBx43.AutoSize = True
        AnInCxBx43.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx43.Location = New System.Drawing.Point(6, 358)
        AnInCxBx43.Name = "AnInCxBx43"
        AnInCxBx43.Size = New System.Drawing.Size(98, 20)
        AnInCxBx43.TabIndex = 22
        AnInCxBx43.Text = "Slot 1 Input 1"
        AnInCxBx43.UseVisualStyleBackColor = True
        AnInCxBx42.AutoSize = True
        AnInCxBx42.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx42.Location = New System.Drawing.Point(6, 335)
        AnInCxBx42.Name = "AnInCxBx42"
        AnInCxBx42.Size = New System.Drawing.Size(98, 20)
        AnInCxBx42.TabIndex = 21
        AnInCxBx42.Text = "Slot 1 Input 1"
        AnInCxBx42.UseVisualStyleBackColor = True
        AnInCxBx41.AutoSize = True
        AnInCxBx41.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx41.Location = New System.Drawing.Point(6, 311)
        AnInCxBx41.Name = "AnInCxBx41"
        AnInCxBx41.Size = New System.Drawing.Size(98, 20)
        AnInCxBx41.TabIndex = 20
        AnInCxBx41.Text = "Slot 1 Input 1"
        AnInCxBx41.UseVisualStyleBackColor = True
        AnInCxBx34.AutoSize = True
        AnInCxBx34.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnInCxBx34.Location = New System.Drawing.Point(6, 288)
        AnInCxBx34.Name = "AnInCxBx34"
        AnInCxBx34.Size = New System.Drawing.Size(98, 20)
        AnInCxBx34.TabIndex = 19
        AnInCxBx34.Text = "Slot 1 Input 1"
        AnInCxBx34.UseVisualStyleBackColor = True
        AnInCxBx33.AutoSize = True
        AnInCxBx33.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
