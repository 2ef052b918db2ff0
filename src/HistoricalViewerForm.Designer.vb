Partial Class HistoricalViewerForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.dtpStartDate = New System.Windows.Forms.DateTimePicker()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.dtpEndDate = New System.Windows.Forms.DateTimePicker()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.lstSessions = New System.Windows.Forms.ListBox()
        Me.btnFilterSessions = New System.Windows.Forms.Button()
        Me.btnManageSessions = New System.Windows.Forms.Button()
        Me.lblFilterStatus = New System.Windows.Forms.Label()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.cboFrequency = New System.Windows.Forms.ComboBox()
        Me.lblSeries = New System.Windows.Forms.Label()
        Me.chkListSeries = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnExportPDF = New System.Windows.Forms.Button()
        Me.btnChartSettings = New System.Windows.Forms.Button()
        Me.lblSettingsHint = New System.Windows.Forms.Label()
        Me.legend = New System.Windows.Forms.Label()
        Me.chkTrendRunsOnly = New System.Windows.Forms.CheckBox()
        Me.btnLoadIntoLiveChart = New System.Windows.Forms.Button()
        Me.btnCompareTrends = New System.Windows.Forms.Button()
        Me.btnAnalyticsReport = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabChart = New System.Windows.Forms.TabPage()
        Me.pnlChartArea = New System.Windows.Forms.Panel()
        Me.lblChartPlaceholder = New System.Windows.Forms.Label()
        Me.pnlViewportArea = New System.Windows.Forms.Panel()
        Me.lblViewportPlaceholder = New System.Windows.Forms.Label()
        Me.pnlChartLegend = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnZoomIn = New System.Windows.Forms.Button()
        Me.btnZoomOut = New System.Windows.Forms.Button()
        Me.btnResetZoom = New System.Windows.Forms.Button()
        Me.lblRecordCount = New System.Windows.Forms.Label()
        Me.lblMousePos = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.tabAnalytics = New System.Windows.Forms.TabPage()
        Me.pnlAnalyticsSummary = New System.Windows.Forms.Panel()
        Me.lblAnalyticsTitle = New System.Windows.Forms.Label()
        Me.lblAnalyticsSessionInfo = New System.Windows.Forms.Label()
        Me.pnlMetricCards = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnRunAnalytics = New System.Windows.Forms.Button()
        Me.btnExportAnalyticsCSV = New System.Windows.Forms.Button()
        Me.lblZoneMetricsHeader = New System.Windows.Forms.Label()
        Me.dgvZoneMetrics = New System.Windows.Forms.DataGridView()
        Me.lblStepMetricsHeader = New System.Windows.Forms.Label()
        Me.dgvStepMetrics = New System.Windows.Forms.DataGridView()
        Me.pnlAnalyticsFooter = New System.Windows.Forms.Panel()
        Me.lblAnalyticsWarnings = New System.Windows.Forms.Label()
        Me.ImportBtn = New System.Windows.Forms.Button()
        Me.tabMain.SuspendLayout()
        Me.tabChart.SuspendLayout()
        Me.pnlChartArea.SuspendLayout()
        Me.pnlViewportArea.SuspendLayout()
        Me.tabAnalytics.SuspendLayout()
        Me.pnlAnalyticsSummary.SuspendLayout()
        CType(Me.dgvZoneMetrics, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvStepMetrics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlAnalyticsFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblStart
        '
        Me.lblStart.AutoSize = True
        Me.lblStart.Location = New System.Drawing.Point(14, 14)
        Me.lblStart.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(61, 15)
        Me.lblStart.TabIndex = 0
        Me.lblStart.Text = "Start Date:"
        '
        'dtpStartDate
        '
        Me.dtpStartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpStartDate.Location = New System.Drawing.Point(14, 35)
        Me.dtpStartDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpStartDate.Name = "dtpStartDate"
        Me.dtpStartDate.Size = New System.Drawing.Size(233, 23)
        Me.dtpStartDate.TabIndex = 1
        '
        'lblEnd
        '
        Me.lblEnd.AutoSize = True
        Me.lblEnd.Location = New System.Drawing.Point(14, 67)
        Me.lblEnd.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(57, 15)
        Me.lblEnd.TabIndex = 2
        Me.lblEnd.Text = "End Date:"
        '
        'dtpEndDate
        '
        Me.dtpEndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpEndDate.Location = New System.Drawing.Point(14, 88)
        Me.dtpEndDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dtpEndDate.Name = "dtpEndDate"
        Me.dtpEndDate.Size = New System.Drawing.Size(233, 23)
        Me.dtpEndDate.TabIndex = 3
        '
        'lblSession
        '
        Me.lblSession.AutoSize = True
        Me.lblSession.Location = New System.Drawing.Point(14, 128)
        Me.lblSession.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(54, 15)
        Me.lblSession.TabIndex = 4
        Me.lblSession.Text = "Sessions:"
        '
        'lstSessions
        '
        Me.lstSessions.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.lstSessions.ItemHeight = 18
        Me.lstSessions.Location = New System.Drawing.Point(14, 149)
        Me.lstSessions.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.lstSessions.Name = "lstSessions"
        Me.lstSessions.Size = New System.Drawing.Size(233, 148)
        Me.lstSessions.TabIndex = 5
        '
        'btnFilterSessions
        '
        Me.btnFilterSessions.Location = New System.Drawing.Point(14, 310)
        Me.btnFilterSessions.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnFilterSessions.Name = "btnFilterSessions"
        Me.btnFilterSessions.Size = New System.Drawing.Size(111, 29)
        Me.btnFilterSessions.TabIndex = 6
        Me.btnFilterSessions.Text = "Filter Sessions"
        Me.btnFilterSessions.UseVisualStyleBackColor = True
        '
        'btnManageSessions
        '
        Me.btnManageSessions.Location = New System.Drawing.Point(131, 310)
        Me.btnManageSessions.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnManageSessions.Name = "btnManageSessions"
        Me.btnManageSessions.Size = New System.Drawing.Size(117, 29)
        Me.btnManageSessions.TabIndex = 7
        Me.btnManageSessions.Text = "Manage Sessions"
        Me.btnManageSessions.UseVisualStyleBackColor = True
        '
        'lblFilterStatus
        '
        Me.lblFilterStatus.AutoSize = True
        Me.lblFilterStatus.ForeColor = System.Drawing.Color.Blue
        Me.lblFilterStatus.Location = New System.Drawing.Point(14, 343)
        Me.lblFilterStatus.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFilterStatus.Name = "lblFilterStatus"
        Me.lblFilterStatus.Size = New System.Drawing.Size(0, 15)
        Me.lblFilterStatus.TabIndex = 8
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Location = New System.Drawing.Point(14, 368)
        Me.lblFrequency.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(62, 15)
        Me.lblFrequency.TabIndex = 9
        Me.lblFrequency.Text = "Data Type:"
        '
        'cboFrequency
        '
        Me.cboFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrequency.FormattingEnabled = True
        Me.cboFrequency.Items.AddRange(New Object() {"Chart", "DataLog"})
        Me.cboFrequency.Location = New System.Drawing.Point(14, 389)
        Me.cboFrequency.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cboFrequency.Name = "cboFrequency"
        Me.cboFrequency.Size = New System.Drawing.Size(233, 23)
        Me.cboFrequency.TabIndex = 10
        '
        'lblSeries
        '
        Me.lblSeries.AutoSize = True
        Me.lblSeries.Location = New System.Drawing.Point(14, 429)
        Me.lblSeries.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSeries.Name = "lblSeries"
        Me.lblSeries.Size = New System.Drawing.Size(69, 15)
        Me.lblSeries.TabIndex = 11
        Me.lblSeries.Text = "Parameters:"
        '
        'chkListSeries
        '
        Me.chkListSeries.CheckOnClick = True
        Me.chkListSeries.Location = New System.Drawing.Point(14, 450)
        Me.chkListSeries.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkListSeries.Name = "chkListSeries"
        Me.chkListSeries.Size = New System.Drawing.Size(233, 202)
        Me.chkListSeries.TabIndex = 12
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(14, 669)
        Me.btnSelectAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(111, 29)
        Me.btnSelectAll.TabIndex = 13
        Me.btnSelectAll.Text = "Select All"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Location = New System.Drawing.Point(131, 669)
        Me.btnDeselectAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Size = New System.Drawing.Size(117, 29)
        Me.btnDeselectAll.TabIndex = 14
        Me.btnDeselectAll.Text = "Deselect All"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        '
        'btnLoadData
        '
        Me.btnLoadData.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnLoadData.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLoadData.ForeColor = System.Drawing.Color.White
        Me.btnLoadData.Location = New System.Drawing.Point(14, 710)
        Me.btnLoadData.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(233, 37)
        Me.btnLoadData.TabIndex = 15
        Me.btnLoadData.Text = "Load Data"
        Me.btnLoadData.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(14, 756)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(111, 29)
        Me.btnExport.TabIndex = 16
        Me.btnExport.Text = "Export CSV"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'btnExportPDF
        '
        Me.btnExportPDF.Location = New System.Drawing.Point(131, 756)
        Me.btnExportPDF.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExportPDF.Name = "btnExportPDF"
        Me.btnExportPDF.Size = New System.Drawing.Size(117, 29)
        Me.btnExportPDF.TabIndex = 17
        Me.btnExportPDF.Text = "Export PDF"
        Me.btnExportPDF.UseVisualStyleBackColor = True
        '
        'btnChartSettings
        '
        Me.btnChartSettings.Location = New System.Drawing.Point(14, 793)
        Me.btnChartSettings.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnChartSettings.Name = "btnChartSettings"
        Me.btnChartSettings.Size = New System.Drawing.Size(233, 29)
        Me.btnChartSettings.TabIndex = 19
        Me.btnChartSettings.Text = "Chart Settings"
        Me.btnChartSettings.UseVisualStyleBackColor = True
        '
        'lblSettingsHint
        '
        Me.lblSettingsHint.AutoSize = True
        Me.lblSettingsHint.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblSettingsHint.ForeColor = System.Drawing.Color.Gray
        Me.lblSettingsHint.Location = New System.Drawing.Point(14, 830)
        Me.lblSettingsHint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSettingsHint.Name = "lblSettingsHint"
        Me.lblSettingsHint.Size = New System.Drawing.Size(190, 13)
        Me.lblSettingsHint.TabIndex = 21
        Me.lblSettingsHint.Text = "Chart Settings: titles, colors, scaling"
        '
        'legend
        '
        Me.legend.AutoSize = True
        Me.legend.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.legend.ForeColor = System.Drawing.Color.Gray
        Me.legend.Location = New System.Drawing.Point(14, 853)
        Me.legend.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.legend.Name = "legend"
        Me.legend.Size = New System.Drawing.Size(235, 13)
        Me.legend.TabIndex = 22
        Me.legend.Text = "● White=Log  ● Green=Trend  ● Pink=Empty"
        '
        'chkTrendRunsOnly
        '
        Me.chkTrendRunsOnly.AutoSize = True
        Me.chkTrendRunsOnly.Location = New System.Drawing.Point(14, 875)
        Me.chkTrendRunsOnly.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkTrendRunsOnly.Name = "chkTrendRunsOnly"
        Me.chkTrendRunsOnly.Size = New System.Drawing.Size(113, 19)
        Me.chkTrendRunsOnly.TabIndex = 32
        Me.chkTrendRunsOnly.Text = "Trend Runs Only"
        Me.chkTrendRunsOnly.UseVisualStyleBackColor = True
        '
        'btnLoadIntoLiveChart
        '
        Me.btnLoadIntoLiveChart.Location = New System.Drawing.Point(14, 942)
        Me.btnLoadIntoLiveChart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnLoadIntoLiveChart.Name = "btnLoadIntoLiveChart"
        Me.btnLoadIntoLiveChart.Size = New System.Drawing.Size(111, 29)
        Me.btnLoadIntoLiveChart.TabIndex = 34
        Me.btnLoadIntoLiveChart.Text = "→ Live Chart"
        Me.btnLoadIntoLiveChart.UseVisualStyleBackColor = True
        '
        'btnCompareTrends
        '
        Me.btnCompareTrends.Location = New System.Drawing.Point(131, 942)
        Me.btnCompareTrends.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnCompareTrends.Name = "btnCompareTrends"
        Me.btnCompareTrends.Size = New System.Drawing.Size(117, 29)
        Me.btnCompareTrends.TabIndex = 35
        Me.btnCompareTrends.Text = "Compare Trends"
        Me.btnCompareTrends.UseVisualStyleBackColor = True
        '
        'btnAnalyticsReport
        '
        Me.btnAnalyticsReport.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnAnalyticsReport.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(65, Byte), Integer))
        Me.btnAnalyticsReport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAnalyticsReport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnAnalyticsReport.ForeColor = System.Drawing.Color.White
        Me.btnAnalyticsReport.Location = New System.Drawing.Point(14, 902)
        Me.btnAnalyticsReport.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnAnalyticsReport.Name = "btnAnalyticsReport"
        Me.btnAnalyticsReport.Size = New System.Drawing.Size(233, 32)
        Me.btnAnalyticsReport.TabIndex = 33
        Me.btnAnalyticsReport.Text = "📊 Analytics Report"
        Me.btnAnalyticsReport.UseVisualStyleBackColor = False
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tabChart)
        Me.tabMain.Controls.Add(Me.tabAnalytics)
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tabMain.Location = New System.Drawing.Point(271, 14)
        Me.tabMain.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1447, 1033)
        Me.tabMain.TabIndex = 40
        '
        'tabChart
        '
        Me.tabChart.BackColor = System.Drawing.Color.White
        Me.tabChart.Controls.Add(Me.pnlChartArea)
        Me.tabChart.Controls.Add(Me.pnlViewportArea)
        Me.tabChart.Controls.Add(Me.pnlChartLegend)
        Me.tabChart.Controls.Add(Me.btnZoomIn)
        Me.tabChart.Controls.Add(Me.btnZoomOut)
        Me.tabChart.Controls.Add(Me.btnResetZoom)
        Me.tabChart.Controls.Add(Me.lblRecordCount)
        Me.tabChart.Controls.Add(Me.lblMousePos)
        Me.tabChart.Controls.Add(Me.lblInstructions)
        Me.tabChart.Controls.Add(Me.lblWarning)
        Me.tabChart.Location = New System.Drawing.Point(4, 26)
        Me.tabChart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabChart.Name = "tabChart"
        Me.tabChart.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabChart.Size = New System.Drawing.Size(1439, 1003)
        Me.tabChart.TabIndex = 0
        Me.tabChart.Text = "  Chart  "
        Me.tabChart.UseVisualStyleBackColor = True
        '
        'pnlChartArea
        '
        Me.pnlChartArea.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlChartArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChartArea.Controls.Add(Me.lblChartPlaceholder)
        Me.pnlChartArea.Location = New System.Drawing.Point(0, 0)
        Me.pnlChartArea.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlChartArea.Name = "pnlChartArea"
        Me.pnlChartArea.Size = New System.Drawing.Size(1435, 830)
        Me.pnlChartArea.TabIndex = 23
        '
        'lblChartPlaceholder
        '
        Me.lblChartPlaceholder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblChartPlaceholder.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Italic)
        Me.lblChartPlaceholder.ForeColor = System.Drawing.Color.Gray
        Me.lblChartPlaceholder.Location = New System.Drawing.Point(0, 0)
        Me.lblChartPlaceholder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChartPlaceholder.Name = "lblChartPlaceholder"
        Me.lblChartPlaceholder.Size = New System.Drawing.Size(1433, 828)
        Me.lblChartPlaceholder.TabIndex = 0
        Me.lblChartPlaceholder.Text = "[Chart Area — WinChartViewer rendered at runtime]"
        Me.lblChartPlaceholder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlViewportArea
        '
        Me.pnlViewportArea.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlViewportArea.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlViewportArea.Controls.Add(Me.lblViewportPlaceholder)
        Me.pnlViewportArea.Location = New System.Drawing.Point(0, 837)
        Me.pnlViewportArea.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlViewportArea.Name = "pnlViewportArea"
        Me.pnlViewportArea.Size = New System.Drawing.Size(1435, 92)
        Me.pnlViewportArea.TabIndex = 24
        '
        'lblViewportPlaceholder
        '
        Me.lblViewportPlaceholder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblViewportPlaceholder.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.lblViewportPlaceholder.ForeColor = System.Drawing.Color.Gray
        Me.lblViewportPlaceholder.Location = New System.Drawing.Point(0, 0)
        Me.lblViewportPlaceholder.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblViewportPlaceholder.Name = "lblViewportPlaceholder"
        Me.lblViewportPlaceholder.Size = New System.Drawing.Size(1433, 90)
        Me.lblViewportPlaceholder.TabIndex = 0
        Me.lblViewportPlaceholder.Text = "[Viewport — WinViewPortControl rendered at runtime]"
        Me.lblViewportPlaceholder.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlChartLegend
        '
        Me.pnlChartLegend.AutoScroll = True
        Me.pnlChartLegend.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pnlChartLegend.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlChartLegend.Location = New System.Drawing.Point(0, 812)
        Me.pnlChartLegend.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlChartLegend.Name = "pnlChartLegend"
        Me.pnlChartLegend.Size = New System.Drawing.Size(1435, 115)
        Me.pnlChartLegend.TabIndex = 36
        '
        'btnZoomIn
        '
        Me.btnZoomIn.Location = New System.Drawing.Point(0, 937)
        Me.btnZoomIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnZoomIn.Name = "btnZoomIn"
        Me.btnZoomIn.Size = New System.Drawing.Size(88, 29)
        Me.btnZoomIn.TabIndex = 25
        Me.btnZoomIn.Text = "Zoom In"
        Me.btnZoomIn.UseVisualStyleBackColor = True
        '
        'btnZoomOut
        '
        Me.btnZoomOut.Location = New System.Drawing.Point(93, 937)
        Me.btnZoomOut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnZoomOut.Name = "btnZoomOut"
        Me.btnZoomOut.Size = New System.Drawing.Size(88, 29)
        Me.btnZoomOut.TabIndex = 26
        Me.btnZoomOut.Text = "Zoom Out"
        Me.btnZoomOut.UseVisualStyleBackColor = True
        '
        'btnResetZoom
        '
        Me.btnResetZoom.Location = New System.Drawing.Point(187, 937)
        Me.btnResetZoom.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnResetZoom.Name = "btnResetZoom"
        Me.btnResetZoom.Size = New System.Drawing.Size(93, 29)
        Me.btnResetZoom.TabIndex = 27
        Me.btnResetZoom.Text = "Reset Zoom"
        Me.btnResetZoom.UseVisualStyleBackColor = True
        '
        'lblRecordCount
        '
        Me.lblRecordCount.AutoSize = True
        Me.lblRecordCount.Location = New System.Drawing.Point(327, 943)
        Me.lblRecordCount.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRecordCount.Name = "lblRecordCount"
        Me.lblRecordCount.Size = New System.Drawing.Size(0, 17)
        Me.lblRecordCount.TabIndex = 28
        '
        'lblMousePos
        '
        Me.lblMousePos.AutoSize = True
        Me.lblMousePos.Location = New System.Drawing.Point(583, 943)
        Me.lblMousePos.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMousePos.Name = "lblMousePos"
        Me.lblMousePos.Size = New System.Drawing.Size(0, 17)
        Me.lblMousePos.TabIndex = 29
        '
        'lblInstructions
        '
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.ForeColor = System.Drawing.Color.Gray
        Me.lblInstructions.Location = New System.Drawing.Point(6, 975)
        Me.lblInstructions.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(341, 17)
        Me.lblInstructions.TabIndex = 30
        Me.lblInstructions.Text = "Mouse wheel to zoom, drag to pan, double-click to reset"
        '
        'lblWarning
        '
        Me.lblWarning.AutoSize = True
        Me.lblWarning.ForeColor = System.Drawing.Color.Red
        Me.lblWarning.Location = New System.Drawing.Point(0, 972)
        Me.lblWarning.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.Size = New System.Drawing.Size(0, 17)
        Me.lblWarning.TabIndex = 31
        Me.lblWarning.Visible = False
        '
        'tabAnalytics
        '
        Me.tabAnalytics.AutoScroll = True
        Me.tabAnalytics.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(249, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.tabAnalytics.Controls.Add(Me.pnlAnalyticsSummary)
        Me.tabAnalytics.Controls.Add(Me.pnlMetricCards)
        Me.tabAnalytics.Controls.Add(Me.btnRunAnalytics)
        Me.tabAnalytics.Controls.Add(Me.btnExportAnalyticsCSV)
        Me.tabAnalytics.Controls.Add(Me.lblZoneMetricsHeader)
        Me.tabAnalytics.Controls.Add(Me.dgvZoneMetrics)
        Me.tabAnalytics.Controls.Add(Me.lblStepMetricsHeader)
        Me.tabAnalytics.Controls.Add(Me.dgvStepMetrics)
        Me.tabAnalytics.Controls.Add(Me.pnlAnalyticsFooter)
        Me.tabAnalytics.Location = New System.Drawing.Point(4, 26)
        Me.tabAnalytics.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.tabAnalytics.Name = "tabAnalytics"
        Me.tabAnalytics.Padding = New System.Windows.Forms.Padding(7)
        Me.tabAnalytics.Size = New System.Drawing.Size(1439, 1003)
        Me.tabAnalytics.TabIndex = 1
        Me.tabAnalytics.Text = "  Analytics Report  "
        '
        'pnlAnalyticsSummary
        '
        Me.pnlAnalyticsSummary.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.pnlAnalyticsSummary.Controls.Add(Me.lblAnalyticsTitle)
        Me.pnlAnalyticsSummary.Controls.Add(Me.lblAnalyticsSessionInfo)
        Me.pnlAnalyticsSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlAnalyticsSummary.Location = New System.Drawing.Point(7, 7)
        Me.pnlAnalyticsSummary.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlAnalyticsSummary.Name = "pnlAnalyticsSummary"
        Me.pnlAnalyticsSummary.Padding = New System.Windows.Forms.Padding(14, 9, 14, 9)
        Me.pnlAnalyticsSummary.Size = New System.Drawing.Size(1425, 69)
        Me.pnlAnalyticsSummary.TabIndex = 0
        '
        'lblAnalyticsTitle
        '
        Me.lblAnalyticsTitle.AutoSize = True
        Me.lblAnalyticsTitle.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lblAnalyticsTitle.ForeColor = System.Drawing.Color.White
        Me.lblAnalyticsTitle.Location = New System.Drawing.Point(14, 7)
        Me.lblAnalyticsTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnalyticsTitle.Name = "lblAnalyticsTitle"
        Me.lblAnalyticsTitle.Size = New System.Drawing.Size(209, 25)
        Me.lblAnalyticsTitle.TabIndex = 0
        Me.lblAnalyticsTitle.Text = "Oven Analytics Report"
        '
        'lblAnalyticsSessionInfo
        '
        Me.lblAnalyticsSessionInfo.AutoSize = True
        Me.lblAnalyticsSessionInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblAnalyticsSessionInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.lblAnalyticsSessionInfo.Location = New System.Drawing.Point(14, 39)
        Me.lblAnalyticsSessionInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnalyticsSessionInfo.Name = "lblAnalyticsSessionInfo"
        Me.lblAnalyticsSessionInfo.Size = New System.Drawing.Size(340, 15)
        Me.lblAnalyticsSessionInfo.TabIndex = 1
        Me.lblAnalyticsSessionInfo.Text = "Select a session and click 'Run Analytics' to generate the report."
        '
        'pnlMetricCards
        '
        Me.pnlMetricCards.BackColor = System.Drawing.Color.Transparent
        Me.pnlMetricCards.Location = New System.Drawing.Point(7, 78)
        Me.pnlMetricCards.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlMetricCards.Name = "pnlMetricCards"
        Me.pnlMetricCards.Size = New System.Drawing.Size(1418, 231)
        Me.pnlMetricCards.TabIndex = 1
        '
        'btnRunAnalytics
        '
        Me.btnRunAnalytics.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.btnRunAnalytics.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.btnRunAnalytics.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRunAnalytics.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.btnRunAnalytics.ForeColor = System.Drawing.Color.White
        Me.btnRunAnalytics.Location = New System.Drawing.Point(7, 317)
        Me.btnRunAnalytics.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnRunAnalytics.Name = "btnRunAnalytics"
        Me.btnRunAnalytics.Size = New System.Drawing.Size(187, 35)
        Me.btnRunAnalytics.TabIndex = 50
        Me.btnRunAnalytics.Text = "Run Analytics"
        Me.btnRunAnalytics.UseVisualStyleBackColor = False
        '
        'btnExportAnalyticsCSV
        '
        Me.btnExportAnalyticsCSV.Enabled = False
        Me.btnExportAnalyticsCSV.Location = New System.Drawing.Point(204, 317)
        Me.btnExportAnalyticsCSV.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExportAnalyticsCSV.Name = "btnExportAnalyticsCSV"
        Me.btnExportAnalyticsCSV.Size = New System.Drawing.Size(152, 35)
        Me.btnExportAnalyticsCSV.TabIndex = 51
        Me.btnExportAnalyticsCSV.Text = "Export to CSV"
        Me.btnExportAnalyticsCSV.UseVisualStyleBackColor = True
        '
        'lblZoneMetricsHeader
        '
        Me.lblZoneMetricsHeader.AutoSize = True
        Me.lblZoneMetricsHeader.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblZoneMetricsHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblZoneMetricsHeader.Location = New System.Drawing.Point(7, 362)
        Me.lblZoneMetricsHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblZoneMetricsHeader.Name = "lblZoneMetricsHeader"
        Me.lblZoneMetricsHeader.Size = New System.Drawing.Size(193, 19)
        Me.lblZoneMetricsHeader.TabIndex = 54
        Me.lblZoneMetricsHeader.Text = "Per-Zone Session Overview"
        '
        'dgvZoneMetrics
        '
        Me.dgvZoneMetrics.AllowUserToAddRows = False
        Me.dgvZoneMetrics.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.dgvZoneMetrics.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvZoneMetrics.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvZoneMetrics.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.Color.Black
        Me.dgvZoneMetrics.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvZoneMetrics.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvZoneMetrics.EnableHeadersVisualStyles = False
        Me.dgvZoneMetrics.Location = New System.Drawing.Point(7, 385)
        Me.dgvZoneMetrics.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dgvZoneMetrics.Name = "dgvZoneMetrics"
        Me.dgvZoneMetrics.ReadOnly = True
        Me.dgvZoneMetrics.RowHeadersVisible = False
        Me.dgvZoneMetrics.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvZoneMetrics.Size = New System.Drawing.Size(1418, 180)
        Me.dgvZoneMetrics.TabIndex = 55
        '
        'lblStepMetricsHeader
        '
        Me.lblStepMetricsHeader.AutoSize = True
        Me.lblStepMetricsHeader.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblStepMetricsHeader.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.lblStepMetricsHeader.Location = New System.Drawing.Point(7, 575)
        Me.lblStepMetricsHeader.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStepMetricsHeader.Name = "lblStepMetricsHeader"
        Me.lblStepMetricsHeader.Size = New System.Drawing.Size(147, 19)
        Me.lblStepMetricsHeader.TabIndex = 57
        Me.lblStepMetricsHeader.Text = "Per-Step Breakdown"
        '
        'dgvStepMetrics
        '
        Me.dgvStepMetrics.AllowUserToAddRows = False
        Me.dgvStepMetrics.AllowUserToDeleteRows = False
        Me.dgvStepMetrics.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvStepMetrics.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvStepMetrics.BackgroundColor = System.Drawing.Color.White
        Me.dgvStepMetrics.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dgvStepMetrics.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgvStepMetrics.EnableHeadersVisualStyles = False
        Me.dgvStepMetrics.Location = New System.Drawing.Point(7, 600)
        Me.dgvStepMetrics.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.dgvStepMetrics.Name = "dgvStepMetrics"
        Me.dgvStepMetrics.ReadOnly = True
        Me.dgvStepMetrics.RowHeadersVisible = False
        Me.dgvStepMetrics.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvStepMetrics.Size = New System.Drawing.Size(1418, 280)
        Me.dgvStepMetrics.TabIndex = 58
        '
        'pnlAnalyticsFooter
        '
        Me.pnlAnalyticsFooter.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.pnlAnalyticsFooter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlAnalyticsFooter.Controls.Add(Me.lblAnalyticsWarnings)
        Me.pnlAnalyticsFooter.Location = New System.Drawing.Point(7, 890)
        Me.pnlAnalyticsFooter.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pnlAnalyticsFooter.Name = "pnlAnalyticsFooter"
        Me.pnlAnalyticsFooter.Size = New System.Drawing.Size(1417, 35)
        Me.pnlAnalyticsFooter.TabIndex = 56
        '
        'lblAnalyticsWarnings
        '
        Me.lblAnalyticsWarnings.AutoSize = True
        Me.lblAnalyticsWarnings.Font = New System.Drawing.Font("Segoe UI", 8.5!, System.Drawing.FontStyle.Italic)
        Me.lblAnalyticsWarnings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblAnalyticsWarnings.Location = New System.Drawing.Point(9, 9)
        Me.lblAnalyticsWarnings.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblAnalyticsWarnings.Name = "lblAnalyticsWarnings"
        Me.lblAnalyticsWarnings.Size = New System.Drawing.Size(0, 15)
        Me.lblAnalyticsWarnings.TabIndex = 1
        '
        'ImportBtn
        '
        Me.ImportBtn.Location = New System.Drawing.Point(16, 978)
        Me.ImportBtn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ImportBtn.Name = "ImportBtn"
        Me.ImportBtn.Size = New System.Drawing.Size(111, 29)
        Me.ImportBtn.TabIndex = 41
        Me.ImportBtn.Text = "Import CSV"
        Me.ImportBtn.UseVisualStyleBackColor = True
        '
        'HistoricalViewerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1743, 1079)
        Me.Controls.Add(Me.ImportBtn)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.dtpStartDate)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.dtpEndDate)
        Me.Controls.Add(Me.lblSession)
        Me.Controls.Add(Me.lstSessions)
        Me.Controls.Add(Me.btnFilterSessions)
        Me.Controls.Add(Me.btnManageSessions)
        Me.Controls.Add(Me.lblFilterStatus)
        Me.Controls.Add(Me.lblFrequency)
        Me.Controls.Add(Me.cboFrequency)
        Me.Controls.Add(Me.lblSeries)
        Me.Controls.Add(Me.chkListSeries)
        Me.Controls.Add(Me.btnSelectAll)
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.btnLoadData)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnExportPDF)
        Me.Controls.Add(Me.btnChartSettings)
        Me.Controls.Add(Me.lblSettingsHint)
        Me.Controls.Add(Me.legend)
        Me.Controls.Add(Me.chkTrendRunsOnly)
        Me.Controls.Add(Me.btnAnalyticsReport)
        Me.Controls.Add(Me.btnLoadIntoLiveChart)
        Me.Controls.Add(Me.btnCompareTrends)
        Me.Controls.Add(Me.tabMain)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "HistoricalViewerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Historical Data Viewer"
        Me.tabMain.ResumeLayout(False)
        Me.tabChart.ResumeLayout(False)
        Me.tabChart.PerformLayout()
        Me.pnlChartArea.ResumeLayout(False)
        Me.pnlViewportArea.ResumeLayout(False)
        Me.tabAnalytics.ResumeLayout(False)
        Me.tabAnalytics.PerformLayout()
        Me.pnlAnalyticsSummary.ResumeLayout(False)
        Me.pnlAnalyticsSummary.PerformLayout()
        CType(Me.dgvZoneMetrics, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvStepMetrics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlAnalyticsFooter.ResumeLayout(False)
        Me.pnlAnalyticsFooter.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
