Partial Class Tune
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Tune))
        Me.TuneTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PIDGrpBx1 = New Profile.Utility.RoundedPanel()
        Me.Zone1Lbl = New System.Windows.Forms.Label()
        Me.ZonePVLbl1 = New System.Windows.Forms.Label()
        Me.SetpointLbl1 = New System.Windows.Forms.Label()
        Me.SetpointBtn1 = New System.Windows.Forms.Button()
        Me.AutoTuneLbl1 = New System.Windows.Forms.Label()
        Me.AutoCmboBx1 = New System.Windows.Forms.ComboBox()
        Me.AutoSPBtn1 = New System.Windows.Forms.Button()
        Me.AutotuneaggLbl1 = New System.Windows.Forms.Label()
        Me.StartBtn1 = New System.Windows.Forms.Button()
        Me.AutoStatusLbl1 = New System.Windows.Forms.Label()
        Me.AutoStatusValue1 = New System.Windows.Forms.Label()
        Me.InnerPIDGrpBx1 = New Profile.Utility.RoundedPanel()
        Me.HeatPBBtn1 = New System.Windows.Forms.Button()
        Me.CoolPBBtn1 = New System.Windows.Forms.Button()
        Me.IntBtn1 = New System.Windows.Forms.Button()
        Me.DerBtn1 = New System.Windows.Forms.Button()
        Me.DeadBandBtn1 = New System.Windows.Forms.Button()
        Me.HeatPBLbl1 = New System.Windows.Forms.Label()
        Me.CoolPBLbl1 = New System.Windows.Forms.Label()
        Me.IntLbl1 = New System.Windows.Forms.Label()
        Me.DerLbl1 = New System.Windows.Forms.Label()
        Me.DeadBandLbl1 = New System.Windows.Forms.Label()
        Me.OuterPIDGrpBx1 = New Profile.Utility.RoundedPanel()
        Me.OuterHeatPBBtn1 = New System.Windows.Forms.Button()
        Me.OuterCoolPBBtn1 = New System.Windows.Forms.Button()
        Me.OuterIntBtn1 = New System.Windows.Forms.Button()
        Me.OuterDerBtn1 = New System.Windows.Forms.Button()
        Me.OuterDBBtn1 = New System.Windows.Forms.Button()
        Me.OuterHeatPBLbl1 = New System.Windows.Forms.Label()
        Me.OuterCoolPBLbl1 = New System.Windows.Forms.Label()
        Me.OuterIntLbl1 = New System.Windows.Forms.Label()
        Me.OuterDerLbl1 = New System.Windows.Forms.Label()
        Me.OuterDBLbl1 = New System.Windows.Forms.Label()
        Me.CascadeRangeGrpBx1 = New Profile.Utility.RoundedPanel()
        Me.CascadeLbl1 = New System.Windows.Forms.Label()
        Me.FunctionCmboBx1 = New System.Windows.Forms.ComboBox()
        Me.RangeLowLbl1 = New System.Windows.Forms.Label()
        Me.RangeLowBtn1 = New System.Windows.Forms.Button()
        Me.RangeHighLbl1 = New System.Windows.Forms.Label()
        Me.RangeHighBtn1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.PIDGrpBx2 = New Profile.Utility.RoundedPanel()
        Me.Zone2Lbl = New System.Windows.Forms.Label()
        Me.ZonePVLbl2 = New System.Windows.Forms.Label()
        Me.SetpointLbl2 = New System.Windows.Forms.Label()
        Me.SetpointBtn2 = New System.Windows.Forms.Button()
        Me.AutoTuneLbl2 = New System.Windows.Forms.Label()
        Me.AutoCmboBx2 = New System.Windows.Forms.ComboBox()
        Me.AutoSPBtn2 = New System.Windows.Forms.Button()
        Me.AutotuneaggLbl2 = New System.Windows.Forms.Label()
        Me.StartBtn2 = New System.Windows.Forms.Button()
        Me.AutoStatusLbl2 = New System.Windows.Forms.Label()
        Me.AutoStatusValue2 = New System.Windows.Forms.Label()
        Me.InnerPIDGrpBx2 = New Profile.Utility.RoundedPanel()
        Me.HeatPBBtn2 = New System.Windows.Forms.Button()
        Me.CoolPBBtn2 = New System.Windows.Forms.Button()
        Me.IntBtn2 = New System.Windows.Forms.Button()
        Me.DerBtn2 = New System.Windows.Forms.Button()
        Me.DeadBandBtn2 = New System.Windows.Forms.Button()
        Me.HeatPBLbl2 = New System.Windows.Forms.Label()
        Me.CoolPBLbl2 = New System.Windows.Forms.Label()
        Me.IntLbl2 = New System.Windows.Forms.Label()
        Me.DerLbl2 = New System.Windows.Forms.Label()
        Me.DeadBandLbl2 = New System.Windows.Forms.Label()
        Me.OuterPIDGrpBx2 = New Profile.Utility.RoundedPanel()
        Me.OuterHeatPBBtn2 = New System.Windows.Forms.Button()
        Me.OuterCoolPBBtn2 = New System.Windows.Forms.Button()
        Me.OuterIntBtn2 = New System.Windows.Forms.Button()
        Me.OuterDerBtn2 = New System.Windows.Forms.Button()
        Me.OuterDBBtn2 = New System.Windows.Forms.Button()
        Me.OuterHeatPBLbl2 = New System.Windows.Forms.Label()
        Me.OuterCoolLbl2 = New System.Windows.Forms.Label()
        Me.OuterIntLbl2 = New System.Windows.Forms.Label()
        Me.OuterDerLbl2 = New System.Windows.Forms.Label()
        Me.OuterDBLbl2 = New System.Windows.Forms.Label()
        Me.CascadeRangeGrpBx2 = New Profile.Utility.RoundedPanel()
        Me.CascadeLbl2 = New System.Windows.Forms.Label()
        Me.FunctionCmboBx2 = New System.Windows.Forms.ComboBox()
        Me.RangeLowLbl2 = New System.Windows.Forms.Label()
        Me.RangeLowBtn2 = New System.Windows.Forms.Button()
        Me.RangeHighLbl2 = New System.Windows.Forms.Label()
        Me.RangeHighBtn2 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.PIDGrpBx3 = New Profile.Utility.RoundedPanel()
        Me.Zone3Lbl = New System.Windows.Forms.Label()
        Me.ZonePVLbl3 = New System.Windows.Forms.Label()
        Me.SetpointLbl3 = New System.Windows.Forms.Label()
        Me.SetpointBtn3 = New System.Windows.Forms.Button()
        Me.AutoTuneLbl3 = New System.Windows.Forms.Label()
        Me.AutoCmboBx3 = New System.Windows.Forms.ComboBox()
        Me.AutoSPBtn3 = New System.Windows.Forms.Button()
        Me.AutotuneaggLbl3 = New System.Windows.Forms.Label()
        Me.StartBtn3 = New System.Windows.Forms.Button()
        Me.AutoStatusLbl3 = New System.Windows.Forms.Label()
        Me.AutoStatusValue3 = New System.Windows.Forms.Label()
        Me.HeatPBBtn3 = New System.Windows.Forms.Button()
        Me.CoolPBBtn3 = New System.Windows.Forms.Button()
        Me.IntBtn3 = New System.Windows.Forms.Button()
        Me.DirBtn3 = New System.Windows.Forms.Button()
        Me.DeadBandBtn3 = New System.Windows.Forms.Button()
        Me.HeatPBLbl3 = New System.Windows.Forms.Label()
        Me.CoolPBLbl3 = New System.Windows.Forms.Label()
        Me.IntLbl3 = New System.Windows.Forms.Label()
        Me.DerLbl3 = New System.Windows.Forms.Label()
        Me.DeadBandLbl3 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.PIDGrpBx4 = New Profile.Utility.RoundedPanel()
        Me.Zone4Lbl = New System.Windows.Forms.Label()
        Me.ZonePVLbl4 = New System.Windows.Forms.Label()
        Me.SetpointLbl4 = New System.Windows.Forms.Label()
        Me.SetpointBtn4 = New System.Windows.Forms.Button()
        Me.AutoTuneLbl4 = New System.Windows.Forms.Label()
        Me.AutoCmboBx4 = New System.Windows.Forms.ComboBox()
        Me.AutoSPBtn4 = New System.Windows.Forms.Button()
        Me.AutotuneaggLbl4 = New System.Windows.Forms.Label()
        Me.StartBtn4 = New System.Windows.Forms.Button()
        Me.AutoStatusLbl4 = New System.Windows.Forms.Label()
        Me.AutoStatusValue4 = New System.Windows.Forms.Label()
        Me.HeatPBBtn4 = New System.Windows.Forms.Button()
        Me.CoolPBBtn4 = New System.Windows.Forms.Button()
        Me.IntBtn4 = New System.Windows.Forms.Button()
        Me.DirBtn4 = New System.Windows.Forms.Button()
        Me.DeadBandBtn4 = New System.Windows.Forms.Button()
        Me.HeatPBLbl4 = New System.Windows.Forms.Label()
        Me.CoolPBLbl4 = New System.Windows.Forms.Label()
        Me.IntLbl4 = New System.Windows.Forms.Label()
        Me.DerLbl4 = New System.Windows.Forms.Label()
        Me.DeadBandLbl4 = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.TuneTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.PIDGrpBx1.SuspendLayout()
        Me.InnerPIDGrpBx1.SuspendLayout()
        Me.OuterPIDGrpBx1.SuspendLayout()
        Me.CascadeRangeGrpBx1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.PIDGrpBx2.SuspendLayout()
        Me.InnerPIDGrpBx2.SuspendLayout()
        Me.OuterPIDGrpBx2.SuspendLayout()
        Me.CascadeRangeGrpBx2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.PIDGrpBx3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.PIDGrpBx4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TuneTabControl
        '
        Me.TuneTabControl.Controls.Add(Me.TabPage1)
        Me.TuneTabControl.Controls.Add(Me.TabPage2)
        Me.TuneTabControl.Controls.Add(Me.TabPage3)
        Me.TuneTabControl.Controls.Add(Me.TabPage4)
        resources.ApplyResources(Me.TuneTabControl, "TuneTabControl")
        Me.TuneTabControl.Name = "TuneTabControl"
        Me.TuneTabControl.SelectedIndex = 0
        Me.TuneTabControl.Padding = New System.Drawing.Point(14, 5)
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.PIDGrpBx1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'PIDGrpBx1
        '
        Me.PIDGrpBx1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.PIDGrpBx1.AccentBorderWidth = 4
        Me.PIDGrpBx1.BackColor = System.Drawing.Color.White
        Me.PIDGrpBx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.PIDGrpBx1.BorderWidth = 1
        Me.PIDGrpBx1.CollapseButtonColor = System.Drawing.Color.White
        Me.PIDGrpBx1.Controls.Add(Me.Zone1Lbl)
        Me.PIDGrpBx1.Controls.Add(Me.ZonePVLbl1)
        Me.PIDGrpBx1.Controls.Add(Me.SetpointLbl1)
        Me.PIDGrpBx1.Controls.Add(Me.SetpointBtn1)
        Me.PIDGrpBx1.Controls.Add(Me.AutoTuneLbl1)
        Me.PIDGrpBx1.Controls.Add(Me.AutoCmboBx1)
        Me.PIDGrpBx1.Controls.Add(Me.AutoSPBtn1)
        Me.PIDGrpBx1.Controls.Add(Me.AutotuneaggLbl1)
        Me.PIDGrpBx1.Controls.Add(Me.StartBtn1)
        Me.PIDGrpBx1.Controls.Add(Me.AutoStatusLbl1)
        Me.PIDGrpBx1.Controls.Add(Me.AutoStatusValue1)
        Me.PIDGrpBx1.Controls.Add(Me.InnerPIDGrpBx1)
        Me.PIDGrpBx1.Controls.Add(Me.OuterPIDGrpBx1)
        Me.PIDGrpBx1.Controls.Add(Me.CascadeRangeGrpBx1)
        Me.PIDGrpBx1.CornerRadius = 12
        Me.PIDGrpBx1.ExpandedHeight = 470
        resources.ApplyResources(Me.PIDGrpBx1, "PIDGrpBx1")
        Me.PIDGrpBx1.Name = "PIDGrpBx1"
        Me.PIDGrpBx1.ShowAccentBorder = False
        Me.PIDGrpBx1.ShowSparkline = False
        Me.PIDGrpBx1.ShowTitleBar = True
        Me.PIDGrpBx1.ShowTitleIcon = False
        Me.PIDGrpBx1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx1.SparklineFillEnabled = False
        Me.PIDGrpBx1.SparklineHeight = 24
        Me.PIDGrpBx1.SparklineLineWidth = CType(1.5!, Single)
        Me.PIDGrpBx1.SparklineMaxPoints = 30
        Me.PIDGrpBx1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.PIDGrpBx1.SparklineRightMargin = 25
        Me.PIDGrpBx1.SparklineWidth = 80
        Me.PIDGrpBx1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDGrpBx1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.PIDGrpBx1.TitleBarHeight = 28
        Me.PIDGrpBx1.TitleBarPadding = 10
        Me.PIDGrpBx1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PIDGrpBx1.TitleIcon = "None"
        Me.PIDGrpBx1.TitleIconColor = System.Drawing.Color.White
        Me.PIDGrpBx1.TitleIconSize = 18
        Me.PIDGrpBx1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.PIDGrpBx1.TitleText = "Control Loop 1"
        Me.PIDGrpBx1.TitleTextColor = System.Drawing.Color.White
        '
        'Zone1Lbl
        '
        Me.Zone1Lbl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Zone1Lbl, "Zone1Lbl")
        Me.Zone1Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone1Lbl.Name = "Zone1Lbl"
        '
        'ZonePVLbl1
        '
        Me.ZonePVLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ZonePVLbl1, "ZonePVLbl1")
        Me.ZonePVLbl1.ForeColor = System.Drawing.Color.Navy
        Me.ZonePVLbl1.Name = "ZonePVLbl1"
        '
        'SetpointLbl1
        '
        Me.SetpointLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointLbl1, "SetpointLbl1")
        Me.SetpointLbl1.ForeColor = System.Drawing.Color.Navy
        Me.SetpointLbl1.Name = "SetpointLbl1"
        '
        'SetpointBtn1
        '
        Me.SetpointBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointBtn1, "SetpointBtn1")
        Me.SetpointBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SetpointBtn1.Name = "SetpointBtn1"
        Me.SetpointBtn1.UseVisualStyleBackColor = False
        '
        'AutoTuneLbl1
        '
        Me.AutoTuneLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoTuneLbl1, "AutoTuneLbl1")
        Me.AutoTuneLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoTuneLbl1.Name = "AutoTuneLbl1"
        '
        'AutoCmboBx1
        '
        Me.AutoCmboBx1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoCmboBx1, "AutoCmboBx1")
        Me.AutoCmboBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoCmboBx1.FormattingEnabled = True
        Me.AutoCmboBx1.Items.AddRange(New Object() {resources.GetString("AutoCmboBx1.Items"), resources.GetString("AutoCmboBx1.Items1"), resources.GetString("AutoCmboBx1.Items2")})
        Me.AutoCmboBx1.Name = "AutoCmboBx1"
        '
        'AutoSPBtn1
        '
        Me.AutoSPBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoSPBtn1, "AutoSPBtn1")
        Me.AutoSPBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoSPBtn1.Name = "AutoSPBtn1"
        Me.AutoSPBtn1.UseVisualStyleBackColor = False
        '
        'AutotuneaggLbl1
        '
        resources.ApplyResources(Me.AutotuneaggLbl1, "AutotuneaggLbl1")
        Me.AutotuneaggLbl1.BackColor = System.Drawing.Color.White
        Me.AutotuneaggLbl1.ForeColor = System.Drawing.Color.Navy
        Me.AutotuneaggLbl1.Name = "AutotuneaggLbl1"
        '
        'StartBtn1
        '
        Me.StartBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StartBtn1, "StartBtn1")
        Me.StartBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.StartBtn1.Name = "StartBtn1"
        Me.StartBtn1.UseVisualStyleBackColor = False
        '
        'AutoStatusLbl1
        '
        Me.AutoStatusLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusLbl1, "AutoStatusLbl1")
        Me.AutoStatusLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoStatusLbl1.Name = "AutoStatusLbl1"
        '
        'AutoStatusValue1
        '
        Me.AutoStatusValue1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusValue1, "AutoStatusValue1")
        Me.AutoStatusValue1.ForeColor = System.Drawing.Color.Green
        Me.AutoStatusValue1.Name = "AutoStatusValue1"
        '
        'InnerPIDGrpBx1
        '
        Me.InnerPIDGrpBx1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.InnerPIDGrpBx1.AccentBorderWidth = 4
        Me.InnerPIDGrpBx1.BackColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.InnerPIDGrpBx1.BorderWidth = 1
        Me.InnerPIDGrpBx1.CollapseButtonColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx1.Controls.Add(Me.HeatPBBtn1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.CoolPBBtn1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.IntBtn1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.DerBtn1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.DeadBandBtn1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.HeatPBLbl1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.CoolPBLbl1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.IntLbl1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.DerLbl1)
        Me.InnerPIDGrpBx1.Controls.Add(Me.DeadBandLbl1)
        Me.InnerPIDGrpBx1.CornerRadius = 10
        Me.InnerPIDGrpBx1.ExpandedHeight = 180
        Me.InnerPIDGrpBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.InnerPIDGrpBx1, "InnerPIDGrpBx1")
        Me.InnerPIDGrpBx1.Name = "InnerPIDGrpBx1"
        Me.InnerPIDGrpBx1.ShowAccentBorder = False
        Me.InnerPIDGrpBx1.ShowSparkline = False
        Me.InnerPIDGrpBx1.ShowTitleBar = True
        Me.InnerPIDGrpBx1.ShowTitleIcon = False
        Me.InnerPIDGrpBx1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx1.SparklineFillEnabled = False
        Me.InnerPIDGrpBx1.SparklineHeight = 24
        Me.InnerPIDGrpBx1.SparklineLineWidth = CType(1.5!, Single)
        Me.InnerPIDGrpBx1.SparklineMaxPoints = 30
        Me.InnerPIDGrpBx1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.InnerPIDGrpBx1.SparklineRightMargin = 25
        Me.InnerPIDGrpBx1.SparklineWidth = 80
        Me.InnerPIDGrpBx1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.InnerPIDGrpBx1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.InnerPIDGrpBx1.TitleBarHeight = 25
        Me.InnerPIDGrpBx1.TitleBarPadding = 10
        Me.InnerPIDGrpBx1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.InnerPIDGrpBx1.TitleIcon = "None"
        Me.InnerPIDGrpBx1.TitleIconColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx1.TitleIconSize = 18
        Me.InnerPIDGrpBx1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.InnerPIDGrpBx1.TitleText = "Inner PID"
        Me.InnerPIDGrpBx1.TitleTextColor = System.Drawing.Color.White
        '
        'HeatPBBtn1
        '
        Me.HeatPBBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBBtn1, "HeatPBBtn1")
        Me.HeatPBBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HeatPBBtn1.Name = "HeatPBBtn1"
        Me.HeatPBBtn1.UseVisualStyleBackColor = False
        '
        'CoolPBBtn1
        '
        Me.CoolPBBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBBtn1, "CoolPBBtn1")
        Me.CoolPBBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CoolPBBtn1.Name = "CoolPBBtn1"
        Me.CoolPBBtn1.UseVisualStyleBackColor = False
        '
        'IntBtn1
        '
        Me.IntBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntBtn1, "IntBtn1")
        Me.IntBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.IntBtn1.Name = "IntBtn1"
        Me.IntBtn1.UseVisualStyleBackColor = False
        '
        'DerBtn1
        '
        Me.DerBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerBtn1, "DerBtn1")
        Me.DerBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DerBtn1.Name = "DerBtn1"
        Me.DerBtn1.UseVisualStyleBackColor = False
        '
        'DeadBandBtn1
        '
        Me.DeadBandBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandBtn1, "DeadBandBtn1")
        Me.DeadBandBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DeadBandBtn1.Name = "DeadBandBtn1"
        Me.DeadBandBtn1.UseVisualStyleBackColor = False
        '
        'HeatPBLbl1
        '
        Me.HeatPBLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBLbl1, "HeatPBLbl1")
        Me.HeatPBLbl1.ForeColor = System.Drawing.Color.Navy
        Me.HeatPBLbl1.Name = "HeatPBLbl1"
        '
        'CoolPBLbl1
        '
        Me.CoolPBLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBLbl1, "CoolPBLbl1")
        Me.CoolPBLbl1.ForeColor = System.Drawing.Color.Navy
        Me.CoolPBLbl1.Name = "CoolPBLbl1"
        '
        'IntLbl1
        '
        Me.IntLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntLbl1, "IntLbl1")
        Me.IntLbl1.ForeColor = System.Drawing.Color.Navy
        Me.IntLbl1.Name = "IntLbl1"
        '
        'DerLbl1
        '
        Me.DerLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerLbl1, "DerLbl1")
        Me.DerLbl1.ForeColor = System.Drawing.Color.Navy
        Me.DerLbl1.Name = "DerLbl1"
        '
        'DeadBandLbl1
        '
        Me.DeadBandLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandLbl1, "DeadBandLbl1")
        Me.DeadBandLbl1.ForeColor = System.Drawing.Color.Navy
        Me.DeadBandLbl1.Name = "DeadBandLbl1"
        '
        'OuterPIDGrpBx1
        '
        Me.OuterPIDGrpBx1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.OuterPIDGrpBx1.AccentBorderWidth = 4
        Me.OuterPIDGrpBx1.BackColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OuterPIDGrpBx1.BorderWidth = 1
        Me.OuterPIDGrpBx1.CollapseButtonColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterHeatPBBtn1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterCoolPBBtn1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterIntBtn1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterDerBtn1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterDBBtn1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterHeatPBLbl1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterCoolPBLbl1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterIntLbl1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterDerLbl1)
        Me.OuterPIDGrpBx1.Controls.Add(Me.OuterDBLbl1)
        Me.OuterPIDGrpBx1.CornerRadius = 10
        Me.OuterPIDGrpBx1.ExpandedHeight = 180
        Me.OuterPIDGrpBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.OuterPIDGrpBx1, "OuterPIDGrpBx1")
        Me.OuterPIDGrpBx1.Name = "OuterPIDGrpBx1"
        Me.OuterPIDGrpBx1.ShowAccentBorder = False
        Me.OuterPIDGrpBx1.ShowSparkline = False
        Me.OuterPIDGrpBx1.ShowTitleBar = True
        Me.OuterPIDGrpBx1.ShowTitleIcon = False
        Me.OuterPIDGrpBx1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx1.SparklineFillEnabled = False
        Me.OuterPIDGrpBx1.SparklineHeight = 24
        Me.OuterPIDGrpBx1.SparklineLineWidth = CType(1.5!, Single)
        Me.OuterPIDGrpBx1.SparklineMaxPoints = 30
        Me.OuterPIDGrpBx1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.OuterPIDGrpBx1.SparklineRightMargin = 25
        Me.OuterPIDGrpBx1.SparklineWidth = 80
        Me.OuterPIDGrpBx1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OuterPIDGrpBx1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.OuterPIDGrpBx1.TitleBarHeight = 25
        Me.OuterPIDGrpBx1.TitleBarPadding = 10
        Me.OuterPIDGrpBx1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OuterPIDGrpBx1.TitleIcon = "None"
        Me.OuterPIDGrpBx1.TitleIconColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx1.TitleIconSize = 18
        Me.OuterPIDGrpBx1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OuterPIDGrpBx1.TitleText = "Outer PID"
        Me.OuterPIDGrpBx1.TitleTextColor = System.Drawing.Color.White
        '
        'OuterHeatPBBtn1
        '
        Me.OuterHeatPBBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterHeatPBBtn1, "OuterHeatPBBtn1")
        Me.OuterHeatPBBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterHeatPBBtn1.Name = "OuterHeatPBBtn1"
        Me.OuterHeatPBBtn1.UseVisualStyleBackColor = False
        '
        'OuterCoolPBBtn1
        '
        Me.OuterCoolPBBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterCoolPBBtn1, "OuterCoolPBBtn1")
        Me.OuterCoolPBBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterCoolPBBtn1.Name = "OuterCoolPBBtn1"
        Me.OuterCoolPBBtn1.UseVisualStyleBackColor = False
        '
        'OuterIntBtn1
        '
        Me.OuterIntBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterIntBtn1, "OuterIntBtn1")
        Me.OuterIntBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterIntBtn1.Name = "OuterIntBtn1"
        Me.OuterIntBtn1.UseVisualStyleBackColor = False
        '
        'OuterDerBtn1
        '
        Me.OuterDerBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDerBtn1, "OuterDerBtn1")
        Me.OuterDerBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterDerBtn1.Name = "OuterDerBtn1"
        Me.OuterDerBtn1.UseVisualStyleBackColor = False
        '
        'OuterDBBtn1
        '
        Me.OuterDBBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDBBtn1, "OuterDBBtn1")
        Me.OuterDBBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterDBBtn1.Name = "OuterDBBtn1"
        Me.OuterDBBtn1.UseVisualStyleBackColor = False
        '
        'OuterHeatPBLbl1
        '
        Me.OuterHeatPBLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterHeatPBLbl1, "OuterHeatPBLbl1")
        Me.OuterHeatPBLbl1.ForeColor = System.Drawing.Color.Navy
        Me.OuterHeatPBLbl1.Name = "OuterHeatPBLbl1"
        '
        'OuterCoolPBLbl1
        '
        Me.OuterCoolPBLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterCoolPBLbl1, "OuterCoolPBLbl1")
        Me.OuterCoolPBLbl1.ForeColor = System.Drawing.Color.Navy
        Me.OuterCoolPBLbl1.Name = "OuterCoolPBLbl1"
        '
        'OuterIntLbl1
        '
        Me.OuterIntLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterIntLbl1, "OuterIntLbl1")
        Me.OuterIntLbl1.ForeColor = System.Drawing.Color.Navy
        Me.OuterIntLbl1.Name = "OuterIntLbl1"
        '
        'OuterDerLbl1
        '
        Me.OuterDerLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDerLbl1, "OuterDerLbl1")
        Me.OuterDerLbl1.ForeColor = System.Drawing.Color.Navy
        Me.OuterDerLbl1.Name = "OuterDerLbl1"
        '
        'OuterDBLbl1
        '
        Me.OuterDBLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDBLbl1, "OuterDBLbl1")
        Me.OuterDBLbl1.ForeColor = System.Drawing.Color.Navy
        Me.OuterDBLbl1.Name = "OuterDBLbl1"
        '
        'CascadeRangeGrpBx1
        '
        Me.CascadeRangeGrpBx1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.CascadeRangeGrpBx1.AccentBorderWidth = 4
        Me.CascadeRangeGrpBx1.BackColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.CascadeRangeGrpBx1.BorderWidth = 1
        Me.CascadeRangeGrpBx1.CollapseButtonColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx1.Controls.Add(Me.CascadeLbl1)
        Me.CascadeRangeGrpBx1.Controls.Add(Me.FunctionCmboBx1)
        Me.CascadeRangeGrpBx1.Controls.Add(Me.RangeLowLbl1)
        Me.CascadeRangeGrpBx1.Controls.Add(Me.RangeLowBtn1)
        Me.CascadeRangeGrpBx1.Controls.Add(Me.RangeHighLbl1)
        Me.CascadeRangeGrpBx1.Controls.Add(Me.RangeHighBtn1)
        Me.CascadeRangeGrpBx1.CornerRadius = 10
        Me.CascadeRangeGrpBx1.ExpandedHeight = 100
        Me.CascadeRangeGrpBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.CascadeRangeGrpBx1, "CascadeRangeGrpBx1")
        Me.CascadeRangeGrpBx1.Name = "CascadeRangeGrpBx1"
        Me.CascadeRangeGrpBx1.ShowAccentBorder = False
        Me.CascadeRangeGrpBx1.ShowSparkline = False
        Me.CascadeRangeGrpBx1.ShowTitleBar = True
        Me.CascadeRangeGrpBx1.ShowTitleIcon = False
        Me.CascadeRangeGrpBx1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx1.SparklineFillEnabled = False
        Me.CascadeRangeGrpBx1.SparklineHeight = 24
        Me.CascadeRangeGrpBx1.SparklineLineWidth = CType(1.5!, Single)
        Me.CascadeRangeGrpBx1.SparklineMaxPoints = 30
        Me.CascadeRangeGrpBx1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.CascadeRangeGrpBx1.SparklineRightMargin = 25
        Me.CascadeRangeGrpBx1.SparklineWidth = 80
        Me.CascadeRangeGrpBx1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.CascadeRangeGrpBx1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.CascadeRangeGrpBx1.TitleBarHeight = 25
        Me.CascadeRangeGrpBx1.TitleBarPadding = 10
        Me.CascadeRangeGrpBx1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CascadeRangeGrpBx1.TitleIcon = "None"
        Me.CascadeRangeGrpBx1.TitleIconColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx1.TitleIconSize = 18
        Me.CascadeRangeGrpBx1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.CascadeRangeGrpBx1.TitleText = "Cascade Range"
        Me.CascadeRangeGrpBx1.TitleTextColor = System.Drawing.Color.White
        '
        'CascadeLbl1
        '
        Me.CascadeLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CascadeLbl1, "CascadeLbl1")
        Me.CascadeLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CascadeLbl1.Name = "CascadeLbl1"
        '
        'FunctionCmboBx1
        '
        Me.FunctionCmboBx1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.FunctionCmboBx1, "FunctionCmboBx1")
        Me.FunctionCmboBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FunctionCmboBx1.FormattingEnabled = True
        Me.FunctionCmboBx1.Items.AddRange(New Object() {resources.GetString("FunctionCmboBx1.Items"), resources.GetString("FunctionCmboBx1.Items1")})
        Me.FunctionCmboBx1.Name = "FunctionCmboBx1"
        '
        'RangeLowLbl1
        '
        Me.RangeLowLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeLowLbl1, "RangeLowLbl1")
        Me.RangeLowLbl1.ForeColor = System.Drawing.Color.Navy
        Me.RangeLowLbl1.Name = "RangeLowLbl1"
        '
        'RangeLowBtn1
        '
        Me.RangeLowBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeLowBtn1, "RangeLowBtn1")
        Me.RangeLowBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.RangeLowBtn1.Name = "RangeLowBtn1"
        Me.RangeLowBtn1.UseVisualStyleBackColor = False
        '
        'RangeHighLbl1
        '
        Me.RangeHighLbl1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeHighLbl1, "RangeHighLbl1")
        Me.RangeHighLbl1.ForeColor = System.Drawing.Color.Navy
        Me.RangeHighLbl1.Name = "RangeHighLbl1"
        '
        'RangeHighBtn1
        '
        Me.RangeHighBtn1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeHighBtn1, "RangeHighBtn1")
        Me.RangeHighBtn1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.RangeHighBtn1.Name = "RangeHighBtn1"
        Me.RangeHighBtn1.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.PIDGrpBx2)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'PIDGrpBx2
        '
        Me.PIDGrpBx2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.PIDGrpBx2.AccentBorderWidth = 4
        Me.PIDGrpBx2.BackColor = System.Drawing.Color.White
        Me.PIDGrpBx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.PIDGrpBx2.BorderWidth = 1
        Me.PIDGrpBx2.CollapseButtonColor = System.Drawing.Color.White
        Me.PIDGrpBx2.Controls.Add(Me.Zone2Lbl)
        Me.PIDGrpBx2.Controls.Add(Me.ZonePVLbl2)
        Me.PIDGrpBx2.Controls.Add(Me.SetpointLbl2)
        Me.PIDGrpBx2.Controls.Add(Me.SetpointBtn2)
        Me.PIDGrpBx2.Controls.Add(Me.AutoTuneLbl2)
        Me.PIDGrpBx2.Controls.Add(Me.AutoCmboBx2)
        Me.PIDGrpBx2.Controls.Add(Me.AutoSPBtn2)
        Me.PIDGrpBx2.Controls.Add(Me.AutotuneaggLbl2)
        Me.PIDGrpBx2.Controls.Add(Me.StartBtn2)
        Me.PIDGrpBx2.Controls.Add(Me.AutoStatusLbl2)
        Me.PIDGrpBx2.Controls.Add(Me.AutoStatusValue2)
        Me.PIDGrpBx2.Controls.Add(Me.InnerPIDGrpBx2)
        Me.PIDGrpBx2.Controls.Add(Me.OuterPIDGrpBx2)
        Me.PIDGrpBx2.Controls.Add(Me.CascadeRangeGrpBx2)
        Me.PIDGrpBx2.CornerRadius = 12
        Me.PIDGrpBx2.ExpandedHeight = 470
        resources.ApplyResources(Me.PIDGrpBx2, "PIDGrpBx2")
        Me.PIDGrpBx2.Name = "PIDGrpBx2"
        Me.PIDGrpBx2.ShowAccentBorder = False
        Me.PIDGrpBx2.ShowSparkline = False
        Me.PIDGrpBx2.ShowTitleBar = True
        Me.PIDGrpBx2.ShowTitleIcon = False
        Me.PIDGrpBx2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx2.SparklineFillEnabled = False
        Me.PIDGrpBx2.SparklineHeight = 24
        Me.PIDGrpBx2.SparklineLineWidth = CType(1.5!, Single)
        Me.PIDGrpBx2.SparklineMaxPoints = 30
        Me.PIDGrpBx2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.PIDGrpBx2.SparklineRightMargin = 25
        Me.PIDGrpBx2.SparklineWidth = 80
        Me.PIDGrpBx2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDGrpBx2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.PIDGrpBx2.TitleBarHeight = 28
        Me.PIDGrpBx2.TitleBarPadding = 10
        Me.PIDGrpBx2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PIDGrpBx2.TitleIcon = "None"
        Me.PIDGrpBx2.TitleIconColor = System.Drawing.Color.White
        Me.PIDGrpBx2.TitleIconSize = 18
        Me.PIDGrpBx2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.PIDGrpBx2.TitleText = "Control Loop 2"
        Me.PIDGrpBx2.TitleTextColor = System.Drawing.Color.White
        '
        'Zone2Lbl
        '
        Me.Zone2Lbl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Zone2Lbl, "Zone2Lbl")
        Me.Zone2Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone2Lbl.Name = "Zone2Lbl"
        '
        'ZonePVLbl2
        '
        Me.ZonePVLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ZonePVLbl2, "ZonePVLbl2")
        Me.ZonePVLbl2.ForeColor = System.Drawing.Color.Navy
        Me.ZonePVLbl2.Name = "ZonePVLbl2"
        '
        'SetpointLbl2
        '
        Me.SetpointLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointLbl2, "SetpointLbl2")
        Me.SetpointLbl2.ForeColor = System.Drawing.Color.Navy
        Me.SetpointLbl2.Name = "SetpointLbl2"
        '
        'SetpointBtn2
        '
        Me.SetpointBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointBtn2, "SetpointBtn2")
        Me.SetpointBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SetpointBtn2.Name = "SetpointBtn2"
        Me.SetpointBtn2.UseVisualStyleBackColor = False
        '
        'AutoTuneLbl2
        '
        Me.AutoTuneLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoTuneLbl2, "AutoTuneLbl2")
        Me.AutoTuneLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoTuneLbl2.Name = "AutoTuneLbl2"
        '
        'AutoCmboBx2
        '
        Me.AutoCmboBx2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoCmboBx2, "AutoCmboBx2")
        Me.AutoCmboBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoCmboBx2.FormattingEnabled = True
        Me.AutoCmboBx2.Items.AddRange(New Object() {resources.GetString("AutoCmboBx2.Items"), resources.GetString("AutoCmboBx2.Items1"), resources.GetString("AutoCmboBx2.Items2")})
        Me.AutoCmboBx2.Name = "AutoCmboBx2"
        '
        'AutoSPBtn2
        '
        Me.AutoSPBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoSPBtn2, "AutoSPBtn2")
        Me.AutoSPBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoSPBtn2.Name = "AutoSPBtn2"
        Me.AutoSPBtn2.UseVisualStyleBackColor = False
        '
        'AutotuneaggLbl2
        '
        Me.AutotuneaggLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutotuneaggLbl2, "AutotuneaggLbl2")
        Me.AutotuneaggLbl2.ForeColor = System.Drawing.Color.Navy
        Me.AutotuneaggLbl2.Name = "AutotuneaggLbl2"
        '
        'StartBtn2
        '
        Me.StartBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StartBtn2, "StartBtn2")
        Me.StartBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.StartBtn2.Name = "StartBtn2"
        Me.StartBtn2.UseVisualStyleBackColor = False
        '
        'AutoStatusLbl2
        '
        Me.AutoStatusLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusLbl2, "AutoStatusLbl2")
        Me.AutoStatusLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoStatusLbl2.Name = "AutoStatusLbl2"
        '
        'AutoStatusValue2
        '
        Me.AutoStatusValue2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusValue2, "AutoStatusValue2")
        Me.AutoStatusValue2.ForeColor = System.Drawing.Color.Green
        Me.AutoStatusValue2.Name = "AutoStatusValue2"
        '
        'InnerPIDGrpBx2
        '
        Me.InnerPIDGrpBx2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.InnerPIDGrpBx2.AccentBorderWidth = 4
        Me.InnerPIDGrpBx2.BackColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.InnerPIDGrpBx2.BorderWidth = 1
        Me.InnerPIDGrpBx2.CollapseButtonColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx2.Controls.Add(Me.HeatPBBtn2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.CoolPBBtn2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.IntBtn2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.DerBtn2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.DeadBandBtn2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.HeatPBLbl2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.CoolPBLbl2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.IntLbl2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.DerLbl2)
        Me.InnerPIDGrpBx2.Controls.Add(Me.DeadBandLbl2)
        Me.InnerPIDGrpBx2.CornerRadius = 10
        Me.InnerPIDGrpBx2.ExpandedHeight = 180
        Me.InnerPIDGrpBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.InnerPIDGrpBx2, "InnerPIDGrpBx2")
        Me.InnerPIDGrpBx2.Name = "InnerPIDGrpBx2"
        Me.InnerPIDGrpBx2.ShowAccentBorder = False
        Me.InnerPIDGrpBx2.ShowSparkline = False
        Me.InnerPIDGrpBx2.ShowTitleBar = True
        Me.InnerPIDGrpBx2.ShowTitleIcon = False
        Me.InnerPIDGrpBx2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.InnerPIDGrpBx2.SparklineFillEnabled = False
        Me.InnerPIDGrpBx2.SparklineHeight = 24
        Me.InnerPIDGrpBx2.SparklineLineWidth = CType(1.5!, Single)
        Me.InnerPIDGrpBx2.SparklineMaxPoints = 30
        Me.InnerPIDGrpBx2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.InnerPIDGrpBx2.SparklineRightMargin = 25
        Me.InnerPIDGrpBx2.SparklineWidth = 80
        Me.InnerPIDGrpBx2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.InnerPIDGrpBx2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(52, Byte), Integer), CType(CType(152, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.InnerPIDGrpBx2.TitleBarHeight = 25
        Me.InnerPIDGrpBx2.TitleBarPadding = 10
        Me.InnerPIDGrpBx2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.InnerPIDGrpBx2.TitleIcon = "None"
        Me.InnerPIDGrpBx2.TitleIconColor = System.Drawing.Color.White
        Me.InnerPIDGrpBx2.TitleIconSize = 18
        Me.InnerPIDGrpBx2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.InnerPIDGrpBx2.TitleText = "Inner PID"
        Me.InnerPIDGrpBx2.TitleTextColor = System.Drawing.Color.White
        '
        'HeatPBBtn2
        '
        Me.HeatPBBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBBtn2, "HeatPBBtn2")
        Me.HeatPBBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HeatPBBtn2.Name = "HeatPBBtn2"
        Me.HeatPBBtn2.UseVisualStyleBackColor = False
        '
        'CoolPBBtn2
        '
        Me.CoolPBBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBBtn2, "CoolPBBtn2")
        Me.CoolPBBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CoolPBBtn2.Name = "CoolPBBtn2"
        Me.CoolPBBtn2.UseVisualStyleBackColor = False
        '
        'IntBtn2
        '
        Me.IntBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntBtn2, "IntBtn2")
        Me.IntBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.IntBtn2.Name = "IntBtn2"
        Me.IntBtn2.UseVisualStyleBackColor = False
        '
        'DerBtn2
        '
        Me.DerBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerBtn2, "DerBtn2")
        Me.DerBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DerBtn2.Name = "DerBtn2"
        Me.DerBtn2.UseVisualStyleBackColor = False
        '
        'DeadBandBtn2
        '
        Me.DeadBandBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandBtn2, "DeadBandBtn2")
        Me.DeadBandBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DeadBandBtn2.Name = "DeadBandBtn2"
        Me.DeadBandBtn2.UseVisualStyleBackColor = False
        '
        'HeatPBLbl2
        '
        Me.HeatPBLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBLbl2, "HeatPBLbl2")
        Me.HeatPBLbl2.ForeColor = System.Drawing.Color.Navy
        Me.HeatPBLbl2.Name = "HeatPBLbl2"
        '
        'CoolPBLbl2
        '
        Me.CoolPBLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBLbl2, "CoolPBLbl2")
        Me.CoolPBLbl2.ForeColor = System.Drawing.Color.Navy
        Me.CoolPBLbl2.Name = "CoolPBLbl2"
        '
        'IntLbl2
        '
        Me.IntLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntLbl2, "IntLbl2")
        Me.IntLbl2.ForeColor = System.Drawing.Color.Navy
        Me.IntLbl2.Name = "IntLbl2"
        '
        'DerLbl2
        '
        Me.DerLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerLbl2, "DerLbl2")
        Me.DerLbl2.ForeColor = System.Drawing.Color.Navy
        Me.DerLbl2.Name = "DerLbl2"
        '
        'DeadBandLbl2
        '
        Me.DeadBandLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandLbl2, "DeadBandLbl2")
        Me.DeadBandLbl2.ForeColor = System.Drawing.Color.Navy
        Me.DeadBandLbl2.Name = "DeadBandLbl2"
        '
        'OuterPIDGrpBx2
        '
        Me.OuterPIDGrpBx2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.OuterPIDGrpBx2.AccentBorderWidth = 4
        Me.OuterPIDGrpBx2.BackColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OuterPIDGrpBx2.BorderWidth = 1
        Me.OuterPIDGrpBx2.CollapseButtonColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterHeatPBBtn2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterCoolPBBtn2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterIntBtn2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterDerBtn2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterDBBtn2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterHeatPBLbl2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterCoolLbl2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterIntLbl2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterDerLbl2)
        Me.OuterPIDGrpBx2.Controls.Add(Me.OuterDBLbl2)
        Me.OuterPIDGrpBx2.CornerRadius = 10
        Me.OuterPIDGrpBx2.ExpandedHeight = 180
        Me.OuterPIDGrpBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.OuterPIDGrpBx2, "OuterPIDGrpBx2")
        Me.OuterPIDGrpBx2.Name = "OuterPIDGrpBx2"
        Me.OuterPIDGrpBx2.ShowAccentBorder = False
        Me.OuterPIDGrpBx2.ShowSparkline = False
        Me.OuterPIDGrpBx2.ShowTitleBar = True
        Me.OuterPIDGrpBx2.ShowTitleIcon = False
        Me.OuterPIDGrpBx2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OuterPIDGrpBx2.SparklineFillEnabled = False
        Me.OuterPIDGrpBx2.SparklineHeight = 24
        Me.OuterPIDGrpBx2.SparklineLineWidth = CType(1.5!, Single)
        Me.OuterPIDGrpBx2.SparklineMaxPoints = 30
        Me.OuterPIDGrpBx2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.OuterPIDGrpBx2.SparklineRightMargin = 25
        Me.OuterPIDGrpBx2.SparklineWidth = 80
        Me.OuterPIDGrpBx2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OuterPIDGrpBx2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(41, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.OuterPIDGrpBx2.TitleBarHeight = 25
        Me.OuterPIDGrpBx2.TitleBarPadding = 10
        Me.OuterPIDGrpBx2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OuterPIDGrpBx2.TitleIcon = "None"
        Me.OuterPIDGrpBx2.TitleIconColor = System.Drawing.Color.White
        Me.OuterPIDGrpBx2.TitleIconSize = 18
        Me.OuterPIDGrpBx2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OuterPIDGrpBx2.TitleText = "Outer PID"
        Me.OuterPIDGrpBx2.TitleTextColor = System.Drawing.Color.White
        '
        'OuterHeatPBBtn2
        '
        Me.OuterHeatPBBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterHeatPBBtn2, "OuterHeatPBBtn2")
        Me.OuterHeatPBBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterHeatPBBtn2.Name = "OuterHeatPBBtn2"
        Me.OuterHeatPBBtn2.UseVisualStyleBackColor = False
        '
        'OuterCoolPBBtn2
        '
        Me.OuterCoolPBBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterCoolPBBtn2, "OuterCoolPBBtn2")
        Me.OuterCoolPBBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterCoolPBBtn2.Name = "OuterCoolPBBtn2"
        Me.OuterCoolPBBtn2.UseVisualStyleBackColor = False
        '
        'OuterIntBtn2
        '
        Me.OuterIntBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterIntBtn2, "OuterIntBtn2")
        Me.OuterIntBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterIntBtn2.Name = "OuterIntBtn2"
        Me.OuterIntBtn2.UseVisualStyleBackColor = False
        '
        'OuterDerBtn2
        '
        Me.OuterDerBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDerBtn2, "OuterDerBtn2")
        Me.OuterDerBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterDerBtn2.Name = "OuterDerBtn2"
        Me.OuterDerBtn2.UseVisualStyleBackColor = False
        '
        'OuterDBBtn2
        '
        Me.OuterDBBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDBBtn2, "OuterDBBtn2")
        Me.OuterDBBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OuterDBBtn2.Name = "OuterDBBtn2"
        Me.OuterDBBtn2.UseVisualStyleBackColor = False
        '
        'OuterHeatPBLbl2
        '
        Me.OuterHeatPBLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterHeatPBLbl2, "OuterHeatPBLbl2")
        Me.OuterHeatPBLbl2.ForeColor = System.Drawing.Color.Navy
        Me.OuterHeatPBLbl2.Name = "OuterHeatPBLbl2"
        '
        'OuterCoolLbl2
        '
        Me.OuterCoolLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterCoolLbl2, "OuterCoolLbl2")
        Me.OuterCoolLbl2.ForeColor = System.Drawing.Color.Navy
        Me.OuterCoolLbl2.Name = "OuterCoolLbl2"
        '
        'OuterIntLbl2
        '
        Me.OuterIntLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterIntLbl2, "OuterIntLbl2")
        Me.OuterIntLbl2.ForeColor = System.Drawing.Color.Navy
        Me.OuterIntLbl2.Name = "OuterIntLbl2"
        '
        'OuterDerLbl2
        '
        Me.OuterDerLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDerLbl2, "OuterDerLbl2")
        Me.OuterDerLbl2.ForeColor = System.Drawing.Color.Navy
        Me.OuterDerLbl2.Name = "OuterDerLbl2"
        '
        'OuterDBLbl2
        '
        Me.OuterDBLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.OuterDBLbl2, "OuterDBLbl2")
        Me.OuterDBLbl2.ForeColor = System.Drawing.Color.Navy
        Me.OuterDBLbl2.Name = "OuterDBLbl2"
        '
        'CascadeRangeGrpBx2
        '
        Me.CascadeRangeGrpBx2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.CascadeRangeGrpBx2.AccentBorderWidth = 4
        Me.CascadeRangeGrpBx2.BackColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.CascadeRangeGrpBx2.BorderWidth = 1
        Me.CascadeRangeGrpBx2.CollapseButtonColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx2.Controls.Add(Me.CascadeLbl2)
        Me.CascadeRangeGrpBx2.Controls.Add(Me.FunctionCmboBx2)
        Me.CascadeRangeGrpBx2.Controls.Add(Me.RangeLowLbl2)
        Me.CascadeRangeGrpBx2.Controls.Add(Me.RangeLowBtn2)
        Me.CascadeRangeGrpBx2.Controls.Add(Me.RangeHighLbl2)
        Me.CascadeRangeGrpBx2.Controls.Add(Me.RangeHighBtn2)
        Me.CascadeRangeGrpBx2.CornerRadius = 10
        Me.CascadeRangeGrpBx2.ExpandedHeight = 100
        Me.CascadeRangeGrpBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        resources.ApplyResources(Me.CascadeRangeGrpBx2, "CascadeRangeGrpBx2")
        Me.CascadeRangeGrpBx2.Name = "CascadeRangeGrpBx2"
        Me.CascadeRangeGrpBx2.ShowAccentBorder = False
        Me.CascadeRangeGrpBx2.ShowSparkline = False
        Me.CascadeRangeGrpBx2.ShowTitleBar = True
        Me.CascadeRangeGrpBx2.ShowTitleIcon = False
        Me.CascadeRangeGrpBx2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.CascadeRangeGrpBx2.SparklineFillEnabled = False
        Me.CascadeRangeGrpBx2.SparklineHeight = 24
        Me.CascadeRangeGrpBx2.SparklineLineWidth = CType(1.5!, Single)
        Me.CascadeRangeGrpBx2.SparklineMaxPoints = 30
        Me.CascadeRangeGrpBx2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.CascadeRangeGrpBx2.SparklineRightMargin = 25
        Me.CascadeRangeGrpBx2.SparklineWidth = 80
        Me.CascadeRangeGrpBx2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.CascadeRangeGrpBx2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.CascadeRangeGrpBx2.TitleBarHeight = 25
        Me.CascadeRangeGrpBx2.TitleBarPadding = 10
        Me.CascadeRangeGrpBx2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CascadeRangeGrpBx2.TitleIcon = "None"
        Me.CascadeRangeGrpBx2.TitleIconColor = System.Drawing.Color.White
        Me.CascadeRangeGrpBx2.TitleIconSize = 18
        Me.CascadeRangeGrpBx2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.CascadeRangeGrpBx2.TitleText = "Cascade Range"
        Me.CascadeRangeGrpBx2.TitleTextColor = System.Drawing.Color.White
        '
        'CascadeLbl2
        '
        Me.CascadeLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CascadeLbl2, "CascadeLbl2")
        Me.CascadeLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CascadeLbl2.Name = "CascadeLbl2"
        '
        'FunctionCmboBx2
        '
        Me.FunctionCmboBx2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.FunctionCmboBx2, "FunctionCmboBx2")
        Me.FunctionCmboBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.FunctionCmboBx2.FormattingEnabled = True
        Me.FunctionCmboBx2.Items.AddRange(New Object() {resources.GetString("FunctionCmboBx2.Items"), resources.GetString("FunctionCmboBx2.Items1")})
        Me.FunctionCmboBx2.Name = "FunctionCmboBx2"
        '
        'RangeLowLbl2
        '
        Me.RangeLowLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeLowLbl2, "RangeLowLbl2")
        Me.RangeLowLbl2.ForeColor = System.Drawing.Color.Navy
        Me.RangeLowLbl2.Name = "RangeLowLbl2"
        '
        'RangeLowBtn2
        '
        Me.RangeLowBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeLowBtn2, "RangeLowBtn2")
        Me.RangeLowBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.RangeLowBtn2.Name = "RangeLowBtn2"
        Me.RangeLowBtn2.UseVisualStyleBackColor = False
        '
        'RangeHighLbl2
        '
        Me.RangeHighLbl2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeHighLbl2, "RangeHighLbl2")
        Me.RangeHighLbl2.ForeColor = System.Drawing.Color.Navy
        Me.RangeHighLbl2.Name = "RangeHighLbl2"
        '
        'RangeHighBtn2
        '
        Me.RangeHighBtn2.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.RangeHighBtn2, "RangeHighBtn2")
        Me.RangeHighBtn2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.RangeHighBtn2.Name = "RangeHighBtn2"
        Me.RangeHighBtn2.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.PIDGrpBx3)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        '
        'PIDGrpBx3
        '
        Me.PIDGrpBx3.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx3.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.PIDGrpBx3.AccentBorderWidth = 4
        Me.PIDGrpBx3.BackColor = System.Drawing.Color.White
        Me.PIDGrpBx3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.PIDGrpBx3.BorderWidth = 1
        Me.PIDGrpBx3.CollapseButtonColor = System.Drawing.Color.White
        Me.PIDGrpBx3.Controls.Add(Me.Zone3Lbl)
        Me.PIDGrpBx3.Controls.Add(Me.ZonePVLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.SetpointLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.SetpointBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.AutoTuneLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.AutoCmboBx3)
        Me.PIDGrpBx3.Controls.Add(Me.AutoSPBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.AutotuneaggLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.StartBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.AutoStatusLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.AutoStatusValue3)
        Me.PIDGrpBx3.Controls.Add(Me.HeatPBBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.CoolPBBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.IntBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.DirBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.DeadBandBtn3)
        Me.PIDGrpBx3.Controls.Add(Me.HeatPBLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.CoolPBLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.IntLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.DerLbl3)
        Me.PIDGrpBx3.Controls.Add(Me.DeadBandLbl3)
        Me.PIDGrpBx3.CornerRadius = 12
        Me.PIDGrpBx3.ExpandedHeight = 470
        resources.ApplyResources(Me.PIDGrpBx3, "PIDGrpBx3")
        Me.PIDGrpBx3.Name = "PIDGrpBx3"
        Me.PIDGrpBx3.ShowAccentBorder = False
        Me.PIDGrpBx3.ShowSparkline = False
        Me.PIDGrpBx3.ShowTitleBar = True
        Me.PIDGrpBx3.ShowTitleIcon = False
        Me.PIDGrpBx3.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx3.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx3.SparklineFillEnabled = False
        Me.PIDGrpBx3.SparklineHeight = 24
        Me.PIDGrpBx3.SparklineLineWidth = CType(1.5!, Single)
        Me.PIDGrpBx3.SparklineMaxPoints = 30
        Me.PIDGrpBx3.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.PIDGrpBx3.SparklineRightMargin = 25
        Me.PIDGrpBx3.SparklineWidth = 80
        Me.PIDGrpBx3.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDGrpBx3.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.PIDGrpBx3.TitleBarHeight = 28
        Me.PIDGrpBx3.TitleBarPadding = 10
        Me.PIDGrpBx3.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PIDGrpBx3.TitleIcon = "None"
        Me.PIDGrpBx3.TitleIconColor = System.Drawing.Color.White
        Me.PIDGrpBx3.TitleIconSize = 18
        Me.PIDGrpBx3.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.PIDGrpBx3.TitleText = "Control Loop 3"
        Me.PIDGrpBx3.TitleTextColor = System.Drawing.Color.White
        '
        'Zone3Lbl
        '
        Me.Zone3Lbl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Zone3Lbl, "Zone3Lbl")
        Me.Zone3Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone3Lbl.Name = "Zone3Lbl"
        '
        'ZonePVLbl3
        '
        Me.ZonePVLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ZonePVLbl3, "ZonePVLbl3")
        Me.ZonePVLbl3.ForeColor = System.Drawing.Color.Navy
        Me.ZonePVLbl3.Name = "ZonePVLbl3"
        '
        'SetpointLbl3
        '
        Me.SetpointLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointLbl3, "SetpointLbl3")
        Me.SetpointLbl3.ForeColor = System.Drawing.Color.Navy
        Me.SetpointLbl3.Name = "SetpointLbl3"
        '
        'SetpointBtn3
        '
        Me.SetpointBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointBtn3, "SetpointBtn3")
        Me.SetpointBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SetpointBtn3.Name = "SetpointBtn3"
        Me.SetpointBtn3.UseVisualStyleBackColor = False
        '
        'AutoTuneLbl3
        '
        Me.AutoTuneLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoTuneLbl3, "AutoTuneLbl3")
        Me.AutoTuneLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoTuneLbl3.Name = "AutoTuneLbl3"
        '
        'AutoCmboBx3
        '
        Me.AutoCmboBx3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoCmboBx3, "AutoCmboBx3")
        Me.AutoCmboBx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoCmboBx3.FormattingEnabled = True
        Me.AutoCmboBx3.Items.AddRange(New Object() {resources.GetString("AutoCmboBx3.Items"), resources.GetString("AutoCmboBx3.Items1"), resources.GetString("AutoCmboBx3.Items2")})
        Me.AutoCmboBx3.Name = "AutoCmboBx3"
        '
        'AutoSPBtn3
        '
        Me.AutoSPBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoSPBtn3, "AutoSPBtn3")
        Me.AutoSPBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoSPBtn3.Name = "AutoSPBtn3"
        Me.AutoSPBtn3.UseVisualStyleBackColor = False
        '
        'AutotuneaggLbl3
        '
        Me.AutotuneaggLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutotuneaggLbl3, "AutotuneaggLbl3")
        Me.AutotuneaggLbl3.ForeColor = System.Drawing.Color.Navy
        Me.AutotuneaggLbl3.Name = "AutotuneaggLbl3"
        '
        'StartBtn3
        '
        Me.StartBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StartBtn3, "StartBtn3")
        Me.StartBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.StartBtn3.Name = "StartBtn3"
        Me.StartBtn3.UseVisualStyleBackColor = False
        '
        'AutoStatusLbl3
        '
        Me.AutoStatusLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusLbl3, "AutoStatusLbl3")
        Me.AutoStatusLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoStatusLbl3.Name = "AutoStatusLbl3"
        '
        'AutoStatusValue3
        '
        Me.AutoStatusValue3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusValue3, "AutoStatusValue3")
        Me.AutoStatusValue3.ForeColor = System.Drawing.Color.Green
        Me.AutoStatusValue3.Name = "AutoStatusValue3"
        '
        'HeatPBBtn3
        '
        Me.HeatPBBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBBtn3, "HeatPBBtn3")
        Me.HeatPBBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HeatPBBtn3.Name = "HeatPBBtn3"
        Me.HeatPBBtn3.UseVisualStyleBackColor = False
        '
        'CoolPBBtn3
        '
        Me.CoolPBBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBBtn3, "CoolPBBtn3")
        Me.CoolPBBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CoolPBBtn3.Name = "CoolPBBtn3"
        Me.CoolPBBtn3.UseVisualStyleBackColor = False
        '
        'IntBtn3
        '
        Me.IntBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntBtn3, "IntBtn3")
        Me.IntBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.IntBtn3.Name = "IntBtn3"
        Me.IntBtn3.UseVisualStyleBackColor = False
        '
        'DirBtn3
        '
        Me.DirBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DirBtn3, "DirBtn3")
        Me.DirBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DirBtn3.Name = "DirBtn3"
        Me.DirBtn3.UseVisualStyleBackColor = False
        '
        'DeadBandBtn3
        '
        Me.DeadBandBtn3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandBtn3, "DeadBandBtn3")
        Me.DeadBandBtn3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DeadBandBtn3.Name = "DeadBandBtn3"
        Me.DeadBandBtn3.UseVisualStyleBackColor = False
        '
        'HeatPBLbl3
        '
        Me.HeatPBLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBLbl3, "HeatPBLbl3")
        Me.HeatPBLbl3.ForeColor = System.Drawing.Color.Navy
        Me.HeatPBLbl3.Name = "HeatPBLbl3"
        '
        'CoolPBLbl3
        '
        Me.CoolPBLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBLbl3, "CoolPBLbl3")
        Me.CoolPBLbl3.ForeColor = System.Drawing.Color.Navy
        Me.CoolPBLbl3.Name = "CoolPBLbl3"
        '
        'IntLbl3
        '
        Me.IntLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntLbl3, "IntLbl3")
        Me.IntLbl3.ForeColor = System.Drawing.Color.Navy
        Me.IntLbl3.Name = "IntLbl3"
        '
        'DerLbl3
        '
        Me.DerLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerLbl3, "DerLbl3")
        Me.DerLbl3.ForeColor = System.Drawing.Color.Navy
        Me.DerLbl3.Name = "DerLbl3"
        '
        'DeadBandLbl3
        '
        Me.DeadBandLbl3.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandLbl3, "DeadBandLbl3")
        Me.DeadBandLbl3.ForeColor = System.Drawing.Color.Navy
        Me.DeadBandLbl3.Name = "DeadBandLbl3"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.PIDGrpBx4)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        '
        'PIDGrpBx4
        '
        Me.PIDGrpBx4.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx4.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.[Left]
        Me.PIDGrpBx4.AccentBorderWidth = 4
        Me.PIDGrpBx4.BackColor = System.Drawing.Color.White
        Me.PIDGrpBx4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.PIDGrpBx4.BorderWidth = 1
        Me.PIDGrpBx4.CollapseButtonColor = System.Drawing.Color.White
        Me.PIDGrpBx4.Controls.Add(Me.Zone4Lbl)
        Me.PIDGrpBx4.Controls.Add(Me.ZonePVLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.SetpointLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.SetpointBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.AutoTuneLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.AutoCmboBx4)
        Me.PIDGrpBx4.Controls.Add(Me.AutoSPBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.AutotuneaggLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.StartBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.AutoStatusLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.AutoStatusValue4)
        Me.PIDGrpBx4.Controls.Add(Me.HeatPBBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.CoolPBBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.IntBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.DirBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.DeadBandBtn4)
        Me.PIDGrpBx4.Controls.Add(Me.HeatPBLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.CoolPBLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.IntLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.DerLbl4)
        Me.PIDGrpBx4.Controls.Add(Me.DeadBandLbl4)
        Me.PIDGrpBx4.CornerRadius = 12
        Me.PIDGrpBx4.ExpandedHeight = 470
        resources.ApplyResources(Me.PIDGrpBx4, "PIDGrpBx4")
        Me.PIDGrpBx4.Name = "PIDGrpBx4"
        Me.PIDGrpBx4.ShowAccentBorder = False
        Me.PIDGrpBx4.ShowSparkline = False
        Me.PIDGrpBx4.ShowTitleBar = True
        Me.PIDGrpBx4.ShowTitleIcon = False
        Me.PIDGrpBx4.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx4.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.PIDGrpBx4.SparklineFillEnabled = False
        Me.PIDGrpBx4.SparklineHeight = 24
        Me.PIDGrpBx4.SparklineLineWidth = CType(1.5!, Single)
        Me.PIDGrpBx4.SparklineMaxPoints = 30
        Me.PIDGrpBx4.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.[TitleBarRight]
        Me.PIDGrpBx4.SparklineRightMargin = 25
        Me.PIDGrpBx4.SparklineWidth = 80
        Me.PIDGrpBx4.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.PIDGrpBx4.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.PIDGrpBx4.TitleBarHeight = 28
        Me.PIDGrpBx4.TitleBarPadding = 10
        Me.PIDGrpBx4.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PIDGrpBx4.TitleIcon = "None"
        Me.PIDGrpBx4.TitleIconColor = System.Drawing.Color.White
        Me.PIDGrpBx4.TitleIconSize = 18
        Me.PIDGrpBx4.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.PIDGrpBx4.TitleText = "Control Loop 4"
        Me.PIDGrpBx4.TitleTextColor = System.Drawing.Color.White
        '
        'Zone4Lbl
        '
        Me.Zone4Lbl.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.Zone4Lbl, "Zone4Lbl")
        Me.Zone4Lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.Zone4Lbl.Name = "Zone4Lbl"
        '
        'ZonePVLbl4
        '
        Me.ZonePVLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ZonePVLbl4, "ZonePVLbl4")
        Me.ZonePVLbl4.ForeColor = System.Drawing.Color.Navy
        Me.ZonePVLbl4.Name = "ZonePVLbl4"
        '
        'SetpointLbl4
        '
        Me.SetpointLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointLbl4, "SetpointLbl4")
        Me.SetpointLbl4.ForeColor = System.Drawing.Color.Navy
        Me.SetpointLbl4.Name = "SetpointLbl4"
        '
        'SetpointBtn4
        '
        Me.SetpointBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.SetpointBtn4, "SetpointBtn4")
        Me.SetpointBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.SetpointBtn4.Name = "SetpointBtn4"
        Me.SetpointBtn4.UseVisualStyleBackColor = False
        '
        'AutoTuneLbl4
        '
        Me.AutoTuneLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoTuneLbl4, "AutoTuneLbl4")
        Me.AutoTuneLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoTuneLbl4.Name = "AutoTuneLbl4"
        '
        'AutoCmboBx4
        '
        Me.AutoCmboBx4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoCmboBx4, "AutoCmboBx4")
        Me.AutoCmboBx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoCmboBx4.FormattingEnabled = True
        Me.AutoCmboBx4.Items.AddRange(New Object() {resources.GetString("AutoCmboBx4.Items"), resources.GetString("AutoCmboBx4.Items1"), resources.GetString("AutoCmboBx4.Items2")})
        Me.AutoCmboBx4.Name = "AutoCmboBx4"
        '
        'AutoSPBtn4
        '
        Me.AutoSPBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoSPBtn4, "AutoSPBtn4")
        Me.AutoSPBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoSPBtn4.Name = "AutoSPBtn4"
        Me.AutoSPBtn4.UseVisualStyleBackColor = False
        '
        'AutotuneaggLbl4
        '
        Me.AutotuneaggLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutotuneaggLbl4, "AutotuneaggLbl4")
        Me.AutotuneaggLbl4.ForeColor = System.Drawing.Color.Navy
        Me.AutotuneaggLbl4.Name = "AutotuneaggLbl4"
        '
        'StartBtn4
        '
        Me.StartBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.StartBtn4, "StartBtn4")
        Me.StartBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.StartBtn4.Name = "StartBtn4"
        Me.StartBtn4.UseVisualStyleBackColor = False
        '
        'AutoStatusLbl4
        '
        Me.AutoStatusLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusLbl4, "AutoStatusLbl4")
        Me.AutoStatusLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AutoStatusLbl4.Name = "AutoStatusLbl4"
        '
        'AutoStatusValue4
        '
        Me.AutoStatusValue4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.AutoStatusValue4, "AutoStatusValue4")
        Me.AutoStatusValue4.ForeColor = System.Drawing.Color.Green
        Me.AutoStatusValue4.Name = "AutoStatusValue4"
        '
        'HeatPBBtn4
        '
        Me.HeatPBBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBBtn4, "HeatPBBtn4")
        Me.HeatPBBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.HeatPBBtn4.Name = "HeatPBBtn4"
        Me.HeatPBBtn4.UseVisualStyleBackColor = False
        '
        'CoolPBBtn4
        '
        Me.CoolPBBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBBtn4, "CoolPBBtn4")
        Me.CoolPBBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.CoolPBBtn4.Name = "CoolPBBtn4"
        Me.CoolPBBtn4.UseVisualStyleBackColor = False
        '
        'IntBtn4
        '
        Me.IntBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntBtn4, "IntBtn4")
        Me.IntBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.IntBtn4.Name = "IntBtn4"
        Me.IntBtn4.UseVisualStyleBackColor = False
        '
        'DirBtn4
        '
        Me.DirBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DirBtn4, "DirBtn4")
        Me.DirBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DirBtn4.Name = "DirBtn4"
        Me.DirBtn4.UseVisualStyleBackColor = False
        '
        'DeadBandBtn4
        '
        Me.DeadBandBtn4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandBtn4, "DeadBandBtn4")
        Me.DeadBandBtn4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DeadBandBtn4.Name = "DeadBandBtn4"
        Me.DeadBandBtn4.UseVisualStyleBackColor = False
        '
        'HeatPBLbl4
        '
        Me.HeatPBLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.HeatPBLbl4, "HeatPBLbl4")
        Me.HeatPBLbl4.ForeColor = System.Drawing.Color.Navy
        Me.HeatPBLbl4.Name = "HeatPBLbl4"
        '
        'CoolPBLbl4
        '
        Me.CoolPBLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.CoolPBLbl4, "CoolPBLbl4")
        Me.CoolPBLbl4.ForeColor = System.Drawing.Color.Navy
        Me.CoolPBLbl4.Name = "CoolPBLbl4"
        '
        'IntLbl4
        '
        Me.IntLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.IntLbl4, "IntLbl4")
        Me.IntLbl4.ForeColor = System.Drawing.Color.Navy
        Me.IntLbl4.Name = "IntLbl4"
        '
        'DerLbl4
        '
        Me.DerLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DerLbl4, "DerLbl4")
        Me.DerLbl4.ForeColor = System.Drawing.Color.Navy
        Me.DerLbl4.Name = "DerLbl4"
        '
        'DeadBandLbl4
        '
        Me.DeadBandLbl4.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.DeadBandLbl4, "DeadBandLbl4")
        Me.DeadBandLbl4.ForeColor = System.Drawing.Color.Navy
        Me.DeadBandLbl4.Name = "DeadBandLbl4"
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        resources.ApplyResources(Me.ReturnBtn, "ReturnBtn")
        Me.ReturnBtn.ForeColor = System.Drawing.Color.Black
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.UseVisualStyleBackColor = False
        '
        'Tune
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Controls.Add(Me.TuneTabControl)
        Me.Controls.Add(Me.ReturnBtn)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Tune"
        Me.TuneTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.PIDGrpBx1.ResumeLayout(False)
        Me.PIDGrpBx1.PerformLayout()
        Me.InnerPIDGrpBx1.ResumeLayout(False)
        Me.OuterPIDGrpBx1.ResumeLayout(False)
        Me.CascadeRangeGrpBx1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.PIDGrpBx2.ResumeLayout(False)
        Me.InnerPIDGrpBx2.ResumeLayout(False)
        Me.OuterPIDGrpBx2.ResumeLayout(False)
        Me.CascadeRangeGrpBx2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.PIDGrpBx3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.PIDGrpBx4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
