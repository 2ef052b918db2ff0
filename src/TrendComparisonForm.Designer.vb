<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TrendComparisonForm
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso (ctxChartMenu IsNot Nothing) Then
                ctxChartMenu.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private Sub InitializeComponent()
        Me.lblSessionTypeHeader = New System.Windows.Forms.Label()
        Me.cboSessionType = New System.Windows.Forms.ComboBox()
        Me.lblSessionsHeader = New System.Windows.Forms.Label()
        Me.lstTrendSessions = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectLast2 = New System.Windows.Forms.Button()
        Me.btnSelectAllSessions = New System.Windows.Forms.Button()
        Me.btnLoadData = New System.Windows.Forms.Button()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.lblParamsHeader = New System.Windows.Forms.Label()
        Me.chkParameters = New System.Windows.Forms.CheckedListBox()
        Me.btnSelectAllParams = New System.Windows.Forms.Button()
        Me.btnDeselectAllParams = New System.Windows.Forms.Button()
        Me.lblAlignmentHeader = New System.Windows.Forms.Label()
        Me.cboAlignment = New System.Windows.Forms.ComboBox()
        Me.chkShowDelta = New System.Windows.Forms.CheckBox()
        Me.lblReferenceSession = New System.Windows.Forms.Label()
        Me.cboReferenceSession = New System.Windows.Forms.ComboBox()
        Me.chkMeanBands = New System.Windows.Forms.CheckBox()
        Me.chkRegression = New System.Windows.Forms.CheckBox()
        Me.chkGridView = New System.Windows.Forms.CheckBox()
        Me.chkColorBlind = New System.Windows.Forms.CheckBox()
        Me.btnDrawChart = New System.Windows.Forms.Button()
        Me.btnExportPNG = New System.Windows.Forms.Button()
        Me.btnExportPDF = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chartViewer = New ChartDirector.WinChartViewer()
        Me.viewportCtrl = New ChartDirector.WinViewPortControl()
        Me.lblMousePos = New System.Windows.Forms.Label()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.pnlLegend = New System.Windows.Forms.FlowLayoutPanel()
        Me.dgvMetrics = New System.Windows.Forms.DataGridView()
        Me.pnlGridView = New System.Windows.Forms.Panel()
        Me.ctxChartMenu = New System.Windows.Forms.ContextMenuStrip()
        Me.mnuAddAnnotation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuClearAnnotations = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvMetrics, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxChartMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblSessionTypeHeader
        '
        Me.lblSessionTypeHeader.AutoSize = True
        Me.lblSessionTypeHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblSessionTypeHeader.Location = New System.Drawing.Point(10, 10)
        Me.lblSessionTypeHeader.Name = "lblSessionTypeHeader"
        Me.lblSessionTypeHeader.Size = New System.Drawing.Size(80, 15)
        Me.lblSessionTypeHeader.Text = "Session Type:"
        '
        'cboSessionType
        '
        Me.cboSessionType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSessionType.Items.AddRange(New Object() {"Trend Sessions", "DataLog Sessions", "All Sessions"})
        Me.cboSessionType.Location = New System.Drawing.Point(10, 28)
        Me.cboSessionType.Name = "cboSessionType"
        Me.cboSessionType.Size = New System.Drawing.Size(240, 23)
        '
        'lblSessionsHeader
        '
        Me.lblSessionsHeader.AutoSize = True
        Me.lblSessionsHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSessionsHeader.Location = New System.Drawing.Point(10, 58)
        Me.lblSessionsHeader.Name = "lblSessionsHeader"
        Me.lblSessionsHeader.Size = New System.Drawing.Size(250, 15)
        Me.lblSessionsHeader.Text = "Sessions (check 2-4, Ctrl+click for range):"
        '
        'lstTrendSessions
        '
        Me.lstTrendSessions.CheckOnClick = True
        Me.lstTrendSessions.Location = New System.Drawing.Point(10, 76)
        Me.lstTrendSessions.Name = "lstTrendSessions"
        Me.lstTrendSessions.Size = New System.Drawing.Size(240, 190)
        '
        'btnSelectLast2
        '
        Me.btnSelectLast2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectLast2.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnSelectLast2.Location = New System.Drawing.Point(10, 268)
        Me.btnSelectLast2.Name = "btnSelectLast2"
        Me.btnSelectLast2.Size = New System.Drawing.Size(115, 24)
        Me.btnSelectLast2.Text = "Select Last 2"
        '
        'btnSelectAllSessions
        '
        Me.btnSelectAllSessions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSelectAllSessions.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.btnSelectAllSessions.Location = New System.Drawing.Point(130, 268)
        Me.btnSelectAllSessions.Name = "btnSelectAllSessions"
        Me.btnSelectAllSessions.Size = New System.Drawing.Size(120, 24)
        Me.btnSelectAllSessions.Text = "Select All w/ Data"
        '
        'btnLoadData
        '
        Me.btnLoadData.BackColor = System.Drawing.Color.FromArgb(50, 130, 70)
        Me.btnLoadData.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoadData.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnLoadData.ForeColor = System.Drawing.Color.White
        Me.btnLoadData.Location = New System.Drawing.Point(10, 296)
        Me.btnLoadData.Name = "btnLoadData"
        Me.btnLoadData.Size = New System.Drawing.Size(240, 30)
        Me.btnLoadData.Text = "Load Data && Parameters"
        Me.btnLoadData.UseVisualStyleBackColor = False
        '
        'progressBar
        '
        Me.progressBar.Location = New System.Drawing.Point(10, 328)
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(240, 8)
        Me.progressBar.Visible = False
        '
        'lblParamsHeader
        '
        Me.lblParamsHeader.AutoSize = True
        Me.lblParamsHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblParamsHeader.Location = New System.Drawing.Point(10, 340)
        Me.lblParamsHeader.Name = "lblParamsHeader"
        Me.lblParamsHeader.Size = New System.Drawing.Size(145, 15)
        Me.lblParamsHeader.Text = "Parameters to Compare:"
        '
        'chkParameters
        '
        Me.chkParameters.CheckOnClick = True
        Me.chkParameters.Location = New System.Drawing.Point(10, 360)
        Me.chkParameters.Name = "chkParameters"
        Me.chkParameters.Size = New System.Drawing.Size(240, 130)
        '
        'btnSelectAllParams
        '
        Me.btnSelectAllParams.Location = New System.Drawing.Point(10, 496)
        Me.btnSelectAllParams.Name = "btnSelectAllParams"
        Me.btnSelectAllParams.Size = New System.Drawing.Size(55, 24)
        Me.btnSelectAllParams.Text = "All"
        '
        'btnDeselectAllParams
        '
        Me.btnDeselectAllParams.Location = New System.Drawing.Point(70, 496)
        Me.btnDeselectAllParams.Name = "btnDeselectAllParams"
        Me.btnDeselectAllParams.Size = New System.Drawing.Size(55, 24)
        Me.btnDeselectAllParams.Text = "None"
        '
        'lblAlignmentHeader
        '
        Me.lblAlignmentHeader.AutoSize = True
        Me.lblAlignmentHeader.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblAlignmentHeader.Location = New System.Drawing.Point(10, 526)
        Me.lblAlignmentHeader.Name = "lblAlignmentHeader"
        Me.lblAlignmentHeader.Size = New System.Drawing.Size(100, 15)
        Me.lblAlignmentHeader.Text = "X-Axis Alignment:"
        '
        'cboAlignment
        '
        Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAlignment.Items.AddRange(New Object() {"Absolute Time", "Relative (min since start)"})
        Me.cboAlignment.Location = New System.Drawing.Point(10, 544)
        Me.cboAlignment.Name = "cboAlignment"
        Me.cboAlignment.Size = New System.Drawing.Size(240, 23)
        '
        'chkShowDelta
        '
        Me.chkShowDelta.AutoSize = True
        Me.chkShowDelta.Enabled = False
        Me.chkShowDelta.Location = New System.Drawing.Point(10, 574)
        Me.chkShowDelta.Name = "chkShowDelta"
        Me.chkShowDelta.Size = New System.Drawing.Size(175, 19)
        Me.chkShowDelta.Text = "Show Delta (Run 2 - Run 1)"
        '
        'lblReferenceSession
        '
        Me.lblReferenceSession.AutoSize = True
        Me.lblReferenceSession.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblReferenceSession.Location = New System.Drawing.Point(10, 596)
        Me.lblReferenceSession.Name = "lblReferenceSession"
        Me.lblReferenceSession.Size = New System.Drawing.Size(110, 13)
        Me.lblReferenceSession.Text = "Reference (baseline):"
        Me.lblReferenceSession.Visible = False
        '
        'cboReferenceSession
        '
        Me.cboReferenceSession.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReferenceSession.Location = New System.Drawing.Point(10, 612)
        Me.cboReferenceSession.Name = "cboReferenceSession"
        Me.cboReferenceSession.Size = New System.Drawing.Size(240, 23)
        Me.cboReferenceSession.Visible = False
        '
        'chkMeanBands
        '
        Me.chkMeanBands.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkMeanBands.Location = New System.Drawing.Point(10, 642)
        Me.chkMeanBands.Name = "chkMeanBands"
        Me.chkMeanBands.Size = New System.Drawing.Size(118, 20)
        Me.chkMeanBands.Text = "Mean +/- StdDev"
        '
        'chkRegression
        '
        Me.chkRegression.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkRegression.Location = New System.Drawing.Point(130, 642)
        Me.chkRegression.Name = "chkRegression"
        Me.chkRegression.Size = New System.Drawing.Size(120, 20)
        Me.chkRegression.Text = "Regression Line"
        '
        'chkGridView
        '
        Me.chkGridView.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkGridView.Location = New System.Drawing.Point(10, 664)
        Me.chkGridView.Name = "chkGridView"
        Me.chkGridView.Size = New System.Drawing.Size(118, 20)
        Me.chkGridView.Text = "Grid View"
        '
        'chkColorBlind
        '
        Me.chkColorBlind.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.chkColorBlind.Location = New System.Drawing.Point(130, 664)
        Me.chkColorBlind.Name = "chkColorBlind"
        Me.chkColorBlind.Size = New System.Drawing.Size(120, 20)
        Me.chkColorBlind.Text = "Color-Blind Mode"
        '
        'btnDrawChart
        '
        Me.btnDrawChart.BackColor = System.Drawing.Color.FromArgb(0, 120, 212)
        Me.btnDrawChart.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDrawChart.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDrawChart.ForeColor = System.Drawing.Color.White
        Me.btnDrawChart.Location = New System.Drawing.Point(10, 694)
        Me.btnDrawChart.Name = "btnDrawChart"
        Me.btnDrawChart.Size = New System.Drawing.Size(240, 36)
        Me.btnDrawChart.Text = "Draw Comparison"
        Me.btnDrawChart.UseVisualStyleBackColor = False
        '
        'btnExportPNG
        '
        Me.btnExportPNG.Enabled = False
        Me.btnExportPNG.Location = New System.Drawing.Point(10, 738)
        Me.btnExportPNG.Name = "btnExportPNG"
        Me.btnExportPNG.Size = New System.Drawing.Size(115, 28)
        Me.btnExportPNG.Text = "Export PNG"
        '
        'btnExportPDF
        '
        Me.btnExportPDF.Enabled = False
        Me.btnExportPDF.Location = New System.Drawing.Point(130, 738)
        Me.btnExportPDF.Name = "btnExportPDF"
        Me.btnExportPDF.Size = New System.Drawing.Size(120, 28)
        Me.btnExportPDF.Text = "Export PDF"
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Location = New System.Drawing.Point(10, 772)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(240, 28)
        Me.btnClose.Text = "Close"
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblStatus.ForeColor = System.Drawing.Color.DimGray
        Me.lblStatus.Location = New System.Drawing.Point(10, 804)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(240, 60)
        '
        'chartViewer
        '
        Me.chartViewer.Location = New System.Drawing.Point(256, 10)
        Me.chartViewer.Name = "chartViewer"
        Me.chartViewer.Size = New System.Drawing.Size(1174, 640)
        Me.chartViewer.BackColor = System.Drawing.Color.White
        Me.chartViewer.MouseUsage = ChartDirector.WinChartMouseUsage.ScrollOnDrag
        Me.chartViewer.ZoomDirection = ChartDirector.WinChartDirection.HorizontalVertical
        Me.chartViewer.ScrollDirection = ChartDirector.WinChartDirection.HorizontalVertical
        Me.chartViewer.MouseWheelZoomRatio = 1.1
        Me.chartViewer.ContextMenuStrip = Me.ctxChartMenu
        '
        'viewportCtrl
        '
        Me.viewportCtrl.Location = New System.Drawing.Point(256, 656)
        Me.viewportCtrl.Name = "viewportCtrl"
        Me.viewportCtrl.Size = New System.Drawing.Size(1174, 70)
        Me.viewportCtrl.Viewer = Me.chartViewer
        '
        'lblMousePos
        '
        Me.lblMousePos.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.lblMousePos.ForeColor = System.Drawing.Color.DimGray
        Me.lblMousePos.Location = New System.Drawing.Point(256, 732)
        Me.lblMousePos.Name = "lblMousePos"
        Me.lblMousePos.Size = New System.Drawing.Size(1174, 18)
        Me.lblMousePos.Text = "Move mouse over chart..."
        '
        'lblInstructions
        '
        Me.lblInstructions.AutoSize = True
        Me.lblInstructions.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic)
        Me.lblInstructions.ForeColor = System.Drawing.Color.Gray
        Me.lblInstructions.Location = New System.Drawing.Point(256, 752)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(350, 13)
        Me.lblInstructions.Text = "Drag to pan  |  Scroll to zoom  |  Double-click to reset  |  Click legend to toggle"
        '
        'pnlLegend
        '
        Me.pnlLegend.BackColor = System.Drawing.Color.FromArgb(250, 250, 250)
        Me.pnlLegend.Location = New System.Drawing.Point(256, 772)
        Me.pnlLegend.Name = "pnlLegend"
        Me.pnlLegend.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.pnlLegend.Size = New System.Drawing.Size(1174, 48)
        Me.pnlLegend.WrapContents = True
        '
        'dgvMetrics
        '
        Me.dgvMetrics.AllowUserToAddRows = False
        Me.dgvMetrics.AllowUserToDeleteRows = False
        Me.dgvMetrics.AllowUserToResizeRows = False
        Me.dgvMetrics.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvMetrics.BackgroundColor = System.Drawing.Color.White
        Me.dgvMetrics.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dgvMetrics.Font = New System.Drawing.Font("Segoe UI", 7.5!)
        Me.dgvMetrics.GridColor = System.Drawing.Color.FromArgb(220, 220, 220)
        Me.dgvMetrics.Location = New System.Drawing.Point(256, 824)
        Me.dgvMetrics.Name = "dgvMetrics"
        Me.dgvMetrics.ReadOnly = True
        Me.dgvMetrics.RowHeadersVisible = False
        Me.dgvMetrics.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvMetrics.Size = New System.Drawing.Size(1174, 140)
        Me.dgvMetrics.Visible = False
        '
        'pnlGridView
        '
        Me.pnlGridView.AutoScroll = True
        Me.pnlGridView.BackColor = System.Drawing.Color.White
        Me.pnlGridView.Location = New System.Drawing.Point(256, 10)
        Me.pnlGridView.Name = "pnlGridView"
        Me.pnlGridView.Size = New System.Drawing.Size(1174, 640)
        Me.pnlGridView.Visible = False
        '
        'ctxChartMenu
        '
        Me.ctxChartMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAddAnnotation, Me.mnuClearAnnotations})
        Me.ctxChartMenu.Name = "ctxChartMenu"
        Me.ctxChartMenu.Size = New System.Drawing.Size(200, 48)
        '
        'mnuAddAnnotation
        '
        Me.mnuAddAnnotation.Name = "mnuAddAnnotation"
        Me.mnuAddAnnotation.Size = New System.Drawing.Size(199, 22)
        Me.mnuAddAnnotation.Text = "Add Annotation Here..."
        '
        'mnuClearAnnotations
        '
        Me.mnuClearAnnotations.Name = "mnuClearAnnotations"
        Me.mnuClearAnnotations.Size = New System.Drawing.Size(199, 22)
        Me.mnuClearAnnotations.Text = "Clear All Annotations"
        '
        'TrendComparisonForm
        '
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(1440, 1000)
        Me.Controls.Add(Me.pnlGridView)
        Me.Controls.Add(Me.dgvMetrics)
        Me.Controls.Add(Me.pnlLegend)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblMousePos)
        Me.Controls.Add(Me.viewportCtrl)
        Me.Controls.Add(Me.chartViewer)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnExportPDF)
        Me.Controls.Add(Me.btnExportPNG)
        Me.Controls.Add(Me.btnDrawChart)
        Me.Controls.Add(Me.chkColorBlind)
        Me.Controls.Add(Me.chkGridView)
        Me.Controls.Add(Me.chkRegression)
        Me.Controls.Add(Me.chkMeanBands)
        Me.Controls.Add(Me.cboReferenceSession)
        Me.Controls.Add(Me.lblReferenceSession)
        Me.Controls.Add(Me.chkShowDelta)
        Me.Controls.Add(Me.cboAlignment)
        Me.Controls.Add(Me.lblAlignmentHeader)
        Me.Controls.Add(Me.btnDeselectAllParams)
        Me.Controls.Add(Me.btnSelectAllParams)
        Me.Controls.Add(Me.chkParameters)
        Me.Controls.Add(Me.lblParamsHeader)
        Me.Controls.Add(Me.progressBar)
        Me.Controls.Add(Me.btnLoadData)
        Me.Controls.Add(Me.btnSelectAllSessions)
        Me.Controls.Add(Me.btnSelectLast2)
        Me.Controls.Add(Me.lstTrendSessions)
        Me.Controls.Add(Me.lblSessionsHeader)
        Me.Controls.Add(Me.cboSessionType)
        Me.Controls.Add(Me.lblSessionTypeHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1200, 700)
        Me.Name = "TrendComparisonForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compare Trend Sessions"
        CType(Me.dgvMetrics, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxChartMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents cboSessionType As System.Windows.Forms.ComboBox
    Friend WithEvents lstTrendSessions As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkParameters As System.Windows.Forms.CheckedListBox
    Friend WithEvents cboAlignment As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowDelta As System.Windows.Forms.CheckBox
    Friend WithEvents btnLoadData As System.Windows.Forms.Button
    Friend WithEvents btnDrawChart As System.Windows.Forms.Button
    Friend WithEvents btnExportPNG As System.Windows.Forms.Button
    Friend WithEvents btnExportPDF As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSelectAllParams As System.Windows.Forms.Button
    Friend WithEvents btnDeselectAllParams As System.Windows.Forms.Button
    Friend WithEvents btnSelectLast2 As System.Windows.Forms.Button
    Friend WithEvents btnSelectAllSessions As System.Windows.Forms.Button
    Friend WithEvents cboReferenceSession As System.Windows.Forms.ComboBox
    Friend lblSessionTypeHeader As System.Windows.Forms.Label
    Friend lblSessionsHeader As System.Windows.Forms.Label
    Friend lblParamsHeader As System.Windows.Forms.Label
    Friend lblAlignmentHeader As System.Windows.Forms.Label
    Friend lblReferenceSession As System.Windows.Forms.Label
    Friend lblStatus As System.Windows.Forms.Label
    Friend lblMousePos As System.Windows.Forms.Label
    Friend lblInstructions As System.Windows.Forms.Label
    Friend progressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents chartViewer As ChartDirector.WinChartViewer
    Friend viewportCtrl As ChartDirector.WinViewPortControl
    Friend pnlLegend As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkMeanBands As System.Windows.Forms.CheckBox
    Friend WithEvents chkRegression As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridView As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorBlind As System.Windows.Forms.CheckBox
    Friend dgvMetrics As System.Windows.Forms.DataGridView
    Friend pnlGridView As System.Windows.Forms.Panel
    Friend ctxChartMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuAddAnnotation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuClearAnnotations As System.Windows.Forms.ToolStripMenuItem

End Class
