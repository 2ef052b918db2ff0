<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Tolerance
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tolerance))
        Me.TolTabControl = New System.Windows.Forms.TabControl()
        Me.TabPageFreq = New System.Windows.Forms.TabPage()
        Me.FreqPanel = New Profile.Utility.RoundedPanel()
        Me.EnableAutoSaveCkBx = New System.Windows.Forms.CheckBox()
        Me.FreqLbl = New System.Windows.Forms.Label()
        Me.FreqNumUpDn = New System.Windows.Forms.NumericUpDown()
        Me.HourDayCmBx = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TimeLbl = New System.Windows.Forms.Label()
        Me.TabPageEvent = New System.Windows.Forms.TabPage()
        Me.EventPanel = New Profile.Utility.RoundedPanel()
        Me.TolEventCmBx = New System.Windows.Forms.ComboBox()
        Me.InfoLbl = New System.Windows.Forms.Label()
        Me.TabPagePid1 = New System.Windows.Forms.TabPage()
        Me.TolPanel1 = New Profile.Utility.RoundedPanel()
        Me.HighTolCkBx1 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.BandHighTxtBx1 = New System.Windows.Forms.TextBox()
        Me.Unit1Lbl = New System.Windows.Forms.Label()
        Me.LowTolCkBx1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.BandLowTxtBx1 = New System.Windows.Forms.TextBox()
        Me.Unit2Lbl = New System.Windows.Forms.Label()
        Me.TabPagePid2 = New System.Windows.Forms.TabPage()
        Me.TolPanel2 = New Profile.Utility.RoundedPanel()
        Me.HighTolCkBx2 = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BandHighTxtBx2 = New System.Windows.Forms.TextBox()
        Me.Unit3Lbl = New System.Windows.Forms.Label()
        Me.LowTolCkBx2 = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.BandLowTxtBx2 = New System.Windows.Forms.TextBox()
        Me.Unit4Lbl = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.TolTabControl.SuspendLayout()
        Me.TabPageFreq.SuspendLayout()
        Me.FreqPanel.SuspendLayout()
        CType(Me.FreqNumUpDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageEvent.SuspendLayout()
        Me.EventPanel.SuspendLayout()
        Me.TabPagePid1.SuspendLayout()
        Me.TolPanel1.SuspendLayout()
        Me.TabPagePid2.SuspendLayout()
        Me.TolPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TolTabControl
        '
        Me.TolTabControl.Controls.Add(Me.TabPageFreq)
        Me.TolTabControl.Controls.Add(Me.TabPageEvent)
        Me.TolTabControl.Controls.Add(Me.TabPagePid1)
        Me.TolTabControl.Controls.Add(Me.TabPagePid2)
        Me.TolTabControl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TolTabControl.Location = New System.Drawing.Point(10, 10)
        Me.TolTabControl.Name = "TolTabControl"
        Me.TolTabControl.Padding = New System.Drawing.Point(14, 5)
        Me.TolTabControl.SelectedIndex = 0
        Me.TolTabControl.Size = New System.Drawing.Size(400, 270)
        Me.TolTabControl.TabIndex = 0
        '
        'TabPageFreq
        '
        Me.TabPageFreq.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPageFreq.Controls.Add(Me.FreqPanel)
        Me.TabPageFreq.Location = New System.Drawing.Point(4, 29)
        Me.TabPageFreq.Name = "TabPageFreq"
        Me.TabPageFreq.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageFreq.Size = New System.Drawing.Size(392, 237)
        Me.TabPageFreq.TabIndex = 0
        Me.TabPageFreq.Text = "Report Frequency"
        '
        'FreqPanel
        '
        Me.FreqPanel.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.FreqPanel.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.FreqPanel.AccentBorderWidth = 4
        Me.FreqPanel.BackColor = System.Drawing.Color.White
        Me.FreqPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.FreqPanel.BorderWidth = 1
        Me.FreqPanel.CollapseButtonColor = System.Drawing.Color.White
        Me.FreqPanel.Controls.Add(Me.EnableAutoSaveCkBx)
        Me.FreqPanel.Controls.Add(Me.FreqLbl)
        Me.FreqPanel.Controls.Add(Me.FreqNumUpDn)
        Me.FreqPanel.Controls.Add(Me.HourDayCmBx)
        Me.FreqPanel.Controls.Add(Me.Label1)
        Me.FreqPanel.Controls.Add(Me.TimeLbl)
        Me.FreqPanel.CornerRadius = 12
        Me.FreqPanel.ExpandedHeight = 224
        Me.FreqPanel.Location = New System.Drawing.Point(5, 5)
        Me.FreqPanel.Name = "FreqPanel"
        Me.FreqPanel.Padding = New System.Windows.Forms.Padding(9, 33, 5, 5)
        Me.FreqPanel.ShowAccentBorder = True
        Me.FreqPanel.ShowSparkline = False
        Me.FreqPanel.ShowTitleBar = True
        Me.FreqPanel.ShowTitleIcon = False
        Me.FreqPanel.Size = New System.Drawing.Size(372, 224)
        Me.FreqPanel.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.FreqPanel.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.FreqPanel.SparklineFillEnabled = False
        Me.FreqPanel.SparklineHeight = 24
        Me.FreqPanel.SparklineLineWidth = 1.5!
        Me.FreqPanel.SparklineMaxPoints = 30
        Me.FreqPanel.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.FreqPanel.SparklineRightMargin = 25
        Me.FreqPanel.SparklineWidth = 80
        Me.FreqPanel.TabIndex = 0
        Me.FreqPanel.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.FreqPanel.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.FreqPanel.TitleBarHeight = 28
        Me.FreqPanel.TitleBarPadding = 10
        Me.FreqPanel.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FreqPanel.TitleIcon = "None"
        Me.FreqPanel.TitleIconColor = System.Drawing.Color.White
        Me.FreqPanel.TitleIconSize = 18
        Me.FreqPanel.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.FreqPanel.TitleText = "Report Out Frequency"
        Me.FreqPanel.TitleTextColor = System.Drawing.Color.White
        '
        'EnableAutoSaveCkBx
        '
        Me.EnableAutoSaveCkBx.AutoSize = True
        Me.EnableAutoSaveCkBx.BackColor = System.Drawing.Color.White
        Me.EnableAutoSaveCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EnableAutoSaveCkBx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.EnableAutoSaveCkBx.Location = New System.Drawing.Point(18, 42)
        Me.EnableAutoSaveCkBx.Name = "EnableAutoSaveCkBx"
        Me.EnableAutoSaveCkBx.Size = New System.Drawing.Size(133, 21)
        Me.EnableAutoSaveCkBx.TabIndex = 15
        Me.EnableAutoSaveCkBx.Text = "Enable Auto Save"
        Me.EnableAutoSaveCkBx.UseVisualStyleBackColor = False
        '
        'FreqLbl
        '
        Me.FreqLbl.AutoSize = True
        Me.FreqLbl.BackColor = System.Drawing.Color.White
        Me.FreqLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FreqLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FreqLbl.Location = New System.Drawing.Point(18, 76)
        Me.FreqLbl.Name = "FreqLbl"
        Me.FreqLbl.Size = New System.Drawing.Size(232, 16)
        Me.FreqLbl.TabIndex = 11
        Me.FreqLbl.Text = "Select the frequency for saving reports:"
        '
        'FreqNumUpDn
        '
        Me.FreqNumUpDn.BackColor = System.Drawing.Color.White
        Me.FreqNumUpDn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FreqNumUpDn.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FreqNumUpDn.Location = New System.Drawing.Point(18, 100)
        Me.FreqNumUpDn.Maximum = New Decimal(New Integer() {720, 0, 0, 0})
        Me.FreqNumUpDn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.FreqNumUpDn.Name = "FreqNumUpDn"
        Me.FreqNumUpDn.Size = New System.Drawing.Size(120, 25)
        Me.FreqNumUpDn.TabIndex = 13
        Me.FreqNumUpDn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'HourDayCmBx
        '
        Me.HourDayCmBx.BackColor = System.Drawing.Color.White
        Me.HourDayCmBx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HourDayCmBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HourDayCmBx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HourDayCmBx.FormattingEnabled = True
        Me.HourDayCmBx.Items.AddRange(New Object() {"Minutes", "Hours", "Days"})
        Me.HourDayCmBx.Location = New System.Drawing.Point(148, 100)
        Me.HourDayCmBx.Name = "HourDayCmBx"
        Me.HourDayCmBx.Size = New System.Drawing.Size(130, 25)
        Me.HourDayCmBx.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(18, 140)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Report will be saved every:"
        '
        'TimeLbl
        '
        Me.TimeLbl.AutoSize = True
        Me.TimeLbl.BackColor = System.Drawing.Color.White
        Me.TimeLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TimeLbl.Location = New System.Drawing.Point(190, 139)
        Me.TimeLbl.Name = "TimeLbl"
        Me.TimeLbl.Size = New System.Drawing.Size(55, 17)
        Me.TimeLbl.TabIndex = 16
        Me.TimeLbl.Text = "5 Hours"
        '
        'TabPageEvent
        '
        Me.TabPageEvent.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPageEvent.Controls.Add(Me.EventPanel)
        Me.TabPageEvent.Location = New System.Drawing.Point(4, 29)
        Me.TabPageEvent.Name = "TabPageEvent"
        Me.TabPageEvent.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPageEvent.Size = New System.Drawing.Size(392, 237)
        Me.TabPageEvent.TabIndex = 1
        Me.TabPageEvent.Text = "Trigger Signal"
        '
        'EventPanel
        '
        Me.EventPanel.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.EventPanel.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.EventPanel.AccentBorderWidth = 4
        Me.EventPanel.BackColor = System.Drawing.Color.White
        Me.EventPanel.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.EventPanel.BorderWidth = 1
        Me.EventPanel.CollapseButtonColor = System.Drawing.Color.White
        Me.EventPanel.Controls.Add(Me.TolEventCmBx)
        Me.EventPanel.Controls.Add(Me.InfoLbl)
        Me.EventPanel.CornerRadius = 12
        Me.EventPanel.ExpandedHeight = 224
        Me.EventPanel.Location = New System.Drawing.Point(5, 5)
        Me.EventPanel.Name = "EventPanel"
        Me.EventPanel.Padding = New System.Windows.Forms.Padding(9, 33, 5, 5)
        Me.EventPanel.ShowAccentBorder = True
        Me.EventPanel.ShowSparkline = False
        Me.EventPanel.ShowTitleBar = True
        Me.EventPanel.ShowTitleIcon = False
        Me.EventPanel.Size = New System.Drawing.Size(372, 224)
        Me.EventPanel.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.EventPanel.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.EventPanel.SparklineFillEnabled = False
        Me.EventPanel.SparklineHeight = 24
        Me.EventPanel.SparklineLineWidth = 1.5!
        Me.EventPanel.SparklineMaxPoints = 30
        Me.EventPanel.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.EventPanel.SparklineRightMargin = 25
        Me.EventPanel.SparklineWidth = 80
        Me.EventPanel.TabIndex = 0
        Me.EventPanel.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.EventPanel.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.EventPanel.TitleBarHeight = 28
        Me.EventPanel.TitleBarPadding = 10
        Me.EventPanel.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.EventPanel.TitleIcon = "None"
        Me.EventPanel.TitleIconColor = System.Drawing.Color.White
        Me.EventPanel.TitleIconSize = 18
        Me.EventPanel.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.EventPanel.TitleText = "Tolerance Monitor Trigger Signal"
        Me.EventPanel.TitleTextColor = System.Drawing.Color.White
        '
        'TolEventCmBx
        '
        Me.TolEventCmBx.AllowDrop = True
        Me.TolEventCmBx.BackColor = System.Drawing.Color.White
        Me.TolEventCmBx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TolEventCmBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TolEventCmBx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TolEventCmBx.FormattingEnabled = True
        Me.TolEventCmBx.Items.AddRange(New Object() {"No Steps", "All Steps", "All Soaks", "Event 1", "Event 2", "Event 3", "Event 4", "Event 5", "Event 6", "Event 7", "Event 8"})
        Me.TolEventCmBx.Location = New System.Drawing.Point(18, 44)
        Me.TolEventCmBx.Name = "TolEventCmBx"
        Me.TolEventCmBx.Size = New System.Drawing.Size(170, 25)
        Me.TolEventCmBx.TabIndex = 1
        '
        'InfoLbl
        '
        Me.InfoLbl.BackColor = System.Drawing.Color.White
        Me.InfoLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.InfoLbl.Location = New System.Drawing.Point(18, 84)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Padding = New System.Windows.Forms.Padding(8)
        Me.InfoLbl.Size = New System.Drawing.Size(336, 120)
        Me.InfoLbl.TabIndex = 2
        Me.InfoLbl.Text = resources.GetString("InfoLbl.Text")
        '
        'TabPagePid1
        '
        Me.TabPagePid1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPagePid1.Controls.Add(Me.TolPanel1)
        Me.TabPagePid1.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePid1.Name = "TabPagePid1"
        Me.TabPagePid1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPagePid1.Size = New System.Drawing.Size(392, 237)
        Me.TabPagePid1.TabIndex = 2
        Me.TabPagePid1.Text = "PID 1 Band"
        '
        'TolPanel1
        '
        Me.TolPanel1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.TolPanel1.AccentBorderWidth = 4
        Me.TolPanel1.BackColor = System.Drawing.Color.White
        Me.TolPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.TolPanel1.BorderWidth = 1
        Me.TolPanel1.CollapseButtonColor = System.Drawing.Color.White
        Me.TolPanel1.Controls.Add(Me.HighTolCkBx1)
        Me.TolPanel1.Controls.Add(Me.Label8)
        Me.TolPanel1.Controls.Add(Me.BandHighTxtBx1)
        Me.TolPanel1.Controls.Add(Me.Unit1Lbl)
        Me.TolPanel1.Controls.Add(Me.LowTolCkBx1)
        Me.TolPanel1.Controls.Add(Me.Label9)
        Me.TolPanel1.Controls.Add(Me.BandLowTxtBx1)
        Me.TolPanel1.Controls.Add(Me.Unit2Lbl)
        Me.TolPanel1.CornerRadius = 12
        Me.TolPanel1.ExpandedHeight = 224
        Me.TolPanel1.Location = New System.Drawing.Point(5, 5)
        Me.TolPanel1.Name = "TolPanel1"
        Me.TolPanel1.Padding = New System.Windows.Forms.Padding(9, 33, 5, 5)
        Me.TolPanel1.ShowAccentBorder = True
        Me.TolPanel1.ShowSparkline = False
        Me.TolPanel1.ShowTitleBar = True
        Me.TolPanel1.ShowTitleIcon = False
        Me.TolPanel1.Size = New System.Drawing.Size(372, 224)
        Me.TolPanel1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel1.SparklineFillEnabled = False
        Me.TolPanel1.SparklineHeight = 24
        Me.TolPanel1.SparklineLineWidth = 1.5!
        Me.TolPanel1.SparklineMaxPoints = 30
        Me.TolPanel1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.TolPanel1.SparklineRightMargin = 25
        Me.TolPanel1.SparklineWidth = 80
        Me.TolPanel1.TabIndex = 0
        Me.TolPanel1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TolPanel1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel1.TitleBarHeight = 28
        Me.TolPanel1.TitleBarPadding = 10
        Me.TolPanel1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TolPanel1.TitleIcon = "None"
        Me.TolPanel1.TitleIconColor = System.Drawing.Color.White
        Me.TolPanel1.TitleIconSize = 18
        Me.TolPanel1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.TolPanel1.TitleText = "Tolerance Band Settings PID 1"
        Me.TolPanel1.TitleTextColor = System.Drawing.Color.White
        '
        'HighTolCkBx1
        '
        Me.HighTolCkBx1.AutoSize = True
        Me.HighTolCkBx1.BackColor = System.Drawing.Color.White
        Me.HighTolCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighTolCkBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HighTolCkBx1.Location = New System.Drawing.Point(14, 42)
        Me.HighTolCkBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.HighTolCkBx1.Name = "HighTolCkBx1"
        Me.HighTolCkBx1.Size = New System.Drawing.Size(111, 36)
        Me.HighTolCkBx1.TabIndex = 111
        Me.HighTolCkBx1.Text = "Monitor High " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tolerance Band"
        Me.HighTolCkBx1.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(134, 50)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 16)
        Me.Label8.TabIndex = 107
        Me.Label8.Text = "High Tolerance Band"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BandHighTxtBx1
        '
        Me.BandHighTxtBx1.BackColor = System.Drawing.Color.White
        Me.BandHighTxtBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BandHighTxtBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.BandHighTxtBx1.Location = New System.Drawing.Point(268, 47)
        Me.BandHighTxtBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.BandHighTxtBx1.MaxLength = 5
        Me.BandHighTxtBx1.Name = "BandHighTxtBx1"
        Me.BandHighTxtBx1.Size = New System.Drawing.Size(58, 25)
        Me.BandHighTxtBx1.TabIndex = 109
        Me.BandHighTxtBx1.Text = "3.00"
        Me.BandHighTxtBx1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Unit1Lbl
        '
        Me.Unit1Lbl.AutoSize = True
        Me.Unit1Lbl.BackColor = System.Drawing.Color.White
        Me.Unit1Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit1Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Unit1Lbl.Location = New System.Drawing.Point(330, 50)
        Me.Unit1Lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Unit1Lbl.Name = "Unit1Lbl"
        Me.Unit1Lbl.Size = New System.Drawing.Size(37, 16)
        Me.Unit1Lbl.TabIndex = 113
        Me.Unit1Lbl.Text = "None"
        '
        'LowTolCkBx1
        '
        Me.LowTolCkBx1.AutoSize = True
        Me.LowTolCkBx1.BackColor = System.Drawing.Color.White
        Me.LowTolCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowTolCkBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LowTolCkBx1.Location = New System.Drawing.Point(14, 92)
        Me.LowTolCkBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.LowTolCkBx1.Name = "LowTolCkBx1"
        Me.LowTolCkBx1.Size = New System.Drawing.Size(111, 36)
        Me.LowTolCkBx1.TabIndex = 112
        Me.LowTolCkBx1.Text = "Monitor Low " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tolerance Band"
        Me.LowTolCkBx1.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.White
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(134, 100)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 16)
        Me.Label9.TabIndex = 108
        Me.Label9.Text = "Low Tolerance Band"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BandLowTxtBx1
        '
        Me.BandLowTxtBx1.BackColor = System.Drawing.Color.White
        Me.BandLowTxtBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BandLowTxtBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.BandLowTxtBx1.Location = New System.Drawing.Point(268, 97)
        Me.BandLowTxtBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.BandLowTxtBx1.MaxLength = 5
        Me.BandLowTxtBx1.Name = "BandLowTxtBx1"
        Me.BandLowTxtBx1.Size = New System.Drawing.Size(58, 25)
        Me.BandLowTxtBx1.TabIndex = 110
        Me.BandLowTxtBx1.Text = "-3.00"
        Me.BandLowTxtBx1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Unit2Lbl
        '
        Me.Unit2Lbl.AutoSize = True
        Me.Unit2Lbl.BackColor = System.Drawing.Color.White
        Me.Unit2Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit2Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Unit2Lbl.Location = New System.Drawing.Point(330, 100)
        Me.Unit2Lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Unit2Lbl.Name = "Unit2Lbl"
        Me.Unit2Lbl.Size = New System.Drawing.Size(37, 16)
        Me.Unit2Lbl.TabIndex = 114
        Me.Unit2Lbl.Text = "None"
        '
        'TabPagePid2
        '
        Me.TabPagePid2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPagePid2.Controls.Add(Me.TolPanel2)
        Me.TabPagePid2.Location = New System.Drawing.Point(4, 29)
        Me.TabPagePid2.Name = "TabPagePid2"
        Me.TabPagePid2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPagePid2.Size = New System.Drawing.Size(392, 237)
        Me.TabPagePid2.TabIndex = 3
        Me.TabPagePid2.Text = "PID 2 Band"
        '
        'TolPanel2
        '
        Me.TolPanel2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.TolPanel2.AccentBorderWidth = 4
        Me.TolPanel2.BackColor = System.Drawing.Color.White
        Me.TolPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.TolPanel2.BorderWidth = 1
        Me.TolPanel2.CollapseButtonColor = System.Drawing.Color.White
        Me.TolPanel2.Controls.Add(Me.HighTolCkBx2)
        Me.TolPanel2.Controls.Add(Me.Label4)
        Me.TolPanel2.Controls.Add(Me.BandHighTxtBx2)
        Me.TolPanel2.Controls.Add(Me.Unit3Lbl)
        Me.TolPanel2.Controls.Add(Me.LowTolCkBx2)
        Me.TolPanel2.Controls.Add(Me.Label5)
        Me.TolPanel2.Controls.Add(Me.BandLowTxtBx2)
        Me.TolPanel2.Controls.Add(Me.Unit4Lbl)
        Me.TolPanel2.CornerRadius = 12
        Me.TolPanel2.ExpandedHeight = 224
        Me.TolPanel2.Location = New System.Drawing.Point(5, 5)
        Me.TolPanel2.Name = "TolPanel2"
        Me.TolPanel2.Padding = New System.Windows.Forms.Padding(9, 33, 5, 5)
        Me.TolPanel2.ShowAccentBorder = True
        Me.TolPanel2.ShowSparkline = False
        Me.TolPanel2.ShowTitleBar = True
        Me.TolPanel2.ShowTitleIcon = False
        Me.TolPanel2.Size = New System.Drawing.Size(372, 224)
        Me.TolPanel2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel2.SparklineFillEnabled = False
        Me.TolPanel2.SparklineHeight = 24
        Me.TolPanel2.SparklineLineWidth = 1.5!
        Me.TolPanel2.SparklineMaxPoints = 30
        Me.TolPanel2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.TolPanel2.SparklineRightMargin = 25
        Me.TolPanel2.SparklineWidth = 80
        Me.TolPanel2.TabIndex = 0
        Me.TolPanel2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.TolPanel2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.TolPanel2.TitleBarHeight = 28
        Me.TolPanel2.TitleBarPadding = 10
        Me.TolPanel2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TolPanel2.TitleIcon = "None"
        Me.TolPanel2.TitleIconColor = System.Drawing.Color.White
        Me.TolPanel2.TitleIconSize = 18
        Me.TolPanel2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.TolPanel2.TitleText = "Tolerance Band Settings PID 2"
        Me.TolPanel2.TitleTextColor = System.Drawing.Color.White
        '
        'HighTolCkBx2
        '
        Me.HighTolCkBx2.AutoSize = True
        Me.HighTolCkBx2.BackColor = System.Drawing.Color.White
        Me.HighTolCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighTolCkBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HighTolCkBx2.Location = New System.Drawing.Point(14, 42)
        Me.HighTolCkBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.HighTolCkBx2.Name = "HighTolCkBx2"
        Me.HighTolCkBx2.Size = New System.Drawing.Size(111, 36)
        Me.HighTolCkBx2.TabIndex = 111
        Me.HighTolCkBx2.Text = "Monitor High " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tolerance Band"
        Me.HighTolCkBx2.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(134, 50)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(121, 16)
        Me.Label4.TabIndex = 107
        Me.Label4.Text = "High Tolerance Band"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BandHighTxtBx2
        '
        Me.BandHighTxtBx2.BackColor = System.Drawing.Color.White
        Me.BandHighTxtBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BandHighTxtBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.BandHighTxtBx2.Location = New System.Drawing.Point(268, 47)
        Me.BandHighTxtBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.BandHighTxtBx2.MaxLength = 5
        Me.BandHighTxtBx2.Name = "BandHighTxtBx2"
        Me.BandHighTxtBx2.Size = New System.Drawing.Size(58, 25)
        Me.BandHighTxtBx2.TabIndex = 109
        Me.BandHighTxtBx2.Text = "3.00"
        Me.BandHighTxtBx2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Unit3Lbl
        '
        Me.Unit3Lbl.AutoSize = True
        Me.Unit3Lbl.BackColor = System.Drawing.Color.White
        Me.Unit3Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit3Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Unit3Lbl.Location = New System.Drawing.Point(330, 50)
        Me.Unit3Lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Unit3Lbl.Name = "Unit3Lbl"
        Me.Unit3Lbl.Size = New System.Drawing.Size(37, 16)
        Me.Unit3Lbl.TabIndex = 113
        Me.Unit3Lbl.Text = "None"
        '
        'LowTolCkBx2
        '
        Me.LowTolCkBx2.AutoSize = True
        Me.LowTolCkBx2.BackColor = System.Drawing.Color.White
        Me.LowTolCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowTolCkBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LowTolCkBx2.Location = New System.Drawing.Point(14, 92)
        Me.LowTolCkBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.LowTolCkBx2.Name = "LowTolCkBx2"
        Me.LowTolCkBx2.Size = New System.Drawing.Size(111, 36)
        Me.LowTolCkBx2.TabIndex = 112
        Me.LowTolCkBx2.Text = "Monitor Low " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Tolerance Band"
        Me.LowTolCkBx2.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(134, 100)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(118, 16)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Low Tolerance Band"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BandLowTxtBx2
        '
        Me.BandLowTxtBx2.BackColor = System.Drawing.Color.White
        Me.BandLowTxtBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BandLowTxtBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.BandLowTxtBx2.Location = New System.Drawing.Point(268, 97)
        Me.BandLowTxtBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.BandLowTxtBx2.MaxLength = 5
        Me.BandLowTxtBx2.Name = "BandLowTxtBx2"
        Me.BandLowTxtBx2.Size = New System.Drawing.Size(58, 25)
        Me.BandLowTxtBx2.TabIndex = 110
        Me.BandLowTxtBx2.Text = "-3.00"
        Me.BandLowTxtBx2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Unit4Lbl
        '
        Me.Unit4Lbl.AutoSize = True
        Me.Unit4Lbl.BackColor = System.Drawing.Color.White
        Me.Unit4Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Unit4Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Unit4Lbl.Location = New System.Drawing.Point(330, 100)
        Me.Unit4Lbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Unit4Lbl.Name = "Unit4Lbl"
        Me.Unit4Lbl.Size = New System.Drawing.Size(37, 16)
        Me.Unit4Lbl.TabIndex = 114
        Me.Unit4Lbl.Text = "None"
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.ForeColor = System.Drawing.Color.Black
        Me.ReturnBtn.Location = New System.Drawing.Point(12, 288)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(130, 38)
        Me.ReturnBtn.TabIndex = 7
        Me.ReturnBtn.Text = "Save and Return"
        Me.ReturnBtn.UseVisualStyleBackColor = False
        '
        'Tolerance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(422, 336)
        Me.Controls.Add(Me.TolTabControl)
        Me.Controls.Add(Me.ReturnBtn)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Tolerance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tolerance Band Monitoring"
        Me.TolTabControl.ResumeLayout(False)
        Me.TabPageFreq.ResumeLayout(False)
        Me.FreqPanel.ResumeLayout(False)
        Me.FreqPanel.PerformLayout()
        CType(Me.FreqNumUpDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageEvent.ResumeLayout(False)
        Me.EventPanel.ResumeLayout(False)
        Me.TabPagePid1.ResumeLayout(False)
        Me.TolPanel1.ResumeLayout(False)
        Me.TolPanel1.PerformLayout()
        Me.TabPagePid2.ResumeLayout(False)
        Me.TolPanel2.ResumeLayout(False)
        Me.TolPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TolTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPageFreq As System.Windows.Forms.TabPage
    Friend WithEvents FreqPanel As Profile.Utility.RoundedPanel
    Friend WithEvents TabPageEvent As System.Windows.Forms.TabPage
    Friend WithEvents EventPanel As Profile.Utility.RoundedPanel
    Friend WithEvents TabPagePid1 As System.Windows.Forms.TabPage
    Friend WithEvents TolPanel1 As Profile.Utility.RoundedPanel
    Friend WithEvents TabPagePid2 As System.Windows.Forms.TabPage
    Friend WithEvents TolPanel2 As Profile.Utility.RoundedPanel
    Friend WithEvents EnableAutoSaveCkBx As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FreqNumUpDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents HourDayCmBx As System.Windows.Forms.ComboBox
    Friend WithEvents FreqLbl As System.Windows.Forms.Label
    Friend WithEvents TimeLbl As System.Windows.Forms.Label
    Friend WithEvents TolEventCmBx As System.Windows.Forms.ComboBox
    Friend WithEvents InfoLbl As System.Windows.Forms.Label
    Friend WithEvents Unit2Lbl As System.Windows.Forms.Label
    Friend WithEvents HighTolCkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents BandHighTxtBx1 As System.Windows.Forms.TextBox
    Friend WithEvents Unit1Lbl As System.Windows.Forms.Label
    Friend WithEvents BandLowTxtBx1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LowTolCkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Unit4Lbl As System.Windows.Forms.Label
    Friend WithEvents HighTolCkBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents BandHighTxtBx2 As System.Windows.Forms.TextBox
    Friend WithEvents Unit3Lbl As System.Windows.Forms.Label
    Friend WithEvents BandLowTxtBx2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LowTolCkBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
End Class
