<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OpenLoop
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OpenLoop))
        Me.OpenLoopTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.OpenLoopPanel1 = New Profile.Utility.RoundedPanel()
        Me.ClearErrorBtn1 = New System.Windows.Forms.Button()
        Me.OpenLoopStatusLbl1 = New System.Windows.Forms.Label()
        Me.LoopStatusLbl1 = New System.Windows.Forms.Label()
        Me.UnitLbl1 = New System.Windows.Forms.Label()
        Me.LoopDevTxBx1 = New System.Windows.Forms.TextBox()
        Me.DevLbl1 = New System.Windows.Forms.Label()
        Me.TimeUnitLbl1 = New System.Windows.Forms.Label()
        Me.LoopTimeTxBx1 = New System.Windows.Forms.TextBox()
        Me.TimeLbl1 = New System.Windows.Forms.Label()
        Me.PCAlarmCkBx1 = New System.Windows.Forms.CheckBox()
        Me.OpenLoopEnableCkBx1 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.OpenLoopPanel2 = New Profile.Utility.RoundedPanel()
        Me.ClearErrorBtn2 = New System.Windows.Forms.Button()
        Me.OpenLoopStatusLbl2 = New System.Windows.Forms.Label()
        Me.LoopStatusLbl2 = New System.Windows.Forms.Label()
        Me.UnitLbl2 = New System.Windows.Forms.Label()
        Me.LoopDevTxBx2 = New System.Windows.Forms.TextBox()
        Me.DevLbl2 = New System.Windows.Forms.Label()
        Me.TimeUnitLbl2 = New System.Windows.Forms.Label()
        Me.LoopTimeTxBx2 = New System.Windows.Forms.TextBox()
        Me.TimeLbl2 = New System.Windows.Forms.Label()
        Me.PCAlarmCkBx2 = New System.Windows.Forms.CheckBox()
        Me.OpenLoopEnableCkBx2 = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.OpenLoopPanel3 = New Profile.Utility.RoundedPanel()
        Me.ClearErrorBtn3 = New System.Windows.Forms.Button()
        Me.OpenLoopStatusLbl3 = New System.Windows.Forms.Label()
        Me.LoopStatusLbl3 = New System.Windows.Forms.Label()
        Me.UnitLbl3 = New System.Windows.Forms.Label()
        Me.LoopDevTxBx3 = New System.Windows.Forms.TextBox()
        Me.DevLbl3 = New System.Windows.Forms.Label()
        Me.TimeUnitLbl3 = New System.Windows.Forms.Label()
        Me.LoopTimeTxBx3 = New System.Windows.Forms.TextBox()
        Me.TimeLbl3 = New System.Windows.Forms.Label()
        Me.PCAlarmCkBx3 = New System.Windows.Forms.CheckBox()
        Me.OpenLoopEnableCkBx3 = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.OpenLoopPanel4 = New Profile.Utility.RoundedPanel()
        Me.ClearErrorBtn4 = New System.Windows.Forms.Button()
        Me.OpenLoopStatusLbl4 = New System.Windows.Forms.Label()
        Me.LoopStatusLbl4 = New System.Windows.Forms.Label()
        Me.UnitLbl4 = New System.Windows.Forms.Label()
        Me.LoopDevTxBx4 = New System.Windows.Forms.TextBox()
        Me.DevLbl4 = New System.Windows.Forms.Label()
        Me.TimeUnitLbl4 = New System.Windows.Forms.Label()
        Me.LoopTimeTxBx4 = New System.Windows.Forms.TextBox()
        Me.TimeLbl4 = New System.Windows.Forms.Label()
        Me.PCAlarmCkBx4 = New System.Windows.Forms.CheckBox()
        Me.OpenLoopEnableCkBx4 = New System.Windows.Forms.CheckBox()
        Me.AlmSilenceBtn = New System.Windows.Forms.Button()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.OpenLoopTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.OpenLoopPanel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.OpenLoopPanel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.OpenLoopPanel3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.OpenLoopPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenLoopTabControl
        '
        Me.OpenLoopTabControl.Controls.Add(Me.TabPage1)
        Me.OpenLoopTabControl.Controls.Add(Me.TabPage2)
        Me.OpenLoopTabControl.Controls.Add(Me.TabPage3)
        Me.OpenLoopTabControl.Controls.Add(Me.TabPage4)
        Me.OpenLoopTabControl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopTabControl.Location = New System.Drawing.Point(10, 10)
        Me.OpenLoopTabControl.Name = "OpenLoopTabControl"
        Me.OpenLoopTabControl.Padding = New System.Drawing.Point(14, 5)
        Me.OpenLoopTabControl.SelectedIndex = 0
        Me.OpenLoopTabControl.Size = New System.Drawing.Size(448, 266)
        Me.OpenLoopTabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.OpenLoopPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(440, 232)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Loop 1"
        '
        'OpenLoopPanel1
        '
        Me.OpenLoopPanel1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.OpenLoopPanel1.AccentBorderWidth = 4
        Me.OpenLoopPanel1.BackColor = System.Drawing.Color.White
        Me.OpenLoopPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OpenLoopPanel1.BorderWidth = 1
        Me.OpenLoopPanel1.CollapseButtonColor = System.Drawing.Color.White
        Me.OpenLoopPanel1.Controls.Add(Me.ClearErrorBtn1)
        Me.OpenLoopPanel1.Controls.Add(Me.OpenLoopStatusLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.LoopStatusLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.UnitLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.LoopDevTxBx1)
        Me.OpenLoopPanel1.Controls.Add(Me.DevLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.TimeUnitLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.LoopTimeTxBx1)
        Me.OpenLoopPanel1.Controls.Add(Me.TimeLbl1)
        Me.OpenLoopPanel1.Controls.Add(Me.PCAlarmCkBx1)
        Me.OpenLoopPanel1.Controls.Add(Me.OpenLoopEnableCkBx1)
        Me.OpenLoopPanel1.CornerRadius = 12
        Me.OpenLoopPanel1.ExpandedHeight = 220
        Me.OpenLoopPanel1.Location = New System.Drawing.Point(5, 5)
        Me.OpenLoopPanel1.Name = "OpenLoopPanel1"
        Me.OpenLoopPanel1.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.OpenLoopPanel1.ShowAccentBorder = False
        Me.OpenLoopPanel1.ShowSparkline = False
        Me.OpenLoopPanel1.ShowTitleBar = True
        Me.OpenLoopPanel1.ShowTitleIcon = False
        Me.OpenLoopPanel1.Size = New System.Drawing.Size(420, 220)
        Me.OpenLoopPanel1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel1.SparklineFillEnabled = False
        Me.OpenLoopPanel1.SparklineHeight = 24
        Me.OpenLoopPanel1.SparklineLineWidth = CType(1.5!, Single)
        Me.OpenLoopPanel1.SparklineMaxPoints = 30
        Me.OpenLoopPanel1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.OpenLoopPanel1.SparklineRightMargin = 25
        Me.OpenLoopPanel1.SparklineWidth = 80
        Me.OpenLoopPanel1.TabIndex = 0
        Me.OpenLoopPanel1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OpenLoopPanel1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.OpenLoopPanel1.TitleBarHeight = 28
        Me.OpenLoopPanel1.TitleBarPadding = 10
        Me.OpenLoopPanel1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.OpenLoopPanel1.TitleIcon = "None"
        Me.OpenLoopPanel1.TitleIconColor = System.Drawing.Color.White
        Me.OpenLoopPanel1.TitleIconSize = 18
        Me.OpenLoopPanel1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OpenLoopPanel1.TitleText = "Control Loop 1"
        Me.OpenLoopPanel1.TitleTextColor = System.Drawing.Color.White
        '
        'ClearErrorBtn1
        '
        Me.ClearErrorBtn1.BackColor = System.Drawing.Color.Gainsboro
        Me.ClearErrorBtn1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearErrorBtn1.Location = New System.Drawing.Point(310, 98)
        Me.ClearErrorBtn1.Name = "ClearErrorBtn1"
        Me.ClearErrorBtn1.Size = New System.Drawing.Size(95, 46)
        Me.ClearErrorBtn1.TabIndex = 6
        Me.ClearErrorBtn1.Text = "Clear Error"
        Me.ClearErrorBtn1.UseVisualStyleBackColor = False
        '
        'OpenLoopStatusLbl1
        '
        Me.OpenLoopStatusLbl1.AutoSize = True
        Me.OpenLoopStatusLbl1.BackColor = System.Drawing.Color.White
        Me.OpenLoopStatusLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopStatusLbl1.ForeColor = System.Drawing.Color.Red
        Me.OpenLoopStatusLbl1.Location = New System.Drawing.Point(140, 172)
        Me.OpenLoopStatusLbl1.Name = "OpenLoopStatusLbl1"
        Me.OpenLoopStatusLbl1.Size = New System.Drawing.Size(97, 17)
        Me.OpenLoopStatusLbl1.TabIndex = 7
        Me.OpenLoopStatusLbl1.Text = "Reversed Loop"
        '
        'LoopStatusLbl1
        '
        Me.LoopStatusLbl1.AutoSize = True
        Me.LoopStatusLbl1.BackColor = System.Drawing.Color.White
        Me.LoopStatusLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopStatusLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopStatusLbl1.Location = New System.Drawing.Point(14, 172)
        Me.LoopStatusLbl1.Name = "LoopStatusLbl1"
        Me.LoopStatusLbl1.Size = New System.Drawing.Size(120, 17)
        Me.LoopStatusLbl1.TabIndex = 5
        Me.LoopStatusLbl1.Text = "Open Loop Status:"
        '
        'UnitLbl1
        '
        Me.UnitLbl1.AutoSize = True
        Me.UnitLbl1.BackColor = System.Drawing.Color.White
        Me.UnitLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UnitLbl1.Location = New System.Drawing.Point(258, 132)
        Me.UnitLbl1.Name = "UnitLbl1"
        Me.UnitLbl1.Size = New System.Drawing.Size(15, 17)
        Me.UnitLbl1.TabIndex = 10
        Me.UnitLbl1.Text = "F"
        '
        'LoopDevTxBx1
        '
        Me.LoopDevTxBx1.BackColor = System.Drawing.Color.White
        Me.LoopDevTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopDevTxBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopDevTxBx1.Location = New System.Drawing.Point(190, 130)
        Me.LoopDevTxBx1.MaxLength = 6
        Me.LoopDevTxBx1.Name = "LoopDevTxBx1"
        Me.LoopDevTxBx1.Size = New System.Drawing.Size(62, 25)
        Me.LoopDevTxBx1.TabIndex = 2
        '
        'DevLbl1
        '
        Me.DevLbl1.AutoSize = True
        Me.DevLbl1.BackColor = System.Drawing.Color.White
        Me.DevLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DevLbl1.Location = New System.Drawing.Point(14, 132)
        Me.DevLbl1.Name = "DevLbl1"
        Me.DevLbl1.Size = New System.Drawing.Size(169, 16)
        Me.DevLbl1.TabIndex = 3
        Me.DevLbl1.Text = "Open Loop Detect Deviation:"
        '
        'TimeUnitLbl1
        '
        Me.TimeUnitLbl1.AutoSize = True
        Me.TimeUnitLbl1.BackColor = System.Drawing.Color.White
        Me.TimeUnitLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeUnitLbl1.Location = New System.Drawing.Point(258, 100)
        Me.TimeUnitLbl1.Name = "TimeUnitLbl1"
        Me.TimeUnitLbl1.Size = New System.Drawing.Size(32, 17)
        Me.TimeUnitLbl1.TabIndex = 11
        Me.TimeUnitLbl1.Text = "SEC"
        '
        'LoopTimeTxBx1
        '
        Me.LoopTimeTxBx1.BackColor = System.Drawing.Color.White
        Me.LoopTimeTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopTimeTxBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopTimeTxBx1.Location = New System.Drawing.Point(190, 98)
        Me.LoopTimeTxBx1.MaxLength = 4
        Me.LoopTimeTxBx1.Name = "LoopTimeTxBx1"
        Me.LoopTimeTxBx1.Size = New System.Drawing.Size(62, 25)
        Me.LoopTimeTxBx1.TabIndex = 1
        '
        'TimeLbl1
        '
        Me.TimeLbl1.AutoSize = True
        Me.TimeLbl1.BackColor = System.Drawing.Color.White
        Me.TimeLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeLbl1.Location = New System.Drawing.Point(14, 100)
        Me.TimeLbl1.Name = "TimeLbl1"
        Me.TimeLbl1.Size = New System.Drawing.Size(143, 16)
        Me.TimeLbl1.TabIndex = 1
        Me.TimeLbl1.Text = "Open Loop Detect Time:"
        '
        'PCAlarmCkBx1
        '
        Me.PCAlarmCkBx1.AutoSize = True
        Me.PCAlarmCkBx1.BackColor = System.Drawing.Color.White
        Me.PCAlarmCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCAlarmCkBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PCAlarmCkBx1.Location = New System.Drawing.Point(14, 68)
        Me.PCAlarmCkBx1.Name = "PCAlarmCkBx1"
        Me.PCAlarmCkBx1.Size = New System.Drawing.Size(162, 20)
        Me.PCAlarmCkBx1.TabIndex = 9
        Me.PCAlarmCkBx1.Text = "Enable PC Audible Alarm"
        Me.PCAlarmCkBx1.UseVisualStyleBackColor = False
        '
        'OpenLoopEnableCkBx1
        '
        Me.OpenLoopEnableCkBx1.AutoSize = True
        Me.OpenLoopEnableCkBx1.BackColor = System.Drawing.Color.White
        Me.OpenLoopEnableCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopEnableCkBx1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OpenLoopEnableCkBx1.Location = New System.Drawing.Point(14, 36)
        Me.OpenLoopEnableCkBx1.Name = "OpenLoopEnableCkBx1"
        Me.OpenLoopEnableCkBx1.Size = New System.Drawing.Size(251, 24)
        Me.OpenLoopEnableCkBx1.TabIndex = 4
        Me.OpenLoopEnableCkBx1.Text = "Open Loop Detect Alarm Enable"
        Me.OpenLoopEnableCkBx1.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.OpenLoopPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(440, 232)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Loop 2"
        '
        'OpenLoopPanel2
        '
        Me.OpenLoopPanel2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.OpenLoopPanel2.AccentBorderWidth = 4
        Me.OpenLoopPanel2.BackColor = System.Drawing.Color.White
        Me.OpenLoopPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OpenLoopPanel2.BorderWidth = 1
        Me.OpenLoopPanel2.CollapseButtonColor = System.Drawing.Color.White
        Me.OpenLoopPanel2.Controls.Add(Me.ClearErrorBtn2)
        Me.OpenLoopPanel2.Controls.Add(Me.OpenLoopStatusLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.LoopStatusLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.UnitLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.LoopDevTxBx2)
        Me.OpenLoopPanel2.Controls.Add(Me.DevLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.TimeUnitLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.LoopTimeTxBx2)
        Me.OpenLoopPanel2.Controls.Add(Me.TimeLbl2)
        Me.OpenLoopPanel2.Controls.Add(Me.PCAlarmCkBx2)
        Me.OpenLoopPanel2.Controls.Add(Me.OpenLoopEnableCkBx2)
        Me.OpenLoopPanel2.CornerRadius = 12
        Me.OpenLoopPanel2.ExpandedHeight = 220
        Me.OpenLoopPanel2.Location = New System.Drawing.Point(5, 5)
        Me.OpenLoopPanel2.Name = "OpenLoopPanel2"
        Me.OpenLoopPanel2.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.OpenLoopPanel2.ShowAccentBorder = False
        Me.OpenLoopPanel2.ShowSparkline = False
        Me.OpenLoopPanel2.ShowTitleBar = True
        Me.OpenLoopPanel2.ShowTitleIcon = False
        Me.OpenLoopPanel2.Size = New System.Drawing.Size(420, 220)
        Me.OpenLoopPanel2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel2.SparklineFillEnabled = False
        Me.OpenLoopPanel2.SparklineHeight = 24
        Me.OpenLoopPanel2.SparklineLineWidth = CType(1.5!, Single)
        Me.OpenLoopPanel2.SparklineMaxPoints = 30
        Me.OpenLoopPanel2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.OpenLoopPanel2.SparklineRightMargin = 25
        Me.OpenLoopPanel2.SparklineWidth = 80
        Me.OpenLoopPanel2.TabIndex = 0
        Me.OpenLoopPanel2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OpenLoopPanel2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.OpenLoopPanel2.TitleBarHeight = 28
        Me.OpenLoopPanel2.TitleBarPadding = 10
        Me.OpenLoopPanel2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.OpenLoopPanel2.TitleIcon = "None"
        Me.OpenLoopPanel2.TitleIconColor = System.Drawing.Color.White
        Me.OpenLoopPanel2.TitleIconSize = 18
        Me.OpenLoopPanel2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OpenLoopPanel2.TitleText = "Control Loop 2"
        Me.OpenLoopPanel2.TitleTextColor = System.Drawing.Color.White
        '
        'ClearErrorBtn2
        '
        Me.ClearErrorBtn2.BackColor = System.Drawing.Color.Gainsboro
        Me.ClearErrorBtn2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearErrorBtn2.Location = New System.Drawing.Point(310, 98)
        Me.ClearErrorBtn2.Name = "ClearErrorBtn2"
        Me.ClearErrorBtn2.Size = New System.Drawing.Size(95, 46)
        Me.ClearErrorBtn2.TabIndex = 6
        Me.ClearErrorBtn2.Text = "Clear Error"
        Me.ClearErrorBtn2.UseVisualStyleBackColor = False
        '
        'OpenLoopStatusLbl2
        '
        Me.OpenLoopStatusLbl2.AutoSize = True
        Me.OpenLoopStatusLbl2.BackColor = System.Drawing.Color.White
        Me.OpenLoopStatusLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopStatusLbl2.ForeColor = System.Drawing.Color.Red
        Me.OpenLoopStatusLbl2.Location = New System.Drawing.Point(140, 172)
        Me.OpenLoopStatusLbl2.Name = "OpenLoopStatusLbl2"
        Me.OpenLoopStatusLbl2.Size = New System.Drawing.Size(97, 17)
        Me.OpenLoopStatusLbl2.TabIndex = 7
        Me.OpenLoopStatusLbl2.Text = "Reversed Loop"
        '
        'LoopStatusLbl2
        '
        Me.LoopStatusLbl2.AutoSize = True
        Me.LoopStatusLbl2.BackColor = System.Drawing.Color.White
        Me.LoopStatusLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopStatusLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopStatusLbl2.Location = New System.Drawing.Point(14, 172)
        Me.LoopStatusLbl2.Name = "LoopStatusLbl2"
        Me.LoopStatusLbl2.Size = New System.Drawing.Size(120, 17)
        Me.LoopStatusLbl2.TabIndex = 5
        Me.LoopStatusLbl2.Text = "Open Loop Status:"
        '
        'UnitLbl2
        '
        Me.UnitLbl2.AutoSize = True
        Me.UnitLbl2.BackColor = System.Drawing.Color.White
        Me.UnitLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UnitLbl2.Location = New System.Drawing.Point(258, 132)
        Me.UnitLbl2.Name = "UnitLbl2"
        Me.UnitLbl2.Size = New System.Drawing.Size(15, 17)
        Me.UnitLbl2.TabIndex = 10
        Me.UnitLbl2.Text = "F"
        '
        'LoopDevTxBx2
        '
        Me.LoopDevTxBx2.BackColor = System.Drawing.Color.White
        Me.LoopDevTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopDevTxBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopDevTxBx2.Location = New System.Drawing.Point(190, 130)
        Me.LoopDevTxBx2.MaxLength = 6
        Me.LoopDevTxBx2.Name = "LoopDevTxBx2"
        Me.LoopDevTxBx2.Size = New System.Drawing.Size(62, 25)
        Me.LoopDevTxBx2.TabIndex = 2
        '
        'DevLbl2
        '
        Me.DevLbl2.AutoSize = True
        Me.DevLbl2.BackColor = System.Drawing.Color.White
        Me.DevLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DevLbl2.Location = New System.Drawing.Point(14, 132)
        Me.DevLbl2.Name = "DevLbl2"
        Me.DevLbl2.Size = New System.Drawing.Size(169, 16)
        Me.DevLbl2.TabIndex = 3
        Me.DevLbl2.Text = "Open Loop Detect Deviation:"
        '
        'TimeUnitLbl2
        '
        Me.TimeUnitLbl2.AutoSize = True
        Me.TimeUnitLbl2.BackColor = System.Drawing.Color.White
        Me.TimeUnitLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeUnitLbl2.Location = New System.Drawing.Point(258, 100)
        Me.TimeUnitLbl2.Name = "TimeUnitLbl2"
        Me.TimeUnitLbl2.Size = New System.Drawing.Size(32, 17)
        Me.TimeUnitLbl2.TabIndex = 11
        Me.TimeUnitLbl2.Text = "SEC"
        '
        'LoopTimeTxBx2
        '
        Me.LoopTimeTxBx2.BackColor = System.Drawing.Color.White
        Me.LoopTimeTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopTimeTxBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopTimeTxBx2.Location = New System.Drawing.Point(190, 98)
        Me.LoopTimeTxBx2.MaxLength = 4
        Me.LoopTimeTxBx2.Name = "LoopTimeTxBx2"
        Me.LoopTimeTxBx2.Size = New System.Drawing.Size(62, 25)
        Me.LoopTimeTxBx2.TabIndex = 1
        '
        'TimeLbl2
        '
        Me.TimeLbl2.AutoSize = True
        Me.TimeLbl2.BackColor = System.Drawing.Color.White
        Me.TimeLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeLbl2.Location = New System.Drawing.Point(14, 100)
        Me.TimeLbl2.Name = "TimeLbl2"
        Me.TimeLbl2.Size = New System.Drawing.Size(143, 16)
        Me.TimeLbl2.TabIndex = 1
        Me.TimeLbl2.Text = "Open Loop Detect Time:"
        '
        'PCAlarmCkBx2
        '
        Me.PCAlarmCkBx2.AutoSize = True
        Me.PCAlarmCkBx2.BackColor = System.Drawing.Color.White
        Me.PCAlarmCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCAlarmCkBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PCAlarmCkBx2.Location = New System.Drawing.Point(14, 68)
        Me.PCAlarmCkBx2.Name = "PCAlarmCkBx2"
        Me.PCAlarmCkBx2.Size = New System.Drawing.Size(162, 20)
        Me.PCAlarmCkBx2.TabIndex = 9
        Me.PCAlarmCkBx2.Text = "Enable PC Audible Alarm"
        Me.PCAlarmCkBx2.UseVisualStyleBackColor = False
        '
        'OpenLoopEnableCkBx2
        '
        Me.OpenLoopEnableCkBx2.AutoSize = True
        Me.OpenLoopEnableCkBx2.BackColor = System.Drawing.Color.White
        Me.OpenLoopEnableCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopEnableCkBx2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OpenLoopEnableCkBx2.Location = New System.Drawing.Point(14, 36)
        Me.OpenLoopEnableCkBx2.Name = "OpenLoopEnableCkBx2"
        Me.OpenLoopEnableCkBx2.Size = New System.Drawing.Size(251, 24)
        Me.OpenLoopEnableCkBx2.TabIndex = 4
        Me.OpenLoopEnableCkBx2.Text = "Open Loop Detect Alarm Enable"
        Me.OpenLoopEnableCkBx2.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.OpenLoopPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 30)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(440, 232)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Loop 3"
        '
        'OpenLoopPanel3
        '
        Me.OpenLoopPanel3.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel3.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.OpenLoopPanel3.AccentBorderWidth = 4
        Me.OpenLoopPanel3.BackColor = System.Drawing.Color.White
        Me.OpenLoopPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OpenLoopPanel3.BorderWidth = 1
        Me.OpenLoopPanel3.CollapseButtonColor = System.Drawing.Color.White
        Me.OpenLoopPanel3.Controls.Add(Me.ClearErrorBtn3)
        Me.OpenLoopPanel3.Controls.Add(Me.OpenLoopStatusLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.LoopStatusLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.UnitLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.LoopDevTxBx3)
        Me.OpenLoopPanel3.Controls.Add(Me.DevLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.TimeUnitLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.LoopTimeTxBx3)
        Me.OpenLoopPanel3.Controls.Add(Me.TimeLbl3)
        Me.OpenLoopPanel3.Controls.Add(Me.PCAlarmCkBx3)
        Me.OpenLoopPanel3.Controls.Add(Me.OpenLoopEnableCkBx3)
        Me.OpenLoopPanel3.CornerRadius = 12
        Me.OpenLoopPanel3.ExpandedHeight = 220
        Me.OpenLoopPanel3.Location = New System.Drawing.Point(5, 5)
        Me.OpenLoopPanel3.Name = "OpenLoopPanel3"
        Me.OpenLoopPanel3.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.OpenLoopPanel3.ShowAccentBorder = False
        Me.OpenLoopPanel3.ShowSparkline = False
        Me.OpenLoopPanel3.ShowTitleBar = True
        Me.OpenLoopPanel3.ShowTitleIcon = False
        Me.OpenLoopPanel3.Size = New System.Drawing.Size(420, 220)
        Me.OpenLoopPanel3.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel3.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel3.SparklineFillEnabled = False
        Me.OpenLoopPanel3.SparklineHeight = 24
        Me.OpenLoopPanel3.SparklineLineWidth = CType(1.5!, Single)
        Me.OpenLoopPanel3.SparklineMaxPoints = 30
        Me.OpenLoopPanel3.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.OpenLoopPanel3.SparklineRightMargin = 25
        Me.OpenLoopPanel3.SparklineWidth = 80
        Me.OpenLoopPanel3.TabIndex = 0
        Me.OpenLoopPanel3.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OpenLoopPanel3.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.OpenLoopPanel3.TitleBarHeight = 28
        Me.OpenLoopPanel3.TitleBarPadding = 10
        Me.OpenLoopPanel3.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.OpenLoopPanel3.TitleIcon = "None"
        Me.OpenLoopPanel3.TitleIconColor = System.Drawing.Color.White
        Me.OpenLoopPanel3.TitleIconSize = 18
        Me.OpenLoopPanel3.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OpenLoopPanel3.TitleText = "Control Loop 3"
        Me.OpenLoopPanel3.TitleTextColor = System.Drawing.Color.White
        '
        'ClearErrorBtn3
        '
        Me.ClearErrorBtn3.BackColor = System.Drawing.Color.Gainsboro
        Me.ClearErrorBtn3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearErrorBtn3.Location = New System.Drawing.Point(310, 98)
        Me.ClearErrorBtn3.Name = "ClearErrorBtn3"
        Me.ClearErrorBtn3.Size = New System.Drawing.Size(95, 46)
        Me.ClearErrorBtn3.TabIndex = 6
        Me.ClearErrorBtn3.Text = "Clear Error"
        Me.ClearErrorBtn3.UseVisualStyleBackColor = False
        '
        'OpenLoopStatusLbl3
        '
        Me.OpenLoopStatusLbl3.AutoSize = True
        Me.OpenLoopStatusLbl3.BackColor = System.Drawing.Color.White
        Me.OpenLoopStatusLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopStatusLbl3.ForeColor = System.Drawing.Color.Red
        Me.OpenLoopStatusLbl3.Location = New System.Drawing.Point(140, 172)
        Me.OpenLoopStatusLbl3.Name = "OpenLoopStatusLbl3"
        Me.OpenLoopStatusLbl3.Size = New System.Drawing.Size(97, 17)
        Me.OpenLoopStatusLbl3.TabIndex = 7
        Me.OpenLoopStatusLbl3.Text = "Reversed Loop"
        '
        'LoopStatusLbl3
        '
        Me.LoopStatusLbl3.AutoSize = True
        Me.LoopStatusLbl3.BackColor = System.Drawing.Color.White
        Me.LoopStatusLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopStatusLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopStatusLbl3.Location = New System.Drawing.Point(14, 172)
        Me.LoopStatusLbl3.Name = "LoopStatusLbl3"
        Me.LoopStatusLbl3.Size = New System.Drawing.Size(120, 17)
        Me.LoopStatusLbl3.TabIndex = 5
        Me.LoopStatusLbl3.Text = "Open Loop Status:"
        '
        'UnitLbl3
        '
        Me.UnitLbl3.AutoSize = True
        Me.UnitLbl3.BackColor = System.Drawing.Color.White
        Me.UnitLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UnitLbl3.Location = New System.Drawing.Point(258, 132)
        Me.UnitLbl3.Name = "UnitLbl3"
        Me.UnitLbl3.Size = New System.Drawing.Size(15, 17)
        Me.UnitLbl3.TabIndex = 10
        Me.UnitLbl3.Text = "F"
        '
        'LoopDevTxBx3
        '
        Me.LoopDevTxBx3.BackColor = System.Drawing.Color.White
        Me.LoopDevTxBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopDevTxBx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopDevTxBx3.Location = New System.Drawing.Point(190, 130)
        Me.LoopDevTxBx3.MaxLength = 6
        Me.LoopDevTxBx3.Name = "LoopDevTxBx3"
        Me.LoopDevTxBx3.Size = New System.Drawing.Size(62, 25)
        Me.LoopDevTxBx3.TabIndex = 2
        '
        'DevLbl3
        '
        Me.DevLbl3.AutoSize = True
        Me.DevLbl3.BackColor = System.Drawing.Color.White
        Me.DevLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DevLbl3.Location = New System.Drawing.Point(14, 132)
        Me.DevLbl3.Name = "DevLbl3"
        Me.DevLbl3.Size = New System.Drawing.Size(169, 16)
        Me.DevLbl3.TabIndex = 3
        Me.DevLbl3.Text = "Open Loop Detect Deviation:"
        '
        'TimeUnitLbl3
        '
        Me.TimeUnitLbl3.AutoSize = True
        Me.TimeUnitLbl3.BackColor = System.Drawing.Color.White
        Me.TimeUnitLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeUnitLbl3.Location = New System.Drawing.Point(258, 100)
        Me.TimeUnitLbl3.Name = "TimeUnitLbl3"
        Me.TimeUnitLbl3.Size = New System.Drawing.Size(32, 17)
        Me.TimeUnitLbl3.TabIndex = 11
        Me.TimeUnitLbl3.Text = "SEC"
        '
        'LoopTimeTxBx3
        '
        Me.LoopTimeTxBx3.BackColor = System.Drawing.Color.White
        Me.LoopTimeTxBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopTimeTxBx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopTimeTxBx3.Location = New System.Drawing.Point(190, 98)
        Me.LoopTimeTxBx3.MaxLength = 4
        Me.LoopTimeTxBx3.Name = "LoopTimeTxBx3"
        Me.LoopTimeTxBx3.Size = New System.Drawing.Size(62, 25)
        Me.LoopTimeTxBx3.TabIndex = 1
        '
        'TimeLbl3
        '
        Me.TimeLbl3.AutoSize = True
        Me.TimeLbl3.BackColor = System.Drawing.Color.White
        Me.TimeLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeLbl3.Location = New System.Drawing.Point(14, 100)
        Me.TimeLbl3.Name = "TimeLbl3"
        Me.TimeLbl3.Size = New System.Drawing.Size(143, 16)
        Me.TimeLbl3.TabIndex = 1
        Me.TimeLbl3.Text = "Open Loop Detect Time:"
        '
        'PCAlarmCkBx3
        '
        Me.PCAlarmCkBx3.AutoSize = True
        Me.PCAlarmCkBx3.BackColor = System.Drawing.Color.White
        Me.PCAlarmCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCAlarmCkBx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PCAlarmCkBx3.Location = New System.Drawing.Point(14, 68)
        Me.PCAlarmCkBx3.Name = "PCAlarmCkBx3"
        Me.PCAlarmCkBx3.Size = New System.Drawing.Size(162, 20)
        Me.PCAlarmCkBx3.TabIndex = 9
        Me.PCAlarmCkBx3.Text = "Enable PC Audible Alarm"
        Me.PCAlarmCkBx3.UseVisualStyleBackColor = False
        '
        'OpenLoopEnableCkBx3
        '
        Me.OpenLoopEnableCkBx3.AutoSize = True
        Me.OpenLoopEnableCkBx3.BackColor = System.Drawing.Color.White
        Me.OpenLoopEnableCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopEnableCkBx3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OpenLoopEnableCkBx3.Location = New System.Drawing.Point(14, 36)
        Me.OpenLoopEnableCkBx3.Name = "OpenLoopEnableCkBx3"
        Me.OpenLoopEnableCkBx3.Size = New System.Drawing.Size(251, 24)
        Me.OpenLoopEnableCkBx3.TabIndex = 4
        Me.OpenLoopEnableCkBx3.Text = "Open Loop Detect Alarm Enable"
        Me.OpenLoopEnableCkBx3.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.OpenLoopPanel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 30)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Size = New System.Drawing.Size(440, 232)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Loop 4"
        '
        'OpenLoopPanel4
        '
        Me.OpenLoopPanel4.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel4.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.OpenLoopPanel4.AccentBorderWidth = 4
        Me.OpenLoopPanel4.BackColor = System.Drawing.Color.White
        Me.OpenLoopPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.OpenLoopPanel4.BorderWidth = 1
        Me.OpenLoopPanel4.CollapseButtonColor = System.Drawing.Color.White
        Me.OpenLoopPanel4.Controls.Add(Me.ClearErrorBtn4)
        Me.OpenLoopPanel4.Controls.Add(Me.OpenLoopStatusLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.LoopStatusLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.UnitLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.LoopDevTxBx4)
        Me.OpenLoopPanel4.Controls.Add(Me.DevLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.TimeUnitLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.LoopTimeTxBx4)
        Me.OpenLoopPanel4.Controls.Add(Me.TimeLbl4)
        Me.OpenLoopPanel4.Controls.Add(Me.PCAlarmCkBx4)
        Me.OpenLoopPanel4.Controls.Add(Me.OpenLoopEnableCkBx4)
        Me.OpenLoopPanel4.CornerRadius = 12
        Me.OpenLoopPanel4.ExpandedHeight = 220
        Me.OpenLoopPanel4.Location = New System.Drawing.Point(5, 5)
        Me.OpenLoopPanel4.Name = "OpenLoopPanel4"
        Me.OpenLoopPanel4.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.OpenLoopPanel4.ShowAccentBorder = False
        Me.OpenLoopPanel4.ShowSparkline = False
        Me.OpenLoopPanel4.ShowTitleBar = True
        Me.OpenLoopPanel4.ShowTitleIcon = False
        Me.OpenLoopPanel4.Size = New System.Drawing.Size(420, 220)
        Me.OpenLoopPanel4.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel4.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.OpenLoopPanel4.SparklineFillEnabled = False
        Me.OpenLoopPanel4.SparklineHeight = 24
        Me.OpenLoopPanel4.SparklineLineWidth = CType(1.5!, Single)
        Me.OpenLoopPanel4.SparklineMaxPoints = 30
        Me.OpenLoopPanel4.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.OpenLoopPanel4.SparklineRightMargin = 25
        Me.OpenLoopPanel4.SparklineWidth = 80
        Me.OpenLoopPanel4.TabIndex = 0
        Me.OpenLoopPanel4.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.OpenLoopPanel4.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(120, Byte), Integer), CType(CType(212, Byte), Integer))
        Me.OpenLoopPanel4.TitleBarHeight = 28
        Me.OpenLoopPanel4.TitleBarPadding = 10
        Me.OpenLoopPanel4.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.OpenLoopPanel4.TitleIcon = "None"
        Me.OpenLoopPanel4.TitleIconColor = System.Drawing.Color.White
        Me.OpenLoopPanel4.TitleIconSize = 18
        Me.OpenLoopPanel4.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.None
        Me.OpenLoopPanel4.TitleText = "Control Loop 4"
        Me.OpenLoopPanel4.TitleTextColor = System.Drawing.Color.White
        '
        'ClearErrorBtn4
        '
        Me.ClearErrorBtn4.BackColor = System.Drawing.Color.Gainsboro
        Me.ClearErrorBtn4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearErrorBtn4.Location = New System.Drawing.Point(310, 98)
        Me.ClearErrorBtn4.Name = "ClearErrorBtn4"
        Me.ClearErrorBtn4.Size = New System.Drawing.Size(95, 46)
        Me.ClearErrorBtn4.TabIndex = 6
        Me.ClearErrorBtn4.Text = "Clear Error"
        Me.ClearErrorBtn4.UseVisualStyleBackColor = False
        '
        'OpenLoopStatusLbl4
        '
        Me.OpenLoopStatusLbl4.AutoSize = True
        Me.OpenLoopStatusLbl4.BackColor = System.Drawing.Color.White
        Me.OpenLoopStatusLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopStatusLbl4.ForeColor = System.Drawing.Color.Red
        Me.OpenLoopStatusLbl4.Location = New System.Drawing.Point(140, 172)
        Me.OpenLoopStatusLbl4.Name = "OpenLoopStatusLbl4"
        Me.OpenLoopStatusLbl4.Size = New System.Drawing.Size(97, 17)
        Me.OpenLoopStatusLbl4.TabIndex = 7
        Me.OpenLoopStatusLbl4.Text = "Reversed Loop"
        '
        'LoopStatusLbl4
        '
        Me.LoopStatusLbl4.AutoSize = True
        Me.LoopStatusLbl4.BackColor = System.Drawing.Color.White
        Me.LoopStatusLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopStatusLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopStatusLbl4.Location = New System.Drawing.Point(14, 172)
        Me.LoopStatusLbl4.Name = "LoopStatusLbl4"
        Me.LoopStatusLbl4.Size = New System.Drawing.Size(120, 17)
        Me.LoopStatusLbl4.TabIndex = 5
        Me.LoopStatusLbl4.Text = "Open Loop Status:"
        '
        'UnitLbl4
        '
        Me.UnitLbl4.AutoSize = True
        Me.UnitLbl4.BackColor = System.Drawing.Color.White
        Me.UnitLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.UnitLbl4.Location = New System.Drawing.Point(258, 132)
        Me.UnitLbl4.Name = "UnitLbl4"
        Me.UnitLbl4.Size = New System.Drawing.Size(15, 17)
        Me.UnitLbl4.TabIndex = 10
        Me.UnitLbl4.Text = "F"
        '
        'LoopDevTxBx4
        '
        Me.LoopDevTxBx4.BackColor = System.Drawing.Color.White
        Me.LoopDevTxBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopDevTxBx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopDevTxBx4.Location = New System.Drawing.Point(190, 130)
        Me.LoopDevTxBx4.MaxLength = 6
        Me.LoopDevTxBx4.Name = "LoopDevTxBx4"
        Me.LoopDevTxBx4.Size = New System.Drawing.Size(62, 25)
        Me.LoopDevTxBx4.TabIndex = 2
        '
        'DevLbl4
        '
        Me.DevLbl4.AutoSize = True
        Me.DevLbl4.BackColor = System.Drawing.Color.White
        Me.DevLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DevLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.DevLbl4.Location = New System.Drawing.Point(14, 132)
        Me.DevLbl4.Name = "DevLbl4"
        Me.DevLbl4.Size = New System.Drawing.Size(169, 16)
        Me.DevLbl4.TabIndex = 3
        Me.DevLbl4.Text = "Open Loop Detect Deviation:"
        '
        'TimeUnitLbl4
        '
        Me.TimeUnitLbl4.AutoSize = True
        Me.TimeUnitLbl4.BackColor = System.Drawing.Color.White
        Me.TimeUnitLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeUnitLbl4.Location = New System.Drawing.Point(258, 100)
        Me.TimeUnitLbl4.Name = "TimeUnitLbl4"
        Me.TimeUnitLbl4.Size = New System.Drawing.Size(32, 17)
        Me.TimeUnitLbl4.TabIndex = 11
        Me.TimeUnitLbl4.Text = "SEC"
        '
        'LoopTimeTxBx4
        '
        Me.LoopTimeTxBx4.BackColor = System.Drawing.Color.White
        Me.LoopTimeTxBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopTimeTxBx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.LoopTimeTxBx4.Location = New System.Drawing.Point(190, 98)
        Me.LoopTimeTxBx4.MaxLength = 4
        Me.LoopTimeTxBx4.Name = "LoopTimeTxBx4"
        Me.LoopTimeTxBx4.Size = New System.Drawing.Size(62, 25)
        Me.LoopTimeTxBx4.TabIndex = 1
        '
        'TimeLbl4
        '
        Me.TimeLbl4.AutoSize = True
        Me.TimeLbl4.BackColor = System.Drawing.Color.White
        Me.TimeLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TimeLbl4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.TimeLbl4.Location = New System.Drawing.Point(14, 100)
        Me.TimeLbl4.Name = "TimeLbl4"
        Me.TimeLbl4.Size = New System.Drawing.Size(143, 16)
        Me.TimeLbl4.TabIndex = 1
        Me.TimeLbl4.Text = "Open Loop Detect Time:"
        '
        'PCAlarmCkBx4
        '
        Me.PCAlarmCkBx4.AutoSize = True
        Me.PCAlarmCkBx4.BackColor = System.Drawing.Color.White
        Me.PCAlarmCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCAlarmCkBx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.PCAlarmCkBx4.Location = New System.Drawing.Point(14, 68)
        Me.PCAlarmCkBx4.Name = "PCAlarmCkBx4"
        Me.PCAlarmCkBx4.Size = New System.Drawing.Size(162, 20)
        Me.PCAlarmCkBx4.TabIndex = 9
        Me.PCAlarmCkBx4.Text = "Enable PC Audible Alarm"
        Me.PCAlarmCkBx4.UseVisualStyleBackColor = False
        '
        'OpenLoopEnableCkBx4
        '
        Me.OpenLoopEnableCkBx4.AutoSize = True
        Me.OpenLoopEnableCkBx4.BackColor = System.Drawing.Color.White
        Me.OpenLoopEnableCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OpenLoopEnableCkBx4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.OpenLoopEnableCkBx4.Location = New System.Drawing.Point(14, 36)
        Me.OpenLoopEnableCkBx4.Name = "OpenLoopEnableCkBx4"
        Me.OpenLoopEnableCkBx4.Size = New System.Drawing.Size(251, 24)
        Me.OpenLoopEnableCkBx4.TabIndex = 4
        Me.OpenLoopEnableCkBx4.Text = "Open Loop Detect Alarm Enable"
        Me.OpenLoopEnableCkBx4.UseVisualStyleBackColor = False
        '
        'AlmSilenceBtn
        '
        Me.AlmSilenceBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.AlmSilenceBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlmSilenceBtn.Location = New System.Drawing.Point(270, 284)
        Me.AlmSilenceBtn.Name = "AlmSilenceBtn"
        Me.AlmSilenceBtn.Size = New System.Drawing.Size(180, 38)
        Me.AlmSilenceBtn.TabIndex = 170
        Me.AlmSilenceBtn.Text = "Silence All Alarms"
        Me.AlmSilenceBtn.UseVisualStyleBackColor = False
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(12, 284)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(130, 38)
        Me.ReturnBtn.TabIndex = 180
        Me.ReturnBtn.Text = "Return"
        Me.ReturnBtn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 0)
        Me.Label1.TabIndex = 181
        Me.Label1.Visible = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 0)
        Me.Label2.TabIndex = 182
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 0)
        Me.Label3.TabIndex = 183
        Me.Label3.Visible = False
        '
        'OpenLoop
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(470, 324)
        Me.Controls.Add(Me.OpenLoopTabControl)
        Me.Controls.Add(Me.AlmSilenceBtn)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "OpenLoop"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Open Loop Detect Alarm"
        Me.OpenLoopTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.OpenLoopPanel1.ResumeLayout(False)
        Me.OpenLoopPanel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.OpenLoopPanel2.ResumeLayout(False)
        Me.OpenLoopPanel2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.OpenLoopPanel3.ResumeLayout(False)
        Me.OpenLoopPanel3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.OpenLoopPanel4.ResumeLayout(False)
        Me.OpenLoopPanel4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenLoopTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents OpenLoopPanel1 As Profile.Utility.RoundedPanel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents OpenLoopPanel2 As Profile.Utility.RoundedPanel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents OpenLoopPanel3 As Profile.Utility.RoundedPanel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents OpenLoopPanel4 As Profile.Utility.RoundedPanel
    Friend WithEvents OpenLoopEnableCkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents PCAlarmCkBx1 As System.Windows.Forms.CheckBox
    Friend WithEvents TimeLbl1 As System.Windows.Forms.Label
    Friend WithEvents LoopTimeTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents TimeUnitLbl1 As System.Windows.Forms.Label
    Friend WithEvents DevLbl1 As System.Windows.Forms.Label
    Friend WithEvents LoopDevTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents UnitLbl1 As System.Windows.Forms.Label
    Friend WithEvents ClearErrorBtn1 As System.Windows.Forms.Button
    Friend WithEvents LoopStatusLbl1 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopStatusLbl1 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopEnableCkBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents PCAlarmCkBx2 As System.Windows.Forms.CheckBox
    Friend WithEvents TimeLbl2 As System.Windows.Forms.Label
    Friend WithEvents LoopTimeTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents TimeUnitLbl2 As System.Windows.Forms.Label
    Friend WithEvents DevLbl2 As System.Windows.Forms.Label
    Friend WithEvents LoopDevTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents UnitLbl2 As System.Windows.Forms.Label
    Friend WithEvents ClearErrorBtn2 As System.Windows.Forms.Button
    Friend WithEvents LoopStatusLbl2 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopStatusLbl2 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopEnableCkBx3 As System.Windows.Forms.CheckBox
    Friend WithEvents PCAlarmCkBx3 As System.Windows.Forms.CheckBox
    Friend WithEvents TimeLbl3 As System.Windows.Forms.Label
    Friend WithEvents LoopTimeTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents TimeUnitLbl3 As System.Windows.Forms.Label
    Friend WithEvents DevLbl3 As System.Windows.Forms.Label
    Friend WithEvents LoopDevTxBx3 As System.Windows.Forms.TextBox
    Friend WithEvents UnitLbl3 As System.Windows.Forms.Label
    Friend WithEvents ClearErrorBtn3 As System.Windows.Forms.Button
    Friend WithEvents LoopStatusLbl3 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopStatusLbl3 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopEnableCkBx4 As System.Windows.Forms.CheckBox
    Friend WithEvents PCAlarmCkBx4 As System.Windows.Forms.CheckBox
    Friend WithEvents TimeLbl4 As System.Windows.Forms.Label
    Friend WithEvents LoopTimeTxBx4 As System.Windows.Forms.TextBox
    Friend WithEvents TimeUnitLbl4 As System.Windows.Forms.Label
    Friend WithEvents DevLbl4 As System.Windows.Forms.Label
    Friend WithEvents LoopDevTxBx4 As System.Windows.Forms.TextBox
    Friend WithEvents UnitLbl4 As System.Windows.Forms.Label
    Friend WithEvents ClearErrorBtn4 As System.Windows.Forms.Button
    Friend WithEvents LoopStatusLbl4 As System.Windows.Forms.Label
    Friend WithEvents OpenLoopStatusLbl4 As System.Windows.Forms.Label
    Friend WithEvents AlmSilenceBtn As System.Windows.Forms.Button
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
