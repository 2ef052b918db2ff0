<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Alarm1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Alarm1))
        Me.AlarmTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel1 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm1 = New System.Windows.Forms.Button()
        Me.AlarmLabel1 = New System.Windows.Forms.Label()
        Me.LowAlarm1 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel1 = New System.Windows.Forms.Label()
        Me.HighAlarm1 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel1 = New System.Windows.Forms.Label()
        Me.AlarmStatus1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel2 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm2 = New System.Windows.Forms.Button()
        Me.AlarmLabel2 = New System.Windows.Forms.Label()
        Me.LowAlarm2 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel2 = New System.Windows.Forms.Label()
        Me.HighAlarm2 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel2 = New System.Windows.Forms.Label()
        Me.AlarmStatus2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel3 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm3 = New System.Windows.Forms.Button()
        Me.AlarmLabel3 = New System.Windows.Forms.Label()
        Me.LowAlarm3 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel3 = New System.Windows.Forms.Label()
        Me.HighAlarm3 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel3 = New System.Windows.Forms.Label()
        Me.AlarmStatus3 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel4 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm4 = New System.Windows.Forms.Button()
        Me.AlarmLabel4 = New System.Windows.Forms.Label()
        Me.LowAlarm4 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel4 = New System.Windows.Forms.Label()
        Me.HighAlarm4 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel4 = New System.Windows.Forms.Label()
        Me.AlarmStatus4 = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.AlarmTabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.AlarmPanel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.AlarmPanel2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.AlarmPanel3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.AlarmPanel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'AlarmTabControl
        '
        Me.AlarmTabControl.Controls.Add(Me.TabPage1)
        Me.AlarmTabControl.Controls.Add(Me.TabPage2)
        Me.AlarmTabControl.Controls.Add(Me.TabPage3)
        Me.AlarmTabControl.Controls.Add(Me.TabPage4)
        Me.AlarmTabControl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmTabControl.Location = New System.Drawing.Point(10, 10)
        Me.AlarmTabControl.Name = "AlarmTabControl"
        Me.AlarmTabControl.Padding = New System.Drawing.Point(14, 5)
        Me.AlarmTabControl.SelectedIndex = 0
        Me.AlarmTabControl.Size = New System.Drawing.Size(338, 336)
        Me.AlarmTabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage1.Controls.Add(Me.AlarmPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(330, 302)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Alarm 1"
        '
        'AlarmPanel1
        '
        Me.AlarmPanel1.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel1.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel1.AccentBorderWidth = 4
        Me.AlarmPanel1.BackColor = System.Drawing.Color.White
        Me.AlarmPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel1.BorderWidth = 1
        Me.AlarmPanel1.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel1.Controls.Add(Me.ResetAlarm1)
        Me.AlarmPanel1.Controls.Add(Me.AlarmLabel1)
        Me.AlarmPanel1.Controls.Add(Me.LowAlarm1)
        Me.AlarmPanel1.Controls.Add(Me.LowAlarmLabel1)
        Me.AlarmPanel1.Controls.Add(Me.HighAlarm1)
        Me.AlarmPanel1.Controls.Add(Me.HighAlarmLabel1)
        Me.AlarmPanel1.Controls.Add(Me.AlarmStatus1)
        Me.AlarmPanel1.CornerRadius = 12
        Me.AlarmPanel1.ExpandedHeight = 290
        Me.AlarmPanel1.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel1.Name = "AlarmPanel1"
        Me.AlarmPanel1.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel1.ShowAccentBorder = False
        Me.AlarmPanel1.ShowSparkline = False
        Me.AlarmPanel1.ShowTitleBar = True
        Me.AlarmPanel1.ShowTitleIcon = True
        Me.AlarmPanel1.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel1.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel1.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel1.SparklineFillEnabled = False
        Me.AlarmPanel1.SparklineHeight = 24
        Me.AlarmPanel1.SparklineLineWidth = 1.5!
        Me.AlarmPanel1.SparklineMaxPoints = 30
        Me.AlarmPanel1.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel1.SparklineRightMargin = 25
        Me.AlarmPanel1.SparklineWidth = 80
        Me.AlarmPanel1.TabIndex = 0
        Me.AlarmPanel1.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel1.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel1.TitleBarHeight = 28
        Me.AlarmPanel1.TitleBarPadding = 10
        Me.AlarmPanel1.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel1.TitleIcon = "Alert"
        Me.AlarmPanel1.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel1.TitleIconSize = 18
        Me.AlarmPanel1.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel1.TitleText = "Alarm 1"
        Me.AlarmPanel1.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm1
        '
        Me.ResetAlarm1.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm1.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm1.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm1.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm1.Name = "ResetAlarm1"
        Me.ResetAlarm1.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm1.TabIndex = 218
        Me.ResetAlarm1.Text = "Reset Alarm"
        Me.ResetAlarm1.UseVisualStyleBackColor = False
        '
        'AlarmLabel1
        '
        Me.AlarmLabel1.BackColor = System.Drawing.Color.White
        Me.AlarmLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel1.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel1.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel1.Name = "AlarmLabel1"
        Me.AlarmLabel1.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel1.TabIndex = 166
        Me.AlarmLabel1.Text = "Alarm 1 Status"
        Me.AlarmLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm1
        '
        Me.LowAlarm1.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm1.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm1.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm1.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm1.Name = "LowAlarm1"
        Me.LowAlarm1.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm1.TabIndex = 172
        Me.LowAlarm1.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm1.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel1
        '
        Me.LowAlarmLabel1.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel1.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel1.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel1.Name = "LowAlarmLabel1"
        Me.LowAlarmLabel1.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel1.TabIndex = 215
        Me.LowAlarmLabel1.Text = "XXXXXX"
        Me.LowAlarmLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm1
        '
        Me.HighAlarm1.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm1.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm1.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm1.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm1.Name = "HighAlarm1"
        Me.HighAlarm1.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm1.TabIndex = 217
        Me.HighAlarm1.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm1.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel1
        '
        Me.HighAlarmLabel1.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel1.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel1.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel1.Name = "HighAlarmLabel1"
        Me.HighAlarmLabel1.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel1.TabIndex = 216
        Me.HighAlarmLabel1.Text = "XXXXXX"
        Me.HighAlarmLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus1
        '
        Me.AlarmStatus1.BackColor = System.Drawing.Color.White
        Me.AlarmStatus1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus1.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus1.Name = "AlarmStatus1"
        Me.AlarmStatus1.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus1.TabIndex = 214
        Me.AlarmStatus1.Text = "Alarm Status"
        Me.AlarmStatus1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.AlarmPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(330, 302)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Alarm 2"
        '
        'AlarmPanel2
        '
        Me.AlarmPanel2.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel2.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel2.AccentBorderWidth = 4
        Me.AlarmPanel2.BackColor = System.Drawing.Color.White
        Me.AlarmPanel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel2.BorderWidth = 1
        Me.AlarmPanel2.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel2.Controls.Add(Me.ResetAlarm2)
        Me.AlarmPanel2.Controls.Add(Me.AlarmLabel2)
        Me.AlarmPanel2.Controls.Add(Me.LowAlarm2)
        Me.AlarmPanel2.Controls.Add(Me.LowAlarmLabel2)
        Me.AlarmPanel2.Controls.Add(Me.HighAlarm2)
        Me.AlarmPanel2.Controls.Add(Me.HighAlarmLabel2)
        Me.AlarmPanel2.Controls.Add(Me.AlarmStatus2)
        Me.AlarmPanel2.CornerRadius = 12
        Me.AlarmPanel2.ExpandedHeight = 290
        Me.AlarmPanel2.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel2.Name = "AlarmPanel2"
        Me.AlarmPanel2.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel2.ShowAccentBorder = False
        Me.AlarmPanel2.ShowSparkline = False
        Me.AlarmPanel2.ShowTitleBar = True
        Me.AlarmPanel2.ShowTitleIcon = True
        Me.AlarmPanel2.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel2.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel2.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel2.SparklineFillEnabled = False
        Me.AlarmPanel2.SparklineHeight = 24
        Me.AlarmPanel2.SparklineLineWidth = 1.5!
        Me.AlarmPanel2.SparklineMaxPoints = 30
        Me.AlarmPanel2.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel2.SparklineRightMargin = 25
        Me.AlarmPanel2.SparklineWidth = 80
        Me.AlarmPanel2.TabIndex = 0
        Me.AlarmPanel2.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel2.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel2.TitleBarHeight = 28
        Me.AlarmPanel2.TitleBarPadding = 10
        Me.AlarmPanel2.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel2.TitleIcon = "Alert"
        Me.AlarmPanel2.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel2.TitleIconSize = 18
        Me.AlarmPanel2.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel2.TitleText = "Alarm 2"
        Me.AlarmPanel2.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm2
        '
        Me.ResetAlarm2.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm2.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm2.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm2.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm2.Name = "ResetAlarm2"
        Me.ResetAlarm2.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm2.TabIndex = 218
        Me.ResetAlarm2.Text = "Reset Alarm"
        Me.ResetAlarm2.UseVisualStyleBackColor = False
        '
        'AlarmLabel2
        '
        Me.AlarmLabel2.BackColor = System.Drawing.Color.White
        Me.AlarmLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel2.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel2.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel2.Name = "AlarmLabel2"
        Me.AlarmLabel2.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel2.TabIndex = 166
        Me.AlarmLabel2.Text = "Alarm 2 Status"
        Me.AlarmLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm2
        '
        Me.LowAlarm2.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm2.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm2.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm2.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm2.Name = "LowAlarm2"
        Me.LowAlarm2.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm2.TabIndex = 172
        Me.LowAlarm2.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm2.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel2
        '
        Me.LowAlarmLabel2.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel2.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel2.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel2.Name = "LowAlarmLabel2"
        Me.LowAlarmLabel2.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel2.TabIndex = 215
        Me.LowAlarmLabel2.Text = "XXXXXX"
        Me.LowAlarmLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm2
        '
        Me.HighAlarm2.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm2.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm2.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm2.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm2.Name = "HighAlarm2"
        Me.HighAlarm2.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm2.TabIndex = 217
        Me.HighAlarm2.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm2.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel2
        '
        Me.HighAlarmLabel2.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel2.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel2.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel2.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel2.Name = "HighAlarmLabel2"
        Me.HighAlarmLabel2.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel2.TabIndex = 216
        Me.HighAlarmLabel2.Text = "XXXXXX"
        Me.HighAlarmLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus2
        '
        Me.AlarmStatus2.BackColor = System.Drawing.Color.White
        Me.AlarmStatus2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus2.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus2.Name = "AlarmStatus2"
        Me.AlarmStatus2.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus2.TabIndex = 214
        Me.AlarmStatus2.Text = "Alarm Status"
        Me.AlarmStatus2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.AlarmPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 30)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Size = New System.Drawing.Size(330, 302)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Alarm 3"
        '
        'AlarmPanel3
        '
        Me.AlarmPanel3.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel3.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel3.AccentBorderWidth = 4
        Me.AlarmPanel3.BackColor = System.Drawing.Color.White
        Me.AlarmPanel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel3.BorderWidth = 1
        Me.AlarmPanel3.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel3.Controls.Add(Me.ResetAlarm3)
        Me.AlarmPanel3.Controls.Add(Me.AlarmLabel3)
        Me.AlarmPanel3.Controls.Add(Me.LowAlarm3)
        Me.AlarmPanel3.Controls.Add(Me.LowAlarmLabel3)
        Me.AlarmPanel3.Controls.Add(Me.HighAlarm3)
        Me.AlarmPanel3.Controls.Add(Me.HighAlarmLabel3)
        Me.AlarmPanel3.Controls.Add(Me.AlarmStatus3)
        Me.AlarmPanel3.CornerRadius = 12
        Me.AlarmPanel3.ExpandedHeight = 290
        Me.AlarmPanel3.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel3.Name = "AlarmPanel3"
        Me.AlarmPanel3.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel3.ShowAccentBorder = False
        Me.AlarmPanel3.ShowSparkline = False
        Me.AlarmPanel3.ShowTitleBar = True
        Me.AlarmPanel3.ShowTitleIcon = True
        Me.AlarmPanel3.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel3.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel3.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel3.SparklineFillEnabled = False
        Me.AlarmPanel3.SparklineHeight = 24
        Me.AlarmPanel3.SparklineLineWidth = 1.5!
        Me.AlarmPanel3.SparklineMaxPoints = 30
        Me.AlarmPanel3.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel3.SparklineRightMargin = 25
        Me.AlarmPanel3.SparklineWidth = 80
        Me.AlarmPanel3.TabIndex = 0
        Me.AlarmPanel3.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel3.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel3.TitleBarHeight = 28
        Me.AlarmPanel3.TitleBarPadding = 10
        Me.AlarmPanel3.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel3.TitleIcon = "Alert"
        Me.AlarmPanel3.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel3.TitleIconSize = 18
        Me.AlarmPanel3.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel3.TitleText = "Alarm 3"
        Me.AlarmPanel3.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm3
        '
        Me.ResetAlarm3.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm3.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm3.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm3.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm3.Name = "ResetAlarm3"
        Me.ResetAlarm3.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm3.TabIndex = 218
        Me.ResetAlarm3.Text = "Reset Alarm"
        Me.ResetAlarm3.UseVisualStyleBackColor = False
        '
        'AlarmLabel3
        '
        Me.AlarmLabel3.BackColor = System.Drawing.Color.White
        Me.AlarmLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel3.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel3.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel3.Name = "AlarmLabel3"
        Me.AlarmLabel3.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel3.TabIndex = 166
        Me.AlarmLabel3.Text = "Alarm 3 Status"
        Me.AlarmLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm3
        '
        Me.LowAlarm3.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm3.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm3.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm3.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm3.Name = "LowAlarm3"
        Me.LowAlarm3.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm3.TabIndex = 172
        Me.LowAlarm3.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm3.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel3
        '
        Me.LowAlarmLabel3.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel3.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel3.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel3.Name = "LowAlarmLabel3"
        Me.LowAlarmLabel3.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel3.TabIndex = 215
        Me.LowAlarmLabel3.Text = "XXXXXX"
        Me.LowAlarmLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm3
        '
        Me.HighAlarm3.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm3.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm3.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm3.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm3.Name = "HighAlarm3"
        Me.HighAlarm3.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm3.TabIndex = 217
        Me.HighAlarm3.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm3.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel3
        '
        Me.HighAlarmLabel3.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel3.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel3.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel3.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel3.Name = "HighAlarmLabel3"
        Me.HighAlarmLabel3.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel3.TabIndex = 216
        Me.HighAlarmLabel3.Text = "XXXXXX"
        Me.HighAlarmLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus3
        '
        Me.AlarmStatus3.BackColor = System.Drawing.Color.White
        Me.AlarmStatus3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus3.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus3.Name = "AlarmStatus3"
        Me.AlarmStatus3.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus3.TabIndex = 214
        Me.AlarmStatus3.Text = "Alarm Status"
        Me.AlarmStatus3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage4.Controls.Add(Me.AlarmPanel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 30)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Size = New System.Drawing.Size(330, 302)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Alarm 4"
        '
        'AlarmPanel4
        '
        Me.AlarmPanel4.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel4.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel4.AccentBorderWidth = 4
        Me.AlarmPanel4.BackColor = System.Drawing.Color.White
        Me.AlarmPanel4.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel4.BorderWidth = 1
        Me.AlarmPanel4.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel4.Controls.Add(Me.ResetAlarm4)
        Me.AlarmPanel4.Controls.Add(Me.AlarmLabel4)
        Me.AlarmPanel4.Controls.Add(Me.LowAlarm4)
        Me.AlarmPanel4.Controls.Add(Me.LowAlarmLabel4)
        Me.AlarmPanel4.Controls.Add(Me.HighAlarm4)
        Me.AlarmPanel4.Controls.Add(Me.HighAlarmLabel4)
        Me.AlarmPanel4.Controls.Add(Me.AlarmStatus4)
        Me.AlarmPanel4.CornerRadius = 12
        Me.AlarmPanel4.ExpandedHeight = 290
        Me.AlarmPanel4.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel4.Name = "AlarmPanel4"
        Me.AlarmPanel4.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel4.ShowAccentBorder = False
        Me.AlarmPanel4.ShowSparkline = False
        Me.AlarmPanel4.ShowTitleBar = True
        Me.AlarmPanel4.ShowTitleIcon = True
        Me.AlarmPanel4.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel4.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel4.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel4.SparklineFillEnabled = False
        Me.AlarmPanel4.SparklineHeight = 24
        Me.AlarmPanel4.SparklineLineWidth = 1.5!
        Me.AlarmPanel4.SparklineMaxPoints = 30
        Me.AlarmPanel4.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel4.SparklineRightMargin = 25
        Me.AlarmPanel4.SparklineWidth = 80
        Me.AlarmPanel4.TabIndex = 0
        Me.AlarmPanel4.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel4.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel4.TitleBarHeight = 28
        Me.AlarmPanel4.TitleBarPadding = 10
        Me.AlarmPanel4.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel4.TitleIcon = "Alert"
        Me.AlarmPanel4.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel4.TitleIconSize = 18
        Me.AlarmPanel4.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel4.TitleText = "Alarm 4"
        Me.AlarmPanel4.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm4
        '
        Me.ResetAlarm4.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm4.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm4.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm4.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm4.Name = "ResetAlarm4"
        Me.ResetAlarm4.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm4.TabIndex = 218
        Me.ResetAlarm4.Text = "Reset Alarm"
        Me.ResetAlarm4.UseVisualStyleBackColor = False
        '
        'AlarmLabel4
        '
        Me.AlarmLabel4.BackColor = System.Drawing.Color.White
        Me.AlarmLabel4.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel4.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel4.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel4.Name = "AlarmLabel4"
        Me.AlarmLabel4.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel4.TabIndex = 166
        Me.AlarmLabel4.Text = "Alarm 4 Status"
        Me.AlarmLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm4
        '
        Me.LowAlarm4.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm4.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm4.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm4.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm4.Name = "LowAlarm4"
        Me.LowAlarm4.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm4.TabIndex = 172
        Me.LowAlarm4.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm4.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel4
        '
        Me.LowAlarmLabel4.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel4.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel4.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel4.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel4.Name = "LowAlarmLabel4"
        Me.LowAlarmLabel4.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel4.TabIndex = 215
        Me.LowAlarmLabel4.Text = "XXXXXX"
        Me.LowAlarmLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm4
        '
        Me.HighAlarm4.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm4.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm4.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm4.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm4.Name = "HighAlarm4"
        Me.HighAlarm4.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm4.TabIndex = 217
        Me.HighAlarm4.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm4.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel4
        '
        Me.HighAlarmLabel4.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel4.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel4.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel4.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel4.Name = "HighAlarmLabel4"
        Me.HighAlarmLabel4.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel4.TabIndex = 216
        Me.HighAlarmLabel4.Text = "XXXXXX"
        Me.HighAlarmLabel4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus4
        '
        Me.AlarmStatus4.BackColor = System.Drawing.Color.White
        Me.AlarmStatus4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus4.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus4.Name = "AlarmStatus4"
        Me.AlarmStatus4.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus4.TabIndex = 214
        Me.AlarmStatus4.Text = "Alarm Status"
        Me.AlarmStatus4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(12, 354)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(130, 38)
        Me.ReturnBtn.TabIndex = 171
        Me.ReturnBtn.Text = "Return"
        Me.ReturnBtn.UseVisualStyleBackColor = False
        '
        'Alarm1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(360, 392)
        Me.Controls.Add(Me.AlarmTabControl)
        Me.Controls.Add(Me.ReturnBtn)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Alarm1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alarms"
        Me.AlarmTabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.AlarmPanel1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.AlarmPanel2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.AlarmPanel3.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.AlarmPanel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents AlarmTabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents AlarmPanel1 As RoundedPanel
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents AlarmPanel2 As RoundedPanel
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents AlarmPanel3 As RoundedPanel
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents AlarmPanel4 As RoundedPanel
    Friend WithEvents AlarmStatus1 As System.Windows.Forms.Label
    Friend WithEvents HighAlarm1 As System.Windows.Forms.Button
    Friend WithEvents HighAlarmLabel1 As System.Windows.Forms.Label
    Friend WithEvents LowAlarm1 As System.Windows.Forms.Button
    Friend WithEvents LowAlarmLabel1 As System.Windows.Forms.Label
    Friend WithEvents ResetAlarm1 As System.Windows.Forms.Button
    Friend WithEvents AlarmLabel1 As System.Windows.Forms.Label
    Friend WithEvents AlarmStatus2 As System.Windows.Forms.Label
    Friend WithEvents HighAlarm2 As System.Windows.Forms.Button
    Friend WithEvents HighAlarmLabel2 As System.Windows.Forms.Label
    Friend WithEvents LowAlarm2 As System.Windows.Forms.Button
    Friend WithEvents LowAlarmLabel2 As System.Windows.Forms.Label
    Friend WithEvents ResetAlarm2 As System.Windows.Forms.Button
    Friend WithEvents AlarmLabel2 As System.Windows.Forms.Label
    Friend WithEvents AlarmStatus3 As System.Windows.Forms.Label
    Friend WithEvents HighAlarm3 As System.Windows.Forms.Button
    Friend WithEvents HighAlarmLabel3 As System.Windows.Forms.Label
    Friend WithEvents LowAlarm3 As System.Windows.Forms.Button
    Friend WithEvents LowAlarmLabel3 As System.Windows.Forms.Label
    Friend WithEvents ResetAlarm3 As System.Windows.Forms.Button
    Friend WithEvents AlarmLabel3 As System.Windows.Forms.Label
    Friend WithEvents AlarmStatus4 As System.Windows.Forms.Label
    Friend WithEvents HighAlarm4 As System.Windows.Forms.Button
    Friend WithEvents HighAlarmLabel4 As System.Windows.Forms.Label
    Friend WithEvents LowAlarm4 As System.Windows.Forms.Button
    Friend WithEvents LowAlarmLabel4 As System.Windows.Forms.Label
    Friend WithEvents ResetAlarm4 As System.Windows.Forms.Button
    Friend WithEvents AlarmLabel4 As System.Windows.Forms.Label
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
End Class
