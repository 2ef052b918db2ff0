<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        pnlTemp = New Panel()
        btnExportPdf = New Button()
        Button1 = New Button()
        lblTempTitle = New Label()
        lblCurrentTemp = New Label()
        lblSetpoint = New Label()
        lblDeviation = New Label()
        btnSimulateTemp = New Button()
        pnlEntry = New Panel()
        lblOpID = New Label()
        txtOpID = New TextBox()
        lblSerNum = New Label()
        txtSerNum = New TextBox()
        lblJobNum = New Label()
        txtJobNumber = New TextBox()
        lblEntryTitle = New Label()
        lblPartNum = New Label()
        txtPartNumber = New TextBox()
        lblSoakTime = New Label()
        lblHours = New Label()
        txtHours = New TextBox()
        lblMinutes = New Label()
        txtMinutes = New TextBox()
        lblSeconds = New Label()
        txtSeconds = New TextBox()
        btnStart = New Button()
        lblTimersTitle = New Label()
        pnlTimers = New FlowLayoutPanel()
        pnlTemp.SuspendLayout()
        pnlEntry.SuspendLayout()
        SuspendLayout()
        ' 
        ' pnlTemp
        ' 
        pnlTemp.BackColor = Color.LightGray
        pnlTemp.BorderStyle = BorderStyle.FixedSingle
        pnlTemp.Controls.Add(btnExportPdf)
        pnlTemp.Controls.Add(Button1)
        pnlTemp.Controls.Add(lblTempTitle)
        pnlTemp.Controls.Add(lblCurrentTemp)
        pnlTemp.Controls.Add(lblSetpoint)
        pnlTemp.Controls.Add(lblDeviation)
        pnlTemp.Controls.Add(btnSimulateTemp)
        pnlTemp.Location = New Point(10, 10)
        pnlTemp.Name = "pnlTemp"
        pnlTemp.Size = New Size(592, 100)
        pnlTemp.TabIndex = 0
        ' 
        ' btnExportPdf
        ' 
        btnExportPdf.BackColor = Color.DodgerBlue
        btnExportPdf.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        btnExportPdf.ForeColor = SystemColors.ButtonHighlight
        btnExportPdf.Location = New Point(383, 44)
        btnExportPdf.Name = "btnExportPdf"
        btnExportPdf.Size = New Size(95, 51)
        btnExportPdf.TabIndex = 5
        btnExportPdf.Text = "Export PDF"
        btnExportPdf.UseVisualStyleBackColor = False
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.OrangeRed
        Button1.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.ForeColor = SystemColors.ButtonHighlight
        Button1.Location = New Point(492, 44)
        Button1.Name = "Button1"
        Button1.Size = New Size(95, 51)
        Button1.TabIndex = 6
        Button1.Text = "Clear Timer History"
        Button1.UseVisualStyleBackColor = False
        ' 
        ' lblTempTitle
        ' 
        lblTempTitle.AutoSize = True
        lblTempTitle.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblTempTitle.Location = New Point(10, 10)
        lblTempTitle.Name = "lblTempTitle"
        lblTempTitle.Size = New Size(102, 19)
        lblTempTitle.TabIndex = 0
        lblTempTitle.Text = "Oven Status"
        ' 
        ' lblCurrentTemp
        ' 
        lblCurrentTemp.Font = New Font("Arial", 18F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblCurrentTemp.ForeColor = Color.Red
        lblCurrentTemp.Location = New Point(8, 29)
        lblCurrentTemp.Name = "lblCurrentTemp"
        lblCurrentTemp.Size = New Size(377, 41)
        lblCurrentTemp.TabIndex = 1
        lblCurrentTemp.Text = "Current Temperature: 100°F"
        ' 
        ' lblSetpoint
        ' 
        lblSetpoint.AutoSize = True
        lblSetpoint.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblSetpoint.Location = New Point(10, 74)
        lblSetpoint.Name = "lblSetpoint"
        lblSetpoint.Size = New Size(103, 16)
        lblSetpoint.TabIndex = 2
        lblSetpoint.Text = "Setpoint: 350°F"
        ' 
        ' lblDeviation
        ' 
        lblDeviation.AutoSize = True
        lblDeviation.Font = New Font("Arial", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblDeviation.Location = New Point(200, 74)
        lblDeviation.Name = "lblDeviation"
        lblDeviation.Size = New Size(103, 16)
        lblDeviation.TabIndex = 3
        lblDeviation.Text = "Deviation: ±5°F"
        ' 
        ' btnSimulateTemp
        ' 
        btnSimulateTemp.Location = New Point(452, 10)
        btnSimulateTemp.Name = "btnSimulateTemp"
        btnSimulateTemp.Size = New Size(135, 28)
        btnSimulateTemp.TabIndex = 4
        btnSimulateTemp.Text = "Simulate Temperature Change"
        btnSimulateTemp.UseVisualStyleBackColor = True
        btnSimulateTemp.Visible = False
        ' 
        ' pnlEntry
        ' 
        pnlEntry.BorderStyle = BorderStyle.FixedSingle
        pnlEntry.Controls.Add(lblOpID)
        pnlEntry.Controls.Add(txtOpID)
        pnlEntry.Controls.Add(lblSerNum)
        pnlEntry.Controls.Add(txtSerNum)
        pnlEntry.Controls.Add(lblJobNum)
        pnlEntry.Controls.Add(txtJobNumber)
        pnlEntry.Controls.Add(lblEntryTitle)
        pnlEntry.Controls.Add(lblPartNum)
        pnlEntry.Controls.Add(txtPartNumber)
        pnlEntry.Controls.Add(lblSoakTime)
        pnlEntry.Controls.Add(lblHours)
        pnlEntry.Controls.Add(txtHours)
        pnlEntry.Controls.Add(lblMinutes)
        pnlEntry.Controls.Add(txtMinutes)
        pnlEntry.Controls.Add(lblSeconds)
        pnlEntry.Controls.Add(txtSeconds)
        pnlEntry.Controls.Add(btnStart)
        pnlEntry.Location = New Point(10, 120)
        pnlEntry.Name = "pnlEntry"
        pnlEntry.Size = New Size(592, 155)
        pnlEntry.TabIndex = 1
        ' 
        ' lblOpID
        ' 
        lblOpID.AutoSize = True
        lblOpID.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblOpID.Location = New Point(14, 38)
        lblOpID.Name = "lblOpID"
        lblOpID.Size = New Size(78, 16)
        lblOpID.TabIndex = 15
        lblOpID.Text = "Operator ID:"
        ' 
        ' txtOpID
        ' 
        txtOpID.Location = New Point(103, 37)
        txtOpID.Name = "txtOpID"
        txtOpID.Size = New Size(184, 20)
        txtOpID.TabIndex = 1
        ' 
        ' lblSerNum
        ' 
        lblSerNum.AutoSize = True
        lblSerNum.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblSerNum.Location = New Point(1, 116)
        lblSerNum.Name = "lblSerNum"
        lblSerNum.Size = New Size(91, 16)
        lblSerNum.TabIndex = 13
        lblSerNum.Text = "Serial Number:"
        ' 
        ' txtSerNum
        ' 
        txtSerNum.Location = New Point(103, 115)
        txtSerNum.Name = "txtSerNum"
        txtSerNum.Size = New Size(184, 20)
        txtSerNum.TabIndex = 4
        ' 
        ' lblJobNum
        ' 
        lblJobNum.AutoSize = True
        lblJobNum.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblJobNum.Location = New Point(12, 64)
        lblJobNum.Name = "lblJobNum"
        lblJobNum.Size = New Size(80, 16)
        lblJobNum.TabIndex = 11
        lblJobNum.Text = "Job Number:"
        ' 
        ' txtJobNumber
        ' 
        txtJobNumber.Location = New Point(103, 63)
        txtJobNumber.Name = "txtJobNumber"
        txtJobNumber.Size = New Size(184, 20)
        txtJobNumber.TabIndex = 2
        ' 
        ' lblEntryTitle
        ' 
        lblEntryTitle.AutoSize = True
        lblEntryTitle.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblEntryTitle.Location = New Point(10, 7)
        lblEntryTitle.Name = "lblEntryTitle"
        lblEntryTitle.Size = New Size(113, 19)
        lblEntryTitle.TabIndex = 0
        lblEntryTitle.Text = "Add New Part"
        ' 
        ' lblPartNum
        ' 
        lblPartNum.AutoSize = True
        lblPartNum.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblPartNum.Location = New Point(9, 90)
        lblPartNum.Name = "lblPartNum"
        lblPartNum.Size = New Size(83, 16)
        lblPartNum.TabIndex = 1
        lblPartNum.Text = "Part Number:"
        ' 
        ' txtPartNumber
        ' 
        txtPartNumber.Location = New Point(103, 89)
        txtPartNumber.Name = "txtPartNumber"
        txtPartNumber.Size = New Size(184, 20)
        txtPartNumber.TabIndex = 3
        ' 
        ' lblSoakTime
        ' 
        lblSoakTime.AutoSize = True
        lblSoakTime.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblSoakTime.Location = New Point(388, 29)
        lblSoakTime.Name = "lblSoakTime"
        lblSoakTime.Size = New Size(90, 16)
        lblSoakTime.TabIndex = 3
        lblSoakTime.Text = "Set Soak Time:"
        ' 
        ' lblHours
        ' 
        lblHours.AutoSize = True
        lblHours.Location = New Point(349, 48)
        lblHours.Name = "lblHours"
        lblHours.Size = New Size(35, 13)
        lblHours.TabIndex = 4
        lblHours.Text = "Hours"
        ' 
        ' txtHours
        ' 
        txtHours.Location = New Point(349, 63)
        txtHours.Name = "txtHours"
        txtHours.Size = New Size(50, 20)
        txtHours.TabIndex = 5
        txtHours.Text = "0"
        txtHours.TextAlign = HorizontalAlignment.Center
        ' 
        ' lblMinutes
        ' 
        lblMinutes.AutoSize = True
        lblMinutes.Location = New Point(409, 48)
        lblMinutes.Name = "lblMinutes"
        lblMinutes.Size = New Size(44, 13)
        lblMinutes.TabIndex = 6
        lblMinutes.Text = "Minutes"
        ' 
        ' txtMinutes
        ' 
        txtMinutes.Location = New Point(409, 63)
        txtMinutes.Name = "txtMinutes"
        txtMinutes.Size = New Size(50, 20)
        txtMinutes.TabIndex = 6
        txtMinutes.Text = "0"
        txtMinutes.TextAlign = HorizontalAlignment.Center
        ' 
        ' lblSeconds
        ' 
        lblSeconds.AutoSize = True
        lblSeconds.Location = New Point(469, 48)
        lblSeconds.Name = "lblSeconds"
        lblSeconds.Size = New Size(49, 13)
        lblSeconds.TabIndex = 8
        lblSeconds.Text = "Seconds"
        ' 
        ' txtSeconds
        ' 
        txtSeconds.Location = New Point(469, 63)
        txtSeconds.Name = "txtSeconds"
        txtSeconds.Size = New Size(50, 20)
        txtSeconds.TabIndex = 7
        txtSeconds.Text = "0"
        txtSeconds.TextAlign = HorizontalAlignment.Center
        ' 
        ' btnStart
        ' 
        btnStart.BackColor = Color.LightGreen
        btnStart.Font = New Font("Arial", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        btnStart.Location = New Point(352, 100)
        btnStart.Name = "btnStart"
        btnStart.Size = New Size(166, 49)
        btnStart.TabIndex = 10
        btnStart.Text = "Start Timer"
        btnStart.UseVisualStyleBackColor = False
        ' 
        ' lblTimersTitle
        ' 
        lblTimersTitle.AutoSize = True
        lblTimersTitle.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblTimersTitle.Location = New Point(12, 278)
        lblTimersTitle.Name = "lblTimersTitle"
        lblTimersTitle.Size = New Size(112, 19)
        lblTimersTitle.TabIndex = 2
        lblTimersTitle.Text = "Active Timers"
        ' 
        ' pnlTimers
        ' 
        pnlTimers.AutoScroll = True
        pnlTimers.Dock = DockStyle.Bottom
        pnlTimers.FlowDirection = FlowDirection.TopDown
        pnlTimers.Location = New Point(0, 300)
        pnlTimers.Name = "pnlTimers"
        pnlTimers.Padding = New Padding(5)
        pnlTimers.Size = New Size(624, 400)
        pnlTimers.TabIndex = 3
        pnlTimers.WrapContents = False
        ' 
        ' MainForm
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(624, 700)
        Controls.Add(pnlTimers)
        Controls.Add(lblTimersTitle)
        Controls.Add(pnlEntry)
        Controls.Add(pnlTemp)
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        MaximizeBox = False
        Name = "MainForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Soak Timer Manager"
        pnlTemp.ResumeLayout(False)
        pnlTemp.PerformLayout()
        pnlEntry.ResumeLayout(False)
        pnlEntry.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents pnlTemp As Panel
    Friend WithEvents lblTempTitle As Label
    Friend WithEvents lblCurrentTemp As Label
    Friend WithEvents lblSetpoint As Label
    Friend WithEvents lblDeviation As Label
    Friend WithEvents btnSimulateTemp As Button
    Friend WithEvents pnlEntry As Panel
    Friend WithEvents lblEntryTitle As Label
    Friend WithEvents lblPartNum As Label
    Friend WithEvents txtPartNumber As TextBox
    Friend WithEvents lblSoakTime As Label
    Friend WithEvents lblHours As Label
    Friend WithEvents txtHours As TextBox
    Friend WithEvents lblMinutes As Label
    Friend WithEvents txtMinutes As TextBox
    Friend WithEvents lblSeconds As Label
    Friend WithEvents txtSeconds As TextBox
    Friend WithEvents btnStart As Button
    Friend WithEvents lblTimersTitle As Label
    Friend WithEvents lblSerNum As Label
    Friend WithEvents txtSerNum As TextBox
    Friend WithEvents lblJobNum As Label
    Friend WithEvents txtJobNumber As TextBox
    Friend WithEvents lblOpID As Label
    Friend WithEvents txtOpID As TextBox
    Friend WithEvents pnlTimers As FlowLayoutPanel
    Friend WithEvents btnExportPdf As Button
    Friend WithEvents Button1 As Button
End Class
