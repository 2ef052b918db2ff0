Partial Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        CurrentStepLbl = New Label()
        Label4 = New Label()
        StepTypeCmboBx = New ComboBox()
        TimeGrpBx = New GroupBox()
        SecTxBx = New TextBox()
        MinTxBx = New TextBox()
        HourTxBx = New TextBox()
        JumpGrpBx = New GroupBox()
        JumpStepTxBx = New TextBox()
        JumpCntTxBx = New TextBox()
        JumpCountLbl = New Label()
        JumpStepLbl = New Label()
        ControlGrpBx1 = New GroupBox()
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
        SP2TxBx = New TextBox()
        SP2Lbl = New Label()
        ControlGrpBx3 = New GroupBox()
        SP3TxBx = New TextBox()
        SP3Lbl = New Label()
        StepLstBx = New ListBox()
        Label2 = New Label()
        InsertAfterBtn = New Button()
        InsertBeforeBtn = New Button()
        DeleteStepBtn = New Button()
        ExportBtn = New Button()
        ImportBtn = New Button()
        Panel1 = New Panel()
        UpdateProfileBtn = New Button()
        SaveFD = New SaveFileDialog()
        FileLbl = New Label()
        OpenFD = New OpenFileDialog()
        ProfileName = New Label()
        ProfileNameTxBx = New TextBox()
        ReturnBtn = New Button()
        ViewProfileBtn = New Button()
        CreateProfileBtn = New Button()
        ProfileNumberLbl = New Label()
        ProfileProgressBar1 = New ProgressBar()
        ExcelExportBtn = New Button()
        HrLbl = New Label()
        MinLbl = New Label()
        SecLbl = New Label()
        EventCmboBx9 = New ComboBox()
        EventOutLbl9 = New Label()
        HoldBackLbl1 = New Label()
        HoldBackCmBx1 = New ComboBox()
        HoldbackLimLbl1 = New Label()
        HoldBackLimTxBx1 = New TextBox()
        Label8 = New Label()
        HoldbackGrpBx1 = New GroupBox()
        HoldBackLbl2 = New Label()
        HoldBackCmBx2 = New ComboBox()
        HoldbackLimLbl2 = New Label()
        HoldBackLimTxBx2 = New TextBox()
        Label11 = New Label()
        HoldbackGrpBx2 = New GroupBox()
        HoldBackLbl3 = New Label()
        HoldBackCmBx3 = New ComboBox()
        HoldbackLimLbl3 = New Label()
        HoldBackLimTxBx3 = New TextBox()
        Label10 = New Label()
        HoldbackGrpBx3 = New GroupBox()
        RampUnitLbl = New Label()
        RampUnitCmBx = New ComboBox()
        DwellUnitLbl = New Label()
        DwellUnitCmBx = New ComboBox()
        Label14 = New Label()
        RampDwellGrpBx = New GroupBox()
        FinalSPLbl1 = New Label()
        FinalSPTxBx1 = New TextBox()
        Label18 = New Label()
        FinalSPGrpBx1 = New GroupBox()
        FinalSPLbl2 = New Label()
        FinalSPTxBx2 = New TextBox()
        Label19 = New Label()
        FinalSPGrpBx2 = New GroupBox()
        FinalSPLbl3 = New Label()
        FinalSPTxBx3 = New TextBox()
        Label3 = New Label()
        FinalSPGrpBx3 = New GroupBox()
        Button1 = New Button()
        StatusLabel = New Label()
        HoldbackGrpBx1.SuspendLayout()
        HoldbackGrpBx2.SuspendLayout()
        HoldbackGrpBx3.SuspendLayout()
        RampDwellGrpBx.SuspendLayout()
        FinalSPGrpBx1.SuspendLayout()
        FinalSPGrpBx2.SuspendLayout()
        FinalSPGrpBx3.SuspendLayout()
        TimeGrpBx.SuspendLayout()
        JumpGrpBx.SuspendLayout()
        ControlGrpBx1.SuspendLayout()
        EventOutGrpBx.SuspendLayout()
        ControlGrpBx2.SuspendLayout()
        ControlGrpBx3.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        '
        'CurrentStepLbl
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
        'Label4
        '
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.Location = New Point(446, 88)
        Label4.Name = "Label4"
        Label4.Size = New Size(35, 16)
        Label4.TabIndex = 6
        Label4.Text = "Type"
        '
        'StepTypeCmboBx
        '
        StepTypeCmboBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        StepTypeCmboBx.FormattingEnabled = True
        StepTypeCmboBx.Items.AddRange(New Object() {"Select Step Type", "Instant Change", "Ramp Time", "Soak", "Ramp Rate", "Jump", "End", "Wait For", "Autostart"})
        '
        'StepTypeCmboBx
        '
        StepTypeCmboBx.Location = New Point(486, 85)
        StepTypeCmboBx.Name = "StepTypeCmboBx"
        StepTypeCmboBx.Size = New Size(113, 23)
        StepTypeCmboBx.TabIndex = 7
        StepTypeCmboBx.Text = "Select Step Type"
        TimeGrpBx.Controls.Add(SecTxBx)
        TimeGrpBx.Controls.Add(MinTxBx)
        TimeGrpBx.Controls.Add(HourTxBx)
        TimeGrpBx.Controls.Add(JumpGrpBx)
        '
        'TimeGrpBx
        '
        TimeGrpBx.Location = New Point(402, 112)
        TimeGrpBx.Name = "TimeGrpBx"
        TimeGrpBx.Size = New Size(258, 62)
        TimeGrpBx.TabIndex = 8
        TimeGrpBx.TabStop = False
        TimeGrpBx.Text = "Time"
        '
        'SecTxBx
        '
        SecTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SecTxBx.Location = New Point(170, 30)
        SecTxBx.MaxLength = 2
        SecTxBx.Name = "SecTxBx"
        SecTxBx.Size = New Size(68, 22)
        SecTxBx.TabIndex = 14
        SecTxBx.Text = "0"
        '
        'MinTxBx
        '
        MinTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MinTxBx.Location = New Point(95, 30)
        MinTxBx.MaxLength = 2
        MinTxBx.Name = "MinTxBx"
        MinTxBx.Size = New Size(68, 22)
        MinTxBx.TabIndex = 12
        MinTxBx.Text = "0"
        '
        'HourTxBx
        '
        HourTxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HourTxBx.Location = New Point(20, 30)
        HourTxBx.MaxLength = 4
        HourTxBx.Name = "HourTxBx"
        HourTxBx.Size = New Size(68, 22)
        HourTxBx.TabIndex = 10
        HourTxBx.Text = "0"
        JumpGrpBx.Controls.Add(JumpStepTxBx)
        JumpGrpBx.Controls.Add(JumpCntTxBx)
        JumpGrpBx.Controls.Add(JumpCountLbl)
        JumpGrpBx.Controls.Add(JumpStepLbl)
        '
        'JumpGrpBx
        '
        JumpGrpBx.Location = New Point(55, 2)
        JumpGrpBx.Name = "JumpGrpBx"
        JumpGrpBx.Size = New Size(214, 170)
        JumpGrpBx.TabIndex = 21
        JumpGrpBx.TabStop = False
        JumpGrpBx.Text = "Jump"
        '
        'JumpStepTxBx
        '
        JumpStepTxBx.Location = New Point(19, 48)
        JumpStepTxBx.MaxLength = 3
        JumpStepTxBx.Name = "JumpStepTxBx"
        JumpStepTxBx.Size = New Size(67, 22)
        JumpStepTxBx.TabIndex = 14
        JumpStepTxBx.Text = "0"
        '
        'JumpCntTxBx
        '
        JumpCntTxBx.Location = New Point(19, 90)
        JumpCntTxBx.MaxLength = 3
        JumpCntTxBx.Name = "JumpCntTxBx"
        JumpCntTxBx.Size = New Size(67, 22)
        JumpCntTxBx.TabIndex = 13
        JumpCntTxBx.Text = "0"
        '
        'JumpCountLbl
        '
        JumpCountLbl.AutoSize = True
        JumpCountLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpCountLbl.Location = New Point(22, 74)
        JumpCountLbl.Name = "JumpCountLbl"
        JumpCountLbl.Size = New Size(106, 16)
        JumpCountLbl.TabIndex = 12
        JumpCountLbl.Text = "Number of Times"
        '
        'JumpStepLbl
        '
        JumpStepLbl.AutoSize = True
        JumpStepLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        JumpStepLbl.Location = New Point(16, 27)
        JumpStepLbl.Name = "JumpStepLbl"
        JumpStepLbl.Size = New Size(83, 16)
        JumpStepLbl.TabIndex = 11
        JumpStepLbl.Text = "Jump to Step"
        ControlGrpBx1.Controls.Add(GSoakLbl1)
        ControlGrpBx1.Controls.Add(SP1TxBx)
        ControlGrpBx1.Controls.Add(SP1Lbl)
        '
        'ControlGrpBx1
        '
        ControlGrpBx1.Location = New Point(402, 180)
        ControlGrpBx1.Name = "ControlGrpBx1"
        ControlGrpBx1.Size = New Size(154, 152)
        ControlGrpBx1.TabIndex = 9
        ControlGrpBx1.TabStop = False
        ControlGrpBx1.Text = "Control Loop 1"
        ControlGrpBx1.Visible = False
        '
        'GSoakLbl1
        '
        GSoakLbl1.AutoSize = True
        GSoakLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GSoakLbl1.Location = New Point(21, 47)
        GSoakLbl1.Name = "GSoakLbl1"
        GSoakLbl1.Size = New Size(105, 16)
        GSoakLbl1.TabIndex = 12
        GSoakLbl1.Text = "Guaranteed Soak "
        '
        'SP1TxBx
        '
        SP1TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SP1TxBx.Location = New Point(85, 22)
        SP1TxBx.Name = "SP1TxBx"
        SP1TxBx.Size = New Size(54, 22)
        SP1TxBx.TabIndex = 11
        SP1TxBx.Text = "0"
        '
        'SP1Lbl
        '
        SP1Lbl.AutoSize = True
        SP1Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP1Lbl.Location = New Point(14, 24)
        SP1Lbl.Name = "SP1Lbl"
        SP1Lbl.Size = New Size(59, 16)
        SP1Lbl.TabIndex = 10
        SP1Lbl.Text = "Set Point"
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
        '
        'EventOutGrpBx
        '
        EventOutGrpBx.Location = New Point(402, 337)
        EventOutGrpBx.Name = "EventOutGrpBx"
        EventOutGrpBx.Size = New Size(489, 151)
        EventOutGrpBx.TabIndex = 11
        EventOutGrpBx.TabStop = False
        EventOutGrpBx.Text = "Event Outputs"
        '
        'EventCmboBx8
        '
        EventCmboBx8.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx8.FormattingEnabled = True
        EventCmboBx8.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx8
        '
        EventCmboBx8.Location = New Point(294, 116)
        EventCmboBx8.Name = "EventCmboBx8"
        EventCmboBx8.Size = New Size(85, 23)
        EventCmboBx8.TabIndex = 28
        EventCmboBx8.Text = "Unchanged"
        '
        'EventOutLbl8
        '
        EventOutLbl8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl8.Location = New Point(298, 77)
        EventOutLbl8.Name = "EventOutLbl8"
        EventOutLbl8.Size = New Size(75, 34)
        EventOutLbl8.TabIndex = 27
        EventOutLbl8.Text = "Event Output 8"
        '
        'EventCmboBx7
        '
        EventCmboBx7.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx7.FormattingEnabled = True
        EventCmboBx7.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx7
        '
        EventCmboBx7.Location = New Point(198, 116)
        EventCmboBx7.Name = "EventCmboBx7"
        EventCmboBx7.Size = New Size(85, 23)
        EventCmboBx7.TabIndex = 26
        EventCmboBx7.Text = "Unchanged"
        '
        'EventOutLbl7
        '
        EventOutLbl7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl7.Location = New Point(203, 77)
        EventOutLbl7.Name = "EventOutLbl7"
        EventOutLbl7.Size = New Size(75, 34)
        EventOutLbl7.TabIndex = 25
        EventOutLbl7.Text = "Event " & vbCrLf & "Output 7"
        '
        'EventCmboBx6
        '
        EventCmboBx6.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx6.FormattingEnabled = True
        EventCmboBx6.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx6
        '
        EventCmboBx6.Location = New Point(103, 116)
        EventCmboBx6.Name = "EventCmboBx6"
        EventCmboBx6.Size = New Size(85, 23)
        EventCmboBx6.TabIndex = 24
        EventCmboBx6.Text = "Unchanged"
        '
        'EventOutLbl6
        '
        EventOutLbl6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl6.Location = New Point(108, 77)
        EventOutLbl6.Name = "EventOutLbl6"
        EventOutLbl6.Size = New Size(75, 34)
        EventOutLbl6.TabIndex = 23
        EventOutLbl6.Text = "Event " & vbCrLf & "Output 6"
        '
        'EventCmboBx5
        '
        EventCmboBx5.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx5.FormattingEnabled = True
        EventCmboBx5.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx5
        '
        EventCmboBx5.Location = New Point(9, 116)
        EventCmboBx5.Name = "EventCmboBx5"
        EventCmboBx5.Size = New Size(85, 23)
        EventCmboBx5.TabIndex = 22
        EventCmboBx5.Text = "Unchanged"
        '
        'EventOutLbl5
        '
        EventOutLbl5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl5.Location = New Point(14, 77)
        EventOutLbl5.Name = "EventOutLbl5"
        EventOutLbl5.Size = New Size(75, 34)
        EventOutLbl5.TabIndex = 21
        EventOutLbl5.Text = "Event " & vbCrLf & "Output 5"
        '
        'EventCmboBx4
        '
        EventCmboBx4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx4.FormattingEnabled = True
        EventCmboBx4.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx4
        '
        EventCmboBx4.Location = New Point(294, 55)
        EventCmboBx4.Name = "EventCmboBx4"
        EventCmboBx4.Size = New Size(85, 23)
        EventCmboBx4.TabIndex = 20
        EventCmboBx4.Text = "Unchanged"
        '
        'EventOutLbl4
        '
        EventOutLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl4.Location = New Point(300, 16)
        EventOutLbl4.Name = "EventOutLbl4"
        EventOutLbl4.Size = New Size(75, 34)
        EventOutLbl4.TabIndex = 19
        EventOutLbl4.Text = "Event " & vbCrLf & "Output 4"
        '
        'EventCmboBx3
        '
        EventCmboBx3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx3.FormattingEnabled = True
        EventCmboBx3.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx3
        '
        EventCmboBx3.Location = New Point(198, 55)
        EventCmboBx3.Name = "EventCmboBx3"
        EventCmboBx3.Size = New Size(85, 23)
        EventCmboBx3.TabIndex = 18
        EventCmboBx3.Text = "Unchanged"
        '
        'EventOutLbl3
        '
        EventOutLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl3.Location = New Point(204, 17)
        EventOutLbl3.Name = "EventOutLbl3"
        EventOutLbl3.Size = New Size(75, 34)
        EventOutLbl3.TabIndex = 17
        EventOutLbl3.Text = "Event " & vbCrLf & "Output 3"
        '
        'EventCmboBx2
        '
        EventCmboBx2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx2.FormattingEnabled = True
        EventCmboBx2.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx2
        '
        EventCmboBx2.Location = New Point(103, 55)
        EventCmboBx2.Name = "EventCmboBx2"
        EventCmboBx2.Size = New Size(85, 23)
        EventCmboBx2.TabIndex = 16
        EventCmboBx2.Text = "Unchanged"
        '
        'EventOutLbl2
        '
        EventOutLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl2.Location = New Point(109, 17)
        EventOutLbl2.Name = "EventOutLbl2"
        EventOutLbl2.Size = New Size(75, 34)
        EventOutLbl2.TabIndex = 15
        EventOutLbl2.Text = "Event " & vbCrLf & "Output 2"
        '
        'EventCmboBx1
        '
        EventCmboBx1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx1.FormattingEnabled = True
        EventCmboBx1.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx1
        '
        EventCmboBx1.Location = New Point(9, 55)
        EventCmboBx1.Name = "EventCmboBx1"
        EventCmboBx1.Size = New Size(85, 23)
        EventCmboBx1.TabIndex = 14
        EventCmboBx1.Text = "Unchanged"
        '
        'EventOutLbl1
        '
        EventOutLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl1.Location = New Point(15, 16)
        EventOutLbl1.Name = "EventOutLbl1"
        EventOutLbl1.Size = New Size(75, 34)
        EventOutLbl1.TabIndex = 11
        EventOutLbl1.Text = "Event" & vbCrLf & "Output 1"
        ControlGrpBx2.Controls.Add(SP2TxBx)
        ControlGrpBx2.Controls.Add(SP2Lbl)
        '
        'ControlGrpBx2
        '
        ControlGrpBx2.Location = New Point(563, 180)
        ControlGrpBx2.Name = "ControlGrpBx2"
        ControlGrpBx2.Size = New Size(153, 151)
        ControlGrpBx2.TabIndex = 14
        ControlGrpBx2.TabStop = False
        ControlGrpBx2.Text = "Control Loop 2"
        ControlGrpBx2.Visible = False
        '
        'SP2TxBx
        '
        SP2TxBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SP2TxBx.Location = New Point(85, 22)
        SP2TxBx.Name = "SP2TxBx"
        SP2TxBx.Size = New Size(57, 22)
        SP2TxBx.TabIndex = 11
        SP2TxBx.Text = "0"
        '
        'SP2Lbl
        '
        SP2Lbl.AutoSize = True
        SP2Lbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP2Lbl.Location = New Point(14, 24)
        SP2Lbl.Name = "SP2Lbl"
        SP2Lbl.Size = New Size(59, 16)
        SP2Lbl.TabIndex = 10
        SP2Lbl.Text = "Set Point"
        ControlGrpBx3.Controls.Add(SP3TxBx)
        ControlGrpBx3.Controls.Add(SP3Lbl)
        '
        'ControlGrpBx3
        '
        ControlGrpBx3.Location = New Point(722, 180)
        ControlGrpBx3.Name = "ControlGrpBx3"
        ControlGrpBx3.Size = New Size(156, 151)
        ControlGrpBx3.TabIndex = 15
        ControlGrpBx3.TabStop = False
        ControlGrpBx3.Text = "Control Loop 3"
        ControlGrpBx3.Visible = False
        '
        'SP3TxBx
        '
        SP3TxBx.Location = New Point(85, 22)
        SP3TxBx.Name = "SP3TxBx"
        SP3TxBx.Size = New Size(58, 22)
        SP3TxBx.TabIndex = 11
        SP3TxBx.Text = "0"
        '
        'SP3Lbl
        '
        SP3Lbl.AutoSize = True
        SP3Lbl.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP3Lbl.Location = New Point(14, 24)
        SP3Lbl.Name = "SP3Lbl"
        SP3Lbl.Size = New Size(58, 15)
        SP3Lbl.TabIndex = 10
        SP3Lbl.Text = "Set Point"
        '
        'StepLstBx
        '
        StepLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepLstBx.FormattingEnabled = True
        StepLstBx.ItemHeight = 16
        StepLstBx.Items.AddRange(New Object() {"Select Step Type"})
        '
        'StepLstBx
        '
        StepLstBx.Location = New Point(10, 25)
        StepLstBx.Name = "StepLstBx"
        StepLstBx.Size = New Size(161, 164)
        StepLstBx.TabIndex = 36
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(73, 2)
        Label2.Name = "Label2"
        Label2.Size = New Size(52, 21)
        Label2.TabIndex = 37
        Label2.Text = "Steps"
        '
        'InsertAfterBtn
        '
        InsertAfterBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InsertAfterBtn.Location = New Point(10, 194)
        InsertAfterBtn.Name = "InsertAfterBtn"
        InsertAfterBtn.Size = New Size(161, 65)
        InsertAfterBtn.TabIndex = 39
        InsertAfterBtn.Text = "Insert Step" & vbCrLf & "After"
        InsertAfterBtn.UseVisualStyleBackColor = True
        '
        'InsertBeforeBtn
        '
        InsertBeforeBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InsertBeforeBtn.Location = New Point(10, 260)
        InsertBeforeBtn.Name = "InsertBeforeBtn"
        InsertBeforeBtn.Size = New Size(161, 65)
        InsertBeforeBtn.TabIndex = 40
        InsertBeforeBtn.Text = "Insert Step" & vbCrLf & "Before"
        InsertBeforeBtn.UseVisualStyleBackColor = True
        '
        'DeleteStepBtn
        '
        DeleteStepBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DeleteStepBtn.Location = New Point(10, 392)
        DeleteStepBtn.Name = "DeleteStepBtn"
        DeleteStepBtn.Size = New Size(161, 65)
        DeleteStepBtn.TabIndex = 41
        DeleteStepBtn.Text = "Delete Step"
        DeleteStepBtn.UseVisualStyleBackColor = True
        '
        'ExportBtn
        '
        ExportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExportBtn.Location = New Point(263, 497)
        ExportBtn.Name = "ExportBtn"
        ExportBtn.Size = New Size(100, 60)
        ExportBtn.TabIndex = 44
        ExportBtn.Text = "Export " & vbCrLf & "Profile"
        ExportBtn.UseVisualStyleBackColor = True
        '
        'ImportBtn
        '
        ImportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ImportBtn.Location = New Point(148, 497)
        ImportBtn.Name = "ImportBtn"
        ImportBtn.Size = New Size(100, 60)
        ImportBtn.TabIndex = 43
        ImportBtn.Text = "Import Profile"
        ImportBtn.UseVisualStyleBackColor = True
        '
        'Panel1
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
        'UpdateProfileBtn
        '
        UpdateProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UpdateProfileBtn.Location = New Point(10, 326)
        UpdateProfileBtn.Name = "UpdateProfileBtn"
        UpdateProfileBtn.Size = New Size(161, 65)
        UpdateProfileBtn.TabIndex = 42
        UpdateProfileBtn.Text = "Update Profile" & vbCrLf & "In WELVIMEX/F4"
        UpdateProfileBtn.UseVisualStyleBackColor = True
        '
        'FileLbl
        '
        FileLbl.AutoSize = True
        FileLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FileLbl.Location = New Point(33, 560)
        FileLbl.Name = "FileLbl"
        FileLbl.Size = New Size(48, 15)
        FileLbl.TabIndex = 47
        FileLbl.Text = "File Path"
        '
        'OpenFD
        '
        OpenFD.FileName = "OpenFileDialog1"
        '
        'ProfileName
        '
        ProfileName.AutoSize = True
        ProfileName.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileName.Location = New Point(407, 31)
        ProfileName.Name = "ProfileName"
        ProfileName.Size = New Size(112, 21)
        ProfileName.TabIndex = 48
        ProfileName.Text = "Profile Name:"
        '
        'ProfileNameTxBx
        '
        ProfileNameTxBx.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileNameTxBx.Location = New Point(536, 31)
        ProfileNameTxBx.MaxLength = 20
        ProfileNameTxBx.Name = "ProfileNameTxBx"
        ProfileNameTxBx.Size = New Size(172, 21)
        ProfileNameTxBx.TabIndex = 49
        ProfileNameTxBx.Text = "PROFILE XX"
        '
        'ReturnBtn
        '
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(126, 577)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 57)
        ReturnBtn.TabIndex = 51
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        '
        'ViewProfileBtn
        '
        ViewProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ViewProfileBtn.Location = New Point(33, 497)
        ViewProfileBtn.Name = "ViewProfileBtn"
        ViewProfileBtn.Size = New Size(100, 60)
        ViewProfileBtn.TabIndex = 52
        ViewProfileBtn.Text = "View " & vbCrLf & "Profile"
        ViewProfileBtn.UseVisualStyleBackColor = True
        '
        'CreateProfileBtn
        '
        CreateProfileBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CreateProfileBtn.Location = New Point(896, 71)
        CreateProfileBtn.Name = "CreateProfileBtn"
        CreateProfileBtn.Size = New Size(130, 67)
        CreateProfileBtn.TabIndex = 53
        CreateProfileBtn.Text = "Create New Profile"
        CreateProfileBtn.UseVisualStyleBackColor = True
        '
        'ProfileNumberLbl
        '
        ProfileNumberLbl.AutoSize = True
        ProfileNumberLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileNumberLbl.Location = New Point(407, 56)
        ProfileNumberLbl.Name = "ProfileNumberLbl"
        ProfileNumberLbl.Size = New Size(127, 21)
        ProfileNumberLbl.TabIndex = 54
        ProfileNumberLbl.Text = "Profile Number"
        '
        'ProfileProgressBar1
        '
        ProfileProgressBar1.Location = New Point(13, 7)
        ProfileProgressBar1.Margin = New Padding(2)
        ProfileProgressBar1.Maximum = 50
        ProfileProgressBar1.Name = "ProfileProgressBar1"
        ProfileProgressBar1.Size = New Size(369, 18)
        ProfileProgressBar1.Step = 1
        ProfileProgressBar1.TabIndex = 55
        '
        'ExcelExportBtn
        '
        ExcelExportBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExcelExportBtn.Location = New Point(263, 577)
        ExcelExportBtn.Name = "ExcelExportBtn"
        ExcelExportBtn.Size = New Size(125, 57)
        ExcelExportBtn.TabIndex = 62
        ExcelExportBtn.Text = "Export Profile" & vbCrLf & "To Excel"
        ExcelExportBtn.UseVisualStyleBackColor = True
        ' 
        ' HrLbl
        ' 
        HrLbl.AutoSize = True
        HrLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HrLbl.Location = New Point(33, 14)
        HrLbl.Name = "HrLbl"
        HrLbl.Size = New Size(42, 16)
        HrLbl.TabIndex = 9
        HrLbl.Text = "Hours"
        TimeGrpBx.Controls.Add(HrLbl)
        ' 
        ' MinLbl
        ' 
        MinLbl.AutoSize = True
        MinLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        MinLbl.Location = New Point(102, 14)
        MinLbl.Name = "MinLbl"
        MinLbl.Size = New Size(54, 16)
        MinLbl.TabIndex = 11
        MinLbl.Text = "Minutes"
        TimeGrpBx.Controls.Add(MinLbl)
        ' 
        ' SecLbl
        ' 
        SecLbl.AutoSize = True
        SecLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SecLbl.Location = New Point(175, 14)
        SecLbl.Name = "SecLbl"
        SecLbl.Size = New Size(55, 16)
        SecLbl.TabIndex = 13
        SecLbl.Text = "Seconds"
        TimeGrpBx.Controls.Add(SecLbl)
        ' 
        ' EventCmboBx9
        ' 
        EventCmboBx9.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventCmboBx9.FormattingEnabled = True
        EventCmboBx9.Items.AddRange(New Object() {"Off", "On", "Unchanged"})
        '
        'EventCmboBx9
        '
        EventCmboBx9.Location = New Point(390, 116)
        EventCmboBx9.Name = "EventCmboBx9"
        EventCmboBx9.Size = New Size(85, 23)
        EventCmboBx9.TabIndex = 28
        EventCmboBx9.Text = "Unchanged"
        EventOutGrpBx.Controls.Add(EventCmboBx9)
        ' 
        ' EventOutLbl9
        ' 
        EventOutLbl9.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        EventOutLbl9.Location = New Point(394, 77)
        EventOutLbl9.Name = "EventOutLbl9"
        EventOutLbl9.Size = New Size(75, 34)
        EventOutLbl9.TabIndex = 27
        EventOutLbl9.Text = "Event Output 9"
        EventOutGrpBx.Controls.Add(EventOutLbl9)
        ' 
        ' HoldBackLbl1
        ' 
        HoldBackLbl1.AutoSize = False
        HoldBackLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLbl1.Location = New Point(3, 18)
        HoldBackLbl1.Name = "HoldBackLbl1"
        HoldBackLbl1.Size = New Size(45, 20)
        HoldBackLbl1.Text = "Type"
        HoldBackLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackCmBx1
        ' 
        HoldBackCmBx1.DropDownStyle = ComboBoxStyle.DropDownList
        HoldBackCmBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackCmBx1.FormattingEnabled = True
        HoldBackCmBx1.Items.AddRange(New Object() {"Disabled", "Deviation Band"})
        '
        'HoldBackCmBx1
        '
        HoldBackCmBx1.Location = New Point(50, 16)
        HoldBackCmBx1.Name = "HoldBackCmBx1"
        HoldBackCmBx1.Size = New Size(80, 25)
        ' 
        ' HoldbackLimLbl1
        ' 
        HoldbackLimLbl1.AutoSize = False
        HoldbackLimLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackLimLbl1.Location = New Point(3, 44)
        HoldbackLimLbl1.Name = "HoldbackLimLbl1"
        HoldbackLimLbl1.Size = New Size(45, 20)
        HoldbackLimLbl1.Text = "Limit"
        HoldbackLimLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackLimTxBx1
        ' 
        HoldBackLimTxBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLimTxBx1.Location = New Point(50, 42)
        HoldBackLimTxBx1.Name = "HoldBackLimTxBx1"
        HoldBackLimTxBx1.Size = New Size(50, 25)
        HoldBackLimTxBx1.Text = "0"
        HoldBackLimTxBx1.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label8
        ' 
        Label8.AutoSize = False
        Label8.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.Location = New Point(102, 44)
        Label8.Name = "Label8"
        Label8.Size = New Size(30, 20)
        Label8.Text = "Units"
        Label8.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldbackGrpBx1
        ' 
        HoldbackGrpBx1.Controls.Add(HoldBackLbl1)
        HoldbackGrpBx1.Controls.Add(HoldBackCmBx1)
        HoldbackGrpBx1.Controls.Add(HoldbackLimLbl1)
        HoldbackGrpBx1.Controls.Add(HoldBackLimTxBx1)
        HoldbackGrpBx1.Controls.Add(Label8)
        '
        'HoldbackGrpBx1
        '
        HoldbackGrpBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackGrpBx1.Location = New Point(402, 495)
        HoldbackGrpBx1.Name = "HoldbackGrpBx1"
        HoldbackGrpBx1.Size = New Size(135, 70)
        HoldbackGrpBx1.TabStop = False
        HoldbackGrpBx1.Text = "Holdback Loop 1"
        ' 
        ' HoldBackLbl2
        ' 
        HoldBackLbl2.AutoSize = False
        HoldBackLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLbl2.Location = New Point(3, 18)
        HoldBackLbl2.Name = "HoldBackLbl2"
        HoldBackLbl2.Size = New Size(45, 20)
        HoldBackLbl2.Text = "Type"
        HoldBackLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackCmBx2
        ' 
        HoldBackCmBx2.DropDownStyle = ComboBoxStyle.DropDownList
        HoldBackCmBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackCmBx2.FormattingEnabled = True
        HoldBackCmBx2.Items.AddRange(New Object() {"Disabled", "Deviation Band"})
        '
        'HoldBackCmBx2
        '
        HoldBackCmBx2.Location = New Point(50, 16)
        HoldBackCmBx2.Name = "HoldBackCmBx2"
        HoldBackCmBx2.Size = New Size(80, 25)
        ' 
        ' HoldbackLimLbl2
        ' 
        HoldbackLimLbl2.AutoSize = False
        HoldbackLimLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackLimLbl2.Location = New Point(3, 44)
        HoldbackLimLbl2.Name = "HoldbackLimLbl2"
        HoldbackLimLbl2.Size = New Size(45, 20)
        HoldbackLimLbl2.Text = "Limit"
        HoldbackLimLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackLimTxBx2
        ' 
        HoldBackLimTxBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLimTxBx2.Location = New Point(50, 42)
        HoldBackLimTxBx2.Name = "HoldBackLimTxBx2"
        HoldBackLimTxBx2.Size = New Size(50, 25)
        HoldBackLimTxBx2.Text = "0"
        HoldBackLimTxBx2.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label11
        ' 
        Label11.AutoSize = False
        Label11.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label11.Location = New Point(102, 44)
        Label11.Name = "Label11"
        Label11.Size = New Size(30, 20)
        Label11.Text = "Units"
        Label11.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldbackGrpBx2
        ' 
        HoldbackGrpBx2.Controls.Add(HoldBackLbl2)
        HoldbackGrpBx2.Controls.Add(HoldBackCmBx2)
        HoldbackGrpBx2.Controls.Add(HoldbackLimLbl2)
        HoldbackGrpBx2.Controls.Add(HoldBackLimTxBx2)
        HoldbackGrpBx2.Controls.Add(Label11)
        '
        'HoldbackGrpBx2
        '
        HoldbackGrpBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackGrpBx2.Location = New Point(543, 495)
        HoldbackGrpBx2.Name = "HoldbackGrpBx2"
        HoldbackGrpBx2.Size = New Size(135, 70)
        HoldbackGrpBx2.TabStop = False
        HoldbackGrpBx2.Text = "Holdback Loop 2"
        ' 
        ' HoldBackLbl3
        ' 
        HoldBackLbl3.AutoSize = False
        HoldBackLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLbl3.Location = New Point(3, 18)
        HoldBackLbl3.Name = "HoldBackLbl3"
        HoldBackLbl3.Size = New Size(45, 20)
        HoldBackLbl3.Text = "Type"
        HoldBackLbl3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackCmBx3
        ' 
        HoldBackCmBx3.DropDownStyle = ComboBoxStyle.DropDownList
        HoldBackCmBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackCmBx3.FormattingEnabled = True
        HoldBackCmBx3.Items.AddRange(New Object() {"Disabled", "Deviation Band"})
        '
        'HoldBackCmBx3
        '
        HoldBackCmBx3.Location = New Point(50, 16)
        HoldBackCmBx3.Name = "HoldBackCmBx3"
        HoldBackCmBx3.Size = New Size(80, 25)
        ' 
        ' HoldbackLimLbl3
        ' 
        HoldbackLimLbl3.AutoSize = False
        HoldbackLimLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackLimLbl3.Location = New Point(3, 44)
        HoldbackLimLbl3.Name = "HoldbackLimLbl3"
        HoldbackLimLbl3.Size = New Size(45, 20)
        HoldbackLimLbl3.Text = "Limit"
        HoldbackLimLbl3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldBackLimTxBx3
        ' 
        HoldBackLimTxBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldBackLimTxBx3.Location = New Point(50, 42)
        HoldBackLimTxBx3.Name = "HoldBackLimTxBx3"
        HoldBackLimTxBx3.Size = New Size(50, 25)
        HoldBackLimTxBx3.Text = "0"
        HoldBackLimTxBx3.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label10
        ' 
        Label10.AutoSize = False
        Label10.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label10.Location = New Point(102, 44)
        Label10.Name = "Label10"
        Label10.Size = New Size(30, 20)
        Label10.Text = "Units"
        Label10.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' HoldbackGrpBx3
        ' 
        HoldbackGrpBx3.Controls.Add(HoldBackLbl3)
        HoldbackGrpBx3.Controls.Add(HoldBackCmBx3)
        HoldbackGrpBx3.Controls.Add(HoldbackLimLbl3)
        HoldbackGrpBx3.Controls.Add(HoldBackLimTxBx3)
        HoldbackGrpBx3.Controls.Add(Label10)
        '
        'HoldbackGrpBx3
        '
        HoldbackGrpBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HoldbackGrpBx3.Location = New Point(684, 495)
        HoldbackGrpBx3.Name = "HoldbackGrpBx3"
        HoldbackGrpBx3.Size = New Size(135, 70)
        HoldbackGrpBx3.TabStop = False
        HoldbackGrpBx3.Text = "Holdback Loop 3"
        ' 
        ' RampUnitLbl
        ' 
        RampUnitLbl.AutoSize = False
        RampUnitLbl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampUnitLbl.Location = New Point(3, 18)
        RampUnitLbl.Name = "RampUnitLbl"
        RampUnitLbl.Size = New Size(50, 20)
        RampUnitLbl.Text = "Ramp"
        RampUnitLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RampUnitCmBx
        ' 
        RampUnitCmBx.DropDownStyle = ComboBoxStyle.DropDownList
        RampUnitCmBx.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampUnitCmBx.FormattingEnabled = True
        RampUnitCmBx.Items.AddRange(New Object() {"HH:MM", "MM:SS"})
        '
        'RampUnitCmBx
        '
        RampUnitCmBx.Location = New Point(55, 16)
        RampUnitCmBx.Name = "RampUnitCmBx"
        RampUnitCmBx.Size = New Size(80, 25)
        ' 
        ' DwellUnitLbl
        ' 
        DwellUnitLbl.AutoSize = False
        DwellUnitLbl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DwellUnitLbl.Location = New Point(3, 44)
        DwellUnitLbl.Name = "DwellUnitLbl"
        DwellUnitLbl.Size = New Size(50, 20)
        DwellUnitLbl.Text = "Dwell"
        DwellUnitLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' DwellUnitCmBx
        ' 
        DwellUnitCmBx.DropDownStyle = ComboBoxStyle.DropDownList
        DwellUnitCmBx.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DwellUnitCmBx.FormattingEnabled = True
        DwellUnitCmBx.Items.AddRange(New Object() {"HH:MM", "MM:SS"})
        '
        'DwellUnitCmBx
        '
        DwellUnitCmBx.Location = New Point(55, 42)
        DwellUnitCmBx.Name = "DwellUnitCmBx"
        DwellUnitCmBx.Size = New Size(80, 25)
        ' 
        ' Label14
        ' 
        Label14.AutoSize = False
        Label14.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label14.Location = New Point(138, 30)
        Label14.Name = "Label14"
        Label14.Size = New Size(45, 20)
        Label14.Text = "Units"
        Label14.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' RampDwellGrpBx
        ' 
        RampDwellGrpBx.Controls.Add(RampUnitLbl)
        RampDwellGrpBx.Controls.Add(RampUnitCmBx)
        RampDwellGrpBx.Controls.Add(DwellUnitLbl)
        RampDwellGrpBx.Controls.Add(DwellUnitCmBx)
        RampDwellGrpBx.Controls.Add(Label14)
        '
        'RampDwellGrpBx
        '
        RampDwellGrpBx.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampDwellGrpBx.Location = New Point(825, 495)
        RampDwellGrpBx.Name = "RampDwellGrpBx"
        RampDwellGrpBx.Size = New Size(188, 70)
        RampDwellGrpBx.TabStop = False
        RampDwellGrpBx.Text = "Time Units"
        ' 
        ' FinalSPLbl1
        ' 
        FinalSPLbl1.AutoSize = False
        FinalSPLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPLbl1.Location = New Point(3, 18)
        FinalSPLbl1.Name = "FinalSPLbl1"
        FinalSPLbl1.Size = New Size(60, 20)
        FinalSPLbl1.Text = "Loop 1"
        FinalSPLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPTxBx1
        ' 
        FinalSPTxBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPTxBx1.Location = New Point(65, 16)
        FinalSPTxBx1.Name = "FinalSPTxBx1"
        FinalSPTxBx1.Size = New Size(70, 25)
        FinalSPTxBx1.Text = "0"
        FinalSPTxBx1.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label18
        ' 
        Label18.AutoSize = False
        Label18.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label18.Location = New Point(140, 18)
        Label18.Name = "Label18"
        Label18.Size = New Size(45, 20)
        Label18.Text = "Units"
        Label18.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPGrpBx1
        ' 
        FinalSPGrpBx1.Controls.Add(FinalSPLbl1)
        FinalSPGrpBx1.Controls.Add(FinalSPTxBx1)
        FinalSPGrpBx1.Controls.Add(Label18)
        '
        'FinalSPGrpBx1
        '
        FinalSPGrpBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPGrpBx1.Location = New Point(890, 240)
        FinalSPGrpBx1.Name = "FinalSPGrpBx1"
        FinalSPGrpBx1.Size = New Size(191, 45)
        FinalSPGrpBx1.TabStop = False
        FinalSPGrpBx1.Text = "Final Setpoint 1"
        ' 
        ' FinalSPLbl2
        ' 
        FinalSPLbl2.AutoSize = False
        FinalSPLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPLbl2.Location = New Point(3, 18)
        FinalSPLbl2.Name = "FinalSPLbl2"
        FinalSPLbl2.Size = New Size(60, 20)
        FinalSPLbl2.Text = "Loop 2"
        FinalSPLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPTxBx2
        ' 
        FinalSPTxBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPTxBx2.Location = New Point(65, 16)
        FinalSPTxBx2.Name = "FinalSPTxBx2"
        FinalSPTxBx2.Size = New Size(70, 25)
        FinalSPTxBx2.Text = "0"
        FinalSPTxBx2.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label19
        ' 
        Label19.AutoSize = False
        Label19.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label19.Location = New Point(140, 18)
        Label19.Name = "Label19"
        Label19.Size = New Size(45, 20)
        Label19.Text = "Units"
        Label19.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPGrpBx2
        ' 
        FinalSPGrpBx2.Controls.Add(FinalSPLbl2)
        FinalSPGrpBx2.Controls.Add(FinalSPTxBx2)
        FinalSPGrpBx2.Controls.Add(Label19)
        '
        'FinalSPGrpBx2
        '
        FinalSPGrpBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPGrpBx2.Location = New Point(890, 290)
        FinalSPGrpBx2.Name = "FinalSPGrpBx2"
        FinalSPGrpBx2.Size = New Size(191, 45)
        FinalSPGrpBx2.TabStop = False
        FinalSPGrpBx2.Text = "Final Setpoint 2"
        ' 
        ' FinalSPLbl3
        ' 
        FinalSPLbl3.AutoSize = False
        FinalSPLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPLbl3.Location = New Point(3, 18)
        FinalSPLbl3.Name = "FinalSPLbl3"
        FinalSPLbl3.Size = New Size(60, 20)
        FinalSPLbl3.Text = "Loop 3"
        FinalSPLbl3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPTxBx3
        ' 
        FinalSPTxBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPTxBx3.Location = New Point(65, 16)
        FinalSPTxBx3.Name = "FinalSPTxBx3"
        FinalSPTxBx3.Size = New Size(70, 25)
        FinalSPTxBx3.Text = "0"
        FinalSPTxBx3.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label3
        ' 
        Label3.AutoSize = False
        Label3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.Location = New Point(140, 18)
        Label3.Name = "Label3"
        Label3.Size = New Size(45, 20)
        Label3.Text = "Units"
        Label3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' FinalSPGrpBx3
        ' 
        FinalSPGrpBx3.Controls.Add(FinalSPLbl3)
        FinalSPGrpBx3.Controls.Add(FinalSPTxBx3)
        FinalSPGrpBx3.Controls.Add(Label3)
        '
        'FinalSPGrpBx3
        '
        FinalSPGrpBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FinalSPGrpBx3.Location = New Point(890, 340)
        FinalSPGrpBx3.Name = "FinalSPGrpBx3"
        FinalSPGrpBx3.Size = New Size(191, 45)
        FinalSPGrpBx3.TabStop = False
        FinalSPGrpBx3.Text = "Final Setpoint 3"
        ' 
        ' Button1
        ' 
        Button1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.Location = New Point(900, 154)
        Button1.Name = "Button1"
        Button1.Size = New Size(130, 67)
        Button1.Text = "Download" & vbCrLf & "Program"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' StatusLabel
        ' 
        StatusLabel.AutoSize = False
        StatusLabel.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StatusLabel.Location = New Point(402, 590)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New Size(640, 25)
        StatusLabel.Text = ""
        StatusLabel.TextAlign = ContentAlignment.MiddleCenter
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        ClientSize = New Size(1228, 642)
        Controls.Add(HoldbackGrpBx1)
        Controls.Add(HoldbackGrpBx2)
        Controls.Add(HoldbackGrpBx3)
        Controls.Add(RampDwellGrpBx)
        Controls.Add(FinalSPGrpBx1)
        Controls.Add(FinalSPGrpBx2)
        Controls.Add(FinalSPGrpBx3)
        Controls.Add(Button1)
        Controls.Add(StatusLabel)
        Controls.Add(ExcelExportBtn)
        Controls.Add(ControlGrpBx2)
        Controls.Add(ControlGrpBx1)
        Controls.Add(ProfileProgressBar1)
        Controls.Add(ProfileNumberLbl)
        Controls.Add(CreateProfileBtn)
        Controls.Add(ViewProfileBtn)
        Controls.Add(ReturnBtn)
        Controls.Add(ProfileNameTxBx)
        Controls.Add(ProfileName)
        Controls.Add(FileLbl)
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
        Name = "MCT4ProfileEditor"
        Text = "On Line Profile Editor"
        TopMost = True
        TimeGrpBx.ResumeLayout(False)
        TimeGrpBx.PerformLayout()
        JumpGrpBx.ResumeLayout(False)
        JumpGrpBx.PerformLayout()
        ControlGrpBx1.ResumeLayout(False)
        ControlGrpBx1.PerformLayout()
        EventOutGrpBx.ResumeLayout(False)
        ControlGrpBx2.ResumeLayout(False)
        ControlGrpBx2.PerformLayout()
        ControlGrpBx3.ResumeLayout(False)
        ControlGrpBx3.PerformLayout()
        Panel1.ResumeLayout(False)
        Panel1.PerformLayout()
        HoldbackGrpBx1.ResumeLayout(False)
        HoldbackGrpBx2.ResumeLayout(False)
        HoldbackGrpBx3.ResumeLayout(False)
        RampDwellGrpBx.ResumeLayout(False)
        FinalSPGrpBx1.ResumeLayout(False)
        FinalSPGrpBx2.ResumeLayout(False)
        FinalSPGrpBx3.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub


    Friend WithEvents ExcelExportBtn As System.Windows.Forms.Button
    Friend WithEvents ControlGrpBx2 As System.Windows.Forms.GroupBox
    Friend WithEvents SP2TxBx As System.Windows.Forms.TextBox
    Friend WithEvents SP2Lbl As System.Windows.Forms.Label
    Friend WithEvents ControlGrpBx1 As System.Windows.Forms.GroupBox
    Friend WithEvents GSoakLbl1 As System.Windows.Forms.Label
    Friend WithEvents SP1TxBx As System.Windows.Forms.TextBox
    Friend WithEvents SP1Lbl As System.Windows.Forms.Label
    Friend WithEvents ProfileProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProfileNumberLbl As System.Windows.Forms.Label
    Friend WithEvents CreateProfileBtn As System.Windows.Forms.Button
    Friend WithEvents ViewProfileBtn As System.Windows.Forms.Button
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
    Friend WithEvents ProfileNameTxBx As System.Windows.Forms.TextBox
    Friend WithEvents ProfileName As System.Windows.Forms.Label
    Friend WithEvents FileLbl As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UpdateProfileBtn As System.Windows.Forms.Button
    Friend WithEvents StepLstBx As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents InsertAfterBtn As System.Windows.Forms.Button
    Friend WithEvents InsertBeforeBtn As System.Windows.Forms.Button
    Friend WithEvents DeleteStepBtn As System.Windows.Forms.Button
    Friend WithEvents ExportBtn As System.Windows.Forms.Button
    Friend WithEvents ImportBtn As System.Windows.Forms.Button
    Friend WithEvents EventOutGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents EventCmboBx6 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl6 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx5 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl5 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx4 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl4 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx3 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl3 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx2 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl2 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx1 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl1 As System.Windows.Forms.Label
    Friend WithEvents TimeGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents SecTxBx As System.Windows.Forms.TextBox
    Friend WithEvents SecLbl As System.Windows.Forms.Label
    Friend WithEvents MinTxBx As System.Windows.Forms.TextBox
    Friend WithEvents MinLbl As System.Windows.Forms.Label
    Friend WithEvents HourTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents JumpStepTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpCntTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpCountLbl As System.Windows.Forms.Label
    Friend WithEvents JumpStepLbl As System.Windows.Forms.Label
    Friend WithEvents HrLbl As System.Windows.Forms.Label
    Friend WithEvents StepTypeCmboBx As System.Windows.Forms.ComboBox
    Public Control As Control1
End Class
