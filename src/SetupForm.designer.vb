<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SetupForm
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
        lblTitle = New Label()
        lblSetpointTitle = New Label()
        lblSetpoint = New Label()
        txtSetpoint = New TextBox()
        lblSetpointInfo = New Label()
        lblDeviationTitle = New Label()
        lblDeviation = New Label()
        txtDeviation = New TextBox()
        lblDeviationInfo = New Label()
        chkAlarmEnabled = New CheckBox()
        ExitButton = New Button()
        Label1 = New Label()
        MonitorLbl = New Label()
        PVLstBx = New ListBox()
        Label2 = New Label()
        OpLbl = New TextBox()
        JobLbl = New TextBox()
        Label3 = New Label()
        PartLbl = New TextBox()
        SerialLbl = New TextBox()
        FileLocationBtn = New Button()
        PDFLbl = New Label()
        PDFFolderPathLbl = New Label()
        FolderBrowserDialog1 = New FolderBrowserDialog()
        SuspendLayout()
        ' 
        ' lblTitle
        ' 
        lblTitle.AutoSize = True
        lblTitle.Font = New Font("Arial", 14F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblTitle.Location = New Point(20, 20)
        lblTitle.Name = "lblTitle"
        lblTitle.Size = New Size(360, 22)
        lblTitle.TabIndex = 0
        lblTitle.Text = "Temperature and Timer Configuration"
        ' 
        ' lblSetpointTitle
        ' 
        lblSetpointTitle.AutoSize = True
        lblSetpointTitle.Font = New Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblSetpointTitle.Location = New Point(14, 268)
        lblSetpointTitle.Name = "lblSetpointTitle"
        lblSetpointTitle.Size = New Size(163, 18)
        lblSetpointTitle.TabIndex = 1
        lblSetpointTitle.Text = "Temperature Setpoint"
        ' 
        ' lblSetpoint
        ' 
        lblSetpoint.AutoSize = True
        lblSetpoint.Location = New Point(34, 303)
        lblSetpoint.Name = "lblSetpoint"
        lblSetpoint.Size = New Size(131, 13)
        lblSetpoint.TabIndex = 2
        lblSetpoint.Text = "Setpoint Temperature (°F):"
        ' 
        ' txtSetpoint
        ' 
        txtSetpoint.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtSetpoint.Location = New Point(214, 300)
        txtSetpoint.Name = "txtSetpoint"
        txtSetpoint.Size = New Size(150, 23)
        txtSetpoint.TabIndex = 3
        ' 
        ' lblSetpointInfo
        ' 
        lblSetpointInfo.Font = New Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblSetpointInfo.ForeColor = Color.Black
        lblSetpointInfo.Location = New Point(34, 328)
        lblSetpointInfo.Name = "lblSetpointInfo"
        lblSetpointInfo.Size = New Size(370, 20)
        lblSetpointInfo.TabIndex = 4
        lblSetpointInfo.Text = "This is the target temperature for the oven."
        ' 
        ' lblDeviationTitle
        ' 
        lblDeviationTitle.AutoSize = True
        lblDeviationTitle.Font = New Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        lblDeviationTitle.Location = New Point(14, 363)
        lblDeviationTitle.Name = "lblDeviationTitle"
        lblDeviationTitle.Size = New Size(212, 18)
        lblDeviationTitle.TabIndex = 5
        lblDeviationTitle.Text = "Temperature Deviation Band"
        ' 
        ' lblDeviation
        ' 
        lblDeviation.AutoSize = True
        lblDeviation.Location = New Point(34, 393)
        lblDeviation.Name = "lblDeviation"
        lblDeviation.Size = New Size(120, 13)
        lblDeviation.TabIndex = 6
        lblDeviation.Text = "Allowed Deviation (±°F):"
        ' 
        ' txtDeviation
        ' 
        txtDeviation.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        txtDeviation.Location = New Point(214, 390)
        txtDeviation.Name = "txtDeviation"
        txtDeviation.Size = New Size(150, 23)
        txtDeviation.TabIndex = 7
        ' 
        ' lblDeviationInfo
        ' 
        lblDeviationInfo.Font = New Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        lblDeviationInfo.ForeColor = Color.Black
        lblDeviationInfo.Location = New Point(34, 418)
        lblDeviationInfo.Name = "lblDeviationInfo"
        lblDeviationInfo.Size = New Size(370, 50)
        lblDeviationInfo.TabIndex = 8
        lblDeviationInfo.Text = "Timers will only run when temperature is within this range of the setpoint. Example: Setpoint 350°F, Deviation 5°F means timers run between 345°F and 355°F."
        ' 
        ' chkAlarmEnabled
        ' 
        chkAlarmEnabled.AutoSize = True
        chkAlarmEnabled.Checked = True
        chkAlarmEnabled.CheckState = CheckState.Checked
        chkAlarmEnabled.Font = New Font("Arial", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        chkAlarmEnabled.Location = New Point(34, 470)
        chkAlarmEnabled.Name = "chkAlarmEnabled"
        chkAlarmEnabled.Size = New Size(339, 20)
        chkAlarmEnabled.TabIndex = 9
        chkAlarmEnabled.Text = "Enable Audible Alarm When Timer Completes"
        chkAlarmEnabled.UseVisualStyleBackColor = True
        ' 
        ' ExitButton
        ' 
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Segoe UI", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(158, 551)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 74)
        ExitButton.TabIndex = 236
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(21, 69)
        Label1.Name = "Label1"
        Label1.Size = New Size(158, 18)
        Label1.TabIndex = 237
        Label1.Text = "Monitor Temperature"
        ' 
        ' MonitorLbl
        ' 
        MonitorLbl.Font = New Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MonitorLbl.ForeColor = Color.Black
        MonitorLbl.Location = New Point(34, 99)
        MonitorLbl.Name = "MonitorLbl"
        MonitorLbl.Size = New Size(253, 20)
        MonitorLbl.TabIndex = 238
        MonitorLbl.Text = "Select which Process Value to monitor in the oven:" & vbCrLf
        ' 
        ' PVLstBx
        ' 
        PVLstBx.FormattingEnabled = True
        PVLstBx.Location = New Point(293, 69)
        PVLstBx.Name = "PVLstBx"
        PVLstBx.Size = New Size(120, 95)
        PVLstBx.TabIndex = 239
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(21, 119)
        Label2.Name = "Label2"
        Label2.Size = New Size(134, 18)
        Label2.TabIndex = 240
        Label2.Text = "Timer Parameters"
        ' 
        ' OpLbl
        ' 
        OpLbl.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OpLbl.Location = New Point(34, 186)
        OpLbl.MaxLength = 15
        OpLbl.Name = "OpLbl"
        OpLbl.Size = New Size(103, 23)
        OpLbl.TabIndex = 241
        OpLbl.Text = "Operator ID"
        ' 
        ' JobLbl
        ' 
        JobLbl.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        JobLbl.Location = New Point(34, 215)
        JobLbl.MaxLength = 15
        JobLbl.Name = "JobLbl"
        JobLbl.Size = New Size(103, 23)
        JobLbl.TabIndex = 242
        JobLbl.Text = "Job Number"
        ' 
        ' Label3
        ' 
        Label3.Font = New Font("Arial", 8F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.Black
        Label3.Location = New Point(34, 144)
        Label3.Name = "Label3"
        Label3.Size = New Size(253, 30)
        Label3.TabIndex = 244
        Label3.Text = "Modify the labels associated with a Soak Timer " & vbCrLf & "that can be entered before starting a timer."
        ' 
        ' PartLbl
        ' 
        PartLbl.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PartLbl.Location = New Point(158, 186)
        PartLbl.MaxLength = 15
        PartLbl.Name = "PartLbl"
        PartLbl.Size = New Size(103, 23)
        PartLbl.TabIndex = 243
        PartLbl.Text = "Part Number"
        ' 
        ' SerialLbl
        ' 
        SerialLbl.Font = New Font("Arial", 10F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SerialLbl.Location = New Point(158, 215)
        SerialLbl.MaxLength = 15
        SerialLbl.Name = "SerialLbl"
        SerialLbl.Size = New Size(103, 23)
        SerialLbl.TabIndex = 245
        SerialLbl.Text = "Serial Number"
        ' 
        ' FileLocationBtn
        ' 
        FileLocationBtn.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        FileLocationBtn.Location = New Point(34, 551)
        FileLocationBtn.Margin = New Padding(2)
        FileLocationBtn.Name = "FileLocationBtn"
        FileLocationBtn.Size = New Size(122, 74)
        FileLocationBtn.TabIndex = 478
        FileLocationBtn.Text = "Change PDF" & vbCrLf & "File Location"
        FileLocationBtn.UseVisualStyleBackColor = True
        ' 
        ' PDFLbl
        ' 
        PDFLbl.AutoSize = True
        PDFLbl.Font = New Font("Arial", 11F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PDFLbl.Location = New Point(34, 501)
        PDFLbl.Name = "PDFLbl"
        PDFLbl.Size = New Size(137, 18)
        PDFLbl.TabIndex = 479
        PDFLbl.Text = "PDF File Location:"
        ' 
        ' PDFFolderPathLbl
        ' 
        PDFFolderPathLbl.AutoSize = True
        PDFFolderPathLbl.Font = New Font("Arial", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PDFFolderPathLbl.Location = New Point(34, 523)
        PDFFolderPathLbl.Name = "PDFFolderPathLbl"
        PDFFolderPathLbl.Size = New Size(216, 14)
        PDFFolderPathLbl.TabIndex = 480
        PDFFolderPathLbl.Text = "C:\ProgramData\ProcessView\Reports"
        ' 
        ' SetupForm
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(450, 636)
        Controls.Add(PDFFolderPathLbl)
        Controls.Add(PDFLbl)
        Controls.Add(FileLocationBtn)
        Controls.Add(SerialLbl)
        Controls.Add(Label3)
        Controls.Add(PartLbl)
        Controls.Add(JobLbl)
        Controls.Add(OpLbl)
        Controls.Add(Label2)
        Controls.Add(PVLstBx)
        Controls.Add(MonitorLbl)
        Controls.Add(Label1)
        Controls.Add(ExitButton)
        Controls.Add(chkAlarmEnabled)
        Controls.Add(lblDeviationInfo)
        Controls.Add(txtDeviation)
        Controls.Add(lblDeviation)
        Controls.Add(lblDeviationTitle)
        Controls.Add(lblSetpointInfo)
        Controls.Add(txtSetpoint)
        Controls.Add(lblSetpoint)
        Controls.Add(lblSetpointTitle)
        Controls.Add(lblTitle)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "SetupForm"
        StartPosition = FormStartPosition.CenterParent
        Text = "Soak Timer Settings"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents lblTitle As Label
    Friend WithEvents lblSetpointTitle As Label
    Friend WithEvents lblSetpoint As Label
    Friend WithEvents txtSetpoint As TextBox
    Friend WithEvents lblSetpointInfo As Label
    Friend WithEvents lblDeviationTitle As Label
    Friend WithEvents lblDeviation As Label
    Friend WithEvents txtDeviation As TextBox
    Friend WithEvents lblDeviationInfo As Label
    Friend WithEvents chkAlarmEnabled As CheckBox
    Friend WithEvents ExitButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents MonitorLbl As Label
    Friend WithEvents PVLstBx As ListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents OpLbl As TextBox
    Friend WithEvents JobLbl As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents PartLbl As TextBox
    Friend WithEvents SerialLbl As TextBox
    Friend WithEvents FileLocationBtn As Button
    Friend WithEvents PDFLbl As Label
    Friend WithEvents PDFFolderPathLbl As Label
    Friend WithEvents FolderBrowserDialog1 As FolderBrowserDialog
End Class
