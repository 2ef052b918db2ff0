Partial Class SessionManagerDialog
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.pnlInfo = New System.Windows.Forms.Panel()
        Me.lblTotalSize = New System.Windows.Forms.Label()
        Me.lblSessionCount = New System.Windows.Forms.Label()
        Me.lblTotalRecords = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.pnlFilter = New System.Windows.Forms.Panel()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.lblSort = New System.Windows.Forms.Label()
        Me.cboSortBy = New System.Windows.Forms.ComboBox()
        Me.chkSelectAll = New System.Windows.Forms.CheckBox()
        Me.dgvSessions = New System.Windows.Forms.DataGridView()
        Me.pnlDeleteOld = New System.Windows.Forms.Panel()
        Me.lblDeleteOld = New System.Windows.Forms.Label()
        Me.dtpDeleteBefore = New System.Windows.Forms.DateTimePicker()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.btnDeleteOld = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.btnVacuum = New System.Windows.Forms.Button()
        Me.btnBackup = New System.Windows.Forms.Button()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlInfo.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDeleteOld.SuspendLayout()
        Me.SuspendLayout()
        '
        ' pnlInfo
        '
        Me.pnlInfo.Controls.Add(Me.lblTotalSize)
        Me.pnlInfo.Controls.Add(Me.lblSessionCount)
        Me.pnlInfo.Controls.Add(Me.lblTotalRecords)
        Me.pnlInfo.Controls.Add(Me.lblInfo)
        Me.pnlInfo.Location = New System.Drawing.Point(12, 12)
        Me.pnlInfo.Name = "pnlInfo"
        Me.pnlInfo.Size = New System.Drawing.Size(960, 95)
        Me.pnlInfo.TabIndex = 0
        '
        ' lblTotalSize
        '
        Me.lblTotalSize.Location = New System.Drawing.Point(10, 70)
        Me.lblTotalSize.Name = "lblTotalSize"
        Me.lblTotalSize.Size = New System.Drawing.Size(300, 18)
        Me.lblTotalSize.TabIndex = 0
        '
        ' lblSessionCount
        '
        Me.lblSessionCount.Location = New System.Drawing.Point(10, 32)
        Me.lblSessionCount.Name = "lblSessionCount"
        Me.lblSessionCount.Size = New System.Drawing.Size(300, 18)
        Me.lblSessionCount.TabIndex = 1
        '
        ' lblTotalRecords
        '
        Me.lblTotalRecords.Location = New System.Drawing.Point(10, 51)
        Me.lblTotalRecords.Name = "lblTotalRecords"
        Me.lblTotalRecords.Size = New System.Drawing.Size(300, 18)
        Me.lblTotalRecords.TabIndex = 2
        '
        ' lblInfo
        '
        Me.lblInfo.Location = New System.Drawing.Point(10, 8)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(620, 20)
        Me.lblInfo.TabIndex = 3
        Me.lblInfo.Text = "Tick sessions to delete or export them. Rows by age: green under 30 days, yellow under 90, salmon older."
        '
        ' pnlFilter
        '
        Me.pnlFilter.Controls.Add(Me.lblSearch)
        Me.pnlFilter.Controls.Add(Me.txtSearch)
        Me.pnlFilter.Controls.Add(Me.lblSort)
        Me.pnlFilter.Controls.Add(Me.cboSortBy)
        Me.pnlFilter.Controls.Add(Me.chkSelectAll)
        Me.pnlFilter.Location = New System.Drawing.Point(12, 113)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.Size = New System.Drawing.Size(960, 32)
        Me.pnlFilter.TabIndex = 1
        '
        ' lblSearch
        '
        Me.lblSearch.Location = New System.Drawing.Point(0, 7)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(50, 20)
        Me.lblSearch.TabIndex = 0
        Me.lblSearch.Text = "Search:"
        '
        ' txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(55, 4)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(250, 23)
        Me.txtSearch.TabIndex = 1
        '
        ' lblSort
        '
        Me.lblSort.Location = New System.Drawing.Point(330, 7)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(55, 20)
        Me.lblSort.TabIndex = 2
        Me.lblSort.Text = "Sort by:"
        '
        ' cboSortBy
        '
        Me.cboSortBy.Items.AddRange(New Object() {"Date (Newest)", "Date (Oldest)", "Size (Largest)", "Size (Smallest)", "Name (A-Z)", "Name (Z-A)"})
        Me.cboSortBy.Location = New System.Drawing.Point(390, 4)
        Me.cboSortBy.Name = "cboSortBy"
        Me.cboSortBy.Size = New System.Drawing.Size(150, 23)
        Me.cboSortBy.TabIndex = 3
        '
        ' chkSelectAll
        '
        Me.chkSelectAll.Location = New System.Drawing.Point(570, 4)
        Me.chkSelectAll.Name = "chkSelectAll"
        Me.chkSelectAll.Size = New System.Drawing.Size(120, 24)
        Me.chkSelectAll.TabIndex = 4
        Me.chkSelectAll.Text = "Select All"
        '
        ' dgvSessions
        '
        Me.dgvSessions.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewCheckBoxColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.DataGridViewTextBoxColumn7, Me.DataGridViewTextBoxColumn8, Me.DataGridViewTextBoxColumn9})
        Me.dgvSessions.AllowUserToAddRows = False
        Me.dgvSessions.Location = New System.Drawing.Point(12, 151)
        Me.dgvSessions.Name = "dgvSessions"
        Me.dgvSessions.Size = New System.Drawing.Size(960, 460)
        Me.dgvSessions.TabIndex = 2
        '
        ' pnlDeleteOld
        '
        Me.pnlDeleteOld.Controls.Add(Me.lblDeleteOld)
        Me.pnlDeleteOld.Controls.Add(Me.dtpDeleteBefore)
        Me.pnlDeleteOld.Controls.Add(Me.btnPreview)
        Me.pnlDeleteOld.Controls.Add(Me.btnDeleteOld)
        Me.pnlDeleteOld.Location = New System.Drawing.Point(12, 619)
        Me.pnlDeleteOld.Name = "pnlDeleteOld"
        Me.pnlDeleteOld.Size = New System.Drawing.Size(960, 34)
        Me.pnlDeleteOld.TabIndex = 3
        '
        ' lblDeleteOld
        '
        Me.lblDeleteOld.Location = New System.Drawing.Point(0, 8)
        Me.lblDeleteOld.Name = "lblDeleteOld"
        Me.lblDeleteOld.Size = New System.Drawing.Size(200, 20)
        Me.lblDeleteOld.TabIndex = 0
        Me.lblDeleteOld.Text = "Delete sessions started before:"
        '
        ' dtpDeleteBefore
        '
        Me.dtpDeleteBefore.Location = New System.Drawing.Point(205, 5)
        Me.dtpDeleteBefore.Name = "dtpDeleteBefore"
        Me.dtpDeleteBefore.Size = New System.Drawing.Size(250, 23)
        Me.dtpDeleteBefore.TabIndex = 1
        '
        ' btnPreview
        '
        Me.btnPreview.Location = New System.Drawing.Point(465, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(90, 26)
        Me.btnPreview.TabIndex = 2
        Me.btnPreview.Text = "Preview"
        '
        ' btnDeleteOld
        '
        Me.btnDeleteOld.Location = New System.Drawing.Point(565, 4)
        Me.btnDeleteOld.Name = "btnDeleteOld"
        Me.btnDeleteOld.Size = New System.Drawing.Size(120, 26)
        Me.btnDeleteOld.TabIndex = 3
        Me.btnDeleteOld.Text = "Delete Old"
        '
        ' btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(12, 663)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(130, 30)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Delete Selected"
        '
        ' btnExport
        '
        Me.btnExport.Location = New System.Drawing.Point(150, 663)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(130, 30)
        Me.btnExport.TabIndex = 5
        Me.btnExport.Text = "Export Selected"
        '
        ' btnVacuum
        '
        Me.btnVacuum.Location = New System.Drawing.Point(288, 663)
        Me.btnVacuum.Name = "btnVacuum"
        Me.btnVacuum.Size = New System.Drawing.Size(130, 30)
        Me.btnVacuum.TabIndex = 6
        Me.btnVacuum.Text = "Optimize Database"
        '
        ' btnBackup
        '
        Me.btnBackup.Location = New System.Drawing.Point(426, 663)
        Me.btnBackup.Name = "btnBackup"
        Me.btnBackup.Size = New System.Drawing.Size(130, 30)
        Me.btnBackup.TabIndex = 7
        Me.btnBackup.Text = "Backup Database"
        '
        ' btnRefresh
        '
        Me.btnRefresh.Location = New System.Drawing.Point(564, 663)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(100, 30)
        Me.btnRefresh.TabIndex = 8
        Me.btnRefresh.Text = "Refresh"
        '
        ' btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(872, 663)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(100, 30)
        Me.btnClose.TabIndex = 9
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Text = "Close"
        '
        ' DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Select"
        Me.DataGridViewCheckBoxColumn1.Name = "Select"
        '
        ' DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "ID"
        Me.DataGridViewTextBoxColumn1.Name = "SessionId"
        '
        ' DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Session Name"
        Me.DataGridViewTextBoxColumn2.Name = "SessionName"
        '
        ' DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Equipment"
        Me.DataGridViewTextBoxColumn3.Name = "Equipment"
        '
        ' DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Records"
        Me.DataGridViewTextBoxColumn4.Name = "RecordCount"
        '
        ' DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Series"
        Me.DataGridViewTextBoxColumn5.Name = "SeriesCount"
        '
        ' DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.HeaderText = "Start"
        Me.DataGridViewTextBoxColumn6.Name = "StartDate"
        '
        ' DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.HeaderText = "End"
        Me.DataGridViewTextBoxColumn7.Name = "EndDate"
        '
        ' DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.HeaderText = "Duration"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        '
        ' DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "Size (MB)"
        Me.DataGridViewTextBoxColumn9.Name = "SizeMB"
        '
        ' SessionManagerDialog
        '
        Me.ClientSize = New System.Drawing.Size(984, 741)
        Me.Controls.Add(Me.pnlInfo)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.dgvSessions)
        Me.Controls.Add(Me.pnlDeleteOld)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnVacuum)
        Me.Controls.Add(Me.btnBackup)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnClose)
        Me.MinimumSize = New System.Drawing.Size(800, 680)
        Me.Name = "SessionManagerDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Session Manager - Database Cleanup"
        Me.pnlInfo.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        CType(Me.dgvSessions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDeleteOld.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private dgvSessions As System.Windows.Forms.DataGridView
    Private WithEvents btnDelete As System.Windows.Forms.Button
    Private WithEvents btnExport As System.Windows.Forms.Button
    Private WithEvents btnVacuum As System.Windows.Forms.Button
    Private WithEvents btnBackup As System.Windows.Forms.Button
    Private WithEvents btnRefresh As System.Windows.Forms.Button
    Private WithEvents btnClose As System.Windows.Forms.Button
    Private WithEvents btnDeleteOld As System.Windows.Forms.Button
    Private WithEvents btnPreview As System.Windows.Forms.Button
    Private lblTotalSize As System.Windows.Forms.Label
    Private lblSessionCount As System.Windows.Forms.Label
    Private lblTotalRecords As System.Windows.Forms.Label
    Private lblInfo As System.Windows.Forms.Label
    Private txtSearch As System.Windows.Forms.TextBox
    Private cboSortBy As System.Windows.Forms.ComboBox
    Private dtpDeleteBefore As System.Windows.Forms.DateTimePicker
    Private chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents pnlInfo As System.Windows.Forms.Panel
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents DataGridViewCheckBoxColumn1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlDeleteOld As System.Windows.Forms.Panel
    Friend WithEvents lblDeleteOld As System.Windows.Forms.Label
End Class
