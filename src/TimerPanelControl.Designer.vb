<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TimerPanelControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlMain = New System.Windows.Forms.Panel()
        Me.lblTimeRemain = New System.Windows.Forms.Label()
        Me.lblSN = New System.Windows.Forms.Label()
        Me.lblOpID = New System.Windows.Forms.Label()
        Me.btnDetails = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.lblPercent = New System.Windows.Forms.Label()
        Me.progressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.lblElapsed = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.lblPart = New System.Windows.Forms.Label()
        Me.lblJob = New System.Windows.Forms.Label()
        Me.pnlMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlMain.Controls.Add(Me.lblTimeRemain)
        Me.pnlMain.Controls.Add(Me.lblSN)
        Me.pnlMain.Controls.Add(Me.lblOpID)
        Me.pnlMain.Controls.Add(Me.btnDetails)
        Me.pnlMain.Controls.Add(Me.btnStop)
        Me.pnlMain.Controls.Add(Me.btnPause)
        Me.pnlMain.Controls.Add(Me.lblPercent)
        Me.pnlMain.Controls.Add(Me.progressBar)
        Me.pnlMain.Controls.Add(Me.lblStatus)
        Me.pnlMain.Controls.Add(Me.lblElapsed)
        Me.pnlMain.Controls.Add(Me.lblTime)
        Me.pnlMain.Controls.Add(Me.lblPart)
        Me.pnlMain.Controls.Add(Me.lblJob)
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(570, 75)
        Me.pnlMain.TabIndex = 0
        '
        'lblTimeRemain
        '
        Me.lblTimeRemain.AutoSize = True
        Me.lblTimeRemain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTimeRemain.Location = New System.Drawing.Point(153, 55)
        Me.lblTimeRemain.Name = "lblTimeRemain"
        Me.lblTimeRemain.Size = New System.Drawing.Size(84, 14)
        Me.lblTimeRemain.TabIndex = 12
        Me.lblTimeRemain.Text = "Time Remaining:"
        '
        'lblSN
        '
        Me.lblSN.AutoEllipsis = True
        Me.lblSN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSN.Location = New System.Drawing.Point(4, 40)
        Me.lblSN.Name = "lblSN"
        Me.lblSN.Size = New System.Drawing.Size(95, 14)
        Me.lblSN.TabIndex = 11
        Me.lblSN.Text = "SN#"
        '
        'lblOpID
        '
        Me.lblOpID.AutoEllipsis = True
        Me.lblOpID.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOpID.Location = New System.Drawing.Point(4, 56)
        Me.lblOpID.Name = "lblOpID"
        Me.lblOpID.Size = New System.Drawing.Size(95, 14)
        Me.lblOpID.TabIndex = 10
        Me.lblOpID.Text = "Operator:"
        '
        'btnDetails
        '
        Me.btnDetails.BackColor = System.Drawing.Color.LightBlue
        Me.btnDetails.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetails.Location = New System.Drawing.Point(520, 8)
        Me.btnDetails.Name = "btnDetails"
        Me.btnDetails.Size = New System.Drawing.Size(40, 60)
        Me.btnDetails.TabIndex = 9
        Me.btnDetails.Text = "i"
        Me.btnDetails.UseVisualStyleBackColor = False
        '
        'btnStop
        '
        Me.btnStop.BackColor = System.Drawing.Color.LightCoral
        Me.btnStop.Location = New System.Drawing.Point(450, 40)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(62, 28)
        Me.btnStop.TabIndex = 8
        Me.btnStop.Text = "Stop"
        Me.btnStop.UseVisualStyleBackColor = False
        '
        'btnPause
        '
        Me.btnPause.BackColor = System.Drawing.Color.LightYellow
        Me.btnPause.Location = New System.Drawing.Point(450, 8)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(62, 28)
        Me.btnPause.TabIndex = 7
        Me.btnPause.Text = "Pause"
        Me.btnPause.UseVisualStyleBackColor = False
        '
        'lblPercent
        '
        Me.lblPercent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPercent.Location = New System.Drawing.Point(100, 35)
        Me.lblPercent.Name = "lblPercent"
        Me.lblPercent.Size = New System.Drawing.Size(50, 14)
        Me.lblPercent.TabIndex = 6
        Me.lblPercent.Text = "100.0%"
        '
        'progressBar
        '
        Me.progressBar.ForeColor = System.Drawing.Color.Green
        Me.progressBar.Location = New System.Drawing.Point(151, 31)
        Me.progressBar.Name = "progressBar"
        Me.progressBar.Size = New System.Drawing.Size(293, 20)
        Me.progressBar.TabIndex = 5
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(210, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(149, 16)
        Me.lblStatus.TabIndex = 4
        Me.lblStatus.Text = "Status: Timer Running"
        '
        'lblElapsed
        '
        Me.lblElapsed.AutoSize = True
        Me.lblElapsed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblElapsed.Location = New System.Drawing.Point(351, 57)
        Me.lblElapsed.Name = "lblElapsed"
        Me.lblElapsed.Size = New System.Drawing.Size(93, 14)
        Me.lblElapsed.TabIndex = 3
        Me.lblElapsed.Text = "Elapsed: 00:00:00"
        '
        'lblTime
        '
        Me.lblTime.AutoEllipsis = True
        Me.lblTime.AutoSize = True
        Me.lblTime.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(242, 54)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(64, 18)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "00:00:00"
        '
        'lblPart
        '
        Me.lblPart.AutoEllipsis = True
        Me.lblPart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPart.Location = New System.Drawing.Point(4, 21)
        Me.lblPart.Name = "lblPart"
        Me.lblPart.Size = New System.Drawing.Size(95, 14)
        Me.lblPart.TabIndex = 1
        Me.lblPart.Text = "Part"
        '
        'lblJob
        '
        Me.lblJob.AutoEllipsis = True
        Me.lblJob.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblJob.Location = New System.Drawing.Point(4, 3)
        Me.lblJob.Name = "lblJob"
        Me.lblJob.Size = New System.Drawing.Size(95, 14)
        Me.lblJob.TabIndex = 0
        Me.lblJob.Text = "123456789111111"
        '
        'TimerPanelControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "TimerPanelControl"
        Me.Size = New System.Drawing.Size(570, 84)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlMain As Panel
    Friend WithEvents btnDetails As Button
    Friend WithEvents btnStop As Button
    Friend WithEvents btnPause As Button
    Friend WithEvents lblPercent As Label
    Friend WithEvents progressBar As ProgressBar
    Friend WithEvents lblStatus As Label
    Friend WithEvents lblElapsed As Label
    Friend WithEvents lblTime As Label
    Friend WithEvents lblPart As Label
    Friend WithEvents lblJob As Label
    Friend WithEvents lblTimeRemain As Label
    Friend WithEvents lblSN As Label
    Friend WithEvents lblOpID As Label
End Class
