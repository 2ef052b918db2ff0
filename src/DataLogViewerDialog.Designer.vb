<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataLogViewerDialog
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mainPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.headerPanel = New System.Windows.Forms.Panel()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.lblDatabaseInfo = New System.Windows.Forms.Label()
        Me.pnlActivityIndicator = New System.Windows.Forms.Panel()
        Me.lblActivity = New System.Windows.Forms.Label()
        Me.filterPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSession = New System.Windows.Forms.Label()
        Me.cmbSession = New System.Windows.Forms.ComboBox()
        Me.lblFrequency = New System.Windows.Forms.Label()
        Me.lblFrequencyValue = New System.Windows.Forms.Label()
        Me.lblMaxRows = New System.Windows.Forms.Label()
        Me.nudMaxRows = New System.Windows.Forms.NumericUpDown()
        Me.chkNewestFirst = New System.Windows.Forms.CheckBox()
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox()
        Me.chkTimeFilter = New System.Windows.Forms.CheckBox()
        Me.dtpStartTime = New System.Windows.Forms.DateTimePicker()
        Me.lblTimeRange = New System.Windows.Forms.Label()
        Me.dtpEndTime = New System.Windows.Forms.DateTimePicker()
        Me.dgvData = New System.Windows.Forms.DataGridView()
        Me.statsPanel = New System.Windows.Forms.Panel()
        Me.lblStatistics = New System.Windows.Forms.Label()
        Me.buttonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.mainPanel.SuspendLayout()
        Me.headerPanel.SuspendLayout()
        Me.filterPanel.SuspendLayout()
        CType(Me.nudMaxRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.statsPanel.SuspendLayout()
        Me.buttonPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainPanel
        '
        Me.mainPanel.ColumnCount = 1
        Me.mainPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.mainPanel.Controls.Add(Me.headerPanel, 0, 0)
        Me.mainPanel.Controls.Add(Me.filterPanel, 0, 1)
        Me.mainPanel.Controls.Add(Me.dgvData, 0, 2)
        Me.mainPanel.Controls.Add(Me.statsPanel, 0, 3)
        Me.mainPanel.Controls.Add(Me.buttonPanel, 0, 4)
        Me.mainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mainPanel.Location = New System.Drawing.Point(0, 0)
        Me.mainPanel.Name = "mainPanel"
        Me.mainPanel.Padding = New System.Windows.Forms.Padding(10)
        Me.mainPanel.RowCount = 5
        Me.mainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.mainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.mainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.mainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.mainPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.mainPanel.Size = New System.Drawing.Size(1184, 911)
        Me.mainPanel.TabIndex = 0
        '
        'headerPanel
        '
        Me.headerPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.headerPanel.Controls.Add(Me.lblTitle)
        Me.headerPanel.Controls.Add(Me.lblDatabaseInfo)
        Me.headerPanel.Controls.Add(Me.pnlActivityIndicator)
        Me.headerPanel.Controls.Add(Me.lblActivity)
        Me.headerPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.headerPanel.Location = New System.Drawing.Point(13, 13)
        Me.headerPanel.Name = "headerPanel"
        Me.headerPanel.Size = New System.Drawing.Size(1158, 54)
        Me.headerPanel.TabIndex = 0
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblTitle.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblTitle.Location = New System.Drawing.Point(10, 5)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(600, 22)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Data Log Viewer - With Units"
        '
        'lblDatabaseInfo
        '
        Me.lblDatabaseInfo.ForeColor = System.Drawing.Color.DarkGray
        Me.lblDatabaseInfo.Location = New System.Drawing.Point(10, 30)
        Me.lblDatabaseInfo.Name = "lblDatabaseInfo"
        Me.lblDatabaseInfo.Size = New System.Drawing.Size(800, 18)
        Me.lblDatabaseInfo.TabIndex = 1
        Me.lblDatabaseInfo.Text = "Database: (not loaded)"
        '
        'pnlActivityIndicator
        '
        Me.pnlActivityIndicator.BackColor = System.Drawing.Color.LightGray
        Me.pnlActivityIndicator.Location = New System.Drawing.Point(820, 5)
        Me.pnlActivityIndicator.Name = "pnlActivityIndicator"
        Me.pnlActivityIndicator.Size = New System.Drawing.Size(16, 16)
        Me.pnlActivityIndicator.TabIndex = 2
        '
        'lblActivity
        '
        Me.lblActivity.ForeColor = System.Drawing.Color.Gray
        Me.lblActivity.Location = New System.Drawing.Point(842, 3)
        Me.lblActivity.Name = "lblActivity"
        Me.lblActivity.Size = New System.Drawing.Size(200, 20)
        Me.lblActivity.TabIndex = 3
        Me.lblActivity.Text = "Waiting for data..."
        '
        'filterPanel
        '
        Me.filterPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.lblSession)
        Me.filterPanel.Controls.Add(Me.cmbSession)
        Me.filterPanel.Controls.Add(Me.lblFrequency)
        Me.filterPanel.Controls.Add(Me.lblFrequencyValue)
        Me.filterPanel.Controls.Add(Me.lblMaxRows)
        Me.filterPanel.Controls.Add(Me.nudMaxRows)
        Me.filterPanel.Controls.Add(Me.chkNewestFirst)
        Me.filterPanel.Controls.Add(Me.chkAutoRefresh)
        Me.filterPanel.Controls.Add(Me.chkTimeFilter)
        Me.filterPanel.Controls.Add(Me.dtpStartTime)
        Me.filterPanel.Controls.Add(Me.lblTimeRange)
        Me.filterPanel.Controls.Add(Me.dtpEndTime)
        Me.filterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.filterPanel.Location = New System.Drawing.Point(13, 73)
        Me.filterPanel.Name = "filterPanel"
        Me.filterPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.filterPanel.Size = New System.Drawing.Size(1158, 74)
        Me.filterPanel.TabIndex = 1
        '
        'lblSession
        '
        Me.lblSession.AutoSize = True
        Me.lblSession.Location = New System.Drawing.Point(10, 13)
        Me.lblSession.Margin = New System.Windows.Forms.Padding(5, 8, 3, 0)
        Me.lblSession.Name = "lblSession"
        Me.lblSession.Size = New System.Drawing.Size(49, 15)
        Me.lblSession.TabIndex = 0
        Me.lblSession.Text = "Session:"
        '
        'cmbSession
        '
        Me.cmbSession.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSession.Location = New System.Drawing.Point(62, 10)
        Me.cmbSession.Margin = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.cmbSession.Name = "cmbSession"
        Me.cmbSession.Size = New System.Drawing.Size(200, 23)
        Me.cmbSession.TabIndex = 1
        '
        'lblFrequency
        '
        Me.lblFrequency.AutoSize = True
        Me.lblFrequency.Location = New System.Drawing.Point(282, 13)
        Me.lblFrequency.Margin = New System.Windows.Forms.Padding(5, 8, 3, 0)
        Me.lblFrequency.Name = "lblFrequency"
        Me.lblFrequency.Size = New System.Drawing.Size(65, 15)
        Me.lblFrequency.TabIndex = 2
        Me.lblFrequency.Text = "Frequency:"
        '
        'lblFrequencyValue
        '
        Me.lblFrequencyValue.AutoSize = True
        Me.lblFrequencyValue.Font = New System.Drawing.Font(Me.lblFrequencyValue.Font, System.Drawing.FontStyle.Bold)
        Me.lblFrequencyValue.Location = New System.Drawing.Point(350, 13)
        Me.lblFrequencyValue.Margin = New System.Windows.Forms.Padding(0, 8, 15, 0)
        Me.lblFrequencyValue.Name = "lblFrequencyValue"
        Me.lblFrequencyValue.Size = New System.Drawing.Size(100, 15)
        Me.lblFrequencyValue.TabIndex = 3
        Me.lblFrequencyValue.Text = ""
        '
        'lblMaxRows
        '
        Me.lblMaxRows.AutoSize = True
        Me.lblMaxRows.Location = New System.Drawing.Point(470, 13)
        Me.lblMaxRows.Margin = New System.Windows.Forms.Padding(5, 8, 3, 0)
        Me.lblMaxRows.Name = "lblMaxRows"
        Me.lblMaxRows.Size = New System.Drawing.Size(63, 15)
        Me.lblMaxRows.TabIndex = 4
        Me.lblMaxRows.Text = "Max Rows:"
        '
        'nudMaxRows
        '
        Me.nudMaxRows.Location = New System.Drawing.Point(536, 10)
        Me.nudMaxRows.Margin = New System.Windows.Forms.Padding(0, 5, 15, 0)
        Me.nudMaxRows.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nudMaxRows.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudMaxRows.Name = "nudMaxRows"
        Me.nudMaxRows.Size = New System.Drawing.Size(70, 23)
        Me.nudMaxRows.TabIndex = 5
        Me.nudMaxRows.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'chkNewestFirst
        '
        Me.chkNewestFirst.AutoSize = True
        Me.chkNewestFirst.Checked = True
        Me.chkNewestFirst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNewestFirst.Location = New System.Drawing.Point(626, 12)
        Me.chkNewestFirst.Margin = New System.Windows.Forms.Padding(5, 7, 15, 0)
        Me.chkNewestFirst.Name = "chkNewestFirst"
        Me.chkNewestFirst.Size = New System.Drawing.Size(90, 19)
        Me.chkNewestFirst.TabIndex = 6
        Me.chkNewestFirst.Text = "Newest First"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.AutoSize = True
        Me.chkAutoRefresh.Checked = True
        Me.chkAutoRefresh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAutoRefresh.Location = New System.Drawing.Point(736, 12)
        Me.chkAutoRefresh.Margin = New System.Windows.Forms.Padding(5, 7, 15, 0)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(96, 19)
        Me.chkAutoRefresh.TabIndex = 7
        Me.chkAutoRefresh.Text = "Auto-Refresh"
        '
        'chkTimeFilter
        '
        Me.chkTimeFilter.AutoSize = True
        Me.chkTimeFilter.Location = New System.Drawing.Point(852, 12)
        Me.chkTimeFilter.Margin = New System.Windows.Forms.Padding(5, 7, 3, 0)
        Me.chkTimeFilter.Name = "chkTimeFilter"
        Me.chkTimeFilter.Size = New System.Drawing.Size(85, 19)
        Me.chkTimeFilter.TabIndex = 8
        Me.chkTimeFilter.Text = "Time Filter:"
        '
        'dtpStartTime
        '
        Me.dtpStartTime.CustomFormat = "MM/dd HH:mm"
        Me.dtpStartTime.Enabled = False
        Me.dtpStartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpStartTime.Location = New System.Drawing.Point(940, 10)
        Me.dtpStartTime.Margin = New System.Windows.Forms.Padding(0, 5, 5, 0)
        Me.dtpStartTime.Name = "dtpStartTime"
        Me.dtpStartTime.Size = New System.Drawing.Size(100, 23)
        Me.dtpStartTime.TabIndex = 9
        '
        'lblTimeRange
        '
        Me.lblTimeRange.AutoSize = True
        Me.lblTimeRange.Location = New System.Drawing.Point(1045, 13)
        Me.lblTimeRange.Margin = New System.Windows.Forms.Padding(0, 8, 5, 0)
        Me.lblTimeRange.Name = "lblTimeRange"
        Me.lblTimeRange.Size = New System.Drawing.Size(18, 15)
        Me.lblTimeRange.TabIndex = 10
        Me.lblTimeRange.Text = "to"
        '
        'dtpEndTime
        '
        Me.dtpEndTime.CustomFormat = "MM/dd HH:mm"
        Me.dtpEndTime.Enabled = False
        Me.dtpEndTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpEndTime.Location = New System.Drawing.Point(5, 38)
        Me.dtpEndTime.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.dtpEndTime.Name = "dtpEndTime"
        Me.dtpEndTime.Size = New System.Drawing.Size(100, 23)
        Me.dtpEndTime.TabIndex = 11
        '
        'dgvData
        '
        Me.dgvData.AllowUserToAddRows = False
        Me.dgvData.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.dgvData.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvData.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvData.BackgroundColor = System.Drawing.Color.White
        Me.dgvData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(250, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvData.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvData.EnableHeadersVisualStyles = False
        Me.dgvData.Location = New System.Drawing.Point(13, 153)
        Me.dgvData.Name = "dgvData"
        Me.dgvData.ReadOnly = True
        Me.dgvData.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvData.Size = New System.Drawing.Size(1158, 665)
        Me.dgvData.TabIndex = 2
        '
        'statsPanel
        '
        Me.statsPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.statsPanel.Controls.Add(Me.lblStatistics)
        Me.statsPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.statsPanel.Location = New System.Drawing.Point(13, 824)
        Me.statsPanel.Name = "statsPanel"
        Me.statsPanel.Size = New System.Drawing.Size(1158, 24)
        Me.statsPanel.TabIndex = 3
        '
        'lblStatistics
        '
        Me.lblStatistics.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblStatistics.Location = New System.Drawing.Point(0, 0)
        Me.lblStatistics.Name = "lblStatistics"
        Me.lblStatistics.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblStatistics.Size = New System.Drawing.Size(1158, 24)
        Me.lblStatistics.TabIndex = 0
        Me.lblStatistics.Text = "Records: 0 | Rate: 0/s"
        Me.lblStatistics.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'buttonPanel
        '
        Me.buttonPanel.Controls.Add(Me.btnClose)
        Me.buttonPanel.Controls.Add(Me.btnExport)
        Me.buttonPanel.Controls.Add(Me.btnPause)
        Me.buttonPanel.Controls.Add(Me.btnRefresh)
        Me.buttonPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.buttonPanel.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.buttonPanel.Location = New System.Drawing.Point(13, 854)
        Me.buttonPanel.Name = "buttonPanel"
        Me.buttonPanel.Padding = New System.Windows.Forms.Padding(5)
        Me.buttonPanel.Size = New System.Drawing.Size(1158, 44)
        Me.buttonPanel.TabIndex = 4
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(220, Byte), Integer))
        Me.btnClose.Location = New System.Drawing.Point(1065, 8)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(80, 35)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'btnExport
        '
        Me.btnExport.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.btnExport.Location = New System.Drawing.Point(949, 8)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(110, 35)
        Me.btnExport.TabIndex = 1
        Me.btnExport.Text = "Export CSV"
        Me.btnExport.UseVisualStyleBackColor = False
        '
        'btnPause
        '
        Me.btnPause.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(180, Byte), Integer))
        Me.btnPause.Location = New System.Drawing.Point(853, 8)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(90, 35)
        Me.btnPause.TabIndex = 2
        Me.btnPause.Text = "Pause"
        Me.btnPause.UseVisualStyleBackColor = False
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRefresh.Location = New System.Drawing.Point(757, 8)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(90, 35)
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.Text = "Refresh"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'DataLogViewerDialog
        '
        Me.ClientSize = New System.Drawing.Size(1184, 911)
        Me.Controls.Add(Me.mainPanel)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MinimumSize = New System.Drawing.Size(900, 600)
        Me.Name = "DataLogViewerDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Data Log Viewer - With Units"
        Me.mainPanel.ResumeLayout(False)
        Me.headerPanel.ResumeLayout(False)
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        CType(Me.nudMaxRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.statsPanel.ResumeLayout(False)
        Me.buttonPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mainPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents headerPanel As System.Windows.Forms.Panel
    Friend WithEvents filterPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents statsPanel As System.Windows.Forms.Panel
    Friend WithEvents buttonPanel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseInfo As System.Windows.Forms.Label
    Friend WithEvents pnlActivityIndicator As System.Windows.Forms.Panel
    Friend WithEvents lblActivity As System.Windows.Forms.Label
    Friend WithEvents lblSession As System.Windows.Forms.Label
    Friend WithEvents cmbSession As System.Windows.Forms.ComboBox
    Friend WithEvents lblFrequency As System.Windows.Forms.Label
    Friend WithEvents lblFrequencyValue As System.Windows.Forms.Label
    Friend WithEvents lblMaxRows As System.Windows.Forms.Label
    Friend WithEvents nudMaxRows As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkNewestFirst As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents chkTimeFilter As System.Windows.Forms.CheckBox
    Friend WithEvents dtpStartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblTimeRange As System.Windows.Forms.Label
    Friend WithEvents dtpEndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dgvData As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatistics As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnPause As System.Windows.Forms.Button

End Class
