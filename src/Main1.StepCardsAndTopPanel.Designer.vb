Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    <DebuggerStepThrough>
    Private Sub InitializeComponentPart3()
        CurrentSPLbl2.BackColor = Color.White
        CurrentSPLbl2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CurrentSPLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurrentSPLbl2.Location = New Point(3, 41)
        CurrentSPLbl2.Name = "CurrentSPLbl2"
        CurrentSPLbl2.Size = New Size(94, 30)
        CurrentSPLbl2.TabIndex = 439
        CurrentSPLbl2.Text = "Humidity" & Constants.vbCrLf & "Profile Current SP"
        CurrentSPLbl2.TextAlign = ContentAlignment.MiddleCenter
        CurrentSetpoint2.AutoSize = True
        CurrentSetpoint2.BackColor = Color.White
        CurrentSetpoint2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSetpoint2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurrentSetpoint2.ImageAlign = ContentAlignment.MiddleLeft
        CurrentSetpoint2.Location = New Point(100, 48)
        CurrentSetpoint2.Name = "CurrentSetpoint2"
        CurrentSetpoint2.Size = New Size(65, 15)
        CurrentSetpoint2.TabIndex = 437
        CurrentSetpoint2.Text = "XXX.X %RH"
        CurrentSetpoint2.TextAlign = ContentAlignment.MiddleLeft
        TargetSetpoint2.AutoSize = True
        TargetSetpoint2.BackColor = Color.White
        TargetSetpoint2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSetpoint2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TargetSetpoint2.ImageAlign = ContentAlignment.MiddleLeft
        TargetSetpoint2.Location = New Point(100, 10)
        TargetSetpoint2.Margin = New Padding(4, 0, 4, 0)
        TargetSetpoint2.Name = "TargetSetpoint2"
        TargetSetpoint2.Size = New Size(65, 15)
        TargetSetpoint2.TabIndex = 438
        TargetSetpoint2.Text = "XXX.X %RH"
        TargetSetpoint2.TextAlign = ContentAlignment.MiddleLeft
        RateLbl2.AutoSize = True
        RateLbl2.BackColor = Color.White
        RateLbl2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RateLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RateLbl2.Location = New Point(3, 81)
        RateLbl2.Name = "RateLbl2"
        RateLbl2.Size = New Size(59, 15)
        RateLbl2.TabIndex = 447
        RateLbl2.Text = "Ramp Rate:"
        RateLbl2.TextAlign = ContentAlignment.MiddleRight
        RateValueLbl2.AutoSize = True
        RateValueLbl2.BackColor = Color.White
        RateValueLbl2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RateValueLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RateValueLbl2.ImageAlign = ContentAlignment.MiddleLeft
        RateValueLbl2.Location = New Point(100, 81)
        RateValueLbl2.Margin = New Padding(4, 0, 4, 0)
        RateValueLbl2.Name = "RateValueLbl2"
        RateValueLbl2.Size = New Size(65, 15)
        RateValueLbl2.TabIndex = 448
        RateValueLbl2.Text = "XXX.X %RH"
        RateValueLbl2.TextAlign = ContentAlignment.MiddleRight
        TargetSPLbl2.AutoSize = True
        TargetSPLbl2.BackColor = Color.White
        TargetSPLbl2.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TargetSPLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TargetSPLbl2.Location = New Point(3, 1)
        TargetSPLbl2.Name = "TargetSPLbl2"
        TargetSPLbl2.Size = New Size(86, 30)
        TargetSPLbl2.TabIndex = 436
        TargetSPLbl2.Text = "Humidity" & Constants.vbCrLf & "Profile Target SP"
        TargetSPLbl2.TextAlign = ContentAlignment.MiddleCenter
        ZoneSetpointsCard1.BackColor = Color.White
        ZoneSetpointsCard1.BorderStyle = BorderStyle.FixedSingle
        ZoneSetpointsCard1.Controls.Add(TargetSPLbl1)
        ZoneSetpointsCard1.Controls.Add(CurrentSPLbl1)
        ZoneSetpointsCard1.Controls.Add(RateValueLbl1)
        ZoneSetpointsCard1.Controls.Add(RateLbl1)
        ZoneSetpointsCard1.Controls.Add(TargetSetpoint1)
        ZoneSetpointsCard1.Controls.Add(CurrentSetpoint1)
        ZoneSetpointsCard1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ZoneSetpointsCard1.Location = New Point(12, 227)
        ZoneSetpointsCard1.Name = "ZoneSetpointsCard1"
        ZoneSetpointsCard1.Size = New Size(170, 119)
        ZoneSetpointsCard1.TabIndex = 452
        TargetSPLbl1.AutoSize = True
        TargetSPLbl1.BackColor = Color.White
        TargetSPLbl1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TargetSPLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TargetSPLbl1.Location = New Point(3, 1)
        TargetSPLbl1.Name = "TargetSPLbl1"
        TargetSPLbl1.Size = New Size(86, 30)
        TargetSPLbl1.TabIndex = 352
        TargetSPLbl1.Text = "Part Temp" & Constants.vbCrLf & "Profile Target SP"
        TargetSPLbl1.TextAlign = ContentAlignment.MiddleCenter
        CurrentSPLbl1.AutoSize = True
        CurrentSPLbl1.BackColor = Color.White
        CurrentSPLbl1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CurrentSPLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurrentSPLbl1.Location = New Point(3, 40)
        CurrentSPLbl1.Name = "CurrentSPLbl1"
        CurrentSPLbl1.Size = New Size(94, 30)
        CurrentSPLbl1.TabIndex = 384
        CurrentSPLbl1.Text = "Part Temp" & Constants.vbCrLf & "Profile Current SP"
        CurrentSPLbl1.TextAlign = ContentAlignment.MiddleCenter
        RateValueLbl1.AutoSize = True
        RateValueLbl1.BackColor = Color.White
        RateValueLbl1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RateValueLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RateValueLbl1.ImageAlign = ContentAlignment.MiddleLeft
        RateValueLbl1.Location = New Point(100, 81)
        RateValueLbl1.Margin = New Padding(4, 0, 4, 0)
        RateValueLbl1.Name = "RateValueLbl1"
        RateValueLbl1.Size = New Size(65, 15)
        RateValueLbl1.TabIndex = 446
        RateValueLbl1.Text = "XXX.X %RH"
        RateValueLbl1.TextAlign = ContentAlignment.MiddleRight
        RateLbl1.AutoSize = True
        RateLbl1.BackColor = Color.White
        RateLbl1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RateLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RateLbl1.Location = New Point(3, 81)
        RateLbl1.Name = "RateLbl1"
        RateLbl1.Size = New Size(59, 15)
        RateLbl1.TabIndex = 445
        RateLbl1.Text = "Ramp Rate:"
        RateLbl1.TextAlign = ContentAlignment.MiddleRight
        TargetSetpoint1.AutoSize = True
        TargetSetpoint1.BackColor = Color.White
        TargetSetpoint1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TargetSetpoint1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TargetSetpoint1.ImageAlign = ContentAlignment.MiddleLeft
        TargetSetpoint1.Location = New Point(100, 10)
        TargetSetpoint1.Margin = New Padding(4, 0, 4, 0)
        TargetSetpoint1.Name = "TargetSetpoint1"
        TargetSetpoint1.Size = New Size(65, 15)
        TargetSetpoint1.TabIndex = 380
        TargetSetpoint1.Text = "XXX.X %RH"
        TargetSetpoint1.TextAlign = ContentAlignment.MiddleLeft
        CurrentSetpoint1.AutoSize = True
        CurrentSetpoint1.BackColor = Color.White
        CurrentSetpoint1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSetpoint1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurrentSetpoint1.ImageAlign = ContentAlignment.MiddleLeft
        CurrentSetpoint1.Location = New Point(100, 49)
        CurrentSetpoint1.Name = "CurrentSetpoint1"
        CurrentSetpoint1.Size = New Size(65, 15)
        CurrentSetpoint1.TabIndex = 360
        CurrentSetpoint1.Text = "XXX.X %RH"
        CurrentSetpoint1.TextAlign = ContentAlignment.MiddleLeft
        ControlButtonsCard.BackColor = Color.White
        ControlButtonsCard.BorderStyle = BorderStyle.FixedSingle
        ControlButtonsCard.Controls.Add(ButtonStartProfile)
        ControlButtonsCard.Controls.Add(ButtonPauseProfile)
        ControlButtonsCard.Controls.Add(StartStepLbl)
        ControlButtonsCard.Controls.Add(StartStepTxBx)
        ControlButtonsCard.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ControlButtonsCard.Location = New Point(12, 183)
        ControlButtonsCard.Name = "ControlButtonsCard"
        ControlButtonsCard.Size = New Size(357, 38)
        ControlButtonsCard.TabIndex = 451
        StartStepLbl.AutoSize = True
        StartStepLbl.BackColor = Color.White
        StartStepLbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        StartStepLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StartStepLbl.Location = New Point(100, 7)
        StartStepLbl.Name = "StartStepLbl"
        StartStepLbl.Size = New Size(61, 16)
        StartStepLbl.TabIndex = 449
        StartStepLbl.Text = "Start Step:"
        StartStepLbl.TextAlign = ContentAlignment.MiddleCenter
        StartStepTxBx.BackColor = Color.White
        StartStepTxBx.BorderStyle = BorderStyle.FixedSingle
        StartStepTxBx.Font = New Font("Segoe UI Variable Display", 11.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StartStepTxBx.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StartStepTxBx.Location = New Point(164, 4)
        StartStepTxBx.Margin = New Padding(2)
        StartStepTxBx.Name = "StartStepTxBx"
        StartStepTxBx.Size = New Size(38, 27)
        StartStepTxBx.TabIndex = 450
        StartStepTxBx.TabStop = False
        StartStepTxBx.Text = "255"
        StartStepTxBx.TextAlign = HorizontalAlignment.Center
        StepProgressCard.BackColor = Color.White
        StepProgressCard.BorderStyle = BorderStyle.FixedSingle
        StepProgressCard.Controls.Add(CurrentStep)
        StepProgressCard.Controls.Add(StepTimeLbl)
        StepProgressCard.Controls.Add(TimeLbl)
        StepProgressCard.Controls.Add(StepNumber)
        StepProgressCard.Controls.Add(JumpLbl)
        StepProgressCard.Controls.Add(TotalTimeLbl)
        StepProgressCard.Controls.Add(OfLbl)
        StepProgressCard.Controls.Add(TotalStepLbl)
        StepProgressCard.Controls.Add(TotalTimeRaimLbl)
        StepProgressCard.Controls.Add(CalenderLbl)
        StepProgressCard.Controls.Add(StepName)
        StepProgressCard.Controls.Add(StepTypeValue1)
        StepProgressCard.Controls.Add(StepTimeRemainLbl)
        StepProgressCard.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepProgressCard.Location = New Point(12, 84)
        StepProgressCard.Name = "StepProgressCard"
        StepProgressCard.Size = New Size(357, 93)
        StepProgressCard.TabIndex = 450
        CurrentStep.BackColor = Color.White
        CurrentStep.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CurrentStep.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CurrentStep.ImageAlign = ContentAlignment.MiddleLeft
        CurrentStep.Location = New Point(8, 8)
        CurrentStep.Name = "CurrentStep"
        CurrentStep.Size = New Size(90, 16)
        CurrentStep.TabIndex = 154
        CurrentStep.Text = "Current Step:"
        CurrentStep.TextAlign = ContentAlignment.MiddleLeft
        StepTimeLbl.BackColor = Color.White
        StepTimeLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        StepTimeLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepTimeLbl.Location = New Point(8, 47)
        StepTimeLbl.Name = "StepTimeLbl"
        StepTimeLbl.Size = New Size(90, 16)
        StepTimeLbl.TabIndex = 155
        StepTimeLbl.Text = "Step Time Left:"
        StepTimeLbl.TextAlign = ContentAlignment.MiddleLeft
        TimeLbl.AutoSize = True
        TimeLbl.BackColor = Color.White
        TimeLbl.Font = New Font("Segoe UI Variable Text", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TimeLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TimeLbl.Location = New Point(145, 67)
        TimeLbl.Name = "TimeLbl"
        TimeLbl.Size = New Size(48, 15)
        TimeLbl.TabIndex = 460
        TimeLbl.Text = "HH:MM"
        TimeLbl.Visible = False
        StepNumber.BackColor = Color.White
        StepNumber.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepNumber.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepNumber.Location = New Point(100, 8)
        StepNumber.Name = "StepNumber"
        StepNumber.Size = New Size(20, 16)
        StepNumber.TabIndex = 206
        StepNumber.Text = "XXX"
        StepNumber.TextAlign = ContentAlignment.MiddleRight
        JumpLbl.AutoSize = True
        JumpLbl.BackColor = Color.White
        JumpLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        JumpLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        JumpLbl.Location = New Point(235, 10)
        JumpLbl.Name = "JumpLbl"
        JumpLbl.Size = New Size(95, 15)
        JumpLbl.TabIndex = 461
        JumpLbl.Text = "Jump Cycles Left: "
        JumpLbl.Visible = False
        TotalTimeLbl.BackColor = Color.White
        TotalTimeLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TotalTimeLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TotalTimeLbl.Location = New Point(8, 66)
        TotalTimeLbl.Name = "TotalTimeLbl"
        TotalTimeLbl.Size = New Size(90, 16)
        TotalTimeLbl.TabIndex = 156
        TotalTimeLbl.Text = "Total Time Left:"
        TotalTimeLbl.TextAlign = ContentAlignment.MiddleLeft
        OfLbl.AutoSize = True
        OfLbl.BackColor = Color.White
        OfLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        OfLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        OfLbl.ImageAlign = ContentAlignment.BottomCenter
        OfLbl.Location = New Point(125, 8)
        OfLbl.Margin = New Padding(2, 0, 2, 0)
        OfLbl.Name = "OfLbl"
        OfLbl.Size = New Size(18, 15)
        OfLbl.TabIndex = 454
        OfLbl.Text = "of"
        OfLbl.TextAlign = ContentAlignment.BottomCenter
        TotalStepLbl.BackColor = Color.White
        TotalStepLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TotalStepLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TotalStepLbl.Location = New Point(150, 8)
        TotalStepLbl.Name = "TotalStepLbl"
        TotalStepLbl.Size = New Size(20, 16)
        TotalStepLbl.TabIndex = 453
        TotalStepLbl.Text = "XXX"
        TotalStepLbl.TextAlign = ContentAlignment.MiddleLeft
        TotalTimeRaimLbl.AutoSize = True
        TotalTimeRaimLbl.BackColor = Color.White
        TotalTimeRaimLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TotalTimeRaimLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        TotalTimeRaimLbl.Location = New Point(100, 67)
        TotalTimeRaimLbl.Name = "TotalTimeRaimLbl"
        TotalTimeRaimLbl.Size = New Size(38, 15)
        TotalTimeRaimLbl.TabIndex = 214
        TotalTimeRaimLbl.Text = "XX:XX"
        CalenderLbl.AutoSize = True
        CalenderLbl.BackColor = Color.White
        CalenderLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CalenderLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CalenderLbl.Location = New Point(290, 52)
        CalenderLbl.Name = "CalenderLbl"
        CalenderLbl.Size = New Size(56, 30)
        CalenderLbl.TabIndex = 455
        CalenderLbl.Text = "Thursday" & Constants.vbCrLf & "XX:XX"
        StepName.BackColor = Color.White
        StepName.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        StepName.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepName.Location = New Point(8, 26)
        StepName.Name = "StepName"
        StepName.Size = New Size(90, 16)
        StepName.TabIndex = 153
        StepName.Text = "Step Name:"
        StepName.TextAlign = ContentAlignment.MiddleLeft
        StepTypeValue1.AutoEllipsis = True
        StepTypeValue1.BackColor = Color.White
        StepTypeValue1.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepTypeValue1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepTypeValue1.ImageAlign = ContentAlignment.MiddleLeft
        StepTypeValue1.Location = New Point(100, 27)
        StepTypeValue1.Name = "StepTypeValue1"
        StepTypeValue1.Size = New Size(100, 15)
        StepTypeValue1.TabIndex = 207
        StepTypeValue1.Text = "Step Type"
        StepTypeValue1.TextAlign = ContentAlignment.MiddleLeft
        StepTimeRemainLbl.AutoSize = True
        StepTimeRemainLbl.BackColor = Color.White
        StepTimeRemainLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StepTimeRemainLbl.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        StepTimeRemainLbl.ImageAlign = ContentAlignment.MiddleLeft
        StepTimeRemainLbl.Location = New Point(100, 47)
        StepTimeRemainLbl.Name = "StepTimeRemainLbl"
        StepTimeRemainLbl.Size = New Size(31, 15)
        StepTimeRemainLbl.TabIndex = 213
        StepTimeRemainLbl.Text = "0:0:0"
        StepTimeRemainLbl.TextAlign = ContentAlignment.MiddleLeft
        TopPanel.BackColor = SystemColors.ControlLight
        TopPanel.Controls.Add(DataLogStateLbl)
        TopPanel.Controls.Add(R2AutoScaleLbl)
        TopPanel.Controls.Add(L2AutoScaleLbl)
        TopPanel.Controls.Add(ClearAnnotationsButton)
        TopPanel.Controls.Add(StopTimeValue)
        TopPanel.Controls.Add(AnnotationFontButton)
        TopPanel.Controls.Add(AnnotateButton)
        TopPanel.Controls.Add(ZoomOutButton)
        TopPanel.Controls.Add(TrendStopLbl)
        TopPanel.Controls.Add(ZoomInButton)
        TopPanel.Controls.Add(StartTimeValue)
        TopPanel.Controls.Add(StopTrendButton)
        TopPanel.Controls.Add(TrendStartLbl)
        TopPanel.Controls.Add(ResumeButton)
        TopPanel.Controls.Add(RecordStatusLbl)
        TopPanel.Controls.Add(StopRecordBtn)
        TopPanel.Controls.Add(RecordingBtn)
        TopPanel.Controls.Add(ComStatLbl)
        TopPanel.Controls.Add(AlarmGraphicPcBx)
        TopPanel.Controls.Add(ChartWriteLbl)
        TopPanel.Controls.Add(DataLogPxBx)
        TopPanel.Controls.Add(DataLogOffPxBx)
        TopPanel.Controls.Add(EnableLbl)
        TopPanel.Controls.Add(TrendModeLbl)
        TopPanel.Controls.Add(DurationLabel)
        TopPanel.Controls.Add(LAutoScaleLbl)
        TopPanel.Controls.Add(GraphStatLbl)
        TopPanel.Controls.Add(RAutoScaleLbl)
        TopPanel.Dock = DockStyle.Top
        TopPanel.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TopPanel.Location = New Point(0, 24)
        TopPanel.Name = "TopPanel"
        TopPanel.Size = New Size(1792, 50)
        TopPanel.TabIndex = 524
        DataLogStateLbl.AutoSize = True
        DataLogStateLbl.Font = New Font("Segoe UI Variable Display", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DataLogStateLbl.Location = New Point(108, 14)
        DataLogStateLbl.Name = "DataLogStateLbl"
        DataLogStateLbl.Size = New Size(38, 21)
        DataLogStateLbl.TabIndex = 527
        DataLogStateLbl.Text = "OFF"
        DataLogStateLbl.TextAlign = ContentAlignment.MiddleLeft
        R2AutoScaleLbl.Anchor = AnchorStyles.None
        R2AutoScaleLbl.AutoSize = True
        R2AutoScaleLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        R2AutoScaleLbl.ForeColor = Color.Green
        R2AutoScaleLbl.Location = New Point(296, 32)
        R2AutoScaleLbl.Margin = New Padding(2, 0, 2, 0)
        R2AutoScaleLbl.Name = "R2AutoScaleLbl"
        R2AutoScaleLbl.Size = New Size(124, 15)
        R2AutoScaleLbl.TabIndex = 526
        R2AutoScaleLbl.Text = "Right 2 Auto Scale On"
        L2AutoScaleLbl.Anchor = AnchorStyles.None
        L2AutoScaleLbl.AutoSize = True
        L2AutoScaleLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        L2AutoScaleLbl.ForeColor = Color.Green
        L2AutoScaleLbl.Location = New Point(296, 17)
        L2AutoScaleLbl.Margin = New Padding(2, 0, 2, 0)
        L2AutoScaleLbl.Name = "L2AutoScaleLbl"
        L2AutoScaleLbl.Size = New Size(116, 15)
        L2AutoScaleLbl.TabIndex = 525
        L2AutoScaleLbl.Text = "Left 2 Auto Scale On"
        StopTimeValue.Anchor = AnchorStyles.None
        StopTimeValue.BackColor = Color.White
        StopTimeValue.Font = New Font("Segoe UI Variable Display", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StopTimeValue.Location = New Point(1395, 28)
        StopTimeValue.Margin = New Padding(0)
        StopTimeValue.Name = "StopTimeValue"
        StopTimeValue.Size = New Size(131, 17)
        StopTimeValue.TabIndex = 479
        StopTimeValue.Text = "XX XX XX XX XX XX"
        TrendStopLbl.Anchor = AnchorStyles.None
        TrendStopLbl.BackColor = Color.White
        TrendStopLbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TrendStopLbl.ForeColor = Color.Navy
        TrendStopLbl.Location = New Point(1306, 27)
        TrendStopLbl.Margin = New Padding(0)
        TrendStopLbl.Name = "TrendStopLbl"
        TrendStopLbl.Size = New Size(72, 16)
        TrendStopLbl.TabIndex = 477
        TrendStopLbl.Text = "Trend Stop:"
        StartTimeValue.Anchor = AnchorStyles.None
        StartTimeValue.BackColor = Color.White
        StartTimeValue.Font = New Font("Segoe UI Variable Display", 9.75!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        StartTimeValue.Location = New Point(1395, 8)
        StartTimeValue.Name = "StartTimeValue"
        StartTimeValue.Size = New Size(131, 17)
        StartTimeValue.TabIndex = 478
        StartTimeValue.Text = "XX XX XX XX XX XX"
        TrendStartLbl.Anchor = AnchorStyles.None
        TrendStartLbl.BackColor = Color.White
        TrendStartLbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TrendStartLbl.ForeColor = Color.Navy
        TrendStartLbl.Location = New Point(1306, 8)
        TrendStartLbl.Name = "TrendStartLbl"
        TrendStartLbl.Size = New Size(74, 16)
        TrendStartLbl.TabIndex = 476
        TrendStartLbl.Text = "Trend Start:"
        RecordStatusLbl.BorderStyle = BorderStyle.FixedSingle
        RecordStatusLbl.FlatStyle = FlatStyle.Flat
        RecordStatusLbl.Location = New Point(565, 3)
        RecordStatusLbl.Name = "RecordStatusLbl"
        RecordStatusLbl.Size = New Size(98, 44)
        RecordStatusLbl.TabIndex = 517
        RecordStatusLbl.Text = "Recording" & Constants.vbCrLf & "Trends"
        TrendModeLbl.Anchor = AnchorStyles.None
        TrendModeLbl.BackColor = Color.White
        TrendModeLbl.BorderStyle = BorderStyle.FixedSingle
        TrendModeLbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TrendModeLbl.Location = New Point(780, 3)
        TrendModeLbl.Margin = New Padding(0)
        TrendModeLbl.Name = "TrendModeLbl"
        TrendModeLbl.Size = New Size(114, 22)
        TrendModeLbl.TabIndex = 490
        TrendModeLbl.Text = "Mode: Continuous"
        TrendModeLbl.TextAlign = ContentAlignment.MiddleCenter
        DurationLabel.Anchor = AnchorStyles.None
        DurationLabel.AutoSize = True
        DurationLabel.BackColor = Color.White
        DurationLabel.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DurationLabel.ForeColor = Color.Navy
        DurationLabel.Location = New Point(1533, 9)
        DurationLabel.Margin = New Padding(0)
        DurationLabel.Name = "DurationLabel"
        DurationLabel.Size = New Size(143, 16)
        DurationLabel.TabIndex = 490
        DurationLabel.Text = "Duration (Time):   --:--:--"
        LAutoScaleLbl.Anchor = AnchorStyles.None
        LAutoScaleLbl.AutoSize = True
        LAutoScaleLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LAutoScaleLbl.ForeColor = Color.Green
        LAutoScaleLbl.Location = New Point(168, 17)
        LAutoScaleLbl.Margin = New Padding(2, 0, 2, 0)
        LAutoScaleLbl.Name = "LAutoScaleLbl"
        LAutoScaleLbl.Size = New Size(107, 15)
        LAutoScaleLbl.TabIndex = 469
        LAutoScaleLbl.Text = "Left Auto Scale On"
        GraphStatLbl.Anchor = AnchorStyles.None
        GraphStatLbl.BackColor = Color.Lime
        GraphStatLbl.BorderStyle = BorderStyle.FixedSingle
        GraphStatLbl.Font = New Font("Segoe UI Variable Display", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        GraphStatLbl.Location = New Point(780, 25)
        GraphStatLbl.Margin = New Padding(0)
        GraphStatLbl.Name = "GraphStatLbl"
        GraphStatLbl.Size = New Size(160, 22)
        GraphStatLbl.TabIndex = 474
        GraphStatLbl.Text = "IDLE: Waiting for Start"
        GraphStatLbl.TextAlign = ContentAlignment.MiddleCenter
        RAutoScaleLbl.Anchor = AnchorStyles.None
        RAutoScaleLbl.AutoSize = True
        RAutoScaleLbl.Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RAutoScaleLbl.ForeColor = Color.Green
        RAutoScaleLbl.Location = New Point(168, 32)
        RAutoScaleLbl.Margin = New Padding(2, 0, 2, 0)
        RAutoScaleLbl.Name = "RAutoScaleLbl"
        RAutoScaleLbl.Size = New Size(115, 15)
        RAutoScaleLbl.TabIndex = 470
        RAutoScaleLbl.Text = "Right Auto Scale On"
        CenterPanel.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        CenterPanel.Controls.Add(SetPointPanel)
        CenterPanel.Controls.Add(DigitalInPanel)
        CenterPanel.Controls.Add(ControlModeTxBx1)
        CenterPanel.Controls.Add(LoadingData)
        CenterPanel.Location = New Point(410, 80)
        CenterPanel.Name = "CenterPanel"
        CenterPanel.Size = New Size(1117, 840)
        CenterPanel.TabIndex = 525
        SetPointPanel.AccentBorderColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        SetPointPanel.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        SetPointPanel.AccentBorderWidth = 4
        SetPointPanel.BackColor = SystemColors.ControlLight
        SetPointPanel.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        SetPointPanel.BorderWidth = 1
        SetPointPanel.CollapseButtonColor = Color.White
        SetPointPanel.Controls.Add(Panel2)
        SetPointPanel.Controls.Add(Panel3)
        SetPointPanel.Controls.Add(Panel4)
        SetPointPanel.Controls.Add(Panel5)
        SetPointPanel.CornerRadius = 12
        SetPointPanel.ExpandedHeight = 100
        SetPointPanel.Location = New Point(454, 117)
        SetPointPanel.Name = "SetPointPanel"
        SetPointPanel.Padding = New Padding(5, 30, 5, 5)
        SetPointPanel.ShowAccentBorder = False
        SetPointPanel.ShowSparkline = True
        SetPointPanel.ShowTitleBar = True
        SetPointPanel.ShowTitleIcon = False
        SetPointPanel.Size = New Size(380, 354)
        SetPointPanel.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        SetPointPanel.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        SetPointPanel.SparklineFillEnabled = False
        SetPointPanel.SparklineHeight = 24
        SetPointPanel.SparklineLineWidth = 1.5F
        SetPointPanel.SparklineMaxPoints = 30
        SetPointPanel.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        SetPointPanel.SparklineRightMargin = 25
        SetPointPanel.SparklineWidth = 80
        SetPointPanel.TabIndex = 538
        SetPointPanel.TitleAlignment = ContentAlignment.MiddleLeft
        SetPointPanel.TitleBarColor = Color.FromArgb(CByte(0), CByte(120), CByte(212))
        SetPointPanel.TitleBarHeight = 25
        SetPointPanel.TitleBarPadding = 10
        SetPointPanel.TitleFont = New Font("Segoe UI Variable Display", 10.0!, FontStyle.Bold)
        SetPointPanel.TitleIcon = "None"
        SetPointPanel.TitleIconColor = Color.White
        SetPointPanel.TitleIconSize = 18
        SetPointPanel.TitleIconStyle = RoundedPanel.TitleIconType.None
        SetPointPanel.TitleText = "Adjust Process"
        SetPointPanel.TitleTextColor = Color.White
        Panel2.BackColor = SystemColors.ControlLight
        Panel2.Controls.Add(PVValue4)
        Panel2.Controls.Add(SPBtn4)
        Panel2.Controls.Add(PVLabel4)
        Panel2.Controls.Add(SPLabel4)
        Panel2.Controls.Add(SP4Value)
        Panel2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Panel2.Location = New Point(12, 265)
        Panel2.Name = "Panel2"
        Panel2.Size = New Size(357, 70)
        Panel2.TabIndex = 452
        PVValue4.AutoSize = True
        PVValue4.BackColor = SystemColors.ControlLight
        PVValue4.Font = New Font("Segoe UI Variable Display", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PVValue4.ForeColor = Color.Navy
        PVValue4.ImageAlign = ContentAlignment.MiddleRight
        PVValue4.Location = New Point(267, 40)
        PVValue4.Margin = New Padding(2, 0, 2, 0)
        PVValue4.Name = "PVValue4"
        PVValue4.Size = New Size(80, 21)
        PVValue4.TabIndex = 20
        PVValue4.Text = "XXXX.XX"
        SPBtn4.BackColor = SystemColors.ControlLight
        SPBtn4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn4.Location = New Point(125, 5)
        SPBtn4.Margin = New Padding(2)
        SPBtn4.Name = "SPBtn4"
        SPBtn4.Size = New Size(96, 55)
        SPBtn4.TabIndex = 18
        SPBtn4.Text = "Change Setpoint"
        SPBtn4.UseVisualStyleBackColor = False
        PVLabel4.AutoSize = True
        PVLabel4.BackColor = SystemColors.ControlLight
        PVLabel4.Font = New Font("Segoe UI Variable Display", 9.0F, FontStyle.Bold)
        PVLabel4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PVLabel4.ImageAlign = ContentAlignment.MiddleLeft
        PVLabel4.Location = New Point(267, 16)
        PVLabel4.Margin = New Padding(2, 0, 2, 0)
        PVLabel4.Name = "PVLabel4"
        PVLabel4.Size = New Size(29, 16)
        PVLabel4.TabIndex = 19
        PVLabel4.Text = "PV4"
        SPLabel4.AutoSize = True
        SPLabel4.BackColor = SystemColors.ControlLight
        SPLabel4.Font = New Font("Segoe UI Variable Display", 9.0F, FontStyle.Bold)
        SPLabel4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPLabel4.ImageAlign = ContentAlignment.MiddleLeft
        SPLabel4.Location = New Point(6, 13)
        SPLabel4.Margin = New Padding(2, 0, 2, 0)
        SPLabel4.Name = "SPLabel4"
        SPLabel4.Size = New Size(28, 16)
        SPLabel4.TabIndex = 16
        SPLabel4.Text = "SP4"
        SP4Value.AutoSize = True
        SP4Value.BackColor = SystemColors.ControlLight
        SP4Value.Font = New Font("Segoe UI Variable Display", 12.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SP4Value.ForeColor = Color.Green
        SP4Value.ImageAlign = ContentAlignment.MiddleRight
        SP4Value.Location = New Point(6, 38)
        SP4Value.Margin = New Padding(2, 0, 2, 0)
        SP4Value.Name = "SP4Value"
        SP4Value.Size = New Size(58, 21)
        SP4Value.TabIndex = 17
        SP4Value.Text = "XXX.X"
        Panel3.BackColor = SystemColors.ControlLight
        Panel3.Controls.Add(SPBtn1)
        Panel3.Controls.Add(SPLabel1)
        Panel3.Controls.Add(SP1Value)
        Panel3.Controls.Add(PVLabel1)
        Panel3.Controls.Add(PVValue1)
        Panel3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Panel3.Location = New Point(12, 37)
        Panel3.Name = "Panel3"
        Panel3.Size = New Size(357, 70)
        Panel3.TabIndex = 449
        SPBtn1.BackColor = SystemColors.ControlLight
        SPBtn1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn1.Location = New Point(128, 9)
        SPBtn1.Margin = New Padding(2)
        SPBtn1.Name = "SPBtn1"
        SPBtn1.Size = New Size(96, 55)
        SPBtn1.TabIndex = 2
        SPBtn1.Text = "Change Setpoint"
        SPBtn1.UseVisualStyleBackColor = False
        SPLabel1.AutoSize = True
        SPLabel1.BackColor = SystemColors.ControlLight
        SPLabel1.Font = New Font("Segoe UI Variable Display", 9.0F, FontStyle.Bold)
        SPLabel1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPLabel1.ImageAlign = ContentAlignment.MiddleLeft
        SPLabel1.Location = New Point(9, 9)
        SPLabel1.Margin = New Padding(2, 0, 2, 0)
        SPLabel1.Name = "SPLabel1"
        SPLabel1.Size = New Size(26, 16)
        SPLabel1.TabIndex = 0
        SPLabel1.Text = "SP1"
        SP1Value.AutoSize = True
    End Sub

End Class
