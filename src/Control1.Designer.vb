Partial Class Control1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Control1))
        SPBtn2 = New Button()
        Off2Btn = New Button()
        Manual2Btn = New Button()
        Auto2Btn = New Button()
        Power2 = New Label()
        Cmode2Label = New Label()
        ClosedLoopSP2 = New Label()
        PV2 = New Label()
        ControlModeLbl2 = New Label()
        HeatPwrLbl2 = New Label()
        Loop2Temp = New Label()
        SPBtn1 = New Button()
        Manual1Btn = New Button()
        Off1Btn = New Button()
        Auto1Btn = New Button()
        Power1 = New Label()
        Cmode1Label = New Label()
        ControlModeLbl1 = New Label()
        PV1 = New Label()
        HeatPwrLbl1 = New Label()
        Loop1Temp = New Label()
        ReturnBtn = New Button()
        MonitorLbl1 = New Label()
        Monitor1 = New Label()
        ControlGrpBx2 = New RoundedPanel()
        RampRateBtn2 = New Button()
        RampRateLbl2 = New Label()
        RampScaleCmboBx2 = New ComboBox()
        RampScaleLbl2 = New Label()
        RampActionCmboBx2 = New ComboBox()
        RampLbl2 = New Label()
        SingleSPCkBx2 = New CheckBox()
        PowerSP2 = New Label()
        Monitor2 = New Label()
        MonitorLbl2 = New Label()
        CoolPwrLbl2 = New Label()
        CoolPower2 = New Label()
        ControlGrpBx1 = New RoundedPanel()
        RampRateBtn1 = New Button()
        RampRateLbl1 = New Label()
        RampScaleCmboBx1 = New ComboBox()
        RampScaleLbl1 = New Label()
        RampActionCmboBx1 = New ComboBox()
        RampLbl1 = New Label()
        PowerSP1 = New Label()
        ClosedLoopSP1 = New Label()
        SingleSPCkBx1 = New CheckBox()
        CoolPwrLbl1 = New Label()
        CoolPower1 = New Label()
        ControlGrpBx3 = New RoundedPanel()
        RampRateBtn3 = New Button()
        RampRateLbl3 = New Label()
        RampScaleCmboBx3 = New ComboBox()
        Label7 = New Label()
        RampActionCmboBx3 = New ComboBox()
        RampLbl3 = New Label()
        PowerSP3 = New Label()
        CoolPwrLbl3 = New Label()
        CoolPower3 = New Label()
        SPBtn3 = New Button()
        Loop3Temp = New Label()
        HeatPwrLbl3 = New Label()
        ClosedLoopSP3 = New Label()
        Auto3Btn = New Button()
        CMode3Label = New Label()
        Manual3Btn = New Button()
        OffBtn3 = New Button()
        ControlModeLbl3 = New Label()
        PV3 = New Label()
        Power3 = New Label()
        ControlGrpBx4 = New RoundedPanel()
        RampRateBtn4 = New Button()
        RampRateLbl4 = New Label()
        RampScaleCmboBx4 = New ComboBox()
        Label10 = New Label()
        RampActionCmboBx4 = New ComboBox()
        RampLbl4 = New Label()
        PowerSP4 = New Label()
        CoolPwrLbl4 = New Label()
        CoolPower4 = New Label()
        SPBtn4 = New Button()
        Loop4Temp = New Label()
        HeatPwrLbl4 = New Label()
        ClosedLoopSP4 = New Label()
        Auto4Btn = New Button()
        CMode4Label = New Label()
        Manual4Btn = New Button()
        OffBtn4 = New Button()
        ControlModeLbl4 = New Label()
        PV4 = New Label()
        Power4 = New Label()
        ControlTabControl = New TabControl()
        TabLoop1 = New TabPage()
        TabLoop2 = New TabPage()
        TabLoop3 = New TabPage()
        TabLoop4 = New TabPage()
        ControlGrpBx2.SuspendLayout()
        ControlGrpBx1.SuspendLayout()
        ControlGrpBx3.SuspendLayout()
        ControlGrpBx4.SuspendLayout()
        ControlTabControl.SuspendLayout()
        TabLoop1.SuspendLayout()
        TabLoop2.SuspendLayout()
        TabLoop3.SuspendLayout()
        TabLoop4.SuspendLayout()
        SuspendLayout()
        ' 
        ' SPBtn2
        ' 
        SPBtn2.BackColor = Color.White
        SPBtn2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPBtn2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn2.Location = New Point(64, 58)
        SPBtn2.Margin = New Padding(4)
        SPBtn2.Name = "SPBtn2"
        SPBtn2.Size = New Size(152, 64)
        SPBtn2.TabIndex = 211
        SPBtn2.Text = "Setpoint"
        SPBtn2.UseVisualStyleBackColor = False
        ' 
        ' Off2Btn
        ' 
        Off2Btn.BackColor = Color.White
        Off2Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Off2Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Off2Btn.Location = New Point(334, 270)
        Off2Btn.Margin = New Padding(4)
        Off2Btn.Name = "Off2Btn"
        Off2Btn.Size = New Size(152, 64)
        Off2Btn.TabIndex = 209
        Off2Btn.Text = "OFF"
        Off2Btn.UseVisualStyleBackColor = False
        ' 
        ' Manual2Btn
        ' 
        Manual2Btn.BackColor = Color.White
        Manual2Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Manual2Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Manual2Btn.Location = New Point(174, 270)
        Manual2Btn.Margin = New Padding(4)
        Manual2Btn.Name = "Manual2Btn"
        Manual2Btn.Size = New Size(152, 64)
        Manual2Btn.TabIndex = 209
        Manual2Btn.Text = "MANUAL"
        Manual2Btn.UseVisualStyleBackColor = False
        ' 
        ' Auto2Btn
        ' 
        Auto2Btn.BackColor = Color.White
        Auto2Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Auto2Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Auto2Btn.Location = New Point(14, 270)
        Auto2Btn.Margin = New Padding(4)
        Auto2Btn.Name = "Auto2Btn"
        Auto2Btn.Size = New Size(152, 64)
        Auto2Btn.TabIndex = 209
        Auto2Btn.Text = "AUTO"
        Auto2Btn.UseVisualStyleBackColor = False
        ' 
        ' Power2
        ' 
        Power2.AutoSize = True
        Power2.BackColor = Color.White
        Power2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Power2.ForeColor = Color.OrangeRed
        Power2.Location = New Point(252, 177)
        Power2.Margin = New Padding(4, 0, 4, 0)
        Power2.Name = "Power2"
        Power2.Size = New Size(82, 28)
        Power2.TabIndex = 205
        Power2.Text = "XXXXX"
        ' 
        ' Cmode2Label
        ' 
        Cmode2Label.AutoSize = True
        Cmode2Label.BackColor = Color.White
        Cmode2Label.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Cmode2Label.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Cmode2Label.Location = New Point(252, 352)
        Cmode2Label.Margin = New Padding(4, 0, 4, 0)
        Cmode2Label.Name = "Cmode2Label"
        Cmode2Label.Size = New Size(63, 28)
        Cmode2Label.TabIndex = 205
        Cmode2Label.Text = "Error"
        Cmode2Label.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ClosedLoopSP2
        ' 
        ClosedLoopSP2.AutoSize = True
        ClosedLoopSP2.BackColor = Color.White
        ClosedLoopSP2.Font = New Font("Arial", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ClosedLoopSP2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ClosedLoopSP2.ImageAlign = ContentAlignment.MiddleRight
        ClosedLoopSP2.Location = New Point(252, 72)
        ClosedLoopSP2.Margin = New Padding(4, 0, 4, 0)
        ClosedLoopSP2.Name = "ClosedLoopSP2"
        ClosedLoopSP2.Size = New Size(80, 24)
        ClosedLoopSP2.TabIndex = 204
        ClosedLoopSP2.Text = "XXXXX"
        ClosedLoopSP2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PV2
        ' 
        PV2.AutoSize = True
        PV2.BackColor = Color.White
        PV2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PV2.ImageAlign = ContentAlignment.MiddleRight
        PV2.Location = New Point(252, 129)
        PV2.Margin = New Padding(4, 0, 4, 0)
        PV2.Name = "PV2"
        PV2.Size = New Size(110, 28)
        PV2.TabIndex = 203
        PV2.Text = "XXXXXXX"
        PV2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ControlModeLbl2
        ' 
        ControlModeLbl2.AutoSize = True
        ControlModeLbl2.BackColor = Color.White
        ControlModeLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ControlModeLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ControlModeLbl2.Location = New Point(30, 358)
        ControlModeLbl2.Margin = New Padding(4, 0, 4, 0)
        ControlModeLbl2.Name = "ControlModeLbl2"
        ControlModeLbl2.Size = New Size(124, 16)
        ControlModeLbl2.TabIndex = 177
        ControlModeLbl2.Text = "Current Control Mode"
        ControlModeLbl2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' HeatPwrLbl2
        ' 
        HeatPwrLbl2.AutoSize = True
        HeatPwrLbl2.BackColor = Color.White
        HeatPwrLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HeatPwrLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HeatPwrLbl2.Location = New Point(94, 183)
        HeatPwrLbl2.Margin = New Padding(4, 0, 4, 0)
        HeatPwrLbl2.Name = "HeatPwrLbl2"
        HeatPwrLbl2.Size = New Size(80, 16)
        HeatPwrLbl2.TabIndex = 177
        HeatPwrLbl2.Text = "Heat Power %"
        HeatPwrLbl2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Loop2Temp
        ' 
        Loop2Temp.BackColor = Color.White
        Loop2Temp.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Loop2Temp.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Loop2Temp.Location = New Point(28, 128)
        Loop2Temp.Margin = New Padding(4, 0, 4, 0)
        Loop2Temp.Name = "Loop2Temp"
        Loop2Temp.Size = New Size(186, 38)
        Loop2Temp.TabIndex = 175
        Loop2Temp.Text = "Zone 2 Temp"
        Loop2Temp.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' SPBtn1
        ' 
        SPBtn1.BackColor = Color.White
        SPBtn1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPBtn1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn1.Location = New Point(64, 58)
        SPBtn1.Margin = New Padding(4)
        SPBtn1.Name = "SPBtn1"
        SPBtn1.Size = New Size(152, 64)
        SPBtn1.TabIndex = 210
        SPBtn1.Text = "Setpoint"
        SPBtn1.UseVisualStyleBackColor = False
        ' 
        ' Manual1Btn
        ' 
        Manual1Btn.BackColor = Color.White
        Manual1Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Manual1Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Manual1Btn.Location = New Point(174, 270)
        Manual1Btn.Margin = New Padding(4)
        Manual1Btn.Name = "Manual1Btn"
        Manual1Btn.Size = New Size(152, 64)
        Manual1Btn.TabIndex = 208
        Manual1Btn.Text = "MANUAL"
        Manual1Btn.UseVisualStyleBackColor = False
        ' 
        ' Off1Btn
        ' 
        Off1Btn.BackColor = Color.White
        Off1Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Off1Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Off1Btn.Location = New Point(334, 270)
        Off1Btn.Margin = New Padding(4)
        Off1Btn.Name = "Off1Btn"
        Off1Btn.Size = New Size(152, 64)
        Off1Btn.TabIndex = 207
        Off1Btn.Text = "OFF"
        Off1Btn.UseVisualStyleBackColor = False
        ' 
        ' Auto1Btn
        ' 
        Auto1Btn.BackColor = Color.White
        Auto1Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Auto1Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Auto1Btn.Location = New Point(14, 270)
        Auto1Btn.Margin = New Padding(4)
        Auto1Btn.Name = "Auto1Btn"
        Auto1Btn.Size = New Size(152, 64)
        Auto1Btn.TabIndex = 205
        Auto1Btn.Text = "AUTO"
        Auto1Btn.UseVisualStyleBackColor = False
        ' 
        ' Power1
        ' 
        Power1.AutoSize = True
        Power1.BackColor = Color.White
        Power1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Power1.ForeColor = Color.OrangeRed
        Power1.Location = New Point(252, 177)
        Power1.Margin = New Padding(4, 0, 4, 0)
        Power1.Name = "Power1"
        Power1.Size = New Size(82, 28)
        Power1.TabIndex = 206
        Power1.Text = "XXXXX"
        ' 
        ' Cmode1Label
        ' 
        Cmode1Label.AutoSize = True
        Cmode1Label.BackColor = Color.White
        Cmode1Label.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Cmode1Label.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Cmode1Label.Location = New Point(252, 352)
        Cmode1Label.Margin = New Padding(4, 0, 4, 0)
        Cmode1Label.Name = "Cmode1Label"
        Cmode1Label.Size = New Size(63, 28)
        Cmode1Label.TabIndex = 204
        Cmode1Label.Text = "Error"
        Cmode1Label.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ControlModeLbl1
        ' 
        ControlModeLbl1.AutoSize = True
        ControlModeLbl1.BackColor = Color.White
        ControlModeLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ControlModeLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ControlModeLbl1.Location = New Point(30, 358)
        ControlModeLbl1.Margin = New Padding(4, 0, 4, 0)
        ControlModeLbl1.Name = "ControlModeLbl1"
        ControlModeLbl1.Size = New Size(124, 16)
        ControlModeLbl1.TabIndex = 176
        ControlModeLbl1.Text = "Current Control Mode"
        ControlModeLbl1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PV1
        ' 
        PV1.AutoSize = True
        PV1.BackColor = Color.White
        PV1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PV1.ImageAlign = ContentAlignment.MiddleRight
        PV1.Location = New Point(252, 123)
        PV1.Margin = New Padding(4, 0, 4, 0)
        PV1.Name = "PV1"
        PV1.Size = New Size(110, 28)
        PV1.TabIndex = 202
        PV1.Text = "XXXXXXX"
        PV1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' HeatPwrLbl1
        ' 
        HeatPwrLbl1.AutoSize = True
        HeatPwrLbl1.BackColor = Color.White
        HeatPwrLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HeatPwrLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HeatPwrLbl1.Location = New Point(94, 183)
        HeatPwrLbl1.Margin = New Padding(4, 0, 4, 0)
        HeatPwrLbl1.Name = "HeatPwrLbl1"
        HeatPwrLbl1.Size = New Size(80, 16)
        HeatPwrLbl1.TabIndex = 175
        HeatPwrLbl1.Text = "Heat Power %"
        HeatPwrLbl1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Loop1Temp
        ' 
        Loop1Temp.BackColor = Color.White
        Loop1Temp.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Loop1Temp.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Loop1Temp.Location = New Point(28, 128)
        Loop1Temp.Margin = New Padding(4, 0, 4, 0)
        Loop1Temp.Name = "Loop1Temp"
        Loop1Temp.Size = New Size(186, 38)
        Loop1Temp.TabIndex = 174
        Loop1Temp.Text = "Zone 1 Temp"
        Loop1Temp.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Arial", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(559, 547)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(183, 56)
        ReturnBtn.TabIndex = 171
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' MonitorLbl1
        ' 
        MonitorLbl1.BackColor = Color.White
        MonitorLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MonitorLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        MonitorLbl1.Location = New Point(8, 384)
        MonitorLbl1.Margin = New Padding(4, 0, 4, 0)
        MonitorLbl1.Name = "MonitorLbl1"
        MonitorLbl1.Size = New Size(232, 46)
        MonitorLbl1.TabIndex = 177
        MonitorLbl1.Text = "Secondary Loop"
        MonitorLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Monitor1
        ' 
        Monitor1.AutoSize = True
        Monitor1.BackColor = Color.White
        Monitor1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Monitor1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Monitor1.Location = New Point(252, 393)
        Monitor1.Margin = New Padding(4, 0, 4, 0)
        Monitor1.Name = "Monitor1"
        Monitor1.Size = New Size(82, 28)
        Monitor1.TabIndex = 204
        Monitor1.Text = "XXXXX"
        Monitor1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' ControlGrpBx2
        ' 
        ControlGrpBx2.AccentBorderColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx2.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        ControlGrpBx2.AccentBorderWidth = 4
        ControlGrpBx2.BackColor = Color.White
        ControlGrpBx2.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        ControlGrpBx2.BorderWidth = 2
        ControlGrpBx2.CollapseButtonColor = Color.White
        ControlGrpBx2.Controls.Add(RampRateBtn2)
        ControlGrpBx2.Controls.Add(RampRateLbl2)
        ControlGrpBx2.Controls.Add(RampScaleCmboBx2)
        ControlGrpBx2.Controls.Add(RampScaleLbl2)
        ControlGrpBx2.Controls.Add(RampActionCmboBx2)
        ControlGrpBx2.Controls.Add(RampLbl2)
        ControlGrpBx2.Controls.Add(SingleSPCkBx2)
        ControlGrpBx2.Controls.Add(PowerSP2)
        ControlGrpBx2.Controls.Add(Monitor2)
        ControlGrpBx2.Controls.Add(MonitorLbl2)
        ControlGrpBx2.Controls.Add(CoolPwrLbl2)
        ControlGrpBx2.Controls.Add(CoolPower2)
        ControlGrpBx2.Controls.Add(SPBtn2)
        ControlGrpBx2.Controls.Add(HeatPwrLbl2)
        ControlGrpBx2.Controls.Add(ControlModeLbl2)
        ControlGrpBx2.Controls.Add(ClosedLoopSP2)
        ControlGrpBx2.Controls.Add(Cmode2Label)
        ControlGrpBx2.Controls.Add(Loop2Temp)
        ControlGrpBx2.Controls.Add(Off2Btn)
        ControlGrpBx2.Controls.Add(Power2)
        ControlGrpBx2.Controls.Add(Auto2Btn)
        ControlGrpBx2.Controls.Add(PV2)
        ControlGrpBx2.Controls.Add(Manual2Btn)
        ControlGrpBx2.CornerRadius = 12
        ControlGrpBx2.Dock = DockStyle.Fill
        ControlGrpBx2.ExpandedHeight = 100
        ControlGrpBx2.Location = New Point(3, 3)
        ControlGrpBx2.Margin = New Padding(4)
        ControlGrpBx2.Name = "ControlGrpBx2"
        ControlGrpBx2.Padding = New Padding(5, 35, 5, 5)
        ControlGrpBx2.ShowAccentBorder = False
        ControlGrpBx2.ShowSparkline = False
        ControlGrpBx2.ShowTitleBar = True
        ControlGrpBx2.ShowTitleIcon = False
        ControlGrpBx2.Size = New Size(746, 494)
        ControlGrpBx2.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx2.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        ControlGrpBx2.SparklineFillEnabled = False
        ControlGrpBx2.SparklineHeight = 24
        ControlGrpBx2.SparklineLineWidth = 1.5F
        ControlGrpBx2.SparklineMaxPoints = 30
        ControlGrpBx2.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ControlGrpBx2.SparklineRightMargin = 25
        ControlGrpBx2.SparklineWidth = 80
        ControlGrpBx2.TabIndex = 214
        ControlGrpBx2.TitleAlignment = ContentAlignment.MiddleLeft
        ControlGrpBx2.TitleBarColor = Color.FromArgb(CByte(0), CByte(120), CByte(212))
        ControlGrpBx2.TitleBarHeight = 30
        ControlGrpBx2.TitleBarPadding = 10
        ControlGrpBx2.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        ControlGrpBx2.TitleIcon = "None"
        ControlGrpBx2.TitleIconColor = Color.White
        ControlGrpBx2.TitleIconSize = 18
        ControlGrpBx2.TitleIconStyle = RoundedPanel.TitleIconType.None
        ControlGrpBx2.TitleText = "Control Loop 2"
        ControlGrpBx2.TitleTextColor = Color.White
        ' 
        ' RampRateBtn2
        ' 
        RampRateBtn2.BackColor = Color.White
        RampRateBtn2.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateBtn2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateBtn2.Location = New Point(458, 352)
        RampRateBtn2.Margin = New Padding(4)
        RampRateBtn2.Name = "RampRateBtn2"
        RampRateBtn2.Size = New Size(152, 64)
        RampRateBtn2.TabIndex = 231
        RampRateBtn2.Text = "Ramp Rate"
        RampRateBtn2.UseVisualStyleBackColor = False
        ' 
        ' RampRateLbl2
        ' 
        RampRateLbl2.AutoSize = True
        RampRateLbl2.BackColor = Color.White
        RampRateLbl2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateLbl2.ImageAlign = ContentAlignment.MiddleRight
        RampRateLbl2.Location = New Point(484, 424)
        RampRateLbl2.Margin = New Padding(4, 0, 4, 0)
        RampRateLbl2.Name = "RampRateLbl2"
        RampRateLbl2.Size = New Size(73, 28)
        RampRateLbl2.TabIndex = 230
        RampRateLbl2.Text = "XX.XX"
        RampRateLbl2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RampScaleCmboBx2
        ' 
        RampScaleCmboBx2.BackColor = Color.White
        RampScaleCmboBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleCmboBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleCmboBx2.FormattingEnabled = True
        RampScaleCmboBx2.Items.AddRange(New Object() {"Hours", "Minutes", "NA"})
        RampScaleCmboBx2.Location = New Point(444, 152)
        RampScaleCmboBx2.Name = "RampScaleCmboBx2"
        RampScaleCmboBx2.Size = New Size(190, 24)
        RampScaleCmboBx2.TabIndex = 227
        ' 
        ' RampScaleLbl2
        ' 
        RampScaleLbl2.AutoSize = True
        RampScaleLbl2.BackColor = Color.White
        RampScaleLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampScaleLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleLbl2.Location = New Point(486, 128)
        RampScaleLbl2.Margin = New Padding(4, 0, 4, 0)
        RampScaleLbl2.Name = "RampScaleLbl2"
        RampScaleLbl2.Size = New Size(68, 16)
        RampScaleLbl2.TabIndex = 226
        RampScaleLbl2.Text = "Ramp Scale"
        ' 
        ' RampActionCmboBx2
        ' 
        RampActionCmboBx2.BackColor = Color.White
        RampActionCmboBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampActionCmboBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampActionCmboBx2.FormattingEnabled = True
        RampActionCmboBx2.Items.AddRange(New Object() {"Off", "Startup", "Set Point Change", "Both", "NA"})
        RampActionCmboBx2.Location = New Point(444, 72)
        RampActionCmboBx2.Name = "RampActionCmboBx2"
        RampActionCmboBx2.Size = New Size(190, 24)
        RampActionCmboBx2.TabIndex = 225
        ' 
        ' RampLbl2
        ' 
        RampLbl2.AutoSize = True
        RampLbl2.BackColor = Color.White
        RampLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampLbl2.Location = New Point(486, 48)
        RampLbl2.Margin = New Padding(4, 0, 4, 0)
        RampLbl2.Name = "RampLbl2"
        RampLbl2.Size = New Size(75, 16)
        RampLbl2.TabIndex = 224
        RampLbl2.Text = "Ramp Action"
        ' 
        ' SingleSPCkBx2
        ' 
        SingleSPCkBx2.AutoSize = True
        SingleSPCkBx2.BackColor = Color.White
        SingleSPCkBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SingleSPCkBx2.Location = New Point(40, 436)
        SingleSPCkBx2.Margin = New Padding(4)
        SingleSPCkBx2.Name = "SingleSPCkBx2"
        SingleSPCkBx2.Size = New Size(180, 23)
        SingleSPCkBx2.TabIndex = 215
        SingleSPCkBx2.Text = "Simple Setpoint Enable"
        SingleSPCkBx2.UseVisualStyleBackColor = False
        ' 
        ' PowerSP2
        ' 
        PowerSP2.AutoSize = True
        PowerSP2.BackColor = Color.White
        PowerSP2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PowerSP2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PowerSP2.ImageAlign = ContentAlignment.MiddleRight
        PowerSP2.Location = New Point(252, 96)
        PowerSP2.Margin = New Padding(4, 0, 4, 0)
        PowerSP2.Name = "PowerSP2"
        PowerSP2.Size = New Size(110, 28)
        PowerSP2.TabIndex = 214
        PowerSP2.Text = "XXXXXXX"
        PowerSP2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Monitor2
        ' 
        Monitor2.AutoSize = True
        Monitor2.BackColor = Color.White
        Monitor2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Monitor2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Monitor2.Location = New Point(252, 393)
        Monitor2.Margin = New Padding(4, 0, 4, 0)
        Monitor2.Name = "Monitor2"
        Monitor2.Size = New Size(82, 28)
        Monitor2.TabIndex = 213
        Monitor2.Text = "XXXXX"
        Monitor2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' MonitorLbl2
        ' 
        MonitorLbl2.BackColor = Color.White
        MonitorLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MonitorLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        MonitorLbl2.Location = New Point(8, 384)
        MonitorLbl2.Margin = New Padding(4, 0, 4, 0)
        MonitorLbl2.Name = "MonitorLbl2"
        MonitorLbl2.Size = New Size(232, 46)
        MonitorLbl2.TabIndex = 213
        MonitorLbl2.Text = "Secondary Loop"
        MonitorLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CoolPwrLbl2
        ' 
        CoolPwrLbl2.AutoSize = True
        CoolPwrLbl2.BackColor = Color.White
        CoolPwrLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CoolPwrLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CoolPwrLbl2.Location = New Point(94, 230)
        CoolPwrLbl2.Margin = New Padding(4, 0, 4, 0)
        CoolPwrLbl2.Name = "CoolPwrLbl2"
        CoolPwrLbl2.Size = New Size(81, 16)
        CoolPwrLbl2.TabIndex = 212
        CoolPwrLbl2.Text = "Cool Power %"
        CoolPwrLbl2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' CoolPower2
        ' 
        CoolPower2.AutoSize = True
        CoolPower2.BackColor = Color.White
        CoolPower2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoolPower2.ForeColor = Color.Blue
        CoolPower2.Location = New Point(252, 225)
        CoolPower2.Margin = New Padding(4, 0, 4, 0)
        CoolPower2.Name = "CoolPower2"
        CoolPower2.Size = New Size(82, 28)
        CoolPower2.TabIndex = 213
        CoolPower2.Text = "XXXXX"
        ' 
        ' ControlGrpBx1
        ' 
        ControlGrpBx1.AccentBorderColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx1.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        ControlGrpBx1.AccentBorderWidth = 4
        ControlGrpBx1.BackColor = Color.White
        ControlGrpBx1.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        ControlGrpBx1.BorderWidth = 2
        ControlGrpBx1.CollapseButtonColor = Color.White
        ControlGrpBx1.Controls.Add(RampRateBtn1)
        ControlGrpBx1.Controls.Add(RampRateLbl1)
        ControlGrpBx1.Controls.Add(RampScaleCmboBx1)
        ControlGrpBx1.Controls.Add(RampScaleLbl1)
        ControlGrpBx1.Controls.Add(RampActionCmboBx1)
        ControlGrpBx1.Controls.Add(RampLbl1)
        ControlGrpBx1.Controls.Add(PowerSP1)
        ControlGrpBx1.Controls.Add(ClosedLoopSP1)
        ControlGrpBx1.Controls.Add(SingleSPCkBx1)
        ControlGrpBx1.Controls.Add(CoolPwrLbl1)
        ControlGrpBx1.Controls.Add(CoolPower1)
        ControlGrpBx1.Controls.Add(Monitor1)
        ControlGrpBx1.Controls.Add(SPBtn1)
        ControlGrpBx1.Controls.Add(MonitorLbl1)
        ControlGrpBx1.Controls.Add(Loop1Temp)
        ControlGrpBx1.Controls.Add(HeatPwrLbl1)
        ControlGrpBx1.Controls.Add(Auto1Btn)
        ControlGrpBx1.Controls.Add(Cmode1Label)
        ControlGrpBx1.Controls.Add(Manual1Btn)
        ControlGrpBx1.Controls.Add(Off1Btn)
        ControlGrpBx1.Controls.Add(ControlModeLbl1)
        ControlGrpBx1.Controls.Add(PV1)
        ControlGrpBx1.Controls.Add(Power1)
        ControlGrpBx1.CornerRadius = 12
        ControlGrpBx1.Dock = DockStyle.Fill
        ControlGrpBx1.ExpandedHeight = 100
        ControlGrpBx1.Location = New Point(3, 3)
        ControlGrpBx1.Margin = New Padding(4)
        ControlGrpBx1.Name = "ControlGrpBx1"
        ControlGrpBx1.Padding = New Padding(5, 35, 5, 5)
        ControlGrpBx1.ShowAccentBorder = False
        ControlGrpBx1.ShowSparkline = False
        ControlGrpBx1.ShowTitleBar = True
        ControlGrpBx1.ShowTitleIcon = False
        ControlGrpBx1.Size = New Size(746, 494)
        ControlGrpBx1.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx1.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        ControlGrpBx1.SparklineFillEnabled = False
        ControlGrpBx1.SparklineHeight = 24
        ControlGrpBx1.SparklineLineWidth = 1.5F
        ControlGrpBx1.SparklineMaxPoints = 30
        ControlGrpBx1.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ControlGrpBx1.SparklineRightMargin = 25
        ControlGrpBx1.SparklineWidth = 80
        ControlGrpBx1.TabIndex = 215
        ControlGrpBx1.TitleAlignment = ContentAlignment.MiddleLeft
        ControlGrpBx1.TitleBarColor = Color.FromArgb(CByte(0), CByte(120), CByte(212))
        ControlGrpBx1.TitleBarHeight = 30
        ControlGrpBx1.TitleBarPadding = 10
        ControlGrpBx1.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        ControlGrpBx1.TitleIcon = "None"
        ControlGrpBx1.TitleIconColor = Color.White
        ControlGrpBx1.TitleIconSize = 18
        ControlGrpBx1.TitleIconStyle = RoundedPanel.TitleIconType.None
        ControlGrpBx1.TitleText = "Control Loop 1"
        ControlGrpBx1.TitleTextColor = Color.White
        ' 
        ' RampRateBtn1
        ' 
        RampRateBtn1.BackColor = Color.White
        RampRateBtn1.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateBtn1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateBtn1.Location = New Point(458, 352)
        RampRateBtn1.Margin = New Padding(4)
        RampRateBtn1.Name = "RampRateBtn1"
        RampRateBtn1.Size = New Size(152, 64)
        RampRateBtn1.TabIndex = 225
        RampRateBtn1.Text = "Ramp Rate"
        RampRateBtn1.UseVisualStyleBackColor = False
        ' 
        ' RampRateLbl1
        ' 
        RampRateLbl1.AutoSize = True
        RampRateLbl1.BackColor = Color.White
        RampRateLbl1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateLbl1.ImageAlign = ContentAlignment.MiddleRight
        RampRateLbl1.Location = New Point(484, 424)
        RampRateLbl1.Margin = New Padding(4, 0, 4, 0)
        RampRateLbl1.Name = "RampRateLbl1"
        RampRateLbl1.Size = New Size(73, 28)
        RampRateLbl1.TabIndex = 224
        RampRateLbl1.Text = "XX.XX"
        RampRateLbl1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RampScaleCmboBx1
        ' 
        RampScaleCmboBx1.BackColor = Color.White
        RampScaleCmboBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleCmboBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleCmboBx1.FormattingEnabled = True
        RampScaleCmboBx1.Items.AddRange(New Object() {"Hours", "Minutes"})
        RampScaleCmboBx1.Location = New Point(442, 152)
        RampScaleCmboBx1.Name = "RampScaleCmboBx1"
        RampScaleCmboBx1.Size = New Size(190, 24)
        RampScaleCmboBx1.TabIndex = 221
        ' 
        ' RampScaleLbl1
        ' 
        RampScaleLbl1.AutoSize = True
        RampScaleLbl1.BackColor = Color.White
        RampScaleLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampScaleLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleLbl1.Location = New Point(484, 128)
        RampScaleLbl1.Margin = New Padding(4, 0, 4, 0)
        RampScaleLbl1.Name = "RampScaleLbl1"
        RampScaleLbl1.Size = New Size(68, 16)
        RampScaleLbl1.TabIndex = 220
        RampScaleLbl1.Text = "Ramp Scale"
        ' 
        ' RampActionCmboBx1
        ' 
        RampActionCmboBx1.BackColor = Color.White
        RampActionCmboBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampActionCmboBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampActionCmboBx1.FormattingEnabled = True
        RampActionCmboBx1.Items.AddRange(New Object() {"Off", "Startup", "Set Point Change", "Both"})
        RampActionCmboBx1.Location = New Point(442, 72)
        RampActionCmboBx1.Name = "RampActionCmboBx1"
        RampActionCmboBx1.Size = New Size(190, 24)
        RampActionCmboBx1.TabIndex = 219
        ' 
        ' RampLbl1
        ' 
        RampLbl1.AutoSize = True
        RampLbl1.BackColor = Color.White
        RampLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampLbl1.Location = New Point(484, 48)
        RampLbl1.Margin = New Padding(4, 0, 4, 0)
        RampLbl1.Name = "RampLbl1"
        RampLbl1.Size = New Size(75, 16)
        RampLbl1.TabIndex = 218
        RampLbl1.Text = "Ramp Action"
        ' 
        ' PowerSP1
        ' 
        PowerSP1.AutoSize = True
        PowerSP1.BackColor = Color.White
        PowerSP1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PowerSP1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PowerSP1.ImageAlign = ContentAlignment.MiddleRight
        PowerSP1.Location = New Point(252, 69)
        PowerSP1.Margin = New Padding(4, 0, 4, 0)
        PowerSP1.Name = "PowerSP1"
        PowerSP1.Size = New Size(110, 28)
        PowerSP1.TabIndex = 217
        PowerSP1.Text = "XXXXXXX"
        PowerSP1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ClosedLoopSP1
        ' 
        ClosedLoopSP1.AutoSize = True
        ClosedLoopSP1.BackColor = Color.White
        ClosedLoopSP1.Font = New Font("Arial", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ClosedLoopSP1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ClosedLoopSP1.ImageAlign = ContentAlignment.MiddleRight
        ClosedLoopSP1.Location = New Point(252, 72)
        ClosedLoopSP1.Margin = New Padding(4, 0, 4, 0)
        ClosedLoopSP1.Name = "ClosedLoopSP1"
        ClosedLoopSP1.Size = New Size(80, 24)
        ClosedLoopSP1.TabIndex = 216
        ClosedLoopSP1.Text = "XXXXX"
        ClosedLoopSP1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' SingleSPCkBx1
        ' 
        SingleSPCkBx1.AutoSize = True
        SingleSPCkBx1.BackColor = Color.White
        SingleSPCkBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SingleSPCkBx1.Location = New Point(40, 436)
        SingleSPCkBx1.Margin = New Padding(4)
        SingleSPCkBx1.Name = "SingleSPCkBx1"
        SingleSPCkBx1.Size = New Size(180, 23)
        SingleSPCkBx1.TabIndex = 215
        SingleSPCkBx1.Text = "Simple Setpoint Enable"
        SingleSPCkBx1.UseVisualStyleBackColor = False
        ' 
        ' CoolPwrLbl1
        ' 
        CoolPwrLbl1.AutoSize = True
        CoolPwrLbl1.BackColor = Color.White
        CoolPwrLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CoolPwrLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CoolPwrLbl1.Location = New Point(94, 230)
        CoolPwrLbl1.Margin = New Padding(4, 0, 4, 0)
        CoolPwrLbl1.Name = "CoolPwrLbl1"
        CoolPwrLbl1.Size = New Size(81, 16)
        CoolPwrLbl1.TabIndex = 212
        CoolPwrLbl1.Text = "Cool Power %"
        CoolPwrLbl1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' CoolPower1
        ' 
        CoolPower1.AutoSize = True
        CoolPower1.BackColor = Color.White
        CoolPower1.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoolPower1.ForeColor = Color.Blue
        CoolPower1.Location = New Point(252, 225)
        CoolPower1.Margin = New Padding(4, 0, 4, 0)
        CoolPower1.Name = "CoolPower1"
        CoolPower1.Size = New Size(82, 28)
        CoolPower1.TabIndex = 213
        CoolPower1.Text = "XXXXX"
        ' 
        ' ControlGrpBx3
        ' 
        ControlGrpBx3.AccentBorderColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx3.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        ControlGrpBx3.AccentBorderWidth = 4
        ControlGrpBx3.BackColor = Color.White
        ControlGrpBx3.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        ControlGrpBx3.BorderWidth = 2
        ControlGrpBx3.CollapseButtonColor = Color.White
        ControlGrpBx3.Controls.Add(RampRateBtn3)
        ControlGrpBx3.Controls.Add(RampRateLbl3)
        ControlGrpBx3.Controls.Add(RampScaleCmboBx3)
        ControlGrpBx3.Controls.Add(Label7)
        ControlGrpBx3.Controls.Add(RampActionCmboBx3)
        ControlGrpBx3.Controls.Add(RampLbl3)
        ControlGrpBx3.Controls.Add(PowerSP3)
        ControlGrpBx3.Controls.Add(CoolPwrLbl3)
        ControlGrpBx3.Controls.Add(CoolPower3)
        ControlGrpBx3.Controls.Add(SPBtn3)
        ControlGrpBx3.Controls.Add(Loop3Temp)
        ControlGrpBx3.Controls.Add(HeatPwrLbl3)
        ControlGrpBx3.Controls.Add(ClosedLoopSP3)
        ControlGrpBx3.Controls.Add(Auto3Btn)
        ControlGrpBx3.Controls.Add(CMode3Label)
        ControlGrpBx3.Controls.Add(Manual3Btn)
        ControlGrpBx3.Controls.Add(OffBtn3)
        ControlGrpBx3.Controls.Add(ControlModeLbl3)
        ControlGrpBx3.Controls.Add(PV3)
        ControlGrpBx3.Controls.Add(Power3)
        ControlGrpBx3.CornerRadius = 12
        ControlGrpBx3.Dock = DockStyle.Fill
        ControlGrpBx3.ExpandedHeight = 100
        ControlGrpBx3.Location = New Point(3, 3)
        ControlGrpBx3.Margin = New Padding(4)
        ControlGrpBx3.Name = "ControlGrpBx3"
        ControlGrpBx3.Padding = New Padding(5, 35, 5, 5)
        ControlGrpBx3.ShowAccentBorder = False
        ControlGrpBx3.ShowSparkline = False
        ControlGrpBx3.ShowTitleBar = True
        ControlGrpBx3.ShowTitleIcon = False
        ControlGrpBx3.Size = New Size(746, 494)
        ControlGrpBx3.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx3.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        ControlGrpBx3.SparklineFillEnabled = False
        ControlGrpBx3.SparklineHeight = 24
        ControlGrpBx3.SparklineLineWidth = 1.5F
        ControlGrpBx3.SparklineMaxPoints = 30
        ControlGrpBx3.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ControlGrpBx3.SparklineRightMargin = 25
        ControlGrpBx3.SparklineWidth = 80
        ControlGrpBx3.TabIndex = 216
        ControlGrpBx3.TitleAlignment = ContentAlignment.MiddleLeft
        ControlGrpBx3.TitleBarColor = Color.FromArgb(CByte(0), CByte(120), CByte(212))
        ControlGrpBx3.TitleBarHeight = 30
        ControlGrpBx3.TitleBarPadding = 10
        ControlGrpBx3.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        ControlGrpBx3.TitleIcon = "None"
        ControlGrpBx3.TitleIconColor = Color.White
        ControlGrpBx3.TitleIconSize = 18
        ControlGrpBx3.TitleIconStyle = RoundedPanel.TitleIconType.None
        ControlGrpBx3.TitleText = "Control Loop 3"
        ControlGrpBx3.TitleTextColor = Color.White
        ' 
        ' RampRateBtn3
        ' 
        RampRateBtn3.BackColor = Color.White
        RampRateBtn3.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateBtn3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateBtn3.Location = New Point(458, 352)
        RampRateBtn3.Margin = New Padding(4)
        RampRateBtn3.Name = "RampRateBtn3"
        RampRateBtn3.Size = New Size(152, 64)
        RampRateBtn3.TabIndex = 225
        RampRateBtn3.Text = "Ramp Rate"
        RampRateBtn3.UseVisualStyleBackColor = False
        ' 
        ' RampRateLbl3
        ' 
        RampRateLbl3.AutoSize = True
        RampRateLbl3.BackColor = Color.White
        RampRateLbl3.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateLbl3.Location = New Point(484, 424)
        RampRateLbl3.Margin = New Padding(4, 0, 4, 0)
        RampRateLbl3.Name = "RampRateLbl3"
        RampRateLbl3.Size = New Size(73, 28)
        RampRateLbl3.TabIndex = 224
        RampRateLbl3.Text = "XX.XX"
        RampRateLbl3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RampScaleCmboBx3
        ' 
        RampScaleCmboBx3.BackColor = Color.White
        RampScaleCmboBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleCmboBx3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleCmboBx3.FormattingEnabled = True
        RampScaleCmboBx3.Items.AddRange(New Object() {"Hours", "Minutes"})
        RampScaleCmboBx3.Location = New Point(442, 152)
        RampScaleCmboBx3.Name = "RampScaleCmboBx3"
        RampScaleCmboBx3.Size = New Size(190, 24)
        RampScaleCmboBx3.TabIndex = 221
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.BackColor = Color.White
        Label7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label7.Location = New Point(484, 128)
        Label7.Margin = New Padding(4, 0, 4, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(68, 16)
        Label7.TabIndex = 220
        Label7.Text = "Ramp Scale"
        ' 
        ' RampActionCmboBx3
        ' 
        RampActionCmboBx3.BackColor = Color.White
        RampActionCmboBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampActionCmboBx3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampActionCmboBx3.FormattingEnabled = True
        RampActionCmboBx3.Items.AddRange(New Object() {"Off", "Startup", "Set Point Change", "Both"})
        RampActionCmboBx3.Location = New Point(442, 72)
        RampActionCmboBx3.Name = "RampActionCmboBx3"
        RampActionCmboBx3.Size = New Size(190, 24)
        RampActionCmboBx3.TabIndex = 219
        ' 
        ' RampLbl3
        ' 
        RampLbl3.AutoSize = True
        RampLbl3.BackColor = Color.White
        RampLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampLbl3.Location = New Point(484, 48)
        RampLbl3.Margin = New Padding(4, 0, 4, 0)
        RampLbl3.Name = "RampLbl3"
        RampLbl3.Size = New Size(75, 16)
        RampLbl3.TabIndex = 218
        RampLbl3.Text = "Ramp Action"
        ' 
        ' PowerSP3
        ' 
        PowerSP3.AutoSize = True
        PowerSP3.BackColor = Color.White
        PowerSP3.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PowerSP3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PowerSP3.Location = New Point(252, 69)
        PowerSP3.Margin = New Padding(4, 0, 4, 0)
        PowerSP3.Name = "PowerSP3"
        PowerSP3.Size = New Size(110, 28)
        PowerSP3.TabIndex = 217
        PowerSP3.Text = "XXXXXXX"
        ' 
        ' CoolPwrLbl3
        ' 
        CoolPwrLbl3.AutoSize = True
        CoolPwrLbl3.BackColor = Color.White
        CoolPwrLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CoolPwrLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CoolPwrLbl3.Location = New Point(94, 230)
        CoolPwrLbl3.Margin = New Padding(4, 0, 4, 0)
        CoolPwrLbl3.Name = "CoolPwrLbl3"
        CoolPwrLbl3.Size = New Size(81, 16)
        CoolPwrLbl3.TabIndex = 212
        CoolPwrLbl3.Text = "Cool Power %"
        ' 
        ' CoolPower3
        ' 
        CoolPower3.AutoSize = True
        CoolPower3.BackColor = Color.White
        CoolPower3.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoolPower3.ForeColor = Color.Blue
        CoolPower3.Location = New Point(252, 225)
        CoolPower3.Margin = New Padding(4, 0, 4, 0)
        CoolPower3.Name = "CoolPower3"
        CoolPower3.Size = New Size(82, 28)
        CoolPower3.TabIndex = 213
        CoolPower3.Text = "XXXXX"
        ' 
        ' SPBtn3
        ' 
        SPBtn3.BackColor = Color.White
        SPBtn3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPBtn3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn3.Location = New Point(64, 58)
        SPBtn3.Margin = New Padding(4)
        SPBtn3.Name = "SPBtn3"
        SPBtn3.Size = New Size(152, 64)
        SPBtn3.TabIndex = 211
        SPBtn3.Text = "Setpoint"
        SPBtn3.UseVisualStyleBackColor = False
        ' 
        ' Loop3Temp
        ' 
        Loop3Temp.BackColor = Color.White
        Loop3Temp.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Loop3Temp.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Loop3Temp.Location = New Point(28, 128)
        Loop3Temp.Margin = New Padding(4, 0, 4, 0)
        Loop3Temp.Name = "Loop3Temp"
        Loop3Temp.Size = New Size(186, 38)
        Loop3Temp.TabIndex = 175
        Loop3Temp.Text = "Zone 3 Temp"
        Loop3Temp.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' HeatPwrLbl3
        ' 
        HeatPwrLbl3.AutoSize = True
        HeatPwrLbl3.BackColor = Color.White
        HeatPwrLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HeatPwrLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HeatPwrLbl3.Location = New Point(94, 183)
        HeatPwrLbl3.Margin = New Padding(4, 0, 4, 0)
        HeatPwrLbl3.Name = "HeatPwrLbl3"
        HeatPwrLbl3.Size = New Size(80, 16)
        HeatPwrLbl3.TabIndex = 177
        HeatPwrLbl3.Text = "Heat Power %"
        HeatPwrLbl3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' ClosedLoopSP3
        ' 
        ClosedLoopSP3.AutoSize = True
        ClosedLoopSP3.BackColor = Color.White
        ClosedLoopSP3.Font = New Font("Arial", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ClosedLoopSP3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ClosedLoopSP3.Location = New Point(252, 72)
        ClosedLoopSP3.Margin = New Padding(4, 0, 4, 0)
        ClosedLoopSP3.Name = "ClosedLoopSP3"
        ClosedLoopSP3.Size = New Size(80, 24)
        ClosedLoopSP3.TabIndex = 204
        ClosedLoopSP3.Text = "XXXXX"
        ' 
        ' Auto3Btn
        ' 
        Auto3Btn.BackColor = Color.White
        Auto3Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Auto3Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Auto3Btn.Location = New Point(14, 270)
        Auto3Btn.Margin = New Padding(4)
        Auto3Btn.Name = "Auto3Btn"
        Auto3Btn.Size = New Size(152, 64)
        Auto3Btn.TabIndex = 205
        Auto3Btn.Text = "AUTO"
        Auto3Btn.UseVisualStyleBackColor = False
        ' 
        ' CMode3Label
        ' 
        CMode3Label.AutoSize = True
        CMode3Label.BackColor = Color.White
        CMode3Label.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CMode3Label.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CMode3Label.Location = New Point(252, 352)
        CMode3Label.Margin = New Padding(4, 0, 4, 0)
        CMode3Label.Name = "CMode3Label"
        CMode3Label.Size = New Size(63, 28)
        CMode3Label.TabIndex = 205
        CMode3Label.Text = "Error"
        ' 
        ' Manual3Btn
        ' 
        Manual3Btn.BackColor = Color.White
        Manual3Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Manual3Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Manual3Btn.Location = New Point(174, 270)
        Manual3Btn.Margin = New Padding(4)
        Manual3Btn.Name = "Manual3Btn"
        Manual3Btn.Size = New Size(152, 64)
        Manual3Btn.TabIndex = 208
        Manual3Btn.Text = "MANUAL"
        Manual3Btn.UseVisualStyleBackColor = False
        ' 
        ' OffBtn3
        ' 
        OffBtn3.BackColor = Color.White
        OffBtn3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        OffBtn3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        OffBtn3.Location = New Point(334, 270)
        OffBtn3.Margin = New Padding(4)
        OffBtn3.Name = "OffBtn3"
        OffBtn3.Size = New Size(152, 64)
        OffBtn3.TabIndex = 207
        OffBtn3.Text = "OFF"
        OffBtn3.UseVisualStyleBackColor = False
        ' 
        ' ControlModeLbl3
        ' 
        ControlModeLbl3.AutoSize = True
        ControlModeLbl3.BackColor = Color.White
        ControlModeLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ControlModeLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ControlModeLbl3.Location = New Point(30, 358)
        ControlModeLbl3.Margin = New Padding(4, 0, 4, 0)
        ControlModeLbl3.Name = "ControlModeLbl3"
        ControlModeLbl3.Size = New Size(124, 16)
        ControlModeLbl3.TabIndex = 176
        ControlModeLbl3.Text = "Current Control Mode"
        ' 
        ' PV3
        ' 
        PV3.AutoSize = True
        PV3.BackColor = Color.White
        PV3.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PV3.Location = New Point(252, 124)
        PV3.Margin = New Padding(4, 0, 4, 0)
        PV3.Name = "PV3"
        PV3.Size = New Size(82, 28)
        PV3.TabIndex = 202
        PV3.Text = "XXXXX"
        ' 
        ' Power3
        ' 
        Power3.AutoSize = True
        Power3.BackColor = Color.White
        Power3.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Power3.ForeColor = Color.OrangeRed
        Power3.Location = New Point(252, 177)
        Power3.Margin = New Padding(4, 0, 4, 0)
        Power3.Name = "Power3"
        Power3.Size = New Size(82, 28)
        Power3.TabIndex = 206
        Power3.Text = "XXXXX"
        ' 
        ' ControlGrpBx4
        ' 
        ControlGrpBx4.AccentBorderColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx4.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        ControlGrpBx4.AccentBorderWidth = 4
        ControlGrpBx4.BackColor = Color.White
        ControlGrpBx4.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        ControlGrpBx4.BorderWidth = 2
        ControlGrpBx4.CollapseButtonColor = Color.White
        ControlGrpBx4.Controls.Add(RampRateBtn4)
        ControlGrpBx4.Controls.Add(RampRateLbl4)
        ControlGrpBx4.Controls.Add(RampScaleCmboBx4)
        ControlGrpBx4.Controls.Add(Label10)
        ControlGrpBx4.Controls.Add(RampActionCmboBx4)
        ControlGrpBx4.Controls.Add(RampLbl4)
        ControlGrpBx4.Controls.Add(PowerSP4)
        ControlGrpBx4.Controls.Add(CoolPwrLbl4)
        ControlGrpBx4.Controls.Add(CoolPower4)
        ControlGrpBx4.Controls.Add(SPBtn4)
        ControlGrpBx4.Controls.Add(Loop4Temp)
        ControlGrpBx4.Controls.Add(HeatPwrLbl4)
        ControlGrpBx4.Controls.Add(ClosedLoopSP4)
        ControlGrpBx4.Controls.Add(Auto4Btn)
        ControlGrpBx4.Controls.Add(CMode4Label)
        ControlGrpBx4.Controls.Add(Manual4Btn)
        ControlGrpBx4.Controls.Add(OffBtn4)
        ControlGrpBx4.Controls.Add(ControlModeLbl4)
        ControlGrpBx4.Controls.Add(PV4)
        ControlGrpBx4.Controls.Add(Power4)
        ControlGrpBx4.CornerRadius = 12
        ControlGrpBx4.Dock = DockStyle.Fill
        ControlGrpBx4.ExpandedHeight = 100
        ControlGrpBx4.Location = New Point(3, 3)
        ControlGrpBx4.Margin = New Padding(4)
        ControlGrpBx4.Name = "ControlGrpBx4"
        ControlGrpBx4.Padding = New Padding(5, 35, 5, 5)
        ControlGrpBx4.ShowAccentBorder = False
        ControlGrpBx4.ShowSparkline = False
        ControlGrpBx4.ShowTitleBar = True
        ControlGrpBx4.ShowTitleIcon = False
        ControlGrpBx4.Size = New Size(746, 494)
        ControlGrpBx4.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        ControlGrpBx4.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        ControlGrpBx4.SparklineFillEnabled = False
        ControlGrpBx4.SparklineHeight = 24
        ControlGrpBx4.SparklineLineWidth = 1.5F
        ControlGrpBx4.SparklineMaxPoints = 30
        ControlGrpBx4.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        ControlGrpBx4.SparklineRightMargin = 25
        ControlGrpBx4.SparklineWidth = 80
        ControlGrpBx4.TabIndex = 217
        ControlGrpBx4.TitleAlignment = ContentAlignment.MiddleLeft
        ControlGrpBx4.TitleBarColor = Color.FromArgb(CByte(0), CByte(120), CByte(212))
        ControlGrpBx4.TitleBarHeight = 30
        ControlGrpBx4.TitleBarPadding = 10
        ControlGrpBx4.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        ControlGrpBx4.TitleIcon = "None"
        ControlGrpBx4.TitleIconColor = Color.White
        ControlGrpBx4.TitleIconSize = 18
        ControlGrpBx4.TitleIconStyle = RoundedPanel.TitleIconType.None
        ControlGrpBx4.TitleText = "Control Loop 4"
        ControlGrpBx4.TitleTextColor = Color.White
        ' 
        ' RampRateBtn4
        ' 
        RampRateBtn4.BackColor = Color.White
        RampRateBtn4.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateBtn4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateBtn4.Location = New Point(458, 352)
        RampRateBtn4.Margin = New Padding(4)
        RampRateBtn4.Name = "RampRateBtn4"
        RampRateBtn4.Size = New Size(152, 64)
        RampRateBtn4.TabIndex = 225
        RampRateBtn4.Text = "Ramp Rate"
        RampRateBtn4.UseVisualStyleBackColor = False
        ' 
        ' RampRateLbl4
        ' 
        RampRateLbl4.AutoSize = True
        RampRateLbl4.BackColor = Color.White
        RampRateLbl4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampRateLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampRateLbl4.Location = New Point(484, 424)
        RampRateLbl4.Margin = New Padding(4, 0, 4, 0)
        RampRateLbl4.Name = "RampRateLbl4"
        RampRateLbl4.Size = New Size(73, 28)
        RampRateLbl4.TabIndex = 224
        RampRateLbl4.Text = "XX.XX"
        RampRateLbl4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RampScaleCmboBx4
        ' 
        RampScaleCmboBx4.BackColor = Color.White
        RampScaleCmboBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampScaleCmboBx4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampScaleCmboBx4.FormattingEnabled = True
        RampScaleCmboBx4.Items.AddRange(New Object() {"Hours", "Minutes"})
        RampScaleCmboBx4.Location = New Point(442, 152)
        RampScaleCmboBx4.Name = "RampScaleCmboBx4"
        RampScaleCmboBx4.Size = New Size(190, 24)
        RampScaleCmboBx4.TabIndex = 221
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.BackColor = Color.White
        Label10.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label10.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label10.Location = New Point(484, 128)
        Label10.Margin = New Padding(4, 0, 4, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(68, 16)
        Label10.TabIndex = 220
        Label10.Text = "Ramp Scale"
        ' 
        ' RampActionCmboBx4
        ' 
        RampActionCmboBx4.BackColor = Color.White
        RampActionCmboBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RampActionCmboBx4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampActionCmboBx4.FormattingEnabled = True
        RampActionCmboBx4.Items.AddRange(New Object() {"Off", "Startup", "Set Point Change", "Both"})
        RampActionCmboBx4.Location = New Point(442, 72)
        RampActionCmboBx4.Name = "RampActionCmboBx4"
        RampActionCmboBx4.Size = New Size(190, 24)
        RampActionCmboBx4.TabIndex = 219
        ' 
        ' RampLbl4
        ' 
        RampLbl4.AutoSize = True
        RampLbl4.BackColor = Color.White
        RampLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        RampLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        RampLbl4.Location = New Point(484, 48)
        RampLbl4.Margin = New Padding(4, 0, 4, 0)
        RampLbl4.Name = "RampLbl4"
        RampLbl4.Size = New Size(75, 16)
        RampLbl4.TabIndex = 218
        RampLbl4.Text = "Ramp Action"
        ' 
        ' PowerSP4
        ' 
        PowerSP4.AutoSize = True
        PowerSP4.BackColor = Color.White
        PowerSP4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PowerSP4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PowerSP4.Location = New Point(252, 69)
        PowerSP4.Margin = New Padding(4, 0, 4, 0)
        PowerSP4.Name = "PowerSP4"
        PowerSP4.Size = New Size(110, 28)
        PowerSP4.TabIndex = 217
        PowerSP4.Text = "XXXXXXX"
        ' 
        ' CoolPwrLbl4
        ' 
        CoolPwrLbl4.AutoSize = True
        CoolPwrLbl4.BackColor = Color.White
        CoolPwrLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CoolPwrLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CoolPwrLbl4.Location = New Point(94, 230)
        CoolPwrLbl4.Margin = New Padding(4, 0, 4, 0)
        CoolPwrLbl4.Name = "CoolPwrLbl4"
        CoolPwrLbl4.Size = New Size(81, 16)
        CoolPwrLbl4.TabIndex = 212
        CoolPwrLbl4.Text = "Cool Power %"
        ' 
        ' CoolPower4
        ' 
        CoolPower4.AutoSize = True
        CoolPower4.BackColor = Color.White
        CoolPower4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CoolPower4.ForeColor = Color.Blue
        CoolPower4.Location = New Point(252, 225)
        CoolPower4.Margin = New Padding(4, 0, 4, 0)
        CoolPower4.Name = "CoolPower4"
        CoolPower4.Size = New Size(82, 28)
        CoolPower4.TabIndex = 213
        CoolPower4.Text = "XXXXX"
        ' 
        ' SPBtn4
        ' 
        SPBtn4.BackColor = Color.White
        SPBtn4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPBtn4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        SPBtn4.Location = New Point(64, 58)
        SPBtn4.Margin = New Padding(4)
        SPBtn4.Name = "SPBtn4"
        SPBtn4.Size = New Size(152, 64)
        SPBtn4.TabIndex = 211
        SPBtn4.Text = "Setpoint"
        SPBtn4.UseVisualStyleBackColor = False
        ' 
        ' Loop4Temp
        ' 
        Loop4Temp.BackColor = Color.White
        Loop4Temp.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Loop4Temp.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Loop4Temp.Location = New Point(28, 128)
        Loop4Temp.Margin = New Padding(4, 0, 4, 0)
        Loop4Temp.Name = "Loop4Temp"
        Loop4Temp.Size = New Size(186, 38)
        Loop4Temp.TabIndex = 175
        Loop4Temp.Text = "Zone 4 Temp"
        Loop4Temp.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' HeatPwrLbl4
        ' 
        HeatPwrLbl4.AutoSize = True
        HeatPwrLbl4.BackColor = Color.White
        HeatPwrLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HeatPwrLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HeatPwrLbl4.Location = New Point(94, 183)
        HeatPwrLbl4.Margin = New Padding(4, 0, 4, 0)
        HeatPwrLbl4.Name = "HeatPwrLbl4"
        HeatPwrLbl4.Size = New Size(80, 16)
        HeatPwrLbl4.TabIndex = 177
        HeatPwrLbl4.Text = "Heat Power %"
        ' 
        ' ClosedLoopSP4
        ' 
        ClosedLoopSP4.AutoSize = True
        ClosedLoopSP4.BackColor = Color.White
        ClosedLoopSP4.Font = New Font("Arial", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ClosedLoopSP4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ClosedLoopSP4.Location = New Point(252, 72)
        ClosedLoopSP4.Margin = New Padding(4, 0, 4, 0)
        ClosedLoopSP4.Name = "ClosedLoopSP4"
        ClosedLoopSP4.Size = New Size(80, 24)
        ClosedLoopSP4.TabIndex = 204
        ClosedLoopSP4.Text = "XXXXX"
        ' 
        ' Auto4Btn
        ' 
        Auto4Btn.BackColor = Color.White
        Auto4Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Auto4Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Auto4Btn.Location = New Point(14, 270)
        Auto4Btn.Margin = New Padding(4)
        Auto4Btn.Name = "Auto4Btn"
        Auto4Btn.Size = New Size(152, 64)
        Auto4Btn.TabIndex = 205
        Auto4Btn.Text = "AUTO"
        Auto4Btn.UseVisualStyleBackColor = False
        ' 
        ' CMode4Label
        ' 
        CMode4Label.AutoSize = True
        CMode4Label.BackColor = Color.White
        CMode4Label.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CMode4Label.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        CMode4Label.Location = New Point(252, 352)
        CMode4Label.Margin = New Padding(4, 0, 4, 0)
        CMode4Label.Name = "CMode4Label"
        CMode4Label.Size = New Size(63, 28)
        CMode4Label.TabIndex = 205
        CMode4Label.Text = "Error"
        ' 
        ' Manual4Btn
        ' 
        Manual4Btn.BackColor = Color.White
        Manual4Btn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Manual4Btn.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Manual4Btn.Location = New Point(174, 270)
        Manual4Btn.Margin = New Padding(4)
        Manual4Btn.Name = "Manual4Btn"
        Manual4Btn.Size = New Size(152, 64)
        Manual4Btn.TabIndex = 208
        Manual4Btn.Text = "MANUAL"
        Manual4Btn.UseVisualStyleBackColor = False
        ' 
        ' OffBtn4
        ' 
        OffBtn4.BackColor = Color.White
        OffBtn4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        OffBtn4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        OffBtn4.Location = New Point(334, 270)
        OffBtn4.Margin = New Padding(4)
        OffBtn4.Name = "OffBtn4"
        OffBtn4.Size = New Size(152, 64)
        OffBtn4.TabIndex = 207
        OffBtn4.Text = "OFF"
        OffBtn4.UseVisualStyleBackColor = False
        ' 
        ' ControlModeLbl4
        ' 
        ControlModeLbl4.AutoSize = True
        ControlModeLbl4.BackColor = Color.White
        ControlModeLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ControlModeLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        ControlModeLbl4.Location = New Point(30, 358)
        ControlModeLbl4.Margin = New Padding(4, 0, 4, 0)
        ControlModeLbl4.Name = "ControlModeLbl4"
        ControlModeLbl4.Size = New Size(124, 16)
        ControlModeLbl4.TabIndex = 176
        ControlModeLbl4.Text = "Current Control Mode"
        ControlModeLbl4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PV4
        ' 
        PV4.AutoSize = True
        PV4.BackColor = Color.White
        PV4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        PV4.ImageAlign = ContentAlignment.MiddleRight
        PV4.Location = New Point(252, 124)
        PV4.Margin = New Padding(4, 0, 4, 0)
        PV4.Name = "PV4"
        PV4.Size = New Size(82, 28)
        PV4.TabIndex = 202
        PV4.Text = "XXXXX"
        PV4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Power4
        ' 
        Power4.AutoSize = True
        Power4.BackColor = Color.White
        Power4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Power4.ForeColor = Color.OrangeRed
        Power4.Location = New Point(252, 177)
        Power4.Margin = New Padding(4, 0, 4, 0)
        Power4.Name = "Power4"
        Power4.Size = New Size(82, 28)
        Power4.TabIndex = 206
        Power4.Text = "XXXXX"
        ' 
        ' ControlTabControl
        ' 
        ControlTabControl.Controls.Add(TabLoop1)
        ControlTabControl.Controls.Add(TabLoop2)
        ControlTabControl.Controls.Add(TabLoop3)
        ControlTabControl.Controls.Add(TabLoop4)
        ControlTabControl.Font = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ControlTabControl.Location = New Point(10, 10)
        ControlTabControl.Name = "ControlTabControl"
        ControlTabControl.SelectedIndex = 0
        ControlTabControl.Size = New Size(760, 530)
        ControlTabControl.TabIndex = 300
        ' 
        ' TabLoop1
        ' 
        TabLoop1.Controls.Add(ControlGrpBx1)
        TabLoop1.Location = New Point(4, 26)
        TabLoop1.Name = "TabLoop1"
        TabLoop1.Padding = New Padding(3)
        TabLoop1.Size = New Size(752, 500)
        TabLoop1.TabIndex = 0
        TabLoop1.Text = "Loop 1"
        TabLoop1.UseVisualStyleBackColor = True
        ' 
        ' TabLoop2
        ' 
        TabLoop2.Controls.Add(ControlGrpBx2)
        TabLoop2.Location = New Point(4, 26)
        TabLoop2.Name = "TabLoop2"
        TabLoop2.Padding = New Padding(3)
        TabLoop2.Size = New Size(752, 500)
        TabLoop2.TabIndex = 1
        TabLoop2.Text = "Loop 2"
        TabLoop2.UseVisualStyleBackColor = True
        ' 
        ' TabLoop3
        ' 
        TabLoop3.Controls.Add(ControlGrpBx3)
        TabLoop3.Location = New Point(4, 26)
        TabLoop3.Name = "TabLoop3"
        TabLoop3.Padding = New Padding(3)
        TabLoop3.Size = New Size(752, 500)
        TabLoop3.TabIndex = 2
        TabLoop3.Text = "Loop 3"
        TabLoop3.UseVisualStyleBackColor = True
        ' 
        ' TabLoop4
        ' 
        TabLoop4.Controls.Add(ControlGrpBx4)
        TabLoop4.Location = New Point(4, 26)
        TabLoop4.Name = "TabLoop4"
        TabLoop4.Padding = New Padding(3)
        TabLoop4.Size = New Size(752, 500)
        TabLoop4.TabIndex = 3
        TabLoop4.Text = "Loop 4"
        TabLoop4.UseVisualStyleBackColor = True
        ' 
        ' Control1
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        BackColor = SystemColors.Control
        ClientSize = New Size(790, 615)
        Controls.Add(ControlTabControl)
        Controls.Add(ReturnBtn)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "Control1"
        Text = "Control"
        ControlGrpBx2.ResumeLayout(False)
        ControlGrpBx2.PerformLayout()
        ControlGrpBx1.ResumeLayout(False)
        ControlGrpBx1.PerformLayout()
        ControlGrpBx3.ResumeLayout(False)
        ControlGrpBx3.PerformLayout()
        ControlGrpBx4.ResumeLayout(False)
        ControlGrpBx4.PerformLayout()
        ControlTabControl.ResumeLayout(False)
        TabLoop1.ResumeLayout(False)
        TabLoop2.ResumeLayout(False)
        TabLoop3.ResumeLayout(False)
        TabLoop4.ResumeLayout(False)
        ResumeLayout(False)

    End Sub

End Class
