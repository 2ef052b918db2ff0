Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'SP1Value
        '
        Me.SP1Value.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SP1Value.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SP1Value.ForeColor = System.Drawing.Color.Green
        Me.SP1Value.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SP1Value.Location = New System.Drawing.Point(6, 29)
        Me.SP1Value.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SP1Value.Name = "SP1Value"
        Me.SP1Value.Size = New System.Drawing.Size(69, 26)
        Me.SP1Value.TabIndex = 1
        Me.SP1Value.Text = "XXX.X"
        '
        'PVLabel1
        '
        Me.PVLabel1.AutoSize = True
        Me.PVLabel1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PVLabel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PVLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVLabel1.Location = New System.Drawing.Point(267, 9)
        Me.PVLabel1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVLabel1.Name = "PVLabel1"
        Me.PVLabel1.Size = New System.Drawing.Size(27, 16)
        Me.PVLabel1.TabIndex = 4
        Me.PVLabel1.Text = "PV1"
        '
        'PVValue1
        '
        Me.PVValue1.AutoSize = True
        Me.PVValue1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVValue1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVValue1.ForeColor = System.Drawing.Color.Navy
        Me.PVValue1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PVValue1.Location = New System.Drawing.Point(267, 29)
        Me.PVValue1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVValue1.Name = "PVValue1"
        Me.PVValue1.Size = New System.Drawing.Size(80, 21)
        Me.PVValue1.TabIndex = 5
        Me.PVValue1.Text = "XXXX.XX"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel4.Controls.Add(Me.SPBtn3)
        Me.Panel4.Controls.Add(Me.SPLabel3)
        Me.Panel4.Controls.Add(Me.SP3Value)
        Me.Panel4.Controls.Add(Me.PVLabel3)
        Me.Panel4.Controls.Add(Me.PVValue3)
        Me.Panel4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Panel4.Location = New System.Drawing.Point(13, 189)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(357, 70)
        Me.Panel4.TabIndex = 451
        '
        'SPBtn3
        '
        Me.SPBtn3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SPBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPBtn3.Location = New System.Drawing.Point(127, 4)
        Me.SPBtn3.Margin = New System.Windows.Forms.Padding(2)
        Me.SPBtn3.Name = "SPBtn3"
        Me.SPBtn3.Size = New System.Drawing.Size(96, 55)
        Me.SPBtn3.TabIndex = 13
        Me.SPBtn3.Text = "Change Setpoint"
        Me.SPBtn3.UseVisualStyleBackColor = False
        '
        'SPLabel3
        '
        Me.SPLabel3.AutoSize = True
        Me.SPLabel3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SPLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SPLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SPLabel3.Location = New System.Drawing.Point(12, 10)
        Me.SPLabel3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLabel3.Name = "SPLabel3"
        Me.SPLabel3.Size = New System.Drawing.Size(28, 16)
        Me.SPLabel3.TabIndex = 11
        Me.SPLabel3.Text = "SP3"
        '
        'SP3Value
        '
        Me.SP3Value.AutoSize = True
        Me.SP3Value.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SP3Value.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SP3Value.ForeColor = System.Drawing.Color.Green
        Me.SP3Value.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SP3Value.Location = New System.Drawing.Point(8, 31)
        Me.SP3Value.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SP3Value.Name = "SP3Value"
        Me.SP3Value.Size = New System.Drawing.Size(58, 21)
        Me.SP3Value.TabIndex = 12
        Me.SP3Value.Text = "XXX.X"
        '
        'PVLabel3
        '
        Me.PVLabel3.AutoSize = True
        Me.PVLabel3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PVLabel3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PVLabel3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVLabel3.Location = New System.Drawing.Point(267, 10)
        Me.PVLabel3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVLabel3.Name = "PVLabel3"
        Me.PVLabel3.Size = New System.Drawing.Size(29, 16)
        Me.PVLabel3.TabIndex = 14
        Me.PVLabel3.Text = "PV3"
        '
        'PVValue3
        '
        Me.PVValue3.AutoSize = True
        Me.PVValue3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVValue3.ForeColor = System.Drawing.Color.Navy
        Me.PVValue3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PVValue3.Location = New System.Drawing.Point(266, 33)
        Me.PVValue3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVValue3.Name = "PVValue3"
        Me.PVValue3.Size = New System.Drawing.Size(80, 21)
        Me.PVValue3.TabIndex = 15
        Me.PVValue3.Text = "XXXX.XX"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Panel5.Controls.Add(Me.SPBtn2)
        Me.Panel5.Controls.Add(Me.SPLabel2)
        Me.Panel5.Controls.Add(Me.SP2Value)
        Me.Panel5.Controls.Add(Me.PVLabel2)
        Me.Panel5.Controls.Add(Me.PVValue2)
        Me.Panel5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Panel5.Location = New System.Drawing.Point(13, 113)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(357, 70)
        Me.Panel5.TabIndex = 450
        '
        'SPBtn2
        '
        Me.SPBtn2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SPBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPBtn2.Location = New System.Drawing.Point(127, 6)
        Me.SPBtn2.Margin = New System.Windows.Forms.Padding(2)
        Me.SPBtn2.Name = "SPBtn2"
        Me.SPBtn2.Size = New System.Drawing.Size(96, 55)
        Me.SPBtn2.TabIndex = 8
        Me.SPBtn2.Text = "Change Setpoint"
        Me.SPBtn2.UseVisualStyleBackColor = False
        '
        'SPLabel2
        '
        Me.SPLabel2.AutoSize = True
        Me.SPLabel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SPLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.SPLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPLabel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SPLabel2.Location = New System.Drawing.Point(12, 11)
        Me.SPLabel2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLabel2.Name = "SPLabel2"
        Me.SPLabel2.Size = New System.Drawing.Size(28, 16)
        Me.SPLabel2.TabIndex = 6
        Me.SPLabel2.Text = "SP2"
        '
        'SP2Value
        '
        Me.SP2Value.AutoSize = True
        Me.SP2Value.BackColor = System.Drawing.SystemColors.ControlLight
        Me.SP2Value.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SP2Value.ForeColor = System.Drawing.Color.Green
        Me.SP2Value.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SP2Value.Location = New System.Drawing.Point(8, 32)
        Me.SP2Value.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SP2Value.Name = "SP2Value"
        Me.SP2Value.Size = New System.Drawing.Size(58, 21)
        Me.SP2Value.TabIndex = 7
        Me.SP2Value.Text = "XXX.X"
        '
        'PVLabel2
        '
        Me.PVLabel2.AutoSize = True
        Me.PVLabel2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PVLabel2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PVLabel2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVLabel2.Location = New System.Drawing.Point(267, 11)
        Me.PVLabel2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVLabel2.Name = "PVLabel2"
        Me.PVLabel2.Size = New System.Drawing.Size(29, 16)
        Me.PVLabel2.TabIndex = 9
        Me.PVLabel2.Text = "PV2"
        '
        'PVValue2
        '
        Me.PVValue2.AutoSize = True
        Me.PVValue2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PVValue2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVValue2.ForeColor = System.Drawing.Color.Navy
        Me.PVValue2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PVValue2.Location = New System.Drawing.Point(266, 30)
        Me.PVValue2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVValue2.Name = "PVValue2"
        Me.PVValue2.Size = New System.Drawing.Size(80, 21)
        Me.PVValue2.TabIndex = 10
        Me.PVValue2.Text = "XXXX.XX"
        '
        'DigitalInPanel
        '
        Me.DigitalInPanel.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.DigitalInPanel.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        Me.DigitalInPanel.AccentBorderWidth = 4
        Me.DigitalInPanel.BackColor = System.Drawing.Color.White
        Me.DigitalInPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.DigitalInPanel.BorderWidth = 1
        Me.DigitalInPanel.CollapseButtonColor = System.Drawing.Color.White
        Me.DigitalInPanel.Controls.Add(Me.DigitalIn4)
        Me.DigitalInPanel.Controls.Add(Me.DigitalIn1)
        Me.DigitalInPanel.Controls.Add(Me.DigitalIn2)
        Me.DigitalInPanel.Controls.Add(Me.DigitalIn3)
        Me.DigitalInPanel.CornerRadius = 12
        Me.DigitalInPanel.ExpandedHeight = 100
        Me.DigitalInPanel.Location = New System.Drawing.Point(413, 478)
        Me.DigitalInPanel.Name = "DigitalInPanel"
        Me.DigitalInPanel.Padding = New System.Windows.Forms.Padding(5, 30, 5, 5)
        Me.DigitalInPanel.ShowAccentBorder = False
        Me.DigitalInPanel.ShowSparkline = True
        Me.DigitalInPanel.ShowTitleBar = True
        Me.DigitalInPanel.ShowTitleIcon = False
        Me.DigitalInPanel.Size = New System.Drawing.Size(380, 77)
        Me.DigitalInPanel.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.DigitalInPanel.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.DigitalInPanel.SparklineFillEnabled = False
        Me.DigitalInPanel.SparklineHeight = 24
        Me.DigitalInPanel.SparklineLineWidth = 1.5!
        Me.DigitalInPanel.SparklineMaxPoints = 30
        Me.DigitalInPanel.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        Me.DigitalInPanel.SparklineRightMargin = 25
        Me.DigitalInPanel.SparklineWidth = 80
        Me.DigitalInPanel.TabIndex = 526
        Me.DigitalInPanel.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.DigitalInPanel.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.DigitalInPanel.TitleBarHeight = 25
        Me.DigitalInPanel.TitleBarPadding = 10
        Me.DigitalInPanel.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.DigitalInPanel.TitleIcon = "None"
        Me.DigitalInPanel.TitleIconColor = System.Drawing.Color.White
        Me.DigitalInPanel.TitleIconSize = 18
        Me.DigitalInPanel.TitleIconStyle = RoundedPanel.TitleIconType.None
        Me.DigitalInPanel.TitleText = "Digital Inputs"
        Me.DigitalInPanel.TitleTextColor = System.Drawing.Color.White
        '
        'DigitalIn4
        '
        Me.DigitalIn4.AutoSize = True
        Me.DigitalIn4.BackColor = System.Drawing.Color.White
        Me.DigitalIn4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitalIn4.ForeColor = System.Drawing.Color.Green
        Me.DigitalIn4.Location = New System.Drawing.Point(306, 38)
        Me.DigitalIn4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DigitalIn4.Name = "DigitalIn4"
        Me.DigitalIn4.Size = New System.Drawing.Size(65, 15)
        Me.DigitalIn4.TabIndex = 484
        Me.DigitalIn4.Text = "D4 In: High"
        '
        'DigitalIn1
        '
        Me.DigitalIn1.AutoSize = True
        Me.DigitalIn1.BackColor = System.Drawing.Color.White
        Me.DigitalIn1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitalIn1.ForeColor = System.Drawing.Color.Green
        Me.DigitalIn1.Location = New System.Drawing.Point(7, 38)
        Me.DigitalIn1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DigitalIn1.Name = "DigitalIn1"
        Me.DigitalIn1.Size = New System.Drawing.Size(64, 15)
        Me.DigitalIn1.TabIndex = 481
        Me.DigitalIn1.Text = "D1 In: High"
        '
        'DigitalIn2
        '
        Me.DigitalIn2.AutoSize = True
        Me.DigitalIn2.BackColor = System.Drawing.Color.White
        Me.DigitalIn2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitalIn2.ForeColor = System.Drawing.Color.Green
        Me.DigitalIn2.Location = New System.Drawing.Point(106, 38)
        Me.DigitalIn2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DigitalIn2.Name = "DigitalIn2"
        Me.DigitalIn2.Size = New System.Drawing.Size(65, 15)
        Me.DigitalIn2.TabIndex = 482
        Me.DigitalIn2.Text = "D2 In: High"
        '
        'DigitalIn3
        '
        Me.DigitalIn3.AutoSize = True
        Me.DigitalIn3.BackColor = System.Drawing.Color.White
        Me.DigitalIn3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitalIn3.ForeColor = System.Drawing.Color.Green
        Me.DigitalIn3.Location = New System.Drawing.Point(206, 38)
        Me.DigitalIn3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DigitalIn3.Name = "DigitalIn3"
        Me.DigitalIn3.Size = New System.Drawing.Size(65, 15)
        Me.DigitalIn3.TabIndex = 483
        Me.DigitalIn3.Text = "D3 In: High"
        '
        'RightPanel
        '
        Me.RightPanel.Controls.Add(Me.LimitPanel)
        Me.RightPanel.Controls.Add(Me.ZonePanel4)
        Me.RightPanel.Controls.Add(Me.ZonePanel3)
        Me.RightPanel.Controls.Add(Me.ZonePanel2)
        Me.RightPanel.Controls.Add(Me.ZonePanel1)
        Me.RightPanel.Controls.Add(Me.BatchGrpBx)
        Me.RightPanel.Controls.Add(Me.SWVersionLbl)
        Me.RightPanel.Controls.Add(Me.SWRevisionLbl)
        Me.RightPanel.Location = New System.Drawing.Point(1533, 77)
        Me.RightPanel.Name = "RightPanel"
        Me.RightPanel.Size = New System.Drawing.Size(256, 834)
        Me.RightPanel.TabIndex = 526
        '
        'LimitPanel
        '
        Me.LimitPanel.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LimitPanel.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        Me.LimitPanel.AccentBorderWidth = 4
        Me.LimitPanel.BackColor = System.Drawing.Color.White
        Me.LimitPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.LimitPanel.BorderWidth = 1
        Me.LimitPanel.CollapseButtonColor = System.Drawing.Color.White
        Me.LimitPanel.Controls.Add(Me.Limit1Lbl)
        Me.LimitPanel.Controls.Add(Me.LimitValue1)
        Me.LimitPanel.Controls.Add(Me.Limit2Lbl)
        Me.LimitPanel.Controls.Add(Me.LimitValue2)
        Me.LimitPanel.CornerRadius = 10
        Me.LimitPanel.ExpandedHeight = 100
        Me.LimitPanel.Location = New System.Drawing.Point(12, 617)
        Me.LimitPanel.Name = "LimitPanel"
        Me.LimitPanel.Padding = New System.Windows.Forms.Padding(9, 45, 5, 5)
        Me.LimitPanel.ShowAccentBorder = True
        Me.LimitPanel.ShowSparkline = True
        Me.LimitPanel.ShowTitleBar = True
        Me.LimitPanel.ShowTitleIcon = True
        Me.LimitPanel.Size = New System.Drawing.Size(240, 79)
        Me.LimitPanel.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.LimitPanel.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.LimitPanel.SparklineFillEnabled = True
        Me.LimitPanel.SparklineHeight = 24
        Me.LimitPanel.SparklineLineWidth = 1.5!
        Me.LimitPanel.SparklineMaxPoints = 30
        Me.LimitPanel.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        Me.LimitPanel.SparklineRightMargin = 25
        Me.LimitPanel.SparklineWidth = 80
        Me.LimitPanel.TabIndex = 445
        Me.LimitPanel.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.LimitPanel.TitleBarColor = System.Drawing.Color.White
        Me.LimitPanel.TitleBarHeight = 40
        Me.LimitPanel.TitleBarPadding = 10
        Me.LimitPanel.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LimitPanel.TitleIcon = "Alert"
        Me.LimitPanel.TitleIconColor = System.Drawing.Color.DarkOrange
        Me.LimitPanel.TitleIconSize = 18
        Me.LimitPanel.TitleIconStyle = RoundedPanel.TitleIconType.Alert
        Me.LimitPanel.TitleText = "Limit"
        Me.LimitPanel.TitleTextColor = System.Drawing.Color.DarkOrange
        '
        'Limit1Lbl
        '
        Me.Limit1Lbl.BackColor = System.Drawing.Color.White
        Me.Limit1Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Limit1Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Limit1Lbl.Location = New System.Drawing.Point(43, 35)
        Me.Limit1Lbl.Name = "Limit1Lbl"
        Me.Limit1Lbl.Size = New System.Drawing.Size(110, 16)
        Me.Limit1Lbl.TabIndex = 414
        Me.Limit1Lbl.Text = "Limit 1 Over Temp"
        Me.Limit1Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LimitValue1
        '
        Me.LimitValue1.AutoSize = True
        Me.LimitValue1.BackColor = System.Drawing.Color.White
        Me.LimitValue1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitValue1.ForeColor = System.Drawing.Color.Green
        Me.LimitValue1.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LimitValue1.Location = New System.Drawing.Point(174, 35)
        Me.LimitValue1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LimitValue1.Name = "LimitValue1"
        Me.LimitValue1.Size = New System.Drawing.Size(42, 16)
        Me.LimitValue1.TabIndex = 410
        Me.LimitValue1.Text = "XXX.X"
        Me.LimitValue1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Limit2Lbl
        '
        Me.Limit2Lbl.BackColor = System.Drawing.Color.White
        Me.Limit2Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Limit2Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Limit2Lbl.Location = New System.Drawing.Point(43, 57)
        Me.Limit2Lbl.Margin = New System.Windows.Forms.Padding(0)
        Me.Limit2Lbl.Name = "Limit2Lbl"
        Me.Limit2Lbl.Size = New System.Drawing.Size(110, 16)
        Me.Limit2Lbl.TabIndex = 415
        Me.Limit2Lbl.Text = "Limit 2 Over Temp"
        Me.Limit2Lbl.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'LimitValue2
        '
        Me.LimitValue2.AutoSize = True
        Me.LimitValue2.BackColor = System.Drawing.Color.White
        Me.LimitValue2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitValue2.ForeColor = System.Drawing.Color.Green
        Me.LimitValue2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LimitValue2.Location = New System.Drawing.Point(174, 57)
        Me.LimitValue2.Margin = New System.Windows.Forms.Padding(0)
        Me.LimitValue2.Name = "LimitValue2"
        Me.LimitValue2.Size = New System.Drawing.Size(42, 16)
        Me.LimitValue2.TabIndex = 411
        Me.LimitValue2.Text = "XXX.X"
        Me.LimitValue2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZonePanel4
        '
        Me.ZonePanel4.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ZonePanel4.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        Me.ZonePanel4.AccentBorderWidth = 4
        Me.ZonePanel4.BackColor = System.Drawing.Color.White
        Me.ZonePanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.ZonePanel4.BorderWidth = 1
        Me.ZonePanel4.CollapseButtonColor = System.Drawing.Color.White
        Me.ZonePanel4.Controls.Add(Me.Zone4Lbl)
        Me.ZonePanel4.Controls.Add(Me.ZoneValue4)
        Me.ZonePanel4.Controls.Add(Me.PIDHeatValue4)
        Me.ZonePanel4.Controls.Add(Me.PIDCoolValue4)
        Me.ZonePanel4.Controls.Add(Me.PIDCoolLbl4)
        Me.ZonePanel4.Controls.Add(Me.PIDHeatLbl4)
        Me.ZonePanel4.Controls.Add(Me.SPLbl4)
        Me.ZonePanel4.Controls.Add(Me.SPValue4)
        Me.ZonePanel4.Controls.Add(Me.CurSPLbl4)
        Me.ZonePanel4.Controls.Add(Me.CurSPValue4)
        Me.ZonePanel4.CornerRadius = 10
        Me.ZonePanel4.ExpandedHeight = 100
        Me.ZonePanel4.Location = New System.Drawing.Point(12, 475)
        Me.ZonePanel4.Name = "ZonePanel4"
        Me.ZonePanel4.Padding = New System.Windows.Forms.Padding(9, 45, 5, 5)
        Me.ZonePanel4.ShowAccentBorder = True
        Me.ZonePanel4.ShowSparkline = True
        Me.ZonePanel4.ShowTitleBar = True
        Me.ZonePanel4.ShowTitleIcon = True
        Me.ZonePanel4.Size = New System.Drawing.Size(240, 136)
        Me.ZonePanel4.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ZonePanel4.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ZonePanel4.SparklineFillEnabled = True
        Me.ZonePanel4.SparklineHeight = 24
        Me.ZonePanel4.SparklineLineWidth = 1.5!
        Me.ZonePanel4.SparklineMaxPoints = 30
        Me.ZonePanel4.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        Me.ZonePanel4.SparklineRightMargin = 25
        Me.ZonePanel4.SparklineWidth = 80
        Me.ZonePanel4.TabIndex = 444
        Me.ZonePanel4.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ZonePanel4.TitleBarColor = System.Drawing.Color.White
        Me.ZonePanel4.TitleBarHeight = 40
        Me.ZonePanel4.TitleBarPadding = 10
        Me.ZonePanel4.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ZonePanel4.TitleIcon = "Thermometer"
        Me.ZonePanel4.TitleIconColor = System.Drawing.Color.Red
        Me.ZonePanel4.TitleIconSize = 18
        Me.ZonePanel4.TitleIconStyle = RoundedPanel.TitleIconType.Thermometer
        Me.ZonePanel4.TitleText = "Zone 4"
        Me.ZonePanel4.TitleTextColor = System.Drawing.Color.SeaGreen
        '
        'Zone4Lbl
        '
        Me.Zone4Lbl.BackColor = System.Drawing.Color.White
        Me.Zone4Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Zone4Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone4Lbl.Location = New System.Drawing.Point(8, 30)
        Me.Zone4Lbl.Name = "Zone4Lbl"
        Me.Zone4Lbl.Size = New System.Drawing.Size(145, 16)
        Me.Zone4Lbl.TabIndex = 413
        Me.Zone4Lbl.Text = "Zone 4 Process"
        Me.Zone4Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZoneValue4
        '
        Me.ZoneValue4.AutoSize = True
        Me.ZoneValue4.BackColor = System.Drawing.Color.White
        Me.ZoneValue4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZoneValue4.ForeColor = System.Drawing.Color.Green
        Me.ZoneValue4.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ZoneValue4.Location = New System.Drawing.Point(174, 30)
        Me.ZoneValue4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ZoneValue4.Name = "ZoneValue4"
        Me.ZoneValue4.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ZoneValue4.Size = New System.Drawing.Size(47, 16)
        Me.ZoneValue4.TabIndex = 400
        Me.ZoneValue4.Text = "XXX.X"
        Me.ZoneValue4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIDHeatValue4
        '
        Me.PIDHeatValue4.AutoSize = True
        Me.PIDHeatValue4.BackColor = System.Drawing.Color.White
        Me.PIDHeatValue4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDHeatValue4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDHeatValue4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDHeatValue4.Location = New System.Drawing.Point(174, 90)
        Me.PIDHeatValue4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDHeatValue4.Name = "PIDHeatValue4"
        Me.PIDHeatValue4.Size = New System.Drawing.Size(42, 16)
        Me.PIDHeatValue4.TabIndex = 408
        Me.PIDHeatValue4.Text = "XXX.X"
        Me.PIDHeatValue4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIDCoolValue4
        '
        Me.PIDCoolValue4.AutoSize = True
        Me.PIDCoolValue4.BackColor = System.Drawing.Color.White
        Me.PIDCoolValue4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDCoolValue4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDCoolValue4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDCoolValue4.Location = New System.Drawing.Point(174, 110)
        Me.PIDCoolValue4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDCoolValue4.Name = "PIDCoolValue4"
        Me.PIDCoolValue4.Size = New System.Drawing.Size(42, 16)
        Me.PIDCoolValue4.TabIndex = 409
        Me.PIDCoolValue4.Text = "XXX.X"
        Me.PIDCoolValue4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIDCoolLbl4
        '
        Me.PIDCoolLbl4.BackColor = System.Drawing.Color.White
        Me.PIDCoolLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDCoolLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDCoolLbl4.Location = New System.Drawing.Point(8, 110)
        Me.PIDCoolLbl4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDCoolLbl4.Name = "PIDCoolLbl4"
        Me.PIDCoolLbl4.Size = New System.Drawing.Size(145, 16)
        Me.PIDCoolLbl4.TabIndex = 421
        Me.PIDCoolLbl4.Text = "PID 4 Cool PWR"
        Me.PIDCoolLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PIDHeatLbl4
        '
        Me.PIDHeatLbl4.BackColor = System.Drawing.Color.White
        Me.PIDHeatLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDHeatLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDHeatLbl4.Location = New System.Drawing.Point(8, 90)
        Me.PIDHeatLbl4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDHeatLbl4.Name = "PIDHeatLbl4"
        Me.PIDHeatLbl4.Size = New System.Drawing.Size(145, 16)
        Me.PIDHeatLbl4.TabIndex = 423
        Me.PIDHeatLbl4.Text = "PID 4 Heat PWR"
        Me.PIDHeatLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SPLbl4
        '
        Me.SPLbl4.BackColor = System.Drawing.Color.White
        Me.SPLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPLbl4.Location = New System.Drawing.Point(8, 70)
        Me.SPLbl4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SPLbl4.Name = "SPLbl4"
        Me.SPLbl4.Size = New System.Drawing.Size(145, 16)
        Me.SPLbl4.TabIndex = 427
        Me.SPLbl4.Text = "PID 4 Target SP"
        Me.SPLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SPValue4
        '
        Me.SPValue4.AutoSize = True
        Me.SPValue4.BackColor = System.Drawing.Color.White
        Me.SPValue4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPValue4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPValue4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SPValue4.Location = New System.Drawing.Point(174, 70)
        Me.SPValue4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SPValue4.Name = "SPValue4"
        Me.SPValue4.Size = New System.Drawing.Size(42, 16)
        Me.SPValue4.TabIndex = 431
        Me.SPValue4.Text = "XXX.X"
        Me.SPValue4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CurSPLbl4
        '
        Me.CurSPLbl4.BackColor = System.Drawing.Color.White
        Me.CurSPLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurSPLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CurSPLbl4.Location = New System.Drawing.Point(8, 50)
        Me.CurSPLbl4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CurSPLbl4.Name = "CurSPLbl4"
        Me.CurSPLbl4.Size = New System.Drawing.Size(145, 16)
        Me.CurSPLbl4.TabIndex = 440
        Me.CurSPLbl4.Text = "PID 4 Current SP"
        Me.CurSPLbl4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CurSPValue4
        '
        Me.CurSPValue4.AutoSize = True
        Me.CurSPValue4.BackColor = System.Drawing.Color.White
        Me.CurSPValue4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurSPValue4.ForeColor = System.Drawing.Color.DarkViolet
        Me.CurSPValue4.Location = New System.Drawing.Point(174, 50)
        Me.CurSPValue4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CurSPValue4.Name = "CurSPValue4"
        Me.CurSPValue4.Size = New System.Drawing.Size(42, 16)
        Me.CurSPValue4.TabIndex = 441
        Me.CurSPValue4.Text = "XXX.X"
        Me.CurSPValue4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ZonePanel3
        '
        Me.ZonePanel3.AccentBorderColor = System.Drawing.Color.Purple
        Me.ZonePanel3.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        Me.ZonePanel3.AccentBorderWidth = 4
        Me.ZonePanel3.BackColor = System.Drawing.Color.White
        Me.ZonePanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.ZonePanel3.BorderWidth = 1
        Me.ZonePanel3.CollapseButtonColor = System.Drawing.Color.White
        Me.ZonePanel3.Controls.Add(Me.Zone3Lbl)
        Me.ZonePanel3.Controls.Add(Me.ZoneValue3)
        Me.ZonePanel3.Controls.Add(Me.SPValue3)
        Me.ZonePanel3.Controls.Add(Me.CurSPValue3)
        Me.ZonePanel3.Controls.Add(Me.CurSPLbl3)
        Me.ZonePanel3.Controls.Add(Me.SPLbl3)
        Me.ZonePanel3.Controls.Add(Me.PIDHeatLbl3)
        Me.ZonePanel3.Controls.Add(Me.PIDHeatValue3)
        Me.ZonePanel3.Controls.Add(Me.PIDCoolValue3)
        Me.ZonePanel3.Controls.Add(Me.PIDCoolLbl3)
        Me.ZonePanel3.CornerRadius = 12
        Me.ZonePanel3.ExpandedHeight = 100
        Me.ZonePanel3.Location = New System.Drawing.Point(12, 333)
        Me.ZonePanel3.Name = "ZonePanel3"
        Me.ZonePanel3.Padding = New System.Windows.Forms.Padding(9, 30, 5, 5)
        Me.ZonePanel3.ShowAccentBorder = True
        Me.ZonePanel3.ShowSparkline = True
        Me.ZonePanel3.ShowTitleBar = True
        Me.ZonePanel3.ShowTitleIcon = True
        Me.ZonePanel3.Size = New System.Drawing.Size(240, 136)
        Me.ZonePanel3.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ZonePanel3.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ZonePanel3.SparklineFillEnabled = True
        Me.ZonePanel3.SparklineHeight = 24
        Me.ZonePanel3.SparklineLineWidth = 1.5!
        Me.ZonePanel3.SparklineMaxPoints = 30
        Me.ZonePanel3.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        Me.ZonePanel3.SparklineRightMargin = 25
        Me.ZonePanel3.SparklineWidth = 80
        Me.ZonePanel3.TabIndex = 2
        Me.ZonePanel3.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.ZonePanel3.TitleBarColor = System.Drawing.Color.White
        Me.ZonePanel3.TitleBarHeight = 25
        Me.ZonePanel3.TitleBarPadding = 10
        Me.ZonePanel3.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ZonePanel3.TitleIcon = "Thermometer"
        Me.ZonePanel3.TitleIconColor = System.Drawing.Color.Red
        Me.ZonePanel3.TitleIconSize = 18
        Me.ZonePanel3.TitleIconStyle = RoundedPanel.TitleIconType.Thermometer
        Me.ZonePanel3.TitleText = "Zone 3"
        Me.ZonePanel3.TitleTextColor = System.Drawing.Color.DarkViolet
        '
        'Zone3Lbl
        '
        Me.Zone3Lbl.BackColor = System.Drawing.Color.White
        Me.Zone3Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Zone3Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone3Lbl.Location = New System.Drawing.Point(8, 30)
        Me.Zone3Lbl.Name = "Zone3Lbl"
        Me.Zone3Lbl.Size = New System.Drawing.Size(145, 16)
        Me.Zone3Lbl.TabIndex = 412
        Me.Zone3Lbl.Text = "PID 3 Process"
        Me.Zone3Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ZoneValue3
        '
        Me.ZoneValue3.AutoSize = True
        Me.ZoneValue3.BackColor = System.Drawing.Color.White
        Me.ZoneValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ZoneValue3.ForeColor = System.Drawing.Color.Green
        Me.ZoneValue3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ZoneValue3.Location = New System.Drawing.Point(174, 30)
        Me.ZoneValue3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ZoneValue3.Name = "ZoneValue3"
        Me.ZoneValue3.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.ZoneValue3.Size = New System.Drawing.Size(47, 16)
        Me.ZoneValue3.TabIndex = 399
        Me.ZoneValue3.Text = "XXX.X"
        Me.ZoneValue3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SPValue3
        '
        Me.SPValue3.AutoSize = True
        Me.SPValue3.BackColor = System.Drawing.Color.White
        Me.SPValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPValue3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPValue3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SPValue3.Location = New System.Drawing.Point(174, 70)
        Me.SPValue3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SPValue3.Name = "SPValue3"
        Me.SPValue3.Size = New System.Drawing.Size(42, 16)
        Me.SPValue3.TabIndex = 430
        Me.SPValue3.Text = "XXX.X"
        Me.SPValue3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CurSPValue3
        '
        Me.CurSPValue3.AutoSize = True
        Me.CurSPValue3.BackColor = System.Drawing.Color.White
        Me.CurSPValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurSPValue3.ForeColor = System.Drawing.Color.Maroon
        Me.CurSPValue3.Location = New System.Drawing.Point(174, 50)
        Me.CurSPValue3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CurSPValue3.Name = "CurSPValue3"
        Me.CurSPValue3.Size = New System.Drawing.Size(42, 16)
        Me.CurSPValue3.TabIndex = 443
        Me.CurSPValue3.Text = "XXX.X"
        Me.CurSPValue3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CurSPLbl3
        '
        Me.CurSPLbl3.BackColor = System.Drawing.Color.White
        Me.CurSPLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurSPLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CurSPLbl3.Location = New System.Drawing.Point(8, 50)
        Me.CurSPLbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CurSPLbl3.Name = "CurSPLbl3"
        Me.CurSPLbl3.Size = New System.Drawing.Size(145, 16)
        Me.CurSPLbl3.TabIndex = 442
        Me.CurSPLbl3.Text = "PID 3 Current SP"
        Me.CurSPLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SPLbl3
        '
        Me.SPLbl3.BackColor = System.Drawing.Color.White
        Me.SPLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SPLbl3.Location = New System.Drawing.Point(8, 70)
        Me.SPLbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SPLbl3.Name = "SPLbl3"
        Me.SPLbl3.Size = New System.Drawing.Size(145, 16)
        Me.SPLbl3.TabIndex = 426
        Me.SPLbl3.Text = "PID 3 Target SP"
        Me.SPLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PIDHeatLbl3
        '
        Me.PIDHeatLbl3.BackColor = System.Drawing.Color.White
        Me.PIDHeatLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDHeatLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDHeatLbl3.Location = New System.Drawing.Point(8, 90)
        Me.PIDHeatLbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDHeatLbl3.Name = "PIDHeatLbl3"
        Me.PIDHeatLbl3.Size = New System.Drawing.Size(145, 16)
        Me.PIDHeatLbl3.TabIndex = 422
        Me.PIDHeatLbl3.Text = "PID 3 Heat PWR"
        Me.PIDHeatLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'PIDHeatValue3
        '
        Me.PIDHeatValue3.AutoSize = True
        Me.PIDHeatValue3.BackColor = System.Drawing.Color.White
        Me.PIDHeatValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDHeatValue3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDHeatValue3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDHeatValue3.Location = New System.Drawing.Point(175, 90)
        Me.PIDHeatValue3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDHeatValue3.Name = "PIDHeatValue3"
        Me.PIDHeatValue3.Size = New System.Drawing.Size(42, 16)
        Me.PIDHeatValue3.TabIndex = 406
        Me.PIDHeatValue3.Text = "XXX.X"
        Me.PIDHeatValue3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIDCoolValue3
        '
        Me.PIDCoolValue3.AutoSize = True
        Me.PIDCoolValue3.BackColor = System.Drawing.Color.White
        Me.PIDCoolValue3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDCoolValue3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDCoolValue3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDCoolValue3.Location = New System.Drawing.Point(175, 110)
        Me.PIDCoolValue3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDCoolValue3.Name = "PIDCoolValue3"
        Me.PIDCoolValue3.Size = New System.Drawing.Size(42, 16)
        Me.PIDCoolValue3.TabIndex = 407
        Me.PIDCoolValue3.Text = "XXX.X"
        Me.PIDCoolValue3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PIDCoolLbl3
        '
        Me.PIDCoolLbl3.BackColor = System.Drawing.Color.White
        Me.PIDCoolLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PIDCoolLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PIDCoolLbl3.Location = New System.Drawing.Point(8, 110)
        Me.PIDCoolLbl3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.PIDCoolLbl3.Name = "PIDCoolLbl3"
        Me.PIDCoolLbl3.Size = New System.Drawing.Size(145, 16)
        Me.PIDCoolLbl3.TabIndex = 420
        Me.PIDCoolLbl3.Text = "PID 3  Cool PWR"
        Me.PIDCoolLbl3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ZonePanel2
        '
        Me.ZonePanel2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.ZonePanel2.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        Me.ZonePanel2.AccentBorderWidth = 4
        Me.ZonePanel2.BackColor = System.Drawing.Color.White
        Me.ZonePanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.ZonePanel2.BorderWidth = 1
        Me.ZonePanel2.CollapseButtonColor = System.Drawing.Color.White
        Me.ZonePanel2.Controls.Add(Me.Zone2Lbl)
        Me.ZonePanel2.Controls.Add(Me.ZoneValue2)
        Me.ZonePanel2.Controls.Add(Me.CurSPLbl2)
        Me.ZonePanel2.Controls.Add(Me.SPValue2)
        Me.ZonePanel2.Controls.Add(Me.CurSPValue2)
        Me.ZonePanel2.Controls.Add(Me.SPLbl2)
        Me.ZonePanel2.Controls.Add(Me.CascadeInner2)
        Me.ZonePanel2.Controls.Add(Me.CascadeInnerValueLbl2)
        Me.ZonePanel2.Controls.Add(Me.PIDHeatLbl2)
        Me.ZonePanel2.Controls.Add(Me.PIDHeatValue2)
        Me.ZonePanel2.Controls.Add(Me.PIDCoolValue2)
        Me.ZonePanel2.Controls.Add(Me.PIDCoolLbl2)
        Me.ZonePanel2.CornerRadius = 12
        Me.ZonePanel2.ExpandedHeight = 100
        Me.ZonePanel2.Location = New System.Drawing.Point(12, 170)
        Me.ZonePanel2.Name = "ZonePanel2"
        Me.ZonePanel2.Padding = New System.Windows.Forms.Padding(9, 30, 5, 5)
        Me.ZonePanel2.ShowAccentBorder = True
        Me.ZonePanel2.ShowSparkline = True
        Me.ZonePanel2.ShowTitleBar = True
        Me.ZonePanel2.ShowTitleIcon = True
        Me.ZonePanel2.Size = New System.Drawing.Size(240, 157)
        Me.ZonePanel2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
    End Sub

End Class
