Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        ZonePanel2.SparklineFillColor = Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        ZonePanel2.SparklineFillEnabled = True
        ZonePanel2.SparklineHeight = 24
        ZonePanel2.SparklineLineWidth = 1.5!
        ZonePanel2.SparklineMaxPoints = 30
        ZonePanel2.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ZonePanel2.SparklineRightMargin = 25
        ZonePanel2.SparklineWidth = 80
        ZonePanel2.TabIndex = 1
        ZonePanel2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        ZonePanel2.TitleBarColor = System.Drawing.Color.White
        ZonePanel2.TitleBarHeight = 25
        ZonePanel2.TitleBarPadding = 10
        ZonePanel2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        ZonePanel2.TitleIcon = "Humidity"
        ZonePanel2.TitleIconColor = System.Drawing.Color.MediumTurquoise
        ZonePanel2.TitleIconSize = 24
        ZonePanel2.TitleIconStyle = RoundedPanel.TitleIconType.Humidity
        ZonePanel2.TitleText = "Zone 2"
        ZonePanel2.TitleTextColor = System.Drawing.Color.Maroon
        '
        'Zone2Lbl
        '
        Zone2Lbl.BackColor = Color.White
        Zone2Lbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Zone2Lbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Zone2Lbl.Location = New Point(8, 30)
        Zone2Lbl.Name = "Zone2Lbl"
        Zone2Lbl.Size = New Size(145, 16)
        Zone2Lbl.TabIndex = 405
        Zone2Lbl.Text = "PID 2 Process"
        Zone2Lbl.TextAlign = ContentAlignment.MiddleRight
        '
        'ZoneValue2
        '
        ZoneValue2.AutoSize = True
        ZoneValue2.BackColor = Color.White
        ZoneValue2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneValue2.ForeColor = Color.Green
        ZoneValue2.ImageAlign = ContentAlignment.MiddleRight
        ZoneValue2.Location = New Point(174, 30)
        ZoneValue2.Margin = New Padding(4, 0, 4, 0)
        ZoneValue2.Name = "ZoneValue2"
        ZoneValue2.RightToLeft = RightToLeft.No
        ZoneValue2.Size = New Size(42, 16)
        ZoneValue2.TabIndex = 398
        ZoneValue2.Text = "XXX.X"
        ZoneValue2.TextAlign = ContentAlignment.MiddleLeft
        '
        'CurSPLbl2
        '
        CurSPLbl2.BackColor = Color.White
        CurSPLbl2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CurSPLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurSPLbl2.Location = New Point(8, 50)
        CurSPLbl2.Margin = New Padding(4, 0, 4, 0)
        CurSPLbl2.Name = "CurSPLbl2"
        CurSPLbl2.Size = New Size(145, 16)
        CurSPLbl2.TabIndex = 438
        CurSPLbl2.Text = "PID 2 Current SP"
        CurSPLbl2.TextAlign = ContentAlignment.MiddleRight
        '
        'SPValue2
        '
        SPValue2.AutoSize = True
        SPValue2.BackColor = Color.White
        SPValue2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPValue2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPValue2.ImageAlign = ContentAlignment.MiddleLeft
        SPValue2.Location = New Point(174, 70)
        SPValue2.Margin = New Padding(4, 0, 4, 0)
        SPValue2.Name = "SPValue2"
        SPValue2.Size = New Size(42, 16)
        SPValue2.TabIndex = 429
        SPValue2.Text = "XXX.X"
        SPValue2.TextAlign = ContentAlignment.MiddleLeft
        '
        'CurSPValue2
        '
        CurSPValue2.AutoSize = True
        CurSPValue2.BackColor = Color.White
        CurSPValue2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurSPValue2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurSPValue2.Location = New Point(174, 50)
        CurSPValue2.Margin = New Padding(4, 0, 4, 0)
        CurSPValue2.Name = "CurSPValue2"
        CurSPValue2.Size = New Size(42, 16)
        CurSPValue2.TabIndex = 439
        CurSPValue2.Text = "XXX.X"
        CurSPValue2.TextAlign = ContentAlignment.MiddleLeft
        '
        'SPLbl2
        '
        SPLbl2.BackColor = Color.White
        SPLbl2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SPLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPLbl2.Location = New Point(8, 70)
        SPLbl2.Margin = New Padding(4, 0, 4, 0)
        SPLbl2.Name = "SPLbl2"
        SPLbl2.Size = New Size(145, 16)
        SPLbl2.TabIndex = 425
        SPLbl2.Text = "PID 2 Target SP"
        SPLbl2.TextAlign = ContentAlignment.MiddleRight
        '
        'CascadeInner2
        '
        CascadeInner2.BackColor = Color.White
        CascadeInner2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CascadeInner2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CascadeInner2.ImageAlign = ContentAlignment.MiddleLeft
        CascadeInner2.Location = New Point(8, 90)
        CascadeInner2.Name = "CascadeInner2"
        CascadeInner2.Size = New Size(145, 16)
        CascadeInner2.TabIndex = 490
        CascadeInner2.Text = "Cascade Inner 2"
        CascadeInner2.TextAlign = ContentAlignment.MiddleRight
        '
        'CascadeInnerValueLbl2
        '
        CascadeInnerValueLbl2.AutoSize = True
        CascadeInnerValueLbl2.BackColor = Color.White
        CascadeInnerValueLbl2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CascadeInnerValueLbl2.ForeColor = Color.Green
        CascadeInnerValueLbl2.ImageAlign = ContentAlignment.MiddleRight
        CascadeInnerValueLbl2.Location = New Point(174, 90)
        CascadeInnerValueLbl2.Margin = New Padding(4, 0, 4, 0)
        CascadeInnerValueLbl2.Name = "CascadeInnerValueLbl2"
        CascadeInnerValueLbl2.Size = New Size(42, 16)
        CascadeInnerValueLbl2.TabIndex = 491
        CascadeInnerValueLbl2.Text = "XXX.X"
        CascadeInnerValueLbl2.TextAlign = ContentAlignment.MiddleLeft
        '
        'PIDHeatLbl2
        '
        PIDHeatLbl2.BackColor = Color.White
        PIDHeatLbl2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDHeatLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PIDHeatLbl2.Location = New Point(8, 110)
        PIDHeatLbl2.Margin = New Padding(4, 0, 4, 0)
        PIDHeatLbl2.Name = "PIDHeatLbl2"
        PIDHeatLbl2.Size = New Size(145, 16)
        PIDHeatLbl2.TabIndex = 365
        PIDHeatLbl2.Text = "PID 2 Heat PWR"
        PIDHeatLbl2.TextAlign = ContentAlignment.TopRight
        '
        'PIDHeatValue2
        '
        PIDHeatValue2.AutoSize = True
        PIDHeatValue2.BackColor = Color.White
        PIDHeatValue2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDHeatValue2.ForeColor = Color.DodgerBlue
        PIDHeatValue2.Location = New Point(174, 110)
        PIDHeatValue2.Margin = New Padding(4, 0, 4, 0)
        PIDHeatValue2.Name = "PIDHeatValue2"
        PIDHeatValue2.Size = New Size(42, 16)
        PIDHeatValue2.TabIndex = 366
        PIDHeatValue2.Text = "XXX.X"
        PIDHeatValue2.TextAlign = ContentAlignment.MiddleLeft
        '
        'PIDCoolValue2
        '
        PIDCoolValue2.AutoSize = True
        PIDCoolValue2.BackColor = Color.White
        PIDCoolValue2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDCoolValue2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PIDCoolValue2.ImageAlign = ContentAlignment.MiddleLeft
        PIDCoolValue2.Location = New Point(174, 130)
        PIDCoolValue2.Margin = New Padding(4, 0, 4, 0)
        PIDCoolValue2.Name = "PIDCoolValue2"
        PIDCoolValue2.Size = New Size(42, 16)
        PIDCoolValue2.TabIndex = 392
        PIDCoolValue2.Text = "XXX.X"
        PIDCoolValue2.TextAlign = ContentAlignment.MiddleLeft
        '
        'PIDCoolLbl2
        '
        PIDCoolLbl2.BackColor = Color.White
        PIDCoolLbl2.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDCoolLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PIDCoolLbl2.Location = New Point(8, 130)
        PIDCoolLbl2.Margin = New Padding(4, 0, 4, 0)
        PIDCoolLbl2.Name = "PIDCoolLbl2"
        PIDCoolLbl2.Size = New Size(145, 16)
        PIDCoolLbl2.TabIndex = 391
        PIDCoolLbl2.Text = "PID 2 Cool PWR"
        PIDCoolLbl2.TextAlign = ContentAlignment.TopRight
        '
        'ZonePanel1
        '
        ZonePanel1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        ZonePanel1.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        ZonePanel1.AccentBorderWidth = 4
        ZonePanel1.BackColor = System.Drawing.Color.White
        ZonePanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        ZonePanel1.BorderWidth = 2
        ZonePanel1.CollapseButtonColor = System.Drawing.Color.White
        ZonePanel1.Controls.Add(Zone1Lbl)
        ZonePanel1.Controls.Add(ZoneValue1)
        ZonePanel1.Controls.Add(SPLbl1)
        ZonePanel1.Controls.Add(SPValue1)
        ZonePanel1.Controls.Add(CascadeInner1)
        ZonePanel1.Controls.Add(CascadeInnerValueLbl1)
        ZonePanel1.Controls.Add(PIDHeatLbl1)
        ZonePanel1.Controls.Add(PIDHeatValue1)
        ZonePanel1.Controls.Add(PIDCoolValue1)
        ZonePanel1.Controls.Add(PIDCoolLbl1)
        ZonePanel1.Controls.Add(CurSPLbl1)
        ZonePanel1.Controls.Add(CurSPValue1)
        ZonePanel1.CornerRadius = 12
        ZonePanel1.ExpandedHeight = 100
        ZonePanel1.Location = New Point(12, 7)
        ZonePanel1.Name = "ZonePanel1"
        ZonePanel1.Padding = New Padding(9, 30, 5, 5)
        ZonePanel1.ShowAccentBorder = True
        ZonePanel1.ShowSparkline = True
        ZonePanel1.ShowTitleBar = True
        ZonePanel1.ShowTitleIcon = True
        ZonePanel1.Size = New Size(240, 157)
        ZonePanel1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        ZonePanel1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        ZonePanel1.SparklineFillEnabled = True
        ZonePanel1.SparklineHeight = 24
        ZonePanel1.SparklineLineWidth = 1.5!
        ZonePanel1.SparklineMaxPoints = 30
        ZonePanel1.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ZonePanel1.SparklineRightMargin = 10
        ZonePanel1.SparklineWidth = 70
        ZonePanel1.TabIndex = 0
        ZonePanel1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        ZonePanel1.TitleBarColor = System.Drawing.Color.White
        ZonePanel1.TitleBarHeight = 25
        ZonePanel1.TitleBarPadding = 10
        ZonePanel1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        ZonePanel1.TitleIcon = "Thermometer"
        ZonePanel1.TitleIconColor = System.Drawing.Color.OrangeRed
        ZonePanel1.TitleIconSize = 24
        ZonePanel1.TitleIconStyle = RoundedPanel.TitleIconType.Thermometer
        ZonePanel1.TitleText = "Zone 1"
        ZonePanel1.TitleTextColor = System.Drawing.Color.SteelBlue
        '
        'Zone1Lbl
        '
        Zone1Lbl.BackColor = Color.White
        Zone1Lbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Zone1Lbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Zone1Lbl.ImageAlign = ContentAlignment.MiddleLeft
        Zone1Lbl.Location = New Point(8, 30)
        Zone1Lbl.Name = "Zone1Lbl"
        Zone1Lbl.Size = New Size(145, 16)
        Zone1Lbl.TabIndex = 381
        Zone1Lbl.Text = "PID 1 Process"
        Zone1Lbl.TextAlign = ContentAlignment.MiddleRight
        '
        'ZoneValue1
        '
        ZoneValue1.AutoSize = True
        ZoneValue1.BackColor = Color.White
        ZoneValue1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneValue1.ForeColor = Color.Green
        ZoneValue1.ImageAlign = ContentAlignment.MiddleRight
        ZoneValue1.Location = New Point(171, 30)
        ZoneValue1.Margin = New Padding(4, 0, 4, 0)
        ZoneValue1.Name = "ZoneValue1"
        ZoneValue1.Size = New Size(42, 16)
        ZoneValue1.TabIndex = 397
        ZoneValue1.Text = "XXX.X"
        ZoneValue1.TextAlign = ContentAlignment.MiddleLeft
        '
        'SPLbl1
        '
        SPLbl1.BackColor = Color.White
        SPLbl1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SPLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPLbl1.Location = New Point(8, 71)
        SPLbl1.Margin = New Padding(4, 0, 4, 0)
        SPLbl1.Name = "SPLbl1"
        SPLbl1.Size = New Size(145, 16)
        SPLbl1.TabIndex = 424
        SPLbl1.Text = "PID 1 Target SP"
        SPLbl1.TextAlign = ContentAlignment.MiddleRight
        '
        'SPValue1
        '
        SPValue1.AutoSize = True
        SPValue1.BackColor = Color.White
        SPValue1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPValue1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPValue1.Location = New Point(171, 71)
        SPValue1.Margin = New Padding(4, 0, 4, 0)
        SPValue1.Name = "SPValue1"
        SPValue1.Size = New Size(42, 16)
        SPValue1.TabIndex = 428
        SPValue1.Text = "XXX.X"
        SPValue1.TextAlign = ContentAlignment.MiddleLeft
        '
        'CascadeInner1
        '
        CascadeInner1.BackColor = Color.White
        CascadeInner1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CascadeInner1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CascadeInner1.ImageAlign = ContentAlignment.MiddleLeft
        CascadeInner1.Location = New Point(8, 92)
        CascadeInner1.Name = "CascadeInner1"
        CascadeInner1.Size = New Size(145, 16)
        CascadeInner1.TabIndex = 488
        CascadeInner1.Text = "Cascade Inner 1"
        CascadeInner1.TextAlign = ContentAlignment.MiddleRight
        '
        'CascadeInnerValueLbl1
        '
        CascadeInnerValueLbl1.AutoSize = True
        CascadeInnerValueLbl1.BackColor = Color.White
        CascadeInnerValueLbl1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CascadeInnerValueLbl1.ForeColor = Color.Green
        CascadeInnerValueLbl1.ImageAlign = ContentAlignment.MiddleRight
        CascadeInnerValueLbl1.Location = New Point(171, 92)
        CascadeInnerValueLbl1.Margin = New Padding(4, 0, 4, 0)
        CascadeInnerValueLbl1.Name = "CascadeInnerValueLbl1"
        CascadeInnerValueLbl1.Size = New Size(42, 16)
        CascadeInnerValueLbl1.TabIndex = 489
        CascadeInnerValueLbl1.Text = "XXX.X"
        CascadeInnerValueLbl1.TextAlign = ContentAlignment.MiddleLeft
        CascadeInnerValueLbl1.Visible = False
        '
        'PIDHeatLbl1
        '
        PIDHeatLbl1.BackColor = Color.White
        PIDHeatLbl1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDHeatLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PIDHeatLbl1.Location = New Point(8, 113)
        PIDHeatLbl1.Margin = New Padding(4, 0, 4, 0)
        PIDHeatLbl1.Name = "PIDHeatLbl1"
        PIDHeatLbl1.Size = New Size(145, 16)
        PIDHeatLbl1.TabIndex = 348
        PIDHeatLbl1.Text = "PID 1 Heat PWR"
        PIDHeatLbl1.TextAlign = ContentAlignment.MiddleRight
        '
        'PIDHeatValue1
        '
        PIDHeatValue1.AutoSize = True
        PIDHeatValue1.BackColor = Color.White
        PIDHeatValue1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDHeatValue1.ForeColor = Color.Brown
        PIDHeatValue1.Location = New Point(171, 113)
        PIDHeatValue1.Margin = New Padding(4, 0, 4, 0)
        PIDHeatValue1.Name = "PIDHeatValue1"
        PIDHeatValue1.Size = New Size(42, 16)
        PIDHeatValue1.TabIndex = 349
        PIDHeatValue1.Text = "XXX.X"
        PIDHeatValue1.TextAlign = ContentAlignment.MiddleLeft
        '
        'PIDCoolValue1
        '
        PIDCoolValue1.AutoSize = True
        PIDCoolValue1.BackColor = Color.White
        PIDCoolValue1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDCoolValue1.ForeColor = Color.DarkViolet
        PIDCoolValue1.Location = New Point(171, 134)
        PIDCoolValue1.Margin = New Padding(4, 0, 4, 0)
        PIDCoolValue1.Name = "PIDCoolValue1"
        PIDCoolValue1.Size = New Size(42, 16)
        PIDCoolValue1.TabIndex = 390
        PIDCoolValue1.Text = "XXX.X"
        PIDCoolValue1.TextAlign = ContentAlignment.MiddleLeft
        '
        'PIDCoolLbl1
        '
        PIDCoolLbl1.BackColor = Color.White
        PIDCoolLbl1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDCoolLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PIDCoolLbl1.Location = New Point(8, 134)
        PIDCoolLbl1.Margin = New Padding(4, 0, 4, 0)
        PIDCoolLbl1.Name = "PIDCoolLbl1"
        PIDCoolLbl1.Size = New Size(145, 16)
        PIDCoolLbl1.TabIndex = 389
        PIDCoolLbl1.Text = "PID 1 Cool PWR"
        PIDCoolLbl1.TextAlign = ContentAlignment.MiddleRight
        '
        'CurSPLbl1
        '
        CurSPLbl1.BackColor = Color.White
        CurSPLbl1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CurSPLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurSPLbl1.Location = New Point(8, 51)
        CurSPLbl1.Margin = New Padding(4, 0, 4, 0)
        CurSPLbl1.Name = "CurSPLbl1"
        CurSPLbl1.Size = New Size(145, 15)
        CurSPLbl1.TabIndex = 436
        CurSPLbl1.Text = "PID 1 Current SP"
        CurSPLbl1.TextAlign = ContentAlignment.MiddleRight
        '
        'CurSPValue1
        '
        CurSPValue1.AutoSize = True
        CurSPValue1.BackColor = Color.White
        CurSPValue1.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurSPValue1.ForeColor = Color.Blue
        CurSPValue1.Location = New Point(171, 50)
        CurSPValue1.Margin = New Padding(4, 0, 4, 0)
        CurSPValue1.Name = "CurSPValue1"
        CurSPValue1.Size = New Size(42, 16)
        CurSPValue1.TabIndex = 437
        CurSPValue1.Text = "XXX.X"
        CurSPValue1.TextAlign = ContentAlignment.MiddleLeft
        '
        'MediumUpdateTimer
        '
        MediumUpdateTimer.Interval = 2000
        '
        'Main1
        '
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        Controls.Add(RightPanel)
        Controls.Add(CenterPanel)
        Controls.Add(TopPanel)
        Controls.Add(LeftPanel)
        Controls.Add(Button1)
        Controls.Add(ControlModeTxBx4)
        Controls.Add(ControlModeTxBx3)
        Controls.Add(DBLogInPxBx)
        Controls.Add(ControlModeTxBx2)
        Controls.Add(MenuStrip2)
        Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Location = New Point(5, 5)
        Margin = New Padding(0)
        Name = "Main1"
        Size = New Size(1792, 920)
        CType(DBLogInPxBx, ComponentModel.ISupportInitialize).EndInit()
        CType(DataLogPxBx, ComponentModel.ISupportInitialize).EndInit()
        CType(DataLogOffPxBx, ComponentModel.ISupportInitialize).EndInit()
        BatchGrpBx.ResumeLayout(False)
        BatchGrpBx.PerformLayout()
        MenuStrip2.ResumeLayout(False)
        MenuStrip2.PerformLayout()
        CType(AlarmGraphicPcBx, ComponentModel.ISupportInitialize).EndInit()
        LeftPanel.ResumeLayout(False)
        LimitStatusPanel.ResumeLayout(False)
        AlarmPanel.ResumeLayout(False)
        EventOutPanel.ResumeLayout(False)
        EventOutPanel.PerformLayout()
        ProfilePanel.ResumeLayout(False)
        ProfilePanel.PerformLayout()
        ZoneSetpointsCard2.ResumeLayout(False)
        ZoneSetpointsCard2.PerformLayout()
        ZoneSetpointsCard1.ResumeLayout(False)
        ZoneSetpointsCard1.PerformLayout()
        ControlButtonsCard.ResumeLayout(False)
        ControlButtonsCard.PerformLayout()
        StepProgressCard.ResumeLayout(False)
        StepProgressCard.PerformLayout()
        TopPanel.ResumeLayout(False)
        TopPanel.PerformLayout()
        CenterPanel.ResumeLayout(False)
        CenterPanel.PerformLayout()
        SetPointPanel.ResumeLayout(False)
        Panel2.ResumeLayout(False)
        Panel2.PerformLayout()
        Panel3.ResumeLayout(False)
        Panel3.PerformLayout()
        Panel4.ResumeLayout(False)
        Panel4.PerformLayout()
        Panel5.ResumeLayout(False)
        Panel5.PerformLayout()
        DigitalInPanel.ResumeLayout(False)
        DigitalInPanel.PerformLayout()
        RightPanel.ResumeLayout(False)
        RightPanel.PerformLayout()
        LimitPanel.ResumeLayout(False)
        LimitPanel.PerformLayout()
        ZonePanel4.ResumeLayout(False)
        ZonePanel4.PerformLayout()
        ZonePanel3.ResumeLayout(False)
        ZonePanel3.PerformLayout()
        ZonePanel2.ResumeLayout(False)
        ZonePanel2.PerformLayout()
        ZonePanel1.ResumeLayout(False)
        ZonePanel1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
