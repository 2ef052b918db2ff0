Partial Class ProfileEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it Using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileEditor))
        CurrentStepLbl = New Label()
        Label4 = New Label()
        StepTypeCmboBx = New ComboBox()
        TimeGrpBx = New GroupBox()
        SecTxBx = New TextBox()
        Label7 = New Label()
        MinTxBx = New TextBox()
        Label6 = New Label()
        HourTxBx = New TextBox()
        JumpGrpBx = New GroupBox()
        JumpInfoLbl = New Label()
        JumpProfileTxBx = New TextBox()
        JumpProfileLbl = New Label()
        JumpStepTxBx = New TextBox()
        JumpCntTxBx = New TextBox()
        JumpCountLbl = New Label()
        JumpStepLbl = New Label()
        Label5 = New Label()
        EndGrpBx = New GroupBox()
        EndSP2TxBx = New TextBox()
        EndSP2Lbl = New Label()
        EndSP1TxBx = New TextBox()
        EndSP1Lbl = New Label()
        EndLbl4 = New Label()
        EndLbl3 = New Label()
        EndCmboBx4 = New ComboBox()
        EndLbl2 = New Label()
        EndCmboBx3 = New ComboBox()
        EndLbl1 = New Label()
        EndCmboBx2 = New ComboBox()
        EndCmboBx1 = New ComboBox()
        AutostartGpBx = New GroupBox()
        AutoDayTxBx = New TextBox()
        DOWLbl = New Label()
        DayOfWeekCmboBx = New ComboBox()
        AutoYearTxBx = New TextBox()
        AutoSecondTxBx = New TextBox()
        DayDateCmboBx = New ComboBox()
        AutoMinuteTxBx = New TextBox()
        YearLbl = New Label()
        DayLbl = New Label()
        AutoHourTxBx = New TextBox()
        MonthCmboBx = New ComboBox()
        MonthLbl = New Label()
        SecondLbl = New Label()
        DayDateLbl = New Label()
        MinuteLbl = New Label()
        HourLbl = New Label()
        ControlGrpBx1 = New GroupBox()
        GSDevLbl1 = New Label()
        GSDevTxBx1 = New TextBox()
        GSEnableLbl1 = New Label()
        RampScaleLbl1 = New Label()
        PID1TxBx = New TextBox()
        PID1Lbl = New Label()
        RampRate1TxBx = New TextBox()
        RampRatelbl1 = New Label()
        GuarSoak1CmboBx = New ComboBox()
        GSoakLbl1 = New Label()
        SP1TxBx = New TextBox()
        SP1Lbl = New Label()
        EventOutGrpBx = New GroupBox()
        EventCmboBx8 = New ComboBox()
        EventOutLbl8 = New Label()
        EventCmboBx7 = New ComboBox()
        EventOutLbl7 = New Label()
        EventCmboBx6 = New ComboBox()
        EventOutLbl6 = New Label()
        EventCmboBx5 = New ComboBox()
        EventOutLbl5 = New Label()
        EventCmboBx4 = New ComboBox()
        EventOutLbl4 = New Label()
        EventCmboBx3 = New ComboBox()
        EventOutLbl3 = New Label()
        EventCmboBx2 = New ComboBox()
        EventOutLbl2 = New Label()
        EventCmboBx1 = New ComboBox()
        EventOutLbl1 = New Label()
        ControlGrpBx2 = New GroupBox()
        GSDevLbl2 = New Label()
        GSEnableLbl2 = New Label()
        GSDevTxBx2 = New TextBox()
        RampScaleLbl2 = New Label()
        PID2TxBx = New TextBox()
        PID2Lbl = New Label()
        RampRate2TxBx = New TextBox()
        RampRatelbl2 = New Label()
        GuarSoak2CmboBx = New ComboBox()
        GSoakLbl2 = New Label()
        SP2TxBx = New TextBox()
        SP2Lbl = New Label()
        ControlGrpBx3 = New GroupBox()
        GSDevTxBx3 = New TextBox()
        GSDevLbl3 = New Label()
        GSEnableLbl3 = New Label()
        RampScaleLbl3 = New Label()
        RampRate3TxBx = New TextBox()
        RampRatelbl3 = New Label()
        GuarSoak3CmboBx = New ComboBox()
        GSoakLbl3 = New Label()
        SP3TxBx = New TextBox()
        SP3Lbl = New Label()
        ControlGrpBx4 = New GroupBox()
        GSDevLbl4 = New Label()
        GSDevTxBx4 = New TextBox()
        GSEnableLbl4 = New Label()
        RampScaleLbl4 = New Label()
        RampRate4TxBx = New TextBox()
        RampRatelbl4 = New Label()
        GuarSoak4CmboBx = New ComboBox()
        GSoakLbl4 = New Label()
        SP4TxBx = New TextBox()
        SP4Lbl = New Label()
        StepLstBx = New ListBox()
        Label2 = New Label()
        InsertAfterBtn = New Button()
        InsertBeforeBtn = New Button()
        DeleteStepBtn = New Button()
        ExportBtn = New Button()
        ImportBtn = New Button()
        Panel1 = New Panel()
        UpdateProfileBtn = New Button()
        SendF4Btn = New Button()
        SaveFD = New SaveFileDialog()
        FileLbl = New Label()
        OpenFD = New OpenFileDialog()
        ProfileName = New Label()
        ProfileNameTxBx = New TextBox()
        WaitForGrpBx = New GroupBox()
        WaitCondCmboBx4 = New ComboBox()
        WaitCondCmboBx3 = New ComboBox()
        WaitCondCmboBx2 = New ComboBox()
        WaitCondCmboBx1 = New ComboBox()
        WaitValueTxBx4 = New TextBox()
        WaitValueLbl4 = New Label()
        WaitLbl4 = New Label()
        WaitValueTxBx3 = New TextBox()
        WaitValueLbl3 = New Label()
        WaitLbl3 = New Label()
        WaitValueTxBx2 = New TextBox()
        WaitValueLbl2 = New Label()
        WaitLbl2 = New Label()
        WaitValueTxBx1 = New TextBox()
        WaitValueLbl1 = New Label()
        WaitLbl1 = New Label()
        ReturnBtn = New Button()
        ViewProfileBtn = New Button()
        CreateProfileBtn = New Button()
        ProfileNumberLbl = New Label()
        ProfileProgressBar1 = New ProgressBar()
        LogDataCkBx = New CheckBox()
        JoinProfileLstBx = New ListBox()
        ProfileSeqLbl = New Label()
        AddProfileBtn = New Button()
        RemoveProfileBtn = New Button()
        InfoLbl = New Label()
        JoinProfileCkBx = New CheckBox()
        ExcelExportBtn = New Button()
        PMLlb = New Label()
        PMProfCmBx = New ComboBox()
        DeleteProfileBtn = New Button()
        ProfileLbl = New Label()
        CalendarStartBtn = New Button()
        RefreshBtn = New Button()
        WELVIMEXPanel = New Panel()
        ProfileLstBx = New ListBox()
        TimeGrpBx.SuspendLayout()
        JumpGrpBx.SuspendLayout()
        EndGrpBx.SuspendLayout()
        AutostartGpBx.SuspendLayout()
        ControlGrpBx1.SuspendLayout()
        EventOutGrpBx.SuspendLayout()
        ControlGrpBx2.SuspendLayout()
        ControlGrpBx3.SuspendLayout()
        ControlGrpBx4.SuspendLayout()
        Panel1.SuspendLayout()
        WaitForGrpBx.SuspendLayout()
        WELVIMEXPanel.SuspendLayout()
        SuspendLayout()
        ' 
        ' CurrentStepLbl
        ' 
        CurrentStepLbl.AutoSize = True
        CurrentStepLbl.Font = New Font("Arial", 36F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentStepLbl.ForeColor = Color.Navy
        CurrentStepLbl.Location = New Point(704, 88)
        CurrentStepLbl.Name = "CurrentStepLbl"
        CurrentStepLbl.Size = New Size(168, 56)
        CurrentStepLbl.TabIndex = 5
        CurrentStepLbl.Text = "Step #"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.Location = New Point(446, 88)
        Label4.Name = "Label4"
        Label4.Size = New Size(35, 16)
        Label4.TabIndex = 6
        Label4.Text = "Type"
        ' 
        ' StepTypeCmboBx
        ' 
        StepTypeCmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        StepTypeCmboBx.FormattingEnabled = True
        StepTypeCmboBx.Items.AddRange(New Object() {"Select Step Type", "Instant Change", "Ramp Time", "Soak", "Ramp Rate", "Jump", "End", "Wait For", "Autostart"})
        StepTypeCmboBx.Location = New Point(486, 85)
        StepTypeCmboBx.Name = "StepTypeCmboBx"
        StepTypeCmboBx.Size = New Size(113, 23)
        StepTypeCmboBx.TabIndex = 7
        StepTypeCmboBx.Text = "Select Step Type"
        ' 
        ' TimeGrpBx
        ' 
        TimeGrpBx.Controls.Add(SecTxBx)
        TimeGrpBx.Controls.Add(Label7)
        TimeGrpBx.Controls.Add(MinTxBx)
        TimeGrpBx.Controls.Add(Label6)
        TimeGrpBx.Controls.Add(HourTxBx)
        TimeGrpBx.Controls.Add(JumpGrpBx)
        TimeGrpBx.Controls.Add(Label5)
        TimeGrpBx.Location = New Point(402, 112)
        TimeGrpBx.Name = "TimeGrpBx"
        TimeGrpBx.Size = New Size(258, 62)
        TimeGrpBx.TabIndex = 8
        TimeGrpBx.TabStop = False
        TimeGrpBx.Text = "Time"
        ' 
        ' SecTxBx
        ' 
        SecTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SecTxBx.Location = New Point(170, 30)
        SecTxBx.MaxLength = 2
        SecTxBx.Name = "SecTxBx"
        SecTxBx.Size = New Size(68, 22)
        SecTxBx.TabIndex = 14
        SecTxBx.Text = "0"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label7.Location = New Point(175, 14)
        Label7.Name = "Label7"
        Label7.Size = New Size(55, 16)
        Label7.TabIndex = 13
        Label7.Text = "Seconds"
        ' 
        ' MinTxBx
        ' 
        MinTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MinTxBx.Location = New Point(95, 30)
        MinTxBx.MaxLength = 2
        MinTxBx.Name = "MinTxBx"
        MinTxBx.Size = New Size(68, 22)
        MinTxBx.TabIndex = 12
        MinTxBx.Text = "0"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label6.Location = New Point(102, 14)
        Label6.Name = "Label6"
        Label6.Size = New Size(54, 16)
        Label6.TabIndex = 11
        Label6.Text = "Minutes"
        ' 
        ' HourTxBx
        ' 
        HourTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HourTxBx.Location = New Point(20, 30)
        HourTxBx.MaxLength = 4
        HourTxBx.Name = "HourTxBx"
        HourTxBx.Size = New Size(68, 22)
        HourTxBx.TabIndex = 10
        HourTxBx.Text = "0"
        ' 
        ' JumpGrpBx
        ' 
        JumpGrpBx.Controls.Add(JumpInfoLbl)
        JumpGrpBx.Controls.Add(JumpProfileTxBx)
        JumpGrpBx.Controls.Add(JumpProfileLbl)
        JumpGrpBx.Controls.Add(JumpStepTxBx)
        JumpGrpBx.Controls.Add(JumpCntTxBx)
        JumpGrpBx.Controls.Add(JumpCountLbl)
        JumpGrpBx.Controls.Add(JumpStepLbl)
        JumpGrpBx.Location = New Point(55, 2)
        JumpGrpBx.Name = "JumpGrpBx"
        JumpGrpBx.Size = New Size(214, 170)
        JumpGrpBx.TabIndex = 21
        JumpGrpBx.TabStop = False
        JumpGrpBx.Text = "Jump"
        ' 
        ' JumpInfoLbl
        ' 
        JumpInfoLbl.AutoSize = True
        JumpInfoLbl.BackColor = SystemColors.Info
        JumpInfoLbl.BorderStyle = BorderStyle.FixedSingle
        JumpInfoLbl.Font = New Font("Segoe UI", 7.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpInfoLbl.Location = New Point(11, 118)
        JumpInfoLbl.Name = "JumpInfoLbl"
        JumpInfoLbl.Size = New Size(159, 41)
        JumpInfoLbl.TabIndex = 17
        JumpInfoLbl.Text = "* A value of zero for the" & vbCrLf & """Jump to Profile"" will remain" & vbCrLf & "on the current profile."
        ' 
        ' JumpProfileTxBx
        ' 
        JumpProfileTxBx.Location = New Point(125, 48)
        JumpProfileTxBx.MaxLength = 2
        JumpProfileTxBx.Name = "JumpProfileTxBx"
        JumpProfileTxBx.Size = New Size(67, 22)
        JumpProfileTxBx.TabIndex = 16
        JumpProfileTxBx.Text = "0"
        ' 
        ' JumpProfileLbl
        ' 
        JumpProfileLbl.AutoSize = True
        JumpProfileLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpProfileLbl.Location = New Point(105, 27)
        JumpProfileLbl.Name = "JumpProfileLbl"
        JumpProfileLbl.Size = New Size(94, 16)
        JumpProfileLbl.TabIndex = 15
        JumpProfileLbl.Text = "Jump to Profile"
        ' 
        ' JumpStepTxBx
        ' 
        JumpStepTxBx.Location = New Point(19, 48)
        JumpStepTxBx.MaxLength = 3
        JumpStepTxBx.Name = "JumpStepTxBx"
        JumpStepTxBx.Size = New Size(67, 22)
        JumpStepTxBx.TabIndex = 14
        JumpStepTxBx.Text = "0"
        ' 
        ' JumpCntTxBx
        ' 
        JumpCntTxBx.Location = New Point(19, 90)
        JumpCntTxBx.MaxLength = 3
        JumpCntTxBx.Name = "JumpCntTxBx"
        JumpCntTxBx.Size = New Size(67, 22)
        JumpCntTxBx.TabIndex = 13
        JumpCntTxBx.Text = "0"
        ' 
        ' JumpCountLbl
        ' 
        JumpCountLbl.AutoSize = True
        JumpCountLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpCountLbl.Location = New Point(22, 74)
        JumpCountLbl.Name = "JumpCountLbl"
        JumpCountLbl.Size = New Size(106, 16)
        JumpCountLbl.TabIndex = 12
        JumpCountLbl.Text = "Number of Times"
        ' 
        ' JumpStepLbl
        ' 
        JumpStepLbl.AutoSize = True
        JumpStepLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpStepLbl.Location = New Point(16, 27)
        JumpStepLbl.Name = "JumpStepLbl"
        JumpStepLbl.Size = New Size(83, 16)
        JumpStepLbl.TabIndex = 11
        JumpStepLbl.Text = "Jump to Step"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label5.Location = New Point(33, 14)
        Label5.Name = "Label5"
        Label5.Size = New Size(42, 16)
        Label5.TabIndex = 9
        Label5.Text = "Hours"
        ' 
        ' EndGrpBx
        ' 
        EndGrpBx.Controls.Add(EndSP2TxBx)
        EndGrpBx.Controls.Add(EndSP2Lbl)
        EndGrpBx.Controls.Add(EndSP1TxBx)
        EndGrpBx.Controls.Add(EndSP1Lbl)
        EndGrpBx.Controls.Add(EndLbl4)
        EndGrpBx.Controls.Add(EndLbl3)
        EndGrpBx.Controls.Add(EndCmboBx4)
        EndGrpBx.Controls.Add(EndLbl2)
        EndGrpBx.Controls.Add(EndCmboBx3)
        EndGrpBx.Controls.Add(EndLbl1)
        EndGrpBx.Controls.Add(EndCmboBx2)
        EndGrpBx.Controls.Add(EndCmboBx1)
        EndGrpBx.Location = New Point(674, 71)
        EndGrpBx.Name = "EndGrpBx"
        EndGrpBx.Size = New Size(275, 154)
        EndGrpBx.TabIndex = 50
        EndGrpBx.TabStop = False
        EndGrpBx.Text = "End Action"
        ' 
        ' EndSP2TxBx
        ' 
        EndSP2TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndSP2TxBx.Location = New Point(202, 125)
        EndSP2TxBx.Name = "EndSP2TxBx"
        EndSP2TxBx.Size = New Size(37, 22)
        EndSP2TxBx.TabIndex = 23
        EndSP2TxBx.Text = "0"
        EndSP2TxBx.Visible = False
        ' 
        ' EndSP2Lbl
        ' 
        EndSP2Lbl.AutoSize = True
        EndSP2Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndSP2Lbl.Location = New Point(204, 90)
        EndSP2Lbl.Name = "EndSP2Lbl"
        EndSP2Lbl.Size = New Size(66, 32)
        EndSP2Lbl.TabIndex = 22
        EndSP2Lbl.Text = "End Idle" & vbCrLf & "Setpoint 2" & vbCrLf
        EndSP2Lbl.Visible = False
        ' 
        ' EndSP1TxBx
        ' 
        EndSP1TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndSP1TxBx.Location = New Point(202, 62)
        EndSP1TxBx.Name = "EndSP1TxBx"
        EndSP1TxBx.Size = New Size(37, 22)
        EndSP1TxBx.TabIndex = 21
        EndSP1TxBx.Text = "0"
        EndSP1TxBx.Visible = False
        ' 
        ' EndSP1Lbl
        ' 
        EndSP1Lbl.AutoSize = True
        EndSP1Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndSP1Lbl.Location = New Point(204, 26)
        EndSP1Lbl.Name = "EndSP1Lbl"
        EndSP1Lbl.Size = New Size(64, 32)
        EndSP1Lbl.TabIndex = 20
        EndSP1Lbl.Text = "End Idle" & vbCrLf & "Setpoint 1" & vbCrLf
        EndSP1Lbl.Visible = False
        ' 
        ' EndLbl4
        ' 
        EndLbl4.AutoSize = True
        EndLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndLbl4.Location = New Point(109, 90)
        EndLbl4.Name = "EndLbl4"
        EndLbl4.Size = New Size(91, 32)
        EndLbl4.TabIndex = 19
        EndLbl4.Text = "End Action" & vbCrLf & "Control Loop 4"
        ' 
        ' EndLbl3
        ' 
        EndLbl3.AutoSize = True
        EndLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndLbl3.Location = New Point(6, 90)
        EndLbl3.Name = "EndLbl3"
        EndLbl3.Size = New Size(91, 32)
        EndLbl3.TabIndex = 19
        EndLbl3.Text = "End Action" & vbCrLf & "Control Loop 3"
        ' 
        ' EndCmboBx4
        ' 
        EndCmboBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndCmboBx4.FormattingEnabled = True
        EndCmboBx4.Items.AddRange(New Object() {"User", "Off", "Hold"})
        EndCmboBx4.Location = New Point(122, 125)
        EndCmboBx4.Name = "EndCmboBx4"
        EndCmboBx4.Size = New Size(52, 23)
        EndCmboBx4.TabIndex = 18
        EndCmboBx4.Text = "User"
        ' 
        ' EndLbl2
        ' 
        EndLbl2.AutoSize = True
        EndLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndLbl2.Location = New Point(109, 26)
        EndLbl2.Name = "EndLbl2"
        EndLbl2.Size = New Size(91, 32)
        EndLbl2.TabIndex = 19
        EndLbl2.Text = "End Action" & vbCrLf & "Control Loop 2"
        ' 
        ' EndCmboBx3
        ' 
        EndCmboBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndCmboBx3.FormattingEnabled = True
        EndCmboBx3.Items.AddRange(New Object() {"User", "Off", "Hold"})
        EndCmboBx3.Location = New Point(20, 125)
        EndCmboBx3.Name = "EndCmboBx3"
        EndCmboBx3.Size = New Size(52, 23)
        EndCmboBx3.TabIndex = 18
        EndCmboBx3.Text = "User"
        ' 
        ' EndLbl1
        ' 
        EndLbl1.AutoSize = True
        EndLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EndLbl1.Location = New Point(3, 26)
        EndLbl1.Name = "EndLbl1"
        EndLbl1.Size = New Size(89, 32)
        EndLbl1.TabIndex = 13
        EndLbl1.Text = "End Action" & vbCrLf & "Control Loop 1" & vbCrLf
        ' 
        ' EndCmboBx2
        ' 
        EndCmboBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndCmboBx2.FormattingEnabled = True
        EndCmboBx2.Items.AddRange(New Object() {"User", "Off", "Hold"})
        EndCmboBx2.Location = New Point(122, 62)
        EndCmboBx2.Name = "EndCmboBx2"
        EndCmboBx2.Size = New Size(52, 23)
        EndCmboBx2.TabIndex = 18
        EndCmboBx2.Text = "User"
        ' 
        ' EndCmboBx1
        ' 
        EndCmboBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EndCmboBx1.FormattingEnabled = True
        EndCmboBx1.Items.AddRange(New Object() {"User", "Off", "Hold"})
        EndCmboBx1.Location = New Point(20, 62)
        EndCmboBx1.Name = "EndCmboBx1"
        EndCmboBx1.Size = New Size(52, 23)
        EndCmboBx1.TabIndex = 1
        EndCmboBx1.Text = "User"
        ' 
        ' AutostartGpBx
        ' 
        AutostartGpBx.Controls.Add(AutoDayTxBx)
        AutostartGpBx.Controls.Add(DOWLbl)
        AutostartGpBx.Controls.Add(DayOfWeekCmboBx)
        AutostartGpBx.Controls.Add(AutoYearTxBx)
        AutostartGpBx.Controls.Add(AutoSecondTxBx)
        AutostartGpBx.Controls.Add(DayDateCmboBx)
        AutostartGpBx.Controls.Add(AutoMinuteTxBx)
        AutostartGpBx.Controls.Add(YearLbl)
        AutostartGpBx.Controls.Add(DayLbl)
        AutostartGpBx.Controls.Add(AutoHourTxBx)
        AutostartGpBx.Controls.Add(MonthCmboBx)
        AutostartGpBx.Controls.Add(MonthLbl)
        AutostartGpBx.Controls.Add(SecondLbl)
        AutostartGpBx.Controls.Add(DayDateLbl)
        AutostartGpBx.Controls.Add(MinuteLbl)
        AutostartGpBx.Controls.Add(HourLbl)
        AutostartGpBx.Location = New Point(802, 337)
        AutostartGpBx.Name = "AutostartGpBx"
        AutostartGpBx.Size = New Size(211, 151)
        AutostartGpBx.TabIndex = 20
        AutostartGpBx.TabStop = False
        AutostartGpBx.Text = "Autostart"
        AutostartGpBx.Visible = False
        ' 
        ' AutoDayTxBx
        ' 
        AutoDayTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AutoDayTxBx.Location = New Point(90, 120)
        AutoDayTxBx.MaxLength = 2
        AutoDayTxBx.Name = "AutoDayTxBx"
        AutoDayTxBx.Size = New Size(37, 22)
        AutoDayTxBx.TabIndex = 35
        AutoDayTxBx.Text = "1"
        ' 
        ' DOWLbl
        ' 
        DOWLbl.AutoSize = True
        DOWLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DOWLbl.Location = New Point(6, 20)
        DOWLbl.Name = "DOWLbl"
        DOWLbl.Size = New Size(81, 16)
        DOWLbl.TabIndex = 34
        DOWLbl.Text = "Day of Week"
        DOWLbl.Visible = False
        ' 
        ' DayOfWeekCmboBx
        ' 
        DayOfWeekCmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DayOfWeekCmboBx.FormattingEnabled = True
        DayOfWeekCmboBx.Items.AddRange(New Object() {"Every Day", "Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"})
        DayOfWeekCmboBx.Location = New Point(6, 38)
        DayOfWeekCmboBx.Name = "DayOfWeekCmboBx"
        DayOfWeekCmboBx.Size = New Size(88, 23)
        DayOfWeekCmboBx.TabIndex = 32
        DayOfWeekCmboBx.Text = "Every Day"
        ' 
        ' AutoYearTxBx
        ' 
        AutoYearTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AutoYearTxBx.Location = New Point(148, 120)
        AutoYearTxBx.MaxLength = 4
        AutoYearTxBx.Name = "AutoYearTxBx"
        AutoYearTxBx.Size = New Size(37, 22)
        AutoYearTxBx.TabIndex = 31
        AutoYearTxBx.Text = "2018"
        ' 
        ' AutoSecondTxBx
        ' 
        AutoSecondTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AutoSecondTxBx.Location = New Point(145, 82)
        AutoSecondTxBx.MaxLength = 2
        AutoSecondTxBx.Name = "AutoSecondTxBx"
        AutoSecondTxBx.Size = New Size(37, 22)
        AutoSecondTxBx.TabIndex = 29
        AutoSecondTxBx.Text = "0"
        ' 
        ' DayDateCmboBx
        ' 
        DayDateCmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DayDateCmboBx.FormattingEnabled = True
        DayDateCmboBx.Items.AddRange(New Object() {"Date", "Day"})
        DayDateCmboBx.Location = New Point(117, 38)
        DayDateCmboBx.Name = "DayDateCmboBx"
        DayDateCmboBx.Size = New Size(88, 23)
        DayDateCmboBx.TabIndex = 20
        DayDateCmboBx.Text = "Date"
        ' 
        ' AutoMinuteTxBx
        ' 
        AutoMinuteTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AutoMinuteTxBx.Location = New Point(80, 82)
        AutoMinuteTxBx.MaxLength = 2
        AutoMinuteTxBx.Name = "AutoMinuteTxBx"
        AutoMinuteTxBx.Size = New Size(37, 22)
        AutoMinuteTxBx.TabIndex = 28
        AutoMinuteTxBx.Text = "0"
        ' 
        ' YearLbl
        ' 
        YearLbl.AutoSize = True
        YearLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        YearLbl.Location = New Point(150, 102)
        YearLbl.Name = "YearLbl"
        YearLbl.Size = New Size(32, 16)
        YearLbl.TabIndex = 18
        YearLbl.Text = "Year"
        ' 
        ' DayLbl
        ' 
        DayLbl.AutoSize = True
        DayLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DayLbl.Location = New Point(92, 101)
        DayLbl.Name = "DayLbl"
        DayLbl.Size = New Size(30, 16)
        DayLbl.TabIndex = 16
        DayLbl.Text = "Day"
        ' 
        ' AutoHourTxBx
        ' 
        AutoHourTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AutoHourTxBx.Location = New Point(13, 82)
        AutoHourTxBx.MaxLength = 2
        AutoHourTxBx.Name = "AutoHourTxBx"
        AutoHourTxBx.Size = New Size(37, 22)
        AutoHourTxBx.TabIndex = 27
        AutoHourTxBx.Text = "0"
        ' 
        ' MonthCmboBx
        ' 
        MonthCmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MonthCmboBx.FormattingEnabled = True
        MonthCmboBx.Items.AddRange(New Object() {"JAN", "FEB", "MAR", "APR", "MAY", "JUN", "JUL", "AUG", "SEP", "OCT", "NOV", "DEC"})
        MonthCmboBx.Location = New Point(13, 120)
        MonthCmboBx.Name = "MonthCmboBx"
        MonthCmboBx.Size = New Size(58, 23)
        MonthCmboBx.TabIndex = 13
        MonthCmboBx.Text = "JAN"
        ' 
        ' MonthLbl
        ' 
        MonthLbl.AutoSize = True
        MonthLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MonthLbl.Location = New Point(13, 102)
        MonthLbl.Name = "MonthLbl"
        MonthLbl.Size = New Size(45, 16)
        MonthLbl.TabIndex = 12
        MonthLbl.Text = "Month"
        ' 
        ' SecondLbl
        ' 
        SecondLbl.AutoSize = True
        SecondLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SecondLbl.Location = New Point(143, 62)
        SecondLbl.Name = "SecondLbl"
        SecondLbl.Size = New Size(49, 16)
        SecondLbl.TabIndex = 26
        SecondLbl.Text = "Second"
        ' 
        ' DayDateLbl
        ' 
        DayDateLbl.AutoSize = True
        DayDateLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DayDateLbl.Location = New Point(95, 20)
        DayDateLbl.Name = "DayDateLbl"
        DayDateLbl.Size = New Size(113, 16)
        DayDateLbl.TabIndex = 10
        DayDateLbl.Text = "Select Date or Day"
        ' 
        ' MinuteLbl
        ' 
        MinuteLbl.AutoSize = True
        MinuteLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MinuteLbl.Location = New Point(77, 62)
        MinuteLbl.Name = "MinuteLbl"
        MinuteLbl.Size = New Size(48, 16)
        MinuteLbl.TabIndex = 25
        MinuteLbl.Text = "Minute"
        ' 
        ' HourLbl
        ' 
        HourLbl.AutoSize = True
        HourLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HourLbl.Location = New Point(16, 62)
        HourLbl.Name = "HourLbl"
        HourLbl.Size = New Size(36, 16)
        HourLbl.TabIndex = 23
        HourLbl.Text = "Hour"
        ' 
        ' ControlGrpBx1
        ' 
        ControlGrpBx1.Controls.Add(GSDevLbl1)
        ControlGrpBx1.Controls.Add(GSDevTxBx1)
        ControlGrpBx1.Controls.Add(GSEnableLbl1)
        ControlGrpBx1.Controls.Add(RampScaleLbl1)
        ControlGrpBx1.Controls.Add(PID1TxBx)
        ControlGrpBx1.Controls.Add(PID1Lbl)
        ControlGrpBx1.Controls.Add(RampRate1TxBx)
        ControlGrpBx1.Controls.Add(RampRatelbl1)
        ControlGrpBx1.Controls.Add(GuarSoak1CmboBx)
        ControlGrpBx1.Controls.Add(GSoakLbl1)
        ControlGrpBx1.Controls.Add(SP1TxBx)
        ControlGrpBx1.Controls.Add(SP1Lbl)
        ControlGrpBx1.Location = New Point(402, 180)
        ControlGrpBx1.Name = "ControlGrpBx1"
        ControlGrpBx1.Size = New Size(154, 152)
        ControlGrpBx1.TabIndex = 9
        ControlGrpBx1.TabStop = False
        ControlGrpBx1.Text = "Control Loop 1"
        ControlGrpBx1.Visible = False
        ' 
        ' GSDevLbl1
        ' 
        GSDevLbl1.AutoSize = True
        GSDevLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSDevLbl1.Location = New Point(79, 65)
        GSDevLbl1.Name = "GSDevLbl1"
        GSDevLbl1.Size = New Size(62, 16)
        GSDevLbl1.TabIndex = 21
        GSDevLbl1.Text = "Deviation"
        ' 
        ' GSDevTxBx1
        ' 
        GSDevTxBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GSDevTxBx1.Location = New Point(83, 85)
        GSDevTxBx1.Name = "GSDevTxBx1"
        GSDevTxBx1.Size = New Size(54, 22)
        GSDevTxBx1.TabIndex = 20
        GSDevTxBx1.Text = "0"
        ' 
        ' GSEnableLbl1
        ' 
        GSEnableLbl1.AutoSize = True
        GSEnableLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSEnableLbl1.Location = New Point(10, 65)
        GSEnableLbl1.Name = "GSEnableLbl1"
        GSEnableLbl1.Size = New Size(44, 16)
        GSEnableLbl1.TabIndex = 19
        GSEnableLbl1.Text = "Enable"
        ' 
        ' RampScaleLbl1
        ' 
        RampScaleLbl1.AutoSize = True
        RampScaleLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleLbl1.Location = New Point(48, 125)
        RampScaleLbl1.Margin = New Padding(2, 0, 2, 0)
        RampScaleLbl1.Name = "RampScaleLbl1"
        RampScaleLbl1.Size = New Size(43, 16)
        RampScaleLbl1.TabIndex = 18
        RampScaleLbl1.Text = "F/MIN"
        RampScaleLbl1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' PID1TxBx
        ' 
        PID1TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PID1TxBx.Location = New Point(107, 125)
        PID1TxBx.Name = "PID1TxBx"
        PID1TxBx.Size = New Size(37, 22)
        PID1TxBx.TabIndex = 17
        PID1TxBx.Text = "0"
        PID1TxBx.Visible = False
        ' 
        ' PID1Lbl
        ' 
        PID1Lbl.AutoSize = True
        PID1Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID1Lbl.Location = New Point(100, 106)
        PID1Lbl.Name = "PID1Lbl"
        PID1Lbl.Size = New Size(50, 16)
        PID1Lbl.TabIndex = 16
        PID1Lbl.Text = "PID Set"
        PID1Lbl.Visible = False
        ' 
        ' RampRate1TxBx
        ' 
        RampRate1TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampRate1TxBx.Location = New Point(9, 125)
        RampRate1TxBx.Name = "RampRate1TxBx"
        RampRate1TxBx.Size = New Size(37, 22)
        RampRate1TxBx.TabIndex = 15
        RampRate1TxBx.Text = "0"
        ' 
        ' RampRatelbl1
        ' 
        RampRatelbl1.AutoSize = True
        RampRatelbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRatelbl1.Location = New Point(6, 106)
        RampRatelbl1.Name = "RampRatelbl1"
        RampRatelbl1.Size = New Size(69, 16)
        RampRatelbl1.TabIndex = 14
        RampRatelbl1.Text = "Ramp Rate"
        ' 
        ' GuarSoak1CmboBx
        ' 
        GuarSoak1CmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GuarSoak1CmboBx.FormattingEnabled = True
        GuarSoak1CmboBx.Items.AddRange(New Object() {"Off", "On"})
        GuarSoak1CmboBx.Location = New Point(10, 84)
        GuarSoak1CmboBx.Name = "GuarSoak1CmboBx"
        GuarSoak1CmboBx.Size = New Size(58, 23)
        GuarSoak1CmboBx.TabIndex = 13
        GuarSoak1CmboBx.Text = "On"
        ' 
        ' GSoakLbl1
        ' 
        GSoakLbl1.AutoSize = True
        GSoakLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSoakLbl1.Location = New Point(21, 47)
        GSoakLbl1.Name = "GSoakLbl1"
        GSoakLbl1.Size = New Size(105, 16)
        GSoakLbl1.TabIndex = 12
        GSoakLbl1.Text = "Guaranteed Soak "
        ' 
        ' SP1TxBx
        ' 
        SP1TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SP1TxBx.Location = New Point(85, 22)
        SP1TxBx.Name = "SP1TxBx"
        SP1TxBx.Size = New Size(54, 22)
        SP1TxBx.TabIndex = 11
        SP1TxBx.Text = "0"
        ' 
        ' SP1Lbl
        ' 
        SP1Lbl.AutoSize = True
        SP1Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP1Lbl.Location = New Point(14, 24)
        SP1Lbl.Name = "SP1Lbl"
        SP1Lbl.Size = New Size(59, 16)
        SP1Lbl.TabIndex = 10
        SP1Lbl.Text = "Set Point"
        ' 
        ' EventOutGrpBx
        ' 
        EventOutGrpBx.Controls.Add(EventCmboBx8)
        EventOutGrpBx.Controls.Add(EventOutLbl8)
        EventOutGrpBx.Controls.Add(EventCmboBx7)
        EventOutGrpBx.Controls.Add(EventOutLbl7)
        EventOutGrpBx.Controls.Add(EventCmboBx6)
        EventOutGrpBx.Controls.Add(EventOutLbl6)
        EventOutGrpBx.Controls.Add(EventCmboBx5)
        EventOutGrpBx.Controls.Add(EventOutLbl5)
        EventOutGrpBx.Controls.Add(EventCmboBx4)
        EventOutGrpBx.Controls.Add(EventOutLbl4)
        EventOutGrpBx.Controls.Add(EventCmboBx3)
        EventOutGrpBx.Controls.Add(EventOutLbl3)
        EventOutGrpBx.Controls.Add(EventCmboBx2)
        EventOutGrpBx.Controls.Add(EventOutLbl2)
        EventOutGrpBx.Controls.Add(EventCmboBx1)
        EventOutGrpBx.Controls.Add(EventOutLbl1)
        EventOutGrpBx.Location = New Point(402, 337)
        EventOutGrpBx.Name = "EventOutGrpBx"
        EventOutGrpBx.Size = New Size(393, 151)
        EventOutGrpBx.TabIndex = 11
        EventOutGrpBx.TabStop = False
        EventOutGrpBx.Text = "Event Outputs"
        ' 
        ' EventCmboBx8
        ' 
        EventCmboBx8.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx8.FormattingEnabled = True
        EventCmboBx8.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx8.Location = New Point(294, 116)
        EventCmboBx8.Name = "EventCmboBx8"
        EventCmboBx8.Size = New Size(85, 23)
        EventCmboBx8.TabIndex = 28
        EventCmboBx8.Text = "Unchanged"
        ' 
        ' EventOutLbl8
        ' 
        EventOutLbl8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl8.Location = New Point(298, 77)
        EventOutLbl8.Name = "EventOutLbl8"
        EventOutLbl8.Size = New Size(75, 34)
        EventOutLbl8.TabIndex = 27
        EventOutLbl8.Text = "Event Output 8"
        ' 
        ' EventCmboBx7
        ' 
        EventCmboBx7.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx7.FormattingEnabled = True
        EventCmboBx7.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx7.Location = New Point(198, 116)
        EventCmboBx7.Name = "EventCmboBx7"
        EventCmboBx7.Size = New Size(85, 23)
        EventCmboBx7.TabIndex = 26
        EventCmboBx7.Text = "Unchanged"
        ' 
        ' EventOutLbl7
        ' 
        EventOutLbl7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl7.Location = New Point(203, 77)
        EventOutLbl7.Name = "EventOutLbl7"
        EventOutLbl7.Size = New Size(75, 34)
        EventOutLbl7.TabIndex = 25
        EventOutLbl7.Text = "Event " & vbCrLf & "Output 7"
        ' 
        ' EventCmboBx6
        ' 
        EventCmboBx6.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx6.FormattingEnabled = True
        EventCmboBx6.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx6.Location = New Point(103, 116)
        EventCmboBx6.Name = "EventCmboBx6"
        EventCmboBx6.Size = New Size(85, 23)
        EventCmboBx6.TabIndex = 24
        EventCmboBx6.Text = "Unchanged"
        ' 
        ' EventOutLbl6
        ' 
        EventOutLbl6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl6.Location = New Point(108, 77)
        EventOutLbl6.Name = "EventOutLbl6"
        EventOutLbl6.Size = New Size(75, 34)
        EventOutLbl6.TabIndex = 23
        EventOutLbl6.Text = "Event " & vbCrLf & "Output 6"
        ' 
        ' EventCmboBx5
        ' 
        EventCmboBx5.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx5.FormattingEnabled = True
        EventCmboBx5.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx5.Location = New Point(9, 116)
        EventCmboBx5.Name = "EventCmboBx5"
        EventCmboBx5.Size = New Size(85, 23)
        EventCmboBx5.TabIndex = 22
        EventCmboBx5.Text = "Unchanged"
        ' 
        ' EventOutLbl5
        ' 
        EventOutLbl5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl5.Location = New Point(14, 77)
        EventOutLbl5.Name = "EventOutLbl5"
        EventOutLbl5.Size = New Size(75, 34)
        EventOutLbl5.TabIndex = 21
        EventOutLbl5.Text = "Event " & vbCrLf & "Output 5"
        ' 
        ' EventCmboBx4
        ' 
        EventCmboBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx4.FormattingEnabled = True
        EventCmboBx4.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx4.Location = New Point(294, 55)
        EventCmboBx4.Name = "EventCmboBx4"
        EventCmboBx4.Size = New Size(85, 23)
        EventCmboBx4.TabIndex = 20
        EventCmboBx4.Text = "Unchanged"
        ' 
        ' EventOutLbl4
        ' 
        EventOutLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl4.Location = New Point(300, 16)
        EventOutLbl4.Name = "EventOutLbl4"
        EventOutLbl4.Size = New Size(75, 34)
        EventOutLbl4.TabIndex = 19
        EventOutLbl4.Text = "Event " & vbCrLf & "Output 4"
        ' 
        ' EventCmboBx3
        ' 
        EventCmboBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx3.FormattingEnabled = True
        EventCmboBx3.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx3.Location = New Point(198, 55)
        EventCmboBx3.Name = "EventCmboBx3"
        EventCmboBx3.Size = New Size(85, 23)
        EventCmboBx3.TabIndex = 18
        EventCmboBx3.Text = "Unchanged"
        ' 
        ' EventOutLbl3
        ' 
        EventOutLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl3.Location = New Point(204, 17)
        EventOutLbl3.Name = "EventOutLbl3"
        EventOutLbl3.Size = New Size(75, 34)
        EventOutLbl3.TabIndex = 17
        EventOutLbl3.Text = "Event " & vbCrLf & "Output 3"
        ' 
        ' EventCmboBx2
        ' 
        EventCmboBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx2.FormattingEnabled = True
        EventCmboBx2.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx2.Location = New Point(103, 55)
        EventCmboBx2.Name = "EventCmboBx2"
        EventCmboBx2.Size = New Size(85, 23)
        EventCmboBx2.TabIndex = 16
        EventCmboBx2.Text = "Unchanged"
        ' 
        ' EventOutLbl2
        ' 
        EventOutLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl2.Location = New Point(109, 17)
        EventOutLbl2.Name = "EventOutLbl2"
        EventOutLbl2.Size = New Size(75, 34)
        EventOutLbl2.TabIndex = 15
        EventOutLbl2.Text = "Event " & vbCrLf & "Output 2"
        ' 
        ' EventCmboBx1
        ' 
        EventCmboBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx1.FormattingEnabled = True
        EventCmboBx1.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        EventCmboBx1.Location = New Point(9, 55)
        EventCmboBx1.Name = "EventCmboBx1"
        EventCmboBx1.Size = New Size(85, 23)
        EventCmboBx1.TabIndex = 14
        EventCmboBx1.Text = "Unchanged"
        ' 
        ' EventOutLbl1
        ' 
        EventOutLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl1.Location = New Point(15, 16)
        EventOutLbl1.Name = "EventOutLbl1"
        EventOutLbl1.Size = New Size(75, 34)
        EventOutLbl1.TabIndex = 11
        EventOutLbl1.Text = "Event" & vbCrLf & "Output 1"
        ' 
        ' ControlGrpBx2
        ' 
        ControlGrpBx2.Controls.Add(GSDevLbl2)
        ControlGrpBx2.Controls.Add(GSEnableLbl2)
        ControlGrpBx2.Controls.Add(GSDevTxBx2)
        ControlGrpBx2.Controls.Add(RampScaleLbl2)
        ControlGrpBx2.Controls.Add(PID2TxBx)
        ControlGrpBx2.Controls.Add(PID2Lbl)
        ControlGrpBx2.Controls.Add(RampRate2TxBx)
        ControlGrpBx2.Controls.Add(RampRatelbl2)
        ControlGrpBx2.Controls.Add(GuarSoak2CmboBx)
        ControlGrpBx2.Controls.Add(GSoakLbl2)
        ControlGrpBx2.Controls.Add(SP2TxBx)
        ControlGrpBx2.Controls.Add(SP2Lbl)
        ControlGrpBx2.Location = New Point(563, 180)
        ControlGrpBx2.Name = "ControlGrpBx2"
        ControlGrpBx2.Size = New Size(153, 151)
        ControlGrpBx2.TabIndex = 14
        ControlGrpBx2.TabStop = False
        ControlGrpBx2.Text = "Control Loop 2"
        ControlGrpBx2.Visible = False
        ' 
        ' GSDevLbl2
        ' 
        GSDevLbl2.AutoSize = True
        GSDevLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSDevLbl2.Location = New Point(79, 65)
        GSDevLbl2.Name = "GSDevLbl2"
        GSDevLbl2.Size = New Size(62, 16)
        GSDevLbl2.TabIndex = 23
        GSDevLbl2.Text = "Deviation"
        ' 
        ' GSEnableLbl2
        ' 
        GSEnableLbl2.AutoSize = True
        GSEnableLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSEnableLbl2.Location = New Point(10, 65)
        GSEnableLbl2.Name = "GSEnableLbl2"
        GSEnableLbl2.Size = New Size(44, 16)
        GSEnableLbl2.TabIndex = 22
        GSEnableLbl2.Text = "Enable"
        ' 
        ' GSDevTxBx2
        ' 
        GSDevTxBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GSDevTxBx2.Location = New Point(83, 85)
        GSDevTxBx2.Name = "GSDevTxBx2"
        GSDevTxBx2.Size = New Size(54, 22)
        GSDevTxBx2.TabIndex = 21
        GSDevTxBx2.Text = "0"
        ' 
        ' RampScaleLbl2
        ' 
        RampScaleLbl2.AutoSize = True
        RampScaleLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleLbl2.Location = New Point(48, 125)
        RampScaleLbl2.Margin = New Padding(2, 0, 2, 0)
        RampScaleLbl2.Name = "RampScaleLbl2"
        RampScaleLbl2.Size = New Size(43, 16)
        RampScaleLbl2.TabIndex = 20
        RampScaleLbl2.Text = "F/MIN"
        RampScaleLbl2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' PID2TxBx
        ' 
        PID2TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PID2TxBx.Location = New Point(98, 125)
        PID2TxBx.Name = "PID2TxBx"
        PID2TxBx.Size = New Size(37, 22)
        PID2TxBx.TabIndex = 19
        PID2TxBx.Text = "0"
        PID2TxBx.Visible = False
        ' 
        ' PID2Lbl
        ' 
        PID2Lbl.AutoSize = True
        PID2Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID2Lbl.Location = New Point(98, 106)
        PID2Lbl.Name = "PID2Lbl"
        PID2Lbl.Size = New Size(50, 16)
        PID2Lbl.TabIndex = 18
        PID2Lbl.Text = "PID Set"
        PID2Lbl.Visible = False
        ' 
        ' RampRate2TxBx
        ' 
        RampRate2TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampRate2TxBx.Location = New Point(10, 125)
        RampRate2TxBx.Name = "RampRate2TxBx"
        RampRate2TxBx.Size = New Size(37, 22)
        RampRate2TxBx.TabIndex = 17
        RampRate2TxBx.Text = "0"
        ' 
        ' RampRatelbl2
        ' 
        RampRatelbl2.AutoSize = True
        RampRatelbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRatelbl2.Location = New Point(7, 106)
        RampRatelbl2.Name = "RampRatelbl2"
        RampRatelbl2.Size = New Size(69, 16)
        RampRatelbl2.TabIndex = 16
        RampRatelbl2.Text = "Ramp Rate"
        ' 
        ' GuarSoak2CmboBx
        ' 
        GuarSoak2CmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GuarSoak2CmboBx.FormattingEnabled = True
        GuarSoak2CmboBx.Items.AddRange(New Object() {"Off", "On"})
        GuarSoak2CmboBx.Location = New Point(10, 84)
        GuarSoak2CmboBx.Name = "GuarSoak2CmboBx"
        GuarSoak2CmboBx.Size = New Size(58, 23)
        GuarSoak2CmboBx.TabIndex = 13
        GuarSoak2CmboBx.Text = "On"
        ' 
        ' GSoakLbl2
        ' 
        GSoakLbl2.AutoSize = True
        GSoakLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSoakLbl2.Location = New Point(21, 47)
        GSoakLbl2.Name = "GSoakLbl2"
        GSoakLbl2.Size = New Size(102, 16)
        GSoakLbl2.TabIndex = 12
        GSoakLbl2.Text = "Guaranteed Soak"
        ' 
        ' SP2TxBx
        ' 
        SP2TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SP2TxBx.Location = New Point(85, 22)
        SP2TxBx.Name = "SP2TxBx"
        SP2TxBx.Size = New Size(57, 22)
        SP2TxBx.TabIndex = 11
        SP2TxBx.Text = "0"
        ' 
        ' SP2Lbl
        ' 
        SP2Lbl.AutoSize = True
        SP2Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP2Lbl.Location = New Point(14, 24)
        SP2Lbl.Name = "SP2Lbl"
        SP2Lbl.Size = New Size(59, 16)
        SP2Lbl.TabIndex = 10
        SP2Lbl.Text = "Set Point"
        ' 
        ' ControlGrpBx3
        ' 
        ControlGrpBx3.Controls.Add(GSDevTxBx3)
        ControlGrpBx3.Controls.Add(GSDevLbl3)
        ControlGrpBx3.Controls.Add(GSEnableLbl3)
        ControlGrpBx3.Controls.Add(RampScaleLbl3)
        ControlGrpBx3.Controls.Add(RampRate3TxBx)
        ControlGrpBx3.Controls.Add(RampRatelbl3)
        ControlGrpBx3.Controls.Add(GuarSoak3CmboBx)
        ControlGrpBx3.Controls.Add(GSoakLbl3)
        ControlGrpBx3.Controls.Add(SP3TxBx)
        ControlGrpBx3.Controls.Add(SP3Lbl)
        ControlGrpBx3.Location = New Point(722, 180)
        ControlGrpBx3.Name = "ControlGrpBx3"
        ControlGrpBx3.Size = New Size(156, 151)
        ControlGrpBx3.TabIndex = 15
        ControlGrpBx3.TabStop = False
        ControlGrpBx3.Text = "Control Loop 3"
        ControlGrpBx3.Visible = False
        ' 
        ' GSDevTxBx3
        ' 
        GSDevTxBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GSDevTxBx3.Location = New Point(83, 85)
        GSDevTxBx3.Name = "GSDevTxBx3"
        GSDevTxBx3.Size = New Size(54, 22)
        GSDevTxBx3.TabIndex = 24
        GSDevTxBx3.Text = "0"
        ' 
        ' GSDevLbl3
        ' 
        GSDevLbl3.AutoSize = True
        GSDevLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSDevLbl3.Location = New Point(79, 65)
        GSDevLbl3.Name = "GSDevLbl3"
        GSDevLbl3.Size = New Size(62, 16)
        GSDevLbl3.TabIndex = 23
        GSDevLbl3.Text = "Deviation"
        ' 
        ' GSEnableLbl3
        ' 
        GSEnableLbl3.AutoSize = True
        GSEnableLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSEnableLbl3.Location = New Point(10, 65)
        GSEnableLbl3.Name = "GSEnableLbl3"
        GSEnableLbl3.Size = New Size(44, 16)
        GSEnableLbl3.TabIndex = 22
        GSEnableLbl3.Text = "Enable"
        ' 
        ' RampScaleLbl3
        ' 
        RampScaleLbl3.AutoSize = True
        RampScaleLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleLbl3.Location = New Point(48, 125)
        RampScaleLbl3.Margin = New Padding(2, 0, 2, 0)
        RampScaleLbl3.Name = "RampScaleLbl3"
        RampScaleLbl3.Size = New Size(43, 16)
        RampScaleLbl3.TabIndex = 19
        RampScaleLbl3.Text = "F/MIN"
        RampScaleLbl3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' RampRate3TxBx
        ' 
        RampRate3TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampRate3TxBx.Location = New Point(10, 125)
        RampRate3TxBx.Name = "RampRate3TxBx"
        RampRate3TxBx.Size = New Size(37, 22)
        RampRate3TxBx.TabIndex = 17
        RampRate3TxBx.Text = "0"
        ' 
        ' RampRatelbl3
        ' 
        RampRatelbl3.AutoSize = True
        RampRatelbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRatelbl3.Location = New Point(7, 106)
        RampRatelbl3.Name = "RampRatelbl3"
        RampRatelbl3.Size = New Size(69, 16)
        RampRatelbl3.TabIndex = 16
        RampRatelbl3.Text = "Ramp Rate"
        ' 
        ' GuarSoak3CmboBx
        ' 
        GuarSoak3CmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GuarSoak3CmboBx.FormattingEnabled = True
        GuarSoak3CmboBx.Items.AddRange(New Object() {"Off", "On"})
        GuarSoak3CmboBx.Location = New Point(10, 84)
        GuarSoak3CmboBx.Name = "GuarSoak3CmboBx"
        GuarSoak3CmboBx.Size = New Size(58, 23)
        GuarSoak3CmboBx.TabIndex = 13
        GuarSoak3CmboBx.Text = "On"
        ' 
        ' GSoakLbl3
        ' 
        GSoakLbl3.AutoSize = True
        GSoakLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSoakLbl3.Location = New Point(21, 47)
        GSoakLbl3.Name = "GSoakLbl3"
        GSoakLbl3.Size = New Size(102, 16)
        GSoakLbl3.TabIndex = 12
        GSoakLbl3.Text = "Guaranteed Soak"
        ' 
        ' SP3TxBx
        ' 
        SP3TxBx.Location = New Point(85, 22)
        SP3TxBx.Name = "SP3TxBx"
        SP3TxBx.Size = New Size(58, 22)
        SP3TxBx.TabIndex = 11
        SP3TxBx.Text = "0"
        ' 
        ' SP3Lbl
        ' 
        SP3Lbl.AutoSize = True
        SP3Lbl.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP3Lbl.Location = New Point(14, 24)
        SP3Lbl.Name = "SP3Lbl"
        SP3Lbl.Size = New Size(58, 15)
        SP3Lbl.TabIndex = 10
        SP3Lbl.Text = "Set Point"
        ' 
        ' ControlGrpBx4
        ' 
        ControlGrpBx4.Controls.Add(GSDevLbl4)
        ControlGrpBx4.Controls.Add(GSDevTxBx4)
        ControlGrpBx4.Controls.Add(GSEnableLbl4)
        ControlGrpBx4.Controls.Add(RampScaleLbl4)
        ControlGrpBx4.Controls.Add(RampRate4TxBx)
        ControlGrpBx4.Controls.Add(RampRatelbl4)
        ControlGrpBx4.Controls.Add(GuarSoak4CmboBx)
        ControlGrpBx4.Controls.Add(GSoakLbl4)
        ControlGrpBx4.Controls.Add(SP4TxBx)
        ControlGrpBx4.Controls.Add(SP4Lbl)
        ControlGrpBx4.Location = New Point(889, 240)
        ControlGrpBx4.Name = "ControlGrpBx4"
        ControlGrpBx4.Size = New Size(153, 151)
        ControlGrpBx4.TabIndex = 16
        ControlGrpBx4.TabStop = False
        ControlGrpBx4.Text = "Control Loop 4"
        ControlGrpBx4.Visible = False
        ' 
        ' GSDevLbl4
        ' 
        GSDevLbl4.AutoSize = True
        GSDevLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSDevLbl4.Location = New Point(79, 65)
        GSDevLbl4.Name = "GSDevLbl4"
        GSDevLbl4.Size = New Size(62, 16)
        GSDevLbl4.TabIndex = 24
        GSDevLbl4.Text = "Deviation"
        ' 
        ' GSDevTxBx4
        ' 
        GSDevTxBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GSDevTxBx4.Location = New Point(83, 83)
        GSDevTxBx4.Name = "GSDevTxBx4"
        GSDevTxBx4.Size = New Size(54, 22)
        GSDevTxBx4.TabIndex = 23
        GSDevTxBx4.Text = "0"
        ' 
        ' GSEnableLbl4
        ' 
        GSEnableLbl4.AutoSize = True
        GSEnableLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSEnableLbl4.Location = New Point(10, 65)
        GSEnableLbl4.Name = "GSEnableLbl4"
        GSEnableLbl4.Size = New Size(44, 16)
        GSEnableLbl4.TabIndex = 22
        GSEnableLbl4.Text = "Enable"
        ' 
        ' RampScaleLbl4
        ' 
        RampScaleLbl4.AutoSize = True
        RampScaleLbl4.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleLbl4.Location = New Point(48, 125)
        RampScaleLbl4.Margin = New Padding(2, 0, 2, 0)
        RampScaleLbl4.Name = "RampScaleLbl4"
        RampScaleLbl4.Size = New Size(42, 15)
        RampScaleLbl4.TabIndex = 19
        RampScaleLbl4.Text = "F/MIN"
        RampScaleLbl4.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' RampRate4TxBx
        ' 
        RampRate4TxBx.Location = New Point(10, 125)
        RampRate4TxBx.Name = "RampRate4TxBx"
        RampRate4TxBx.Size = New Size(37, 22)
        RampRate4TxBx.TabIndex = 17
        RampRate4TxBx.Text = "0"
        ' 
        ' RampRatelbl4
        ' 
        RampRatelbl4.AutoSize = True
        RampRatelbl4.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRatelbl4.Location = New Point(7, 106)
        RampRatelbl4.Name = "RampRatelbl4"
        RampRatelbl4.Size = New Size(68, 15)
        RampRatelbl4.TabIndex = 16
        RampRatelbl4.Text = "Ramp Rate"
        ' 
        ' GuarSoak4CmboBx
        ' 
        GuarSoak4CmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GuarSoak4CmboBx.FormattingEnabled = True
        GuarSoak4CmboBx.Items.AddRange(New Object() {"Off", "On"})
        GuarSoak4CmboBx.Location = New Point(10, 82)
        GuarSoak4CmboBx.Name = "GuarSoak4CmboBx"
        GuarSoak4CmboBx.Size = New Size(58, 23)
        GuarSoak4CmboBx.TabIndex = 13
        GuarSoak4CmboBx.Text = "On"
        ' 
        ' GSoakLbl4
        ' 
        GSoakLbl4.AutoSize = True
        GSoakLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSoakLbl4.Location = New Point(21, 47)
        GSoakLbl4.Name = "GSoakLbl4"
        GSoakLbl4.Size = New Size(102, 16)
        GSoakLbl4.TabIndex = 12
        GSoakLbl4.Text = "Guaranteed Soak"
        ' 
        ' SP4TxBx
        ' 
        SP4TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SP4TxBx.Location = New Point(85, 22)
        SP4TxBx.Name = "SP4TxBx"
        SP4TxBx.Size = New Size(54, 22)
        SP4TxBx.TabIndex = 11
        SP4TxBx.Text = "0"
        ' 
        ' SP4Lbl
        ' 
        SP4Lbl.AutoSize = True
        SP4Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP4Lbl.Location = New Point(14, 24)
        SP4Lbl.Name = "SP4Lbl"
        SP4Lbl.Size = New Size(59, 16)
        SP4Lbl.TabIndex = 10
        SP4Lbl.Text = "Set Point"
        ' 
        ' StepLstBx
        ' 
        StepLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepLstBx.FormattingEnabled = True
        StepLstBx.ItemHeight = 16
        StepLstBx.Items.AddRange(New Object() {"Select Step Type"})
        StepLstBx.Location = New Point(10, 25)
        StepLstBx.Name = "StepLstBx"
        StepLstBx.Size = New Size(161, 164)
        StepLstBx.TabIndex = 36
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(73, 2)
        Label2.Name = "Label2"
        Label2.Size = New Size(52, 21)
        Label2.TabIndex = 37
        Label2.Text = "Steps"
        ' 
        ' InsertAfterBtn
        ' 
        InsertAfterBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InsertAfterBtn.Location = New Point(10, 194)
        InsertAfterBtn.Name = "InsertAfterBtn"
        InsertAfterBtn.Size = New Size(161, 65)
        InsertAfterBtn.TabIndex = 39
        InsertAfterBtn.Text = "Insert Step" & vbCrLf & "After"
        InsertAfterBtn.UseVisualStyleBackColor = True
        ' 
        ' InsertBeforeBtn
        ' 
        InsertBeforeBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InsertBeforeBtn.Location = New Point(10, 260)
        InsertBeforeBtn.Name = "InsertBeforeBtn"
        InsertBeforeBtn.Size = New Size(161, 65)
        InsertBeforeBtn.TabIndex = 40
        InsertBeforeBtn.Text = "Insert Step" & vbCrLf & "Before"
        InsertBeforeBtn.UseVisualStyleBackColor = True
        ' 
        ' DeleteStepBtn
        ' 
        DeleteStepBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DeleteStepBtn.Location = New Point(10, 392)
        DeleteStepBtn.Name = "DeleteStepBtn"
        DeleteStepBtn.Size = New Size(161, 65)
        DeleteStepBtn.TabIndex = 41
        DeleteStepBtn.Text = "Delete Step"
        DeleteStepBtn.UseVisualStyleBackColor = True
        ' 
        ' ExportBtn
        ' 
        ExportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExportBtn.Location = New Point(263, 497)
        ExportBtn.Name = "ExportBtn"
        ExportBtn.Size = New Size(100, 60)
        ExportBtn.TabIndex = 44
        ExportBtn.Text = "Export " & vbCrLf & "Profile"
        ExportBtn.UseVisualStyleBackColor = True
        ' 
        ' ImportBtn
        ' 
        ImportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ImportBtn.Location = New Point(148, 497)
        ImportBtn.Name = "ImportBtn"
        ImportBtn.Size = New Size(100, 60)
        ImportBtn.TabIndex = 43
        ImportBtn.Text = "Import Profile"
        ImportBtn.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        Panel1.BorderStyle = BorderStyle.FixedSingle
        Panel1.Controls.Add(UpdateProfileBtn)
        Panel1.Controls.Add(StepLstBx)
        Panel1.Controls.Add(Label2)
        Panel1.Controls.Add(InsertAfterBtn)
        Panel1.Controls.Add(InsertBeforeBtn)
        Panel1.Controls.Add(DeleteStepBtn)
        Panel1.Location = New Point(201, 30)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(181, 461)
        Panel1.TabIndex = 46
        ' 
        ' UpdateProfileBtn
        ' 
        UpdateProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UpdateProfileBtn.Location = New Point(10, 326)
        UpdateProfileBtn.Name = "UpdateProfileBtn"
        UpdateProfileBtn.Size = New Size(161, 65)
        UpdateProfileBtn.TabIndex = 42
        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "In WELVIMEX/F4"
        UpdateProfileBtn.UseVisualStyleBackColor = True
        ' 
        ' SendF4Btn
        ' 
        SendF4Btn.Font = New Font("Arial", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SendF4Btn.Location = New Point(900, 154)
        SendF4Btn.Name = "SendF4Btn"
        SendF4Btn.Size = New Size(130, 67)
        SendF4Btn.TabIndex = 47
        SendF4Btn.Text = "Send/Copy" & vbCrLf & "Profile to WELVIMEX"
        SendF4Btn.UseVisualStyleBackColor = True
        SendF4Btn.Visible = False
        ' 
        ' FileLbl
        ' 
        FileLbl.AutoSize = True
        FileLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FileLbl.Location = New Point(33, 560)
        FileLbl.Name = "FileLbl"
        FileLbl.Size = New Size(48, 15)
        FileLbl.TabIndex = 47
        FileLbl.Text = "File Path"
        ' 
        ' OpenFD
        ' 
        OpenFD.FileName = "OpenFileDialog1"
        ' 
        ' ProfileName
        ' 
        ProfileName.AutoSize = True
        ProfileName.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileName.Location = New Point(407, 31)
        ProfileName.Name = "ProfileName"
        ProfileName.Size = New Size(112, 21)
        ProfileName.TabIndex = 48
        ProfileName.Text = "Profile Name:"
        ' 
        ' ProfileNameTxBx
        ' 
        ProfileNameTxBx.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileNameTxBx.Location = New Point(536, 31)
        ProfileNameTxBx.MaxLength = 20
        ProfileNameTxBx.Name = "ProfileNameTxBx"
        ProfileNameTxBx.Size = New Size(172, 21)
        ProfileNameTxBx.TabIndex = 49
        ProfileNameTxBx.Text = "PROFILE XX"
        ' 
        ' WaitForGrpBx
        ' 
        WaitForGrpBx.Controls.Add(WaitCondCmboBx4)
        WaitForGrpBx.Controls.Add(WaitCondCmboBx3)
        WaitForGrpBx.Controls.Add(WaitCondCmboBx2)
        WaitForGrpBx.Controls.Add(WaitCondCmboBx1)
        WaitForGrpBx.Controls.Add(WaitValueTxBx4)
        WaitForGrpBx.Controls.Add(WaitValueLbl4)
        WaitForGrpBx.Controls.Add(WaitLbl4)
        WaitForGrpBx.Controls.Add(WaitValueTxBx3)
        WaitForGrpBx.Controls.Add(WaitValueLbl3)
        WaitForGrpBx.Controls.Add(WaitLbl3)
        WaitForGrpBx.Controls.Add(WaitValueTxBx2)
        WaitForGrpBx.Controls.Add(WaitValueLbl2)
        WaitForGrpBx.Controls.Add(WaitLbl2)
        WaitForGrpBx.Controls.Add(WaitValueTxBx1)
        WaitForGrpBx.Controls.Add(WaitValueLbl1)
        WaitForGrpBx.Controls.Add(WaitLbl1)
        WaitForGrpBx.Location = New Point(402, 495)
        WaitForGrpBx.Name = "WaitForGrpBx"
        WaitForGrpBx.Size = New Size(652, 90)
        WaitForGrpBx.TabIndex = 22
        WaitForGrpBx.TabStop = False
        WaitForGrpBx.Text = "Wait For Input Events"
        ' 
        ' WaitCondCmboBx4
        ' 
        WaitCondCmboBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitCondCmboBx4.FormattingEnabled = True
        WaitCondCmboBx4.Items.AddRange(New Object() {"None"})
        WaitCondCmboBx4.Location = New Point(487, 51)
        WaitCondCmboBx4.Name = "WaitCondCmboBx4"
        WaitCondCmboBx4.Size = New Size(105, 23)
        WaitCondCmboBx4.TabIndex = 30
        WaitCondCmboBx4.Text = "None"
        ' 
        ' WaitCondCmboBx3
        ' 
        WaitCondCmboBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitCondCmboBx3.FormattingEnabled = True
        WaitCondCmboBx3.Items.AddRange(New Object() {"None"})
        WaitCondCmboBx3.Location = New Point(326, 51)
        WaitCondCmboBx3.Name = "WaitCondCmboBx3"
        WaitCondCmboBx3.Size = New Size(105, 23)
        WaitCondCmboBx3.TabIndex = 29
        WaitCondCmboBx3.Text = "None"
        ' 
        ' WaitCondCmboBx2
        ' 
        WaitCondCmboBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitCondCmboBx2.FormattingEnabled = True
        WaitCondCmboBx2.Items.AddRange(New Object() {"None"})
        WaitCondCmboBx2.Location = New Point(171, 51)
        WaitCondCmboBx2.Name = "WaitCondCmboBx2"
        WaitCondCmboBx2.Size = New Size(105, 23)
        WaitCondCmboBx2.TabIndex = 28
        WaitCondCmboBx2.Text = "None"
        ' 
        ' WaitCondCmboBx1
        ' 
        WaitCondCmboBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitCondCmboBx1.FormattingEnabled = True
        WaitCondCmboBx1.Items.AddRange(New Object() {"None"})
        WaitCondCmboBx1.Location = New Point(11, 51)
        WaitCondCmboBx1.Name = "WaitCondCmboBx1"
        WaitCondCmboBx1.Size = New Size(105, 23)
        WaitCondCmboBx1.TabIndex = 27
        WaitCondCmboBx1.Text = "None"
        ' 
        ' WaitValueTxBx4
        ' 
        WaitValueTxBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitValueTxBx4.Location = New Point(597, 51)
        WaitValueTxBx4.Name = "WaitValueTxBx4"
        WaitValueTxBx4.Size = New Size(43, 22)
        WaitValueTxBx4.TabIndex = 25
        WaitValueTxBx4.Text = "0"
        ' 
        ' WaitValueLbl4
        ' 
        WaitValueLbl4.AutoSize = True
        WaitValueLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitValueLbl4.Location = New Point(599, 15)
        WaitValueLbl4.Name = "WaitValueLbl4"
        WaitValueLbl4.Size = New Size(38, 32)
        WaitValueLbl4.TabIndex = 24
        WaitValueLbl4.Text = "Wait" & vbCrLf & "Value"
        ' 
        ' WaitLbl4
        ' 
        WaitLbl4.AutoSize = True
        WaitLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitLbl4.Location = New Point(506, 15)
        WaitLbl4.Name = "WaitLbl4"
        WaitLbl4.Size = New Size(73, 32)
        WaitLbl4.TabIndex = 23
        WaitLbl4.Text = "Wait For " & vbCrLf & "Condition 4" & vbCrLf
        ' 
        ' WaitValueTxBx3
        ' 
        WaitValueTxBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitValueTxBx3.Location = New Point(438, 51)
        WaitValueTxBx3.Name = "WaitValueTxBx3"
        WaitValueTxBx3.Size = New Size(43, 22)
        WaitValueTxBx3.TabIndex = 21
        WaitValueTxBx3.Text = "0"
        ' 
        ' WaitValueLbl3
        ' 
        WaitValueLbl3.AutoSize = True
        WaitValueLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitValueLbl3.Location = New Point(441, 14)
        WaitValueLbl3.Name = "WaitValueLbl3"
        WaitValueLbl3.Size = New Size(38, 32)
        WaitValueLbl3.TabIndex = 20
        WaitValueLbl3.Text = "Wait" & vbCrLf & "Value"
        ' 
        ' WaitLbl3
        ' 
        WaitLbl3.AutoSize = True
        WaitLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitLbl3.Location = New Point(343, 15)
        WaitLbl3.Name = "WaitLbl3"
        WaitLbl3.Size = New Size(73, 32)
        WaitLbl3.TabIndex = 19
        WaitLbl3.Text = "Wait For " & vbCrLf & "Condition 3" & vbCrLf
        ' 
        ' WaitValueTxBx2
        ' 
        WaitValueTxBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitValueTxBx2.Location = New Point(279, 51)
        WaitValueTxBx2.Name = "WaitValueTxBx2"
        WaitValueTxBx2.Size = New Size(43, 22)
        WaitValueTxBx2.TabIndex = 17
        WaitValueTxBx2.Text = "0"
        ' 
        ' WaitValueLbl2
        ' 
        WaitValueLbl2.AutoSize = True
        WaitValueLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitValueLbl2.Location = New Point(281, 14)
        WaitValueLbl2.Name = "WaitValueLbl2"
        WaitValueLbl2.Size = New Size(38, 32)
        WaitValueLbl2.TabIndex = 16
        WaitValueLbl2.Text = "Wait" & vbCrLf & "Value"
        WaitValueLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' WaitLbl2
        ' 
        WaitLbl2.AutoSize = True
        WaitLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitLbl2.Location = New Point(189, 15)
        WaitLbl2.Name = "WaitLbl2"
        WaitLbl2.Size = New Size(73, 32)
        WaitLbl2.TabIndex = 15
        WaitLbl2.Text = "Wait For " & vbCrLf & "Condition 2"
        ' 
        ' WaitValueTxBx1
        ' 
        WaitValueTxBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WaitValueTxBx1.Location = New Point(123, 51)
        WaitValueTxBx1.Name = "WaitValueTxBx1"
        WaitValueTxBx1.Size = New Size(43, 22)
        WaitValueTxBx1.TabIndex = 13
        WaitValueTxBx1.Text = "0"
        ' 
        ' WaitValueLbl1
        ' 
        WaitValueLbl1.AutoSize = True
        WaitValueLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitValueLbl1.Location = New Point(126, 15)
        WaitValueLbl1.Name = "WaitValueLbl1"
        WaitValueLbl1.Size = New Size(38, 32)
        WaitValueLbl1.TabIndex = 12
        WaitValueLbl1.Text = "Wait " & vbCrLf & "Value"
        WaitValueLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' WaitLbl1
        ' 
        WaitLbl1.AutoSize = True
        WaitLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WaitLbl1.Location = New Point(30, 14)
        WaitLbl1.Name = "WaitLbl1"
        WaitLbl1.Size = New Size(71, 32)
        WaitLbl1.TabIndex = 11
        WaitLbl1.Text = "Wait For " & vbCrLf & "Condition 1" & vbCrLf
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(126, 577)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 57)
        ReturnBtn.TabIndex = 51
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' ViewProfileBtn
        ' 
        ViewProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ViewProfileBtn.Location = New Point(33, 497)
        ViewProfileBtn.Name = "ViewProfileBtn"
        ViewProfileBtn.Size = New Size(100, 60)
        ViewProfileBtn.TabIndex = 52
        ViewProfileBtn.Text = "View " & vbCrLf & "Profile"
        ViewProfileBtn.UseVisualStyleBackColor = True
        ' 
        ' CreateProfileBtn
        ' 
        CreateProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CreateProfileBtn.Location = New Point(896, 71)
        CreateProfileBtn.Name = "CreateProfileBtn"
        CreateProfileBtn.Size = New Size(130, 67)
        CreateProfileBtn.TabIndex = 53
        CreateProfileBtn.Text = "Create New Profile"
        CreateProfileBtn.UseVisualStyleBackColor = True
        ' 
        ' ProfileNumberLbl
        ' 
        ProfileNumberLbl.AutoSize = True
        ProfileNumberLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileNumberLbl.Location = New Point(407, 56)
        ProfileNumberLbl.Name = "ProfileNumberLbl"
        ProfileNumberLbl.Size = New Size(127, 21)
        ProfileNumberLbl.TabIndex = 54
        ProfileNumberLbl.Text = "Profile Number"
        ' 
        ' ProfileProgressBar1
        ' 
        ProfileProgressBar1.Location = New Point(13, 7)
        ProfileProgressBar1.Margin = New Padding(2)
        ProfileProgressBar1.Maximum = 50
        ProfileProgressBar1.Name = "ProfileProgressBar1"
        ProfileProgressBar1.Size = New Size(369, 18)
        ProfileProgressBar1.Step = 1
        ProfileProgressBar1.TabIndex = 55
        ' 
        ' LogDataCkBx
        ' 
        LogDataCkBx.AutoSize = True
        LogDataCkBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LogDataCkBx.Location = New Point(712, 24)
        LogDataCkBx.Margin = New Padding(2)
        LogDataCkBx.Name = "LogDataCkBx"
        LogDataCkBx.Size = New Size(131, 49)
        LogDataCkBx.TabIndex = 56
        LogDataCkBx.Text = "WELVIMEX Internal Log Data " & vbCrLf & "while this profile is" & vbCrLf & "running"
        LogDataCkBx.UseVisualStyleBackColor = True
        ' 
        ' JoinProfileLstBx
        ' 
        JoinProfileLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JoinProfileLstBx.FormattingEnabled = True
        JoinProfileLstBx.ItemHeight = 16
        JoinProfileLstBx.Location = New Point(1055, 76)
        JoinProfileLstBx.Name = "JoinProfileLstBx"
        JoinProfileLstBx.Size = New Size(161, 228)
        JoinProfileLstBx.TabIndex = 39
        JoinProfileLstBx.Visible = False
        ' 
        ' ProfileSeqLbl
        ' 
        ProfileSeqLbl.AutoSize = True
        ProfileSeqLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileSeqLbl.Location = New Point(1063, 47)
        ProfileSeqLbl.Name = "ProfileSeqLbl"
        ProfileSeqLbl.Size = New Size(140, 21)
        ProfileSeqLbl.TabIndex = 57
        ProfileSeqLbl.Text = "Profile Sequence"
        ProfileSeqLbl.Visible = False
        ' 
        ' AddProfileBtn
        ' 
        AddProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AddProfileBtn.Location = New Point(1072, 311)
        AddProfileBtn.Name = "AddProfileBtn"
        AddProfileBtn.Size = New Size(130, 67)
        AddProfileBtn.TabIndex = 58
        AddProfileBtn.Text = "Add Selected" & vbCrLf & "Profile"
        AddProfileBtn.UseVisualStyleBackColor = True
        AddProfileBtn.Visible = False
        ' 
        ' RemoveProfileBtn
        ' 
        RemoveProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RemoveProfileBtn.Location = New Point(1072, 387)
        RemoveProfileBtn.Name = "RemoveProfileBtn"
        RemoveProfileBtn.Size = New Size(130, 67)
        RemoveProfileBtn.TabIndex = 59
        RemoveProfileBtn.Text = "Remove Selected" & vbCrLf
        RemoveProfileBtn.UseVisualStyleBackColor = True
        RemoveProfileBtn.Visible = False
        ' 
        ' InfoLbl
        ' 
        InfoLbl.AutoSize = True
        InfoLbl.BackColor = SystemColors.Info
        InfoLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        InfoLbl.Location = New Point(1060, 462)
        InfoLbl.Name = "InfoLbl"
        InfoLbl.Size = New Size(144, 90)
        InfoLbl.TabIndex = 60
        InfoLbl.Text = "Use the Profile Sequence" & vbCrLf & "List to join profiles to create" & vbCrLf & "larger profiles than the WELVIMEX" & vbCrLf & "limit of 50 steps.  Each" & vbCrLf & "Profile's end step should be " & vbCrLf & "set to ""Hold"""
        InfoLbl.Visible = False
        ' 
        ' JoinProfileCkBx
        ' 
        JoinProfileCkBx.AutoSize = True
        JoinProfileCkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JoinProfileCkBx.Location = New Point(1086, 568)
        JoinProfileCkBx.Name = "JoinProfileCkBx"
        JoinProfileCkBx.Size = New Size(106, 36)
        JoinProfileCkBx.TabIndex = 61
        JoinProfileCkBx.Text = "Enable Profile " & vbCrLf & "Sequence"
        JoinProfileCkBx.UseVisualStyleBackColor = True
        JoinProfileCkBx.Visible = False
        ' 
        ' ExcelExportBtn
        ' 
        ExcelExportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExcelExportBtn.Location = New Point(263, 577)
        ExcelExportBtn.Name = "ExcelExportBtn"
        ExcelExportBtn.Size = New Size(125, 57)
        ExcelExportBtn.TabIndex = 62
        ExcelExportBtn.Text = "Export Profile" & vbCrLf & "To Excel"
        ExcelExportBtn.UseVisualStyleBackColor = True
        ' 
        ' PMLlb
        ' 
        PMLlb.AutoSize = True
        PMLlb.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PMLlb.Location = New Point(1016, 127)
        PMLlb.Name = "PMLlb"
        PMLlb.Size = New Size(51, 15)
        PMLlb.TabIndex = 64
        PMLlb.Text = "Profile #"
        ' 
        ' PMProfCmBx
        ' 
        PMProfCmBx.Font = New Font("Arial", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PMProfCmBx.FormattingEnabled = True
        PMProfCmBx.Items.AddRange(New Object() {"1", "2", "3", "4"})
        PMProfCmBx.Location = New Point(1019, 142)
        PMProfCmBx.Name = "PMProfCmBx"
        PMProfCmBx.Size = New Size(48, 30)
        PMProfCmBx.TabIndex = 65
        PMProfCmBx.Text = "1"
        ' 
        ' DeleteProfileBtn
        ' 
        DeleteProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DeleteProfileBtn.Location = New Point(10, 392)
        DeleteProfileBtn.Name = "DeleteProfileBtn"
        DeleteProfileBtn.Size = New Size(161, 65)
        DeleteProfileBtn.TabIndex = 45
        DeleteProfileBtn.Text = "Delete Profile" & vbCrLf & "In WELVIMEX/F4"
        DeleteProfileBtn.UseVisualStyleBackColor = True
        ' 
        ' ProfileLbl
        ' 
        ProfileLbl.AutoSize = True
        ProfileLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLbl.Location = New Point(6, 3)
        ProfileLbl.Name = "ProfileLbl"
        ProfileLbl.Size = New Size(97, 21)
        ProfileLbl.TabIndex = 0
        ProfileLbl.Text = "WELVIMEX Profiles"
        ' 
        ' CalendarStartBtn
        ' 
        CalendarStartBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CalendarStartBtn.Location = New Point(10, 326)
        CalendarStartBtn.Name = "CalendarStartBtn"
        CalendarStartBtn.Size = New Size(161, 65)
        CalendarStartBtn.TabIndex = 46
        CalendarStartBtn.Text = "Calendar Start" & vbCrLf & "Profile" & vbCrLf
        CalendarStartBtn.UseVisualStyleBackColor = True
        ' 
        ' RefreshBtn
        ' 
        RefreshBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RefreshBtn.Location = New Point(10, 260)
        RefreshBtn.Name = "RefreshBtn"
        RefreshBtn.Size = New Size(161, 65)
        RefreshBtn.TabIndex = 47
        RefreshBtn.Text = "Refresh " & vbCrLf & "Profile List"
        RefreshBtn.UseVisualStyleBackColor = True
        ' 
        ' WELVIMEXPanel
        ' 
        WELVIMEXPanel.BorderStyle = BorderStyle.FixedSingle
        WELVIMEXPanel.Controls.Add(RefreshBtn)
        WELVIMEXPanel.Controls.Add(CalendarStartBtn)
        WELVIMEXPanel.Controls.Add(ProfileLstBx)
        WELVIMEXPanel.Controls.Add(ProfileLbl)
        WELVIMEXPanel.Controls.Add(DeleteProfileBtn)
        WELVIMEXPanel.Location = New Point(13, 30)
        WELVIMEXPanel.Name = "WELVIMEXPanel"
        WELVIMEXPanel.Size = New Size(181, 461)
        WELVIMEXPanel.TabIndex = 29
        ' 
        ' ProfileLstBx
        ' 
        ProfileLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLstBx.FormattingEnabled = True
        ProfileLstBx.ItemHeight = 16
        ProfileLstBx.Location = New Point(10, 25)
        ProfileLstBx.Name = "ProfileLstBx"
        ProfileLstBx.Size = New Size(161, 228)
        ProfileLstBx.TabIndex = 38
        ' 
        ' ProfileEditor
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        ClientSize = New Size(1228, 642)
        Controls.Add(PMProfCmBx)
        Controls.Add(PMLlb)
        Controls.Add(ExcelExportBtn)
        Controls.Add(JoinProfileCkBx)
        Controls.Add(InfoLbl)
        Controls.Add(RemoveProfileBtn)
        Controls.Add(AddProfileBtn)
        Controls.Add(ProfileSeqLbl)
        Controls.Add(JoinProfileLstBx)
        Controls.Add(ControlGrpBx2)
        Controls.Add(ControlGrpBx1)
        Controls.Add(AutostartGpBx)
        Controls.Add(LogDataCkBx)
        Controls.Add(ProfileProgressBar1)
        Controls.Add(ProfileNumberLbl)
        Controls.Add(ControlGrpBx4)
        Controls.Add(CreateProfileBtn)
        Controls.Add(ViewProfileBtn)
        Controls.Add(EndGrpBx)
        Controls.Add(ReturnBtn)
        Controls.Add(SendF4Btn)
        Controls.Add(WaitForGrpBx)
        Controls.Add(ProfileNameTxBx)
        Controls.Add(ProfileName)
        Controls.Add(FileLbl)
        Controls.Add(WELVIMEXPanel)
        Controls.Add(Panel1)
        Controls.Add(ExportBtn)
        Controls.Add(ImportBtn)
        Controls.Add(ControlGrpBx3)
        Controls.Add(EventOutGrpBx)
        Controls.Add(TimeGrpBx)
        Controls.Add(StepTypeCmboBx)
        Controls.Add(Label4)
        Controls.Add(CurrentStepLbl)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Name = "ProfileEditor"
        Text = "On Line Profile Editor"
        TopMost = True
        TimeGrpBx.ResumeLayout(False)
        TimeGrpBx.PerformLayout()
        JumpGrpBx.ResumeLayout(False)
        JumpGrpBx.PerformLayout()
        EndGrpBx.ResumeLayout(False)
        EndGrpBx.PerformLayout()
        AutostartGpBx.ResumeLayout(False)
        AutostartGpBx.PerformLayout()
        ControlGrpBx1.ResumeLayout(False)
        ControlGrpBx1.PerformLayout()
        EventOutGrpBx.ResumeLayout(False)
        ControlGrpBx2.ResumeLayout(False)
        ControlGrpBx2.PerformLayout()
        ControlGrpBx3.ResumeLayout(False)
        ControlGrpBx3.PerformLayout()
        ControlGrpBx4.ResumeLayout(False)
        ControlGrpBx4.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        WaitForGrpBx.ResumeLayout(False)
        WaitForGrpBx.PerformLayout()
        WELVIMEXPanel.ResumeLayout(False)
        WELVIMEXPanel.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
