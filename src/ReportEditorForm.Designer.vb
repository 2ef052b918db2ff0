<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportEditorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Dim dgvCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dgvCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dgvCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dgvCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dgvCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabTitle = New System.Windows.Forms.TabPage()
        Me.lblTitleInfo = New System.Windows.Forms.Label()
        Me.lblTitle1 = New System.Windows.Forms.Label()
        Me.txtTitle1 = New System.Windows.Forms.TextBox()
        Me.lblTitle2 = New System.Windows.Forms.Label()
        Me.txtTitle2 = New System.Windows.Forms.TextBox()
        Me.lblTitle3 = New System.Windows.Forms.Label()
        Me.txtTitle3 = New System.Windows.Forms.TextBox()
        Me.lblTitle4 = New System.Windows.Forms.Label()
        Me.txtTitle4 = New System.Windows.Forms.TextBox()
        Me.lblTitle5 = New System.Windows.Forms.Label()
        Me.txtTitle5 = New System.Windows.Forms.TextBox()
        Me.pnlPreview = New System.Windows.Forms.Panel()
        Me.lblPrevHeader = New System.Windows.Forms.Label()
        Me.lblTitlePreview = New System.Windows.Forms.Label()
        Me.tabGeneralInfo = New System.Windows.Forms.TabPage()
        Me.lblGIInfo = New System.Windows.Forms.Label()
        Me.dgvGeneralInfo = New System.Windows.Forms.DataGridView()
        Me.tabBatchParts = New System.Windows.Forms.TabPage()
        Me.lblPartsInfo = New System.Windows.Forms.Label()
        Me.tabParts = New System.Windows.Forms.TabControl()
        Me.tabPart1 = New System.Windows.Forms.TabPage()
        Me.dgvPart1 = New System.Windows.Forms.DataGridView()
        Me.tabPart2 = New System.Windows.Forms.TabPage()
        Me.dgvPart2 = New System.Windows.Forms.DataGridView()
        Me.tabPart3 = New System.Windows.Forms.TabPage()
        Me.dgvPart3 = New System.Windows.Forms.DataGridView()
        Me.tabPart4 = New System.Windows.Forms.TabPage()
        Me.dgvPart4 = New System.Windows.Forms.DataGridView()
        Me.tabOutput = New System.Windows.Forms.TabPage()
        Me.lblOutInfo = New System.Windows.Forms.Label()
        Me.lblFolder = New System.Windows.Forms.Label()
        Me.txtPDFFolder = New System.Windows.Forms.TextBox()
        Me.btnBrowseFolder = New System.Windows.Forms.Button()
        Me.chkAutoSavePDF = New System.Windows.Forms.CheckBox()
        Me.chkIncludeSummary = New System.Windows.Forms.CheckBox()
        Me.chkIncludeTolerance = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tabTitle.SuspendLayout()
        Me.pnlPreview.SuspendLayout()
        Me.tabGeneralInfo.SuspendLayout()
        CType(Me.dgvGeneralInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBatchParts.SuspendLayout()
        Me.tabParts.SuspendLayout()
        Me.tabPart1.SuspendLayout()
        CType(Me.dgvPart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPart2.SuspendLayout()
        CType(Me.dgvPart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPart3.SuspendLayout()
        CType(Me.dgvPart3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabPart4.SuspendLayout()
        CType(Me.dgvPart4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabTitle)
        Me.tabMain.Controls.Add(Me.tabGeneralInfo)
        Me.tabMain.Controls.Add(Me.tabBatchParts)
        Me.tabMain.Controls.Add(Me.tabOutput)
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tabMain.Location = New System.Drawing.Point(12, 12)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(796, 550)
        Me.tabMain.TabIndex = 0
        '
        'tabTitle
        '
        Me.tabTitle.Controls.Add(Me.lblTitleInfo)
        Me.tabTitle.Controls.Add(Me.lblTitle1)
        Me.tabTitle.Controls.Add(Me.txtTitle1)
        Me.tabTitle.Controls.Add(Me.lblTitle2)
        Me.tabTitle.Controls.Add(Me.txtTitle2)
        Me.tabTitle.Controls.Add(Me.lblTitle3)
        Me.tabTitle.Controls.Add(Me.txtTitle3)
        Me.tabTitle.Controls.Add(Me.lblTitle4)
        Me.tabTitle.Controls.Add(Me.txtTitle4)
        Me.tabTitle.Controls.Add(Me.lblTitle5)
        Me.tabTitle.Controls.Add(Me.txtTitle5)
        Me.tabTitle.Controls.Add(Me.pnlPreview)
        Me.tabTitle.Location = New System.Drawing.Point(4, 26)
        Me.tabTitle.Name = "tabTitle"
        Me.tabTitle.Padding = New System.Windows.Forms.Padding(16)
        Me.tabTitle.Size = New System.Drawing.Size(788, 520)
        Me.tabTitle.TabIndex = 0
        Me.tabTitle.Text = "Title and Header"
        '
        'lblTitleInfo
        '
        Me.lblTitleInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblTitleInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblTitleInfo.Location = New System.Drawing.Point(20, 16)
        Me.lblTitleInfo.Name = "lblTitleInfo"
        Me.lblTitleInfo.Size = New System.Drawing.Size(720, 40)
        Me.lblTitleInfo.TabIndex = 0
        Me.lblTitleInfo.Text = "Enter up to 5 title lines that appear at the top of the QA report." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Typically: company name, facility, report type, standard" &
    ", subtitle."
        '
        'lblTitle1
        '
        Me.lblTitle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle1.Location = New System.Drawing.Point(20, 72)
        Me.lblTitle1.Name = "lblTitle1"
        Me.lblTitle1.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle1.TabIndex = 1
        Me.lblTitle1.Text = "Line 1 (Company Name):"
        '
        'txtTitle1
        '
        Me.txtTitle1.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTitle1.Location = New System.Drawing.Point(224, 70)
        Me.txtTitle1.Name = "txtTitle1"
        Me.txtTitle1.Size = New System.Drawing.Size(520, 25)
        Me.txtTitle1.TabIndex = 2
        '
        'lblTitle2
        '
        Me.lblTitle2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle2.Location = New System.Drawing.Point(20, 122)
        Me.lblTitle2.Name = "lblTitle2"
        Me.lblTitle2.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle2.TabIndex = 3
        Me.lblTitle2.Text = "Line 2 (Facility / Division):"
        '
        'txtTitle2
        '
        Me.txtTitle2.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTitle2.Location = New System.Drawing.Point(224, 120)
        Me.txtTitle2.Name = "txtTitle2"
        Me.txtTitle2.Size = New System.Drawing.Size(520, 25)
        Me.txtTitle2.TabIndex = 4
        '
        'lblTitle3
        '
        Me.lblTitle3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle3.Location = New System.Drawing.Point(20, 172)
        Me.lblTitle3.Name = "lblTitle3"
        Me.lblTitle3.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle3.TabIndex = 5
        Me.lblTitle3.Text = "Line 3 (Report Type):"
        '
        'txtTitle3
        '
        Me.txtTitle3.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTitle3.Location = New System.Drawing.Point(224, 170)
        Me.txtTitle3.Name = "txtTitle3"
        Me.txtTitle3.Size = New System.Drawing.Size(520, 25)
        Me.txtTitle3.TabIndex = 6
        '
        'lblTitle4
        '
        Me.lblTitle4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle4.Location = New System.Drawing.Point(20, 222)
        Me.lblTitle4.Name = "lblTitle4"
        Me.lblTitle4.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle4.TabIndex = 7
        Me.lblTitle4.Text = "Line 4 (Standard / Spec):"
        '
        'txtTitle4
        '
        Me.txtTitle4.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTitle4.Location = New System.Drawing.Point(224, 220)
        Me.txtTitle4.Name = "txtTitle4"
        Me.txtTitle4.Size = New System.Drawing.Size(520, 25)
        Me.txtTitle4.TabIndex = 8
        '
        'lblTitle5
        '
        Me.lblTitle5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle5.Location = New System.Drawing.Point(20, 272)
        Me.lblTitle5.Name = "lblTitle5"
        Me.lblTitle5.Size = New System.Drawing.Size(200, 20)
        Me.lblTitle5.TabIndex = 9
        Me.lblTitle5.Text = "Line 5 (Subtitle / Notes):"
        '
        'txtTitle5
        '
        Me.txtTitle5.Font = New System.Drawing.Font("Segoe UI", 10.0!)
        Me.txtTitle5.Location = New System.Drawing.Point(224, 270)
        Me.txtTitle5.Name = "txtTitle5"
        Me.txtTitle5.Size = New System.Drawing.Size(520, 25)
        Me.txtTitle5.TabIndex = 10
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.lblPrevHeader)
        Me.pnlPreview.Controls.Add(Me.lblTitlePreview)
        Me.pnlPreview.Location = New System.Drawing.Point(20, 330)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(744, 160)
        Me.pnlPreview.TabIndex = 11
        '
        'lblPrevHeader
        '
        Me.lblPrevHeader.AutoSize = True
        Me.lblPrevHeader.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.lblPrevHeader.ForeColor = System.Drawing.Color.Gray
        Me.lblPrevHeader.Location = New System.Drawing.Point(4, 4)
        Me.lblPrevHeader.Name = "lblPrevHeader"
        Me.lblPrevHeader.Size = New System.Drawing.Size(45, 13)
        Me.lblPrevHeader.TabIndex = 0
        Me.lblPrevHeader.Text = "Preview:"
        '
        'lblTitlePreview
        '
        Me.lblTitlePreview.Font = New System.Drawing.Font("Segoe UI", 11.0!)
        Me.lblTitlePreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTitlePreview.Location = New System.Drawing.Point(12, 24)
        Me.lblTitlePreview.Name = "lblTitlePreview"
        Me.lblTitlePreview.Size = New System.Drawing.Size(720, 120)
        Me.lblTitlePreview.TabIndex = 1
        Me.lblTitlePreview.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'tabGeneralInfo
        '
        Me.tabGeneralInfo.Controls.Add(Me.lblGIInfo)
        Me.tabGeneralInfo.Controls.Add(Me.dgvGeneralInfo)
        Me.tabGeneralInfo.Location = New System.Drawing.Point(4, 26)
        Me.tabGeneralInfo.Name = "tabGeneralInfo"
        Me.tabGeneralInfo.Padding = New System.Windows.Forms.Padding(8)
        Me.tabGeneralInfo.Size = New System.Drawing.Size(788, 520)
        Me.tabGeneralInfo.TabIndex = 1
        Me.tabGeneralInfo.Text = "General Info Labels"
        '
        'lblGIInfo
        '
        Me.lblGIInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblGIInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblGIInfo.Location = New System.Drawing.Point(12, 8)
        Me.lblGIInfo.Name = "lblGIInfo"
        Me.lblGIInfo.Size = New System.Drawing.Size(750, 20)
        Me.lblGIInfo.TabIndex = 0
        Me.lblGIInfo.Text = "Configure the field labels shown on the report cover page. Leave blank to hide a f" &
    "ield."
        '
        'dgvGeneralInfo
        '
        Me.dgvGeneralInfo.AllowUserToAddRows = False
        Me.dgvGeneralInfo.AllowUserToDeleteRows = False
        Me.dgvGeneralInfo.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvGeneralInfo.BackgroundColor = System.Drawing.Color.White
        dgvCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(245, Byte), Integer))
        dgvCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvGeneralInfo.ColumnHeadersDefaultCellStyle = dgvCellStyle1
        Me.dgvGeneralInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dgvGeneralInfo.GridColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvGeneralInfo.Location = New System.Drawing.Point(12, 34)
        Me.dgvGeneralInfo.Name = "dgvGeneralInfo"
        Me.dgvGeneralInfo.RowHeadersVisible = False
        Me.dgvGeneralInfo.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.dgvGeneralInfo.Size = New System.Drawing.Size(756, 470)
        Me.dgvGeneralInfo.TabIndex = 1
        '
        'tabBatchParts
        '
        Me.tabBatchParts.Controls.Add(Me.lblPartsInfo)
        Me.tabBatchParts.Controls.Add(Me.tabParts)
        Me.tabBatchParts.Location = New System.Drawing.Point(4, 26)
        Me.tabBatchParts.Name = "tabBatchParts"
        Me.tabBatchParts.Padding = New System.Windows.Forms.Padding(8)
        Me.tabBatchParts.Size = New System.Drawing.Size(788, 520)
        Me.tabBatchParts.TabIndex = 2
        Me.tabBatchParts.Text = "Batch Part Columns"
        '
        'lblPartsInfo
        '
        Me.lblPartsInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblPartsInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblPartsInfo.Location = New System.Drawing.Point(12, 8)
        Me.lblPartsInfo.Name = "lblPartsInfo"
        Me.lblPartsInfo.Size = New System.Drawing.Size(750, 20)
        Me.lblPartsInfo.TabIndex = 0
        Me.lblPartsInfo.Text = "Configure the 4 batch part column labels (12 rows each). Values come from the batc" &
    "h input table at runtime."
        '
        'tabParts
        '
        Me.tabParts.Controls.Add(Me.tabPart1)
        Me.tabParts.Controls.Add(Me.tabPart2)
        Me.tabParts.Controls.Add(Me.tabPart3)
        Me.tabParts.Controls.Add(Me.tabPart4)
        Me.tabParts.Location = New System.Drawing.Point(12, 34)
        Me.tabParts.Name = "tabParts"
        Me.tabParts.SelectedIndex = 0
        Me.tabParts.Size = New System.Drawing.Size(756, 470)
        Me.tabParts.TabIndex = 1
        '
        'tabPart1
        '
        Me.tabPart1.Controls.Add(Me.dgvPart1)
        Me.tabPart1.Location = New System.Drawing.Point(4, 26)
        Me.tabPart1.Name = "tabPart1"
        Me.tabPart1.Size = New System.Drawing.Size(748, 440)
        Me.tabPart1.TabIndex = 0
        Me.tabPart1.Text = "Part 1"
        '
        'dgvPart1
        '
        Me.dgvPart1.AllowUserToAddRows = False
        Me.dgvPart1.AllowUserToDeleteRows = False
        Me.dgvPart1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPart1.BackgroundColor = System.Drawing.Color.White
        Me.dgvPart1.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgvCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(245, Byte), Integer))
        dgvCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvPart1.ColumnHeadersDefaultCellStyle = dgvCellStyle2
        Me.dgvPart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPart1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dgvPart1.GridColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvPart1.Location = New System.Drawing.Point(0, 0)
        Me.dgvPart1.Name = "dgvPart1"
        Me.dgvPart1.RowHeadersVisible = False
        Me.dgvPart1.Size = New System.Drawing.Size(748, 440)
        Me.dgvPart1.TabIndex = 0
        '
        'tabPart2
        '
        Me.tabPart2.Controls.Add(Me.dgvPart2)
        Me.tabPart2.Location = New System.Drawing.Point(4, 24)
        Me.tabPart2.Name = "tabPart2"
        Me.tabPart2.Size = New System.Drawing.Size(748, 442)
        Me.tabPart2.TabIndex = 1
        Me.tabPart2.Text = "Part 2"
        '
        'dgvPart2
        '
        Me.dgvPart2.AllowUserToAddRows = False
        Me.dgvPart2.AllowUserToDeleteRows = False
        Me.dgvPart2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPart2.BackgroundColor = System.Drawing.Color.White
        Me.dgvPart2.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgvCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(245, Byte), Integer))
        dgvCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvPart2.ColumnHeadersDefaultCellStyle = dgvCellStyle3
        Me.dgvPart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPart2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dgvPart2.GridColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvPart2.Location = New System.Drawing.Point(0, 0)
        Me.dgvPart2.Name = "dgvPart2"
        Me.dgvPart2.RowHeadersVisible = False
        Me.dgvPart2.Size = New System.Drawing.Size(748, 442)
        Me.dgvPart2.TabIndex = 0
        '
        'tabPart3
        '
        Me.tabPart3.Controls.Add(Me.dgvPart3)
        Me.tabPart3.Location = New System.Drawing.Point(4, 24)
        Me.tabPart3.Name = "tabPart3"
        Me.tabPart3.Size = New System.Drawing.Size(748, 442)
        Me.tabPart3.TabIndex = 2
        Me.tabPart3.Text = "Part 3"
        '
        'dgvPart3
        '
        Me.dgvPart3.AllowUserToAddRows = False
        Me.dgvPart3.AllowUserToDeleteRows = False
        Me.dgvPart3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPart3.BackgroundColor = System.Drawing.Color.White
        Me.dgvPart3.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgvCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(245, Byte), Integer))
        dgvCellStyle4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvPart3.ColumnHeadersDefaultCellStyle = dgvCellStyle4
        Me.dgvPart3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPart3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dgvPart3.GridColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvPart3.Location = New System.Drawing.Point(0, 0)
        Me.dgvPart3.Name = "dgvPart3"
        Me.dgvPart3.RowHeadersVisible = False
        Me.dgvPart3.Size = New System.Drawing.Size(748, 442)
        Me.dgvPart3.TabIndex = 0
        '
        'tabPart4
        '
        Me.tabPart4.Controls.Add(Me.dgvPart4)
        Me.tabPart4.Location = New System.Drawing.Point(4, 24)
        Me.tabPart4.Name = "tabPart4"
        Me.tabPart4.Size = New System.Drawing.Size(748, 442)
        Me.tabPart4.TabIndex = 3
        Me.tabPart4.Text = "Part 4"
        '
        'dgvPart4
        '
        Me.dgvPart4.AllowUserToAddRows = False
        Me.dgvPart4.AllowUserToDeleteRows = False
        Me.dgvPart4.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvPart4.BackgroundColor = System.Drawing.Color.White
        Me.dgvPart4.BorderStyle = System.Windows.Forms.BorderStyle.None
        dgvCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(245, Byte), Integer))
        dgvCellStyle5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.dgvPart4.ColumnHeadersDefaultCellStyle = dgvCellStyle5
        Me.dgvPart4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvPart4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.dgvPart4.GridColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.dgvPart4.Location = New System.Drawing.Point(0, 0)
        Me.dgvPart4.Name = "dgvPart4"
        Me.dgvPart4.RowHeadersVisible = False
        Me.dgvPart4.Size = New System.Drawing.Size(748, 442)
        Me.dgvPart4.TabIndex = 0
        '
        'tabOutput
        '
        Me.tabOutput.Controls.Add(Me.lblOutInfo)
        Me.tabOutput.Controls.Add(Me.lblFolder)
        Me.tabOutput.Controls.Add(Me.txtPDFFolder)
        Me.tabOutput.Controls.Add(Me.btnBrowseFolder)
        Me.tabOutput.Controls.Add(Me.chkAutoSavePDF)
        Me.tabOutput.Controls.Add(Me.chkIncludeSummary)
        Me.tabOutput.Controls.Add(Me.chkIncludeTolerance)
        Me.tabOutput.Location = New System.Drawing.Point(4, 26)
        Me.tabOutput.Name = "tabOutput"
        Me.tabOutput.Padding = New System.Windows.Forms.Padding(16)
        Me.tabOutput.Size = New System.Drawing.Size(788, 520)
        Me.tabOutput.TabIndex = 3
        Me.tabOutput.Text = "Output Settings"
        '
        'lblOutInfo
        '
        Me.lblOutInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Italic)
        Me.lblOutInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblOutInfo.Location = New System.Drawing.Point(20, 16)
        Me.lblOutInfo.Name = "lblOutInfo"
        Me.lblOutInfo.Size = New System.Drawing.Size(720, 20)
        Me.lblOutInfo.TabIndex = 0
        Me.lblOutInfo.Text = "Configure PDF output behavior and file locations."
        '
        'lblFolder
        '
        Me.lblFolder.AutoSize = True
        Me.lblFolder.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFolder.Location = New System.Drawing.Point(20, 56)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(142, 15)
        Me.lblFolder.TabIndex = 1
        Me.lblFolder.Text = "PDF Report Save Folder:"
        '
        'txtPDFFolder
        '
        Me.txtPDFFolder.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.txtPDFFolder.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtPDFFolder.Location = New System.Drawing.Point(20, 78)
        Me.txtPDFFolder.Name = "txtPDFFolder"
        Me.txtPDFFolder.ReadOnly = True
        Me.txtPDFFolder.Size = New System.Drawing.Size(600, 23)
        Me.txtPDFFolder.TabIndex = 2
        '
        'btnBrowseFolder
        '
        Me.btnBrowseFolder.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.btnBrowseFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowseFolder.Location = New System.Drawing.Point(628, 76)
        Me.btnBrowseFolder.Name = "btnBrowseFolder"
        Me.btnBrowseFolder.Size = New System.Drawing.Size(90, 28)
        Me.btnBrowseFolder.TabIndex = 3
        Me.btnBrowseFolder.Text = "Browse..."
        '
        'chkAutoSavePDF
        '
        Me.chkAutoSavePDF.AutoSize = True
        Me.chkAutoSavePDF.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.chkAutoSavePDF.Location = New System.Drawing.Point(20, 126)
        Me.chkAutoSavePDF.Name = "chkAutoSavePDF"
        Me.chkAutoSavePDF.Size = New System.Drawing.Size(343, 21)
        Me.chkAutoSavePDF.TabIndex = 4
        Me.chkAutoSavePDF.Text = "Automatically save PDF report after profile completion"
        '
        'chkIncludeSummary
        '
        Me.chkIncludeSummary.AutoSize = True
        Me.chkIncludeSummary.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.chkIncludeSummary.Location = New System.Drawing.Point(20, 158)
        Me.chkIncludeSummary.Name = "chkIncludeSummary"
        Me.chkIncludeSummary.Size = New System.Drawing.Size(361, 21)
        Me.chkIncludeSummary.TabIndex = 5
        Me.chkIncludeSummary.Text = "Include summary statistics and trend chart page in report"
        '
        'chkIncludeTolerance
        '
        Me.chkIncludeTolerance.AutoSize = True
        Me.chkIncludeTolerance.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.chkIncludeTolerance.Location = New System.Drawing.Point(20, 190)
        Me.chkIncludeTolerance.Name = "chkIncludeTolerance"
        Me.chkIncludeTolerance.Size = New System.Drawing.Size(211, 21)
        Me.chkIncludeTolerance.TabIndex = 6
        Me.chkIncludeTolerance.Text = "Include tolerance data in report"
        '
        'btnSave
        '
        Me.btnSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnSave.ForeColor = System.Drawing.Color.White
        Me.btnSave.Location = New System.Drawing.Point(580, 572)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(120, 36)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Save && Close"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(180, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCancel.Location = New System.Drawing.Point(710, 572)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 36)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'ReportEditorForm
        '
        Me.AcceptButton = Me.btnSave
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(820, 620)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 550)
        Me.Name = "ReportEditorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Configure QA Report"
        Me.tabMain.ResumeLayout(False)
        Me.tabTitle.ResumeLayout(False)
        Me.tabTitle.PerformLayout()
        Me.pnlPreview.ResumeLayout(False)
        Me.pnlPreview.PerformLayout()
        Me.tabGeneralInfo.ResumeLayout(False)
        CType(Me.dgvGeneralInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBatchParts.ResumeLayout(False)
        Me.tabParts.ResumeLayout(False)
        Me.tabPart1.ResumeLayout(False)
        CType(Me.dgvPart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPart2.ResumeLayout(False)
        CType(Me.dgvPart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPart3.ResumeLayout(False)
        CType(Me.dgvPart3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabPart4.ResumeLayout(False)
        CType(Me.dgvPart4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOutput.ResumeLayout(False)
        Me.tabOutput.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabMain As TabControl
    Friend WithEvents tabTitle As TabPage
    Friend WithEvents tabGeneralInfo As TabPage
    Friend WithEvents tabBatchParts As TabPage
    Friend WithEvents tabOutput As TabPage
    Friend WithEvents lblTitleInfo As Label
    Friend WithEvents lblTitle1 As Label
    Friend WithEvents lblTitle2 As Label
    Friend WithEvents lblTitle3 As Label
    Friend WithEvents lblTitle4 As Label
    Friend WithEvents lblTitle5 As Label
    Friend WithEvents txtTitle1 As TextBox
    Friend WithEvents txtTitle2 As TextBox
    Friend WithEvents txtTitle3 As TextBox
    Friend WithEvents txtTitle4 As TextBox
    Friend WithEvents txtTitle5 As TextBox
    Friend WithEvents pnlPreview As Panel
    Friend WithEvents lblPrevHeader As Label
    Friend WithEvents lblTitlePreview As Label
    Friend WithEvents lblGIInfo As Label
    Friend WithEvents dgvGeneralInfo As DataGridView
    Friend WithEvents lblPartsInfo As Label
    Friend WithEvents tabParts As TabControl
    Friend WithEvents tabPart1 As TabPage
    Friend WithEvents tabPart2 As TabPage
    Friend WithEvents tabPart3 As TabPage
    Friend WithEvents tabPart4 As TabPage
    Friend WithEvents dgvPart1 As DataGridView
    Friend WithEvents dgvPart2 As DataGridView
    Friend WithEvents dgvPart3 As DataGridView
    Friend WithEvents dgvPart4 As DataGridView
    Friend WithEvents lblOutInfo As Label
    Friend WithEvents lblFolder As Label
    Friend WithEvents txtPDFFolder As TextBox
    Friend WithEvents btnBrowseFolder As Button
    Friend WithEvents chkAutoSavePDF As CheckBox
    Friend WithEvents chkIncludeSummary As CheckBox
    Friend WithEvents chkIncludeTolerance As CheckBox
    Friend WithEvents btnSave As Button
    Friend WithEvents btnCancel As Button
End Class
