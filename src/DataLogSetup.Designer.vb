Partial Class DataLogSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        ControlGrpBx1 = New GroupBox()
        CurSPCkBx1 = New CheckBox()
        ZoneOuterCkBx1 = New CheckBox()
        ZoneCoolCkBx1 = New CheckBox()
        ZoneHeatCkBx1 = New CheckBox()
        ZoneSPCkBx1 = New CheckBox()
        ZoneInnerCkBx1 = New CheckBox()
        ProfileGrpBx = New GroupBox()
        CurrentSPCkBx4 = New CheckBox()
        TargetSPCkBx4 = New CheckBox()
        CurrentSPCkBx3 = New CheckBox()
        TargetSPCkBx3 = New CheckBox()
        CurrentSPCkBx2 = New CheckBox()
        TargetSPCkBx2 = New CheckBox()
        ProfileStatusCkBx = New CheckBox()
        StepTypeCkBx = New CheckBox()
        StepNumCkBx = New CheckBox()
        CurrentSPCkBx = New CheckBox()
        TargetSPCkBx = New CheckBox()
        LimitGrpBx1 = New GroupBox()
        LimitStatusCkBx1 = New CheckBox()
        LimitLowCkBx1 = New CheckBox()
        LimitHighCkBx1 = New CheckBox()
        LimitPVCkBx1 = New CheckBox()
        EventGrpBx = New GroupBox()
        EventOutCkBx8 = New CheckBox()
        EventOutCkBx7 = New CheckBox()
        EventOutCkBx6 = New CheckBox()
        EventOutCkBx5 = New CheckBox()
        EventOutCkBx4 = New CheckBox()
        EventOutCkBx3 = New CheckBox()
        EventOutCkBx2 = New CheckBox()
        EventOutCkBx1 = New CheckBox()
        AlarmGrpBx1 = New GroupBox()
        AlarmStatCkBx2 = New CheckBox()
        AlarmLowCkBx2 = New CheckBox()
        AlarmHighCkBx2 = New CheckBox()
        AlarmStatCkBx1 = New CheckBox()
        AlarmLowCkBx1 = New CheckBox()
        AlarmHighCkBx1 = New CheckBox()
        LimitGrpBx2 = New GroupBox()
        LimitStatusCkBx2 = New CheckBox()
        LimitLowCkBx2 = New CheckBox()
        LimitHighCkBx2 = New CheckBox()
        LimitPVCkBx2 = New CheckBox()
        ControlGrpBx2 = New GroupBox()
        CurSPCkBx2 = New CheckBox()
        ZoneOuterCkBx2 = New CheckBox()
        ZoneCoolCkBx2 = New CheckBox()
        ZoneHeatCkBx2 = New CheckBox()
        ZoneSPCkBx2 = New CheckBox()
        ZoneInnerCkBx2 = New CheckBox()
        ControlGrpBx3 = New GroupBox()
        CurSPCkBx3 = New CheckBox()
        ZoneCoolCkBx3 = New CheckBox()
        ZoneHeatCkBx3 = New CheckBox()
        ZoneSPCkBx3 = New CheckBox()
        ZoneInnerCkBx3 = New CheckBox()
        ControlGrpBx4 = New GroupBox()
        CurSPCkBx4 = New CheckBox()
        ZoneCoolCkBx4 = New CheckBox()
        ZoneHeatCkBx4 = New CheckBox()
        ZoneSPCkBx4 = New CheckBox()
        ZoneInnerCkBx4 = New CheckBox()
        MonitorGrpBx = New GroupBox()
        InputChkBx8 = New CheckBox()
        InputChkBx7 = New CheckBox()
        InputChkBx6 = New CheckBox()
        InputChkBx5 = New CheckBox()
        InputChkBx4 = New CheckBox()
        InputChkBx3 = New CheckBox()
        InputChkBx2 = New CheckBox()
        InputChkBx1 = New CheckBox()
        DataLogProfCkBx = New CheckBox()
        SaveFD = New SaveFileDialog()
        FileLbl = New Label()
        AlarmGrpBx2 = New GroupBox()
        AlarmStatCkBx4 = New CheckBox()
        AlarmLowCkBx4 = New CheckBox()
        AlarmHighCkBx4 = New CheckBox()
        AlarmStatCkBx3 = New CheckBox()
        AlarmLowCkBx3 = New CheckBox()
        AlarmHighCkBx3 = New CheckBox()
        AlarmGrpBx3 = New GroupBox()
        AlarmStatCkBx6 = New CheckBox()
        AlarmLowCkBx6 = New CheckBox()
        AlarmHighCkBx6 = New CheckBox()
        AlarmStatCkBx5 = New CheckBox()
        AlarmLowCkBx5 = New CheckBox()
        AlarmHighCkBx5 = New CheckBox()
        AlarmGrpBx4 = New GroupBox()
        AlarmStatCkBx8 = New CheckBox()
        AlarmLowCkBx8 = New CheckBox()
        AlarmHighCkBx8 = New CheckBox()
        AlarmStatCkBx7 = New CheckBox()
        AlarmLowCkBx7 = New CheckBox()
        AlarmHighCkBx7 = New CheckBox()
        AnalogGrpBx = New GroupBox()
        AnInCxBx64 = New CheckBox()
        AnInCxBx63 = New CheckBox()
        AnInCxBx62 = New CheckBox()
        AnInCxBx61 = New CheckBox()
        AnInCxBx54 = New CheckBox()
        AnInCxBx53 = New CheckBox()
        AnInCxBx52 = New CheckBox()
        AnInCxBx51 = New CheckBox()
        AnInCxBx44 = New CheckBox()
        AnInCxBx43 = New CheckBox()
        AnInCxBx42 = New CheckBox()
        AnInCxBx41 = New CheckBox()
        AnInCxBx34 = New CheckBox()
        AnInCxBx33 = New CheckBox()
        AnInCxBx32 = New CheckBox()
        AnInCxBx31 = New CheckBox()
        AnInCxBx24 = New CheckBox()
        AnInCxBx23 = New CheckBox()
        AnInCxBx22 = New CheckBox()
        AnInCxBx21 = New CheckBox()
        AnInCxBx14 = New CheckBox()
        AnInCxBx13 = New CheckBox()
        AnInCxBx12 = New CheckBox()
        AnInCxBx11 = New CheckBox()
        FTPChkBx = New CheckBox()
        PrintProfCkBx = New CheckBox()
        TabControl1 = New TabControl()
        DataToLog = New TabPage()
        GroupBox1 = New GroupBox()
        VarCkBx16 = New CheckBox()
        VarCkBx15 = New CheckBox()
        VarCkBx14 = New CheckBox()
        VarCkBx13 = New CheckBox()
        VarCkBx12 = New CheckBox()
        VarCkBx11 = New CheckBox()
        VarCkBx10 = New CheckBox()
        VarCkBx9 = New CheckBox()
        VarCkBx8 = New CheckBox()
        VarCkBx7 = New CheckBox()
        VarCkBx6 = New CheckBox()
        VarCkBx5 = New CheckBox()
        VarCkBx4 = New CheckBox()
        VarCkBx3 = New CheckBox()
        VarCkBx2 = New CheckBox()
        VarCkBx1 = New CheckBox()
        ToleranceGpBx = New GroupBox()
        HighTolCkBx2 = New CheckBox()
        LowTolCkBx1 = New CheckBox()
        LowTolCkBx2 = New CheckBox()
        HighTolCkBx1 = New CheckBox()
        D4TGrpBx1 = New GroupBox()
        RMSCkBx24 = New CheckBox()
        RMSCkBx23 = New CheckBox()
        RMSCkBx22 = New CheckBox()
        RMSCkBx21 = New CheckBox()
        RMSCkBx20 = New CheckBox()
        RMSCkBx19 = New CheckBox()
        RMSCkBx18 = New CheckBox()
        RMSCkBx17 = New CheckBox()
        RMSCkBx16 = New CheckBox()
        RMSCkBx15 = New CheckBox()
        RMSCkBx14 = New CheckBox()
        RMSCkBx13 = New CheckBox()
        RMSCkBx8 = New CheckBox()
        RMSCkBx7 = New CheckBox()
        RMSCkBx6 = New CheckBox()
        RMSCkBx5 = New CheckBox()
        RMSCkBx12 = New CheckBox()
        RMSCkBx11 = New CheckBox()
        RMSCkBx10 = New CheckBox()
        RMSCkBx9 = New CheckBox()
        RMSCkBx4 = New CheckBox()
        RMSCkBx3 = New CheckBox()
        RMSCkBx2 = New CheckBox()
        RMSCkBx1 = New CheckBox()
        ActiveProfileCkBx = New CheckBox()
        DataIntervalBtn = New Button()
        LogIntervalValue = New Label()
        UnitsLbl = New Label()
        UnitsCmboBx = New ComboBox()
        UserNameCkBx = New CheckBox()
        LogFileName = New TabPage()
        FileNameGrpBx = New GroupBox()
        DownBtn = New Button()
        ListLbl = New Label()
        UpBtn = New Button()
        ExampleLbl = New Label()
        FileListView = New ListView()
        ColumnHeader1 = New ColumnHeader()
        DateLbl = New Label()
        PromptUserCkBx = New CheckBox()
        UserValueTxBx = New TextBox()
        UserValueChkbx = New CheckBox()
        SecureGpBx = New GroupBox()
        PermissionCkBx = New CheckBox()
        EncryptCkBx = New CheckBox()
        BackupFileLbl = New Label()
        Label3 = New Label()
        chgfilelocationbtn = New Button()
        FileLocationBtn = New Button()
        DataLogPathLbl = New Label()
        Label1 = New Label()
        BackupCkBx = New CheckBox()
        StartStop = New TabPage()
        BadgeLbl = New Label()
        PenColorBtn1 = New Button()
        DBCkBx = New CheckBox()
        PDFProfCkBx = New CheckBox()
        PDFPathLbl = New Label()
        PDFLbl = New Label()
        PDFSaveBtn = New Button()
        InfoLbl = New Label()
        DateCboBx = New ComboBox()
        TodayDateLbl = New Label()
        TodayLbl = New Label()
        DateFormatLbl = New Label()
        PowerOnChkBx = New CheckBox()
        FolderBrowserDialog1 = New FolderBrowserDialog()
        ReturnBtn = New Button()
        ColorDialog1 = New ColorDialog()
        Logbtn = New Button()
        Button3 = New Button()
        StartBtn = New Button()
        StopBtn = New Button()
        lblSessionStatus = New Label()
        ControlGrpBx1.SuspendLayout()
        ProfileGrpBx.SuspendLayout()
        LimitGrpBx1.SuspendLayout()
        EventGrpBx.SuspendLayout()
        AlarmGrpBx1.SuspendLayout()
        LimitGrpBx2.SuspendLayout()
        ControlGrpBx2.SuspendLayout()
        ControlGrpBx3.SuspendLayout()
        ControlGrpBx4.SuspendLayout()
        MonitorGrpBx.SuspendLayout()
        AlarmGrpBx2.SuspendLayout()
        AlarmGrpBx3.SuspendLayout()
        AlarmGrpBx4.SuspendLayout()
        AnalogGrpBx.SuspendLayout()
        TabControl1.SuspendLayout()
        DataToLog.SuspendLayout()
        GroupBox1.SuspendLayout()
        ToleranceGpBx.SuspendLayout()
        D4TGrpBx1.SuspendLayout()
        LogFileName.SuspendLayout()
        FileNameGrpBx.SuspendLayout()
        SecureGpBx.SuspendLayout()
        StartStop.SuspendLayout()
        SuspendLayout()
        ' 
        ' ControlGrpBx1
        ' 
        ControlGrpBx1.Controls.Add(CurSPCkBx1)
        ControlGrpBx1.Controls.Add(ZoneOuterCkBx1)
        ControlGrpBx1.Controls.Add(ZoneCoolCkBx1)
        ControlGrpBx1.Controls.Add(ZoneHeatCkBx1)
        ControlGrpBx1.Controls.Add(ZoneSPCkBx1)
        ControlGrpBx1.Controls.Add(ZoneInnerCkBx1)
        ControlGrpBx1.Font = New Font("Arial", 7.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ControlGrpBx1.Location = New Point(245, 6)
        ControlGrpBx1.Name = "ControlGrpBx1"
        ControlGrpBx1.Size = New Size(143, 155)
        ControlGrpBx1.TabIndex = 450
        ControlGrpBx1.TabStop = False
        ControlGrpBx1.Text = "Control Loop 1"
        ' 
        ' CurSPCkBx1
        ' 
        CurSPCkBx1.AutoSize = True
        CurSPCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurSPCkBx1.Location = New Point(12, 46)
        CurSPCkBx1.Name = "CurSPCkBx1"
        CurSPCkBx1.Size = New Size(86, 19)
        CurSPCkBx1.TabIndex = 447
        CurSPCkBx1.Text = "Current SP"
        CurSPCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ZoneOuterCkBx1
        ' 
        ZoneOuterCkBx1.AutoSize = True
        ZoneOuterCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneOuterCkBx1.Location = New Point(12, 84)
        ZoneOuterCkBx1.Name = "ZoneOuterCkBx1"
        ZoneOuterCkBx1.Size = New Size(74, 19)
        ZoneOuterCkBx1.TabIndex = 446
        ZoneOuterCkBx1.Text = "Outer PV"
        ZoneOuterCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ZoneCoolCkBx1
        ' 
        ZoneCoolCkBx1.AutoSize = True
        ZoneCoolCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneCoolCkBx1.Location = New Point(12, 123)
        ZoneCoolCkBx1.Name = "ZoneCoolCkBx1"
        ZoneCoolCkBx1.Size = New Size(79, 19)
        ZoneCoolCkBx1.TabIndex = 445
        ZoneCoolCkBx1.Text = "Cool PWR"
        ZoneCoolCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ZoneHeatCkBx1
        ' 
        ZoneHeatCkBx1.AutoSize = True
        ZoneHeatCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneHeatCkBx1.Location = New Point(12, 103)
        ZoneHeatCkBx1.Name = "ZoneHeatCkBx1"
        ZoneHeatCkBx1.Size = New Size(79, 19)
        ZoneHeatCkBx1.TabIndex = 444
        ZoneHeatCkBx1.Text = "Heat PWR"
        ZoneHeatCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ZoneSPCkBx1
        ' 
        ZoneSPCkBx1.AutoSize = True
        ZoneSPCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneSPCkBx1.Location = New Point(12, 27)
        ZoneSPCkBx1.Name = "ZoneSPCkBx1"
        ZoneSPCkBx1.Size = New Size(77, 19)
        ZoneSPCkBx1.TabIndex = 443
        ZoneSPCkBx1.Text = "Target SP"
        ZoneSPCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ZoneInnerCkBx1
        ' 
        ZoneInnerCkBx1.AutoSize = True
        ZoneInnerCkBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneInnerCkBx1.Location = New Point(12, 65)
        ZoneInnerCkBx1.Name = "ZoneInnerCkBx1"
        ZoneInnerCkBx1.Size = New Size(71, 19)
        ZoneInnerCkBx1.TabIndex = 442
        ZoneInnerCkBx1.Text = "Inner PV"
        ZoneInnerCkBx1.UseVisualStyleBackColor = True
        ' 
        ' ProfileGrpBx
        ' 
        ProfileGrpBx.Controls.Add(CurrentSPCkBx4)
        ProfileGrpBx.Controls.Add(TargetSPCkBx4)
        ProfileGrpBx.Controls.Add(CurrentSPCkBx3)
        ProfileGrpBx.Controls.Add(TargetSPCkBx3)
        ProfileGrpBx.Controls.Add(CurrentSPCkBx2)
        ProfileGrpBx.Controls.Add(TargetSPCkBx2)
        ProfileGrpBx.Controls.Add(ProfileStatusCkBx)
        ProfileGrpBx.Controls.Add(StepTypeCkBx)
        ProfileGrpBx.Controls.Add(StepNumCkBx)
        ProfileGrpBx.Controls.Add(CurrentSPCkBx)
        ProfileGrpBx.Controls.Add(TargetSPCkBx)
        ProfileGrpBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileGrpBx.Location = New Point(19, 142)
        ProfileGrpBx.Name = "ProfileGrpBx"
        ProfileGrpBx.Size = New Size(219, 290)
        ProfileGrpBx.TabIndex = 452
        ProfileGrpBx.TabStop = False
        ProfileGrpBx.Text = "Profile Data"
        ' 
        ' CurrentSPCkBx4
        ' 
        CurrentSPCkBx4.AutoSize = True
        CurrentSPCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSPCkBx4.Location = New Point(117, 158)
        CurrentSPCkBx4.Name = "CurrentSPCkBx4"
        CurrentSPCkBx4.Size = New Size(89, 36)
        CurrentSPCkBx4.TabIndex = 11
        CurrentSPCkBx4.Text = "Zone 4 " & vbCrLf & "Current SP"
        CurrentSPCkBx4.UseVisualStyleBackColor = True
        ' 
        ' TargetSPCkBx4
        ' 
        TargetSPCkBx4.AutoSize = True
        TargetSPCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSPCkBx4.Location = New Point(117, 111)
        TargetSPCkBx4.Name = "TargetSPCkBx4"
        TargetSPCkBx4.Size = New Size(80, 36)
        TargetSPCkBx4.TabIndex = 10
        TargetSPCkBx4.Text = "Zone 4 " & vbCrLf & "Target SP"
        TargetSPCkBx4.UseVisualStyleBackColor = True
        ' 
        ' CurrentSPCkBx3
        ' 
        CurrentSPCkBx3.AutoSize = True
        CurrentSPCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSPCkBx3.Location = New Point(117, 64)
        CurrentSPCkBx3.Name = "CurrentSPCkBx3"
        CurrentSPCkBx3.Size = New Size(89, 36)
        CurrentSPCkBx3.TabIndex = 9
        CurrentSPCkBx3.Text = "Zone 3 " & vbCrLf & "Current SP"
        CurrentSPCkBx3.UseVisualStyleBackColor = True
        ' 
        ' TargetSPCkBx3
        ' 
        TargetSPCkBx3.AutoSize = True
        TargetSPCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSPCkBx3.Location = New Point(117, 17)
        TargetSPCkBx3.Name = "TargetSPCkBx3"
        TargetSPCkBx3.Size = New Size(80, 36)
        TargetSPCkBx3.TabIndex = 8
        TargetSPCkBx3.Text = "Zone 3 " & vbCrLf & "Target SP"
        TargetSPCkBx3.UseVisualStyleBackColor = True
        ' 
        ' CurrentSPCkBx2
        ' 
        CurrentSPCkBx2.AutoSize = True
        CurrentSPCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSPCkBx2.Location = New Point(6, 158)
        CurrentSPCkBx2.Name = "CurrentSPCkBx2"
        CurrentSPCkBx2.Size = New Size(89, 36)
        CurrentSPCkBx2.TabIndex = 7
        CurrentSPCkBx2.Text = "Zone 2 " & vbCrLf & "Current SP"
        CurrentSPCkBx2.UseVisualStyleBackColor = True
        ' 
        ' TargetSPCkBx2
        ' 
        TargetSPCkBx2.AutoSize = True
        TargetSPCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSPCkBx2.Location = New Point(6, 111)
        TargetSPCkBx2.Name = "TargetSPCkBx2"
        TargetSPCkBx2.Size = New Size(80, 36)
        TargetSPCkBx2.TabIndex = 6
        TargetSPCkBx2.Text = "Zone 2 " & vbCrLf & "Target SP"
        TargetSPCkBx2.UseVisualStyleBackColor = True
        ' 
        ' ProfileStatusCkBx
        ' 
        ProfileStatusCkBx.AutoSize = True
        ProfileStatusCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileStatusCkBx.Location = New Point(6, 260)
        ProfileStatusCkBx.Name = "ProfileStatusCkBx"
        ProfileStatusCkBx.Size = New Size(103, 20)
        ProfileStatusCkBx.TabIndex = 5
        ProfileStatusCkBx.Text = "Profile Status"
        ProfileStatusCkBx.UseVisualStyleBackColor = True
        ' 
        ' StepTypeCkBx
        ' 
        StepTypeCkBx.AutoSize = True
        StepTypeCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepTypeCkBx.Location = New Point(6, 233)
        StepTypeCkBx.Name = "StepTypeCkBx"
        StepTypeCkBx.Size = New Size(83, 20)
        StepTypeCkBx.TabIndex = 4
        StepTypeCkBx.Text = "Step Type"
        StepTypeCkBx.UseVisualStyleBackColor = True
        ' 
        ' StepNumCkBx
        ' 
        StepNumCkBx.AutoSize = True
        StepNumCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepNumCkBx.Location = New Point(6, 205)
        StepNumCkBx.Name = "StepNumCkBx"
        StepNumCkBx.Size = New Size(102, 20)
        StepNumCkBx.TabIndex = 3
        StepNumCkBx.Text = "Step Number"
        StepNumCkBx.UseVisualStyleBackColor = True
        ' 
        ' CurrentSPCkBx
        ' 
        CurrentSPCkBx.AutoSize = True
        CurrentSPCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSPCkBx.Location = New Point(6, 64)
        CurrentSPCkBx.Name = "CurrentSPCkBx"
        CurrentSPCkBx.Size = New Size(89, 36)
        CurrentSPCkBx.TabIndex = 2
        CurrentSPCkBx.Text = "Zone 1 " & vbCrLf & "Current SP"
        CurrentSPCkBx.UseVisualStyleBackColor = True
        ' 
        ' TargetSPCkBx
        ' 
        TargetSPCkBx.AutoSize = True
        TargetSPCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSPCkBx.Location = New Point(6, 17)
        TargetSPCkBx.Name = "TargetSPCkBx"
        TargetSPCkBx.Size = New Size(80, 36)
        TargetSPCkBx.TabIndex = 1
        TargetSPCkBx.Text = "Zone 1 " & vbCrLf & "Target SP"
        TargetSPCkBx.UseVisualStyleBackColor = True
        ' 
        ' LimitGrpBx1
        ' 
        LimitGrpBx1.Controls.Add(LimitStatusCkBx1)
        LimitGrpBx1.Controls.Add(LimitLowCkBx1)
        LimitGrpBx1.Controls.Add(LimitHighCkBx1)
        LimitGrpBx1.Controls.Add(LimitPVCkBx1)
        LimitGrpBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitGrpBx1.Location = New Point(398, 7)
        LimitGrpBx1.Name = "LimitGrpBx1"
        LimitGrpBx1.Size = New Size(143, 198)
        LimitGrpBx1.TabIndex = 453
        LimitGrpBx1.TabStop = False
        LimitGrpBx1.Text = "Limit 1 Data"
        ' 
        ' LimitStatusCkBx1
        ' 
        LimitStatusCkBx1.AutoSize = True
        LimitStatusCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitStatusCkBx1.Location = New Point(6, 21)
        LimitStatusCkBx1.Name = "LimitStatusCkBx1"
        LimitStatusCkBx1.Size = New Size(63, 36)
        LimitStatusCkBx1.TabIndex = 3
        LimitStatusCkBx1.Text = "Limit 1" & vbCrLf & "Status"
        LimitStatusCkBx1.UseVisualStyleBackColor = True
        ' 
        ' LimitLowCkBx1
        ' 
        LimitLowCkBx1.AutoSize = True
        LimitLowCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitLowCkBx1.Location = New Point(6, 146)
        LimitLowCkBx1.Name = "LimitLowCkBx1"
        LimitLowCkBx1.Size = New Size(89, 36)
        LimitLowCkBx1.TabIndex = 2
        LimitLowCkBx1.Text = "Limit 1 Low" & vbCrLf & "Setpoint"
        LimitLowCkBx1.UseVisualStyleBackColor = True
        ' 
        ' LimitHighCkBx1
        ' 
        LimitHighCkBx1.AutoSize = True
        LimitHighCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitHighCkBx1.Location = New Point(6, 98)
        LimitHighCkBx1.Name = "LimitHighCkBx1"
        LimitHighCkBx1.Size = New Size(92, 36)
        LimitHighCkBx1.TabIndex = 1
        LimitHighCkBx1.Text = "Limit 1 High" & vbCrLf & "Setpoint" & vbCrLf
        LimitHighCkBx1.UseVisualStyleBackColor = True
        ' 
        ' LimitPVCkBx1
        ' 
        LimitPVCkBx1.AutoSize = True
        LimitPVCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitPVCkBx1.Location = New Point(6, 69)
        LimitPVCkBx1.Name = "LimitPVCkBx1"
        LimitPVCkBx1.Size = New Size(81, 20)
        LimitPVCkBx1.TabIndex = 0
        LimitPVCkBx1.Text = "Limit 1 PV"
        LimitPVCkBx1.UseVisualStyleBackColor = True
        ' 
        ' EventGrpBx
        ' 
        EventGrpBx.Controls.Add(EventOutCkBx8)
        EventGrpBx.Controls.Add(EventOutCkBx7)
        EventGrpBx.Controls.Add(EventOutCkBx6)
        EventGrpBx.Controls.Add(EventOutCkBx5)
        EventGrpBx.Controls.Add(EventOutCkBx4)
        EventGrpBx.Controls.Add(EventOutCkBx3)
        EventGrpBx.Controls.Add(EventOutCkBx2)
        EventGrpBx.Controls.Add(EventOutCkBx1)
        EventGrpBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventGrpBx.Location = New Point(19, 438)
        EventGrpBx.Name = "EventGrpBx"
        EventGrpBx.Size = New Size(158, 217)
        EventGrpBx.TabIndex = 454
        EventGrpBx.TabStop = False
        EventGrpBx.Text = "Event Outputs"
        ' 
        ' EventOutCkBx8
        ' 
        EventOutCkBx8.AutoSize = True
        EventOutCkBx8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx8.Location = New Point(8, 192)
        EventOutCkBx8.Name = "EventOutCkBx8"
        EventOutCkBx8.Size = New Size(112, 20)
        EventOutCkBx8.TabIndex = 7
        EventOutCkBx8.Text = "Event Output 8"
        EventOutCkBx8.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx7
        ' 
        EventOutCkBx7.AutoSize = True
        EventOutCkBx7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx7.Location = New Point(8, 169)
        EventOutCkBx7.Name = "EventOutCkBx7"
        EventOutCkBx7.Size = New Size(112, 20)
        EventOutCkBx7.TabIndex = 6
        EventOutCkBx7.Text = "Event Output 7"
        EventOutCkBx7.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx6
        ' 
        EventOutCkBx6.AutoSize = True
        EventOutCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx6.Location = New Point(8, 145)
        EventOutCkBx6.Name = "EventOutCkBx6"
        EventOutCkBx6.Size = New Size(112, 20)
        EventOutCkBx6.TabIndex = 5
        EventOutCkBx6.Text = "Event Output 6"
        EventOutCkBx6.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx5
        ' 
        EventOutCkBx5.AutoSize = True
        EventOutCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx5.Location = New Point(8, 122)
        EventOutCkBx5.Name = "EventOutCkBx5"
        EventOutCkBx5.Size = New Size(112, 20)
        EventOutCkBx5.TabIndex = 4
        EventOutCkBx5.Text = "Event Output 5"
        EventOutCkBx5.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx4
        ' 
        EventOutCkBx4.AutoSize = True
        EventOutCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx4.Location = New Point(8, 98)
        EventOutCkBx4.Name = "EventOutCkBx4"
        EventOutCkBx4.Size = New Size(112, 20)
        EventOutCkBx4.TabIndex = 3
        EventOutCkBx4.Text = "Event Output 4"
        EventOutCkBx4.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx3
        ' 
        EventOutCkBx3.AutoSize = True
        EventOutCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx3.Location = New Point(8, 75)
        EventOutCkBx3.Name = "EventOutCkBx3"
        EventOutCkBx3.Size = New Size(112, 20)
        EventOutCkBx3.TabIndex = 2
        EventOutCkBx3.Text = "Event Output 3"
        EventOutCkBx3.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx2
        ' 
        EventOutCkBx2.AutoSize = True
        EventOutCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx2.Location = New Point(8, 51)
        EventOutCkBx2.Name = "EventOutCkBx2"
        EventOutCkBx2.Size = New Size(112, 20)
        EventOutCkBx2.TabIndex = 1
        EventOutCkBx2.Text = "Event Output 2"
        EventOutCkBx2.UseVisualStyleBackColor = True
        ' 
        ' EventOutCkBx1
        ' 
        EventOutCkBx1.AutoSize = True
        EventOutCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutCkBx1.Location = New Point(8, 28)
        EventOutCkBx1.Name = "EventOutCkBx1"
        EventOutCkBx1.Size = New Size(110, 20)
        EventOutCkBx1.TabIndex = 0
        EventOutCkBx1.Text = "Event Output 1"
        EventOutCkBx1.UseVisualStyleBackColor = True
        ' 
        ' AlarmGrpBx1
        ' 
        AlarmGrpBx1.Controls.Add(AlarmStatCkBx2)
        AlarmGrpBx1.Controls.Add(AlarmLowCkBx2)
        AlarmGrpBx1.Controls.Add(AlarmHighCkBx2)
        AlarmGrpBx1.Controls.Add(AlarmStatCkBx1)
        AlarmGrpBx1.Controls.Add(AlarmLowCkBx1)
        AlarmGrpBx1.Controls.Add(AlarmHighCkBx1)
        AlarmGrpBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmGrpBx1.Location = New Point(548, 7)
        AlarmGrpBx1.Name = "AlarmGrpBx1"
        AlarmGrpBx1.Size = New Size(143, 298)
        AlarmGrpBx1.TabIndex = 456
        AlarmGrpBx1.TabStop = False
        AlarmGrpBx1.Text = "Alarms 1-2"
        ' 
        ' AlarmStatCkBx2
        ' 
        AlarmStatCkBx2.AutoSize = True
        AlarmStatCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmStatCkBx2.Location = New Point(12, 156)
        AlarmStatCkBx2.Name = "AlarmStatCkBx2"
        AlarmStatCkBx2.Size = New Size(70, 36)
        AlarmStatCkBx2.TabIndex = 5
        AlarmStatCkBx2.Text = "Alarm 2" & vbCrLf & "Status"
        AlarmStatCkBx2.UseVisualStyleBackColor = True
        ' 
        ' AlarmLowCkBx2
        ' 
        AlarmLowCkBx2.AutoSize = True
        AlarmLowCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmLowCkBx2.Location = New Point(12, 245)
        AlarmLowCkBx2.Name = "AlarmLowCkBx2"
        AlarmLowCkBx2.Size = New Size(70, 36)
        AlarmLowCkBx2.TabIndex = 4
        AlarmLowCkBx2.Text = "Alarm 2" & vbCrLf & "Low SP"
        AlarmLowCkBx2.UseVisualStyleBackColor = True
        ' 
        ' AlarmHighCkBx2
        ' 
        AlarmHighCkBx2.AutoSize = True
        AlarmHighCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmHighCkBx2.Location = New Point(12, 201)
        AlarmHighCkBx2.Name = "AlarmHighCkBx2"
        AlarmHighCkBx2.Size = New Size(70, 36)
        AlarmHighCkBx2.TabIndex = 3
        AlarmHighCkBx2.Text = "Alarm 2" & vbCrLf & "High SP"
        AlarmHighCkBx2.UseVisualStyleBackColor = True
        ' 
        ' AlarmStatCkBx1
        ' 
        AlarmStatCkBx1.AutoSize = True
        AlarmStatCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmStatCkBx1.Location = New Point(12, 21)
        AlarmStatCkBx1.Name = "AlarmStatCkBx1"
        AlarmStatCkBx1.Size = New Size(68, 36)
        AlarmStatCkBx1.TabIndex = 2
        AlarmStatCkBx1.Text = "Alarm 1" & vbCrLf & "Status"
        AlarmStatCkBx1.UseVisualStyleBackColor = True
        ' 
        ' AlarmLowCkBx1
        ' 
        AlarmLowCkBx1.AutoSize = True
        AlarmLowCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmLowCkBx1.Location = New Point(12, 111)
        AlarmLowCkBx1.Name = "AlarmLowCkBx1"
        AlarmLowCkBx1.Size = New Size(68, 36)
        AlarmLowCkBx1.TabIndex = 1
        AlarmLowCkBx1.Text = "Alarm 1" & vbCrLf & "Low SP"
        AlarmLowCkBx1.UseVisualStyleBackColor = True
        ' 
        ' AlarmHighCkBx1
        ' 
        AlarmHighCkBx1.AutoSize = True
        AlarmHighCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmHighCkBx1.Location = New Point(12, 66)
        AlarmHighCkBx1.Name = "AlarmHighCkBx1"
        AlarmHighCkBx1.Size = New Size(70, 36)
        AlarmHighCkBx1.TabIndex = 0
        AlarmHighCkBx1.Text = "Alarm 1" & vbCrLf & "High SP"
        AlarmHighCkBx1.UseVisualStyleBackColor = True
        ' 
        ' LimitGrpBx2
        ' 
        LimitGrpBx2.Controls.Add(LimitStatusCkBx2)
        LimitGrpBx2.Controls.Add(LimitLowCkBx2)
        LimitGrpBx2.Controls.Add(LimitHighCkBx2)
        LimitGrpBx2.Controls.Add(LimitPVCkBx2)
        LimitGrpBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitGrpBx2.Location = New Point(398, 212)
        LimitGrpBx2.Name = "LimitGrpBx2"
        LimitGrpBx2.Size = New Size(143, 198)
        LimitGrpBx2.TabIndex = 454
        LimitGrpBx2.TabStop = False
        LimitGrpBx2.Text = "Limit 2 Data"
        ' 
        ' LimitStatusCkBx2
        ' 
        LimitStatusCkBx2.AutoSize = True
        LimitStatusCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitStatusCkBx2.Location = New Point(6, 21)
        LimitStatusCkBx2.Name = "LimitStatusCkBx2"
        LimitStatusCkBx2.Size = New Size(65, 36)
        LimitStatusCkBx2.TabIndex = 3
        LimitStatusCkBx2.Text = "Limit 2" & vbCrLf & "Status"
        LimitStatusCkBx2.UseVisualStyleBackColor = True
        ' 
        ' LimitLowCkBx2
        ' 
        LimitLowCkBx2.AutoSize = True
        LimitLowCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitLowCkBx2.Location = New Point(6, 148)
        LimitLowCkBx2.Name = "LimitLowCkBx2"
        LimitLowCkBx2.Size = New Size(91, 36)
        LimitLowCkBx2.TabIndex = 2
        LimitLowCkBx2.Text = "Limit 2 Low" & vbCrLf & "Setpoint"
        LimitLowCkBx2.UseVisualStyleBackColor = True
        ' 
        ' LimitHighCkBx2
        ' 
        LimitHighCkBx2.AutoSize = True
        LimitHighCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitHighCkBx2.Location = New Point(6, 100)
        LimitHighCkBx2.Name = "LimitHighCkBx2"
        LimitHighCkBx2.Size = New Size(94, 36)
        LimitHighCkBx2.TabIndex = 1
        LimitHighCkBx2.Text = "Limit 2 High" & vbCrLf & "Setpoint" & vbCrLf
        LimitHighCkBx2.UseVisualStyleBackColor = True
        ' 
        ' LimitPVCkBx2
        ' 
        LimitPVCkBx2.AutoSize = True
        LimitPVCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitPVCkBx2.Location = New Point(6, 69)
        LimitPVCkBx2.Name = "LimitPVCkBx2"
        LimitPVCkBx2.Size = New Size(83, 20)
        LimitPVCkBx2.TabIndex = 0
        LimitPVCkBx2.Text = "Limit 2 PV"
        LimitPVCkBx2.UseVisualStyleBackColor = True
        ' 
        ' ControlGrpBx2
        ' 
        ControlGrpBx2.Controls.Add(CurSPCkBx2)
        ControlGrpBx2.Controls.Add(ZoneOuterCkBx2)
        ControlGrpBx2.Controls.Add(ZoneCoolCkBx2)
        ControlGrpBx2.Controls.Add(ZoneHeatCkBx2)
        ControlGrpBx2.Controls.Add(ZoneSPCkBx2)
        ControlGrpBx2.Controls.Add(ZoneInnerCkBx2)
        ControlGrpBx2.Font = New Font("Arial", 7.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ControlGrpBx2.Location = New Point(245, 167)
        ControlGrpBx2.Name = "ControlGrpBx2"
        ControlGrpBx2.Size = New Size(143, 155)
        ControlGrpBx2.TabIndex = 451
        ControlGrpBx2.TabStop = False
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()

    End Sub

End Class
