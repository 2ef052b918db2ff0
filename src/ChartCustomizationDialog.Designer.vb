Imports System.ComponentModel

Partial Class ChartCustomizationDialog
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.tabControl = New TabControl()
        Me.tabAppearance = New TabPage()
        Me.grpTitle = New GroupBox()
        Me.txtChartTitle = New TextBox()
        Me.btnChartTitleFont = New Button()
        Me.btnChartTitleColor = New Button()
        Me.lblChartTitlePreview = New Label()
        Me.grpAxes = New GroupBox()
        Me.lblLeft = New Label()
        Me.txtLeftAxisTitle = New TextBox()
        Me.btnLeftAxisFont = New Button()
        Me.btnLeftAxisColor = New Button()
        Me.lblLeftAxisPreview = New Label()
        Me.lblRight = New Label()
        Me.txtRightAxisTitle = New TextBox()
        Me.btnRightAxisFont = New Button()
        Me.btnRightAxisColor = New Button()
        Me.lblRightAxisPreview = New Label()
        Me.lblLeft2 = New Label()
        Me.txtLeft2AxisTitle = New TextBox()
        Me.btnLeft2AxisFont = New Button()
        Me.btnLeft2AxisColor = New Button()
        Me.lblLeft2AxisPreview = New Label()
        Me.lblRight2 = New Label()
        Me.txtRight2AxisTitle = New TextBox()
        Me.btnRight2AxisFont = New Button()
        Me.btnRight2AxisColor = New Button()
        Me.lblRight2AxisPreview = New Label()
        Me.grpAppearance = New GroupBox()
        Me.lblBg = New Label()
        Me.btnBackgroundColor = New Button()
        Me.lblPlot = New Label()
        Me.btnPlotAreaColor = New Button()
        Me.lblGridColor = New Label()
        Me.btnGridLineColor = New Button()
        Me.chkShowGrid = New CheckBox()
        Me.lblThick = New Label()
        Me.nudLineThickness = New NumericUpDown()
        Me.grpTickLabels = New GroupBox()
        Me.lblXTick = New Label()
        Me.btnXAxisLabelFont = New Button()
        Me.btnXAxisLabelColor = New Button()
        Me.lblXAxisLabelPreview = New Label()
        Me.lblLeftTick = New Label()
        Me.btnLeftAxisLabelFont = New Button()
        Me.btnLeftAxisLabelColor = New Button()
        Me.lblLeftAxisLabelPreview = New Label()
        Me.lblRightTick = New Label()
        Me.btnRightAxisLabelFont = New Button()
        Me.btnRightAxisLabelColor = New Button()
        Me.lblRightAxisLabelPreview = New Label()
        Me.lblLeft2Tick = New Label()
        Me.btnLeft2AxisLabelFont = New Button()
        Me.btnLeft2AxisLabelColor = New Button()
        Me.lblLeft2AxisLabelPreview = New Label()
        Me.lblRight2Tick = New Label()
        Me.btnRight2AxisLabelFont = New Button()
        Me.btnRight2AxisLabelColor = New Button()
        Me.lblRight2AxisLabelPreview = New Label()
        Me.lblTickNote = New Label()
        Me.lblTips = New Label()
        Me.tabParameters = New TabPage()
        Me.grpScaling = New GroupBox()
        Me.lblLeftScale = New Label()
        Me.chkLeftAutoScale = New CheckBox()
        Me.lblLeftMin = New Label()
        Me.nudLeftMin = New NumericUpDown()
        Me.lblLeftMax = New Label()
        Me.nudLeftMax = New NumericUpDown()
        Me.lblRightScale = New Label()
        Me.chkRightAutoScale = New CheckBox()
        Me.lblRightMin = New Label()
        Me.nudRightMin = New NumericUpDown()
        Me.lblRightMax = New Label()
        Me.nudRightMax = New NumericUpDown()
        Me.lblLeft2Scale = New Label()
        Me.chkLeft2AutoScale = New CheckBox()
        Me.lblLeft2Min = New Label()
        Me.nudLeft2Min = New NumericUpDown()
        Me.lblLeft2Max = New Label()
        Me.nudLeft2Max = New NumericUpDown()
        Me.lblRight2Scale = New Label()
        Me.chkRight2AutoScale = New CheckBox()
        Me.lblRight2Min = New Label()
        Me.nudRight2Min = New NumericUpDown()
        Me.lblRight2Max = New Label()
        Me.nudRight2Max = New NumericUpDown()
        Me.grpParams = New GroupBox()
        Me.lblTheme = New Label()
        Me.btnAllLeft = New Button()
        Me.btnAllRight = New Button()
        Me.btnShowAll = New Button()
        Me.btnHideAll = New Button()
        Me.lblClickHint = New Label()
        Me.dgvParameters = New DataGridView()
        Me.colVisible = New DataGridViewCheckBoxColumn()
        Me.colColor = New DataGridViewTextBoxColumn()
        Me.colName = New DataGridViewTextBoxColumn()
        Me.colAxis = New DataGridViewComboBoxColumn()
        Me.colInternalName = New DataGridViewTextBoxColumn()
        Me.btnOK = New Button()
        Me.btnCancel = New Button()
        Me.btnApply = New Button()
        Me.btnReset = New Button()
        Me.tabControl.SuspendLayout()
        Me.tabAppearance.SuspendLayout()
        Me.grpTitle.SuspendLayout()
        Me.grpAxes.SuspendLayout()
        Me.grpAppearance.SuspendLayout()
        CType(Me.nudLineThickness, ISupportInitialize).BeginInit()
        Me.grpTickLabels.SuspendLayout()
        Me.tabParameters.SuspendLayout()
        Me.grpScaling.SuspendLayout()
        CType(Me.nudLeftMin, ISupportInitialize).BeginInit()
        CType(Me.nudLeftMax, ISupportInitialize).BeginInit()
        CType(Me.nudRightMin, ISupportInitialize).BeginInit()
        CType(Me.nudRightMax, ISupportInitialize).BeginInit()
        CType(Me.nudLeft2Min, ISupportInitialize).BeginInit()
        CType(Me.nudLeft2Max, ISupportInitialize).BeginInit()
        CType(Me.nudRight2Min, ISupportInitialize).BeginInit()
        CType(Me.nudRight2Max, ISupportInitialize).BeginInit()
        Me.grpParams.SuspendLayout()
        CType(Me.dgvParameters, ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        ' 
        ' tabControl
        ' 
        Me.tabControl.Controls.Add(Me.tabAppearance)
        Me.tabControl.Controls.Add(Me.tabParameters)
        Me.tabControl.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        Me.tabControl.Location = New Drawing.Point(8, 55)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New Drawing.Size(550, 598)
        Me.tabControl.TabIndex = 0
        ' 
        ' tabAppearance
        ' 
        Me.tabAppearance.BackColor = Drawing.Color.WhiteSmoke
        Me.tabAppearance.Controls.Add(Me.grpTitle)
        Me.tabAppearance.Controls.Add(Me.grpAxes)
        Me.tabAppearance.Controls.Add(Me.grpAppearance)
        Me.tabAppearance.Controls.Add(Me.grpTickLabels)
        Me.tabAppearance.Controls.Add(Me.lblTips)
        Me.tabAppearance.Location = New Drawing.Point(4, 24)
        Me.tabAppearance.Name = "tabAppearance"
        Me.tabAppearance.Padding = New Padding(6)
        Me.tabAppearance.Size = New Drawing.Size(542, 570)
        Me.tabAppearance.TabIndex = 0
        Me.tabAppearance.Text = "  Titles and Appearance  "
        ' 
        ' grpTitle
        ' 
        Me.grpTitle.Controls.Add(Me.txtChartTitle)
        Me.grpTitle.Controls.Add(Me.btnChartTitleFont)
        Me.grpTitle.Controls.Add(Me.btnChartTitleColor)
        Me.grpTitle.Controls.Add(Me.lblChartTitlePreview)
        Me.grpTitle.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpTitle.Location = New Drawing.Point(6, 6)
        Me.grpTitle.Name = "grpTitle"
        Me.grpTitle.Size = New Drawing.Size(520, 68)
        Me.grpTitle.TabIndex = 0
        Me.grpTitle.TabStop = False
        Me.grpTitle.Text = "Chart Title"
        ' 
        ' txtChartTitle
        ' 
        Me.txtChartTitle.Location = New Drawing.Point(12, 25)
        Me.txtChartTitle.Name = "txtChartTitle"
        Me.txtChartTitle.Size = New Drawing.Size(260, 23)
        Me.txtChartTitle.TabIndex = 0
        ' 
        ' btnChartTitleFont
        ' 
        Me.btnChartTitleFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnChartTitleFont.FlatStyle = FlatStyle.Flat
        Me.btnChartTitleFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnChartTitleFont.Location = New Drawing.Point(290, 24)
        Me.btnChartTitleFont.Name = "btnChartTitleFont"
        Me.btnChartTitleFont.Size = New Drawing.Size(78, 26)
        Me.btnChartTitleFont.TabIndex = 1
        Me.btnChartTitleFont.Text = "Font..."
        Me.btnChartTitleFont.UseVisualStyleBackColor = False
        ' 
        ' btnChartTitleColor
        ' 
        Me.btnChartTitleColor.BackColor = Drawing.Color.Black
        Me.btnChartTitleColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnChartTitleColor.FlatStyle = FlatStyle.Flat
        Me.btnChartTitleColor.Location = New Drawing.Point(380, 24)
        Me.btnChartTitleColor.Name = "btnChartTitleColor"
        Me.btnChartTitleColor.Size = New Drawing.Size(36, 24)
        Me.btnChartTitleColor.TabIndex = 2
        Me.btnChartTitleColor.UseVisualStyleBackColor = False
        ' 
        ' lblChartTitlePreview
        ' 
        Me.lblChartTitlePreview.BackColor = Drawing.Color.White
        Me.lblChartTitlePreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblChartTitlePreview.Location = New Drawing.Point(430, 24)
        Me.lblChartTitlePreview.Name = "lblChartTitlePreview"
        Me.lblChartTitlePreview.Size = New Drawing.Size(80, 26)
        Me.lblChartTitlePreview.TabIndex = 3
        Me.lblChartTitlePreview.Text = "Preview"
        Me.lblChartTitlePreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' grpAxes
        ' 
        Me.grpAxes.Controls.Add(Me.lblLeft)
        Me.grpAxes.Controls.Add(Me.txtLeftAxisTitle)
        Me.grpAxes.Controls.Add(Me.btnLeftAxisFont)
        Me.grpAxes.Controls.Add(Me.btnLeftAxisColor)
        Me.grpAxes.Controls.Add(Me.lblLeftAxisPreview)
        Me.grpAxes.Controls.Add(Me.lblRight)
        Me.grpAxes.Controls.Add(Me.txtRightAxisTitle)
        Me.grpAxes.Controls.Add(Me.btnRightAxisFont)
        Me.grpAxes.Controls.Add(Me.btnRightAxisColor)
        Me.grpAxes.Controls.Add(Me.lblRightAxisPreview)
        Me.grpAxes.Controls.Add(Me.lblLeft2)
        Me.grpAxes.Controls.Add(Me.txtLeft2AxisTitle)
        Me.grpAxes.Controls.Add(Me.btnLeft2AxisFont)
        Me.grpAxes.Controls.Add(Me.btnLeft2AxisColor)
        Me.grpAxes.Controls.Add(Me.lblLeft2AxisPreview)
        Me.grpAxes.Controls.Add(Me.lblRight2)
        Me.grpAxes.Controls.Add(Me.txtRight2AxisTitle)
        Me.grpAxes.Controls.Add(Me.btnRight2AxisFont)
        Me.grpAxes.Controls.Add(Me.btnRight2AxisColor)
        Me.grpAxes.Controls.Add(Me.lblRight2AxisPreview)
        Me.grpAxes.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpAxes.Location = New Drawing.Point(6, 82)
        Me.grpAxes.Name = "grpAxes"
        Me.grpAxes.Size = New Drawing.Size(520, 172)
        Me.grpAxes.TabIndex = 1
        Me.grpAxes.TabStop = False
        Me.grpAxes.Text = "Y-Axis Titles"
        ' 
        ' lblLeft
        ' 
        Me.lblLeft.Location = New Drawing.Point(12, 27)
        Me.lblLeft.Name = "lblLeft"
        Me.lblLeft.Size = New Drawing.Size(38, 22)
        Me.lblLeft.TabIndex = 0
        Me.lblLeft.Text = "Left:"
        Me.lblLeft.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtLeftAxisTitle
        ' 
        Me.txtLeftAxisTitle.Location = New Drawing.Point(54, 25)
        Me.txtLeftAxisTitle.Name = "txtLeftAxisTitle"
        Me.txtLeftAxisTitle.Size = New Drawing.Size(218, 23)
        Me.txtLeftAxisTitle.TabIndex = 1
        ' 
        ' btnLeftAxisFont
        ' 
        Me.btnLeftAxisFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnLeftAxisFont.FlatStyle = FlatStyle.Flat
        Me.btnLeftAxisFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnLeftAxisFont.Location = New Drawing.Point(290, 24)
        Me.btnLeftAxisFont.Name = "btnLeftAxisFont"
        Me.btnLeftAxisFont.Size = New Drawing.Size(78, 26)
        Me.btnLeftAxisFont.TabIndex = 2
        Me.btnLeftAxisFont.Text = "Font..."
        Me.btnLeftAxisFont.UseVisualStyleBackColor = False
        ' 
        ' btnLeftAxisColor
        ' 
        Me.btnLeftAxisColor.BackColor = Drawing.Color.Black
        Me.btnLeftAxisColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnLeftAxisColor.FlatStyle = FlatStyle.Flat
        Me.btnLeftAxisColor.Location = New Drawing.Point(380, 24)
        Me.btnLeftAxisColor.Name = "btnLeftAxisColor"
        Me.btnLeftAxisColor.Size = New Drawing.Size(36, 24)
        Me.btnLeftAxisColor.TabIndex = 3
        Me.btnLeftAxisColor.UseVisualStyleBackColor = False
        ' 
        ' lblLeftAxisPreview
        ' 
        Me.lblLeftAxisPreview.BackColor = Drawing.Color.White
        Me.lblLeftAxisPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblLeftAxisPreview.Location = New Drawing.Point(430, 24)
        Me.lblLeftAxisPreview.Name = "lblLeftAxisPreview"
        Me.lblLeftAxisPreview.Size = New Drawing.Size(80, 26)
        Me.lblLeftAxisPreview.TabIndex = 4
        Me.lblLeftAxisPreview.Text = "Preview"
        Me.lblLeftAxisPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblRight
        ' 
        Me.lblRight.Location = New Drawing.Point(6, 63)
        Me.lblRight.Name = "lblRight"
        Me.lblRight.Size = New Drawing.Size(44, 22)
        Me.lblRight.TabIndex = 5
        Me.lblRight.Text = "Right:"
        Me.lblRight.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtRightAxisTitle
        ' 
        Me.txtRightAxisTitle.Location = New Drawing.Point(54, 61)
        Me.txtRightAxisTitle.Name = "txtRightAxisTitle"
        Me.txtRightAxisTitle.Size = New Drawing.Size(218, 23)
        Me.txtRightAxisTitle.TabIndex = 6
        ' 
        ' btnRightAxisFont
        ' 
        Me.btnRightAxisFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnRightAxisFont.FlatStyle = FlatStyle.Flat
        Me.btnRightAxisFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnRightAxisFont.Location = New Drawing.Point(290, 60)
        Me.btnRightAxisFont.Name = "btnRightAxisFont"
        Me.btnRightAxisFont.Size = New Drawing.Size(78, 26)
        Me.btnRightAxisFont.TabIndex = 7
        Me.btnRightAxisFont.Text = "Font..."
        Me.btnRightAxisFont.UseVisualStyleBackColor = False
        ' 
        ' btnRightAxisColor
        ' 
        Me.btnRightAxisColor.BackColor = Drawing.Color.FromArgb(CByte(102), CByte(0), CByte(204))
        Me.btnRightAxisColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnRightAxisColor.FlatStyle = FlatStyle.Flat
        Me.btnRightAxisColor.Location = New Drawing.Point(380, 60)
        Me.btnRightAxisColor.Name = "btnRightAxisColor"
        Me.btnRightAxisColor.Size = New Drawing.Size(36, 24)
        Me.btnRightAxisColor.TabIndex = 8
        Me.btnRightAxisColor.UseVisualStyleBackColor = False
        ' 
        ' lblRightAxisPreview
        ' 
        Me.lblRightAxisPreview.BackColor = Drawing.Color.White
        Me.lblRightAxisPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblRightAxisPreview.Location = New Drawing.Point(430, 60)
        Me.lblRightAxisPreview.Name = "lblRightAxisPreview"
        Me.lblRightAxisPreview.Size = New Drawing.Size(80, 26)
        Me.lblRightAxisPreview.TabIndex = 9
        Me.lblRightAxisPreview.Text = "Preview"
        Me.lblRightAxisPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblLeft2
        ' 
        Me.lblLeft2.Location = New Drawing.Point(4, 99)
        Me.lblLeft2.Name = "lblLeft2"
        Me.lblLeft2.Size = New Drawing.Size(46, 22)
        Me.lblLeft2.TabIndex = 10
        Me.lblLeft2.Text = "Left 2:"
        Me.lblLeft2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtLeft2AxisTitle
        ' 
        Me.txtLeft2AxisTitle.Location = New Drawing.Point(54, 97)
        Me.txtLeft2AxisTitle.Name = "txtLeft2AxisTitle"
        Me.txtLeft2AxisTitle.Size = New Drawing.Size(218, 23)
        Me.txtLeft2AxisTitle.TabIndex = 11
        ' 
        ' btnLeft2AxisFont
        ' 
        Me.btnLeft2AxisFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnLeft2AxisFont.FlatStyle = FlatStyle.Flat
        Me.btnLeft2AxisFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnLeft2AxisFont.Location = New Drawing.Point(290, 96)
        Me.btnLeft2AxisFont.Name = "btnLeft2AxisFont"
        Me.btnLeft2AxisFont.Size = New Drawing.Size(78, 26)
        Me.btnLeft2AxisFont.TabIndex = 12
        Me.btnLeft2AxisFont.Text = "Font..."
        Me.btnLeft2AxisFont.UseVisualStyleBackColor = False
        ' 
        ' btnLeft2AxisColor
        ' 
        Me.btnLeft2AxisColor.BackColor = Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(0))
        Me.btnLeft2AxisColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnLeft2AxisColor.FlatStyle = FlatStyle.Flat
        Me.btnLeft2AxisColor.Location = New Drawing.Point(380, 96)
        Me.btnLeft2AxisColor.Name = "btnLeft2AxisColor"
        Me.btnLeft2AxisColor.Size = New Drawing.Size(36, 24)
        Me.btnLeft2AxisColor.TabIndex = 13
        Me.btnLeft2AxisColor.UseVisualStyleBackColor = False
        ' 
        ' lblLeft2AxisPreview
        ' 
        Me.lblLeft2AxisPreview.BackColor = Drawing.Color.White
        Me.lblLeft2AxisPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblLeft2AxisPreview.Location = New Drawing.Point(430, 96)
        Me.lblLeft2AxisPreview.Name = "lblLeft2AxisPreview"
        Me.lblLeft2AxisPreview.Size = New Drawing.Size(80, 26)
        Me.lblLeft2AxisPreview.TabIndex = 14
        Me.lblLeft2AxisPreview.Text = "Preview"
        Me.lblLeft2AxisPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblRight2
        ' 
        Me.lblRight2.Location = New Drawing.Point(0, 135)
        Me.lblRight2.Name = "lblRight2"
        Me.lblRight2.Size = New Drawing.Size(50, 22)
        Me.lblRight2.TabIndex = 15
        Me.lblRight2.Text = "Right 2:"
        Me.lblRight2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' txtRight2AxisTitle
        ' 
        Me.txtRight2AxisTitle.Location = New Drawing.Point(54, 133)
        Me.txtRight2AxisTitle.Name = "txtRight2AxisTitle"
        Me.txtRight2AxisTitle.Size = New Drawing.Size(218, 23)
        Me.txtRight2AxisTitle.TabIndex = 16
        ' 
        ' btnRight2AxisFont
        ' 
        Me.btnRight2AxisFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnRight2AxisFont.FlatStyle = FlatStyle.Flat
        Me.btnRight2AxisFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnRight2AxisFont.Location = New Drawing.Point(290, 132)
        Me.btnRight2AxisFont.Name = "btnRight2AxisFont"
        Me.btnRight2AxisFont.Size = New Drawing.Size(78, 26)
        Me.btnRight2AxisFont.TabIndex = 17
        Me.btnRight2AxisFont.Text = "Font..."
        Me.btnRight2AxisFont.UseVisualStyleBackColor = False
        ' 
        ' btnRight2AxisColor
        ' 
        Me.btnRight2AxisColor.BackColor = Drawing.Color.FromArgb(CByte(204), CByte(102), CByte(0))
        Me.btnRight2AxisColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnRight2AxisColor.FlatStyle = FlatStyle.Flat
        Me.btnRight2AxisColor.Location = New Drawing.Point(380, 132)
        Me.btnRight2AxisColor.Name = "btnRight2AxisColor"
        Me.btnRight2AxisColor.Size = New Drawing.Size(36, 24)
        Me.btnRight2AxisColor.TabIndex = 18
        Me.btnRight2AxisColor.UseVisualStyleBackColor = False
        ' 
        ' lblRight2AxisPreview
        ' 
        Me.lblRight2AxisPreview.BackColor = Drawing.Color.White
        Me.lblRight2AxisPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblRight2AxisPreview.Location = New Drawing.Point(430, 132)
        Me.lblRight2AxisPreview.Name = "lblRight2AxisPreview"
        Me.lblRight2AxisPreview.Size = New Drawing.Size(80, 26)
        Me.lblRight2AxisPreview.TabIndex = 19
        Me.lblRight2AxisPreview.Text = "Preview"
        Me.lblRight2AxisPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' grpAppearance
        ' 
        Me.grpAppearance.Controls.Add(Me.lblBg)
        Me.grpAppearance.Controls.Add(Me.btnBackgroundColor)
        Me.grpAppearance.Controls.Add(Me.lblPlot)
        Me.grpAppearance.Controls.Add(Me.btnPlotAreaColor)
        Me.grpAppearance.Controls.Add(Me.lblGridColor)
        Me.grpAppearance.Controls.Add(Me.btnGridLineColor)
        Me.grpAppearance.Controls.Add(Me.chkShowGrid)
        Me.grpAppearance.Controls.Add(Me.lblThick)
        Me.grpAppearance.Controls.Add(Me.nudLineThickness)
        Me.grpAppearance.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpAppearance.Location = New Drawing.Point(6, 262)
        Me.grpAppearance.Name = "grpAppearance"
        Me.grpAppearance.Size = New Drawing.Size(520, 72)
        Me.grpAppearance.TabIndex = 2
        Me.grpAppearance.TabStop = False
        Me.grpAppearance.Text = "Chart Appearance"
        ' 
        ' lblBg
        ' 
        Me.lblBg.AutoSize = True
        Me.lblBg.Location = New Drawing.Point(8, 27)
        Me.lblBg.Name = "lblBg"
        Me.lblBg.Size = New Drawing.Size(77, 15)
        Me.lblBg.TabIndex = 0
        Me.lblBg.Text = "Background:"
        ' 
        ' btnBackgroundColor
        ' 
        Me.btnBackgroundColor.BackColor = Drawing.Color.FromArgb(CByte(240), CByte(240), CByte(240))
        Me.btnBackgroundColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnBackgroundColor.FlatStyle = FlatStyle.Flat
        Me.btnBackgroundColor.Location = New Drawing.Point(86, 24)
        Me.btnBackgroundColor.Name = "btnBackgroundColor"
        Me.btnBackgroundColor.Size = New Drawing.Size(36, 24)
        Me.btnBackgroundColor.TabIndex = 1
        Me.btnBackgroundColor.UseVisualStyleBackColor = False
        ' 
        ' lblPlot
        ' 
        Me.lblPlot.AutoSize = True
        Me.lblPlot.Location = New Drawing.Point(130, 27)
        Me.lblPlot.Name = "lblPlot"
        Me.lblPlot.Size = New Drawing.Size(61, 15)
        Me.lblPlot.TabIndex = 2
        Me.lblPlot.Text = "Plot Area:"
        ' 
        ' btnPlotAreaColor
        ' 
        Me.btnPlotAreaColor.BackColor = Drawing.Color.White
        Me.btnPlotAreaColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnPlotAreaColor.FlatStyle = FlatStyle.Flat
        Me.btnPlotAreaColor.Location = New Drawing.Point(200, 24)
        Me.btnPlotAreaColor.Name = "btnPlotAreaColor"
        Me.btnPlotAreaColor.Size = New Drawing.Size(36, 24)
        Me.btnPlotAreaColor.TabIndex = 3
        Me.btnPlotAreaColor.UseVisualStyleBackColor = False
        ' 
        ' lblGridColor
        ' 
        Me.lblGridColor.AutoSize = True
        Me.lblGridColor.Location = New Drawing.Point(248, 27)
        Me.lblGridColor.Name = "lblGridColor"
        Me.lblGridColor.Size = New Drawing.Size(34, 15)
        Me.lblGridColor.TabIndex = 4
        Me.lblGridColor.Text = "Grid:"
        ' 
        ' btnGridLineColor
        ' 
        Me.btnGridLineColor.BackColor = Drawing.Color.Silver
        Me.btnGridLineColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnGridLineColor.FlatStyle = FlatStyle.Flat
        Me.btnGridLineColor.Location = New Drawing.Point(282, 24)
        Me.btnGridLineColor.Name = "btnGridLineColor"
        Me.btnGridLineColor.Size = New Drawing.Size(36, 24)
        Me.btnGridLineColor.TabIndex = 5
        Me.btnGridLineColor.UseVisualStyleBackColor = False
        ' 
        ' chkShowGrid
        ' 
        Me.chkShowGrid.AutoSize = True
        Me.chkShowGrid.Checked = True
        Me.chkShowGrid.CheckState = CheckState.Checked
        Me.chkShowGrid.Location = New Drawing.Point(330, 26)
        Me.chkShowGrid.Name = "chkShowGrid"
        Me.chkShowGrid.Size = New Drawing.Size(84, 19)
        Me.chkShowGrid.TabIndex = 6
        Me.chkShowGrid.Text = "Show Grid"
        ' 
        ' lblThick
        ' 
        Me.lblThick.AutoSize = True
        Me.lblThick.Location = New Drawing.Point(410, 27)
        Me.lblThick.Name = "lblThick"
        Me.lblThick.Size = New Drawing.Size(70, 15)
        Me.lblThick.TabIndex = 7
        Me.lblThick.Text = "Line Width:"
        ' 
        ' nudLineThickness
        ' 
        Me.nudLineThickness.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudLineThickness.Location = New Drawing.Point(480, 24)
        Me.nudLineThickness.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudLineThickness.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudLineThickness.Name = "nudLineThickness"
        Me.nudLineThickness.Size = New Drawing.Size(30, 22)
        Me.nudLineThickness.TabIndex = 8
        Me.nudLineThickness.Value = New Decimal(New Integer() {1, 0, 0, 0})
        ' 
        ' grpTickLabels
        ' 
        Me.grpTickLabels.Controls.Add(Me.lblXTick)
        Me.grpTickLabels.Controls.Add(Me.btnXAxisLabelFont)
        Me.grpTickLabels.Controls.Add(Me.btnXAxisLabelColor)
        Me.grpTickLabels.Controls.Add(Me.lblXAxisLabelPreview)
        Me.grpTickLabels.Controls.Add(Me.lblLeftTick)
        Me.grpTickLabels.Controls.Add(Me.btnLeftAxisLabelFont)
        Me.grpTickLabels.Controls.Add(Me.btnLeftAxisLabelColor)
        Me.grpTickLabels.Controls.Add(Me.lblLeftAxisLabelPreview)
        Me.grpTickLabels.Controls.Add(Me.lblRightTick)
        Me.grpTickLabels.Controls.Add(Me.btnRightAxisLabelFont)
        Me.grpTickLabels.Controls.Add(Me.btnRightAxisLabelColor)
        Me.grpTickLabels.Controls.Add(Me.lblRightAxisLabelPreview)
        Me.grpTickLabels.Controls.Add(Me.lblLeft2Tick)
        Me.grpTickLabels.Controls.Add(Me.btnLeft2AxisLabelFont)
        Me.grpTickLabels.Controls.Add(Me.btnLeft2AxisLabelColor)
        Me.grpTickLabels.Controls.Add(Me.lblLeft2AxisLabelPreview)
        Me.grpTickLabels.Controls.Add(Me.lblRight2Tick)
        Me.grpTickLabels.Controls.Add(Me.btnRight2AxisLabelFont)
        Me.grpTickLabels.Controls.Add(Me.btnRight2AxisLabelColor)
        Me.grpTickLabels.Controls.Add(Me.lblRight2AxisLabelPreview)
        Me.grpTickLabels.Controls.Add(Me.lblTickNote)
        Me.grpTickLabels.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpTickLabels.Location = New Drawing.Point(6, 342)
        Me.grpTickLabels.Name = "grpTickLabels"
        Me.grpTickLabels.Size = New Drawing.Size(520, 174)
        Me.grpTickLabels.TabIndex = 3
        Me.grpTickLabels.TabStop = False
        Me.grpTickLabels.Text = "Axis Tick Labels"
        ' 
        ' lblXTick
        ' 
        Me.lblXTick.Location = New Drawing.Point(12, 24)
        Me.lblXTick.Name = "lblXTick"
        Me.lblXTick.Size = New Drawing.Size(52, 22)
        Me.lblXTick.TabIndex = 0
        Me.lblXTick.Text = "X-Axis:"
        Me.lblXTick.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnXAxisLabelFont
        ' 
        Me.btnXAxisLabelFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnXAxisLabelFont.FlatStyle = FlatStyle.Flat
        Me.btnXAxisLabelFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnXAxisLabelFont.Location = New Drawing.Point(70, 22)
        Me.btnXAxisLabelFont.Name = "btnXAxisLabelFont"
        Me.btnXAxisLabelFont.Size = New Drawing.Size(78, 26)
        Me.btnXAxisLabelFont.TabIndex = 1
        Me.btnXAxisLabelFont.Text = "Font..."
        Me.btnXAxisLabelFont.UseVisualStyleBackColor = False
        ' 
        ' btnXAxisLabelColor
        ' 
        Me.btnXAxisLabelColor.BackColor = Drawing.Color.Black
        Me.btnXAxisLabelColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnXAxisLabelColor.FlatStyle = FlatStyle.Flat
        Me.btnXAxisLabelColor.Location = New Drawing.Point(158, 22)
        Me.btnXAxisLabelColor.Name = "btnXAxisLabelColor"
        Me.btnXAxisLabelColor.Size = New Drawing.Size(36, 24)
        Me.btnXAxisLabelColor.TabIndex = 2
        Me.btnXAxisLabelColor.UseVisualStyleBackColor = False
        ' 
        ' lblXAxisLabelPreview
        ' 
        Me.lblXAxisLabelPreview.BackColor = Drawing.Color.White
        Me.lblXAxisLabelPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblXAxisLabelPreview.Location = New Drawing.Point(204, 22)
        Me.lblXAxisLabelPreview.Name = "lblXAxisLabelPreview"
        Me.lblXAxisLabelPreview.Size = New Drawing.Size(80, 24)
        Me.lblXAxisLabelPreview.TabIndex = 3
        Me.lblXAxisLabelPreview.Text = "12:30:00"
        Me.lblXAxisLabelPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblLeftTick
        ' 
        Me.lblLeftTick.Location = New Drawing.Point(12, 54)
        Me.lblLeftTick.Name = "lblLeftTick"
        Me.lblLeftTick.Size = New Drawing.Size(52, 22)
        Me.lblLeftTick.TabIndex = 4
        Me.lblLeftTick.Text = "Left Y:"
        Me.lblLeftTick.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnLeftAxisLabelFont
        ' 
        Me.btnLeftAxisLabelFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnLeftAxisLabelFont.FlatStyle = FlatStyle.Flat
        Me.btnLeftAxisLabelFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnLeftAxisLabelFont.Location = New Drawing.Point(70, 52)
        Me.btnLeftAxisLabelFont.Name = "btnLeftAxisLabelFont"
        Me.btnLeftAxisLabelFont.Size = New Drawing.Size(78, 26)
        Me.btnLeftAxisLabelFont.TabIndex = 5
        Me.btnLeftAxisLabelFont.Text = "Font..."
        Me.btnLeftAxisLabelFont.UseVisualStyleBackColor = False
        ' 
        ' btnLeftAxisLabelColor
        ' 
        Me.btnLeftAxisLabelColor.BackColor = Drawing.Color.Black
        Me.btnLeftAxisLabelColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnLeftAxisLabelColor.FlatStyle = FlatStyle.Flat
        Me.btnLeftAxisLabelColor.Location = New Drawing.Point(158, 52)
        Me.btnLeftAxisLabelColor.Name = "btnLeftAxisLabelColor"
        Me.btnLeftAxisLabelColor.Size = New Drawing.Size(36, 24)
        Me.btnLeftAxisLabelColor.TabIndex = 6
        Me.btnLeftAxisLabelColor.UseVisualStyleBackColor = False
        ' 
        ' lblLeftAxisLabelPreview
        ' 
        Me.lblLeftAxisLabelPreview.BackColor = Drawing.Color.White
        Me.lblLeftAxisLabelPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblLeftAxisLabelPreview.Location = New Drawing.Point(204, 52)
        Me.lblLeftAxisLabelPreview.Name = "lblLeftAxisLabelPreview"
        Me.lblLeftAxisLabelPreview.Size = New Drawing.Size(80, 24)
        Me.lblLeftAxisLabelPreview.TabIndex = 7
        Me.lblLeftAxisLabelPreview.Text = "72.5"
        Me.lblLeftAxisLabelPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblRightTick
        ' 
        Me.lblRightTick.Location = New Drawing.Point(12, 84)
        Me.lblRightTick.Name = "lblRightTick"
        Me.lblRightTick.Size = New Drawing.Size(52, 22)
        Me.lblRightTick.TabIndex = 8
        Me.lblRightTick.Text = "Right Y:"
        Me.lblRightTick.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnRightAxisLabelFont
        ' 
        Me.btnRightAxisLabelFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnRightAxisLabelFont.FlatStyle = FlatStyle.Flat
        Me.btnRightAxisLabelFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnRightAxisLabelFont.Location = New Drawing.Point(70, 82)
        Me.btnRightAxisLabelFont.Name = "btnRightAxisLabelFont"
        Me.btnRightAxisLabelFont.Size = New Drawing.Size(78, 26)
        Me.btnRightAxisLabelFont.TabIndex = 9
        Me.btnRightAxisLabelFont.Text = "Font..."
        Me.btnRightAxisLabelFont.UseVisualStyleBackColor = False
        ' 
        ' btnRightAxisLabelColor
        ' 
        Me.btnRightAxisLabelColor.BackColor = Drawing.Color.FromArgb(CByte(102), CByte(0), CByte(204))
        Me.btnRightAxisLabelColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnRightAxisLabelColor.FlatStyle = FlatStyle.Flat
        Me.btnRightAxisLabelColor.Location = New Drawing.Point(158, 82)
        Me.btnRightAxisLabelColor.Name = "btnRightAxisLabelColor"
        Me.btnRightAxisLabelColor.Size = New Drawing.Size(36, 24)
        Me.btnRightAxisLabelColor.TabIndex = 10
        Me.btnRightAxisLabelColor.UseVisualStyleBackColor = False
        ' 
        ' lblRightAxisLabelPreview
        ' 
        Me.lblRightAxisLabelPreview.BackColor = Drawing.Color.White
        Me.lblRightAxisLabelPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblRightAxisLabelPreview.Location = New Drawing.Point(204, 82)
        Me.lblRightAxisLabelPreview.Name = "lblRightAxisLabelPreview"
        Me.lblRightAxisLabelPreview.Size = New Drawing.Size(80, 24)
        Me.lblRightAxisLabelPreview.TabIndex = 11
        Me.lblRightAxisLabelPreview.Text = "50.0"
        Me.lblRightAxisLabelPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblLeft2Tick
        ' 
        Me.lblLeft2Tick.Location = New Drawing.Point(4, 114)
        Me.lblLeft2Tick.Name = "lblLeft2Tick"
        Me.lblLeft2Tick.Size = New Drawing.Size(60, 22)
        Me.lblLeft2Tick.TabIndex = 12
        Me.lblLeft2Tick.Text = "Left 2 Y:"
        Me.lblLeft2Tick.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnLeft2AxisLabelFont
        ' 
        Me.btnLeft2AxisLabelFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnLeft2AxisLabelFont.FlatStyle = FlatStyle.Flat
        Me.btnLeft2AxisLabelFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnLeft2AxisLabelFont.Location = New Drawing.Point(70, 112)
        Me.btnLeft2AxisLabelFont.Name = "btnLeft2AxisLabelFont"
        Me.btnLeft2AxisLabelFont.Size = New Drawing.Size(78, 26)
        Me.btnLeft2AxisLabelFont.TabIndex = 13
        Me.btnLeft2AxisLabelFont.Text = "Font..."
        Me.btnLeft2AxisLabelFont.UseVisualStyleBackColor = False
        ' 
        ' btnLeft2AxisLabelColor
        ' 
        Me.btnLeft2AxisLabelColor.BackColor = Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(0))
        Me.btnLeft2AxisLabelColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnLeft2AxisLabelColor.FlatStyle = FlatStyle.Flat
        Me.btnLeft2AxisLabelColor.Location = New Drawing.Point(158, 112)
        Me.btnLeft2AxisLabelColor.Name = "btnLeft2AxisLabelColor"
        Me.btnLeft2AxisLabelColor.Size = New Drawing.Size(36, 24)
        Me.btnLeft2AxisLabelColor.TabIndex = 14
        Me.btnLeft2AxisLabelColor.UseVisualStyleBackColor = False
        ' 
        ' lblLeft2AxisLabelPreview
        ' 
        Me.lblLeft2AxisLabelPreview.BackColor = Drawing.Color.White
        Me.lblLeft2AxisLabelPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblLeft2AxisLabelPreview.Location = New Drawing.Point(204, 112)
        Me.lblLeft2AxisLabelPreview.Name = "lblLeft2AxisLabelPreview"
        Me.lblLeft2AxisLabelPreview.Size = New Drawing.Size(80, 24)
        Me.lblLeft2AxisLabelPreview.TabIndex = 15
        Me.lblLeft2AxisLabelPreview.Text = "25.0"
        Me.lblLeft2AxisLabelPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblRight2Tick
        ' 
        Me.lblRight2Tick.Location = New Drawing.Point(4, 144)
        Me.lblRight2Tick.Name = "lblRight2Tick"
        Me.lblRight2Tick.Size = New Drawing.Size(60, 22)
        Me.lblRight2Tick.TabIndex = 16
        Me.lblRight2Tick.Text = "Right 2 Y:"
        Me.lblRight2Tick.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' btnRight2AxisLabelFont
        ' 
        Me.btnRight2AxisLabelFont.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnRight2AxisLabelFont.FlatStyle = FlatStyle.Flat
        Me.btnRight2AxisLabelFont.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnRight2AxisLabelFont.Location = New Drawing.Point(70, 142)
        Me.btnRight2AxisLabelFont.Name = "btnRight2AxisLabelFont"
        Me.btnRight2AxisLabelFont.Size = New Drawing.Size(78, 26)
        Me.btnRight2AxisLabelFont.TabIndex = 17
        Me.btnRight2AxisLabelFont.Text = "Font..."
        Me.btnRight2AxisLabelFont.UseVisualStyleBackColor = False
        ' 
        ' btnRight2AxisLabelColor
        ' 
        Me.btnRight2AxisLabelColor.BackColor = Drawing.Color.FromArgb(CByte(204), CByte(102), CByte(0))
        Me.btnRight2AxisLabelColor.FlatAppearance.BorderColor = Drawing.Color.Gray
        Me.btnRight2AxisLabelColor.FlatStyle = FlatStyle.Flat
        Me.btnRight2AxisLabelColor.Location = New Drawing.Point(158, 142)
        Me.btnRight2AxisLabelColor.Name = "btnRight2AxisLabelColor"
        Me.btnRight2AxisLabelColor.Size = New Drawing.Size(36, 24)
        Me.btnRight2AxisLabelColor.TabIndex = 18
        Me.btnRight2AxisLabelColor.UseVisualStyleBackColor = False
        ' 
        ' lblRight2AxisLabelPreview
        ' 
        Me.lblRight2AxisLabelPreview.BackColor = Drawing.Color.White
        Me.lblRight2AxisLabelPreview.BorderStyle = BorderStyle.FixedSingle
        Me.lblRight2AxisLabelPreview.Location = New Drawing.Point(204, 142)
        Me.lblRight2AxisLabelPreview.Name = "lblRight2AxisLabelPreview"
        Me.lblRight2AxisLabelPreview.Size = New Drawing.Size(80, 24)
        Me.lblRight2AxisLabelPreview.TabIndex = 19
        Me.lblRight2AxisLabelPreview.Text = "10.0"
        Me.lblRight2AxisLabelPreview.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' lblTickNote
        ' 
        Me.lblTickNote.Font = New Drawing.Font("Segoe UI", 8F, Drawing.FontStyle.Italic)
        Me.lblTickNote.ForeColor = Drawing.Color.FromArgb(CByte(120), CByte(120), CByte(120))
        Me.lblTickNote.Location = New Drawing.Point(300, 24)
        Me.lblTickNote.Name = "lblTickNote"
        Me.lblTickNote.Size = New Drawing.Size(210, 40)
        Me.lblTickNote.TabIndex = 12
        Me.lblTickNote.Text = "Controls the font and color of the numbers along each axis."
        ' 
        ' lblTips
        ' 
        Me.lblTips.Font = New Drawing.Font("Segoe UI", 8.5F, Drawing.FontStyle.Italic)
        Me.lblTips.ForeColor = Drawing.Color.FromArgb(CByte(120), CByte(120), CByte(120))
        Me.lblTips.Location = New Drawing.Point(10, 524)
        Me.lblTips.Name = "lblTips"
        Me.lblTips.Size = New Drawing.Size(510, 36)
        Me.lblTips.TabIndex = 4
        Me.lblTips.Text = "Tip: Use the ""Parameters && Scaling"" tab to set individual series colors, axis ass" &
    "ignments, and Y-axis ranges."
        ' 
        ' tabParameters
        ' 
        Me.tabParameters.BackColor = Drawing.Color.WhiteSmoke
        Me.tabParameters.Controls.Add(Me.grpScaling)
        Me.tabParameters.Controls.Add(Me.grpParams)
        Me.tabParameters.Location = New Drawing.Point(4, 24)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Padding = New Padding(6)
        Me.tabParameters.Size = New Drawing.Size(542, 570)
        Me.tabParameters.TabIndex = 1
        Me.tabParameters.Text = "  Parameters and Scaling  "
        ' 
        ' grpScaling
        ' 
        Me.grpScaling.Controls.Add(Me.lblLeftScale)
        Me.grpScaling.Controls.Add(Me.chkLeftAutoScale)
        Me.grpScaling.Controls.Add(Me.lblLeftMin)
        Me.grpScaling.Controls.Add(Me.nudLeftMin)
        Me.grpScaling.Controls.Add(Me.lblLeftMax)
        Me.grpScaling.Controls.Add(Me.nudLeftMax)
        Me.grpScaling.Controls.Add(Me.lblRightScale)
        Me.grpScaling.Controls.Add(Me.chkRightAutoScale)
        Me.grpScaling.Controls.Add(Me.lblRightMin)
        Me.grpScaling.Controls.Add(Me.nudRightMin)
        Me.grpScaling.Controls.Add(Me.lblRightMax)
        Me.grpScaling.Controls.Add(Me.nudRightMax)
        Me.grpScaling.Controls.Add(Me.lblLeft2Scale)
        Me.grpScaling.Controls.Add(Me.chkLeft2AutoScale)
        Me.grpScaling.Controls.Add(Me.lblLeft2Min)
        Me.grpScaling.Controls.Add(Me.nudLeft2Min)
        Me.grpScaling.Controls.Add(Me.lblLeft2Max)
        Me.grpScaling.Controls.Add(Me.nudLeft2Max)
        Me.grpScaling.Controls.Add(Me.lblRight2Scale)
        Me.grpScaling.Controls.Add(Me.chkRight2AutoScale)
        Me.grpScaling.Controls.Add(Me.lblRight2Min)
        Me.grpScaling.Controls.Add(Me.nudRight2Min)
        Me.grpScaling.Controls.Add(Me.lblRight2Max)
        Me.grpScaling.Controls.Add(Me.nudRight2Max)
        Me.grpScaling.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpScaling.Location = New Drawing.Point(6, 6)
        Me.grpScaling.Name = "grpScaling"
        Me.grpScaling.Size = New Drawing.Size(520, 160)
        Me.grpScaling.TabIndex = 0
        Me.grpScaling.TabStop = False
        Me.grpScaling.Text = "Y-Axis Scaling"
        ' 
        ' lblLeftScale
        ' 
        Me.lblLeftScale.AutoSize = True
        Me.lblLeftScale.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold)
        Me.lblLeftScale.Location = New Drawing.Point(12, 24)
        Me.lblLeftScale.Name = "lblLeftScale"
        Me.lblLeftScale.Size = New Drawing.Size(59, 15)
        Me.lblLeftScale.TabIndex = 0
        Me.lblLeftScale.Text = "Left Axis:"
        ' 
        ' chkLeftAutoScale
        ' 
        Me.chkLeftAutoScale.AutoSize = True
        Me.chkLeftAutoScale.Checked = True
        Me.chkLeftAutoScale.CheckState = CheckState.Checked
        Me.chkLeftAutoScale.Location = New Drawing.Point(88, 23)
        Me.chkLeftAutoScale.Name = "chkLeftAutoScale"
        Me.chkLeftAutoScale.Size = New Drawing.Size(85, 19)
        Me.chkLeftAutoScale.TabIndex = 1
        Me.chkLeftAutoScale.Text = "Auto Scale"
        ' 
        ' lblLeftMin
        ' 
        Me.lblLeftMin.AutoSize = True
        Me.lblLeftMin.Location = New Drawing.Point(188, 24)
        Me.lblLeftMin.Name = "lblLeftMin"
        Me.lblLeftMin.Size = New Drawing.Size(31, 15)
        Me.lblLeftMin.TabIndex = 2
        Me.lblLeftMin.Text = "Min:"
        ' 
        ' nudLeftMin
        ' 
        Me.nudLeftMin.DecimalPlaces = 1
        Me.nudLeftMin.Enabled = False
        Me.nudLeftMin.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudLeftMin.Location = New Drawing.Point(225, 22)
        Me.nudLeftMin.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLeftMin.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLeftMin.Name = "nudLeftMin"
        Me.nudLeftMin.Size = New Drawing.Size(80, 22)
        Me.nudLeftMin.TabIndex = 3
        ' 
        ' lblLeftMax
        ' 
        Me.lblLeftMax.AutoSize = True
        Me.lblLeftMax.Location = New Drawing.Point(315, 24)
        Me.lblLeftMax.Name = "lblLeftMax"
        Me.lblLeftMax.Size = New Drawing.Size(34, 15)
        Me.lblLeftMax.TabIndex = 4
        Me.lblLeftMax.Text = "Max:"
        ' 
        ' nudLeftMax
        ' 
        Me.nudLeftMax.DecimalPlaces = 1
        Me.nudLeftMax.Enabled = False
        Me.nudLeftMax.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudLeftMax.Location = New Drawing.Point(348, 22)
        Me.nudLeftMax.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLeftMax.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLeftMax.Name = "nudLeftMax"
        Me.nudLeftMax.Size = New Drawing.Size(80, 22)
        Me.nudLeftMax.TabIndex = 5
        Me.nudLeftMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        ' 
        ' lblRightScale
        ' 
        Me.lblRightScale.AutoSize = True
        Me.lblRightScale.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold)
        Me.lblRightScale.Location = New Drawing.Point(5, 58)
        Me.lblRightScale.Name = "lblRightScale"
        Me.lblRightScale.Size = New Drawing.Size(66, 15)
        Me.lblRightScale.TabIndex = 6
        Me.lblRightScale.Text = "Right Axis:"
        ' 
        ' chkRightAutoScale
        ' 
        Me.chkRightAutoScale.AutoSize = True
        Me.chkRightAutoScale.Checked = True
        Me.chkRightAutoScale.CheckState = CheckState.Checked
        Me.chkRightAutoScale.Location = New Drawing.Point(88, 57)
        Me.chkRightAutoScale.Name = "chkRightAutoScale"
        Me.chkRightAutoScale.Size = New Drawing.Size(85, 19)
        Me.chkRightAutoScale.TabIndex = 7
        Me.chkRightAutoScale.Text = "Auto Scale"
        ' 
        ' lblRightMin
        ' 
        Me.lblRightMin.AutoSize = True
        Me.lblRightMin.Location = New Drawing.Point(188, 58)
        Me.lblRightMin.Name = "lblRightMin"
        Me.lblRightMin.Size = New Drawing.Size(31, 15)
        Me.lblRightMin.TabIndex = 8
        Me.lblRightMin.Text = "Min:"
        ' 
        ' nudRightMin
        ' 
        Me.nudRightMin.DecimalPlaces = 1
        Me.nudRightMin.Enabled = False
        Me.nudRightMin.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudRightMin.Location = New Drawing.Point(225, 56)
        Me.nudRightMin.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudRightMin.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudRightMin.Name = "nudRightMin"
        Me.nudRightMin.Size = New Drawing.Size(80, 22)
        Me.nudRightMin.TabIndex = 9
        ' 
        ' lblRightMax
        ' 
        Me.lblRightMax.AutoSize = True
        Me.lblRightMax.Location = New Drawing.Point(315, 58)
        Me.lblRightMax.Name = "lblRightMax"
        Me.lblRightMax.Size = New Drawing.Size(34, 15)
        Me.lblRightMax.TabIndex = 10
        Me.lblRightMax.Text = "Max:"
        ' 
        ' nudRightMax
        ' 
        Me.nudRightMax.DecimalPlaces = 1
        Me.nudRightMax.Enabled = False
        Me.nudRightMax.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudRightMax.Location = New Drawing.Point(348, 56)
        Me.nudRightMax.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudRightMax.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudRightMax.Name = "nudRightMax"
        Me.nudRightMax.Size = New Drawing.Size(80, 22)
        Me.nudRightMax.TabIndex = 11
        Me.nudRightMax.Value = New Decimal(New Integer() {100, 0, 0, 0})
        ' 
        ' lblLeft2Scale
        ' 
        Me.lblLeft2Scale.AutoSize = True
        Me.lblLeft2Scale.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold)
        Me.lblLeft2Scale.Location = New Drawing.Point(5, 92)
        Me.lblLeft2Scale.Name = "lblLeft2Scale"
        Me.lblLeft2Scale.Size = New Drawing.Size(69, 15)
        Me.lblLeft2Scale.TabIndex = 12
        Me.lblLeft2Scale.Text = "Left 2 Axis:"
        ' 
        ' chkLeft2AutoScale
        ' 
        Me.chkLeft2AutoScale.AutoSize = True
        Me.chkLeft2AutoScale.Checked = True
        Me.chkLeft2AutoScale.CheckState = CheckState.Checked
        Me.chkLeft2AutoScale.Location = New Drawing.Point(88, 91)
        Me.chkLeft2AutoScale.Name = "chkLeft2AutoScale"
        Me.chkLeft2AutoScale.Size = New Drawing.Size(85, 19)
        Me.chkLeft2AutoScale.TabIndex = 13
        Me.chkLeft2AutoScale.Text = "Auto Scale"
        ' 
        ' lblLeft2Min
        ' 
        Me.lblLeft2Min.AutoSize = True
        Me.lblLeft2Min.Location = New Drawing.Point(188, 92)
        Me.lblLeft2Min.Name = "lblLeft2Min"
        Me.lblLeft2Min.Size = New Drawing.Size(31, 15)
        Me.lblLeft2Min.TabIndex = 14
        Me.lblLeft2Min.Text = "Min:"
        ' 
        ' nudLeft2Min
        ' 
        Me.nudLeft2Min.DecimalPlaces = 1
        Me.nudLeft2Min.Enabled = False
        Me.nudLeft2Min.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudLeft2Min.Location = New Drawing.Point(225, 90)
        Me.nudLeft2Min.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLeft2Min.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLeft2Min.Name = "nudLeft2Min"
        Me.nudLeft2Min.Size = New Drawing.Size(80, 22)
        Me.nudLeft2Min.TabIndex = 15
        ' 
        ' lblLeft2Max
        ' 
        Me.lblLeft2Max.AutoSize = True
        Me.lblLeft2Max.Location = New Drawing.Point(315, 92)
        Me.lblLeft2Max.Name = "lblLeft2Max"
        Me.lblLeft2Max.Size = New Drawing.Size(34, 15)
        Me.lblLeft2Max.TabIndex = 16
        Me.lblLeft2Max.Text = "Max:"
        ' 
        ' nudLeft2Max
        ' 
        Me.nudLeft2Max.DecimalPlaces = 1
        Me.nudLeft2Max.Enabled = False
        Me.nudLeft2Max.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudLeft2Max.Location = New Drawing.Point(348, 90)
        Me.nudLeft2Max.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudLeft2Max.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudLeft2Max.Name = "nudLeft2Max"
        Me.nudLeft2Max.Size = New Drawing.Size(80, 22)
        Me.nudLeft2Max.TabIndex = 17
        Me.nudLeft2Max.Value = New Decimal(New Integer() {100, 0, 0, 0})
        ' 
        ' lblRight2Scale
        ' 
        Me.lblRight2Scale.AutoSize = True
        Me.lblRight2Scale.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold)
        Me.lblRight2Scale.Location = New Drawing.Point(5, 126)
        Me.lblRight2Scale.Name = "lblRight2Scale"
        Me.lblRight2Scale.Size = New Drawing.Size(76, 15)
        Me.lblRight2Scale.TabIndex = 18
        Me.lblRight2Scale.Text = "Right 2 Axis:"
        ' 
        ' chkRight2AutoScale
        ' 
        Me.chkRight2AutoScale.AutoSize = True
        Me.chkRight2AutoScale.Checked = True
        Me.chkRight2AutoScale.CheckState = CheckState.Checked
        Me.chkRight2AutoScale.Location = New Drawing.Point(88, 125)
        Me.chkRight2AutoScale.Name = "chkRight2AutoScale"
        Me.chkRight2AutoScale.Size = New Drawing.Size(85, 19)
        Me.chkRight2AutoScale.TabIndex = 19
        Me.chkRight2AutoScale.Text = "Auto Scale"
        ' 
        ' lblRight2Min
        ' 
        Me.lblRight2Min.AutoSize = True
        Me.lblRight2Min.Location = New Drawing.Point(188, 126)
        Me.lblRight2Min.Name = "lblRight2Min"
        Me.lblRight2Min.Size = New Drawing.Size(31, 15)
        Me.lblRight2Min.TabIndex = 20
        Me.lblRight2Min.Text = "Min:"
        ' 
        ' nudRight2Min
        ' 
        Me.nudRight2Min.DecimalPlaces = 1
        Me.nudRight2Min.Enabled = False
        Me.nudRight2Min.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudRight2Min.Location = New Drawing.Point(225, 124)
        Me.nudRight2Min.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudRight2Min.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudRight2Min.Name = "nudRight2Min"
        Me.nudRight2Min.Size = New Drawing.Size(80, 22)
        Me.nudRight2Min.TabIndex = 21
        ' 
        ' lblRight2Max
        ' 
        Me.lblRight2Max.AutoSize = True
        Me.lblRight2Max.Location = New Drawing.Point(315, 126)
        Me.lblRight2Max.Name = "lblRight2Max"
        Me.lblRight2Max.Size = New Drawing.Size(34, 15)
        Me.lblRight2Max.TabIndex = 22
        Me.lblRight2Max.Text = "Max:"
        ' 
        ' nudRight2Max
        ' 
        Me.nudRight2Max.DecimalPlaces = 1
        Me.nudRight2Max.Enabled = False
        Me.nudRight2Max.Font = New Drawing.Font("Segoe UI", 8F)
        Me.nudRight2Max.Location = New Drawing.Point(348, 124)
        Me.nudRight2Max.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudRight2Max.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudRight2Max.Name = "nudRight2Max"
        Me.nudRight2Max.Size = New Drawing.Size(80, 22)
        Me.nudRight2Max.TabIndex = 23
        Me.nudRight2Max.Value = New Decimal(New Integer() {100, 0, 0, 0})
        ' 
        ' grpParams
        ' 
        Me.grpParams.Controls.Add(Me.lblTheme)
        Me.grpParams.Controls.Add(Me.btnAllLeft)
        Me.grpParams.Controls.Add(Me.btnAllRight)
        Me.grpParams.Controls.Add(Me.btnShowAll)
        Me.grpParams.Controls.Add(Me.btnHideAll)
        Me.grpParams.Controls.Add(Me.lblClickHint)
        Me.grpParams.Controls.Add(Me.dgvParameters)
        Me.grpParams.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        Me.grpParams.Location = New Drawing.Point(6, 174)
        Me.grpParams.Name = "grpParams"
        Me.grpParams.Size = New Drawing.Size(520, 400)
        Me.grpParams.TabIndex = 1
        Me.grpParams.TabStop = False
        Me.grpParams.Text = "Parameter Series"
        ' 
        ' lblTheme
        ' 
        Me.lblTheme.AutoSize = True
        Me.lblTheme.Location = New Drawing.Point(12, 22)
        Me.lblTheme.Name = "lblTheme"
        Me.lblTheme.Size = New Drawing.Size(81, 15)
        Me.lblTheme.TabIndex = 0
        Me.lblTheme.Text = "Color Theme:"
        ' 
        ' btnAllLeft
        ' 
        Me.btnAllLeft.BackColor = Drawing.Color.FromArgb(CByte(230), CByte(240), CByte(255))
        Me.btnAllLeft.FlatStyle = FlatStyle.Flat
        Me.btnAllLeft.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnAllLeft.Location = New Drawing.Point(12, 46)
        Me.btnAllLeft.Name = "btnAllLeft"
        Me.btnAllLeft.Size = New Drawing.Size(78, 24)
        Me.btnAllLeft.TabIndex = 1
        Me.btnAllLeft.Text = "All > Left"
        Me.btnAllLeft.UseVisualStyleBackColor = False
        ' 
        ' btnAllRight
        ' 
        Me.btnAllRight.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(235), CByte(235))
        Me.btnAllRight.FlatStyle = FlatStyle.Flat
        Me.btnAllRight.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnAllRight.Location = New Drawing.Point(96, 46)
        Me.btnAllRight.Name = "btnAllRight"
        Me.btnAllRight.Size = New Drawing.Size(82, 24)
        Me.btnAllRight.TabIndex = 2
        Me.btnAllRight.Text = "All > Right"
        Me.btnAllRight.UseVisualStyleBackColor = False
        ' 
        ' btnShowAll
        ' 
        Me.btnShowAll.BackColor = Drawing.Color.FromArgb(CByte(232), CByte(245), CByte(233))
        Me.btnShowAll.FlatStyle = FlatStyle.Flat
        Me.btnShowAll.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnShowAll.Location = New Drawing.Point(192, 46)
        Me.btnShowAll.Name = "btnShowAll"
        Me.btnShowAll.Size = New Drawing.Size(68, 24)
        Me.btnShowAll.TabIndex = 3
        Me.btnShowAll.Text = "Show All"
        Me.btnShowAll.UseVisualStyleBackColor = False
        ' 
        ' btnHideAll
        ' 
        Me.btnHideAll.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(235), CByte(235))
        Me.btnHideAll.FlatStyle = FlatStyle.Flat
        Me.btnHideAll.Font = New Drawing.Font("Segoe UI", 8F)
        Me.btnHideAll.Location = New Drawing.Point(266, 46)
        Me.btnHideAll.Name = "btnHideAll"
        Me.btnHideAll.Size = New Drawing.Size(68, 24)
        Me.btnHideAll.TabIndex = 4
        Me.btnHideAll.Text = "Hide All"
        Me.btnHideAll.UseVisualStyleBackColor = False
        ' 
        ' lblClickHint
        ' 
        Me.lblClickHint.AutoSize = True
        Me.lblClickHint.Font = New Drawing.Font("Segoe UI", 7.5F, Drawing.FontStyle.Italic)
        Me.lblClickHint.ForeColor = Drawing.Color.Gray
        Me.lblClickHint.Location = New Drawing.Point(346, 49)
        Me.lblClickHint.Name = "lblClickHint"
        Me.lblClickHint.Size = New Drawing.Size(150, 12)
        Me.lblClickHint.TabIndex = 5
        Me.lblClickHint.Text = "(Click a color swatch to change it)"
        ' 
        ' dgvParameters
        ' 
        Me.dgvParameters.AllowUserToAddRows = False
        Me.dgvParameters.AllowUserToDeleteRows = False
        Me.dgvParameters.AllowUserToResizeRows = False
        Me.dgvParameters.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvParameters.BackgroundColor = Drawing.Color.White
        DataGridViewCellStyle1.BackColor = Drawing.Color.FromArgb(CByte(240), CByte(240), CByte(240))
        DataGridViewCellStyle1.Font = New Drawing.Font("Segoe UI", 9F, Drawing.FontStyle.Bold)
        Me.dgvParameters.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParameters.Columns.AddRange(New DataGridViewColumn() {Me.colVisible, Me.colColor, Me.colName, Me.colAxis, Me.colInternalName})
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = SystemColors.Window
        DataGridViewCellStyle2.Font = New Drawing.Font("Segoe UI", 9F)
        DataGridViewCellStyle2.ForeColor = Drawing.Color.FromArgb(CByte(50), CByte(50), CByte(50))
        DataGridViewCellStyle2.SelectionBackColor = Drawing.Color.FromArgb(CByte(220), CByte(235), CByte(252))
        DataGridViewCellStyle2.SelectionForeColor = Drawing.Color.Black
        DataGridViewCellStyle2.WrapMode = DataGridViewTriState.False
        Me.dgvParameters.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvParameters.GridColor = Drawing.Color.FromArgb(CByte(220), CByte(220), CByte(220))
        Me.dgvParameters.Location = New Drawing.Point(12, 74)
        Me.dgvParameters.Name = "dgvParameters"
        Me.dgvParameters.RowHeadersVisible = False
        Me.dgvParameters.RowTemplate.Height = 26
        Me.dgvParameters.SelectionMode = DataGridViewSelectionMode.CellSelect
        Me.dgvParameters.Size = New Drawing.Size(496, 315)
        Me.dgvParameters.TabIndex = 6
        ' 
        ' colVisible
        ' 
        Me.colVisible.FillWeight = 8F
        Me.colVisible.HeaderText = "Show"
        Me.colVisible.MinimumWidth = 42
        Me.colVisible.Name = "colVisible"
        ' 
        ' colColor
        ' 
        Me.colColor.FillWeight = 10F
        Me.colColor.HeaderText = "Color"
        Me.colColor.MinimumWidth = 50
        Me.colColor.Name = "colColor"
        Me.colColor.ReadOnly = True
        ' 
        ' colName
        ' 
        Me.colName.FillWeight = 55F
        Me.colName.HeaderText = "Parameter"
        Me.colName.Name = "colName"
        Me.colName.ReadOnly = True
        ' 
        ' colAxis
        ' 
        Me.colAxis.FillWeight = 22F
        Me.colAxis.FlatStyle = FlatStyle.Flat
        Me.colAxis.HeaderText = "Y-Axis"
        Me.colAxis.Items.AddRange(New Object() {"Left", "Right", "Left 2", "Right 2"})
        Me.colAxis.Name = "colAxis"
        ' 
        ' colInternalName
        ' 
        Me.colInternalName.HeaderText = "InternalName"
        Me.colInternalName.Name = "colInternalName"
        Me.colInternalName.ReadOnly = True
        Me.colInternalName.Visible = False
        ' 
        ' btnOK
        ' 
        Me.btnOK.BackColor = Drawing.Color.FromArgb(CByte(227), CByte(242), CByte(253))
        Me.btnOK.FlatStyle = FlatStyle.Flat
        Me.btnOK.Location = New Drawing.Point(396, 663)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New Drawing.Size(75, 32)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = False
        ' 
        ' btnCancel
        ' 
        Me.btnCancel.BackColor = Drawing.Color.FromArgb(CByte(245), CByte(245), CByte(245))
        Me.btnCancel.FlatStyle = FlatStyle.Flat
        Me.btnCancel.Location = New Drawing.Point(477, 663)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New Drawing.Size(75, 32)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        ' 
        ' btnApply
        ' 
        Me.btnApply.BackColor = Drawing.Color.FromArgb(CByte(232), CByte(245), CByte(233))
        Me.btnApply.FlatStyle = FlatStyle.Flat
        Me.btnApply.Location = New Drawing.Point(310, 663)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New Drawing.Size(80, 32)
        Me.btnApply.TabIndex = 2
        Me.btnApply.Text = "Apply"
        Me.btnApply.UseVisualStyleBackColor = False
        ' 
        ' btnReset
        ' 
        Me.btnReset.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(243), CByte(224))
        Me.btnReset.FlatStyle = FlatStyle.Flat
        Me.btnReset.Location = New Drawing.Point(10, 663)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New Drawing.Size(110, 32)
        Me.btnReset.TabIndex = 1
        Me.btnReset.Text = "Reset Defaults"
        Me.btnReset.UseVisualStyleBackColor = False
        ' 
        ' ChartCustomizationDialog
        ' 
        Me.AcceptButton = Me.btnOK
        Me.BackColor = Drawing.Color.WhiteSmoke
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New Drawing.Size(564, 709)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Font = New Drawing.Font("Segoe UI", 9F)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New Drawing.Size(560, 728)
        Me.Name = "ChartCustomizationDialog"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Chart Customization"
        Me.tabControl.ResumeLayout(False)
        Me.tabAppearance.ResumeLayout(False)
        Me.grpTitle.ResumeLayout(False)
        Me.grpTitle.PerformLayout()
        Me.grpAxes.ResumeLayout(False)
        Me.grpAxes.PerformLayout()
        Me.grpAppearance.ResumeLayout(False)
        Me.grpAppearance.PerformLayout()
        CType(Me.nudLineThickness, ISupportInitialize).EndInit()
        Me.grpTickLabels.ResumeLayout(False)
        Me.tabParameters.ResumeLayout(False)
        Me.grpScaling.ResumeLayout(False)
        Me.grpScaling.PerformLayout()
        CType(Me.nudLeftMin, ISupportInitialize).EndInit()
        CType(Me.nudLeftMax, ISupportInitialize).EndInit()
        CType(Me.nudRightMin, ISupportInitialize).EndInit()
        CType(Me.nudRightMax, ISupportInitialize).EndInit()
        CType(Me.nudLeft2Min, ISupportInitialize).EndInit()
        CType(Me.nudLeft2Max, ISupportInitialize).EndInit()
        CType(Me.nudRight2Min, ISupportInitialize).EndInit()
        CType(Me.nudRight2Max, ISupportInitialize).EndInit()
        Me.grpParams.ResumeLayout(False)
        Me.grpParams.PerformLayout()
        CType(Me.dgvParameters, ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub

End Class
