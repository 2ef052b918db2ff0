Partial Class SessionFilterDialog
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        Me.grpProfileFilter = New System.Windows.Forms.GroupBox()
        Me.chkFilterByProfile = New System.Windows.Forms.CheckBox()
        Me.cboProfileFilter = New System.Windows.Forms.ComboBox()
        Me.lblProfileHint = New System.Windows.Forms.Label()
        Me.grpEquipmentFilter = New System.Windows.Forms.GroupBox()
        Me.chkFilterByEquipment = New System.Windows.Forms.CheckBox()
        Me.cboEquipmentFilter = New System.Windows.Forms.ComboBox()
        Me.lblEquipmentHint = New System.Windows.Forms.Label()
        Me.grpDateFilter = New System.Windows.Forms.GroupBox()
        Me.chkFilterByDate = New System.Windows.Forms.CheckBox()
        Me.lblDateFrom = New System.Windows.Forms.Label()
        Me.dtpFilterStart = New System.Windows.Forms.DateTimePicker()
        Me.lblDateTo = New System.Windows.Forms.Label()
        Me.dtpFilterEnd = New System.Windows.Forms.DateTimePicker()
        Me.lblMatchCount = New System.Windows.Forms.Label()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnApply = New System.Windows.Forms.Button()
        Me.grpProfileFilter.SuspendLayout()
        Me.grpEquipmentFilter.SuspendLayout()
        Me.grpDateFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpProfileFilter
        '
        Me.grpProfileFilter.Controls.Add(Me.chkFilterByProfile)
        Me.grpProfileFilter.Controls.Add(Me.cboProfileFilter)
        Me.grpProfileFilter.Controls.Add(Me.lblProfileHint)
        Me.grpProfileFilter.Location = New System.Drawing.Point(0, 0)
        Me.grpProfileFilter.Name = "grpProfileFilter"
        Me.grpProfileFilter.Size = New System.Drawing.Size(200, 100)
        Me.grpProfileFilter.TabIndex = 0
        Me.grpProfileFilter.TabStop = False
        '
        'chkFilterByProfile
        '
        Me.chkFilterByProfile.Location = New System.Drawing.Point(0, 0)
        Me.chkFilterByProfile.Name = "chkFilterByProfile"
        Me.chkFilterByProfile.Size = New System.Drawing.Size(104, 24)
        Me.chkFilterByProfile.TabIndex = 0
        '
        'cboProfileFilter
        '
        Me.cboProfileFilter.Location = New System.Drawing.Point(0, 0)
        Me.cboProfileFilter.Name = "cboProfileFilter"
        Me.cboProfileFilter.Size = New System.Drawing.Size(121, 23)
        Me.cboProfileFilter.TabIndex = 1
        '
        'lblProfileHint
        '
        Me.lblProfileHint.Location = New System.Drawing.Point(0, 0)
        Me.lblProfileHint.Name = "lblProfileHint"
        Me.lblProfileHint.Size = New System.Drawing.Size(100, 23)
        Me.lblProfileHint.TabIndex = 2
        '
        'grpEquipmentFilter
        '
        Me.grpEquipmentFilter.Controls.Add(Me.chkFilterByEquipment)
        Me.grpEquipmentFilter.Controls.Add(Me.cboEquipmentFilter)
        Me.grpEquipmentFilter.Controls.Add(Me.lblEquipmentHint)
        Me.grpEquipmentFilter.Location = New System.Drawing.Point(0, 0)
        Me.grpEquipmentFilter.Name = "grpEquipmentFilter"
        Me.grpEquipmentFilter.Size = New System.Drawing.Size(200, 100)
        Me.grpEquipmentFilter.TabIndex = 1
        Me.grpEquipmentFilter.TabStop = False
        '
        'chkFilterByEquipment
        '
        Me.chkFilterByEquipment.Location = New System.Drawing.Point(0, 0)
        Me.chkFilterByEquipment.Name = "chkFilterByEquipment"
        Me.chkFilterByEquipment.Size = New System.Drawing.Size(104, 24)
        Me.chkFilterByEquipment.TabIndex = 0
        '
        'cboEquipmentFilter
        '
        Me.cboEquipmentFilter.Location = New System.Drawing.Point(0, 0)
        Me.cboEquipmentFilter.Name = "cboEquipmentFilter"
        Me.cboEquipmentFilter.Size = New System.Drawing.Size(121, 23)
        Me.cboEquipmentFilter.TabIndex = 1
        '
        'lblEquipmentHint
        '
        Me.lblEquipmentHint.Location = New System.Drawing.Point(0, 0)
        Me.lblEquipmentHint.Name = "lblEquipmentHint"
        Me.lblEquipmentHint.Size = New System.Drawing.Size(100, 23)
        Me.lblEquipmentHint.TabIndex = 2
        '
        'grpDateFilter
        '
        Me.grpDateFilter.Controls.Add(Me.chkFilterByDate)
        Me.grpDateFilter.Controls.Add(Me.lblDateFrom)
        Me.grpDateFilter.Controls.Add(Me.dtpFilterStart)
        Me.grpDateFilter.Controls.Add(Me.lblDateTo)
        Me.grpDateFilter.Controls.Add(Me.dtpFilterEnd)
        Me.grpDateFilter.Location = New System.Drawing.Point(0, 0)
        Me.grpDateFilter.Name = "grpDateFilter"
        Me.grpDateFilter.Size = New System.Drawing.Size(200, 100)
        Me.grpDateFilter.TabIndex = 2
        Me.grpDateFilter.TabStop = False
        '
        'chkFilterByDate
        '
        Me.chkFilterByDate.Location = New System.Drawing.Point(0, 0)
        Me.chkFilterByDate.Name = "chkFilterByDate"
        Me.chkFilterByDate.Size = New System.Drawing.Size(104, 24)
        Me.chkFilterByDate.TabIndex = 0
        '
        'lblDateFrom
        '
        Me.lblDateFrom.Location = New System.Drawing.Point(0, 0)
        Me.lblDateFrom.Name = "lblDateFrom"
        Me.lblDateFrom.Size = New System.Drawing.Size(100, 23)
        Me.lblDateFrom.TabIndex = 1
        '
        'dtpFilterStart
        '
        Me.dtpFilterStart.Location = New System.Drawing.Point(0, 0)
        Me.dtpFilterStart.Name = "dtpFilterStart"
        Me.dtpFilterStart.Size = New System.Drawing.Size(200, 23)
        Me.dtpFilterStart.TabIndex = 2
        '
        'lblDateTo
        '
        Me.lblDateTo.Location = New System.Drawing.Point(0, 0)
        Me.lblDateTo.Name = "lblDateTo"
        Me.lblDateTo.Size = New System.Drawing.Size(100, 23)
        Me.lblDateTo.TabIndex = 3
        '
        'dtpFilterEnd
        '
        Me.dtpFilterEnd.Location = New System.Drawing.Point(0, 0)
        Me.dtpFilterEnd.Name = "dtpFilterEnd"
        Me.dtpFilterEnd.Size = New System.Drawing.Size(200, 23)
        Me.dtpFilterEnd.TabIndex = 4
        '
        'lblMatchCount
        '
        Me.lblMatchCount.Location = New System.Drawing.Point(0, 0)
        Me.lblMatchCount.Name = "lblMatchCount"
        Me.lblMatchCount.Size = New System.Drawing.Size(100, 23)
        Me.lblMatchCount.TabIndex = 3
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(0, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(75, 23)
        Me.btnClear.TabIndex = 4
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        '
        'btnApply
        '
        Me.btnApply.Location = New System.Drawing.Point(0, 0)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(75, 23)
        Me.btnApply.TabIndex = 6
        '
        'SessionFilterDialog
        '
        Me.AcceptButton = Me.btnApply
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(484, 541)
        Me.Controls.Add(Me.grpProfileFilter)
        Me.Controls.Add(Me.grpEquipmentFilter)
        Me.Controls.Add(Me.grpDateFilter)
        Me.Controls.Add(Me.lblMatchCount)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnApply)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SessionFilterDialog"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Filter Sessions"
        Me.grpProfileFilter.ResumeLayout(False)
        Me.grpEquipmentFilter.ResumeLayout(False)
        Me.grpDateFilter.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private grpProfileFilter As GroupBox
    Private WithEvents chkFilterByProfile As CheckBox
    Private WithEvents cboProfileFilter As ComboBox
    Private lblProfileHint As Label

    Private grpEquipmentFilter As GroupBox
    Private WithEvents chkFilterByEquipment As CheckBox
    Private WithEvents cboEquipmentFilter As ComboBox
    Private lblEquipmentHint As Label

    Private grpDateFilter As GroupBox
    Private WithEvents chkFilterByDate As CheckBox
    Private WithEvents dtpFilterStart As DateTimePicker
    Private WithEvents dtpFilterEnd As DateTimePicker
    Private lblDateFrom As Label
    Private lblDateTo As Label

    Private WithEvents lblMatchCount As Label
    Private WithEvents btnApply As Button
    Private WithEvents btnClear As Button
    Private WithEvents btnCancel As Button

End Class
