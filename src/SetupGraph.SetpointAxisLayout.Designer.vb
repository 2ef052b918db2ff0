Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()

        '
        'CurrentSp1
        '
        CurrentSp1.Location = New System.Drawing.Point(6, 17)
        CurrentSp1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        CurrentSp1.Name = "CurrentSp1"
        CurrentSp1.Size = New System.Drawing.Size(110, 34)
        CurrentSp1.TabIndex = 69
        CurrentSp1.Text = "Current " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setpoint"
        CurrentSp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn18
        '
        PenColorBtn18.Location = New System.Drawing.Point(154, 14)
        PenColorBtn18.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn18.Name = "PenColorBtn18"
        PenColorBtn18.Size = New System.Drawing.Size(23, 17)
        PenColorBtn18.TabIndex = 76
        PenColorBtn18.UseVisualStyleBackColor = True
        '
        'PenChkBx18
        '
        PenChkBx18.AutoSize = True
        PenChkBx18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx18.Location = New System.Drawing.Point(192, 14)
        PenChkBx18.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx18.Name = "PenChkBx18"
        PenChkBx18.Size = New System.Drawing.Size(50, 23)
        PenChkBx18.TabIndex = 74
        PenChkBx18.Text = "Off"
        PenChkBx18.UseVisualStyleBackColor = True
        '
        'Limit1Lbl
        '
        Limit1Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Limit1Lbl.ForeColor = System.Drawing.Color.Black
        Limit1Lbl.Location = New System.Drawing.Point(6, 14)
        Limit1Lbl.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Limit1Lbl.Name = "Limit1Lbl"
        Limit1Lbl.Size = New System.Drawing.Size(149, 18)
        Limit1Lbl.TabIndex = 73
        Limit1Lbl.Text = "Limit 1"
        Limit1Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn19
        '
        PenColorBtn19.Location = New System.Drawing.Point(154, 35)
        PenColorBtn19.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn19.Name = "PenColorBtn19"
        PenColorBtn19.Size = New System.Drawing.Size(23, 17)
        PenColorBtn19.TabIndex = 80
        PenColorBtn19.UseVisualStyleBackColor = True
        '
        'PenChkBx19
        '
        PenChkBx19.AutoSize = True
        PenChkBx19.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx19.Location = New System.Drawing.Point(192, 35)
        PenChkBx19.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx19.Name = "PenChkBx19"
        PenChkBx19.Size = New System.Drawing.Size(50, 23)
        PenChkBx19.TabIndex = 78
        PenChkBx19.Text = "Off"
        PenChkBx19.UseVisualStyleBackColor = True
        '
        'Limit2Lbl
        '
        Limit2Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Limit2Lbl.ForeColor = System.Drawing.Color.Black
        Limit2Lbl.Location = New System.Drawing.Point(6, 35)
        Limit2Lbl.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Limit2Lbl.Name = "Limit2Lbl"
        Limit2Lbl.Size = New System.Drawing.Size(149, 18)
        Limit2Lbl.TabIndex = 77
        Limit2Lbl.Text = "Limit 2"
        Limit2Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LeftAxisNameTxBx
        '
        LeftAxisNameTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LeftAxisNameTxBx.Location = New System.Drawing.Point(294, 322)
        LeftAxisNameTxBx.Margin = New System.Windows.Forms.Padding(2)
        LeftAxisNameTxBx.Name = "LeftAxisNameTxBx"
        LeftAxisNameTxBx.Size = New System.Drawing.Size(206, 29)
        LeftAxisNameTxBx.TabIndex = 81
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.Location = New System.Drawing.Point(310, 302)
        Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(127, 21)
        Label5.TabIndex = 82
        Label5.Text = "Left Y-Axis Title"
        '
        'Label6
        '
        Label6.AutoSize = True
        Label6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.Location = New System.Drawing.Point(310, 354)
        Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(137, 21)
        Label6.TabIndex = 84
        Label6.Text = "Right Y-Axis Title"
        '
        'RightAxisNameTxBx
        '
        RightAxisNameTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RightAxisNameTxBx.Location = New System.Drawing.Point(294, 374)
        RightAxisNameTxBx.Margin = New System.Windows.Forms.Padding(2)
        RightAxisNameTxBx.Name = "RightAxisNameTxBx"
        RightAxisNameTxBx.Size = New System.Drawing.Size(206, 29)
        RightAxisNameTxBx.TabIndex = 83
        '
        'Label9
        '
        Label9.AutoEllipsis = True
        Label9.AutoSize = True
        Label9.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label9.ForeColor = System.Drawing.Color.Black
        Label9.Location = New System.Drawing.Point(4, 76)
        Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(119, 16)
        Label9.TabIndex = 95
        Label9.Text = "Low Tolerance Band"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowBandChkBx
        '
        LowBandChkBx.AutoSize = True
        LowBandChkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LowBandChkBx.Location = New System.Drawing.Point(151, 75)
        LowBandChkBx.Margin = New System.Windows.Forms.Padding(5)
        LowBandChkBx.Name = "LowBandChkBx"
        LowBandChkBx.Size = New System.Drawing.Size(53, 25)
        LowBandChkBx.TabIndex = 98
        LowBandChkBx.Text = "Off"
        LowBandChkBx.UseVisualStyleBackColor = True
        '
        'HighBandChkBx
        '
        HighBandChkBx.AutoSize = True
        HighBandChkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        HighBandChkBx.Location = New System.Drawing.Point(151, 53)
        HighBandChkBx.Margin = New System.Windows.Forms.Padding(5)
        HighBandChkBx.Name = "HighBandChkBx"
        HighBandChkBx.Size = New System.Drawing.Size(53, 25)
        HighBandChkBx.TabIndex = 99
        HighBandChkBx.Text = "Off"
        HighBandChkBx.UseVisualStyleBackColor = True
        '
        'ProfileSPGrpBx1
        '
        ProfileSPGrpBx1.Controls.Add(AxisCmboBx9)
        ProfileSPGrpBx1.Controls.Add(Label7)
        ProfileSPGrpBx1.Controls.Add(Label9)
        ProfileSPGrpBx1.Controls.Add(Label8)
        ProfileSPGrpBx1.Controls.Add(LowBandChkBx)
        ProfileSPGrpBx1.Controls.Add(HighBandChkBx)
        ProfileSPGrpBx1.Controls.Add(CurSPColorBtn1)
        ProfileSPGrpBx1.Controls.Add(CurrentSp1)
        ProfileSPGrpBx1.Controls.Add(CurrentSPCkBx1)
        ProfileSPGrpBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ProfileSPGrpBx1.Location = New System.Drawing.Point(591, 5)
        ProfileSPGrpBx1.Margin = New System.Windows.Forms.Padding(2)
        ProfileSPGrpBx1.Name = "ProfileSPGrpBx1"
        ProfileSPGrpBx1.Padding = New System.Windows.Forms.Padding(2)
        ProfileSPGrpBx1.Size = New System.Drawing.Size(228, 135)
        ProfileSPGrpBx1.TabIndex = 101
        ProfileSPGrpBx1.TabStop = False
        ProfileSPGrpBx1.Text = "Zone 1 Setpoint"
        '
        'AxisCmboBx9
        '
        AxisCmboBx9.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AxisCmboBx9.FormattingEnabled = True
        AxisCmboBx9.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmboBx9.Location = New System.Drawing.Point(119, 101)
        AxisCmboBx9.Margin = New System.Windows.Forms.Padding(5)
        AxisCmboBx9.Name = "AxisCmboBx9"
        AxisCmboBx9.Size = New System.Drawing.Size(80, 23)
        AxisCmboBx9.TabIndex = 104
        '
        'Label7
        '
        Label7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.ForeColor = System.Drawing.Color.Black
        Label7.Location = New System.Drawing.Point(14, 101)
        Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(89, 15)
        Label7.TabIndex = 103
        Label7.Text = "Select Y-Axis"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Label8.AutoEllipsis = True
        Label8.AutoSize = True
        Label8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.ForeColor = System.Drawing.Color.Black
        Label8.Location = New System.Drawing.Point(4, 56)
        Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(122, 16)
        Label8.TabIndex = 94
        Label8.Text = "High Tolerance Band"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn20
        '
        PenColorBtn20.Location = New System.Drawing.Point(154, 14)
        PenColorBtn20.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn20.Name = "PenColorBtn20"
        PenColorBtn20.Size = New System.Drawing.Size(23, 17)
        PenColorBtn20.TabIndex = 104
        PenColorBtn20.UseVisualStyleBackColor = True
        '
        'PenChkBx20
        '
        PenChkBx20.AutoSize = True
        PenChkBx20.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx20.Location = New System.Drawing.Point(188, 12)
        PenChkBx20.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx20.Name = "PenChkBx20"
        PenChkBx20.Size = New System.Drawing.Size(53, 25)
        PenChkBx20.TabIndex = 103
        PenChkBx20.Text = "Off"
        PenChkBx20.UseVisualStyleBackColor = True
        '
        'SPLabel1
        '
        SPLabel1.AutoEllipsis = True
        SPLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SPLabel1.ForeColor = System.Drawing.Color.Black
        SPLabel1.Location = New System.Drawing.Point(7, 14)
        SPLabel1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        SPLabel1.Name = "SPLabel1"
        SPLabel1.Size = New System.Drawing.Size(149, 18)
        SPLabel1.TabIndex = 102
        SPLabel1.Text = "PID 1 Setpoint"
        SPLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn21
        '
        PenColorBtn21.Location = New System.Drawing.Point(154, 14)
        PenColorBtn21.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn21.Name = "PenColorBtn21"
        PenColorBtn21.Size = New System.Drawing.Size(23, 17)
        PenColorBtn21.TabIndex = 107
        PenColorBtn21.UseVisualStyleBackColor = True
        '
        'PenChkBx21
        '
        PenChkBx21.AutoSize = True
        PenChkBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx21.Location = New System.Drawing.Point(188, 12)
        PenChkBx21.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx21.Name = "PenChkBx21"
        PenChkBx21.Size = New System.Drawing.Size(53, 25)
        PenChkBx21.TabIndex = 106
        PenChkBx21.Text = "Off"
        PenChkBx21.UseVisualStyleBackColor = True
        '
        'SPLabel2
        '
        SPLabel2.AutoEllipsis = True
        SPLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SPLabel2.ForeColor = System.Drawing.Color.Black
        SPLabel2.Location = New System.Drawing.Point(6, 14)
        SPLabel2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        SPLabel2.Name = "SPLabel2"
        SPLabel2.Size = New System.Drawing.Size(149, 18)
        SPLabel2.TabIndex = 105
        SPLabel2.Text = "PID 2 Setpoint"
        SPLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn22
        '
        PenColorBtn22.Location = New System.Drawing.Point(154, 14)
        PenColorBtn22.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn22.Name = "PenColorBtn22"
        PenColorBtn22.Size = New System.Drawing.Size(23, 17)
        PenColorBtn22.TabIndex = 110
        PenColorBtn22.UseVisualStyleBackColor = True
        '
        'PenChkBx22
        '
        PenChkBx22.AutoSize = True
        PenChkBx22.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx22.Location = New System.Drawing.Point(188, 12)
        PenChkBx22.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx22.Name = "PenChkBx22"
        PenChkBx22.Size = New System.Drawing.Size(53, 25)
        PenChkBx22.TabIndex = 109
        PenChkBx22.Text = "Off"
        PenChkBx22.UseVisualStyleBackColor = True
        '
        'SPLabel3
        '
        SPLabel3.AutoEllipsis = True
        SPLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SPLabel3.ForeColor = System.Drawing.Color.Black
        SPLabel3.Location = New System.Drawing.Point(6, 14)
        SPLabel3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        SPLabel3.Name = "SPLabel3"
        SPLabel3.Size = New System.Drawing.Size(149, 18)
        SPLabel3.TabIndex = 108
        SPLabel3.Text = "PID 3 Setpoint"
        SPLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PenColorBtn23
        '
        PenColorBtn23.Location = New System.Drawing.Point(154, 14)
        PenColorBtn23.Margin = New System.Windows.Forms.Padding(5)
        PenColorBtn23.Name = "PenColorBtn23"
        PenColorBtn23.Size = New System.Drawing.Size(23, 17)
        PenColorBtn23.TabIndex = 113
        PenColorBtn23.UseVisualStyleBackColor = True
        '
        'PenChkBx23
        '
        PenChkBx23.AutoSize = True
        PenChkBx23.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PenChkBx23.Location = New System.Drawing.Point(188, 12)
        PenChkBx23.Margin = New System.Windows.Forms.Padding(5)
        PenChkBx23.Name = "PenChkBx23"
        PenChkBx23.Size = New System.Drawing.Size(53, 25)
        PenChkBx23.TabIndex = 112
        PenChkBx23.Text = "Off"
        PenChkBx23.UseVisualStyleBackColor = True
        '
        'SPLabel4
        '
        SPLabel4.AutoEllipsis = True
        SPLabel4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SPLabel4.ForeColor = System.Drawing.Color.Black
        SPLabel4.Location = New System.Drawing.Point(6, 14)
        SPLabel4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        SPLabel4.Name = "SPLabel4"
        SPLabel4.Size = New System.Drawing.Size(149, 18)
        SPLabel4.TabIndex = 111
        SPLabel4.Text = "PID 4 Setpoint"
        SPLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProfileSPGrpBx2
        '
        ProfileSPGrpBx2.Controls.Add(AxisCmboBx10)
        ProfileSPGrpBx2.Controls.Add(Zone2Axis)
        ProfileSPGrpBx2.Controls.Add(Label10)
        ProfileSPGrpBx2.Controls.Add(Label11)
        ProfileSPGrpBx2.Controls.Add(LowBandChkBx2)
        ProfileSPGrpBx2.Controls.Add(HighBandChkBx2)
        ProfileSPGrpBx2.Controls.Add(CurSPColorBtn2)
        ProfileSPGrpBx2.Controls.Add(CurrentSP2)
        ProfileSPGrpBx2.Controls.Add(CurrentSPCkBx2)
        ProfileSPGrpBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        ProfileSPGrpBx2.Location = New System.Drawing.Point(591, 151)
        ProfileSPGrpBx2.Margin = New System.Windows.Forms.Padding(2)
        ProfileSPGrpBx2.Name = "ProfileSPGrpBx2"
        ProfileSPGrpBx2.Padding = New System.Windows.Forms.Padding(2)
        ProfileSPGrpBx2.Size = New System.Drawing.Size(228, 135)
        ProfileSPGrpBx2.TabIndex = 114
        ProfileSPGrpBx2.TabStop = False
        ProfileSPGrpBx2.Text = "Zone 2 Setpoint"
        '
        'AxisCmboBx10
        '
        AxisCmboBx10.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AxisCmboBx10.FormattingEnabled = True
        AxisCmboBx10.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmboBx10.Location = New System.Drawing.Point(118, 98)
        AxisCmboBx10.Margin = New System.Windows.Forms.Padding(5)
        AxisCmboBx10.Name = "AxisCmboBx10"
        AxisCmboBx10.Size = New System.Drawing.Size(80, 23)
        AxisCmboBx10.TabIndex = 105
        '
        'Zone2Axis
        '
        Zone2Axis.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Zone2Axis.ForeColor = System.Drawing.Color.Black
        Zone2Axis.Location = New System.Drawing.Point(7, 101)
        Zone2Axis.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Zone2Axis.Name = "Zone2Axis"
        Zone2Axis.Size = New System.Drawing.Size(94, 15)
        Zone2Axis.TabIndex = 104
        Zone2Axis.Text = "Select Y-Axis"
        Zone2Axis.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Label10.AutoEllipsis = True
        Label10.AutoSize = True
        Label10.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.ForeColor = System.Drawing.Color.Black
        Label10.Location = New System.Drawing.Point(4, 75)
        Label10.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(119, 16)
        Label10.TabIndex = 95
        Label10.Text = "Low Tolerance Band"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Label11.AutoEllipsis = True
        Label11.AutoSize = True
        Label11.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.ForeColor = System.Drawing.Color.Black
        Label11.Location = New System.Drawing.Point(4, 56)
        Label11.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(122, 16)
        Label11.TabIndex = 94
        Label11.Text = "High Tolerance Band"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowBandChkBx2
        '
        LowBandChkBx2.AutoSize = True
        LowBandChkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LowBandChkBx2.Location = New System.Drawing.Point(151, 73)
        LowBandChkBx2.Margin = New System.Windows.Forms.Padding(5)
        LowBandChkBx2.Name = "LowBandChkBx2"
        LowBandChkBx2.Size = New System.Drawing.Size(53, 25)
        LowBandChkBx2.TabIndex = 98
        LowBandChkBx2.Text = "Off"
        LowBandChkBx2.UseVisualStyleBackColor = True
        '
        'HighBandChkBx2
        '
        HighBandChkBx2.AutoSize = True
        HighBandChkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        HighBandChkBx2.Location = New System.Drawing.Point(151, 54)
        HighBandChkBx2.Margin = New System.Windows.Forms.Padding(5)
        HighBandChkBx2.Name = "HighBandChkBx2"
        HighBandChkBx2.Size = New System.Drawing.Size(53, 25)
        HighBandChkBx2.TabIndex = 99
        HighBandChkBx2.Text = "Off"
        HighBandChkBx2.UseVisualStyleBackColor = True
        '
        'CurSPColorBtn2
        '
        CurSPColorBtn2.BackColor = System.Drawing.Color.MediumOrchid
        CurSPColorBtn2.Location = New System.Drawing.Point(119, 27)
        CurSPColorBtn2.Margin = New System.Windows.Forms.Padding(5)
        CurSPColorBtn2.Name = "CurSPColorBtn2"
        CurSPColorBtn2.Size = New System.Drawing.Size(23, 17)
        CurSPColorBtn2.TabIndex = 72
        CurSPColorBtn2.UseVisualStyleBackColor = False
        '
        'CurrentSP2
        '
        CurrentSP2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurrentSP2.ForeColor = System.Drawing.Color.Black
        CurrentSP2.Location = New System.Drawing.Point(6, 17)
        CurrentSP2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        CurrentSP2.Name = "CurrentSP2"
        CurrentSP2.Size = New System.Drawing.Size(110, 38)
        CurrentSP2.TabIndex = 69
        CurrentSP2.Text = "Current " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setpoint"
        CurrentSP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CurrentSPCkBx2
        '
        CurrentSPCkBx2.AutoSize = True
        CurrentSPCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurrentSPCkBx2.Location = New System.Drawing.Point(151, 24)
        CurrentSPCkBx2.Margin = New System.Windows.Forms.Padding(5)
        CurrentSPCkBx2.Name = "CurrentSPCkBx2"
        CurrentSPCkBx2.Size = New System.Drawing.Size(53, 25)
        CurrentSPCkBx2.TabIndex = 70
        CurrentSPCkBx2.Text = "Off"
        CurrentSPCkBx2.UseVisualStyleBackColor = True
        '
        'CurSPBtn1
        '
        CurSPBtn1.Location = New System.Drawing.Point(154, 35)
        CurSPBtn1.Margin = New System.Windows.Forms.Padding(5)
        CurSPBtn1.Name = "CurSPBtn1"
        CurSPBtn1.Size = New System.Drawing.Size(23, 17)
        CurSPBtn1.TabIndex = 117
        CurSPBtn1.UseVisualStyleBackColor = True
        '
        'CurSPCkBx1
        '
        CurSPCkBx1.AutoSize = True
        CurSPCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx1.Location = New System.Drawing.Point(188, 33)
        CurSPCkBx1.Margin = New System.Windows.Forms.Padding(5)
        CurSPCkBx1.Name = "CurSPCkBx1"
        CurSPCkBx1.Size = New System.Drawing.Size(53, 25)
        CurSPCkBx1.TabIndex = 116
        CurSPCkBx1.Text = "Off"
        CurSPCkBx1.UseVisualStyleBackColor = True
        '
        'PIDCurSP1
        '
        PIDCurSP1.AutoEllipsis = True
        PIDCurSP1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDCurSP1.ForeColor = System.Drawing.Color.Black
        PIDCurSP1.Location = New System.Drawing.Point(6, 35)
        PIDCurSP1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        PIDCurSP1.Name = "PIDCurSP1"
        PIDCurSP1.Size = New System.Drawing.Size(149, 18)
        PIDCurSP1.TabIndex = 115
        PIDCurSP1.Text = "Heater Temp Current SP"
        PIDCurSP1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        PIDCurSP1.Visible = False
        '
        'CurSPBtn2
        '
        CurSPBtn2.Location = New System.Drawing.Point(154, 35)
        CurSPBtn2.Margin = New System.Windows.Forms.Padding(5)
        CurSPBtn2.Name = "CurSPBtn2"
        CurSPBtn2.Size = New System.Drawing.Size(23, 17)
        CurSPBtn2.TabIndex = 120
        CurSPBtn2.UseVisualStyleBackColor = True
        '
        'CurSPCkBx2
        '
        CurSPCkBx2.AutoSize = True
        CurSPCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx2.Location = New System.Drawing.Point(188, 32)
        CurSPCkBx2.Margin = New System.Windows.Forms.Padding(5)
        CurSPCkBx2.Name = "CurSPCkBx2"
        CurSPCkBx2.Size = New System.Drawing.Size(53, 25)
        CurSPCkBx2.TabIndex = 119
        CurSPCkBx2.Text = "Off"
        CurSPCkBx2.UseVisualStyleBackColor = True
        '
        'PIDCurSP2
        '
        PIDCurSP2.AutoEllipsis = True
        PIDCurSP2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDCurSP2.ForeColor = System.Drawing.Color.Black
        PIDCurSP2.Location = New System.Drawing.Point(6, 35)
        PIDCurSP2.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        PIDCurSP2.Name = "PIDCurSP2"
        PIDCurSP2.Size = New System.Drawing.Size(149, 18)
        PIDCurSP2.TabIndex = 118
        PIDCurSP2.Text = "PID 2 Current SP"
        PIDCurSP2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        PIDCurSP2.Visible = False
        '
        'CurSPBtn3
        '
        CurSPBtn3.Location = New System.Drawing.Point(154, 35)
        CurSPBtn3.Margin = New System.Windows.Forms.Padding(5)
        CurSPBtn3.Name = "CurSPBtn3"
        CurSPBtn3.Size = New System.Drawing.Size(23, 17)
        CurSPBtn3.TabIndex = 123
        CurSPBtn3.UseVisualStyleBackColor = True
        '
        'CurSPCkBx3
        '
        CurSPCkBx3.AutoSize = True
        CurSPCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx3.Location = New System.Drawing.Point(188, 33)
        CurSPCkBx3.Margin = New System.Windows.Forms.Padding(5)
        CurSPCkBx3.Name = "CurSPCkBx3"
        CurSPCkBx3.Size = New System.Drawing.Size(53, 25)
        CurSPCkBx3.TabIndex = 122
        CurSPCkBx3.Text = "Off"
        CurSPCkBx3.UseVisualStyleBackColor = True
        '
        'PIDCurSP3
        '
        PIDCurSP3.AutoEllipsis = True
        PIDCurSP3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDCurSP3.ForeColor = System.Drawing.Color.Black
        PIDCurSP3.Location = New System.Drawing.Point(4, 35)
        PIDCurSP3.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        PIDCurSP3.Name = "PIDCurSP3"
        PIDCurSP3.Size = New System.Drawing.Size(149, 18)
        PIDCurSP3.TabIndex = 121
        PIDCurSP3.Text = "PID 3 Current SP"
        PIDCurSP3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        PIDCurSP3.Visible = False
        '
        'CurSPBtn4
        '
        CurSPBtn4.Location = New System.Drawing.Point(154, 35)
        CurSPBtn4.Margin = New System.Windows.Forms.Padding(5)
        CurSPBtn4.Name = "CurSPBtn4"
        CurSPBtn4.Size = New System.Drawing.Size(23, 17)
        CurSPBtn4.TabIndex = 126
        CurSPBtn4.UseVisualStyleBackColor = True
        '
        'CurSPCkBx4
        '
        CurSPCkBx4.AutoSize = True
        CurSPCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CurSPCkBx4.Location = New System.Drawing.Point(188, 33)
        CurSPCkBx4.Margin = New System.Windows.Forms.Padding(5)
        CurSPCkBx4.Name = "CurSPCkBx4"
        CurSPCkBx4.Size = New System.Drawing.Size(53, 25)
        CurSPCkBx4.TabIndex = 125
        CurSPCkBx4.Text = "Off"
        CurSPCkBx4.UseVisualStyleBackColor = True
        '
        'PIDCurSP4
        '
        PIDCurSP4.AutoEllipsis = True
        PIDCurSP4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDCurSP4.ForeColor = System.Drawing.Color.Black
        PIDCurSP4.Location = New System.Drawing.Point(6, 35)
        PIDCurSP4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        PIDCurSP4.Name = "PIDCurSP4"
        PIDCurSP4.Size = New System.Drawing.Size(149, 18)
        PIDCurSP4.TabIndex = 124
        PIDCurSP4.Text = "PID 4 Current SP"
        PIDCurSP4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        PIDCurSP4.Visible = False
        '
        'AxisGrpBx
        '
        AxisGrpBx.Controls.Add(YAxisFont)
        AxisGrpBx.Controls.Add(XAxisFontBtn)
        AxisGrpBx.Controls.Add(RightScaleCkBx)
        AxisGrpBx.Controls.Add(LeftScaleCkBx)
        AxisGrpBx.Controls.Add(YRHminBtn)
        AxisGrpBx.Controls.Add(YminBtn)
        AxisGrpBx.Controls.Add(YRHmaxBtn)
        AxisGrpBx.Controls.Add(YmaxBtn)
        AxisGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        AxisGrpBx.Location = New System.Drawing.Point(362, 5)
        AxisGrpBx.Margin = New System.Windows.Forms.Padding(2)
        AxisGrpBx.Name = "AxisGrpBx"
        AxisGrpBx.Padding = New System.Windows.Forms.Padding(2)
        AxisGrpBx.Size = New System.Drawing.Size(222, 226)
        AxisGrpBx.TabIndex = 307
        AxisGrpBx.TabStop = False
        AxisGrpBx.Text = "Axis Control"
        '
        'YAxisFont
        '
        YAxisFont.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        YAxisFont.Location = New System.Drawing.Point(82, 157)
        YAxisFont.Margin = New System.Windows.Forms.Padding(2)
        YAxisFont.Name = "YAxisFont"
        YAxisFont.Size = New System.Drawing.Size(64, 64)
        YAxisFont.TabIndex = 499
        YAxisFont.Text = "Y-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Font "
        YAxisFont.UseVisualStyleBackColor = True
        '
        'XAxisFontBtn
        '
        XAxisFontBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        XAxisFontBtn.Location = New System.Drawing.Point(7, 157)
        XAxisFontBtn.Margin = New System.Windows.Forms.Padding(2)
        XAxisFontBtn.Name = "XAxisFontBtn"
        XAxisFontBtn.Size = New System.Drawing.Size(64, 64)
        XAxisFontBtn.TabIndex = 500
        XAxisFontBtn.Text = "X-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Font "
        XAxisFontBtn.UseVisualStyleBackColor = True
        '
        'RightScaleCkBx
        '
        RightScaleCkBx.AutoSize = True
        RightScaleCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        RightScaleCkBx.Location = New System.Drawing.Point(152, 95)
        RightScaleCkBx.Name = "RightScaleCkBx"
        RightScaleCkBx.Size = New System.Drawing.Size(57, 52)
        RightScaleCkBx.TabIndex = 427
        RightScaleCkBx.Text = "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Auto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Scale"
        RightScaleCkBx.UseVisualStyleBackColor = True
        '
        'LeftScaleCkBx
        '
        LeftScaleCkBx.AutoSize = True
        LeftScaleCkBx.Checked = True
        LeftScaleCkBx.CheckState = System.Windows.Forms.CheckState.Checked
        LeftScaleCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        LeftScaleCkBx.Location = New System.Drawing.Point(151, 27)
        LeftScaleCkBx.Name = "LeftScaleCkBx"
        LeftScaleCkBx.Size = New System.Drawing.Size(56, 52)
        LeftScaleCkBx.TabIndex = 426
        LeftScaleCkBx.Text = "Left" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Auto" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Scale"
        LeftScaleCkBx.UseVisualStyleBackColor = True
        '
        'YRHminBtn
        '
        YRHminBtn.BackColor = System.Drawing.Color.Gainsboro
        YRHminBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        YRHminBtn.Location = New System.Drawing.Point(7, 88)
        YRHminBtn.Name = "YRHminBtn"
        YRHminBtn.Size = New System.Drawing.Size(64, 64)
        YRHminBtn.TabIndex = 168
        YRHminBtn.Text = "Right" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MIN"
        YRHminBtn.UseVisualStyleBackColor = True
        '
        'YminBtn
        '
        YminBtn.BackColor = System.Drawing.Color.Gainsboro
        YminBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        YminBtn.Location = New System.Drawing.Point(7, 20)
        YminBtn.Name = "YminBtn"
        YminBtn.Size = New System.Drawing.Size(64, 64)
        YminBtn.TabIndex = 159
        YminBtn.Text = "Left " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MIN"
        YminBtn.UseVisualStyleBackColor = True
        '
        'YRHmaxBtn
        '
        YRHmaxBtn.BackColor = System.Drawing.Color.Gainsboro
        YRHmaxBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        YRHmaxBtn.Location = New System.Drawing.Point(82, 88)
        YRHmaxBtn.Name = "YRHmaxBtn"
        YRHmaxBtn.Size = New System.Drawing.Size(64, 64)
        YRHmaxBtn.TabIndex = 169
        YRHmaxBtn.Text = "Right " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MAX"
        YRHmaxBtn.UseVisualStyleBackColor = True
        '
        'YmaxBtn
        '
        YmaxBtn.BackColor = System.Drawing.Color.Gainsboro
        YmaxBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        YmaxBtn.Location = New System.Drawing.Point(82, 20)
        YmaxBtn.Name = "YmaxBtn"
        YmaxBtn.Size = New System.Drawing.Size(64, 64)
        YmaxBtn.TabIndex = 160
        YmaxBtn.Text = "Left " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Y-Axis" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "MAX"
        YmaxBtn.UseVisualStyleBackColor = True
        '
        'PIDGrpBx4
        '
        PIDGrpBx4.Controls.Add(CurSPBtn4)
        PIDGrpBx4.Controls.Add(PenColorBtn16)
        PIDGrpBx4.Controls.Add(PenColorBtn15)
        PIDGrpBx4.Controls.Add(PenColorBtn23)
        PIDGrpBx4.Controls.Add(SPLabel4)
        PIDGrpBx4.Controls.Add(PIDCurSP4)
        PIDGrpBx4.Controls.Add(CurSPCkBx4)
        PIDGrpBx4.Controls.Add(PID4Heat)
        PIDGrpBx4.Controls.Add(PID4Cool)
        PIDGrpBx4.Controls.Add(PenChkBx16)
        PIDGrpBx4.Controls.Add(PenChkBx15)
        PIDGrpBx4.Controls.Add(PenChkBx23)
        PIDGrpBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDGrpBx4.Location = New System.Drawing.Point(16, 529)
        PIDGrpBx4.Margin = New System.Windows.Forms.Padding(2)
        PIDGrpBx4.Name = "PIDGrpBx4"
        PIDGrpBx4.Padding = New System.Windows.Forms.Padding(2)
        PIDGrpBx4.Size = New System.Drawing.Size(248, 110)
        PIDGrpBx4.TabIndex = 308
        PIDGrpBx4.TabStop = False
        PIDGrpBx4.Text = "Control Loop 4"
        '
        'PIDGrpBx3
        '
        PIDGrpBx3.Controls.Add(PenColorBtn22)
        PIDGrpBx3.Controls.Add(PID3Cool)
        PIDGrpBx3.Controls.Add(PenColorBtn14)
        PIDGrpBx3.Controls.Add(PenChkBx14)
        PIDGrpBx3.Controls.Add(CurSPCkBx3)
        PIDGrpBx3.Controls.Add(CurSPBtn3)
        PIDGrpBx3.Controls.Add(PID3Heat)
        PIDGrpBx3.Controls.Add(PenColorBtn13)
        PIDGrpBx3.Controls.Add(PIDCurSP3)
        PIDGrpBx3.Controls.Add(PenChkBx13)
        PIDGrpBx3.Controls.Add(SPLabel3)
        PIDGrpBx3.Controls.Add(PenChkBx22)
        PIDGrpBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDGrpBx3.Location = New System.Drawing.Point(16, 415)
        PIDGrpBx3.Margin = New System.Windows.Forms.Padding(2)
        PIDGrpBx3.Name = "PIDGrpBx3"
        PIDGrpBx3.Padding = New System.Windows.Forms.Padding(2)
        PIDGrpBx3.Size = New System.Drawing.Size(248, 110)
        PIDGrpBx3.TabIndex = 309
        PIDGrpBx3.TabStop = False
        PIDGrpBx3.Text = "Control  Loop 3"
        '
        'PIDGrpBx2
        '
        PIDGrpBx2.Controls.Add(PenColorBtn12)
        PIDGrpBx2.Controls.Add(PenColorBtn11)
        PIDGrpBx2.Controls.Add(PID2Cool)
        PIDGrpBx2.Controls.Add(PenChkBx12)
        PIDGrpBx2.Controls.Add(PID2Heat)
        PIDGrpBx2.Controls.Add(CurSPCkBx2)
        PIDGrpBx2.Controls.Add(CurSPBtn2)
        PIDGrpBx2.Controls.Add(PenChkBx11)
        PIDGrpBx2.Controls.Add(PenChkBx21)
        PIDGrpBx2.Controls.Add(PenColorBtn21)
        PIDGrpBx2.Controls.Add(PIDCurSP2)
        PIDGrpBx2.Controls.Add(SPLabel2)
        PIDGrpBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        PIDGrpBx2.Location = New System.Drawing.Point(15, 301)
        PIDGrpBx2.Margin = New System.Windows.Forms.Padding(2)
        PIDGrpBx2.Name = "PIDGrpBx2"
        PIDGrpBx2.Padding = New System.Windows.Forms.Padding(2)
        PIDGrpBx2.Size = New System.Drawing.Size(248, 110)
        PIDGrpBx2.TabIndex = 310
        PIDGrpBx2.TabStop = False
        PIDGrpBx2.Text = "Control  Loop 2"
        '
        'PIDGrpBx1
        '
        PIDGrpBx1.Controls.Add(PenColorBtn10)
        PIDGrpBx1.Controls.Add(PID1Cool)
        PIDGrpBx1.Controls.Add(PenChkBx10)
        PIDGrpBx1.Controls.Add(PenChkBx9)
        PIDGrpBx1.Controls.Add(PenColorBtn9)
    End Sub

End Class
