Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        PIDGrpBx1.Controls.Add(CurSPCkBx1)
        PIDGrpBx1.Controls.Add(PenColorBtn20)
        PIDGrpBx1.Controls.Add(CurSPBtn1)
        PIDGrpBx1.Controls.Add(SPLabel1)
        PIDGrpBx1.Controls.Add(PenChkBx20)
        PIDGrpBx1.Controls.Add(PID1Heat)
        PIDGrpBx1.Controls.Add(PIDCurSP1)
        PIDGrpBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDGrpBx1.Location = New System.Drawing.Point(15, 187)
        PIDGrpBx1.Margin = New System.Windows.Forms.Padding(2)
        PIDGrpBx1.Name = "PIDGrpBx1"
        PIDGrpBx1.Padding = New System.Windows.Forms.Padding(2)
        PIDGrpBx1.Size = New System.Drawing.Size(248, 110)
        PIDGrpBx1.TabIndex = 311
        PIDGrpBx1.TabStop = False
        PIDGrpBx1.Text = "Control Loop 1"
        '
        'SensorGrpBx
        '
        SensorGrpBx.Controls.Add(InputLbl1)
        SensorGrpBx.Controls.Add(PenColorBtn1)
        SensorGrpBx.Controls.Add(PenChkBx1)
        SensorGrpBx.Controls.Add(InputLbl2)
        SensorGrpBx.Controls.Add(InputLbl3)
        SensorGrpBx.Controls.Add(InputLbl4)
        SensorGrpBx.Controls.Add(InputLbl5)
        SensorGrpBx.Controls.Add(InputLbl6)
        SensorGrpBx.Controls.Add(PenColorBtn2)
        SensorGrpBx.Controls.Add(PenColorBtn3)
        SensorGrpBx.Controls.Add(PenColorBtn4)
        SensorGrpBx.Controls.Add(PenColorBtn5)
        SensorGrpBx.Controls.Add(PenColorBtn6)
        SensorGrpBx.Controls.Add(PenChkBx2)
        SensorGrpBx.Controls.Add(PenChkBx3)
        SensorGrpBx.Controls.Add(PenChkBx4)
        SensorGrpBx.Controls.Add(PenChkBx5)
        SensorGrpBx.Controls.Add(PenChkBx6)
        SensorGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SensorGrpBx.Location = New System.Drawing.Point(15, 42)
        SensorGrpBx.Margin = New System.Windows.Forms.Padding(2)
        SensorGrpBx.Name = "SensorGrpBx"
        SensorGrpBx.Padding = New System.Windows.Forms.Padding(2)
        SensorGrpBx.Size = New System.Drawing.Size(248, 142)
        SensorGrpBx.TabIndex = 312
        SensorGrpBx.TabStop = False
        SensorGrpBx.Text = "Process Inputs"
        '
        'LimitGrpBx
        '
        LimitGrpBx.Controls.Add(PenColorBtn18)
        LimitGrpBx.Controls.Add(PenColorBtn19)
        LimitGrpBx.Controls.Add(Limit1Lbl)
        LimitGrpBx.Controls.Add(PenChkBx18)
        LimitGrpBx.Controls.Add(Limit2Lbl)
        LimitGrpBx.Controls.Add(PenChkBx19)
        LimitGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LimitGrpBx.Location = New System.Drawing.Point(290, 403)
        LimitGrpBx.Margin = New System.Windows.Forms.Padding(2)
        LimitGrpBx.Name = "LimitGrpBx"
        LimitGrpBx.Padding = New System.Windows.Forms.Padding(2)
        LimitGrpBx.Size = New System.Drawing.Size(248, 58)
        LimitGrpBx.TabIndex = 313
        LimitGrpBx.TabStop = False
        LimitGrpBx.Text = "Limit"
        '
        'TrendRunCkBx
        '
        TrendRunCkBx.AutoSize = True
        TrendRunCkBx.Checked = True
        TrendRunCkBx.CheckState = System.Windows.Forms.CheckState.Checked
        TrendRunCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TrendRunCkBx.ForeColor = System.Drawing.Color.Black
        TrendRunCkBx.Location = New System.Drawing.Point(314, 255)
        TrendRunCkBx.Name = "TrendRunCkBx"
        TrendRunCkBx.Size = New System.Drawing.Size(181, 36)
        TrendRunCkBx.TabIndex = 315
        TrendRunCkBx.Text = "Stop Trending When Profile" & vbCrLf & "Has Ended or Stopped"
        TrendRunCkBx.UseVisualStyleBackColor = True
        '
        'SampleBtn
        '
        SampleBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SampleBtn.Location = New System.Drawing.Point(313, 474)
        SampleBtn.Margin = New System.Windows.Forms.Padding(2)
        SampleBtn.Name = "SampleBtn"
        SampleBtn.Size = New System.Drawing.Size(64, 54)
        SampleBtn.TabIndex = 320
        SampleBtn.Text = "Sample" & vbCrLf & "Rate"
        ToolTip1.SetToolTip(SampleBtn, "Set the Sample Rate so that the maximum time the data will be graphed is equal o" &
        "r longer than your maximum Profile run time.")
        SampleBtn.UseVisualStyleBackColor = True
        '
        'UnitsCmboBx
        '
        UnitsCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UnitsCmboBx.FormattingEnabled = True
        UnitsCmboBx.Items.AddRange(New Object() {"Sec", "Min", "Hour"})
        UnitsCmboBx.Location = New System.Drawing.Point(426, 486)
        UnitsCmboBx.Margin = New System.Windows.Forms.Padding(2)
        UnitsCmboBx.Name = "UnitsCmboBx"
        UnitsCmboBx.Size = New System.Drawing.Size(59, 29)
        UnitsCmboBx.TabIndex = 318
        '
        'UnitsLbl
        '
        UnitsLbl.AutoSize = True
        UnitsLbl.BackColor = System.Drawing.SystemColors.Control
        UnitsLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UnitsLbl.ForeColor = System.Drawing.Color.Black
        UnitsLbl.Location = New System.Drawing.Point(434, 469)
        UnitsLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        UnitsLbl.Name = "UnitsLbl"
        UnitsLbl.Size = New System.Drawing.Size(38, 16)
        UnitsLbl.TabIndex = 317
        UnitsLbl.Text = "Units"
        UnitsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SamRateValue
        '
        SamRateValue.AutoSize = True
        SamRateValue.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SamRateValue.Location = New System.Drawing.Point(388, 489)
        SamRateValue.Name = "SamRateValue"
        SamRateValue.Size = New System.Drawing.Size(32, 21)
        SamRateValue.TabIndex = 319
        SamRateValue.Text = "5.0"
        SamRateValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaxTimeLbl
        '
        MaxTimeLbl.AutoSize = True
        MaxTimeLbl.BackColor = System.Drawing.SystemColors.Info
        MaxTimeLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        MaxTimeLbl.Location = New System.Drawing.Point(310, 538)
        MaxTimeLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        MaxTimeLbl.Name = "MaxTimeLbl"
        MaxTimeLbl.Size = New System.Drawing.Size(176, 32)
        MaxTimeLbl.TabIndex = 321
        MaxTimeLbl.Text = "Maximum time the Data will " & vbCrLf & "be Graphed with Sample Rate:"
        '
        'CalcTimeLbl
        '
        CalcTimeLbl.AutoSize = True
        CalcTimeLbl.BackColor = System.Drawing.SystemColors.Info
        CalcTimeLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CalcTimeLbl.Location = New System.Drawing.Point(290, 581)
        CalcTimeLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        CalcTimeLbl.Name = "CalcTimeLbl"
        CalcTimeLbl.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        CalcTimeLbl.Size = New System.Drawing.Size(367, 16)
        CalcTimeLbl.TabIndex = 322
        CalcTimeLbl.Text = "Maximum Trend Time: 23 Days 23 Hours 23 Minutes 45 Seconds"
        '
        'UnitLbl
        '
        UnitLbl.AutoSize = True
        UnitLbl.Font = New System.Drawing.Font("Arial", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        UnitLbl.Location = New System.Drawing.Point(819, 538)
        UnitLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        UnitLbl.Name = "UnitLbl"
        UnitLbl.Size = New System.Drawing.Size(0, 18)
        UnitLbl.TabIndex = 323
        '
        'BackColorBtn
        '
        BackColorBtn.Location = New System.Drawing.Point(561, 233)
        BackColorBtn.Margin = New System.Windows.Forms.Padding(5)
        BackColorBtn.Name = "BackColorBtn"
        BackColorBtn.Size = New System.Drawing.Size(23, 17)
        BackColorBtn.TabIndex = 37
        BackColorBtn.UseVisualStyleBackColor = True
        '
        'BackColorLbl
        '
        BackColorLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        BackColorLbl.ForeColor = System.Drawing.Color.Black
        BackColorLbl.Location = New System.Drawing.Point(441, 232)
        BackColorLbl.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        BackColorLbl.Name = "BackColorLbl"
        BackColorLbl.Size = New System.Drawing.Size(114, 18)
        BackColorLbl.TabIndex = 324
        BackColorLbl.Text = "Graph Back Color"
        BackColorLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GridLineLbl
        '
        GridLineLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GridLineLbl.ForeColor = System.Drawing.Color.Black
        GridLineLbl.Location = New System.Drawing.Point(270, 233)
        GridLineLbl.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        GridLineLbl.Name = "GridLineLbl"
        GridLineLbl.Size = New System.Drawing.Size(102, 18)
        GridLineLbl.TabIndex = 326
        GridLineLbl.Text = "Grid Line Color"
        GridLineLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GridLineBtn
        '
        GridLineBtn.Location = New System.Drawing.Point(379, 233)
        GridLineBtn.Margin = New System.Windows.Forms.Padding(5)
        GridLineBtn.Name = "GridLineBtn"
        GridLineBtn.Size = New System.Drawing.Size(23, 17)
        GridLineBtn.TabIndex = 325
        GridLineBtn.UseVisualStyleBackColor = True
        '
        'AnalogGrpBx
        '
        AnalogGrpBx.Controls.Add(AInBtn64)
        AnalogGrpBx.Controls.Add(AInTxBx64)
        AnalogGrpBx.Controls.Add(AinCkBx64)
        AnalogGrpBx.Controls.Add(AinCkBx63)
        AnalogGrpBx.Controls.Add(AInBtn63)
        AnalogGrpBx.Controls.Add(AinCkBx62)
        AnalogGrpBx.Controls.Add(AInBtn61)
        AnalogGrpBx.Controls.Add(AInBtn62)
        AnalogGrpBx.Controls.Add(AInTxBx61)
        AnalogGrpBx.Controls.Add(AinCkBx61)
        AnalogGrpBx.Controls.Add(AInTxBx63)
        AnalogGrpBx.Controls.Add(AInTxBx62)
        AnalogGrpBx.Controls.Add(AInBtn54)
        AnalogGrpBx.Controls.Add(AInTxBx54)
        AnalogGrpBx.Controls.Add(AinCkBx54)
        AnalogGrpBx.Controls.Add(AinCkBx53)
        AnalogGrpBx.Controls.Add(AInBtn53)
        AnalogGrpBx.Controls.Add(AinCkBx52)
        AnalogGrpBx.Controls.Add(AInBtn51)
        AnalogGrpBx.Controls.Add(AInBtn52)
        AnalogGrpBx.Controls.Add(AInTxBx51)
        AnalogGrpBx.Controls.Add(AinCkBx51)
        AnalogGrpBx.Controls.Add(AInTxBx53)
        AnalogGrpBx.Controls.Add(AInTxBx52)
        AnalogGrpBx.Controls.Add(AInBtn44)
        AnalogGrpBx.Controls.Add(AInTxBx44)
        AnalogGrpBx.Controls.Add(AinCkBx44)
        AnalogGrpBx.Controls.Add(AinCkBx43)
        AnalogGrpBx.Controls.Add(AInBtn43)
        AnalogGrpBx.Controls.Add(AinCkBx42)
        AnalogGrpBx.Controls.Add(AInBtn41)
        AnalogGrpBx.Controls.Add(AInBtn42)
        AnalogGrpBx.Controls.Add(AInTxBx41)
        AnalogGrpBx.Controls.Add(AinCkBx41)
        AnalogGrpBx.Controls.Add(AInTxBx43)
        AnalogGrpBx.Controls.Add(AInTxBx42)
        AnalogGrpBx.Controls.Add(AInBtn34)
        AnalogGrpBx.Controls.Add(AInTxBx34)
        AnalogGrpBx.Controls.Add(AinCkBx34)
        AnalogGrpBx.Controls.Add(AinCkBx33)
        AnalogGrpBx.Controls.Add(AInBtn33)
        AnalogGrpBx.Controls.Add(AinCkBx32)
        AnalogGrpBx.Controls.Add(AInBtn31)
        AnalogGrpBx.Controls.Add(AInBtn32)
        AnalogGrpBx.Controls.Add(AInTxBx31)
        AnalogGrpBx.Controls.Add(AinCkBx31)
        AnalogGrpBx.Controls.Add(AInTxBx33)
        AnalogGrpBx.Controls.Add(AInTxBx32)
        AnalogGrpBx.Controls.Add(AInBtn24)
        AnalogGrpBx.Controls.Add(AInTxBx24)
        AnalogGrpBx.Controls.Add(AinCkBx24)
        AnalogGrpBx.Controls.Add(AinCkBx23)
        AnalogGrpBx.Controls.Add(AInBtn23)
        AnalogGrpBx.Controls.Add(AinCkBx22)
        AnalogGrpBx.Controls.Add(AInBtn21)
        AnalogGrpBx.Controls.Add(AInBtn22)
        AnalogGrpBx.Controls.Add(AInTxBx21)
        AnalogGrpBx.Controls.Add(AinCkBx21)
        AnalogGrpBx.Controls.Add(AInTxBx23)
        AnalogGrpBx.Controls.Add(AInTxBx22)
        AnalogGrpBx.Controls.Add(AInBtn14)
        AnalogGrpBx.Controls.Add(AInTxBx14)
        AnalogGrpBx.Controls.Add(AinCkBx14)
        AnalogGrpBx.Controls.Add(AinCkBx13)
        AnalogGrpBx.Controls.Add(AinBtn13)
        AnalogGrpBx.Controls.Add(AinCkBx12)
        AnalogGrpBx.Controls.Add(AInBtn11)
        AnalogGrpBx.Controls.Add(AinBtn12)
        AnalogGrpBx.Controls.Add(AInTxBx11)
        AnalogGrpBx.Controls.Add(AinCkBx11)
        AnalogGrpBx.Controls.Add(AInTxBx13)
        AnalogGrpBx.Controls.Add(AInTxBx12)
        AnalogGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AnalogGrpBx.Location = New System.Drawing.Point(591, 297)
        AnalogGrpBx.Margin = New System.Windows.Forms.Padding(2)
        AnalogGrpBx.Name = "AnalogGrpBx"
        AnalogGrpBx.Padding = New System.Windows.Forms.Padding(2)
        AnalogGrpBx.Size = New System.Drawing.Size(415, 282)
        AnalogGrpBx.TabIndex = 327
        AnalogGrpBx.TabStop = False
        AnalogGrpBx.Text = "Analog Inputs"
        '
        'AInBtn64
        '
        AInBtn64.Location = New System.Drawing.Point(299, 253)
        AInBtn64.Margin = New System.Windows.Forms.Padding(5)
        AInBtn64.Name = "AInBtn64"
        AInBtn64.Size = New System.Drawing.Size(23, 17)
        AInBtn64.TabIndex = 219
        AInBtn64.UseVisualStyleBackColor = True
        '
        'AInTxBx64
        '
        AInTxBx64.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx64.ForeColor = System.Drawing.Color.Black
        AInTxBx64.Location = New System.Drawing.Point(196, 253)
        AInTxBx64.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx64.Name = "AInTxBx64"
        AInTxBx64.Size = New System.Drawing.Size(98, 18)
        AInTxBx64.TabIndex = 217
        AInTxBx64.Text = "Slot 1 Input 4"
        AInTxBx64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx64
        '
        AinCkBx64.AutoSize = True
        AinCkBx64.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx64.Location = New System.Drawing.Point(332, 251)
        AinCkBx64.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx64.Name = "AinCkBx64"
        AinCkBx64.Size = New System.Drawing.Size(53, 25)
        AinCkBx64.TabIndex = 218
        AinCkBx64.Text = "Off"
        AinCkBx64.UseVisualStyleBackColor = True
        '
        'AinCkBx63
        '
        AinCkBx63.AutoSize = True
        AinCkBx63.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx63.Location = New System.Drawing.Point(332, 230)
        AinCkBx63.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx63.Name = "AinCkBx63"
        AinCkBx63.Size = New System.Drawing.Size(53, 25)
        AinCkBx63.TabIndex = 215
        AinCkBx63.Text = "Off"
        AinCkBx63.UseVisualStyleBackColor = True
        '
        'AInBtn63
        '
        AInBtn63.Location = New System.Drawing.Point(299, 232)
        AInBtn63.Margin = New System.Windows.Forms.Padding(5)
        AInBtn63.Name = "AInBtn63"
        AInBtn63.Size = New System.Drawing.Size(23, 17)
        AInBtn63.TabIndex = 216
        AInBtn63.UseVisualStyleBackColor = True
        '
        'AinCkBx62
        '
        AinCkBx62.AutoSize = True
        AinCkBx62.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx62.Location = New System.Drawing.Point(332, 210)
        AinCkBx62.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx62.Name = "AinCkBx62"
        AinCkBx62.Size = New System.Drawing.Size(53, 25)
        AinCkBx62.TabIndex = 224
        AinCkBx62.Text = "Off"
        AinCkBx62.UseVisualStyleBackColor = True
        '
        'AInBtn61
        '
        AInBtn61.Location = New System.Drawing.Point(299, 190)
        AInBtn61.Margin = New System.Windows.Forms.Padding(5)
        AInBtn61.Name = "AInBtn61"
        AInBtn61.Size = New System.Drawing.Size(23, 17)
        AInBtn61.TabIndex = 222
        AInBtn61.UseVisualStyleBackColor = True
        '
        'AInBtn62
        '
        AInBtn62.Location = New System.Drawing.Point(299, 211)
        AInBtn62.Margin = New System.Windows.Forms.Padding(5)
        AInBtn62.Name = "AInBtn62"
        AInBtn62.Size = New System.Drawing.Size(23, 17)
        AInBtn62.TabIndex = 225
        AInBtn62.UseVisualStyleBackColor = True
        '
        'AInTxBx61
        '
        AInTxBx61.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx61.ForeColor = System.Drawing.Color.Black
        AInTxBx61.Location = New System.Drawing.Point(196, 190)
        AInTxBx61.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx61.Name = "AInTxBx61"
        AInTxBx61.Size = New System.Drawing.Size(98, 18)
        AInTxBx61.TabIndex = 220
        AInTxBx61.Text = "Slot 1 Input 1"
        AInTxBx61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx61
        '
        AinCkBx61.AutoSize = True
        AinCkBx61.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx61.Location = New System.Drawing.Point(332, 189)
        AinCkBx61.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx61.Name = "AinCkBx61"
        AinCkBx61.Size = New System.Drawing.Size(53, 25)
        AinCkBx61.TabIndex = 221
        AinCkBx61.Text = "Off"
        AinCkBx61.UseVisualStyleBackColor = True
        '
        'AInTxBx63
        '
        AInTxBx63.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx63.ForeColor = System.Drawing.Color.Black
        AInTxBx63.Location = New System.Drawing.Point(196, 232)
        AInTxBx63.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx63.Name = "AInTxBx63"
        AInTxBx63.Size = New System.Drawing.Size(98, 18)
        AInTxBx63.TabIndex = 214
        AInTxBx63.Text = "Slot 1 Input 3"
        AInTxBx63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx62
        '
        AInTxBx62.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx62.ForeColor = System.Drawing.Color.Black
        AInTxBx62.Location = New System.Drawing.Point(196, 211)
        AInTxBx62.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx62.Name = "AInTxBx62"
        AInTxBx62.Size = New System.Drawing.Size(98, 18)
        AInTxBx62.TabIndex = 223
        AInTxBx62.Text = "Slot 1 Input 2"
        AInTxBx62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInBtn54
        '
        AInBtn54.Location = New System.Drawing.Point(110, 251)
        AInBtn54.Margin = New System.Windows.Forms.Padding(5)
        AInBtn54.Name = "AInBtn54"
        AInBtn54.Size = New System.Drawing.Size(23, 17)
        AInBtn54.TabIndex = 207
        AInBtn54.UseVisualStyleBackColor = True
        '
        'AInTxBx54
        '
        AInTxBx54.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx54.ForeColor = System.Drawing.Color.Black
        AInTxBx54.Location = New System.Drawing.Point(7, 251)
        AInTxBx54.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx54.Name = "AInTxBx54"
        AInTxBx54.Size = New System.Drawing.Size(98, 18)
        AInTxBx54.TabIndex = 205
        AInTxBx54.Text = "Slot 1 Input 4"
        AInTxBx54.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx54
        '
        AinCkBx54.AutoSize = True
        AinCkBx54.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx54.Location = New System.Drawing.Point(143, 250)
        AinCkBx54.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx54.Name = "AinCkBx54"
        AinCkBx54.Size = New System.Drawing.Size(53, 25)
        AinCkBx54.TabIndex = 206
        AinCkBx54.Text = "Off"
        AinCkBx54.UseVisualStyleBackColor = True
        '
        'AinCkBx53
        '
        AinCkBx53.AutoSize = True
        AinCkBx53.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx53.Location = New System.Drawing.Point(143, 229)
        AinCkBx53.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx53.Name = "AinCkBx53"
        AinCkBx53.Size = New System.Drawing.Size(53, 25)
        AinCkBx53.TabIndex = 203
        AinCkBx53.Text = "Off"
        AinCkBx53.UseVisualStyleBackColor = True
        '
        'AInBtn53
        '
        AInBtn53.Location = New System.Drawing.Point(110, 230)
        AInBtn53.Margin = New System.Windows.Forms.Padding(5)
        AInBtn53.Name = "AInBtn53"
        AInBtn53.Size = New System.Drawing.Size(23, 17)
        AInBtn53.TabIndex = 204
        AInBtn53.UseVisualStyleBackColor = True
        '
        'AinCkBx52
        '
        AinCkBx52.AutoSize = True
        AinCkBx52.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx52.Location = New System.Drawing.Point(143, 208)
        AinCkBx52.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx52.Name = "AinCkBx52"
        AinCkBx52.Size = New System.Drawing.Size(53, 25)
        AinCkBx52.TabIndex = 212
        AinCkBx52.Text = "Off"
        AinCkBx52.UseVisualStyleBackColor = True
        '
        'AInBtn51
        '
        AInBtn51.Location = New System.Drawing.Point(110, 189)
        AInBtn51.Margin = New System.Windows.Forms.Padding(5)
        AInBtn51.Name = "AInBtn51"
        AInBtn51.Size = New System.Drawing.Size(23, 17)
        AInBtn51.TabIndex = 210
        AInBtn51.UseVisualStyleBackColor = True
        '
        'AInBtn52
        '
        AInBtn52.Location = New System.Drawing.Point(110, 210)
        AInBtn52.Margin = New System.Windows.Forms.Padding(5)
        AInBtn52.Name = "AInBtn52"
        AInBtn52.Size = New System.Drawing.Size(23, 17)
        AInBtn52.TabIndex = 213
        AInBtn52.UseVisualStyleBackColor = True
        '
        'AInTxBx51
        '
        AInTxBx51.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx51.ForeColor = System.Drawing.Color.Black
        AInTxBx51.Location = New System.Drawing.Point(7, 189)
        AInTxBx51.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx51.Name = "AInTxBx51"
        AInTxBx51.Size = New System.Drawing.Size(98, 18)
        AInTxBx51.TabIndex = 208
        AInTxBx51.Text = "Slot 1 Input 1"
        AInTxBx51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx51
        '
        AinCkBx51.AutoSize = True
        AinCkBx51.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx51.Location = New System.Drawing.Point(143, 187)
        AinCkBx51.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx51.Name = "AinCkBx51"
        AinCkBx51.Size = New System.Drawing.Size(53, 25)
        AinCkBx51.TabIndex = 209
        AinCkBx51.Text = "Off"
        AinCkBx51.UseVisualStyleBackColor = True
        '
        'AInTxBx53
        '
        AInTxBx53.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx53.ForeColor = System.Drawing.Color.Black
        AInTxBx53.Location = New System.Drawing.Point(7, 230)
        AInTxBx53.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx53.Name = "AInTxBx53"
        AInTxBx53.Size = New System.Drawing.Size(98, 18)
        AInTxBx53.TabIndex = 202
        AInTxBx53.Text = "Slot 1 Input 3"
        AInTxBx53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx52
        '
        AInTxBx52.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx52.ForeColor = System.Drawing.Color.Black
        AInTxBx52.Location = New System.Drawing.Point(7, 210)
        AInTxBx52.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx52.Name = "AInTxBx52"
        AInTxBx52.Size = New System.Drawing.Size(98, 18)
        AInTxBx52.TabIndex = 211
        AInTxBx52.Text = "Slot 1 Input 2"
        AInTxBx52.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInBtn44
        '
        AInBtn44.Location = New System.Drawing.Point(299, 168)
        AInBtn44.Margin = New System.Windows.Forms.Padding(5)
        AInBtn44.Name = "AInBtn44"
        AInBtn44.Size = New System.Drawing.Size(23, 17)
        AInBtn44.TabIndex = 195
        AInBtn44.UseVisualStyleBackColor = True
        '
        'AInTxBx44
        '
        AInTxBx44.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx44.ForeColor = System.Drawing.Color.Black
        AInTxBx44.Location = New System.Drawing.Point(196, 168)
        AInTxBx44.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx44.Name = "AInTxBx44"
        AInTxBx44.Size = New System.Drawing.Size(98, 18)
        AInTxBx44.TabIndex = 193
        AInTxBx44.Text = "Slot 1 Input 4"
        AInTxBx44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx44
        '
        AinCkBx44.AutoSize = True
        AinCkBx44.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx44.Location = New System.Drawing.Point(332, 166)
        AinCkBx44.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx44.Name = "AinCkBx44"
        AinCkBx44.Size = New System.Drawing.Size(53, 25)
        AinCkBx44.TabIndex = 194
        AinCkBx44.Text = "Off"
        AinCkBx44.UseVisualStyleBackColor = True
        '
        'AinCkBx43
        '
        AinCkBx43.AutoSize = True
        AinCkBx43.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx43.Location = New System.Drawing.Point(332, 146)
        AinCkBx43.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx43.Name = "AinCkBx43"
        AinCkBx43.Size = New System.Drawing.Size(53, 25)
        AinCkBx43.TabIndex = 191
        AinCkBx43.Text = "Off"
        AinCkBx43.UseVisualStyleBackColor = True
        '
        'AInBtn43
        '
        AInBtn43.Location = New System.Drawing.Point(299, 147)
        AInBtn43.Margin = New System.Windows.Forms.Padding(5)
        AInBtn43.Name = "AInBtn43"
        AInBtn43.Size = New System.Drawing.Size(23, 17)
        AInBtn43.TabIndex = 192
        AInBtn43.UseVisualStyleBackColor = True
        '
        'AinCkBx42
        '
        AinCkBx42.AutoSize = True
        AinCkBx42.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx42.Location = New System.Drawing.Point(332, 125)
        AinCkBx42.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx42.Name = "AinCkBx42"
        AinCkBx42.Size = New System.Drawing.Size(53, 25)
        AinCkBx42.TabIndex = 200
        AinCkBx42.Text = "Off"
        AinCkBx42.UseVisualStyleBackColor = True
        '
        'AInBtn41
        '
        AInBtn41.Location = New System.Drawing.Point(299, 106)
        AInBtn41.Margin = New System.Windows.Forms.Padding(5)
        AInBtn41.Name = "AInBtn41"
        AInBtn41.Size = New System.Drawing.Size(23, 17)
        AInBtn41.TabIndex = 198
        AInBtn41.UseVisualStyleBackColor = True
        '
        'AInBtn42
        '
        AInBtn42.Location = New System.Drawing.Point(299, 126)
        AInBtn42.Margin = New System.Windows.Forms.Padding(5)
        AInBtn42.Name = "AInBtn42"
        AInBtn42.Size = New System.Drawing.Size(23, 17)
        AInBtn42.TabIndex = 201
        AInBtn42.UseVisualStyleBackColor = True
        '
        'AInTxBx41
        '
        AInTxBx41.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx41.ForeColor = System.Drawing.Color.Black
        AInTxBx41.Location = New System.Drawing.Point(196, 106)
        AInTxBx41.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx41.Name = "AInTxBx41"
        AInTxBx41.Size = New System.Drawing.Size(98, 18)
        AInTxBx41.TabIndex = 196
        AInTxBx41.Text = "Slot 1 Input 1"
        AInTxBx41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx41
        '
        AinCkBx41.AutoSize = True
        AinCkBx41.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx41.Location = New System.Drawing.Point(332, 104)
        AinCkBx41.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx41.Name = "AinCkBx41"
        AinCkBx41.Size = New System.Drawing.Size(53, 25)
        AinCkBx41.TabIndex = 197
        AinCkBx41.Text = "Off"
        AinCkBx41.UseVisualStyleBackColor = True
        '
        'AInTxBx43
        '
        AInTxBx43.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx43.ForeColor = System.Drawing.Color.Black
        AInTxBx43.Location = New System.Drawing.Point(196, 147)
        AInTxBx43.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx43.Name = "AInTxBx43"
        AInTxBx43.Size = New System.Drawing.Size(98, 18)
        AInTxBx43.TabIndex = 190
        AInTxBx43.Text = "Slot 1 Input 3"
        AInTxBx43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx42
        '
        AInTxBx42.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx42.ForeColor = System.Drawing.Color.Black
        AInTxBx42.Location = New System.Drawing.Point(196, 126)
        AInTxBx42.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx42.Name = "AInTxBx42"
        AInTxBx42.Size = New System.Drawing.Size(98, 18)
        AInTxBx42.TabIndex = 199
        AInTxBx42.Text = "Slot 1 Input 2"
        AInTxBx42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AInBtn34
        '
        AInBtn34.Location = New System.Drawing.Point(110, 168)
        AInBtn34.Margin = New System.Windows.Forms.Padding(5)
        AInBtn34.Name = "AInBtn34"
        AInBtn34.Size = New System.Drawing.Size(23, 17)
        AInBtn34.TabIndex = 183
        AInBtn34.UseVisualStyleBackColor = True
        '
        'AInTxBx34
        '
        AInTxBx34.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx34.ForeColor = System.Drawing.Color.Black
        AInTxBx34.Location = New System.Drawing.Point(7, 168)
        AInTxBx34.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx34.Name = "AInTxBx34"
        AInTxBx34.Size = New System.Drawing.Size(98, 18)
        AInTxBx34.TabIndex = 181
        AInTxBx34.Text = "Slot 1 Input 4"
        AInTxBx34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx34
        '
        AinCkBx34.AutoSize = True
        AinCkBx34.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx34.Location = New System.Drawing.Point(143, 166)
        AinCkBx34.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx34.Name = "AinCkBx34"
        AinCkBx34.Size = New System.Drawing.Size(53, 25)
        AinCkBx34.TabIndex = 182
        AinCkBx34.Text = "Off"
        AinCkBx34.UseVisualStyleBackColor = True
        '
        'AinCkBx33
        '
        AinCkBx33.AutoSize = True
        AinCkBx33.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx33.Location = New System.Drawing.Point(143, 146)
        AinCkBx33.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx33.Name = "AinCkBx33"
        AinCkBx33.Size = New System.Drawing.Size(53, 25)
        AinCkBx33.TabIndex = 179
        AinCkBx33.Text = "Off"
        AinCkBx33.UseVisualStyleBackColor = True
        '
        'AInBtn33
        '
        AInBtn33.Location = New System.Drawing.Point(110, 147)
        AInBtn33.Margin = New System.Windows.Forms.Padding(5)
        AInBtn33.Name = "AInBtn33"
        AInBtn33.Size = New System.Drawing.Size(23, 17)
        AInBtn33.TabIndex = 180
        AInBtn33.UseVisualStyleBackColor = True
        '
        'AinCkBx32
        '
        AinCkBx32.AutoSize = True
        AinCkBx32.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx32.Location = New System.Drawing.Point(143, 125)
        AinCkBx32.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx32.Name = "AinCkBx32"
        AinCkBx32.Size = New System.Drawing.Size(53, 25)
        AinCkBx32.TabIndex = 188
        AinCkBx32.Text = "Off"
        AinCkBx32.UseVisualStyleBackColor = True
        '
        'AInBtn31
        '
        AInBtn31.Location = New System.Drawing.Point(110, 106)
        AInBtn31.Margin = New System.Windows.Forms.Padding(5)
        AInBtn31.Name = "AInBtn31"
        AInBtn31.Size = New System.Drawing.Size(23, 17)
        AInBtn31.TabIndex = 186
        AInBtn31.UseVisualStyleBackColor = True
        '
        'AInBtn32
        '
        AInBtn32.Location = New System.Drawing.Point(110, 126)
        AInBtn32.Margin = New System.Windows.Forms.Padding(5)
        AInBtn32.Name = "AInBtn32"
        AInBtn32.Size = New System.Drawing.Size(23, 17)
        AInBtn32.TabIndex = 189
        AInBtn32.UseVisualStyleBackColor = True
        '
        'AInTxBx31
        '
        AInTxBx31.Font = New System.Drawing.Font("Segoe UI Variable Display", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AInTxBx31.ForeColor = System.Drawing.Color.Black
        AInTxBx31.Location = New System.Drawing.Point(7, 106)
        AInTxBx31.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        AInTxBx31.Name = "AInTxBx31"
        AInTxBx31.Size = New System.Drawing.Size(98, 18)
        AInTxBx31.TabIndex = 184
        AInTxBx31.Text = "Slot 1 Input 1"
        AInTxBx31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx31
        '
        AinCkBx31.AutoSize = True
        AinCkBx31.Font = New System.Drawing.Font("Segoe UI Variable Display", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AinCkBx31.Location = New System.Drawing.Point(143, 104)
        AinCkBx31.Margin = New System.Windows.Forms.Padding(5)
        AinCkBx31.Name = "AinCkBx31"
        AinCkBx31.Size = New System.Drawing.Size(53, 25)
        AinCkBx31.TabIndex = 185
        AinCkBx31.Text = "Off"
    End Sub

End Class
