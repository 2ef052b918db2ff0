<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DataLoggingConfigurationDialog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Year")
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Month")
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Day")
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Hours")
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Minutes")
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Seconds")
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Batch ID")
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Controller Name")
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Active Profile")
        Me.tabControl = New System.Windows.Forms.TabControl()
        Me.tabParameters = New System.Windows.Forms.TabPage()
        Me.dgvParameters = New System.Windows.Forms.DataGridView()
        Me.Enabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DisplayName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Category = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlParametersTop = New System.Windows.Forms.Panel()
        Me.lblCategory = New System.Windows.Forms.Label()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.lblParameterCount = New System.Windows.Forms.Label()
        Me.tabFileSettings = New System.Windows.Forms.TabPage()
        Me.grpInterval = New Profile.Utility.RoundedPanel()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.nudInterval = New System.Windows.Forms.NumericUpDown()
        Me.cboIntervalUnits = New System.Windows.Forms.ComboBox()
        Me.grpFileNaming = New Profile.Utility.RoundedPanel()
        Me.lstFileComponents = New System.Windows.Forms.ListView()
        Me.colComponent = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.lblFilePreview = New System.Windows.Forms.Label()
        Me.txtFilePreview = New System.Windows.Forms.TextBox()
        Me.grpOptions = New Profile.Utility.RoundedPanel()
        Me.chkEncrypt = New System.Windows.Forms.CheckBox()
        Me.chkBackup = New System.Windows.Forms.CheckBox()
        Me.txtBackupPath = New System.Windows.Forms.TextBox()
        Me.btnBrowseBackup = New System.Windows.Forms.Button()
        Me.chkPromptUser = New System.Windows.Forms.CheckBox()
        Me.tabSession = New System.Windows.Forms.TabPage()
        Me.grpSessionControl = New Profile.Utility.RoundedPanel()
        Me.chkLogOnPowerOn = New System.Windows.Forms.CheckBox()
        Me.chkLogDuringProfile = New System.Windows.Forms.CheckBox()
        Me.chkPrintAfterProfile = New System.Windows.Forms.CheckBox()
        Me.chkFTPAfterProfile = New System.Windows.Forms.CheckBox()
        Me.grpDateFormat = New Profile.Utility.RoundedPanel()
        Me.cboDateFormat = New System.Windows.Forms.ComboBox()
        Me.lblDatePreview = New System.Windows.Forms.Label()
        Me.grpPDFOutput = New Profile.Utility.RoundedPanel()
        Me.chkPDFAfterProfile = New System.Windows.Forms.CheckBox()
        Me.lblPDFPath = New System.Windows.Forms.Label()
        Me.txtPDFPath = New System.Windows.Forms.TextBox()
        Me.btnBrowsePDF = New System.Windows.Forms.Button()
        Me.pnlBottom = New System.Windows.Forms.Panel()
        Me.btnResetDefaults = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.tabControl.SuspendLayout()
        Me.tabParameters.SuspendLayout()
        CType(Me.dgvParameters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlParametersTop.SuspendLayout()
        Me.tabFileSettings.SuspendLayout()
        Me.grpInterval.SuspendLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFileNaming.SuspendLayout()
        Me.grpOptions.SuspendLayout()
        Me.tabSession.SuspendLayout()
        Me.grpSessionControl.SuspendLayout()
        Me.grpDateFormat.SuspendLayout()
        Me.grpPDFOutput.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabControl
        '
        Me.tabControl.Controls.Add(Me.tabParameters)
        Me.tabControl.Controls.Add(Me.tabFileSettings)
        Me.tabControl.Controls.Add(Me.tabSession)
        Me.tabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabControl.Location = New System.Drawing.Point(0, 0)
        Me.tabControl.Name = "tabControl"
        Me.tabControl.Padding = New System.Drawing.Point(12, 6)
        Me.tabControl.SelectedIndex = 0
        Me.tabControl.Size = New System.Drawing.Size(784, 561)
        Me.tabControl.TabIndex = 0
        '
        'tabParameters
        '
        Me.tabParameters.Controls.Add(Me.dgvParameters)
        Me.tabParameters.Controls.Add(Me.pnlParametersTop)
        Me.tabParameters.Location = New System.Drawing.Point(4, 30)
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Padding = New System.Windows.Forms.Padding(10)
        Me.tabParameters.Size = New System.Drawing.Size(776, 527)
        Me.tabParameters.TabIndex = 0
        Me.tabParameters.Text = "Parameters to Log"
        '
        'dgvParameters
        '
        Me.dgvParameters.AllowUserToAddRows = False
        Me.dgvParameters.AllowUserToDeleteRows = False
        Me.dgvParameters.AllowUserToResizeRows = False
        Me.dgvParameters.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvParameters.BackgroundColor = System.Drawing.Color.White
        Me.dgvParameters.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvParameters.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvParameters.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvParameters.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Enabled, Me.DisplayName, Me.Category})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvParameters.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvParameters.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvParameters.Location = New System.Drawing.Point(10, 55)
        Me.dgvParameters.MultiSelect = False
        Me.dgvParameters.Name = "dgvParameters"
        Me.dgvParameters.RowHeadersVisible = False
        Me.dgvParameters.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvParameters.Size = New System.Drawing.Size(756, 462)
        Me.dgvParameters.TabIndex = 0
        '
        'Enabled
        '
        Me.Enabled.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Enabled.HeaderText = "Log"
        Me.Enabled.Name = "Enabled"
        Me.Enabled.Width = 50
        '
        'DisplayName
        '
        Me.DisplayName.FillWeight = 60.0!
        Me.DisplayName.HeaderText = "Parameter Name"
        Me.DisplayName.Name = "DisplayName"
        Me.DisplayName.ReadOnly = True
        '
        'Category
        '
        Me.Category.FillWeight = 40.0!
        Me.Category.HeaderText = "Category"
        Me.Category.Name = "Category"
        Me.Category.ReadOnly = True
        '
        'pnlParametersTop
        '
        Me.pnlParametersTop.Controls.Add(Me.lblCategory)
        Me.pnlParametersTop.Controls.Add(Me.cboCategory)
        Me.pnlParametersTop.Controls.Add(Me.btnSelectAll)
        Me.pnlParametersTop.Controls.Add(Me.btnDeselectAll)
        Me.pnlParametersTop.Controls.Add(Me.lblParameterCount)
        Me.pnlParametersTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlParametersTop.Location = New System.Drawing.Point(10, 10)
        Me.pnlParametersTop.Name = "pnlParametersTop"
        Me.pnlParametersTop.Size = New System.Drawing.Size(756, 45)
        Me.pnlParametersTop.TabIndex = 1
        '
        'lblCategory
        '
        Me.lblCategory.AutoSize = True
        Me.lblCategory.Location = New System.Drawing.Point(5, 12)
        Me.lblCategory.Name = "lblCategory"
        Me.lblCategory.Size = New System.Drawing.Size(60, 15)
        Me.lblCategory.TabIndex = 0
        Me.lblCategory.Text = "Category:"
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.Location = New System.Drawing.Point(70, 8)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(180, 23)
        Me.cboCategory.TabIndex = 1
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Location = New System.Drawing.Point(270, 6)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(85, 28)
        Me.btnSelectAll.TabIndex = 2
        Me.btnSelectAll.Text = "Select All"
        '
        'btnDeselectAll
        '
        Me.btnDeselectAll.Location = New System.Drawing.Point(360, 6)
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.Size = New System.Drawing.Size(85, 28)
        Me.btnDeselectAll.TabIndex = 3
        Me.btnDeselectAll.Text = "Deselect All"
        '
        'lblParameterCount
        '
        Me.lblParameterCount.AutoSize = True
        Me.lblParameterCount.ForeColor = System.Drawing.Color.Gray
        Me.lblParameterCount.Location = New System.Drawing.Point(460, 12)
        Me.lblParameterCount.Name = "lblParameterCount"
        Me.lblParameterCount.Size = New System.Drawing.Size(89, 15)
        Me.lblParameterCount.TabIndex = 4
        Me.lblParameterCount.Text = "0 of 0 selected"
        '
        'tabFileSettings
        '
        Me.tabFileSettings.AutoScroll = True
        Me.tabFileSettings.Controls.Add(Me.grpInterval)
        Me.tabFileSettings.Controls.Add(Me.grpFileNaming)
        Me.tabFileSettings.Controls.Add(Me.grpOptions)
        Me.tabFileSettings.Location = New System.Drawing.Point(4, 30)
        Me.tabFileSettings.Name = "tabFileSettings"
        Me.tabFileSettings.Padding = New System.Windows.Forms.Padding(10)
        Me.tabFileSettings.Size = New System.Drawing.Size(776, 527)
        Me.tabFileSettings.TabIndex = 1
        Me.tabFileSettings.Text = "File Settings"
        '
        'grpInterval
        '
        Me.grpInterval.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpInterval.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpInterval.AccentBorderWidth = 4
        Me.grpInterval.BackColor = System.Drawing.Color.White
        Me.grpInterval.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpInterval.BorderWidth = 1
        Me.grpInterval.CollapseButtonColor = System.Drawing.Color.White
        Me.grpInterval.Controls.Add(Me.lblInterval)
        Me.grpInterval.Controls.Add(Me.nudInterval)
        Me.grpInterval.Controls.Add(Me.cboIntervalUnits)
        Me.grpInterval.CornerRadius = 12
        Me.grpInterval.ExpandedHeight = 80
        Me.grpInterval.Location = New System.Drawing.Point(10, 10)
        Me.grpInterval.Name = "grpInterval"
        Me.grpInterval.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpInterval.ShowAccentBorder = False
        Me.grpInterval.ShowSparkline = False
        Me.grpInterval.ShowTitleBar = True
        Me.grpInterval.ShowTitleIcon = False
        Me.grpInterval.Size = New System.Drawing.Size(350, 80)
        Me.grpInterval.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpInterval.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpInterval.SparklineFillEnabled = False
        Me.grpInterval.SparklineHeight = 24
        Me.grpInterval.SparklineLineWidth = CType(1.5!, Single)
        Me.grpInterval.SparklineMaxPoints = 30
        Me.grpInterval.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpInterval.SparklineRightMargin = 25
        Me.grpInterval.SparklineWidth = 80
        Me.grpInterval.TabIndex = 0
        Me.grpInterval.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpInterval.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.grpInterval.TitleBarHeight = 25
        Me.grpInterval.TitleBarPadding = 10
        Me.grpInterval.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpInterval.TitleIcon = "None"
        Me.grpInterval.TitleIconColor = System.Drawing.Color.White
        Me.grpInterval.TitleIconSize = 18
        Me.grpInterval.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpInterval.TitleText = "Logging Interval"
        Me.grpInterval.TitleTextColor = System.Drawing.Color.White
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.BackColor = System.Drawing.Color.White
        Me.lblInterval.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblInterval.Location = New System.Drawing.Point(15, 35)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(92, 15)
        Me.lblInterval.TabIndex = 0
        Me.lblInterval.Text = "Log data every:"
        '
        'nudInterval
        '
        Me.nudInterval.BackColor = System.Drawing.Color.White
        Me.nudInterval.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.nudInterval.Location = New System.Drawing.Point(110, 32)
        Me.nudInterval.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInterval.Name = "nudInterval"
        Me.nudInterval.Size = New System.Drawing.Size(80, 23)
        Me.nudInterval.TabIndex = 1
        Me.nudInterval.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'cboIntervalUnits
        '
        Me.cboIntervalUnits.BackColor = System.Drawing.Color.White
        Me.cboIntervalUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIntervalUnits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.cboIntervalUnits.Items.AddRange(New Object() {"Seconds", "Minutes", "Hours"})
        Me.cboIntervalUnits.Location = New System.Drawing.Point(200, 32)
        Me.cboIntervalUnits.Name = "cboIntervalUnits"
        Me.cboIntervalUnits.Size = New System.Drawing.Size(100, 23)
        Me.cboIntervalUnits.TabIndex = 2
        '
        'grpFileNaming
        '
        Me.grpFileNaming.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpFileNaming.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpFileNaming.AccentBorderWidth = 4
        Me.grpFileNaming.BackColor = System.Drawing.Color.White
        Me.grpFileNaming.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpFileNaming.BorderWidth = 1
        Me.grpFileNaming.CollapseButtonColor = System.Drawing.Color.White
        Me.grpFileNaming.Controls.Add(Me.lstFileComponents)
        Me.grpFileNaming.Controls.Add(Me.btnMoveUp)
        Me.grpFileNaming.Controls.Add(Me.btnMoveDown)
        Me.grpFileNaming.Controls.Add(Me.lblFilePreview)
        Me.grpFileNaming.Controls.Add(Me.txtFilePreview)
        Me.grpFileNaming.CornerRadius = 12
        Me.grpFileNaming.ExpandedHeight = 230
        Me.grpFileNaming.Location = New System.Drawing.Point(10, 105)
        Me.grpFileNaming.Name = "grpFileNaming"
        Me.grpFileNaming.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpFileNaming.ShowAccentBorder = False
        Me.grpFileNaming.ShowSparkline = False
        Me.grpFileNaming.ShowTitleBar = True
        Me.grpFileNaming.ShowTitleIcon = False
        Me.grpFileNaming.Size = New System.Drawing.Size(350, 230)
        Me.grpFileNaming.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpFileNaming.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpFileNaming.SparklineFillEnabled = False
        Me.grpFileNaming.SparklineHeight = 24
        Me.grpFileNaming.SparklineLineWidth = CType(1.5!, Single)
        Me.grpFileNaming.SparklineMaxPoints = 30
        Me.grpFileNaming.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpFileNaming.SparklineRightMargin = 25
        Me.grpFileNaming.SparklineWidth = 80
        Me.grpFileNaming.TabIndex = 1
        Me.grpFileNaming.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpFileNaming.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpFileNaming.TitleBarHeight = 25
        Me.grpFileNaming.TitleBarPadding = 10
        Me.grpFileNaming.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpFileNaming.TitleIcon = "None"
        Me.grpFileNaming.TitleIconColor = System.Drawing.Color.White
        Me.grpFileNaming.TitleIconSize = 18
        Me.grpFileNaming.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpFileNaming.TitleText = "File Name Components"
        Me.grpFileNaming.TitleTextColor = System.Drawing.Color.White
        '
        'lstFileComponents
        '
        Me.lstFileComponents.BackColor = System.Drawing.Color.White
        Me.lstFileComponents.CheckBoxes = True
        Me.lstFileComponents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colComponent})
        Me.lstFileComponents.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lstFileComponents.FullRowSelect = True
        ListViewItem1.Checked = True
        ListViewItem1.StateImageIndex = 1
        ListViewItem2.Checked = True
        ListViewItem2.StateImageIndex = 1
        ListViewItem3.Checked = True
        ListViewItem3.StateImageIndex = 1
        ListViewItem4.Checked = True
        ListViewItem4.StateImageIndex = 1
        ListViewItem5.Checked = True
        ListViewItem5.StateImageIndex = 1
        ListViewItem6.Checked = True
        ListViewItem6.StateImageIndex = 1
        ListViewItem7.Checked = True
        ListViewItem7.StateImageIndex = 1
        ListViewItem8.Checked = True
        ListViewItem8.StateImageIndex = 1
        ListViewItem9.Checked = True
        ListViewItem9.StateImageIndex = 1
        Me.lstFileComponents.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9})
        Me.lstFileComponents.Location = New System.Drawing.Point(15, 30)
        Me.lstFileComponents.Name = "lstFileComponents"
        Me.lstFileComponents.Size = New System.Drawing.Size(250, 150)
        Me.lstFileComponents.TabIndex = 0
        Me.lstFileComponents.UseCompatibleStateImageBehavior = False
        Me.lstFileComponents.View = System.Windows.Forms.View.Details
        '
        'colComponent
        '
        Me.colComponent.Text = "Component"
        Me.colComponent.Width = 220
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Location = New System.Drawing.Point(275, 60)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(40, 30)
        Me.btnMoveUp.TabIndex = 1
        Me.btnMoveUp.Text = "▲"
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Location = New System.Drawing.Point(275, 100)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(40, 30)
        Me.btnMoveDown.TabIndex = 2
        Me.btnMoveDown.Text = "▼"
        '
        'lblFilePreview
        '
        Me.lblFilePreview.AutoSize = True
        Me.lblFilePreview.BackColor = System.Drawing.Color.White
        Me.lblFilePreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblFilePreview.Location = New System.Drawing.Point(15, 190)
        Me.lblFilePreview.Name = "lblFilePreview"
        Me.lblFilePreview.Size = New System.Drawing.Size(56, 15)
        Me.lblFilePreview.TabIndex = 3
        Me.lblFilePreview.Text = "Preview:"
        '
        'txtFilePreview
        '
        Me.txtFilePreview.BackColor = System.Drawing.Color.White
        Me.txtFilePreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.txtFilePreview.Location = New System.Drawing.Point(70, 187)
        Me.txtFilePreview.Name = "txtFilePreview"
        Me.txtFilePreview.ReadOnly = True
        Me.txtFilePreview.Size = New System.Drawing.Size(260, 23)
        Me.txtFilePreview.TabIndex = 4
        '
        'grpOptions
        '
        Me.grpOptions.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpOptions.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpOptions.AccentBorderWidth = 4
        Me.grpOptions.BackColor = System.Drawing.Color.White
        Me.grpOptions.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpOptions.BorderWidth = 1
        Me.grpOptions.CollapseButtonColor = System.Drawing.Color.White
        Me.grpOptions.Controls.Add(Me.chkEncrypt)
        Me.grpOptions.Controls.Add(Me.chkBackup)
        Me.grpOptions.Controls.Add(Me.txtBackupPath)
        Me.grpOptions.Controls.Add(Me.btnBrowseBackup)
        Me.grpOptions.Controls.Add(Me.chkPromptUser)
        Me.grpOptions.CornerRadius = 12
        Me.grpOptions.ExpandedHeight = 140
        Me.grpOptions.Location = New System.Drawing.Point(10, 350)
        Me.grpOptions.Name = "grpOptions"
        Me.grpOptions.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpOptions.ShowAccentBorder = False
        Me.grpOptions.ShowSparkline = False
        Me.grpOptions.ShowTitleBar = True
        Me.grpOptions.ShowTitleIcon = False
        Me.grpOptions.Size = New System.Drawing.Size(350, 140)
        Me.grpOptions.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpOptions.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpOptions.SparklineFillEnabled = False
        Me.grpOptions.SparklineHeight = 24
        Me.grpOptions.SparklineLineWidth = CType(1.5!, Single)
        Me.grpOptions.SparklineMaxPoints = 30
        Me.grpOptions.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpOptions.SparklineRightMargin = 25
        Me.grpOptions.SparklineWidth = 80
        Me.grpOptions.TabIndex = 2
        Me.grpOptions.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpOptions.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.grpOptions.TitleBarHeight = 25
        Me.grpOptions.TitleBarPadding = 10
        Me.grpOptions.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpOptions.TitleIcon = "None"
        Me.grpOptions.TitleIconColor = System.Drawing.Color.White
        Me.grpOptions.TitleIconSize = 18
        Me.grpOptions.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpOptions.TitleText = "File Options"
        Me.grpOptions.TitleTextColor = System.Drawing.Color.White
        '
        'chkEncrypt
        '
        Me.chkEncrypt.AutoSize = True
        Me.chkEncrypt.BackColor = System.Drawing.Color.White
        Me.chkEncrypt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkEncrypt.Location = New System.Drawing.Point(15, 32)
        Me.chkEncrypt.Name = "chkEncrypt"
        Me.chkEncrypt.Size = New System.Drawing.Size(121, 19)
        Me.chkEncrypt.TabIndex = 0
        Me.chkEncrypt.Text = "Encrypt data files"
        Me.chkEncrypt.UseVisualStyleBackColor = False
        '
        'chkBackup
        '
        Me.chkBackup.AutoSize = True
        Me.chkBackup.BackColor = System.Drawing.Color.White
        Me.chkBackup.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkBackup.Location = New System.Drawing.Point(15, 57)
        Me.chkBackup.Name = "chkBackup"
        Me.chkBackup.Size = New System.Drawing.Size(191, 19)
        Me.chkBackup.TabIndex = 1
        Me.chkBackup.Text = "Backup to secondary location:"
        Me.chkBackup.UseVisualStyleBackColor = False
        '
        'txtBackupPath
        '
        Me.txtBackupPath.BackColor = System.Drawing.Color.White
        Me.txtBackupPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.txtBackupPath.Location = New System.Drawing.Point(35, 82)
        Me.txtBackupPath.Name = "txtBackupPath"
        Me.txtBackupPath.Size = New System.Drawing.Size(240, 23)
        Me.txtBackupPath.TabIndex = 2
        '
        'btnBrowseBackup
        '
        Me.btnBrowseBackup.Location = New System.Drawing.Point(285, 80)
        Me.btnBrowseBackup.Name = "btnBrowseBackup"
        Me.btnBrowseBackup.Size = New System.Drawing.Size(40, 27)
        Me.btnBrowseBackup.TabIndex = 3
        Me.btnBrowseBackup.Text = "..."
        '
        'chkPromptUser
        '
        Me.chkPromptUser.AutoSize = True
        Me.chkPromptUser.BackColor = System.Drawing.Color.White
        Me.chkPromptUser.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkPromptUser.Location = New System.Drawing.Point(15, 112)
        Me.chkPromptUser.Name = "chkPromptUser"
        Me.chkPromptUser.Size = New System.Drawing.Size(255, 19)
        Me.chkPromptUser.TabIndex = 4
        Me.chkPromptUser.Text = "Prompt for file name when logging starts"
        Me.chkPromptUser.UseVisualStyleBackColor = False
        '
        'tabSession
        '
        Me.tabSession.AutoScroll = True
        Me.tabSession.Controls.Add(Me.grpSessionControl)
        Me.tabSession.Controls.Add(Me.grpDateFormat)
        Me.tabSession.Controls.Add(Me.grpPDFOutput)
        Me.tabSession.Location = New System.Drawing.Point(4, 30)
        Me.tabSession.Name = "tabSession"
        Me.tabSession.Padding = New System.Windows.Forms.Padding(10)
        Me.tabSession.Size = New System.Drawing.Size(776, 527)
        Me.tabSession.TabIndex = 2
        Me.tabSession.Text = "Session Control"
        '
        'grpSessionControl
        '
        Me.grpSessionControl.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpSessionControl.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpSessionControl.AccentBorderWidth = 4
        Me.grpSessionControl.BackColor = System.Drawing.Color.White
        Me.grpSessionControl.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpSessionControl.BorderWidth = 1
        Me.grpSessionControl.CollapseButtonColor = System.Drawing.Color.White
        Me.grpSessionControl.Controls.Add(Me.chkLogOnPowerOn)
        Me.grpSessionControl.Controls.Add(Me.chkLogDuringProfile)
        Me.grpSessionControl.Controls.Add(Me.chkPrintAfterProfile)
        Me.grpSessionControl.Controls.Add(Me.chkFTPAfterProfile)
        Me.grpSessionControl.CornerRadius = 12
        Me.grpSessionControl.ExpandedHeight = 155
        Me.grpSessionControl.Location = New System.Drawing.Point(10, 10)
        Me.grpSessionControl.Name = "grpSessionControl"
        Me.grpSessionControl.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpSessionControl.ShowAccentBorder = False
        Me.grpSessionControl.ShowSparkline = False
        Me.grpSessionControl.ShowTitleBar = True
        Me.grpSessionControl.ShowTitleIcon = False
        Me.grpSessionControl.Size = New System.Drawing.Size(350, 155)
        Me.grpSessionControl.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpSessionControl.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpSessionControl.SparklineFillEnabled = False
        Me.grpSessionControl.SparklineHeight = 24
        Me.grpSessionControl.SparklineLineWidth = CType(1.5!, Single)
        Me.grpSessionControl.SparklineMaxPoints = 30
        Me.grpSessionControl.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpSessionControl.SparklineRightMargin = 25
        Me.grpSessionControl.SparklineWidth = 80
        Me.grpSessionControl.TabIndex = 0
        Me.grpSessionControl.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpSessionControl.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.grpSessionControl.TitleBarHeight = 25
        Me.grpSessionControl.TitleBarPadding = 10
        Me.grpSessionControl.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpSessionControl.TitleIcon = "None"
        Me.grpSessionControl.TitleIconColor = System.Drawing.Color.White
        Me.grpSessionControl.TitleIconSize = 18
        Me.grpSessionControl.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpSessionControl.TitleText = "Logging Triggers"
        Me.grpSessionControl.TitleTextColor = System.Drawing.Color.White
        '
        'chkLogOnPowerOn
        '
        Me.chkLogOnPowerOn.AutoSize = True
        Me.chkLogOnPowerOn.BackColor = System.Drawing.Color.White
        Me.chkLogOnPowerOn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkLogOnPowerOn.Location = New System.Drawing.Point(15, 32)
        Me.chkLogOnPowerOn.Name = "chkLogOnPowerOn"
        Me.chkLogOnPowerOn.Size = New System.Drawing.Size(138, 19)
        Me.chkLogOnPowerOn.TabIndex = 0
        Me.chkLogOnPowerOn.Text = "Enable Data Logging"
        Me.chkLogOnPowerOn.UseVisualStyleBackColor = False
        '
        'chkLogDuringProfile
        '
        Me.chkLogDuringProfile.AutoSize = True
        Me.chkLogDuringProfile.BackColor = System.Drawing.Color.White
        Me.chkLogDuringProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkLogDuringProfile.Location = New System.Drawing.Point(35, 57)
        Me.chkLogDuringProfile.Name = "chkLogDuringProfile"
        Me.chkLogDuringProfile.Size = New System.Drawing.Size(191, 19)
        Me.chkLogDuringProfile.TabIndex = 1
        Me.chkLogDuringProfile.Text = "Only when a Profile is running"
        Me.chkLogDuringProfile.UseVisualStyleBackColor = False
        '
        'chkPrintAfterProfile
        '
        Me.chkPrintAfterProfile.AutoSize = True
        Me.chkPrintAfterProfile.BackColor = System.Drawing.Color.White
        Me.chkPrintAfterProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkPrintAfterProfile.Location = New System.Drawing.Point(15, 87)
        Me.chkPrintAfterProfile.Name = "chkPrintAfterProfile"
        Me.chkPrintAfterProfile.Size = New System.Drawing.Size(224, 19)
        Me.chkPrintAfterProfile.TabIndex = 2
        Me.chkPrintAfterProfile.Text = "Print report after profile completes"
        Me.chkPrintAfterProfile.UseVisualStyleBackColor = False
        '
        'chkFTPAfterProfile
        '
        Me.chkFTPAfterProfile.AutoSize = True
        Me.chkFTPAfterProfile.BackColor = System.Drawing.Color.White
        Me.chkFTPAfterProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkFTPAfterProfile.Location = New System.Drawing.Point(15, 112)
        Me.chkFTPAfterProfile.Name = "chkFTPAfterProfile"
        Me.chkFTPAfterProfile.Size = New System.Drawing.Size(226, 19)
        Me.chkFTPAfterProfile.TabIndex = 3
        Me.chkFTPAfterProfile.Text = "FTP data file after profile completes"
        Me.chkFTPAfterProfile.UseVisualStyleBackColor = False
        '
        'grpDateFormat
        '
        Me.grpDateFormat.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpDateFormat.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpDateFormat.AccentBorderWidth = 4
        Me.grpDateFormat.BackColor = System.Drawing.Color.White
        Me.grpDateFormat.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpDateFormat.BorderWidth = 1
        Me.grpDateFormat.CollapseButtonColor = System.Drawing.Color.White
        Me.grpDateFormat.Controls.Add(Me.cboDateFormat)
        Me.grpDateFormat.Controls.Add(Me.lblDatePreview)
        Me.grpDateFormat.CornerRadius = 12
        Me.grpDateFormat.ExpandedHeight = 80
        Me.grpDateFormat.Location = New System.Drawing.Point(10, 180)
        Me.grpDateFormat.Name = "grpDateFormat"
        Me.grpDateFormat.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpDateFormat.ShowAccentBorder = False
        Me.grpDateFormat.ShowSparkline = False
        Me.grpDateFormat.ShowTitleBar = True
        Me.grpDateFormat.ShowTitleIcon = False
        Me.grpDateFormat.Size = New System.Drawing.Size(350, 80)
        Me.grpDateFormat.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpDateFormat.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpDateFormat.SparklineFillEnabled = False
        Me.grpDateFormat.SparklineHeight = 24
        Me.grpDateFormat.SparklineLineWidth = CType(1.5!, Single)
        Me.grpDateFormat.SparklineMaxPoints = 30
        Me.grpDateFormat.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpDateFormat.SparklineRightMargin = 25
        Me.grpDateFormat.SparklineWidth = 80
        Me.grpDateFormat.TabIndex = 1
        Me.grpDateFormat.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpDateFormat.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpDateFormat.TitleBarHeight = 25
        Me.grpDateFormat.TitleBarPadding = 10
        Me.grpDateFormat.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpDateFormat.TitleIcon = "None"
        Me.grpDateFormat.TitleIconColor = System.Drawing.Color.White
        Me.grpDateFormat.TitleIconSize = 18
        Me.grpDateFormat.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpDateFormat.TitleText = "Date Format"
        Me.grpDateFormat.TitleTextColor = System.Drawing.Color.White
        '
        'cboDateFormat
        '
        Me.cboDateFormat.BackColor = System.Drawing.Color.White
        Me.cboDateFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateFormat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.cboDateFormat.Items.AddRange(New Object() {"MM/dd/yyyy", "dd/MM/yyyy", "yyyy/MM/dd"})
        Me.cboDateFormat.Location = New System.Drawing.Point(15, 35)
        Me.cboDateFormat.Name = "cboDateFormat"
        Me.cboDateFormat.Size = New System.Drawing.Size(150, 23)
        Me.cboDateFormat.TabIndex = 0
        '
        'lblDatePreview
        '
        Me.lblDatePreview.AutoSize = True
        Me.lblDatePreview.BackColor = System.Drawing.Color.White
        Me.lblDatePreview.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblDatePreview.Location = New System.Drawing.Point(180, 38)
        Me.lblDatePreview.Name = "lblDatePreview"
        Me.lblDatePreview.Size = New System.Drawing.Size(73, 15)
        Me.lblDatePreview.TabIndex = 1
        Me.lblDatePreview.Text = "02/28/2026"
        '
        'grpPDFOutput
        '
        Me.grpPDFOutput.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpPDFOutput.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.grpPDFOutput.AccentBorderWidth = 4
        Me.grpPDFOutput.BackColor = System.Drawing.Color.White
        Me.grpPDFOutput.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.grpPDFOutput.BorderWidth = 1
        Me.grpPDFOutput.CollapseButtonColor = System.Drawing.Color.White
        Me.grpPDFOutput.Controls.Add(Me.chkPDFAfterProfile)
        Me.grpPDFOutput.Controls.Add(Me.lblPDFPath)
        Me.grpPDFOutput.Controls.Add(Me.txtPDFPath)
        Me.grpPDFOutput.Controls.Add(Me.btnBrowsePDF)
        Me.grpPDFOutput.CornerRadius = 12
        Me.grpPDFOutput.ExpandedHeight = 115
        Me.grpPDFOutput.Location = New System.Drawing.Point(10, 275)
        Me.grpPDFOutput.Name = "grpPDFOutput"
        Me.grpPDFOutput.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.grpPDFOutput.ShowAccentBorder = False
        Me.grpPDFOutput.ShowSparkline = False
        Me.grpPDFOutput.ShowTitleBar = True
        Me.grpPDFOutput.ShowTitleIcon = False
        Me.grpPDFOutput.Size = New System.Drawing.Size(350, 115)
        Me.grpPDFOutput.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpPDFOutput.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.grpPDFOutput.SparklineFillEnabled = False
        Me.grpPDFOutput.SparklineHeight = 24
        Me.grpPDFOutput.SparklineLineWidth = CType(1.5!, Single)
        Me.grpPDFOutput.SparklineMaxPoints = 30
        Me.grpPDFOutput.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.grpPDFOutput.SparklineRightMargin = 25
        Me.grpPDFOutput.SparklineWidth = 80
        Me.grpPDFOutput.TabIndex = 2
        Me.grpPDFOutput.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.grpPDFOutput.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.grpPDFOutput.TitleBarHeight = 25
        Me.grpPDFOutput.TitleBarPadding = 10
        Me.grpPDFOutput.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.grpPDFOutput.TitleIcon = "None"
        Me.grpPDFOutput.TitleIconColor = System.Drawing.Color.White
        Me.grpPDFOutput.TitleIconSize = 18
        Me.grpPDFOutput.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.grpPDFOutput.TitleText = "PDF/Graph Output"
        Me.grpPDFOutput.TitleTextColor = System.Drawing.Color.White
        '
        'chkPDFAfterProfile
        '
        Me.chkPDFAfterProfile.AutoSize = True
        Me.chkPDFAfterProfile.BackColor = System.Drawing.Color.White
        Me.chkPDFAfterProfile.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.chkPDFAfterProfile.Location = New System.Drawing.Point(15, 32)
        Me.chkPDFAfterProfile.Name = "chkPDFAfterProfile"
        Me.chkPDFAfterProfile.Size = New System.Drawing.Size(271, 19)
        Me.chkPDFAfterProfile.TabIndex = 0
        Me.chkPDFAfterProfile.Text = "Generate PDF graph after profile completes"
        Me.chkPDFAfterProfile.UseVisualStyleBackColor = False
        '
        'lblPDFPath
        '
        Me.lblPDFPath.AutoSize = True
        Me.lblPDFPath.BackColor = System.Drawing.Color.White
        Me.lblPDFPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblPDFPath.Location = New System.Drawing.Point(15, 60)
        Me.lblPDFPath.Name = "lblPDFPath"
        Me.lblPDFPath.Size = New System.Drawing.Size(87, 15)
        Me.lblPDFPath.TabIndex = 1
        Me.lblPDFPath.Text = "Output folder:"
        '
        'txtPDFPath
        '
        Me.txtPDFPath.BackColor = System.Drawing.Color.White
        Me.txtPDFPath.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.txtPDFPath.Location = New System.Drawing.Point(15, 80)
        Me.txtPDFPath.Name = "txtPDFPath"
        Me.txtPDFPath.Size = New System.Drawing.Size(280, 23)
        Me.txtPDFPath.TabIndex = 2
        '
        'btnBrowsePDF
        '
        Me.btnBrowsePDF.Location = New System.Drawing.Point(300, 78)
        Me.btnBrowsePDF.Name = "btnBrowsePDF"
        Me.btnBrowsePDF.Size = New System.Drawing.Size(40, 27)
        Me.btnBrowsePDF.TabIndex = 3
        Me.btnBrowsePDF.Text = "..."
        '
        'pnlBottom
        '
        Me.pnlBottom.Controls.Add(Me.btnResetDefaults)
        Me.pnlBottom.Controls.Add(Me.btnApply)
        Me.pnlBottom.Controls.Add(Me.btnOK)
        Me.pnlBottom.Controls.Add(Me.btnCancel)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottom.Location = New System.Drawing.Point(0, 561)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlBottom.Size = New System.Drawing.Size(784, 50)
        Me.pnlBottom.TabIndex = 1
        '
        'btnResetDefaults
        '
        Me.btnResetDefaults.Location = New System.Drawing.Point(10, 10)
        Me.btnResetDefaults.Name = "btnResetDefaults"
        Me.btnResetDefaults.Size = New System.Drawing.Size(100, 30)
        Me.btnResetDefaults.TabIndex = 0
        Me.btnResetDefaults.Text = "Reset Defaults"
        '
        'btnApply
        '
        Me.btnApply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnApply.Location = New System.Drawing.Point(320, 10)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(80, 30)
        Me.btnApply.TabIndex = 1
        Me.btnApply.Text = "Apply"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(584, 10)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(80, 30)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(680, 10)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 30)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'DataLoggingConfigurationDialog
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(784, 611)
        Me.Controls.Add(Me.tabControl)
        Me.Controls.Add(Me.pnlBottom)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 600)
        Me.Name = "DataLoggingConfigurationDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Logging Configuration"
        Me.tabControl.ResumeLayout(False)
        Me.tabParameters.ResumeLayout(False)
        CType(Me.dgvParameters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlParametersTop.ResumeLayout(False)
        Me.pnlParametersTop.PerformLayout()
        Me.tabFileSettings.ResumeLayout(False)
        Me.grpInterval.ResumeLayout(False)
        Me.grpInterval.PerformLayout()
        CType(Me.nudInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFileNaming.ResumeLayout(False)
        Me.grpFileNaming.PerformLayout()
        Me.grpOptions.ResumeLayout(False)
        Me.grpOptions.PerformLayout()
        Me.tabSession.ResumeLayout(False)
        Me.grpSessionControl.ResumeLayout(False)
        Me.grpSessionControl.PerformLayout()
        Me.grpDateFormat.ResumeLayout(False)
        Me.grpDateFormat.PerformLayout()
        Me.grpPDFOutput.ResumeLayout(False)
        Me.grpPDFOutput.PerformLayout()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tabControl As TabControl
    Friend WithEvents tabParameters As TabPage
    Friend WithEvents tabFileSettings As TabPage
    Friend WithEvents tabSession As TabPage
    Friend WithEvents pnlParametersTop As Panel
    Friend WithEvents lblCategory As Label
    Friend WithEvents cboCategory As ComboBox
    Friend WithEvents btnSelectAll As Button
    Friend WithEvents btnDeselectAll As Button
    Friend WithEvents lblParameterCount As Label
    Friend WithEvents dgvParameters As DataGridView
    Friend WithEvents colEnabled As DataGridViewCheckBoxColumn
    Friend WithEvents colDisplayName As DataGridViewTextBoxColumn
    Friend WithEvents colCategory As DataGridViewTextBoxColumn
    Friend WithEvents grpInterval As RoundedPanel
    Friend WithEvents lblInterval As Label
    Friend WithEvents nudInterval As NumericUpDown
    Friend WithEvents cboIntervalUnits As ComboBox
    Friend WithEvents grpFileNaming As RoundedPanel
    Friend WithEvents lstFileComponents As ListView
    Friend WithEvents colComponent As ColumnHeader
    Friend WithEvents btnMoveUp As Button
    Friend WithEvents btnMoveDown As Button
    Friend WithEvents lblFilePreview As Label
    Friend WithEvents txtFilePreview As TextBox
    Friend WithEvents grpOptions As RoundedPanel
    Friend WithEvents chkEncrypt As CheckBox
    Friend WithEvents chkBackup As CheckBox
    Friend WithEvents txtBackupPath As TextBox
    Friend WithEvents btnBrowseBackup As Button
    Friend WithEvents chkPromptUser As CheckBox
    Friend WithEvents grpSessionControl As RoundedPanel
    Friend WithEvents chkLogDuringProfile As CheckBox
    Friend WithEvents chkLogOnPowerOn As CheckBox
    Friend WithEvents chkPrintAfterProfile As CheckBox
    Friend WithEvents chkFTPAfterProfile As CheckBox
    Friend WithEvents grpDateFormat As RoundedPanel
    Friend WithEvents cboDateFormat As ComboBox
    Friend WithEvents lblDatePreview As Label
    Friend WithEvents grpPDFOutput As RoundedPanel
    Friend WithEvents chkPDFAfterProfile As CheckBox
    Friend WithEvents lblPDFPath As Label
    Friend WithEvents txtPDFPath As TextBox
    Friend WithEvents btnBrowsePDF As Button
    Friend WithEvents pnlBottom As Panel
    Friend WithEvents btnResetDefaults As Button
    Friend WithEvents btnApply As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Enabled As DataGridViewCheckBoxColumn
    Friend WithEvents DisplayName As DataGridViewTextBoxColumn
    Friend WithEvents Category As DataGridViewTextBoxColumn
End Class
