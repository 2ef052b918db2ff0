Partial Class QAReportForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        pnlContent = New Panel()
        TitleLbl1 = New Label()
        TitleLbl2 = New Label()
        TitleLbl3 = New Label()
        TitleLbl4 = New Label()
        TitleLbl5 = New Label()
        ReportDateLbl = New Label()
        RDateLbl = New Label()
        ResultsLbl = New Label()
        PassLbl1 = New Label()
        CommentLbl1 = New Label()
        CommentLbl2 = New Label()
        SepLine1 = New Label()
        RecipeGpBx = New GroupBox()
        GILbl9 = New Label()
        RecipeNameLbl = New Label()
        GILbl2 = New Label()
        RecipeModLbl = New Label()
        GILbl3 = New Label()
        DataFileLbl = New Label()
        GILbl4 = New Label()
        RunStartLbl = New Label()
        GILbl5 = New Label()
        RunEndLbl = New Label()
        GILbl11 = New Label()
        UserNotesLbl = New Label()
        GILbl6 = New Label()
        LoadOperatorLbl = New Label()
        GILbl7 = New Label()
        UnloadOperatorLbl = New Label()
        PV1Lbl = New Label()
        PVLbl1 = New Label()
        IPV2Lbl = New Label()
        PVLbl2 = New Label()
        GILbl8 = New Label()
        RUserLbl0 = New Label()
        GILbl1 = New Label()
        RUserLbl1 = New Label()
        GILbl12 = New Label()
        RUserLbl2 = New Label()
        GILbl13 = New Label()
        RUserLbl3 = New Label()
        GILbl14 = New Label()
        RUserLbl4 = New Label()
        GILbl10 = New Label()
        RUserLbl5 = New Label()
        BatchGrpBx = New GroupBox()
        ReportDGV = New DataGridView()
        GILbl17 = New Label()
        UserNotes2TxBX = New RichTextBox()
        DigitalSigTxBx = New RichTextBox()
        pnlButtons = New Panel()
        DigitalSigBtn = New Button()
        PrintBtn = New Button()
        ExitBtn = New Button()
        PDFBtn = New Button()
        SaveFD = New SaveFileDialog()
        pnlContent.SuspendLayout()
        RecipeGpBx.SuspendLayout()
        BatchGrpBx.SuspendLayout()
        CType(ReportDGV, ComponentModel.ISupportInitialize).BeginInit()
        pnlButtons.SuspendLayout()
        SuspendLayout()
        ' 
        ' pnlContent
        ' 
        pnlContent.AutoScroll = True
        pnlContent.BackColor = Color.White
        pnlContent.Controls.Add(TitleLbl1)
        pnlContent.Controls.Add(TitleLbl2)
        pnlContent.Controls.Add(TitleLbl3)
        pnlContent.Controls.Add(TitleLbl4)
        pnlContent.Controls.Add(TitleLbl5)
        pnlContent.Controls.Add(ReportDateLbl)
        pnlContent.Controls.Add(RDateLbl)
        pnlContent.Controls.Add(ResultsLbl)
        pnlContent.Controls.Add(PassLbl1)
        pnlContent.Controls.Add(CommentLbl1)
        pnlContent.Controls.Add(CommentLbl2)
        pnlContent.Controls.Add(SepLine1)
        pnlContent.Controls.Add(RecipeGpBx)
        pnlContent.Controls.Add(BatchGrpBx)
        pnlContent.Controls.Add(GILbl17)
        pnlContent.Controls.Add(UserNotes2TxBX)
        pnlContent.Controls.Add(DigitalSigTxBx)
        pnlContent.Dock = DockStyle.Fill
        pnlContent.Location = New Point(0, 0)
        pnlContent.Name = "pnlContent"
        pnlContent.Size = New Size(914, 742)
        pnlContent.TabIndex = 0
        ' 
        ' TitleLbl1
        ' 
        TitleLbl1.Font = New Font(FontFamily, 13F, FontStyle.Bold)
        TitleLbl1.ForeColor = Color.FromArgb(35, 35, 60)
        TitleLbl1.Location = New Point(14, 8)
        TitleLbl1.Name = "TitleLbl1"
        TitleLbl1.Size = New Size(480, 25)
        TitleLbl1.TabIndex = 0
        ' 
        ' TitleLbl2
        ' 
        TitleLbl2.Font = New Font(FontFamily, 11F, FontStyle.Bold)
        TitleLbl2.ForeColor = Color.FromArgb(50, 50, 70)
        TitleLbl2.Location = New Point(14, 34)
        TitleLbl2.Name = "TitleLbl2"
        TitleLbl2.Size = New Size(480, 22)
        TitleLbl2.TabIndex = 1
        ' 
        ' TitleLbl3
        ' 
        TitleLbl3.Font = New Font(FontFamily, 11F, FontStyle.Bold)
        TitleLbl3.ForeColor = Color.FromArgb(50, 50, 70)
        TitleLbl3.Location = New Point(14, 57)
        TitleLbl3.Name = "TitleLbl3"
        TitleLbl3.Size = New Size(480, 22)
        TitleLbl3.TabIndex = 2
        ' 
        ' TitleLbl4
        ' 
        TitleLbl4.Font = New Font(FontFamily, 9F, FontStyle.Bold)
        TitleLbl4.ForeColor = Color.FromArgb(80, 80, 100)
        TitleLbl4.Location = New Point(14, 82)
        TitleLbl4.Name = "TitleLbl4"
        TitleLbl4.Size = New Size(480, 18)
        TitleLbl4.TabIndex = 3
        ' 
        ' TitleLbl5
        ' 
        TitleLbl5.Font = New Font(FontFamily, 9F, FontStyle.Bold)
        TitleLbl5.ForeColor = Color.FromArgb(80, 80, 100)
        TitleLbl5.Location = New Point(14, 101)
        TitleLbl5.Name = "TitleLbl5"
        TitleLbl5.Size = New Size(480, 18)
        TitleLbl5.TabIndex = 4
        ' 
        ' ReportDateLbl
        ' 
        ReportDateLbl.Font = New Font(FontFamily, 9F)
        ReportDateLbl.ForeColor = Color.FromArgb(100, 100, 110)
        ReportDateLbl.Location = New Point(500, 8)
        ReportDateLbl.Name = "ReportDateLbl"
        ReportDateLbl.Size = New Size(390, 18)
        ReportDateLbl.TabIndex = 5
        ReportDateLbl.Text = "Report Date:"
        ReportDateLbl.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' RDateLbl
        ' 
        RDateLbl.Font = New Font(FontFamily, 10F, FontStyle.Bold)
        RDateLbl.ForeColor = Color.FromArgb(40, 40, 60)
        RDateLbl.Location = New Point(500, 26)
        RDateLbl.Name = "RDateLbl"
        RDateLbl.Size = New Size(390, 22)
        RDateLbl.TabIndex = 6
        RDateLbl.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' ResultsLbl
        ' 
        ResultsLbl.Font = New Font(FontFamily, 11F, FontStyle.Bold)
        ResultsLbl.ForeColor = Color.FromArgb(60, 60, 80)
        ResultsLbl.Location = New Point(560, 54)
        ResultsLbl.Name = "ResultsLbl"
        ResultsLbl.Size = New Size(80, 22)
        ResultsLbl.TabIndex = 7
        ResultsLbl.Text = "Results:"
        ResultsLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PassLbl1
        ' 
        PassLbl1.Font = New Font(FontFamily, 18F, FontStyle.Bold)
        PassLbl1.ForeColor = Color.DarkGray
        PassLbl1.Location = New Point(645, 48)
        PassLbl1.Name = "PassLbl1"
        PassLbl1.Size = New Size(245, 36)
        PassLbl1.TabIndex = 8
        PassLbl1.Text = "N/A"
        PassLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CommentLbl1
        ' 
        CommentLbl1.Font = New Font(FontFamily, 8.5F, FontStyle.Bold)
        CommentLbl1.Location = New Point(500, 86)
        CommentLbl1.Name = "CommentLbl1"
        CommentLbl1.Size = New Size(390, 18)
        CommentLbl1.TabIndex = 9
        CommentLbl1.TextAlign = ContentAlignment.MiddleRight
        CommentLbl1.Visible = False
        ' 
        ' CommentLbl2
        ' 
        CommentLbl2.Font = New Font(FontFamily, 8.5F, FontStyle.Bold)
        CommentLbl2.Location = New Point(500, 104)
        CommentLbl2.Name = "CommentLbl2"
        CommentLbl2.Size = New Size(390, 18)
        CommentLbl2.TabIndex = 10
        CommentLbl2.TextAlign = ContentAlignment.MiddleRight
        CommentLbl2.Visible = False
        ' 
        ' SepLine1
        ' 
        SepLine1.BackColor = Color.FromArgb(200, 200, 210)
        SepLine1.Location = New Point(14, 125)
        SepLine1.Name = "SepLine1"
        SepLine1.Size = New Size(876, 1)
        SepLine1.TabIndex = 11
        ' 
        ' RecipeGpBx
        ' 
        RecipeGpBx.BackColor = Color.White
        RecipeGpBx.Controls.Add(GILbl9)
        RecipeGpBx.Controls.Add(RecipeNameLbl)
        RecipeGpBx.Controls.Add(GILbl2)
        RecipeGpBx.Controls.Add(RecipeModLbl)
        RecipeGpBx.Controls.Add(GILbl3)
        RecipeGpBx.Controls.Add(DataFileLbl)
        RecipeGpBx.Controls.Add(GILbl4)
        RecipeGpBx.Controls.Add(RunStartLbl)
        RecipeGpBx.Controls.Add(GILbl5)
        RecipeGpBx.Controls.Add(RunEndLbl)
        RecipeGpBx.Controls.Add(GILbl11)
        RecipeGpBx.Controls.Add(UserNotesLbl)
        RecipeGpBx.Controls.Add(GILbl6)
        RecipeGpBx.Controls.Add(LoadOperatorLbl)
        RecipeGpBx.Controls.Add(GILbl7)
        RecipeGpBx.Controls.Add(UnloadOperatorLbl)
        RecipeGpBx.Controls.Add(PV1Lbl)
        RecipeGpBx.Controls.Add(PVLbl1)
        RecipeGpBx.Controls.Add(IPV2Lbl)
        RecipeGpBx.Controls.Add(PVLbl2)
        RecipeGpBx.Controls.Add(GILbl8)
        RecipeGpBx.Controls.Add(RUserLbl0)
        RecipeGpBx.Controls.Add(GILbl1)
        RecipeGpBx.Controls.Add(RUserLbl1)
        RecipeGpBx.Controls.Add(GILbl12)
        RecipeGpBx.Controls.Add(RUserLbl2)
        RecipeGpBx.Controls.Add(GILbl13)
        RecipeGpBx.Controls.Add(RUserLbl3)
        RecipeGpBx.Controls.Add(GILbl14)
        RecipeGpBx.Controls.Add(RUserLbl4)
        RecipeGpBx.Controls.Add(GILbl10)
        RecipeGpBx.Controls.Add(RUserLbl5)
        RecipeGpBx.FlatStyle = FlatStyle.Flat
        RecipeGpBx.Font = New Font(FontFamily, 9F, FontStyle.Bold)
        RecipeGpBx.ForeColor = Color.FromArgb(50, 50, 70)
        RecipeGpBx.Location = New Point(10, 130)
        RecipeGpBx.Name = "RecipeGpBx"
        RecipeGpBx.Size = New Size(880, 175)
        RecipeGpBx.TabIndex = 12
        RecipeGpBx.TabStop = False
        RecipeGpBx.Text = "General Information"
        ' 
        ' GILbl9
        ' 
        GILbl9.Font = New Font(FontFamily, 8.25F)
        GILbl9.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl9.Location = New Point(3, 20)
        GILbl9.Name = "GILbl9"
        GILbl9.Size = New Size(108, 17)
        GILbl9.TabIndex = 0
        GILbl9.Text = "Recipe Name:"
        GILbl9.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RecipeNameLbl
        ' 
        RecipeNameLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RecipeNameLbl.ForeColor = Color.FromArgb(30, 30, 50)
        RecipeNameLbl.Location = New Point(114, 20)
        RecipeNameLbl.Name = "RecipeNameLbl"
        RecipeNameLbl.Size = New Size(180, 17)
        RecipeNameLbl.TabIndex = 1
        ' 
        ' GILbl2
        ' 
        GILbl2.Font = New Font(FontFamily, 8.25F)
        GILbl2.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl2.Location = New Point(3, 38)
        GILbl2.Name = "GILbl2"
        GILbl2.Size = New Size(108, 17)
        GILbl2.TabIndex = 2
        GILbl2.Text = "Recipe Modified:"
        GILbl2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RecipeModLbl
        ' 
        RecipeModLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RecipeModLbl.ForeColor = Color.FromArgb(30, 30, 50)
        RecipeModLbl.Location = New Point(114, 38)
        RecipeModLbl.Name = "RecipeModLbl"
        RecipeModLbl.Size = New Size(180, 17)
        RecipeModLbl.TabIndex = 3
        ' 
        ' GILbl3
        ' 
        GILbl3.Font = New Font(FontFamily, 8.25F)
        GILbl3.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl3.Location = New Point(3, 56)
        GILbl3.Name = "GILbl3"
        GILbl3.Size = New Size(108, 17)
        GILbl3.TabIndex = 4
        GILbl3.Text = "Data File:"
        GILbl3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' DataFileLbl
        ' 
        DataFileLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        DataFileLbl.ForeColor = Color.FromArgb(30, 30, 50)
        DataFileLbl.Location = New Point(114, 56)
        DataFileLbl.Name = "DataFileLbl"
        DataFileLbl.Size = New Size(180, 17)
        DataFileLbl.TabIndex = 5
        ' 
        ' GILbl4
        ' 
        GILbl4.Font = New Font(FontFamily, 8.25F)
        GILbl4.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl4.Location = New Point(3, 74)
        GILbl4.Name = "GILbl4"
        GILbl4.Size = New Size(108, 17)
        GILbl4.TabIndex = 6
        GILbl4.Text = "Run Start:"
        GILbl4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RunStartLbl
        ' 
        RunStartLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RunStartLbl.ForeColor = Color.FromArgb(30, 30, 50)
        RunStartLbl.Location = New Point(114, 74)
        RunStartLbl.Name = "RunStartLbl"
        RunStartLbl.Size = New Size(180, 17)
        RunStartLbl.TabIndex = 7
        ' 
        ' GILbl5
        ' 
        GILbl5.Font = New Font(FontFamily, 8.25F)
        GILbl5.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl5.Location = New Point(3, 92)
        GILbl5.Name = "GILbl5"
        GILbl5.Size = New Size(108, 17)
        GILbl5.TabIndex = 8
        GILbl5.Text = "Run End:"
        GILbl5.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RunEndLbl
        ' 
        RunEndLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RunEndLbl.ForeColor = Color.FromArgb(30, 30, 50)
        RunEndLbl.Location = New Point(114, 92)
        RunEndLbl.Name = "RunEndLbl"
        RunEndLbl.Size = New Size(180, 17)
        RunEndLbl.TabIndex = 9
        ' 
        ' GILbl11
        ' 
        GILbl11.Font = New Font(FontFamily, 8.25F)
        GILbl11.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl11.Location = New Point(3, 114)
        GILbl11.Name = "GILbl11"
        GILbl11.Size = New Size(108, 17)
        GILbl11.TabIndex = 10
        GILbl11.Text = "User Notes:"
        GILbl11.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' UserNotesLbl
        ' 
        UserNotesLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        UserNotesLbl.ForeColor = Color.FromArgb(30, 30, 50)
        UserNotesLbl.Location = New Point(114, 114)
        UserNotesLbl.Name = "UserNotesLbl"
        UserNotesLbl.Size = New Size(760, 48)
        UserNotesLbl.TabIndex = 11
        ' 
        ' GILbl6
        ' 
        GILbl6.Font = New Font(FontFamily, 8.25F)
        GILbl6.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl6.Location = New Point(300, 20)
        GILbl6.Name = "GILbl6"
        GILbl6.Size = New Size(135, 17)
        GILbl6.TabIndex = 12
        GILbl6.Text = "Load Operator:"
        GILbl6.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' LoadOperatorLbl
        ' 
        LoadOperatorLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        LoadOperatorLbl.ForeColor = Color.FromArgb(30, 30, 50)
        LoadOperatorLbl.Location = New Point(440, 20)
        LoadOperatorLbl.Name = "LoadOperatorLbl"
        LoadOperatorLbl.Size = New Size(140, 17)
        LoadOperatorLbl.TabIndex = 13
        ' 
        ' GILbl7
        ' 
        GILbl7.Font = New Font(FontFamily, 8.25F)
        GILbl7.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl7.Location = New Point(300, 38)
        GILbl7.Name = "GILbl7"
        GILbl7.Size = New Size(135, 17)
        GILbl7.TabIndex = 14
        GILbl7.Text = "Unload Operator:"
        GILbl7.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' UnloadOperatorLbl
        ' 
        UnloadOperatorLbl.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        UnloadOperatorLbl.ForeColor = Color.FromArgb(30, 30, 50)
        UnloadOperatorLbl.Location = New Point(440, 38)
        UnloadOperatorLbl.Name = "UnloadOperatorLbl"
        UnloadOperatorLbl.Size = New Size(140, 17)
        UnloadOperatorLbl.TabIndex = 15
        ' 
        ' PV1Lbl
        ' 
        PV1Lbl.Font = New Font(FontFamily, 8.25F)
        PV1Lbl.ForeColor = Color.FromArgb(90, 90, 110)
        PV1Lbl.Location = New Point(300, 56)
        PV1Lbl.Name = "PV1Lbl"
        PV1Lbl.Size = New Size(135, 17)
        PV1Lbl.TabIndex = 16
        PV1Lbl.TextAlign = ContentAlignment.MiddleRight
        PV1Lbl.Visible = False
        ' 
        ' PVLbl1
        ' 
        PVLbl1.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        PVLbl1.ForeColor = Color.FromArgb(30, 30, 50)
        PVLbl1.Location = New Point(440, 56)
        PVLbl1.Name = "PVLbl1"
        PVLbl1.Size = New Size(140, 17)
        PVLbl1.TabIndex = 17
        PVLbl1.Visible = False
        ' 
        ' IPV2Lbl
        ' 
        IPV2Lbl.Font = New Font(FontFamily, 8.25F)
        IPV2Lbl.ForeColor = Color.FromArgb(90, 90, 110)
        IPV2Lbl.Location = New Point(300, 74)
        IPV2Lbl.Name = "IPV2Lbl"
        IPV2Lbl.Size = New Size(135, 17)
        IPV2Lbl.TabIndex = 18
        IPV2Lbl.TextAlign = ContentAlignment.MiddleRight
        IPV2Lbl.Visible = False
        ' 
        ' PVLbl2
        ' 
        PVLbl2.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        PVLbl2.ForeColor = Color.FromArgb(30, 30, 50)
        PVLbl2.Location = New Point(440, 74)
        PVLbl2.Name = "PVLbl2"
        PVLbl2.Size = New Size(140, 17)
        PVLbl2.TabIndex = 19
        PVLbl2.Visible = False
        ' 
        ' GILbl8
        ' 
        GILbl8.Font = New Font(FontFamily, 8.25F)
        GILbl8.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl8.Location = New Point(300, 92)
        GILbl8.Name = "GILbl8"
        GILbl8.Size = New Size(135, 17)
        GILbl8.TabIndex = 20
        GILbl8.Text = "Batch ID:"
        GILbl8.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl0
        ' 
        RUserLbl0.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl0.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl0.Location = New Point(440, 92)
        RUserLbl0.Name = "RUserLbl0"
        RUserLbl0.Size = New Size(140, 17)
        RUserLbl0.TabIndex = 21
        ' 
        ' GILbl1
        ' 
        GILbl1.Font = New Font(FontFamily, 8.25F)
        GILbl1.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl1.Location = New Point(590, 20)
        GILbl1.Name = "GILbl1"
        GILbl1.Size = New Size(115, 17)
        GILbl1.TabIndex = 22
        GILbl1.Text = "Parameter 1:"
        GILbl1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl1
        ' 
        RUserLbl1.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl1.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl1.Location = New Point(710, 20)
        RUserLbl1.Name = "RUserLbl1"
        RUserLbl1.Size = New Size(165, 17)
        RUserLbl1.TabIndex = 23
        ' 
        ' GILbl12
        ' 
        GILbl12.Font = New Font(FontFamily, 8.25F)
        GILbl12.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl12.Location = New Point(590, 38)
        GILbl12.Name = "GILbl12"
        GILbl12.Size = New Size(115, 17)
        GILbl12.TabIndex = 24
        GILbl12.Text = "Parameter 2:"
        GILbl12.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl2
        ' 
        RUserLbl2.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl2.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl2.Location = New Point(710, 38)
        RUserLbl2.Name = "RUserLbl2"
        RUserLbl2.Size = New Size(165, 17)
        RUserLbl2.TabIndex = 25
        ' 
        ' GILbl13
        ' 
        GILbl13.Font = New Font(FontFamily, 8.25F)
        GILbl13.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl13.Location = New Point(590, 56)
        GILbl13.Name = "GILbl13"
        GILbl13.Size = New Size(115, 17)
        GILbl13.TabIndex = 26
        GILbl13.Text = "Parameter 3:"
        GILbl13.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl3
        ' 
        RUserLbl3.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl3.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl3.Location = New Point(710, 56)
        RUserLbl3.Name = "RUserLbl3"
        RUserLbl3.Size = New Size(165, 17)
        RUserLbl3.TabIndex = 27
        ' 
        ' GILbl14
        ' 
        GILbl14.Font = New Font(FontFamily, 8.25F)
        GILbl14.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl14.Location = New Point(590, 74)
        GILbl14.Name = "GILbl14"
        GILbl14.Size = New Size(115, 17)
        GILbl14.TabIndex = 28
        GILbl14.Text = "Parameter 4:"
        GILbl14.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl4
        ' 
        RUserLbl4.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl4.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl4.Location = New Point(710, 74)
        RUserLbl4.Name = "RUserLbl4"
        RUserLbl4.Size = New Size(165, 17)
        RUserLbl4.TabIndex = 29
        ' 
        ' GILbl10
        ' 
        GILbl10.Font = New Font(FontFamily, 8.25F)
        GILbl10.ForeColor = Color.FromArgb(90, 90, 110)
        GILbl10.Location = New Point(590, 92)
        GILbl10.Name = "GILbl10"
        GILbl10.Size = New Size(115, 17)
        GILbl10.TabIndex = 30
        GILbl10.Text = "Parameter 5:"
        GILbl10.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RUserLbl5
        ' 
        RUserLbl5.Font = New Font(FontFamily, 8.25F, FontStyle.Bold)
        RUserLbl5.ForeColor = Color.FromArgb(30, 30, 50)
        RUserLbl5.Location = New Point(710, 92)
        RUserLbl5.Name = "RUserLbl5"
        RUserLbl5.Size = New Size(165, 17)
        RUserLbl5.TabIndex = 31
        ' 
        ' BatchGrpBx
        ' 
        BatchGrpBx.BackColor = Color.White
        BatchGrpBx.Controls.Add(ReportDGV)
        BatchGrpBx.Font = New Font(FontFamily, 9F, FontStyle.Bold)
        BatchGrpBx.ForeColor = Color.FromArgb(50, 50, 70)
        BatchGrpBx.Location = New Point(10, 312)
        BatchGrpBx.Name = "BatchGrpBx"
        BatchGrpBx.Size = New Size(880, 300)
        BatchGrpBx.TabIndex = 13
        BatchGrpBx.TabStop = False
        BatchGrpBx.Text = "Batch Information"
        ' 
        ' ReportDGV
        ' 
        ReportDGV.AllowUserToAddRows = False
        ReportDGV.AllowUserToDeleteRows = False
        ReportDGV.AllowUserToResizeColumns = False
        ReportDGV.AllowUserToResizeRows = False
        ReportDGV.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        ReportDGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
        ReportDGV.BackgroundColor = Color.White
        ReportDGV.BorderStyle = BorderStyle.None
        ReportDGV.ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
        ReportDGV.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        ReportDGV.ColumnHeadersVisible = False
        ReportDGV.EditMode = DataGridViewEditMode.EditProgrammatically
        ReportDGV.GridColor = Color.FromArgb(200, 200, 210)
        ReportDGV.Location = New Point(5, 22)
        ReportDGV.MultiSelect = False
        ReportDGV.Name = "ReportDGV"
        ReportDGV.RowHeadersVisible = False
        ReportDGV.SelectionMode = DataGridViewSelectionMode.CellSelect
        ReportDGV.Size = New Size(868, 270)
        ReportDGV.TabIndex = 0
        ReportDGV.TabStop = False
        ' 
        ' GILbl17
        ' 
        GILbl17.Font = New Font(FontFamily, 9F, FontStyle.Bold)
        GILbl17.ForeColor = Color.FromArgb(50, 50, 70)
        GILbl17.Location = New Point(12, 620)
        GILbl17.Name = "GILbl17"
        GILbl17.Size = New Size(90, 18)
        GILbl17.TabIndex = 14
        GILbl17.Text = "Add Notes:"
        ' 
        ' UserNotes2TxBX
        ' 
        UserNotes2TxBX.BackColor = Color.FromArgb(252, 252, 255)
        UserNotes2TxBX.BorderStyle = BorderStyle.FixedSingle
        UserNotes2TxBX.Font = New Font(FontFamily, 8.5F)
        UserNotes2TxBX.Location = New Point(105, 618)
        UserNotes2TxBX.Name = "UserNotes2TxBX"
        UserNotes2TxBX.Size = New Size(345, 42)
        UserNotes2TxBX.TabIndex = 15
        UserNotes2TxBX.Text = ""
        ' 
        ' DigitalSigTxBx
        ' 
        DigitalSigTxBx.BackColor = Color.FromArgb(248, 248, 250)
        DigitalSigTxBx.BorderStyle = BorderStyle.FixedSingle
        DigitalSigTxBx.Font = New Font(FontMono, 7.5F)
        DigitalSigTxBx.Location = New Point(460, 618)
        DigitalSigTxBx.Name = "DigitalSigTxBx"
        DigitalSigTxBx.ReadOnly = True
        DigitalSigTxBx.Size = New Size(430, 42)
        DigitalSigTxBx.TabIndex = 16
        DigitalSigTxBx.Text = ""
        ' 
        ' pnlButtons
        ' 
        pnlButtons.BackColor = Color.FromArgb(242, 242, 246)
        pnlButtons.Controls.Add(DigitalSigBtn)
        pnlButtons.Controls.Add(PrintBtn)
        pnlButtons.Controls.Add(ExitBtn)
        pnlButtons.Controls.Add(PDFBtn)
        pnlButtons.Dock = DockStyle.Bottom
        pnlButtons.Location = New Point(0, 742)
        pnlButtons.Name = "pnlButtons"
        pnlButtons.Size = New Size(914, 58)
        pnlButtons.TabIndex = 1
        ' 
        ' DigitalSigBtn
        ' 
        DigitalSigBtn.BackColor = Color.FromArgb(235, 235, 240)
        DigitalSigBtn.FlatStyle = FlatStyle.Flat
        DigitalSigBtn.Font = New Font(FontFamily, 10F, FontStyle.Bold)
        DigitalSigBtn.Location = New Point(14, 10)
        DigitalSigBtn.Name = "DigitalSigBtn"
        DigitalSigBtn.Size = New Size(160, 40)
        DigitalSigBtn.TabIndex = 0
        DigitalSigBtn.Text = "Digital Signature"
        DigitalSigBtn.UseVisualStyleBackColor = False
        ' 
        ' PrintBtn
        ' 
        PrintBtn.BackColor = Color.FromArgb(235, 235, 240)
        PrintBtn.FlatStyle = FlatStyle.Flat
        PrintBtn.Font = New Font(FontFamily, 10F, FontStyle.Bold)
        PrintBtn.Location = New Point(400, 10)
        PrintBtn.Name = "PrintBtn"
        PrintBtn.Size = New Size(120, 40)
        PrintBtn.TabIndex = 1
        PrintBtn.Text = "Print"
        PrintBtn.UseVisualStyleBackColor = False
        ' 
        ' ExitBtn
        ' 
        ExitBtn.BackColor = Color.FromArgb(235, 235, 240)
        ExitBtn.FlatStyle = FlatStyle.Flat
        ExitBtn.Font = New Font(FontFamily, 10F, FontStyle.Bold)
        ExitBtn.Location = New Point(530, 10)
        ExitBtn.Name = "ExitBtn"
        ExitBtn.Size = New Size(120, 40)
        ExitBtn.TabIndex = 2
        ExitBtn.Text = "Exit"
        ExitBtn.UseVisualStyleBackColor = False
        ' 
        ' PDFBtn
        ' 
        PDFBtn.BackColor = Color.FromArgb(0, 120, 212)
        PDFBtn.Enabled = False
        PDFBtn.FlatAppearance.BorderColor = Color.FromArgb(0, 100, 185)
        PDFBtn.FlatStyle = FlatStyle.Flat
        PDFBtn.Font = New Font(FontFamily, 11F, FontStyle.Bold)
        PDFBtn.ForeColor = Color.White
        PDFBtn.Location = New Point(740, 10)
        PDFBtn.Name = "PDFBtn"
        PDFBtn.Size = New Size(160, 40)
        PDFBtn.TabIndex = 3
        PDFBtn.Text = "Save As PDF"
        PDFBtn.UseVisualStyleBackColor = False
        ' 
        ' QAReportForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        BackColor = Color.White
        ClientSize = New Size(914, 800)
        Controls.Add(pnlContent)
        Controls.Add(pnlButtons)
        Font = New Font(FontFamily, 9F)
        MinimumSize = New Size(930, 600)
        Name = "QAReportForm"
        StartPosition = FormStartPosition.CenterParent
        Text = "QA Report"
        pnlContent.ResumeLayout(False)
        RecipeGpBx.ResumeLayout(False)
        BatchGrpBx.ResumeLayout(False)
        CType(ReportDGV, ComponentModel.ISupportInitialize).EndInit()
        pnlButtons.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
