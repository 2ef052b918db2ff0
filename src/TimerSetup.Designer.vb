<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TimerSetup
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
        Me.chkAlarmEnabled = New System.Windows.Forms.CheckBox()
        Me.lblDeviationInfo = New System.Windows.Forms.Label()
        Me.txtDeviation = New System.Windows.Forms.TextBox()
        Me.lblDeviation = New System.Windows.Forms.Label()
        Me.lblDeviationTitle = New System.Windows.Forms.Label()
        Me.lblSetpointInfo = New System.Windows.Forms.Label()
        Me.txtSetpoint = New System.Windows.Forms.TextBox()
        Me.lblSetpoint = New System.Windows.Forms.Label()
        Me.lblSetpointTitle = New System.Windows.Forms.Label()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'chkAlarmEnabled
        '
        Me.chkAlarmEnabled.AutoSize = True
        Me.chkAlarmEnabled.Checked = True
        Me.chkAlarmEnabled.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAlarmEnabled.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAlarmEnabled.Location = New System.Drawing.Point(262, 367)
        Me.chkAlarmEnabled.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.chkAlarmEnabled.Name = "chkAlarmEnabled"
        Me.chkAlarmEnabled.Size = New System.Drawing.Size(338, 20)
        Me.chkAlarmEnabled.TabIndex = 21
        Me.chkAlarmEnabled.Text = "Enable Audible Alarm When Timer Completes"
        Me.chkAlarmEnabled.UseVisualStyleBackColor = True
        '
        'lblDeviationInfo
        '
        Me.lblDeviationInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviationInfo.ForeColor = System.Drawing.Color.Gray
        Me.lblDeviationInfo.Location = New System.Drawing.Point(262, 298)
        Me.lblDeviationInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeviationInfo.Name = "lblDeviationInfo"
        Me.lblDeviationInfo.Size = New System.Drawing.Size(432, 58)
        Me.lblDeviationInfo.TabIndex = 20
        Me.lblDeviationInfo.Text = "Timers will only run when temperature is within this range of the setpoint. Examp" &
    "le: Setpoint 350°F, Deviation 5°F means timers run between 345°F and 355°F."
        '
        'txtDeviation
        '
        Me.txtDeviation.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDeviation.Location = New System.Drawing.Point(472, 265)
        Me.txtDeviation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDeviation.Name = "txtDeviation"
        Me.txtDeviation.Size = New System.Drawing.Size(174, 23)
        Me.txtDeviation.TabIndex = 19
        '
        'lblDeviation
        '
        Me.lblDeviation.AutoSize = True
        Me.lblDeviation.Location = New System.Drawing.Point(262, 269)
        Me.lblDeviation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeviation.Name = "lblDeviation"
        Me.lblDeviation.Size = New System.Drawing.Size(136, 15)
        Me.lblDeviation.TabIndex = 18
        Me.lblDeviation.Text = "Allowed Deviation (±°F):"
        '
        'lblDeviationTitle
        '
        Me.lblDeviationTitle.AutoSize = True
        Me.lblDeviationTitle.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeviationTitle.Location = New System.Drawing.Point(239, 234)
        Me.lblDeviationTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDeviationTitle.Name = "lblDeviationTitle"
        Me.lblDeviationTitle.Size = New System.Drawing.Size(212, 18)
        Me.lblDeviationTitle.TabIndex = 17
        Me.lblDeviationTitle.Text = "Temperature Deviation Band"
        '
        'lblSetpointInfo
        '
        Me.lblSetpointInfo.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetpointInfo.ForeColor = System.Drawing.Color.Gray
        Me.lblSetpointInfo.Location = New System.Drawing.Point(262, 194)
        Me.lblSetpointInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSetpointInfo.Name = "lblSetpointInfo"
        Me.lblSetpointInfo.Size = New System.Drawing.Size(432, 23)
        Me.lblSetpointInfo.TabIndex = 16
        Me.lblSetpointInfo.Text = "This is the target temperature for the oven."
        '
        'txtSetpoint
        '
        Me.txtSetpoint.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSetpoint.Location = New System.Drawing.Point(472, 162)
        Me.txtSetpoint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtSetpoint.Name = "txtSetpoint"
        Me.txtSetpoint.Size = New System.Drawing.Size(174, 23)
        Me.txtSetpoint.TabIndex = 15
        '
        'lblSetpoint
        '
        Me.lblSetpoint.AutoSize = True
        Me.lblSetpoint.Location = New System.Drawing.Point(262, 165)
        Me.lblSetpoint.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSetpoint.Name = "lblSetpoint"
        Me.lblSetpoint.Size = New System.Drawing.Size(146, 15)
        Me.lblSetpoint.TabIndex = 14
        Me.lblSetpoint.Text = "Setpoint Temperature (°F):"
        '
        'lblSetpointTitle
        '
        Me.lblSetpointTitle.AutoSize = True
        Me.lblSetpointTitle.Font = New System.Drawing.Font("Arial", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSetpointTitle.Location = New System.Drawing.Point(239, 130)
        Me.lblSetpointTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSetpointTitle.Name = "lblSetpointTitle"
        Me.lblSetpointTitle.Size = New System.Drawing.Size(163, 18)
        Me.lblSetpointTitle.TabIndex = 13
        Me.lblSetpointTitle.Text = "Temperature Setpoint"
        '
        'lblTitle
        '
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(239, 73)
        Me.lblTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(261, 22)
        Me.lblTitle.TabIndex = 12
        Me.lblTitle.Text = "Temperature Configuration"
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ExitButton.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(386, 421)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(142, 85)
        Me.ExitButton.TabIndex = 237
        Me.ExitButton.Text = "Save And " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'TimerSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 519)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.chkAlarmEnabled)
        Me.Controls.Add(Me.lblDeviationInfo)
        Me.Controls.Add(Me.txtDeviation)
        Me.Controls.Add(Me.lblDeviation)
        Me.Controls.Add(Me.lblDeviationTitle)
        Me.Controls.Add(Me.lblSetpointInfo)
        Me.Controls.Add(Me.txtSetpoint)
        Me.Controls.Add(Me.lblSetpoint)
        Me.Controls.Add(Me.lblSetpointTitle)
        Me.Controls.Add(Me.lblTitle)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "TimerSetup"
        Me.Text = "TimerSetup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkAlarmEnabled As CheckBox
    Friend WithEvents lblDeviationInfo As Label
    Friend WithEvents txtDeviation As TextBox
    Friend WithEvents lblDeviation As Label
    Friend WithEvents lblDeviationTitle As Label
    Friend WithEvents lblSetpointInfo As Label
    Friend WithEvents txtSetpoint As TextBox
    Friend WithEvents lblSetpoint As Label
    Friend WithEvents lblSetpointTitle As Label
    Friend WithEvents lblTitle As Label
    Friend WithEvents ExitButton As Button
End Class
