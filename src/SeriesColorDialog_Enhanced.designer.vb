Partial Class SeriesColorDialog_Enhanced
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Private btnAutoContrast As Button
    Private btnSaveScheme As Button
    Private btnLoadScheme As Button
    Private btnApply As Button
    Private lblInstructions As Label
    Private lblThemes As Label
    Private WithEvents cboThemes As ComboBox
    Private WithEvents chkShowPreview As CheckBox
    Private WithEvents nudLineThickness As NumericUpDown
    Private lblRecentColors As Label
    Private recentColorsPanel As FlowLayoutPanel
    Private mainPanel As Panel
    Private lblLineThickness As Label
    Private btnResetAll As Button
    Private btnOK As Button
    Private btnCancel As Button

    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.toolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAutoContrast = New System.Windows.Forms.Button()
        Me.btnSaveScheme = New System.Windows.Forms.Button()
        Me.btnLoadScheme = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.lblInstructions = New System.Windows.Forms.Label()
        Me.lblThemes = New System.Windows.Forms.Label()
        Me.cboThemes = New System.Windows.Forms.ComboBox()
        Me.chkShowPreview = New System.Windows.Forms.CheckBox()
        Me.lblRecentColors = New System.Windows.Forms.Label()
        Me.recentColorsPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.mainPanel = New System.Windows.Forms.Panel()
        Me.lblLineThickness = New System.Windows.Forms.Label()
        Me.nudLineThickness = New System.Windows.Forms.NumericUpDown()
        Me.btnResetAll = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        CType(Me.nudLineThickness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnAutoContrast
        '
        Me.btnAutoContrast.Location = New System.Drawing.Point(0, 0)
        Me.btnAutoContrast.Name = "btnAutoContrast"
        Me.btnAutoContrast.Size = New System.Drawing.Size(75, 23)
        Me.btnAutoContrast.TabIndex = 3
        Me.toolTip.SetToolTip(Me.btnAutoContrast, "Generate evenly spaced colors")
        '
        'btnSaveScheme
        '
        Me.btnSaveScheme.Location = New System.Drawing.Point(0, 0)
        Me.btnSaveScheme.Name = "btnSaveScheme"
        Me.btnSaveScheme.Size = New System.Drawing.Size(75, 23)
        Me.btnSaveScheme.TabIndex = 5
        Me.toolTip.SetToolTip(Me.btnSaveScheme, "Save current color scheme")
        '
        'btnLoadScheme
        '
        Me.btnLoadScheme.Location = New System.Drawing.Point(0, 0)
        Me.btnLoadScheme.Name = "btnLoadScheme"
        Me.btnLoadScheme.Size = New System.Drawing.Size(75, 23)
        Me.btnLoadScheme.TabIndex = 6
        Me.toolTip.SetToolTip(Me.btnLoadScheme, "Load saved color scheme")
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(0, 0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 13
        Me.toolTip.SetToolTip(Me.btnApply, "Apply changes without closing")
        '
        'lblInstructions
        '
        Me.lblInstructions.Location = New System.Drawing.Point(0, 0)
        Me.lblInstructions.Name = "lblInstructions"
        Me.lblInstructions.Size = New System.Drawing.Size(100, 23)
        Me.lblInstructions.TabIndex = 0
        '
        'lblThemes
        '
        Me.lblThemes.Location = New System.Drawing.Point(0, 0)
        Me.lblThemes.Name = "lblThemes"
        Me.lblThemes.Size = New System.Drawing.Size(100, 23)
        Me.lblThemes.TabIndex = 1
        '
        'cboThemes
        '
        Me.cboThemes.Location = New System.Drawing.Point(0, 0)
        Me.cboThemes.Name = "cboThemes"
        Me.cboThemes.Size = New System.Drawing.Size(121, 23)
        Me.cboThemes.TabIndex = 2
        '
        'chkShowPreview
        '
        Me.chkShowPreview.Location = New System.Drawing.Point(0, 0)
        Me.chkShowPreview.Name = "chkShowPreview"
        Me.chkShowPreview.Size = New System.Drawing.Size(104, 24)
        Me.chkShowPreview.TabIndex = 4
        '
        'lblRecentColors
        '
        Me.lblRecentColors.Location = New System.Drawing.Point(0, 0)
        Me.lblRecentColors.Name = "lblRecentColors"
        Me.lblRecentColors.Size = New System.Drawing.Size(100, 23)
        Me.lblRecentColors.TabIndex = 7
        '
        'recentColorsPanel
        '
        Me.recentColorsPanel.Location = New System.Drawing.Point(0, 0)
        Me.recentColorsPanel.Name = "recentColorsPanel"
        Me.recentColorsPanel.Size = New System.Drawing.Size(200, 100)
        Me.recentColorsPanel.TabIndex = 8
        '
        'mainPanel
        '
        Me.mainPanel.Location = New System.Drawing.Point(0, 0)
        Me.mainPanel.Name = "mainPanel"
        Me.mainPanel.Size = New System.Drawing.Size(200, 100)
        Me.mainPanel.TabIndex = 9
        '
        'lblLineThickness
        '
        Me.lblLineThickness.Location = New System.Drawing.Point(0, 0)
        Me.lblLineThickness.Name = "lblLineThickness"
        Me.lblLineThickness.Size = New System.Drawing.Size(100, 23)
        Me.lblLineThickness.TabIndex = 10
        '
        'nudLineThickness
        '
        Me.nudLineThickness.Location = New System.Drawing.Point(0, 0)
        Me.nudLineThickness.Name = "nudLineThickness"
        Me.nudLineThickness.Size = New System.Drawing.Size(120, 23)
        Me.nudLineThickness.TabIndex = 11
        '
        'btnResetAll
        '
        Me.btnResetAll.Location = New System.Drawing.Point(0, 0)
        Me.btnResetAll.Name = "btnResetAll"
        Me.btnResetAll.Size = New System.Drawing.Size(75, 23)
        Me.btnResetAll.TabIndex = 12
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(0, 0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 14
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 15
        '
        'SeriesColorDialog_Enhanced
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(634, 661)
        Me.Controls.Add(Me.lblInstructions)
        Me.Controls.Add(Me.lblThemes)
        Me.Controls.Add(Me.cboThemes)
        Me.Controls.Add(Me.btnAutoContrast)
        Me.Controls.Add(Me.chkShowPreview)
        Me.Controls.Add(Me.btnSaveScheme)
        Me.Controls.Add(Me.btnLoadScheme)
        Me.Controls.Add(Me.lblRecentColors)
        Me.Controls.Add(Me.recentColorsPanel)
        Me.Controls.Add(Me.mainPanel)
        Me.Controls.Add(Me.lblLineThickness)
        Me.Controls.Add(Me.nudLineThickness)
        Me.Controls.Add(Me.btnResetAll)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.MinimumSize = New System.Drawing.Size(650, 600)
        Me.Name = "SeriesColorDialog_Enhanced"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Series Color & Style Settings"
        CType(Me.nudLineThickness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
