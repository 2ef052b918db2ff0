<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProfileEditorForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MainSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.ProfileListBox = New System.Windows.Forms.ListBox()
        Me.ProfileProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ProfilesLabel = New System.Windows.Forms.Label()
        Me.ProfilesButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.ImportProfileBtn = New System.Windows.Forms.Button()
        Me.ExportProfileBtn = New System.Windows.Forms.Button()
        Me.DuplicateProfileBtn = New System.Windows.Forms.Button()
        Me.DeleteProfileBtn = New System.Windows.Forms.Button()
        Me.InnerSplitContainer = New System.Windows.Forms.SplitContainer()
        Me.StepsGridView = New System.Windows.Forms.DataGridView()
        Me.StepNumberColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StepTypeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ElapsedTimeColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DurationColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WarningColumn = New System.Windows.Forms.DataGridViewImageColumn()
        Me.StepsLabel = New System.Windows.Forms.Label()
        Me.StepsButtonPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.InsertBeforeBtn = New System.Windows.Forms.Button()
        Me.InsertAfterBtn = New System.Windows.Forms.Button()
        Me.DeleteStepBtn = New System.Windows.Forms.Button()
        Me.DetailTabControl = New System.Windows.Forms.TabControl()
        Me.ProfileGraphTab = New System.Windows.Forms.TabPage()
        Me.ChartViewer = New ChartDirector.WinChartViewer()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.ImportBannerLabel = New System.Windows.Forms.Label()
        Me.ChartToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ZoomInBtn = New System.Windows.Forms.ToolStripButton()
        Me.ZoomOutBtn = New System.Windows.Forms.ToolStripButton()
        Me.ResetZoomBtn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportChartBtn = New System.Windows.Forms.ToolStripButton()
        Me.PrintChartBtn = New System.Windows.Forms.ToolStripButton()
        Me.StepDetailTab = New System.Windows.Forms.TabPage()
        Me.StepDetailPlaceholder = New System.Windows.Forms.Panel()
        Me.DetailTopPanel = New System.Windows.Forms.Panel()
        Me.NameLabel = New System.Windows.Forms.Label()
        Me.ProfileNameTextBox = New System.Windows.Forms.TextBox()
        Me.PadlockLabel = New System.Windows.Forms.Label()
        Me.PasswordProtectBtn = New System.Windows.Forms.Button()
        Me.GuarSoakDevBtn = New System.Windows.Forms.Button()
        Me.LogDataCheckBox = New System.Windows.Forms.CheckBox()
        Me.TotalTimeLabel = New System.Windows.Forms.Label()
        Me.ProfileNumberLabel = New System.Windows.Forms.Label()
        Me.UpdateControllerBtn = New System.Windows.Forms.Button()
        Me.FileLbl = New System.Windows.Forms.Label()
        Me.ChartToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.StepTypeContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MainSplitContainer.Panel1.SuspendLayout()
        Me.MainSplitContainer.Panel2.SuspendLayout()
        Me.MainSplitContainer.SuspendLayout()
        Me.ProfilesButtonPanel.SuspendLayout()
        CType(Me.InnerSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InnerSplitContainer.Panel1.SuspendLayout()
        Me.InnerSplitContainer.Panel2.SuspendLayout()
        Me.InnerSplitContainer.SuspendLayout()
        CType(Me.StepsGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StepsButtonPanel.SuspendLayout()
        Me.DetailTabControl.SuspendLayout()
        Me.ProfileGraphTab.SuspendLayout()
        CType(Me.ChartViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ChartToolStrip.SuspendLayout()
        Me.StepDetailTab.SuspendLayout()
        Me.DetailTopPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainSplitContainer
        '
        Me.MainSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.MainSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.MainSplitContainer.Name = "MainSplitContainer"
        '
        'MainSplitContainer.Panel1
        '
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ProfileListBox)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ProfileProgressBar)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ProfilesLabel)
        Me.MainSplitContainer.Panel1.Controls.Add(Me.ProfilesButtonPanel)
        '
        'MainSplitContainer.Panel2
        '
        Me.MainSplitContainer.Panel2.Controls.Add(Me.InnerSplitContainer)
        Me.MainSplitContainer.Size = New System.Drawing.Size(1384, 741)
        Me.MainSplitContainer.SplitterDistance = 121
        Me.MainSplitContainer.TabIndex = 0
        '
        'ProfileListBox
        '
        Me.ProfileListBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProfileListBox.FormattingEnabled = True
        Me.ProfileListBox.IntegralHeight = False
        Me.ProfileListBox.Location = New System.Drawing.Point(0, 40)
        Me.ProfileListBox.Name = "ProfileListBox"
        Me.ProfileListBox.Size = New System.Drawing.Size(121, 641)
        Me.ProfileListBox.TabIndex = 2
        '
        'ProfileProgressBar
        '
        Me.ProfileProgressBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProfileProgressBar.Location = New System.Drawing.Point(0, 22)
        Me.ProfileProgressBar.Maximum = 12
        Me.ProfileProgressBar.Name = "ProfileProgressBar"
        Me.ProfileProgressBar.Size = New System.Drawing.Size(121, 18)
        Me.ProfileProgressBar.TabIndex = 1
        Me.ProfileProgressBar.Visible = False
        '
        'ProfilesLabel
        '
        Me.ProfilesLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.ProfilesLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ProfilesLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfilesLabel.ForeColor = System.Drawing.Color.White
        Me.ProfilesLabel.Location = New System.Drawing.Point(0, 0)
        Me.ProfilesLabel.Name = "ProfilesLabel"
        Me.ProfilesLabel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.ProfilesLabel.Size = New System.Drawing.Size(121, 22)
        Me.ProfilesLabel.TabIndex = 0
        Me.ProfilesLabel.Text = "Profiles"
        Me.ProfilesLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProfilesButtonPanel
        '
        Me.ProfilesButtonPanel.Controls.Add(Me.ImportProfileBtn)
        Me.ProfilesButtonPanel.Controls.Add(Me.ExportProfileBtn)
        Me.ProfilesButtonPanel.Controls.Add(Me.DuplicateProfileBtn)
        Me.ProfilesButtonPanel.Controls.Add(Me.DeleteProfileBtn)
        Me.ProfilesButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProfilesButtonPanel.Location = New System.Drawing.Point(0, 681)
        Me.ProfilesButtonPanel.Name = "ProfilesButtonPanel"
        Me.ProfilesButtonPanel.Padding = New System.Windows.Forms.Padding(2)
        Me.ProfilesButtonPanel.Size = New System.Drawing.Size(121, 60)
        Me.ProfilesButtonPanel.TabIndex = 3
        '
        'ImportProfileBtn
        '
        Me.ImportProfileBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.ImportProfileBtn.Location = New System.Drawing.Point(3, 3)
        Me.ImportProfileBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.ImportProfileBtn.Name = "ImportProfileBtn"
        Me.ImportProfileBtn.Size = New System.Drawing.Size(55, 26)
        Me.ImportProfileBtn.TabIndex = 0
        Me.ImportProfileBtn.Text = "Import"
        '
        'ExportProfileBtn
        '
        Me.ExportProfileBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.ExportProfileBtn.Location = New System.Drawing.Point(60, 3)
        Me.ExportProfileBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.ExportProfileBtn.Name = "ExportProfileBtn"
        Me.ExportProfileBtn.Size = New System.Drawing.Size(55, 26)
        Me.ExportProfileBtn.TabIndex = 1
        Me.ExportProfileBtn.Text = "Export"
        '
        'DuplicateProfileBtn
        '
        Me.DuplicateProfileBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.DuplicateProfileBtn.Location = New System.Drawing.Point(3, 31)
        Me.DuplicateProfileBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.DuplicateProfileBtn.Name = "DuplicateProfileBtn"
        Me.DuplicateProfileBtn.Size = New System.Drawing.Size(55, 26)
        Me.DuplicateProfileBtn.TabIndex = 2
        Me.DuplicateProfileBtn.Text = "Duplicate"
        '
        'DeleteProfileBtn
        '
        Me.DeleteProfileBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.DeleteProfileBtn.Location = New System.Drawing.Point(60, 31)
        Me.DeleteProfileBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.DeleteProfileBtn.Name = "DeleteProfileBtn"
        Me.DeleteProfileBtn.Size = New System.Drawing.Size(55, 26)
        Me.DeleteProfileBtn.TabIndex = 3
        Me.DeleteProfileBtn.Text = "Delete"
        '
        'InnerSplitContainer
        '
        Me.InnerSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerSplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.InnerSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.InnerSplitContainer.Name = "InnerSplitContainer"
        '
        'InnerSplitContainer.Panel1
        '
        Me.InnerSplitContainer.Panel1.Controls.Add(Me.StepsGridView)
        Me.InnerSplitContainer.Panel1.Controls.Add(Me.StepsLabel)
        Me.InnerSplitContainer.Panel1.Controls.Add(Me.StepsButtonPanel)
        '
        'InnerSplitContainer.Panel2
        '
        Me.InnerSplitContainer.Panel2.Controls.Add(Me.DetailTabControl)
        Me.InnerSplitContainer.Panel2.Controls.Add(Me.DetailTopPanel)
        Me.InnerSplitContainer.Size = New System.Drawing.Size(1259, 741)
        Me.InnerSplitContainer.SplitterDistance = 121
        Me.InnerSplitContainer.TabIndex = 0
        '
        'StepsGridView
        '
        Me.StepsGridView.AllowUserToAddRows = False
        Me.StepsGridView.AllowUserToDeleteRows = False
        Me.StepsGridView.AllowUserToResizeRows = False
        Me.StepsGridView.BackgroundColor = System.Drawing.Color.White
        Me.StepsGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.StepsGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.StepsGridView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StepNumberColumn, Me.StepTypeColumn, Me.DurationColumn, Me.ElapsedTimeColumn, Me.WarningColumn})
        Me.StepsGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepsGridView.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.StepsGridView.Location = New System.Drawing.Point(0, 22)
        Me.StepsGridView.MultiSelect = False
        Me.StepsGridView.Name = "StepsGridView"
        Me.StepsGridView.ReadOnly = True
        Me.StepsGridView.RowHeadersVisible = False
        Me.StepsGridView.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.StepsGridView.Size = New System.Drawing.Size(121, 675)
        Me.StepsGridView.TabIndex = 1
        '
        'StepNumberColumn
        '
        Me.StepNumberColumn.HeaderText = "#"
        Me.StepNumberColumn.Name = "StepNumberColumn"
        Me.StepNumberColumn.ReadOnly = True
        Me.StepNumberColumn.Width = 30
        '
        'StepTypeColumn
        '
        Me.StepTypeColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.StepTypeColumn.HeaderText = "Step Type"
        Me.StepTypeColumn.MinimumWidth = 120
        Me.StepTypeColumn.Name = "StepTypeColumn"
        Me.StepTypeColumn.ReadOnly = True
        '
        'ElapsedTimeColumn
        '
        Me.ElapsedTimeColumn.HeaderText = "Elapsed"
        Me.ElapsedTimeColumn.Name = "ElapsedTimeColumn"
        Me.ElapsedTimeColumn.ReadOnly = True
        Me.ElapsedTimeColumn.Width = 62
        '
        'DurationColumn
        '
        Me.DurationColumn.HeaderText = "Duration"
        Me.DurationColumn.Name = "DurationColumn"
        Me.DurationColumn.ReadOnly = True
        Me.DurationColumn.Width = 62
        '
        'WarningColumn
        '
        Me.WarningColumn.HeaderText = ""
        Me.WarningColumn.Name = "WarningColumn"
        Me.WarningColumn.ReadOnly = True
        Me.WarningColumn.Width = 24
        '
        'StepsLabel
        '
        Me.StepsLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.StepsLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.StepsLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepsLabel.ForeColor = System.Drawing.Color.White
        Me.StepsLabel.Location = New System.Drawing.Point(0, 0)
        Me.StepsLabel.Name = "StepsLabel"
        Me.StepsLabel.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.StepsLabel.Size = New System.Drawing.Size(121, 22)
        Me.StepsLabel.TabIndex = 0
        Me.StepsLabel.Text = "Steps"
        Me.StepsLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StepsButtonPanel
        '
        Me.StepsButtonPanel.Controls.Add(Me.InsertBeforeBtn)
        Me.StepsButtonPanel.Controls.Add(Me.InsertAfterBtn)
        Me.StepsButtonPanel.Controls.Add(Me.DeleteStepBtn)
        Me.StepsButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StepsButtonPanel.Location = New System.Drawing.Point(0, 697)
        Me.StepsButtonPanel.Name = "StepsButtonPanel"
        Me.StepsButtonPanel.Padding = New System.Windows.Forms.Padding(2)
        Me.StepsButtonPanel.Size = New System.Drawing.Size(121, 44)
        Me.StepsButtonPanel.TabIndex = 2
        Me.StepsButtonPanel.WrapContents = False
        '
        'InsertBeforeBtn
        '
        Me.InsertBeforeBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.InsertBeforeBtn.Location = New System.Drawing.Point(3, 3)
        Me.InsertBeforeBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.InsertBeforeBtn.Name = "InsertBeforeBtn"
        Me.InsertBeforeBtn.Size = New System.Drawing.Size(56, 38)
        Me.InsertBeforeBtn.TabIndex = 0
        Me.InsertBeforeBtn.Text = "Insert" & Global.Microsoft.VisualBasic.ChrW(10) & "Before"
        '
        'InsertAfterBtn
        '
        Me.InsertAfterBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.InsertAfterBtn.Location = New System.Drawing.Point(61, 3)
        Me.InsertAfterBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.InsertAfterBtn.Name = "InsertAfterBtn"
        Me.InsertAfterBtn.Size = New System.Drawing.Size(56, 38)
        Me.InsertAfterBtn.TabIndex = 1
        Me.InsertAfterBtn.Text = "Insert" & Global.Microsoft.VisualBasic.ChrW(10) & "After"
        '
        'DeleteStepBtn
        '
        Me.DeleteStepBtn.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.DeleteStepBtn.Location = New System.Drawing.Point(119, 3)
        Me.DeleteStepBtn.Margin = New System.Windows.Forms.Padding(1)
        Me.DeleteStepBtn.Name = "DeleteStepBtn"
        Me.DeleteStepBtn.Size = New System.Drawing.Size(56, 38)
        Me.DeleteStepBtn.TabIndex = 2
        Me.DeleteStepBtn.Text = "Delete"
        '
        'DetailTabControl
        '
        Me.DetailTabControl.Controls.Add(Me.ProfileGraphTab)
        Me.DetailTabControl.Controls.Add(Me.StepDetailTab)
        Me.DetailTabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailTabControl.Location = New System.Drawing.Point(0, 75)
        Me.DetailTabControl.Name = "DetailTabControl"
        Me.DetailTabControl.SelectedIndex = 0
        Me.DetailTabControl.Size = New System.Drawing.Size(1134, 666)
        Me.DetailTabControl.TabIndex = 1
        '
        'ProfileGraphTab
        '
        Me.ProfileGraphTab.Controls.Add(Me.ChartViewer)
        Me.ProfileGraphTab.Controls.Add(Me.RefreshBtn)
        Me.ProfileGraphTab.Controls.Add(Me.ImportBannerLabel)
        Me.ProfileGraphTab.Controls.Add(Me.ChartToolStrip)
        Me.ProfileGraphTab.Location = New System.Drawing.Point(4, 24)
        Me.ProfileGraphTab.Name = "ProfileGraphTab"
        Me.ProfileGraphTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ProfileGraphTab.Size = New System.Drawing.Size(1126, 638)
        Me.ProfileGraphTab.TabIndex = 0
        Me.ProfileGraphTab.Text = "Profile Graph"
        Me.ProfileGraphTab.UseVisualStyleBackColor = True
        '
        'ChartViewer
        '
        Me.ChartViewer.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.ChartViewer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ChartViewer.Location = New System.Drawing.Point(3, 54)
        Me.ChartViewer.Name = "ChartViewer"
        Me.ChartViewer.Size = New System.Drawing.Size(1120, 553)
        Me.ChartViewer.TabIndex = 1
        Me.ChartViewer.TabStop = False
        '
        'RefreshBtn
        '
        Me.RefreshBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(140, Byte), Integer))
        Me.RefreshBtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.RefreshBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RefreshBtn.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.RefreshBtn.ForeColor = System.Drawing.Color.White
        Me.RefreshBtn.Location = New System.Drawing.Point(3, 607)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(1120, 28)
        Me.RefreshBtn.TabIndex = 2
        Me.RefreshBtn.Text = "Refresh"
        Me.RefreshBtn.UseVisualStyleBackColor = False
        '
        'ImportBannerLabel
        '
        Me.ImportBannerLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(180, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(20, Byte), Integer))
        Me.ImportBannerLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ImportBannerLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ImportBannerLabel.ForeColor = System.Drawing.Color.White
        Me.ImportBannerLabel.Location = New System.Drawing.Point(3, 28)
        Me.ImportBannerLabel.Name = "ImportBannerLabel"
        Me.ImportBannerLabel.Size = New System.Drawing.Size(1120, 26)
        Me.ImportBannerLabel.TabIndex = 3
        Me.ImportBannerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ImportBannerLabel.Visible = False
        '
        'ChartToolStrip
        '
        Me.ChartToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ChartToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ZoomInBtn, Me.ZoomOutBtn, Me.ResetZoomBtn, Me.ToolStripSeparator1, Me.ToolStripSeparator2, Me.ExportChartBtn, Me.PrintChartBtn})
        Me.ChartToolStrip.Location = New System.Drawing.Point(3, 3)
        Me.ChartToolStrip.Name = "ChartToolStrip"
        Me.ChartToolStrip.Size = New System.Drawing.Size(1120, 25)
        Me.ChartToolStrip.TabIndex = 0
        '
        'ZoomInBtn
        '
        Me.ZoomInBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZoomInBtn.Name = "ZoomInBtn"
        Me.ZoomInBtn.Size = New System.Drawing.Size(56, 22)
        Me.ZoomInBtn.Text = "Zoom In"
        '
        'ZoomOutBtn
        '
        Me.ZoomOutBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ZoomOutBtn.Name = "ZoomOutBtn"
        Me.ZoomOutBtn.Size = New System.Drawing.Size(66, 22)
        Me.ZoomOutBtn.Text = "Zoom Out"
        '
        'ResetZoomBtn
        '
        Me.ResetZoomBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ResetZoomBtn.Name = "ResetZoomBtn"
        Me.ResetZoomBtn.Size = New System.Drawing.Size(74, 22)
        Me.ResetZoomBtn.Text = "Reset Zoom"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ExportChartBtn
        '
        Me.ExportChartBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ExportChartBtn.Name = "ExportChartBtn"
        Me.ExportChartBtn.Size = New System.Drawing.Size(71, 22)
        Me.ExportChartBtn.Text = "Export PNG"
        '
        'PrintChartBtn
        '
        Me.PrintChartBtn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PrintChartBtn.Name = "PrintChartBtn"
        Me.PrintChartBtn.Size = New System.Drawing.Size(36, 22)
        Me.PrintChartBtn.Text = "Print"
        '
        'StepDetailTab
        '
        Me.StepDetailTab.Controls.Add(Me.StepDetailPlaceholder)
        Me.StepDetailTab.Location = New System.Drawing.Point(4, 24)
        Me.StepDetailTab.Name = "StepDetailTab"
        Me.StepDetailTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepDetailTab.Size = New System.Drawing.Size(1126, 638)
        Me.StepDetailTab.TabIndex = 1
        Me.StepDetailTab.Text = "Step Detail"
        Me.StepDetailTab.UseVisualStyleBackColor = True
        '
        'StepDetailPlaceholder
        '
        Me.StepDetailPlaceholder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.StepDetailPlaceholder.Location = New System.Drawing.Point(3, 3)
        Me.StepDetailPlaceholder.Name = "StepDetailPlaceholder"
        Me.StepDetailPlaceholder.Size = New System.Drawing.Size(1120, 632)
        Me.StepDetailPlaceholder.TabIndex = 0
        '
        'DetailTopPanel
        '
        Me.DetailTopPanel.Controls.Add(Me.NameLabel)
        Me.DetailTopPanel.Controls.Add(Me.ProfileNameTextBox)
        Me.DetailTopPanel.Controls.Add(Me.PadlockLabel)
        Me.DetailTopPanel.Controls.Add(Me.PasswordProtectBtn)
        Me.DetailTopPanel.Controls.Add(Me.GuarSoakDevBtn)
        Me.DetailTopPanel.Controls.Add(Me.LogDataCheckBox)
        Me.DetailTopPanel.Controls.Add(Me.TotalTimeLabel)
        Me.DetailTopPanel.Controls.Add(Me.ProfileNumberLabel)
        Me.DetailTopPanel.Controls.Add(Me.UpdateControllerBtn)
        Me.DetailTopPanel.Controls.Add(Me.FileLbl)
        Me.DetailTopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DetailTopPanel.Location = New System.Drawing.Point(0, 0)
        Me.DetailTopPanel.Name = "DetailTopPanel"
        Me.DetailTopPanel.Size = New System.Drawing.Size(1134, 75)
        Me.DetailTopPanel.TabIndex = 0
        '
        'NameLabel
        '
        Me.NameLabel.AutoSize = True
        Me.NameLabel.Location = New System.Drawing.Point(8, 8)
        Me.NameLabel.Name = "NameLabel"
        Me.NameLabel.Size = New System.Drawing.Size(39, 15)
        Me.NameLabel.TabIndex = 0
        Me.NameLabel.Text = "Name"
        '
        'ProfileNameTextBox
        '
        Me.ProfileNameTextBox.Location = New System.Drawing.Point(52, 5)
        Me.ProfileNameTextBox.Name = "ProfileNameTextBox"
        Me.ProfileNameTextBox.Size = New System.Drawing.Size(150, 23)
        Me.ProfileNameTextBox.TabIndex = 1
        '
        'PadlockLabel
        '
        Me.PadlockLabel.AutoSize = True
        Me.PadlockLabel.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PadlockLabel.ForeColor = System.Drawing.Color.DarkRed
        Me.PadlockLabel.Location = New System.Drawing.Point(206, 6)
        Me.PadlockLabel.Name = "PadlockLabel"
        Me.PadlockLabel.Size = New System.Drawing.Size(0, 19)
        Me.PadlockLabel.TabIndex = 2
        Me.PadlockLabel.Visible = False
        '
        'PasswordProtectBtn
        '
        Me.PasswordProtectBtn.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.PasswordProtectBtn.Location = New System.Drawing.Point(230, 4)
        Me.PasswordProtectBtn.Name = "PasswordProtectBtn"
        Me.PasswordProtectBtn.Size = New System.Drawing.Size(120, 25)
        Me.PasswordProtectBtn.TabIndex = 3
        Me.PasswordProtectBtn.Text = "Password Protect"
        '
        'GuarSoakDevBtn
        '
        Me.GuarSoakDevBtn.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.GuarSoakDevBtn.Location = New System.Drawing.Point(360, 4)
        Me.GuarSoakDevBtn.Name = "GuarSoakDevBtn"
        Me.GuarSoakDevBtn.Size = New System.Drawing.Size(110, 25)
        Me.GuarSoakDevBtn.TabIndex = 4
        Me.GuarSoakDevBtn.Text = "Guar Soak Dev"
        '
        'LogDataCheckBox
        '
        Me.LogDataCheckBox.AutoSize = True
        Me.LogDataCheckBox.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.LogDataCheckBox.Location = New System.Drawing.Point(52, 32)
        Me.LogDataCheckBox.Name = "LogDataCheckBox"
        Me.LogDataCheckBox.Size = New System.Drawing.Size(221, 17)
        Me.LogDataCheckBox.TabIndex = 5
        Me.LogDataCheckBox.Text = "Log Data while this profile is running."
        '
        'TotalTimeLabel
        '
        Me.TotalTimeLabel.AutoSize = True
        Me.TotalTimeLabel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalTimeLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TotalTimeLabel.Location = New System.Drawing.Point(320, 34)
        Me.TotalTimeLabel.Name = "TotalTimeLabel"
        Me.TotalTimeLabel.Size = New System.Drawing.Size(112, 15)
        Me.TotalTimeLabel.TabIndex = 6
        Me.TotalTimeLabel.Text = "Total Time: 0:00:00"
        '
        'ProfileNumberLabel
        '
        Me.ProfileNumberLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProfileNumberLabel.AutoSize = True
        Me.ProfileNumberLabel.Location = New System.Drawing.Point(830, 8)
        Me.ProfileNumberLabel.Name = "ProfileNumberLabel"
        Me.ProfileNumberLabel.Size = New System.Drawing.Size(0, 15)
        Me.ProfileNumberLabel.TabIndex = 7
        '
        'UpdateControllerBtn
        '
        Me.UpdateControllerBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpdateControllerBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.UpdateControllerBtn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpdateControllerBtn.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.UpdateControllerBtn.ForeColor = System.Drawing.Color.White
        Me.UpdateControllerBtn.Location = New System.Drawing.Point(990, 4)
        Me.UpdateControllerBtn.Name = "UpdateControllerBtn"
        Me.UpdateControllerBtn.Size = New System.Drawing.Size(130, 25)
        Me.UpdateControllerBtn.TabIndex = 8
        Me.UpdateControllerBtn.Text = "Update Controller"
        Me.UpdateControllerBtn.UseVisualStyleBackColor = False
        '
        'FileLbl
        '
        Me.FileLbl.AutoSize = True
        Me.FileLbl.Font = New System.Drawing.Font("Segoe UI", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.FileLbl.Location = New System.Drawing.Point(52, 52)
        Me.FileLbl.Name = "FileLbl"
        Me.FileLbl.Size = New System.Drawing.Size(0, 13)
        Me.FileLbl.TabIndex = 9
        Me.FileLbl.Visible = False
        '
        'ChartToolTip
        '
        Me.ChartToolTip.AutoPopDelay = 10000
        Me.ChartToolTip.InitialDelay = 200
        Me.ChartToolTip.ReshowDelay = 100
        '
        'StepTypeContextMenu
        '
        Me.StepTypeContextMenu.Name = "StepTypeContextMenu"
        Me.StepTypeContextMenu.Size = New System.Drawing.Size(61, 4)
        '
        'ProfileEditorForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 741)
        Me.Controls.Add(Me.MainSplitContainer)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(1100, 600)
        Me.Name = "ProfileEditorForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profiles: WELVIMEX (1)"
        Me.MainSplitContainer.Panel1.ResumeLayout(False)
        Me.MainSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.MainSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MainSplitContainer.ResumeLayout(False)
        Me.ProfilesButtonPanel.ResumeLayout(False)
        Me.InnerSplitContainer.Panel1.ResumeLayout(False)
        Me.InnerSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.InnerSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InnerSplitContainer.ResumeLayout(False)
        CType(Me.StepsGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StepsButtonPanel.ResumeLayout(False)
        Me.DetailTabControl.ResumeLayout(False)
        Me.ProfileGraphTab.ResumeLayout(False)
        Me.ProfileGraphTab.PerformLayout()
        CType(Me.ChartViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ChartToolStrip.ResumeLayout(False)
        Me.ChartToolStrip.PerformLayout()
        Me.StepDetailTab.ResumeLayout(False)
        Me.DetailTopPanel.ResumeLayout(False)
        Me.DetailTopPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainSplitContainer As SplitContainer
    Friend WithEvents InnerSplitContainer As SplitContainer
    Friend WithEvents ProfilesLabel As Label
    Friend WithEvents ProfileProgressBar As ProgressBar
    Friend WithEvents ProfileListBox As ListBox
    Friend WithEvents ProfilesButtonPanel As FlowLayoutPanel
    Friend WithEvents DuplicateProfileBtn As Button
    Friend WithEvents ImportProfileBtn As Button
    Friend WithEvents ExportProfileBtn As Button
    Friend WithEvents DeleteProfileBtn As Button
    Friend WithEvents StepsLabel As Label
    Friend WithEvents StepsGridView As DataGridView
    Friend WithEvents StepNumberColumn As DataGridViewTextBoxColumn
    Friend WithEvents StepTypeColumn As DataGridViewTextBoxColumn
    Friend WithEvents ElapsedTimeColumn As DataGridViewTextBoxColumn
    Friend WithEvents DurationColumn As DataGridViewTextBoxColumn
    Friend WithEvents WarningColumn As DataGridViewImageColumn
    Friend WithEvents StepsButtonPanel As FlowLayoutPanel
    Friend WithEvents InsertBeforeBtn As Button
    Friend WithEvents InsertAfterBtn As Button
    Friend WithEvents DeleteStepBtn As Button
    Friend WithEvents DetailTopPanel As Panel
    Friend WithEvents NameLabel As Label
    Friend WithEvents ProfileNameTextBox As TextBox
    Friend WithEvents PadlockLabel As Label
    Friend WithEvents PasswordProtectBtn As Button
    Friend WithEvents GuarSoakDevBtn As Button
    Friend WithEvents LogDataCheckBox As CheckBox
    Friend WithEvents TotalTimeLabel As Label
    Friend WithEvents ProfileNumberLabel As Label
    Friend WithEvents UpdateControllerBtn As Button
    Friend WithEvents FileLbl As Label
    Friend WithEvents DetailTabControl As TabControl
    Friend WithEvents ProfileGraphTab As TabPage
    Friend WithEvents StepDetailTab As TabPage
    Friend WithEvents ChartToolStrip As ToolStrip
    Friend WithEvents ZoomInBtn As ToolStripButton
    Friend WithEvents ZoomOutBtn As ToolStripButton
    Friend WithEvents ResetZoomBtn As ToolStripButton
    Friend WithEvents PanModeBtn As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents CompareBtn As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ExportChartBtn As ToolStripButton
    Friend WithEvents PrintChartBtn As ToolStripButton
    Friend WithEvents ChartViewer As ChartDirector.WinChartViewer
    Friend WithEvents RefreshBtn As Button
    Friend WithEvents ImportBannerLabel As Label
    Friend WithEvents StepDetailPlaceholder As Panel
    Friend WithEvents ChartToolTip As ToolTip
    Friend WithEvents StepTypeContextMenu As ContextMenuStrip
End Class
