Partial Class SoftAlarms
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SoftAlarms))
        AlarmTabControl = New TabControl()
        TabPage1 = New TabPage()
        AlarmPanel1 = New RoundedPanel()
        AlmSilBtn1 = New Button()
        AlmResetBtn1 = New Button()
        HighAlmLbl1 = New Label()
        LowAlmLbl1 = New Label()
        AudibleCkBx1 = New CheckBox()
        LowAlmValue1 = New TextBox()
        Label9 = New Label()
        LowAlarmCkBx1 = New CheckBox()
        HighAlmValue1 = New TextBox()
        Label2 = New Label()
        HighAlarmCkBx1 = New CheckBox()
        TabPage2 = New TabPage()
        AlarmPanel2 = New RoundedPanel()
        AlmSilBtn2 = New Button()
        AlmResetBtn2 = New Button()
        HighAlmLbl2 = New Label()
        LowAlmLbl2 = New Label()
        AudibleCkBx2 = New CheckBox()
        LowAlmValue2 = New TextBox()
        Label1 = New Label()
        LowAlarmCkBx2 = New CheckBox()
        HighAlmValue2 = New TextBox()
        Label3 = New Label()
        HighAlarmCkBx2 = New CheckBox()
        TabPage3 = New TabPage()
        AlarmPanel3 = New RoundedPanel()
        AlmSilBtn3 = New Button()
        AlmResetBtn3 = New Button()
        HighAlmLbl3 = New Label()
        LowAlmLbl3 = New Label()
        AudibleCkBx3 = New CheckBox()
        LowAlmValue3 = New TextBox()
        Label4 = New Label()
        LowAlarmCkBx3 = New CheckBox()
        HighAlmValue3 = New TextBox()
        Label5 = New Label()
        HighAlarmCkBx3 = New CheckBox()
        TabPage4 = New TabPage()
        AlarmPanel4 = New RoundedPanel()
        AlmSilBtn4 = New Button()
        AlmResetBtn4 = New Button()
        HighAlmLbl4 = New Label()
        LowAlmLbl4 = New Label()
        AudibleCkBx4 = New CheckBox()
        LowAlmValue4 = New TextBox()
        Label6 = New Label()
        LowAlarmCkBx4 = New CheckBox()
        HighAlmValue4 = New TextBox()
        Label7 = New Label()
        HighAlarmCkBx4 = New CheckBox()
        TabPage5 = New TabPage()
        AlarmPanel5 = New RoundedPanel()
        AlmSilBtn5 = New Button()
        AlmResetBtn5 = New Button()
        HighAlmLbl5 = New Label()
        LowAlmLbl5 = New Label()
        AudibleCkBx5 = New CheckBox()
        LowAlmValue5 = New TextBox()
        Label8 = New Label()
        LowAlarmCkBx5 = New CheckBox()
        HighAlmValue5 = New TextBox()
        Label10 = New Label()
        HighAlarmCkBx5 = New CheckBox()
        TabPage6 = New TabPage()
        AlarmPanel6 = New RoundedPanel()
        AlmSilBtn6 = New Button()
        AlmResetBtn6 = New Button()
        HighAlmLbl6 = New Label()
        LowAlmLbl6 = New Label()
        AudibleCkBx6 = New CheckBox()
        LowAlmValue6 = New TextBox()
        Label11 = New Label()
        LowAlarmCkBx6 = New CheckBox()
        HighAlmValue6 = New TextBox()
        Label12 = New Label()
        HighAlarmCkBx6 = New CheckBox()
        TabPage7 = New TabPage()
        AlarmPanel7 = New RoundedPanel()
        AlmSilBtn7 = New Button()
        AlmResetBtn7 = New Button()
        HighAlmLbl7 = New Label()
        LowAlmLbl7 = New Label()
        AudibleCkBx7 = New CheckBox()
        LowAlmValue7 = New TextBox()
        Label13 = New Label()
        LowAlarmCkBx7 = New CheckBox()
        HighAlmValue7 = New TextBox()
        Label14 = New Label()
        HighAlarmCkBx7 = New CheckBox()
        TabPage8 = New TabPage()
        AlarmPanel8 = New RoundedPanel()
        AlmSilBtn8 = New Button()
        AlmResetBtn8 = New Button()
        HighAlmLbl8 = New Label()
        LowAlmLbl8 = New Label()
        AudibleCkBx8 = New CheckBox()
        LowAlmValue8 = New TextBox()
        Label15 = New Label()
        LowAlarmCkBx8 = New CheckBox()
        HighAlmValue8 = New TextBox()
        Label16 = New Label()
        HighAlarmCkBx8 = New CheckBox()
        Button1 = New Button()
        Button2 = New Button()
        AlarmSettingsBtn = New Button()
        ReturnBtn = New Button()
        AlarmTabControl.SuspendLayout()
        TabPage1.SuspendLayout()
        AlarmPanel1.SuspendLayout()
        TabPage2.SuspendLayout()
        AlarmPanel2.SuspendLayout()
        TabPage3.SuspendLayout()
        AlarmPanel3.SuspendLayout()
        TabPage4.SuspendLayout()
        AlarmPanel4.SuspendLayout()
        TabPage5.SuspendLayout()
        AlarmPanel5.SuspendLayout()
        TabPage6.SuspendLayout()
        AlarmPanel6.SuspendLayout()
        TabPage7.SuspendLayout()
        AlarmPanel7.SuspendLayout()
        TabPage8.SuspendLayout()
        AlarmPanel8.SuspendLayout()
        SuspendLayout()
        ' 
        ' AlarmTabControl
        ' 
        AlarmTabControl.Controls.Add(TabPage1)
        AlarmTabControl.Controls.Add(TabPage2)
        AlarmTabControl.Controls.Add(TabPage3)
        AlarmTabControl.Controls.Add(TabPage4)
        AlarmTabControl.Controls.Add(TabPage5)
        AlarmTabControl.Controls.Add(TabPage6)
        AlarmTabControl.Controls.Add(TabPage7)
        AlarmTabControl.Controls.Add(TabPage8)
        AlarmTabControl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmTabControl.Location = New Point(10, 10)
        AlarmTabControl.Name = "AlarmTabControl"
        AlarmTabControl.Padding = New Point(14, 5)
        AlarmTabControl.SelectedIndex = 0
        AlarmTabControl.Size = New Size(474, 239)
        AlarmTabControl.TabIndex = 300
        ' 
        ' TabPage1
        ' 
        TabPage1.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage1.Controls.Add(AlarmPanel1)
        TabPage1.Location = New Point(4, 30)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(4)
        TabPage1.Size = New Size(466, 205)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Zone 1"
        ' 
        ' AlarmPanel1
        ' 
        AlarmPanel1.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel1.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel1.AccentBorderWidth = 4
        AlarmPanel1.BackColor = Color.White
        AlarmPanel1.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel1.BorderWidth = 1
        AlarmPanel1.CollapseButtonColor = Color.White
        AlarmPanel1.Controls.Add(AlmSilBtn1)
        AlarmPanel1.Controls.Add(AlmResetBtn1)
        AlarmPanel1.Controls.Add(HighAlmLbl1)
        AlarmPanel1.Controls.Add(LowAlmLbl1)
        AlarmPanel1.Controls.Add(AudibleCkBx1)
        AlarmPanel1.Controls.Add(LowAlmValue1)
        AlarmPanel1.Controls.Add(Label9)
        AlarmPanel1.Controls.Add(LowAlarmCkBx1)
        AlarmPanel1.Controls.Add(HighAlmValue1)
        AlarmPanel1.Controls.Add(Label2)
        AlarmPanel1.Controls.Add(HighAlarmCkBx1)
        AlarmPanel1.CornerRadius = 12
        AlarmPanel1.ExpandedHeight = 195
        AlarmPanel1.Location = New Point(6, 6)
        AlarmPanel1.Name = "AlarmPanel1"
        AlarmPanel1.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel1.ShowAccentBorder = True
        AlarmPanel1.ShowSparkline = False
        AlarmPanel1.ShowTitleBar = True
        AlarmPanel1.ShowTitleIcon = True
        AlarmPanel1.Size = New Size(450, 195)
        AlarmPanel1.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel1.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel1.SparklineFillEnabled = False
        AlarmPanel1.SparklineHeight = 24
        AlarmPanel1.SparklineLineWidth = 1.5F
        AlarmPanel1.SparklineMaxPoints = 30
        AlarmPanel1.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel1.SparklineRightMargin = 25
        AlarmPanel1.SparklineWidth = 80
        AlarmPanel1.TabIndex = 0
        AlarmPanel1.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel1.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel1.TitleBarHeight = 28
        AlarmPanel1.TitleBarPadding = 10
        AlarmPanel1.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel1.TitleIcon = "Warning"
        AlarmPanel1.TitleIconColor = Color.White
        AlarmPanel1.TitleIconSize = 18
        AlarmPanel1.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel1.TitleText = "Zone 1"
        AlarmPanel1.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn1
        ' 
        AlmSilBtn1.BackColor = Color.Gainsboro
        AlmSilBtn1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn1.ForeColor = Color.Black
        AlmSilBtn1.Location = New Point(348, 38)
        AlmSilBtn1.Name = "AlmSilBtn1"
        AlmSilBtn1.Size = New Size(90, 48)
        AlmSilBtn1.TabIndex = 8
        AlmSilBtn1.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn1.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn1
        ' 
        AlmResetBtn1.BackColor = Color.Gainsboro
        AlmResetBtn1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn1.ForeColor = Color.Black
        AlmResetBtn1.Location = New Point(348, 92)
        AlmResetBtn1.Name = "AlmResetBtn1"
        AlmResetBtn1.Size = New Size(90, 48)
        AlmResetBtn1.TabIndex = 9
        AlmResetBtn1.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn1.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl1
        ' 
        HighAlmLbl1.AutoSize = True
        HighAlmLbl1.BackColor = Color.Red
        HighAlmLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl1.Location = New Point(16, 60)
        HighAlmLbl1.Name = "HighAlmLbl1"
        HighAlmLbl1.Size = New Size(78, 17)
        HighAlmLbl1.TabIndex = 12
        HighAlmLbl1.Text = "High Alarm"
        ' 
        ' LowAlmLbl1
        ' 
        LowAlmLbl1.AutoSize = True
        LowAlmLbl1.BackColor = Color.Red
        LowAlmLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl1.Location = New Point(16, 116)
        LowAlmLbl1.Name = "LowAlmLbl1"
        LowAlmLbl1.Size = New Size(73, 17)
        LowAlmLbl1.TabIndex = 13
        LowAlmLbl1.Text = "Low Alarm"
        ' 
        ' AudibleCkBx1
        ' 
        AudibleCkBx1.AutoSize = True
        AudibleCkBx1.BackColor = Color.White
        AudibleCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx1.Location = New Point(16, 152)
        AudibleCkBx1.Name = "AudibleCkBx1"
        AudibleCkBx1.Size = New Size(143, 20)
        AudibleCkBx1.TabIndex = 7
        AudibleCkBx1.Text = "Audible Alarm Enable"
        AudibleCkBx1.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue1
        ' 
        LowAlmValue1.BackColor = Color.White
        LowAlmValue1.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue1.Location = New Point(175, 112)
        LowAlmValue1.Name = "LowAlmValue1"
        LowAlmValue1.Size = New Size(72, 27)
        LowAlmValue1.TabIndex = 6
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.BackColor = Color.White
        Label9.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label9.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label9.Location = New Point(175, 90)
        Label9.Name = "Label9"
        Label9.Size = New Size(82, 15)
        Label9.TabIndex = 10
        Label9.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx1
        ' 
        LowAlarmCkBx1.AutoSize = True
        LowAlarmCkBx1.BackColor = Color.White
        LowAlarmCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx1.Location = New Point(16, 92)
        LowAlarmCkBx1.Name = "LowAlarmCkBx1"
        LowAlarmCkBx1.Size = New Size(124, 20)
        LowAlarmCkBx1.TabIndex = 3
        LowAlarmCkBx1.Text = "Enable Low Alarm"
        LowAlarmCkBx1.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue1
        ' 
        HighAlmValue1.BackColor = Color.White
        HighAlmValue1.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue1.Location = New Point(175, 56)
        HighAlmValue1.Name = "HighAlmValue1"
        HighAlmValue1.Size = New Size(72, 27)
        HighAlmValue1.TabIndex = 1
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.BackColor = Color.White
        Label2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label2.Location = New Point(175, 36)
        Label2.Name = "Label2"
        Label2.Size = New Size(86, 15)
        Label2.TabIndex = 5
        Label2.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx1
        ' 
        HighAlarmCkBx1.AutoSize = True
        HighAlarmCkBx1.BackColor = Color.White
        HighAlarmCkBx1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx1.Location = New Point(16, 38)
        HighAlarmCkBx1.Name = "HighAlarmCkBx1"
        HighAlarmCkBx1.Size = New Size(127, 20)
        HighAlarmCkBx1.TabIndex = 2
        HighAlarmCkBx1.Text = "Enable High Alarm"
        HighAlarmCkBx1.UseVisualStyleBackColor = False
        ' 
        ' TabPage2
        ' 
        TabPage2.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage2.Controls.Add(AlarmPanel2)
        TabPage2.Location = New Point(4, 30)
        TabPage2.Name = "TabPage2"
        TabPage2.Padding = New Padding(4)
        TabPage2.Size = New Size(466, 205)
        TabPage2.TabIndex = 1
        TabPage2.Text = "Zone 2"
        ' 
        ' AlarmPanel2
        ' 
        AlarmPanel2.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel2.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel2.AccentBorderWidth = 4
        AlarmPanel2.BackColor = Color.White
        AlarmPanel2.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel2.BorderWidth = 1
        AlarmPanel2.CollapseButtonColor = Color.White
        AlarmPanel2.Controls.Add(AlmSilBtn2)
        AlarmPanel2.Controls.Add(AlmResetBtn2)
        AlarmPanel2.Controls.Add(HighAlmLbl2)
        AlarmPanel2.Controls.Add(LowAlmLbl2)
        AlarmPanel2.Controls.Add(AudibleCkBx2)
        AlarmPanel2.Controls.Add(LowAlmValue2)
        AlarmPanel2.Controls.Add(Label1)
        AlarmPanel2.Controls.Add(LowAlarmCkBx2)
        AlarmPanel2.Controls.Add(HighAlmValue2)
        AlarmPanel2.Controls.Add(Label3)
        AlarmPanel2.Controls.Add(HighAlarmCkBx2)
        AlarmPanel2.CornerRadius = 12
        AlarmPanel2.ExpandedHeight = 195
        AlarmPanel2.Location = New Point(6, 6)
        AlarmPanel2.Name = "AlarmPanel2"
        AlarmPanel2.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel2.ShowAccentBorder = True
        AlarmPanel2.ShowSparkline = False
        AlarmPanel2.ShowTitleBar = True
        AlarmPanel2.ShowTitleIcon = True
        AlarmPanel2.Size = New Size(450, 195)
        AlarmPanel2.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel2.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel2.SparklineFillEnabled = False
        AlarmPanel2.SparklineHeight = 24
        AlarmPanel2.SparklineLineWidth = 1.5F
        AlarmPanel2.SparklineMaxPoints = 30
        AlarmPanel2.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel2.SparklineRightMargin = 25
        AlarmPanel2.SparklineWidth = 80
        AlarmPanel2.TabIndex = 0
        AlarmPanel2.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel2.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel2.TitleBarHeight = 28
        AlarmPanel2.TitleBarPadding = 10
        AlarmPanel2.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel2.TitleIcon = "Warning"
        AlarmPanel2.TitleIconColor = Color.White
        AlarmPanel2.TitleIconSize = 18
        AlarmPanel2.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel2.TitleText = "Zone 2"
        AlarmPanel2.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn2
        ' 
        AlmSilBtn2.BackColor = Color.Gainsboro
        AlmSilBtn2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn2.ForeColor = Color.Black
        AlmSilBtn2.Location = New Point(348, 38)
        AlmSilBtn2.Name = "AlmSilBtn2"
        AlmSilBtn2.Size = New Size(90, 48)
        AlmSilBtn2.TabIndex = 8
        AlmSilBtn2.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn2.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn2
        ' 
        AlmResetBtn2.BackColor = Color.Gainsboro
        AlmResetBtn2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn2.ForeColor = Color.Black
        AlmResetBtn2.Location = New Point(348, 92)
        AlmResetBtn2.Name = "AlmResetBtn2"
        AlmResetBtn2.Size = New Size(90, 48)
        AlmResetBtn2.TabIndex = 9
        AlmResetBtn2.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn2.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl2
        ' 
        HighAlmLbl2.AutoSize = True
        HighAlmLbl2.BackColor = Color.Red
        HighAlmLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl2.Location = New Point(16, 60)
        HighAlmLbl2.Name = "HighAlmLbl2"
        HighAlmLbl2.Size = New Size(78, 17)
        HighAlmLbl2.TabIndex = 12
        HighAlmLbl2.Text = "High Alarm"
        ' 
        ' LowAlmLbl2
        ' 
        LowAlmLbl2.AutoSize = True
        LowAlmLbl2.BackColor = Color.Red
        LowAlmLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl2.Location = New Point(16, 116)
        LowAlmLbl2.Name = "LowAlmLbl2"
        LowAlmLbl2.Size = New Size(73, 17)
        LowAlmLbl2.TabIndex = 13
        LowAlmLbl2.Text = "Low Alarm"
        ' 
        ' AudibleCkBx2
        ' 
        AudibleCkBx2.AutoSize = True
        AudibleCkBx2.BackColor = Color.White
        AudibleCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx2.Location = New Point(16, 152)
        AudibleCkBx2.Name = "AudibleCkBx2"
        AudibleCkBx2.Size = New Size(143, 20)
        AudibleCkBx2.TabIndex = 7
        AudibleCkBx2.Text = "Audible Alarm Enable"
        AudibleCkBx2.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue2
        ' 
        LowAlmValue2.BackColor = Color.White
        LowAlmValue2.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue2.Location = New Point(175, 112)
        LowAlmValue2.Name = "LowAlmValue2"
        LowAlmValue2.Size = New Size(72, 27)
        LowAlmValue2.TabIndex = 6
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.BackColor = Color.White
        Label1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label1.Location = New Point(175, 90)
        Label1.Name = "Label1"
        Label1.Size = New Size(82, 15)
        Label1.TabIndex = 10
        Label1.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx2
        ' 
        LowAlarmCkBx2.AutoSize = True
        LowAlarmCkBx2.BackColor = Color.White
        LowAlarmCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx2.Location = New Point(16, 92)
        LowAlarmCkBx2.Name = "LowAlarmCkBx2"
        LowAlarmCkBx2.Size = New Size(124, 20)
        LowAlarmCkBx2.TabIndex = 3
        LowAlarmCkBx2.Text = "Enable Low Alarm"
        LowAlarmCkBx2.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue2
        ' 
        HighAlmValue2.BackColor = Color.White
        HighAlmValue2.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue2.Location = New Point(175, 56)
        HighAlmValue2.Name = "HighAlmValue2"
        HighAlmValue2.Size = New Size(72, 27)
        HighAlmValue2.TabIndex = 1
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.BackColor = Color.White
        Label3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label3.Location = New Point(175, 36)
        Label3.Name = "Label3"
        Label3.Size = New Size(86, 15)
        Label3.TabIndex = 5
        Label3.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx2
        ' 
        HighAlarmCkBx2.AutoSize = True
        HighAlarmCkBx2.BackColor = Color.White
        HighAlarmCkBx2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx2.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx2.Location = New Point(16, 38)
        HighAlarmCkBx2.Name = "HighAlarmCkBx2"
        HighAlarmCkBx2.Size = New Size(127, 20)
        HighAlarmCkBx2.TabIndex = 2
        HighAlarmCkBx2.Text = "Enable High Alarm"
        HighAlarmCkBx2.UseVisualStyleBackColor = False
        ' 
        ' TabPage3
        ' 
        TabPage3.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage3.Controls.Add(AlarmPanel3)
        TabPage3.Location = New Point(4, 30)
        TabPage3.Name = "TabPage3"
        TabPage3.Padding = New Padding(4)
        TabPage3.Size = New Size(466, 205)
        TabPage3.TabIndex = 2
        TabPage3.Text = "Zone 3"
        ' 
        ' AlarmPanel3
        ' 
        AlarmPanel3.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel3.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel3.AccentBorderWidth = 4
        AlarmPanel3.BackColor = Color.White
        AlarmPanel3.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel3.BorderWidth = 1
        AlarmPanel3.CollapseButtonColor = Color.White
        AlarmPanel3.Controls.Add(AlmSilBtn3)
        AlarmPanel3.Controls.Add(AlmResetBtn3)
        AlarmPanel3.Controls.Add(HighAlmLbl3)
        AlarmPanel3.Controls.Add(LowAlmLbl3)
        AlarmPanel3.Controls.Add(AudibleCkBx3)
        AlarmPanel3.Controls.Add(LowAlmValue3)
        AlarmPanel3.Controls.Add(Label4)
        AlarmPanel3.Controls.Add(LowAlarmCkBx3)
        AlarmPanel3.Controls.Add(HighAlmValue3)
        AlarmPanel3.Controls.Add(Label5)
        AlarmPanel3.Controls.Add(HighAlarmCkBx3)
        AlarmPanel3.CornerRadius = 12
        AlarmPanel3.ExpandedHeight = 195
        AlarmPanel3.Location = New Point(6, 6)
        AlarmPanel3.Name = "AlarmPanel3"
        AlarmPanel3.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel3.ShowAccentBorder = True
        AlarmPanel3.ShowSparkline = False
        AlarmPanel3.ShowTitleBar = True
        AlarmPanel3.ShowTitleIcon = True
        AlarmPanel3.Size = New Size(450, 195)
        AlarmPanel3.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel3.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel3.SparklineFillEnabled = False
        AlarmPanel3.SparklineHeight = 24
        AlarmPanel3.SparklineLineWidth = 1.5F
        AlarmPanel3.SparklineMaxPoints = 30
        AlarmPanel3.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel3.SparklineRightMargin = 25
        AlarmPanel3.SparklineWidth = 80
        AlarmPanel3.TabIndex = 0
        AlarmPanel3.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel3.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel3.TitleBarHeight = 28
        AlarmPanel3.TitleBarPadding = 10
        AlarmPanel3.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel3.TitleIcon = "Warning"
        AlarmPanel3.TitleIconColor = Color.White
        AlarmPanel3.TitleIconSize = 18
        AlarmPanel3.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel3.TitleText = "Zone 3"
        AlarmPanel3.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn3
        ' 
        AlmSilBtn3.BackColor = Color.Gainsboro
        AlmSilBtn3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn3.ForeColor = Color.Black
        AlmSilBtn3.Location = New Point(348, 38)
        AlmSilBtn3.Name = "AlmSilBtn3"
        AlmSilBtn3.Size = New Size(90, 48)
        AlmSilBtn3.TabIndex = 8
        AlmSilBtn3.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn3.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn3
        ' 
        AlmResetBtn3.BackColor = Color.Gainsboro
        AlmResetBtn3.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn3.ForeColor = Color.Black
        AlmResetBtn3.Location = New Point(348, 92)
        AlmResetBtn3.Name = "AlmResetBtn3"
        AlmResetBtn3.Size = New Size(90, 48)
        AlmResetBtn3.TabIndex = 9
        AlmResetBtn3.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn3.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl3
        ' 
        HighAlmLbl3.AutoSize = True
        HighAlmLbl3.BackColor = Color.Red
        HighAlmLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl3.Location = New Point(16, 60)
        HighAlmLbl3.Name = "HighAlmLbl3"
        HighAlmLbl3.Size = New Size(78, 17)
        HighAlmLbl3.TabIndex = 12
        HighAlmLbl3.Text = "High Alarm"
        ' 
        ' LowAlmLbl3
        ' 
        LowAlmLbl3.AutoSize = True
        LowAlmLbl3.BackColor = Color.Red
        LowAlmLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl3.Location = New Point(16, 116)
        LowAlmLbl3.Name = "LowAlmLbl3"
        LowAlmLbl3.Size = New Size(73, 17)
        LowAlmLbl3.TabIndex = 13
        LowAlmLbl3.Text = "Low Alarm"
        ' 
        ' AudibleCkBx3
        ' 
        AudibleCkBx3.AutoSize = True
        AudibleCkBx3.BackColor = Color.White
        AudibleCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx3.Location = New Point(16, 152)
        AudibleCkBx3.Name = "AudibleCkBx3"
        AudibleCkBx3.Size = New Size(143, 20)
        AudibleCkBx3.TabIndex = 7
        AudibleCkBx3.Text = "Audible Alarm Enable"
        AudibleCkBx3.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue3
        ' 
        LowAlmValue3.BackColor = Color.White
        LowAlmValue3.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue3.Location = New Point(175, 112)
        LowAlmValue3.Name = "LowAlmValue3"
        LowAlmValue3.Size = New Size(72, 27)
        LowAlmValue3.TabIndex = 6
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.BackColor = Color.White
        Label4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label4.Location = New Point(175, 90)
        Label4.Name = "Label4"
        Label4.Size = New Size(82, 15)
        Label4.TabIndex = 10
        Label4.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx3
        ' 
        LowAlarmCkBx3.AutoSize = True
        LowAlarmCkBx3.BackColor = Color.White
        LowAlarmCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx3.Location = New Point(16, 92)
        LowAlarmCkBx3.Name = "LowAlarmCkBx3"
        LowAlarmCkBx3.Size = New Size(124, 20)
        LowAlarmCkBx3.TabIndex = 3
        LowAlarmCkBx3.Text = "Enable Low Alarm"
        LowAlarmCkBx3.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue3
        ' 
        HighAlmValue3.BackColor = Color.White
        HighAlmValue3.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue3.Location = New Point(175, 56)
        HighAlmValue3.Name = "HighAlmValue3"
        HighAlmValue3.Size = New Size(72, 27)
        HighAlmValue3.TabIndex = 1
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.BackColor = Color.White
        Label5.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label5.Location = New Point(175, 36)
        Label5.Name = "Label5"
        Label5.Size = New Size(86, 15)
        Label5.TabIndex = 5
        Label5.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx3
        ' 
        HighAlarmCkBx3.AutoSize = True
        HighAlarmCkBx3.BackColor = Color.White
        HighAlarmCkBx3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx3.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx3.Location = New Point(16, 38)
        HighAlarmCkBx3.Name = "HighAlarmCkBx3"
        HighAlarmCkBx3.Size = New Size(127, 20)
        HighAlarmCkBx3.TabIndex = 2
        HighAlarmCkBx3.Text = "Enable High Alarm"
        HighAlarmCkBx3.UseVisualStyleBackColor = False
        ' 
        ' TabPage4
        ' 
        TabPage4.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage4.Controls.Add(AlarmPanel4)
        TabPage4.Location = New Point(4, 30)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New Padding(4)
        TabPage4.Size = New Size(466, 205)
        TabPage4.TabIndex = 3
        TabPage4.Text = "Zone 4"
        ' 
        ' AlarmPanel4
        ' 
        AlarmPanel4.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel4.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel4.AccentBorderWidth = 4
        AlarmPanel4.BackColor = Color.White
        AlarmPanel4.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel4.BorderWidth = 1
        AlarmPanel4.CollapseButtonColor = Color.White
        AlarmPanel4.Controls.Add(AlmSilBtn4)
        AlarmPanel4.Controls.Add(AlmResetBtn4)
        AlarmPanel4.Controls.Add(HighAlmLbl4)
        AlarmPanel4.Controls.Add(LowAlmLbl4)
        AlarmPanel4.Controls.Add(AudibleCkBx4)
        AlarmPanel4.Controls.Add(LowAlmValue4)
        AlarmPanel4.Controls.Add(Label6)
        AlarmPanel4.Controls.Add(LowAlarmCkBx4)
        AlarmPanel4.Controls.Add(HighAlmValue4)
        AlarmPanel4.Controls.Add(Label7)
        AlarmPanel4.Controls.Add(HighAlarmCkBx4)
        AlarmPanel4.CornerRadius = 12
        AlarmPanel4.ExpandedHeight = 195
        AlarmPanel4.Location = New Point(6, 6)
        AlarmPanel4.Name = "AlarmPanel4"
        AlarmPanel4.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel4.ShowAccentBorder = True
        AlarmPanel4.ShowSparkline = False
        AlarmPanel4.ShowTitleBar = True
        AlarmPanel4.ShowTitleIcon = True
        AlarmPanel4.Size = New Size(450, 195)
        AlarmPanel4.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel4.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel4.SparklineFillEnabled = False
        AlarmPanel4.SparklineHeight = 24
        AlarmPanel4.SparklineLineWidth = 1.5F
        AlarmPanel4.SparklineMaxPoints = 30
        AlarmPanel4.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel4.SparklineRightMargin = 25
        AlarmPanel4.SparklineWidth = 80
        AlarmPanel4.TabIndex = 0
        AlarmPanel4.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel4.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel4.TitleBarHeight = 28
        AlarmPanel4.TitleBarPadding = 10
        AlarmPanel4.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel4.TitleIcon = "Warning"
        AlarmPanel4.TitleIconColor = Color.White
        AlarmPanel4.TitleIconSize = 18
        AlarmPanel4.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel4.TitleText = "Zone 4"
        AlarmPanel4.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn4
        ' 
        AlmSilBtn4.BackColor = Color.Gainsboro
        AlmSilBtn4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn4.ForeColor = Color.Black
        AlmSilBtn4.Location = New Point(348, 38)
        AlmSilBtn4.Name = "AlmSilBtn4"
        AlmSilBtn4.Size = New Size(90, 48)
        AlmSilBtn4.TabIndex = 8
        AlmSilBtn4.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn4.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn4
        ' 
        AlmResetBtn4.BackColor = Color.Gainsboro
        AlmResetBtn4.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn4.ForeColor = Color.Black
        AlmResetBtn4.Location = New Point(348, 92)
        AlmResetBtn4.Name = "AlmResetBtn4"
        AlmResetBtn4.Size = New Size(90, 48)
        AlmResetBtn4.TabIndex = 9
        AlmResetBtn4.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn4.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl4
        ' 
        HighAlmLbl4.AutoSize = True
        HighAlmLbl4.BackColor = Color.Red
        HighAlmLbl4.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl4.Location = New Point(16, 60)
        HighAlmLbl4.Name = "HighAlmLbl4"
        HighAlmLbl4.Size = New Size(78, 17)
        HighAlmLbl4.TabIndex = 12
        HighAlmLbl4.Text = "High Alarm"
        ' 
        ' LowAlmLbl4
        ' 
        LowAlmLbl4.AutoSize = True
        LowAlmLbl4.BackColor = Color.Red
        LowAlmLbl4.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl4.Location = New Point(16, 116)
        LowAlmLbl4.Name = "LowAlmLbl4"
        LowAlmLbl4.Size = New Size(73, 17)
        LowAlmLbl4.TabIndex = 13
        LowAlmLbl4.Text = "Low Alarm"
        ' 
        ' AudibleCkBx4
        ' 
        AudibleCkBx4.AutoSize = True
        AudibleCkBx4.BackColor = Color.White
        AudibleCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx4.Location = New Point(16, 152)
        AudibleCkBx4.Name = "AudibleCkBx4"
        AudibleCkBx4.Size = New Size(143, 20)
        AudibleCkBx4.TabIndex = 7
        AudibleCkBx4.Text = "Audible Alarm Enable"
        AudibleCkBx4.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue4
        ' 
        LowAlmValue4.BackColor = Color.White
        LowAlmValue4.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue4.Location = New Point(175, 112)
        LowAlmValue4.Name = "LowAlmValue4"
        LowAlmValue4.Size = New Size(72, 27)
        LowAlmValue4.TabIndex = 6
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.BackColor = Color.White
        Label6.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label6.Location = New Point(175, 90)
        Label6.Name = "Label6"
        Label6.Size = New Size(82, 15)
        Label6.TabIndex = 10
        Label6.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx4
        ' 
        LowAlarmCkBx4.AutoSize = True
        LowAlarmCkBx4.BackColor = Color.White
        LowAlarmCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx4.Location = New Point(16, 92)
        LowAlarmCkBx4.Name = "LowAlarmCkBx4"
        LowAlarmCkBx4.Size = New Size(124, 20)
        LowAlarmCkBx4.TabIndex = 3
        LowAlarmCkBx4.Text = "Enable Low Alarm"
        LowAlarmCkBx4.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue4
        ' 
        HighAlmValue4.BackColor = Color.White
        HighAlmValue4.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue4.Location = New Point(175, 56)
        HighAlmValue4.Name = "HighAlmValue4"
        HighAlmValue4.Size = New Size(72, 27)
        HighAlmValue4.TabIndex = 1
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.BackColor = Color.White
        Label7.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label7.Location = New Point(175, 36)
        Label7.Name = "Label7"
        Label7.Size = New Size(86, 15)
        Label7.TabIndex = 5
        Label7.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx4
        ' 
        HighAlarmCkBx4.AutoSize = True
        HighAlarmCkBx4.BackColor = Color.White
        HighAlarmCkBx4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx4.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx4.Location = New Point(16, 38)
        HighAlarmCkBx4.Name = "HighAlarmCkBx4"
        HighAlarmCkBx4.Size = New Size(127, 20)
        HighAlarmCkBx4.TabIndex = 2
        HighAlarmCkBx4.Text = "Enable High Alarm"
        HighAlarmCkBx4.UseVisualStyleBackColor = False
        ' 
        ' TabPage5
        ' 
        TabPage5.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage5.Controls.Add(AlarmPanel5)
        TabPage5.Location = New Point(4, 30)
        TabPage5.Name = "TabPage5"
        TabPage5.Padding = New Padding(4)
        TabPage5.Size = New Size(466, 205)
        TabPage5.TabIndex = 4
        TabPage5.Text = "Zone 5"
        ' 
        ' AlarmPanel5
        ' 
        AlarmPanel5.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel5.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel5.AccentBorderWidth = 4
        AlarmPanel5.BackColor = Color.White
        AlarmPanel5.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel5.BorderWidth = 1
        AlarmPanel5.CollapseButtonColor = Color.White
        AlarmPanel5.Controls.Add(AlmSilBtn5)
        AlarmPanel5.Controls.Add(AlmResetBtn5)
        AlarmPanel5.Controls.Add(HighAlmLbl5)
        AlarmPanel5.Controls.Add(LowAlmLbl5)
        AlarmPanel5.Controls.Add(AudibleCkBx5)
        AlarmPanel5.Controls.Add(LowAlmValue5)
        AlarmPanel5.Controls.Add(Label8)
        AlarmPanel5.Controls.Add(LowAlarmCkBx5)
        AlarmPanel5.Controls.Add(HighAlmValue5)
        AlarmPanel5.Controls.Add(Label10)
        AlarmPanel5.Controls.Add(HighAlarmCkBx5)
        AlarmPanel5.CornerRadius = 12
        AlarmPanel5.ExpandedHeight = 195
        AlarmPanel5.Location = New Point(6, 6)
        AlarmPanel5.Name = "AlarmPanel5"
        AlarmPanel5.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel5.ShowAccentBorder = True
        AlarmPanel5.ShowSparkline = False
        AlarmPanel5.ShowTitleBar = True
        AlarmPanel5.ShowTitleIcon = True
        AlarmPanel5.Size = New Size(450, 195)
        AlarmPanel5.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel5.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel5.SparklineFillEnabled = False
        AlarmPanel5.SparklineHeight = 24
        AlarmPanel5.SparklineLineWidth = 1.5F
        AlarmPanel5.SparklineMaxPoints = 30
        AlarmPanel5.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel5.SparklineRightMargin = 25
        AlarmPanel5.SparklineWidth = 80
        AlarmPanel5.TabIndex = 0
        AlarmPanel5.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel5.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel5.TitleBarHeight = 28
        AlarmPanel5.TitleBarPadding = 10
        AlarmPanel5.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel5.TitleIcon = "Warning"
        AlarmPanel5.TitleIconColor = Color.White
        AlarmPanel5.TitleIconSize = 18
        AlarmPanel5.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel5.TitleText = "Zone 5"
        AlarmPanel5.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn5
        ' 
        AlmSilBtn5.BackColor = Color.Gainsboro
        AlmSilBtn5.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn5.ForeColor = Color.Black
        AlmSilBtn5.Location = New Point(348, 38)
        AlmSilBtn5.Name = "AlmSilBtn5"
        AlmSilBtn5.Size = New Size(90, 48)
        AlmSilBtn5.TabIndex = 8
        AlmSilBtn5.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn5.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn5
        ' 
        AlmResetBtn5.BackColor = Color.Gainsboro
        AlmResetBtn5.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn5.ForeColor = Color.Black
        AlmResetBtn5.Location = New Point(348, 92)
        AlmResetBtn5.Name = "AlmResetBtn5"
        AlmResetBtn5.Size = New Size(90, 48)
        AlmResetBtn5.TabIndex = 9
        AlmResetBtn5.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn5.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl5
        ' 
        HighAlmLbl5.AutoSize = True
        HighAlmLbl5.BackColor = Color.Red
        HighAlmLbl5.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl5.Location = New Point(16, 60)
        HighAlmLbl5.Name = "HighAlmLbl5"
        HighAlmLbl5.Size = New Size(78, 17)
        HighAlmLbl5.TabIndex = 12
        HighAlmLbl5.Text = "High Alarm"
        ' 
        ' LowAlmLbl5
        ' 
        LowAlmLbl5.AutoSize = True
        LowAlmLbl5.BackColor = Color.Red
        LowAlmLbl5.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl5.Location = New Point(16, 116)
        LowAlmLbl5.Name = "LowAlmLbl5"
        LowAlmLbl5.Size = New Size(73, 17)
        LowAlmLbl5.TabIndex = 13
        LowAlmLbl5.Text = "Low Alarm"
        ' 
        ' AudibleCkBx5
        ' 
        AudibleCkBx5.AutoSize = True
        AudibleCkBx5.BackColor = Color.White
        AudibleCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx5.Location = New Point(16, 152)
        AudibleCkBx5.Name = "AudibleCkBx5"
        AudibleCkBx5.Size = New Size(143, 20)
        AudibleCkBx5.TabIndex = 7
        AudibleCkBx5.Text = "Audible Alarm Enable"
        AudibleCkBx5.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue5
        ' 
        LowAlmValue5.BackColor = Color.White
        LowAlmValue5.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue5.Location = New Point(175, 112)
        LowAlmValue5.Name = "LowAlmValue5"
        LowAlmValue5.Size = New Size(72, 27)
        LowAlmValue5.TabIndex = 6
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.BackColor = Color.White
        Label8.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label8.Location = New Point(175, 90)
        Label8.Name = "Label8"
        Label8.Size = New Size(82, 15)
        Label8.TabIndex = 10
        Label8.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx5
        ' 
        LowAlarmCkBx5.AutoSize = True
        LowAlarmCkBx5.BackColor = Color.White
        LowAlarmCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx5.Location = New Point(16, 92)
        LowAlarmCkBx5.Name = "LowAlarmCkBx5"
        LowAlarmCkBx5.Size = New Size(124, 20)
        LowAlarmCkBx5.TabIndex = 3
        LowAlarmCkBx5.Text = "Enable Low Alarm"
        LowAlarmCkBx5.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue5
        ' 
        HighAlmValue5.BackColor = Color.White
        HighAlmValue5.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue5.Location = New Point(175, 56)
        HighAlmValue5.Name = "HighAlmValue5"
        HighAlmValue5.Size = New Size(72, 27)
        HighAlmValue5.TabIndex = 1
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.BackColor = Color.White
        Label10.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label10.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label10.Location = New Point(175, 36)
        Label10.Name = "Label10"
        Label10.Size = New Size(86, 15)
        Label10.TabIndex = 5
        Label10.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx5
        ' 
        HighAlarmCkBx5.AutoSize = True
        HighAlarmCkBx5.BackColor = Color.White
        HighAlarmCkBx5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx5.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx5.Location = New Point(16, 38)
        HighAlarmCkBx5.Name = "HighAlarmCkBx5"
        HighAlarmCkBx5.Size = New Size(127, 20)
        HighAlarmCkBx5.TabIndex = 2
        HighAlarmCkBx5.Text = "Enable High Alarm"
        HighAlarmCkBx5.UseVisualStyleBackColor = False
        ' 
        ' TabPage6
        ' 
        TabPage6.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage6.Controls.Add(AlarmPanel6)
        TabPage6.Location = New Point(4, 30)
        TabPage6.Name = "TabPage6"
        TabPage6.Padding = New Padding(4)
        TabPage6.Size = New Size(466, 205)
        TabPage6.TabIndex = 5
        TabPage6.Text = "Zone 6"
        ' 
        ' AlarmPanel6
        ' 
        AlarmPanel6.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel6.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel6.AccentBorderWidth = 4
        AlarmPanel6.BackColor = Color.White
        AlarmPanel6.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel6.BorderWidth = 1
        AlarmPanel6.CollapseButtonColor = Color.White
        AlarmPanel6.Controls.Add(AlmSilBtn6)
        AlarmPanel6.Controls.Add(AlmResetBtn6)
        AlarmPanel6.Controls.Add(HighAlmLbl6)
        AlarmPanel6.Controls.Add(LowAlmLbl6)
        AlarmPanel6.Controls.Add(AudibleCkBx6)
        AlarmPanel6.Controls.Add(LowAlmValue6)
        AlarmPanel6.Controls.Add(Label11)
        AlarmPanel6.Controls.Add(LowAlarmCkBx6)
        AlarmPanel6.Controls.Add(HighAlmValue6)
        AlarmPanel6.Controls.Add(Label12)
        AlarmPanel6.Controls.Add(HighAlarmCkBx6)
        AlarmPanel6.CornerRadius = 12
        AlarmPanel6.ExpandedHeight = 195
        AlarmPanel6.Location = New Point(6, 6)
        AlarmPanel6.Name = "AlarmPanel6"
        AlarmPanel6.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel6.ShowAccentBorder = True
        AlarmPanel6.ShowSparkline = False
        AlarmPanel6.ShowTitleBar = True
        AlarmPanel6.ShowTitleIcon = True
        AlarmPanel6.Size = New Size(450, 195)
        AlarmPanel6.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel6.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel6.SparklineFillEnabled = False
        AlarmPanel6.SparklineHeight = 24
        AlarmPanel6.SparklineLineWidth = 1.5F
        AlarmPanel6.SparklineMaxPoints = 30
        AlarmPanel6.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel6.SparklineRightMargin = 25
        AlarmPanel6.SparklineWidth = 80
        AlarmPanel6.TabIndex = 0
        AlarmPanel6.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel6.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel6.TitleBarHeight = 28
        AlarmPanel6.TitleBarPadding = 10
        AlarmPanel6.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel6.TitleIcon = "Warning"
        AlarmPanel6.TitleIconColor = Color.White
        AlarmPanel6.TitleIconSize = 18
        AlarmPanel6.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel6.TitleText = "Zone 6"
        AlarmPanel6.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn6
        ' 
        AlmSilBtn6.BackColor = Color.Gainsboro
        AlmSilBtn6.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn6.ForeColor = Color.Black
        AlmSilBtn6.Location = New Point(348, 38)
        AlmSilBtn6.Name = "AlmSilBtn6"
        AlmSilBtn6.Size = New Size(90, 48)
        AlmSilBtn6.TabIndex = 8
        AlmSilBtn6.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn6.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn6
        ' 
        AlmResetBtn6.BackColor = Color.Gainsboro
        AlmResetBtn6.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn6.ForeColor = Color.Black
        AlmResetBtn6.Location = New Point(348, 92)
        AlmResetBtn6.Name = "AlmResetBtn6"
        AlmResetBtn6.Size = New Size(90, 48)
        AlmResetBtn6.TabIndex = 9
        AlmResetBtn6.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn6.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl6
        ' 
        HighAlmLbl6.AutoSize = True
        HighAlmLbl6.BackColor = Color.Red
        HighAlmLbl6.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl6.Location = New Point(16, 60)
        HighAlmLbl6.Name = "HighAlmLbl6"
        HighAlmLbl6.Size = New Size(78, 17)
        HighAlmLbl6.TabIndex = 12
        HighAlmLbl6.Text = "High Alarm"
        ' 
        ' LowAlmLbl6
        ' 
        LowAlmLbl6.AutoSize = True
        LowAlmLbl6.BackColor = Color.Red
        LowAlmLbl6.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl6.Location = New Point(16, 116)
        LowAlmLbl6.Name = "LowAlmLbl6"
        LowAlmLbl6.Size = New Size(73, 17)
        LowAlmLbl6.TabIndex = 13
        LowAlmLbl6.Text = "Low Alarm"
        ' 
        ' AudibleCkBx6
        ' 
        AudibleCkBx6.AutoSize = True
        AudibleCkBx6.BackColor = Color.White
        AudibleCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx6.Location = New Point(16, 152)
        AudibleCkBx6.Name = "AudibleCkBx6"
        AudibleCkBx6.Size = New Size(143, 20)
        AudibleCkBx6.TabIndex = 7
        AudibleCkBx6.Text = "Audible Alarm Enable"
        AudibleCkBx6.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue6
        ' 
        LowAlmValue6.BackColor = Color.White
        LowAlmValue6.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue6.Location = New Point(175, 112)
        LowAlmValue6.Name = "LowAlmValue6"
        LowAlmValue6.Size = New Size(72, 27)
        LowAlmValue6.TabIndex = 6
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.BackColor = Color.White
        Label11.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label11.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label11.Location = New Point(175, 90)
        Label11.Name = "Label11"
        Label11.Size = New Size(82, 15)
        Label11.TabIndex = 10
        Label11.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx6
        ' 
        LowAlarmCkBx6.AutoSize = True
        LowAlarmCkBx6.BackColor = Color.White
        LowAlarmCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx6.Location = New Point(16, 92)
        LowAlarmCkBx6.Name = "LowAlarmCkBx6"
        LowAlarmCkBx6.Size = New Size(124, 20)
        LowAlarmCkBx6.TabIndex = 3
        LowAlarmCkBx6.Text = "Enable Low Alarm"
        LowAlarmCkBx6.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue6
        ' 
        HighAlmValue6.BackColor = Color.White
        HighAlmValue6.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue6.Location = New Point(175, 56)
        HighAlmValue6.Name = "HighAlmValue6"
        HighAlmValue6.Size = New Size(72, 27)
        HighAlmValue6.TabIndex = 1
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.BackColor = Color.White
        Label12.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label12.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label12.Location = New Point(175, 36)
        Label12.Name = "Label12"
        Label12.Size = New Size(86, 15)
        Label12.TabIndex = 5
        Label12.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx6
        ' 
        HighAlarmCkBx6.AutoSize = True
        HighAlarmCkBx6.BackColor = Color.White
        HighAlarmCkBx6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx6.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx6.Location = New Point(16, 38)
        HighAlarmCkBx6.Name = "HighAlarmCkBx6"
        HighAlarmCkBx6.Size = New Size(127, 20)
        HighAlarmCkBx6.TabIndex = 2
        HighAlarmCkBx6.Text = "Enable High Alarm"
        HighAlarmCkBx6.UseVisualStyleBackColor = False
        ' 
        ' TabPage7
        ' 
        TabPage7.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage7.Controls.Add(AlarmPanel7)
        TabPage7.Location = New Point(4, 30)
        TabPage7.Name = "TabPage7"
        TabPage7.Padding = New Padding(4)
        TabPage7.Size = New Size(466, 205)
        TabPage7.TabIndex = 6
        TabPage7.Text = "Zone 7"
        ' 
        ' AlarmPanel7
        ' 
        AlarmPanel7.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel7.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel7.AccentBorderWidth = 4
        AlarmPanel7.BackColor = Color.White
        AlarmPanel7.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel7.BorderWidth = 1
        AlarmPanel7.CollapseButtonColor = Color.White
        AlarmPanel7.Controls.Add(AlmSilBtn7)
        AlarmPanel7.Controls.Add(AlmResetBtn7)
        AlarmPanel7.Controls.Add(HighAlmLbl7)
        AlarmPanel7.Controls.Add(LowAlmLbl7)
        AlarmPanel7.Controls.Add(AudibleCkBx7)
        AlarmPanel7.Controls.Add(LowAlmValue7)
        AlarmPanel7.Controls.Add(Label13)
        AlarmPanel7.Controls.Add(LowAlarmCkBx7)
        AlarmPanel7.Controls.Add(HighAlmValue7)
        AlarmPanel7.Controls.Add(Label14)
        AlarmPanel7.Controls.Add(HighAlarmCkBx7)
        AlarmPanel7.CornerRadius = 12
        AlarmPanel7.ExpandedHeight = 195
        AlarmPanel7.Location = New Point(6, 6)
        AlarmPanel7.Name = "AlarmPanel7"
        AlarmPanel7.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel7.ShowAccentBorder = True
        AlarmPanel7.ShowSparkline = False
        AlarmPanel7.ShowTitleBar = True
        AlarmPanel7.ShowTitleIcon = True
        AlarmPanel7.Size = New Size(450, 195)
        AlarmPanel7.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel7.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel7.SparklineFillEnabled = False
        AlarmPanel7.SparklineHeight = 24
        AlarmPanel7.SparklineLineWidth = 1.5F
        AlarmPanel7.SparklineMaxPoints = 30
        AlarmPanel7.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel7.SparklineRightMargin = 25
        AlarmPanel7.SparklineWidth = 80
        AlarmPanel7.TabIndex = 0
        AlarmPanel7.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel7.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel7.TitleBarHeight = 28
        AlarmPanel7.TitleBarPadding = 10
        AlarmPanel7.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel7.TitleIcon = "Warning"
        AlarmPanel7.TitleIconColor = Color.White
        AlarmPanel7.TitleIconSize = 18
        AlarmPanel7.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel7.TitleText = "Zone 7"
        AlarmPanel7.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn7
        ' 
        AlmSilBtn7.BackColor = Color.Gainsboro
        AlmSilBtn7.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn7.ForeColor = Color.Black
        AlmSilBtn7.Location = New Point(348, 38)
        AlmSilBtn7.Name = "AlmSilBtn7"
        AlmSilBtn7.Size = New Size(90, 48)
        AlmSilBtn7.TabIndex = 8
        AlmSilBtn7.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn7.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn7
        ' 
        AlmResetBtn7.BackColor = Color.Gainsboro
        AlmResetBtn7.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn7.ForeColor = Color.Black
        AlmResetBtn7.Location = New Point(348, 92)
        AlmResetBtn7.Name = "AlmResetBtn7"
        AlmResetBtn7.Size = New Size(90, 48)
        AlmResetBtn7.TabIndex = 9
        AlmResetBtn7.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn7.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl7
        ' 
        HighAlmLbl7.AutoSize = True
        HighAlmLbl7.BackColor = Color.Red
        HighAlmLbl7.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl7.Location = New Point(16, 60)
        HighAlmLbl7.Name = "HighAlmLbl7"
        HighAlmLbl7.Size = New Size(78, 17)
        HighAlmLbl7.TabIndex = 12
        HighAlmLbl7.Text = "High Alarm"
        ' 
        ' LowAlmLbl7
        ' 
        LowAlmLbl7.AutoSize = True
        LowAlmLbl7.BackColor = Color.Red
        LowAlmLbl7.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl7.Location = New Point(16, 116)
        LowAlmLbl7.Name = "LowAlmLbl7"
        LowAlmLbl7.Size = New Size(73, 17)
        LowAlmLbl7.TabIndex = 13
        LowAlmLbl7.Text = "Low Alarm"
        ' 
        ' AudibleCkBx7
        ' 
        AudibleCkBx7.AutoSize = True
        AudibleCkBx7.BackColor = Color.White
        AudibleCkBx7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx7.Location = New Point(16, 152)
        AudibleCkBx7.Name = "AudibleCkBx7"
        AudibleCkBx7.Size = New Size(143, 20)
        AudibleCkBx7.TabIndex = 7
        AudibleCkBx7.Text = "Audible Alarm Enable"
        AudibleCkBx7.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue7
        ' 
        LowAlmValue7.BackColor = Color.White
        LowAlmValue7.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue7.Location = New Point(175, 112)
        LowAlmValue7.Name = "LowAlmValue7"
        LowAlmValue7.Size = New Size(72, 27)
        LowAlmValue7.TabIndex = 6
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.BackColor = Color.White
        Label13.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label13.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label13.Location = New Point(175, 90)
        Label13.Name = "Label13"
        Label13.Size = New Size(82, 15)
        Label13.TabIndex = 10
        Label13.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx7
        ' 
        LowAlarmCkBx7.AutoSize = True
        LowAlarmCkBx7.BackColor = Color.White
        LowAlarmCkBx7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx7.Location = New Point(16, 92)
        LowAlarmCkBx7.Name = "LowAlarmCkBx7"
        LowAlarmCkBx7.Size = New Size(124, 20)
        LowAlarmCkBx7.TabIndex = 3
        LowAlarmCkBx7.Text = "Enable Low Alarm"
        LowAlarmCkBx7.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue7
        ' 
        HighAlmValue7.BackColor = Color.White
        HighAlmValue7.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue7.Location = New Point(175, 56)
        HighAlmValue7.Name = "HighAlmValue7"
        HighAlmValue7.Size = New Size(72, 27)
        HighAlmValue7.TabIndex = 1
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.BackColor = Color.White
        Label14.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label14.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label14.Location = New Point(175, 36)
        Label14.Name = "Label14"
        Label14.Size = New Size(86, 15)
        Label14.TabIndex = 5
        Label14.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx7
        ' 
        HighAlarmCkBx7.AutoSize = True
        HighAlarmCkBx7.BackColor = Color.White
        HighAlarmCkBx7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx7.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx7.Location = New Point(16, 38)
        HighAlarmCkBx7.Name = "HighAlarmCkBx7"
        HighAlarmCkBx7.Size = New Size(127, 20)
        HighAlarmCkBx7.TabIndex = 2
        HighAlarmCkBx7.Text = "Enable High Alarm"
        HighAlarmCkBx7.UseVisualStyleBackColor = False
        ' 
        ' TabPage8
        ' 
        TabPage8.BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        TabPage8.Controls.Add(AlarmPanel8)
        TabPage8.Location = New Point(4, 30)
        TabPage8.Name = "TabPage8"
        TabPage8.Padding = New Padding(4)
        TabPage8.Size = New Size(466, 205)
        TabPage8.TabIndex = 7
        TabPage8.Text = "Zone 8"
        ' 
        ' AlarmPanel8
        ' 
        AlarmPanel8.AccentBorderColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel8.AccentBorderPosition = RoundedPanel.AccentPosition.Left
        AlarmPanel8.AccentBorderWidth = 4
        AlarmPanel8.BackColor = Color.White
        AlarmPanel8.BorderColor = Color.FromArgb(CByte(190), CByte(190), CByte(190))
        AlarmPanel8.BorderWidth = 1
        AlarmPanel8.CollapseButtonColor = Color.White
        AlarmPanel8.Controls.Add(AlmSilBtn8)
        AlarmPanel8.Controls.Add(AlmResetBtn8)
        AlarmPanel8.Controls.Add(HighAlmLbl8)
        AlarmPanel8.Controls.Add(LowAlmLbl8)
        AlarmPanel8.Controls.Add(AudibleCkBx8)
        AlarmPanel8.Controls.Add(LowAlmValue8)
        AlarmPanel8.Controls.Add(Label15)
        AlarmPanel8.Controls.Add(LowAlarmCkBx8)
        AlarmPanel8.Controls.Add(HighAlmValue8)
        AlarmPanel8.Controls.Add(Label16)
        AlarmPanel8.Controls.Add(HighAlarmCkBx8)
        AlarmPanel8.CornerRadius = 12
        AlarmPanel8.ExpandedHeight = 195
        AlarmPanel8.Location = New Point(6, 6)
        AlarmPanel8.Name = "AlarmPanel8"
        AlarmPanel8.Padding = New Padding(9, 33, 5, 5)
        AlarmPanel8.ShowAccentBorder = True
        AlarmPanel8.ShowSparkline = False
        AlarmPanel8.ShowTitleBar = True
        AlarmPanel8.ShowTitleIcon = True
        AlarmPanel8.Size = New Size(450, 195)
        AlarmPanel8.SparklineColor = Color.FromArgb(CByte(59), CByte(130), CByte(246))
        AlarmPanel8.SparklineFillColor = Color.FromArgb(CByte(40), CByte(59), CByte(130), CByte(246))
        AlarmPanel8.SparklineFillEnabled = False
        AlarmPanel8.SparklineHeight = 24
        AlarmPanel8.SparklineLineWidth = 1.5F
        AlarmPanel8.SparklineMaxPoints = 30
        AlarmPanel8.SparklinePositionMode = RoundedPanel.SparklinePosition.TitleBarRight
        AlarmPanel8.SparklineRightMargin = 25
        AlarmPanel8.SparklineWidth = 80
        AlarmPanel8.TabIndex = 0
        AlarmPanel8.TitleAlignment = ContentAlignment.MiddleLeft
        AlarmPanel8.TitleBarColor = Color.FromArgb(CByte(230), CByte(126), CByte(34))
        AlarmPanel8.TitleBarHeight = 28
        AlarmPanel8.TitleBarPadding = 10
        AlarmPanel8.TitleFont = New Font("Segoe UI Variable Display", 10F, FontStyle.Bold)
        AlarmPanel8.TitleIcon = "Warning"
        AlarmPanel8.TitleIconColor = Color.White
        AlarmPanel8.TitleIconSize = 18
        AlarmPanel8.TitleIconStyle = RoundedPanel.TitleIconType.Warning
        AlarmPanel8.TitleText = "Zone 8"
        AlarmPanel8.TitleTextColor = Color.White
        ' 
        ' AlmSilBtn8
        ' 
        AlmSilBtn8.BackColor = Color.Gainsboro
        AlmSilBtn8.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmSilBtn8.ForeColor = Color.Black
        AlmSilBtn8.Location = New Point(348, 38)
        AlmSilBtn8.Name = "AlmSilBtn8"
        AlmSilBtn8.Size = New Size(90, 48)
        AlmSilBtn8.TabIndex = 8
        AlmSilBtn8.Text = "Alarm" & vbCrLf & "Silence"
        AlmSilBtn8.UseVisualStyleBackColor = False
        ' 
        ' AlmResetBtn8
        ' 
        AlmResetBtn8.BackColor = Color.Gainsboro
        AlmResetBtn8.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlmResetBtn8.ForeColor = Color.Black
        AlmResetBtn8.Location = New Point(348, 92)
        AlmResetBtn8.Name = "AlmResetBtn8"
        AlmResetBtn8.Size = New Size(90, 48)
        AlmResetBtn8.TabIndex = 9
        AlmResetBtn8.Text = "Reset" & vbCrLf & "Alarm"
        AlmResetBtn8.UseVisualStyleBackColor = False
        ' 
        ' HighAlmLbl8
        ' 
        HighAlmLbl8.AutoSize = True
        HighAlmLbl8.BackColor = Color.Red
        HighAlmLbl8.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlmLbl8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmLbl8.Location = New Point(16, 60)
        HighAlmLbl8.Name = "HighAlmLbl8"
        HighAlmLbl8.Size = New Size(78, 17)
        HighAlmLbl8.TabIndex = 12
        HighAlmLbl8.Text = "High Alarm"
        ' 
        ' LowAlmLbl8
        ' 
        LowAlmLbl8.AutoSize = True
        LowAlmLbl8.BackColor = Color.Red
        LowAlmLbl8.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlmLbl8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmLbl8.Location = New Point(16, 116)
        LowAlmLbl8.Name = "LowAlmLbl8"
        LowAlmLbl8.Size = New Size(73, 17)
        LowAlmLbl8.TabIndex = 13
        LowAlmLbl8.Text = "Low Alarm"
        ' 
        ' AudibleCkBx8
        ' 
        AudibleCkBx8.AutoSize = True
        AudibleCkBx8.BackColor = Color.White
        AudibleCkBx8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AudibleCkBx8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        AudibleCkBx8.Location = New Point(16, 152)
        AudibleCkBx8.Name = "AudibleCkBx8"
        AudibleCkBx8.Size = New Size(143, 20)
        AudibleCkBx8.TabIndex = 7
        AudibleCkBx8.Text = "Audible Alarm Enable"
        AudibleCkBx8.UseVisualStyleBackColor = False
        ' 
        ' LowAlmValue8
        ' 
        LowAlmValue8.BackColor = Color.White
        LowAlmValue8.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LowAlmValue8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlmValue8.Location = New Point(175, 112)
        LowAlmValue8.Name = "LowAlmValue8"
        LowAlmValue8.Size = New Size(72, 27)
        LowAlmValue8.TabIndex = 6
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.BackColor = Color.White
        Label15.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label15.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label15.Location = New Point(175, 90)
        Label15.Name = "Label15"
        Label15.Size = New Size(82, 15)
        Label15.TabIndex = 10
        Label15.Text = "Low Limit Value"
        ' 
        ' LowAlarmCkBx8
        ' 
        LowAlarmCkBx8.AutoSize = True
        LowAlarmCkBx8.BackColor = Color.White
        LowAlarmCkBx8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LowAlarmCkBx8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        LowAlarmCkBx8.Location = New Point(16, 92)
        LowAlarmCkBx8.Name = "LowAlarmCkBx8"
        LowAlarmCkBx8.Size = New Size(124, 20)
        LowAlarmCkBx8.TabIndex = 3
        LowAlarmCkBx8.Text = "Enable Low Alarm"
        LowAlarmCkBx8.UseVisualStyleBackColor = False
        ' 
        ' HighAlmValue8
        ' 
        HighAlmValue8.BackColor = Color.White
        HighAlmValue8.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        HighAlmValue8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlmValue8.Location = New Point(175, 56)
        HighAlmValue8.Name = "HighAlmValue8"
        HighAlmValue8.Size = New Size(72, 27)
        HighAlmValue8.TabIndex = 1
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.BackColor = Color.White
        Label16.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label16.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        Label16.Location = New Point(175, 36)
        Label16.Name = "Label16"
        Label16.Size = New Size(86, 15)
        Label16.TabIndex = 5
        Label16.Text = "High Limit Value"
        ' 
        ' HighAlarmCkBx8
        ' 
        HighAlarmCkBx8.AutoSize = True
        HighAlarmCkBx8.BackColor = Color.White
        HighAlarmCkBx8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HighAlarmCkBx8.ForeColor = Color.FromArgb(CByte(30), CByte(30), CByte(30))
        HighAlarmCkBx8.Location = New Point(16, 38)
        HighAlarmCkBx8.Name = "HighAlarmCkBx8"
        HighAlarmCkBx8.Size = New Size(127, 20)
        HighAlarmCkBx8.TabIndex = 2
        HighAlarmCkBx8.Text = "Enable High Alarm"
        HighAlarmCkBx8.UseVisualStyleBackColor = False
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(0, 0)
        Button1.Name = "Button1"
        Button1.Size = New Size(0, 0)
        Button1.TabIndex = 900
        Button1.Visible = False
        ' 
        ' Button2
        ' 
        Button2.Location = New Point(0, 0)
        Button2.Name = "Button2"
        Button2.Size = New Size(0, 0)
        Button2.TabIndex = 901
        Button2.Visible = False
        ' 
        ' AlarmSettingsBtn
        ' 
        AlarmSettingsBtn.BackColor = Color.Gainsboro
        AlarmSettingsBtn.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmSettingsBtn.ForeColor = Color.Black
        AlarmSettingsBtn.Location = New Point(288, 259)
        AlarmSettingsBtn.Name = "AlarmSettingsBtn"
        AlarmSettingsBtn.Size = New Size(190, 38)
        AlarmSettingsBtn.TabIndex = 172
        AlarmSettingsBtn.Text = "Update Alarm Settings"
        AlarmSettingsBtn.UseVisualStyleBackColor = False
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.ForeColor = Color.Black
        ReturnBtn.Location = New Point(12, 259)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(130, 38)
        ReturnBtn.TabIndex = 180
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = False
        ' 
        ' SoftAlarms
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        BackColor = Color.FromArgb(CByte(242), CByte(242), CByte(242))
        ClientSize = New Size(498, 307)
        Controls.Add(AlarmTabControl)
        Controls.Add(AlarmSettingsBtn)
        Controls.Add(ReturnBtn)
        Controls.Add(Button1)
        Controls.Add(Button2)
        DoubleBuffered = True
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedSingle
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MaximizeBox = False
        Name = "SoftAlarms"
        StartPosition = FormStartPosition.CenterParent
        Text = "Software Alarms"
        AlarmTabControl.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        AlarmPanel1.ResumeLayout(False)
        AlarmPanel1.PerformLayout()
        TabPage2.ResumeLayout(False)
        AlarmPanel2.ResumeLayout(False)
        AlarmPanel2.PerformLayout()
        TabPage3.ResumeLayout(False)
        AlarmPanel3.ResumeLayout(False)
        AlarmPanel3.PerformLayout()
        TabPage4.ResumeLayout(False)
        AlarmPanel4.ResumeLayout(False)
        AlarmPanel4.PerformLayout()
        TabPage5.ResumeLayout(False)
        AlarmPanel5.ResumeLayout(False)
        AlarmPanel5.PerformLayout()
        TabPage6.ResumeLayout(False)
        AlarmPanel6.ResumeLayout(False)
        AlarmPanel6.PerformLayout()
        TabPage7.ResumeLayout(False)
        AlarmPanel7.ResumeLayout(False)
        AlarmPanel7.PerformLayout()
        TabPage8.ResumeLayout(False)
        AlarmPanel8.ResumeLayout(False)
        AlarmPanel8.PerformLayout()
        ResumeLayout(False)
    End Sub
End Class
