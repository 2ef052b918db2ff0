Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main1))
        Button1 = New Button()
        ChartTimer = New Timer(components)
        SaveFD = New SaveFileDialog()
        PrintDocument1 = New Drawing.Printing.PrintDocument()
        DataTimer = New Timer(components)
        ArrayTimer = New Timer(components)
        ToolTip1 = New ToolTip(components)
        DBLogInPxBx = New PictureBox()
        ButtonStartProfile = New Button()
        ButtonPauseProfile = New Button()
        RecordingBtn = New Button()
        StopRecordBtn = New Button()
        ResumeButton = New Button()
        StopTrendButton = New Button()
        ZoomInButton = New Button()
        ZoomOutButton = New Button()
        AnnotateButton = New Button()
        AnnotationFontButton = New Button()
        ClearAnnotationsButton = New Button()
        ChartWriteLbl = New Label()
        ComStatLbl = New Label()
        AlarmTimer = New Timer(components)
        LoadingData = New Label()
        EnableLbl = New Label()
        DataLogPxBx = New PictureBox()
        DataLogOffPxBx = New PictureBox()
        OpenFD = New OpenFileDialog()
        SWVersionLbl = New Label()
        SWRevisionLbl = New Label()
        FontDialog1 = New FontDialog()
        FastTimer = New Timer(components)
        ImageList1 = New ImageList(components)
        BatchGrpBx = New GroupBox()
        ScanLbl8 = New Label()
        ScanLbl7 = New Label()
        ScanLbl6 = New Label()
        ScanLbl5 = New Label()
        ScanLbl4 = New Label()
        ScanLbl3 = New Label()
        ScanLbl2 = New Label()
        ScanLbl1 = New Label()
        PrintDialog1 = New PrintDialog()
        MenuStrip2 = New MenuStrip()
        AlarmsMenuItem = New ToolStripMenuItem()
        Alarms14MenuItem = New ToolStripMenuItem()
        Alarms58MenuItem = New ToolStripMenuItem()
        LimitMenuItem = New ToolStripMenuItem()
        SoftwareAlarmsMenuItem = New ToolStripMenuItem()
        OpenLoopDetectAlarmsMenuItem = New ToolStripMenuItem()
        ControlMenuItem = New ToolStripMenuItem()
        ProfilesMenuItem = New ToolStripMenuItem()
        GraphSetupMenuItem = New ToolStripMenuItem()
        TuningMenuItem = New ToolStripMenuItem()
        PIDSetsMenuItem = New ToolStripMenuItem()
        RemoteControlMenuItem = New ToolStripMenuItem()
        DataLogMenuItem = New ToolStripMenuItem()
        SetupDataLoggingMenuItem = New ToolStripMenuItem()
        ViewLogActivityToolStripMenuItem = New ToolStripMenuItem()
        ViewDataLogMenuItem = New ToolStripMenuItem()
        HistoricalDataViewerMenuItem = New ToolStripMenuItem()
        AnalogInputsMenuItem = New ToolStripMenuItem()
        UserInputMenuItem = New ToolStripMenuItem()
        BatchInputMenuItem = New ToolStripMenuItem()
        BatchMapMenuItem = New ToolStripMenuItem()
        BatchSetupMenuItem = New ToolStripMenuItem()
        ArchiveMenuItem = New ToolStripMenuItem()
        PrintGraphMenuItem = New ToolStripMenuItem()
        GraphPDFMenuItem = New ToolStripMenuItem()
        QAReportsMenuItem = New ToolStripMenuItem()
        ViewReportMenuItem = New ToolStripMenuItem()
        ConfigureReportMenuItem = New ToolStripMenuItem()
        ToleranceMenuItem = New ToolStripMenuItem()
        DatabaseMenuItem = New ToolStripMenuItem()
        SoakTimerMenuItem = New ToolStripMenuItem()
        AddSoakTimerMenuItem = New ToolStripMenuItem()
        SoakTimerSetupMenuItem = New ToolStripMenuItem()
        DiagMenuItem = New ToolStripMenuItem()
        SecondTimer = New Timer(components)
        ControlModeTxBx1 = New TextBox()
        ControlModeTxBx2 = New TextBox()
        ControlModeTxBx3 = New TextBox()
        ControlModeTxBx4 = New TextBox()
        AlarmGraphicPcBx = New PictureBox()
        LeftPanel = New Panel()
        LimitStatusPanel = New RoundedPanel()
        LimitStatus2 = New Label()
        LimitLabel2 = New Label()
        LimitLabel1 = New Label()
        LimitStatus1 = New Label()
        AlarmPanel = New RoundedPanel()
        AlarmStatus8 = New Label()
        AlarmStatus6 = New Label()
        AlarmLbl8 = New Label()
        AlarmStatus3 = New Label()
        AlarmLbl5 = New Label()
        AlarmStatus1 = New Label()
        AlarmStatus5 = New Label()
        AlarmStatus4 = New Label()
        AlarmLbl3 = New Label()
        AlarmLbl1 = New Label()
        AlarmLbl4 = New Label()
        AlarmStatus7 = New Label()
        AlarmStatus2 = New Label()
        AlarmLbl7 = New Label()
        AlarmLbl2 = New Label()
        AlarmLbl6 = New Label()
        EventOutPanel = New RoundedPanel()
        Toggle8 = New ModernToggleSwitch()
        Toggle7 = New ModernToggleSwitch()
        Toggle6 = New ModernToggleSwitch()
        Toggle5 = New ModernToggleSwitch()
        Toggle4 = New ModernToggleSwitch()
        Toggle3 = New ModernToggleSwitch()
        Toggle2 = New ModernToggleSwitch()
        Toggle1 = New ModernToggleSwitch()
        EventText4 = New TextBox()
        EventText8 = New TextBox()
        EventText3 = New TextBox()
        EventText7 = New TextBox()
        EventText2 = New TextBox()
        EventText1 = New TextBox()
        EventText5 = New TextBox()
        EventText6 = New TextBox()
        ProfilePanel = New RoundedPanel()
        WaitEventLbl = New Label()
        ProfileStatusValue1 = New Label()
        StatusLbl = New Label()
        ProfileCmBx = New ComboBox()
        ActiveProfileLbl = New Label()
        ZoneSetpointsCard2 = New Panel()
        CurrentSPLbl2 = New Label()
        CurrentSetpoint2 = New Label()
        TargetSetpoint2 = New Label()
        RateLbl2 = New Label()
        RateValueLbl2 = New Label()
        TargetSPLbl2 = New Label()
        ZoneSetpointsCard1 = New Panel()
        TargetSPLbl1 = New Label()
        CurrentSPLbl1 = New Label()
        RateValueLbl1 = New Label()
        RateLbl1 = New Label()
        TargetSetpoint1 = New Label()
        CurrentSetpoint1 = New Label()
        ControlButtonsCard = New Panel()
        StartStepLbl = New Label()
        StartStepTxBx = New TextBox()
        StepProgressCard = New Panel()
        CurrentStep = New Label()
        StepTimeLbl = New Label()
        TimeLbl = New Label()
        StepNumber = New Label()
        JumpLbl = New Label()
        TotalTimeLbl = New Label()
        OfLbl = New Label()
        TotalStepLbl = New Label()
        TotalTimeRaimLbl = New Label()
        CalenderLbl = New Label()
        StepName = New Label()
        StepTypeValue1 = New Label()
        StepTimeRemainLbl = New Label()
        TopPanel = New Panel()
        DataLogStateLbl = New Label()
        R2AutoScaleLbl = New Label()
        L2AutoScaleLbl = New Label()
        StopTimeValue = New Label()
        TrendStopLbl = New Label()
        StartTimeValue = New Label()
        TrendStartLbl = New Label()
        RecordStatusLbl = New Label()
        TrendModeLbl = New Label()
        DurationLabel = New Label()
        LAutoScaleLbl = New Label()
        GraphStatLbl = New Label()
        RAutoScaleLbl = New Label()
        CenterPanel = New Panel()
        SetPointPanel = New RoundedPanel()
        Panel2 = New Panel()
        PVValue4 = New Label()
        SPBtn4 = New Button()
        PVLabel4 = New Label()
        SPLabel4 = New Label()
        SP4Value = New Label()
        Panel3 = New Panel()
        SPBtn1 = New Button()
        SPLabel1 = New Label()
        SP1Value = New Label()
        PVLabel1 = New Label()
        PVValue1 = New Label()
        Panel4 = New Panel()
        SPBtn3 = New Button()
        SPLabel3 = New Label()
        SP3Value = New Label()
        PVLabel3 = New Label()
        PVValue3 = New Label()
        Panel5 = New Panel()
        SPBtn2 = New Button()
        SPLabel2 = New Label()
        SP2Value = New Label()
        PVLabel2 = New Label()
        PVValue2 = New Label()
        DigitalInPanel = New RoundedPanel()
        DigitalIn4 = New Label()
        DigitalIn1 = New Label()
        DigitalIn2 = New Label()
        DigitalIn3 = New Label()
        RightPanel = New Panel()
        LimitPanel = New RoundedPanel()
        Limit1Lbl = New Label()
        LimitValue1 = New Label()
        Limit2Lbl = New Label()
        LimitValue2 = New Label()
        ZonePanel4 = New RoundedPanel()
        Zone4Lbl = New Label()
        ZoneValue4 = New Label()
        PIDHeatValue4 = New Label()
        PIDCoolValue4 = New Label()
        PIDCoolLbl4 = New Label()
        PIDHeatLbl4 = New Label()
        SPLbl4 = New Label()
        SPValue4 = New Label()
        CurSPLbl4 = New Label()
        CurSPValue4 = New Label()
        ZonePanel3 = New RoundedPanel()
        Zone3Lbl = New Label()
        ZoneValue3 = New Label()
        SPValue3 = New Label()
        CurSPValue3 = New Label()
        CurSPLbl3 = New Label()
        SPLbl3 = New Label()
        PIDHeatLbl3 = New Label()
        PIDHeatValue3 = New Label()
        PIDCoolValue3 = New Label()
        PIDCoolLbl3 = New Label()
        ZonePanel2 = New RoundedPanel()
        Zone2Lbl = New Label()
        ZoneValue2 = New Label()
        CurSPLbl2 = New Label()
        SPValue2 = New Label()
        CurSPValue2 = New Label()
        SPLbl2 = New Label()
        CascadeInner2 = New Label()
        CascadeInnerValueLbl2 = New Label()
        PIDHeatLbl2 = New Label()
        PIDHeatValue2 = New Label()
        PIDCoolValue2 = New Label()
        PIDCoolLbl2 = New Label()
        ZonePanel1 = New RoundedPanel()
        Zone1Lbl = New Label()
        ZoneValue1 = New Label()
        SPLbl1 = New Label()
        SPValue1 = New Label()
        CascadeInner1 = New Label()
        CascadeInnerValueLbl1 = New Label()
        PIDHeatLbl1 = New Label()
        PIDHeatValue1 = New Label()
        PIDCoolValue1 = New Label()
        PIDCoolLbl1 = New Label()
        CurSPLbl1 = New Label()
        CurSPValue1 = New Label()
        MediumUpdateTimer = New Timer(components)
        CType(DBLogInPxBx, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataLogPxBx, ComponentModel.ISupportInitialize).BeginInit()
        CType(DataLogOffPxBx, ComponentModel.ISupportInitialize).BeginInit()
        BatchGrpBx.SuspendLayout()
        MenuStrip2.SuspendLayout()
        CType(AlarmGraphicPcBx, ComponentModel.ISupportInitialize).BeginInit()
        LeftPanel.SuspendLayout()
        LimitStatusPanel.SuspendLayout()
        AlarmPanel.SuspendLayout()
        EventOutPanel.SuspendLayout()
        ProfilePanel.SuspendLayout()
        ZoneSetpointsCard2.SuspendLayout()
        ZoneSetpointsCard1.SuspendLayout()
        ControlButtonsCard.SuspendLayout()
        StepProgressCard.SuspendLayout()
        TopPanel.SuspendLayout()
        CenterPanel.SuspendLayout()
        SetPointPanel.SuspendLayout()
        Panel2.SuspendLayout()
        Panel3.SuspendLayout()
        Panel4.SuspendLayout()
        Panel5.SuspendLayout()
        DigitalInPanel.SuspendLayout()
        RightPanel.SuspendLayout()
        LimitPanel.SuspendLayout()
        ZonePanel4.SuspendLayout()
        ZonePanel3.SuspendLayout()
        ZonePanel2.SuspendLayout()
        ZonePanel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(1395, 388)
        Button1.Name = "Button1"
        Button1.Size = New Size(75, 23)
        Button1.TabIndex = 462
        Button1.Text = "Button1"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' ChartTimer
        ' 
        ChartTimer.Interval = 5000
        ' 
        ' DataTimer
        ' 
        DataTimer.Interval = 5000
        ' 
        ' ArrayTimer
        ' 
        ArrayTimer.Interval = 250
        ' 
        ' DBLogInPxBx
        ' 
        DBLogInPxBx.BackgroundImageLayout = ImageLayout.Center
        DBLogInPxBx.Image = CType(resources.GetObject("DBLogInPxBx.Image"), Image)
        DBLogInPxBx.Location = New Point(62, 41)
        DBLogInPxBx.Name = "DBLogInPxBx"
        DBLogInPxBx.Size = New Size(34, 33)
        DBLogInPxBx.SizeMode = PictureBoxSizeMode.StretchImage
        DBLogInPxBx.TabIndex = 516
        DBLogInPxBx.TabStop = False
        ToolTip1.SetToolTip(DBLogInPxBx, "Connected" & vbCrLf & "To SQL Server" & vbCrLf & "or Cloud Database")
        DBLogInPxBx.Visible = False
        ' 
        ' ButtonStartProfile
        ' 
        ButtonStartProfile.BackColor = Color.FromArgb(CByte(39), CByte(174), CByte(96))
        ButtonStartProfile.FlatAppearance.BorderSize = 0
        ButtonStartProfile.FlatStyle = FlatStyle.Flat
        ButtonStartProfile.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ButtonStartProfile.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ButtonStartProfile.Location = New Point(10, 6)
        ButtonStartProfile.Name = "ButtonStartProfile"
        ButtonStartProfile.Size = New Size(80, 28)
        ButtonStartProfile.TabIndex = 203
        ButtonStartProfile.Text = "START"
        ToolTip1.SetToolTip(ButtonStartProfile, "Start Profile")
        ButtonStartProfile.UseVisualStyleBackColor = False
        ' 
        ' ButtonPauseProfile
        ' 
        ButtonPauseProfile.BackColor = Color.FromArgb(CByte(243), CByte(156), CByte(18))
        ButtonPauseProfile.FlatAppearance.BorderSize = 0
        ButtonPauseProfile.FlatStyle = FlatStyle.Flat
        ButtonPauseProfile.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ButtonPauseProfile.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ButtonPauseProfile.Location = New Point(255, 6)
        ButtonPauseProfile.Name = "ButtonPauseProfile"
        ButtonPauseProfile.Size = New Size(80, 28)
        ButtonPauseProfile.TabIndex = 205
        ButtonPauseProfile.Text = "PAUSE"
        ToolTip1.SetToolTip(ButtonPauseProfile, "Pause Profile")
        ButtonPauseProfile.UseVisualStyleBackColor = False
        ' 
        ' RecordingBtn
        ' 
        RecordingBtn.BackgroundImage = CType(resources.GetObject("RecordingBtn.BackgroundImage"), Image)
        RecordingBtn.BackgroundImageLayout = ImageLayout.Stretch
        RecordingBtn.Location = New Point(515, 3)
        RecordingBtn.Name = "RecordingBtn"
        RecordingBtn.Size = New Size(44, 44)
        RecordingBtn.TabIndex = 515
        ToolTip1.SetToolTip(RecordingBtn, "Record Trends")
        RecordingBtn.UseVisualStyleBackColor = True
        ' 
        ' StopRecordBtn
        ' 
        StopRecordBtn.BackgroundImage = CType(resources.GetObject("StopRecordBtn.BackgroundImage"), Image)
        StopRecordBtn.BackgroundImageLayout = ImageLayout.Stretch
        StopRecordBtn.Location = New Point(515, 3)
        StopRecordBtn.Name = "StopRecordBtn"
        StopRecordBtn.Size = New Size(44, 44)
        StopRecordBtn.TabIndex = 516
        ToolTip1.SetToolTip(StopRecordBtn, "Stop Recording Trends")
        StopRecordBtn.UseVisualStyleBackColor = True
        ' 
        ' ResumeButton
        ' 
        ResumeButton.BackgroundImage = CType(resources.GetObject("ResumeButton.BackgroundImage"), Image)
        ResumeButton.BackgroundImageLayout = ImageLayout.Stretch
        ResumeButton.Location = New Point(728, 3)
        ResumeButton.Name = "ResumeButton"
        ResumeButton.Size = New Size(44, 44)
        ResumeButton.TabIndex = 518
        ToolTip1.SetToolTip(ResumeButton, "Resume Trending")
        ResumeButton.UseVisualStyleBackColor = True
        ' 
        ' StopTrendButton
        ' 
        StopTrendButton.BackgroundImage = CType(resources.GetObject("StopTrendButton.BackgroundImage"), Image)
        StopTrendButton.BackgroundImageLayout = ImageLayout.Stretch
        StopTrendButton.Location = New Point(728, 5)
        StopTrendButton.Name = "StopTrendButton"
        StopTrendButton.Size = New Size(44, 44)
        StopTrendButton.TabIndex = 519
        ToolTip1.SetToolTip(StopTrendButton, "Pause Trending")
        StopTrendButton.UseVisualStyleBackColor = True
        ' 
        ' ZoomInButton
        ' 
        ZoomInButton.BackgroundImage = CType(resources.GetObject("ZoomInButton.BackgroundImage"), Image)
        ZoomInButton.BackgroundImageLayout = ImageLayout.Stretch
        ZoomInButton.Location = New Point(982, 3)
        ZoomInButton.Name = "ZoomInButton"
        ZoomInButton.Size = New Size(44, 44)
        ZoomInButton.TabIndex = 520
        ToolTip1.SetToolTip(ZoomInButton, "Zoom In")
        ZoomInButton.UseVisualStyleBackColor = True
        ' 
        ' ZoomOutButton
        ' 
        ZoomOutButton.BackgroundImage = CType(resources.GetObject("ZoomOutButton.BackgroundImage"), Image)
        ZoomOutButton.BackgroundImageLayout = ImageLayout.Stretch
        ZoomOutButton.Location = New Point(1032, 3)
        ZoomOutButton.Name = "ZoomOutButton"
        ZoomOutButton.Size = New Size(44, 44)
        ZoomOutButton.TabIndex = 521
        ToolTip1.SetToolTip(ZoomOutButton, "Zoom Out")
        ZoomOutButton.UseVisualStyleBackColor = True
        ' 
        ' AnnotateButton
        ' 
        AnnotateButton.BackgroundImage = CType(resources.GetObject("AnnotateButton.BackgroundImage"), Image)
        AnnotateButton.BackgroundImageLayout = ImageLayout.Stretch
        AnnotateButton.Location = New Point(1129, 3)
        AnnotateButton.Name = "AnnotateButton"
        AnnotateButton.Size = New Size(44, 44)
        AnnotateButton.TabIndex = 522
        ToolTip1.SetToolTip(AnnotateButton, "Add Annotation to Chart")
        AnnotateButton.UseVisualStyleBackColor = True
        ' 
        ' AnnotationFontButton
        ' 
        AnnotationFontButton.BackgroundImage = CType(resources.GetObject("AnnotationFontButton.BackgroundImage"), Image)
        AnnotationFontButton.BackgroundImageLayout = ImageLayout.Stretch
        AnnotationFontButton.Location = New Point(1179, 3)
        AnnotationFontButton.Name = "AnnotationFontButton"
        AnnotationFontButton.Size = New Size(44, 44)
        AnnotationFontButton.TabIndex = 523
        ToolTip1.SetToolTip(AnnotationFontButton, "Change Annotation Font")
        AnnotationFontButton.UseVisualStyleBackColor = True
        ' 
        ' ClearAnnotationsButton
        ' 
        ClearAnnotationsButton.BackgroundImage = CType(resources.GetObject("ClearAnnotationsButton.BackgroundImage"), Image)
        ClearAnnotationsButton.BackgroundImageLayout = ImageLayout.Stretch
        ClearAnnotationsButton.Location = New Point(1229, 3)
        ClearAnnotationsButton.Name = "ClearAnnotationsButton"
        ClearAnnotationsButton.Size = New Size(44, 44)
        ClearAnnotationsButton.TabIndex = 524
        ToolTip1.SetToolTip(ClearAnnotationsButton, "Clear All Annotations")
        ClearAnnotationsButton.UseVisualStyleBackColor = True
        ' 
        ' ChartWriteLbl
        ' 
        ChartWriteLbl.AutoSize = True
        ChartWriteLbl.Font = New Font("Segoe UI", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ChartWriteLbl.ForeColor = Color.LightSeaGreen
        ChartWriteLbl.Location = New Point(39, -4)
        ChartWriteLbl.Margin = New Padding(2, 0, 2, 0)
        ChartWriteLbl.Name = "ChartWriteLbl"
        ChartWriteLbl.Size = New Size(26, 30)
        ChartWriteLbl.TabIndex = 494
        ChartWriteLbl.Text = "●"
        ToolTip1.SetToolTip(ChartWriteLbl, "Trend Data Writing")
        ' 
        ' ComStatLbl
        ' 
        ComStatLbl.AutoSize = True
        ComStatLbl.Font = New Font("Segoe UI", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ComStatLbl.ForeColor = Color.MediumPurple
        ComStatLbl.Location = New Point(39, 21)
        ComStatLbl.Margin = New Padding(2, 0, 2, 0)
        ComStatLbl.Name = "ComStatLbl"
        ComStatLbl.Size = New Size(26, 30)
        ComStatLbl.TabIndex = 495
        ComStatLbl.Text = "●"
        ToolTip1.SetToolTip(ComStatLbl, "Communications Activity")
        ' 
        ' AlarmTimer
        ' 
        AlarmTimer.Interval = 3000
        ' 
        ' LoadingData
        ' 
        LoadingData.AutoSize = True
        LoadingData.Font = New Font("Segoe UI Variable Display", 21.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LoadingData.Location = New Point(489, 444)
        LoadingData.Name = "LoadingData"
        LoadingData.Size = New Size(215, 38)
        LoadingData.TabIndex = 464
        LoadingData.Text = " Loading Data... "
        ' 
        ' EnableLbl
        ' 
        EnableLbl.Font = New Font("Microsoft Sans Serif", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EnableLbl.ForeColor = Color.Black
        EnableLbl.Location = New Point(434, 13)
        EnableLbl.Margin = New Padding(2, 0, 2, 0)
        EnableLbl.Name = "EnableLbl"
        EnableLbl.Size = New Size(76, 27)
        EnableLbl.TabIndex = 467
        EnableLbl.Text = "Autostart"
        EnableLbl.TextAlign = ContentAlignment.MiddleCenter
        EnableLbl.Visible = False
        ' 
        ' DataLogPxBx
        ' 
        DataLogPxBx.Image = CType(resources.GetObject("DataLogPxBx.Image"), Image)
        DataLogPxBx.InitialImage = Nothing
        DataLogPxBx.Location = New Point(75, 5)
        DataLogPxBx.Name = "DataLogPxBx"
        DataLogPxBx.Size = New Size(30, 38)
        DataLogPxBx.SizeMode = PictureBoxSizeMode.StretchImage
        DataLogPxBx.TabIndex = 512
        DataLogPxBx.TabStop = False
        DataLogPxBx.Visible = False
        ' 
        ' DataLogOffPxBx
        ' 
        DataLogOffPxBx.Image = CType(resources.GetObject("DataLogOffPxBx.Image"), Image)
        DataLogOffPxBx.InitialImage = Nothing
        DataLogOffPxBx.Location = New Point(75, 5)
        DataLogOffPxBx.Name = "DataLogOffPxBx"
        DataLogOffPxBx.Size = New Size(30, 38)
        DataLogOffPxBx.SizeMode = PictureBoxSizeMode.StretchImage
        DataLogOffPxBx.TabIndex = 513
        DataLogOffPxBx.TabStop = False
        ' 
        ' OpenFD
        ' 
        OpenFD.FileName = "OpenFileDialog1"
        ' 
        ' SWVersionLbl
        ' 
        SWVersionLbl.AutoSize = True
        SWVersionLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SWVersionLbl.Location = New Point(9, 823)
        SWVersionLbl.Margin = New Padding(2, 0, 2, 0)
        SWVersionLbl.Name = "SWVersionLbl"
        SWVersionLbl.Size = New Size(98, 15)
        SWVersionLbl.TabIndex = 486
        SWVersionLbl.Text = "Software Version"
        ' 
        ' SWRevisionLbl
        ' 
        SWRevisionLbl.AutoSize = True
        SWRevisionLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SWRevisionLbl.Location = New Point(149, 823)
        SWRevisionLbl.Margin = New Padding(2, 0, 2, 0)
        SWRevisionLbl.Name = "SWRevisionLbl"
        SWRevisionLbl.Size = New Size(103, 15)
        SWRevisionLbl.TabIndex = 487
        SWRevisionLbl.Text = "Software Revision"
        ' 
        ' FastTimer
        ' 
        FastTimer.Interval = 750
        ' 
        ' ImageList1
        ' 
        ImageList1.ColorDepth = ColorDepth.Depth8Bit
        ImageList1.ImageSize = New Size(16, 16)
        ImageList1.TransparentColor = Color.Transparent
        ' 
        ' BatchGrpBx
        ' 
        BatchGrpBx.Controls.Add(ScanLbl8)
        BatchGrpBx.Controls.Add(ScanLbl7)
        BatchGrpBx.Controls.Add(ScanLbl6)
        BatchGrpBx.Controls.Add(ScanLbl5)
        BatchGrpBx.Controls.Add(ScanLbl4)
        BatchGrpBx.Controls.Add(ScanLbl3)
        BatchGrpBx.Controls.Add(ScanLbl2)
        BatchGrpBx.Controls.Add(ScanLbl1)
        BatchGrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        BatchGrpBx.Location = New Point(12, 704)
        BatchGrpBx.Name = "BatchGrpBx"
        BatchGrpBx.Size = New Size(240, 90)
        BatchGrpBx.TabIndex = 499
        BatchGrpBx.TabStop = False
        BatchGrpBx.Text = "Batch Information"
        BatchGrpBx.Visible = False
        ' 
        ' ScanLbl8
        ' 
        ScanLbl8.AutoSize = True
        ScanLbl8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl8.Location = New Point(110, 70)
        ScanLbl8.Name = "ScanLbl8"
        ScanLbl8.Size = New Size(43, 16)
        ScanLbl8.TabIndex = 8
        ScanLbl8.Text = "Scan 8"
        ScanLbl8.Visible = False
        ' 
        ' ScanLbl7
        ' 
        ScanLbl7.AutoSize = True
        ScanLbl7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl7.Location = New Point(11, 70)
        ScanLbl7.Name = "ScanLbl7"
        ScanLbl7.Size = New Size(43, 16)
        ScanLbl7.TabIndex = 7
        ScanLbl7.Text = "Scan 7"
        ScanLbl7.Visible = False
        ' 
        ' ScanLbl6
        ' 
        ScanLbl6.AutoSize = True
        ScanLbl6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl6.Location = New Point(110, 52)
        ScanLbl6.Name = "ScanLbl6"
        ScanLbl6.Size = New Size(43, 16)
        ScanLbl6.TabIndex = 6
        ScanLbl6.Text = "Scan 6"
        ScanLbl6.Visible = False
        ' 
        ' ScanLbl5
        ' 
        ScanLbl5.AutoSize = True
        ScanLbl5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl5.Location = New Point(11, 52)
        ScanLbl5.Name = "ScanLbl5"
        ScanLbl5.Size = New Size(43, 16)
        ScanLbl5.TabIndex = 5
        ScanLbl5.Text = "Scan 5"
        ScanLbl5.Visible = False
        ' 
        ' ScanLbl4
        ' 
        ScanLbl4.AutoSize = True
        ScanLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl4.Location = New Point(110, 33)
        ScanLbl4.Name = "ScanLbl4"
        ScanLbl4.Size = New Size(43, 16)
        ScanLbl4.TabIndex = 4
        ScanLbl4.Text = "Scan 4"
        ScanLbl4.Visible = False
        ' 
        ' ScanLbl3
        ' 
        ScanLbl3.AutoSize = True
        ScanLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl3.Location = New Point(11, 33)
        ScanLbl3.Name = "ScanLbl3"
        ScanLbl3.Size = New Size(43, 16)
        ScanLbl3.TabIndex = 3
        ScanLbl3.Text = "Scan 3"
        ScanLbl3.Visible = False
        ' 
        ' ScanLbl2
        ' 
        ScanLbl2.AutoSize = True
        ScanLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl2.Location = New Point(109, 14)
        ScanLbl2.Name = "ScanLbl2"
        ScanLbl2.Size = New Size(43, 16)
        ScanLbl2.TabIndex = 2
        ScanLbl2.Text = "Scan 2"
        ScanLbl2.Visible = False
        ' 
        ' ScanLbl1
        ' 
        ScanLbl1.AutoSize = True
        ScanLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl1.Location = New Point(11, 14)
        ScanLbl1.Name = "ScanLbl1"
        ScanLbl1.Size = New Size(41, 16)
        ScanLbl1.TabIndex = 1
        ScanLbl1.Text = "Scan 1"
        ScanLbl1.Visible = False
        ' 
        ' PrintDialog1
        ' 
        PrintDialog1.UseEXDialog = True
        ' 
        ' MenuStrip2
        ' 
        MenuStrip2.BackColor = SystemColors.ControlLight
        MenuStrip2.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MenuStrip2.ImageScalingSize = New Size(20, 20)
        MenuStrip2.Items.AddRange(New ToolStripItem() {AlarmsMenuItem, ControlMenuItem, ProfilesMenuItem, GraphSetupMenuItem, TuningMenuItem, PIDSetsMenuItem, RemoteControlMenuItem, DataLogMenuItem, AnalogInputsMenuItem, UserInputMenuItem, ArchiveMenuItem, QAReportsMenuItem, DatabaseMenuItem, SoakTimerMenuItem, DiagMenuItem})
        MenuStrip2.Location = New Point(0, 0)
        MenuStrip2.Name = "MenuStrip2"
        MenuStrip2.Padding = New Padding(5, 2, 0, 2)
        MenuStrip2.Size = New Size(1792, 24)
        MenuStrip2.TabIndex = 514
        MenuStrip2.Text = "MenuStrip2"
        ' 
        ' AlarmsMenuItem
        ' 
        AlarmsMenuItem.DropDownItems.AddRange(New ToolStripItem() {Alarms14MenuItem, Alarms58MenuItem, LimitMenuItem, SoftwareAlarmsMenuItem, OpenLoopDetectAlarmsMenuItem})
        AlarmsMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmsMenuItem.Name = "AlarmsMenuItem"
        AlarmsMenuItem.Padding = New Padding(3, 0, 3, 0)
        AlarmsMenuItem.Size = New Size(53, 20)
        AlarmsMenuItem.Text = "Alarms"
        ' 
        ' Alarms14MenuItem
        ' 
        Alarms14MenuItem.Image = CType(resources.GetObject("Alarms14MenuItem.Image"), Image)
        Alarms14MenuItem.Name = "Alarms14MenuItem"
        Alarms14MenuItem.Size = New Size(209, 22)
        Alarms14MenuItem.Text = "Alarms 1-4"
        ' 
        ' Alarms58MenuItem
        ' 
        Alarms58MenuItem.Image = CType(resources.GetObject("Alarms58MenuItem.Image"), Image)
        Alarms58MenuItem.Name = "Alarms58MenuItem"
        Alarms58MenuItem.Size = New Size(209, 22)
        Alarms58MenuItem.Text = "Alarms 5-8"
        ' 
        ' LimitMenuItem
        ' 
        LimitMenuItem.Image = CType(resources.GetObject("LimitMenuItem.Image"), Image)
        LimitMenuItem.Name = "LimitMenuItem"
        LimitMenuItem.Size = New Size(209, 22)
        LimitMenuItem.Text = "Over Temperature Limit"
        ' 
        ' SoftwareAlarmsMenuItem
        ' 
        SoftwareAlarmsMenuItem.Image = CType(resources.GetObject("SoftwareAlarmsMenuItem.Image"), Image)
        SoftwareAlarmsMenuItem.Name = "SoftwareAlarmsMenuItem"
        SoftwareAlarmsMenuItem.Size = New Size(209, 22)
        SoftwareAlarmsMenuItem.Text = "Software Alarms"
        ' 
        ' OpenLoopDetectAlarmsMenuItem
        ' 
        OpenLoopDetectAlarmsMenuItem.Image = CType(resources.GetObject("OpenLoopDetectAlarmsMenuItem.Image"), Image)
        OpenLoopDetectAlarmsMenuItem.Name = "OpenLoopDetectAlarmsMenuItem"
        OpenLoopDetectAlarmsMenuItem.Size = New Size(209, 22)
        OpenLoopDetectAlarmsMenuItem.Text = "Open Loop Detect Alarms"
        ' 
        ' ControlMenuItem
        ' 
        ControlMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ControlMenuItem.Name = "ControlMenuItem"
        ControlMenuItem.Padding = New Padding(3, 0, 3, 0)
        ControlMenuItem.Size = New Size(95, 20)
        ControlMenuItem.Text = "Static Setpoint"
        ' 
        ' ProfilesMenuItem
        ' 
        ProfilesMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ProfilesMenuItem.Name = "ProfilesMenuItem"
        ProfilesMenuItem.Padding = New Padding(3, 0, 3, 0)
        ProfilesMenuItem.Size = New Size(56, 20)
        ProfilesMenuItem.Text = "Profiles"
        ' 
        ' GraphSetupMenuItem
        ' 
        GraphSetupMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        GraphSetupMenuItem.Name = "GraphSetupMenuItem"
        GraphSetupMenuItem.Padding = New Padding(3, 0, 3, 0)
        GraphSetupMenuItem.Size = New Size(83, 20)
        GraphSetupMenuItem.Text = "Graph Setup"
        ' 
        ' TuningMenuItem
        ' 
        TuningMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TuningMenuItem.Name = "TuningMenuItem"
        TuningMenuItem.Padding = New Padding(3, 0, 3, 0)
        TuningMenuItem.Size = New Size(54, 20)
        TuningMenuItem.Text = "Tuning"
        ' 
        ' PIDSetsMenuItem
        ' 
        PIDSetsMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDSetsMenuItem.Name = "PIDSetsMenuItem"
        PIDSetsMenuItem.Padding = New Padding(3, 0, 3, 0)
        PIDSetsMenuItem.Size = New Size(60, 20)
        PIDSetsMenuItem.Text = "PID Sets"
        ' 
        ' RemoteControlMenuItem
        ' 
        RemoteControlMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RemoteControlMenuItem.Name = "RemoteControlMenuItem"
        RemoteControlMenuItem.Padding = New Padding(3, 0, 3, 0)
        RemoteControlMenuItem.Size = New Size(63, 20)
        RemoteControlMenuItem.Text = "Variables"
        ' 
        ' DataLogMenuItem
        ' 
        DataLogMenuItem.DropDownItems.AddRange(New ToolStripItem() {SetupDataLoggingMenuItem, ViewLogActivityToolStripMenuItem, ViewDataLogMenuItem, HistoricalDataViewerMenuItem})
        DataLogMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DataLogMenuItem.Name = "DataLogMenuItem"
        DataLogMenuItem.Padding = New Padding(3, 0, 3, 0)
        DataLogMenuItem.Size = New Size(88, 20)
        DataLogMenuItem.Text = "Data Logging"
        ' 
        ' SetupDataLoggingMenuItem
        ' 
        SetupDataLoggingMenuItem.Name = "SetupDataLoggingMenuItem"
        SetupDataLoggingMenuItem.Size = New Size(188, 22)
        SetupDataLoggingMenuItem.Text = "Setup Data Logging"
        ' 
        ' ViewLogActivityToolStripMenuItem
        ' 
        ViewLogActivityToolStripMenuItem.Name = "ViewLogActivityToolStripMenuItem"
        ViewLogActivityToolStripMenuItem.Size = New Size(188, 22)
        ViewLogActivityToolStripMenuItem.Text = "View Log Activity"
        ViewDataLogMenuItem.Name = "ViewDataLogMenuItem"
        ViewDataLogMenuItem.Text = "View Data Log"
        ' 
        ' HistoricalDataViewerMenuItem
        ' 
        HistoricalDataViewerMenuItem.Name = "HistoricalDataViewerMenuItem"
        HistoricalDataViewerMenuItem.Size = New Size(188, 22)
        HistoricalDataViewerMenuItem.Text = "Historical Data Viewer"
        ' 
        ' AnalogInputsMenuItem
        ' 
        AnalogInputsMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AnalogInputsMenuItem.Name = "AnalogInputsMenuItem"
        AnalogInputsMenuItem.Padding = New Padding(3, 0, 3, 0)
        AnalogInputsMenuItem.Size = New Size(91, 20)
        AnalogInputsMenuItem.Text = "Analog Inputs"
        ' 
        ' UserInputMenuItem
        ' 
        UserInputMenuItem.DropDownItems.AddRange(New ToolStripItem() {BatchInputMenuItem, BatchMapMenuItem, BatchSetupMenuItem})
        UserInputMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UserInputMenuItem.Name = "UserInputMenuItem"
        UserInputMenuItem.Padding = New Padding(3, 0, 3, 0)
        UserInputMenuItem.Size = New Size(112, 20)
        UserInputMenuItem.Text = "Batch Information"
        ' 
        ' BatchInputMenuItem
        ' 
        BatchInputMenuItem.Name = "BatchInputMenuItem"
        BatchInputMenuItem.Size = New Size(242, 22)
        BatchInputMenuItem.Text = "Batch User Input"
        ' 
        ' BatchMapMenuItem
        ' 
        BatchMapMenuItem.Name = "BatchMapMenuItem"
        BatchMapMenuItem.Size = New Size(242, 22)
        BatchMapMenuItem.Text = "Map Product ID to Profile Setup"
        ' 
        ' BatchSetupMenuItem
        ' 
        BatchSetupMenuItem.Name = "BatchSetupMenuItem"
        BatchSetupMenuItem.Size = New Size(242, 22)
        BatchSetupMenuItem.Text = "Batch Setup"
        ' 
        ' ArchiveMenuItem
        ' 
        ArchiveMenuItem.DropDownItems.AddRange(New ToolStripItem() {PrintGraphMenuItem, GraphPDFMenuItem})
        ArchiveMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ArchiveMenuItem.Name = "ArchiveMenuItem"
        ArchiveMenuItem.Padding = New Padding(3, 0, 3, 0)
        ArchiveMenuItem.Size = New Size(92, 20)
        ArchiveMenuItem.Text = "Archive Graph"
        ' 
        ' PrintGraphMenuItem
        ' 
        PrintGraphMenuItem.Name = "PrintGraphMenuItem"
        PrintGraphMenuItem.Size = New Size(195, 22)
        PrintGraphMenuItem.Text = "Print Graph"
        ' 
        ' GraphPDFMenuItem
        ' 
        GraphPDFMenuItem.Name = "GraphPDFMenuItem"
        GraphPDFMenuItem.Size = New Size(195, 22)
        GraphPDFMenuItem.Text = "Save Graph As PDF File"
        ' 
        ' QAReportsMenuItem
        ' 
        QAReportsMenuItem.DropDownItems.AddRange(New ToolStripItem() {ViewReportMenuItem, ConfigureReportMenuItem, ToleranceMenuItem})
        QAReportsMenuItem.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        QAReportsMenuItem.Name = "QAReportsMenuItem"
        QAReportsMenuItem.Padding = New Padding(3, 0, 2, 0)
        QAReportsMenuItem.Size = New Size(76, 20)
        QAReportsMenuItem.Text = "QA Reports"
        ' 
        ' ViewReportMenuItem
        ' 
        ViewReportMenuItem.Name = "ViewReportMenuItem"
        ViewReportMenuItem.Size = New Size(217, 22)
        ViewReportMenuItem.Text = "View Report"
        ' 
        ' ConfigureReportMenuItem
        ' 
        ConfigureReportMenuItem.Name = "ConfigureReportMenuItem"
        ConfigureReportMenuItem.Size = New Size(217, 22)
        ConfigureReportMenuItem.Text = "Configure Report"
        ' 
        ' ToleranceMenuItem
        ' 
        ToleranceMenuItem.Name = "ToleranceMenuItem"
        ToleranceMenuItem.Size = New Size(217, 22)
        ToleranceMenuItem.Text = "Tolerance Band Monitoring"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
