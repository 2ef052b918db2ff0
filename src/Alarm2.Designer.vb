<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Alarm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Alarm2))
        Me.AlarmTabControl = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel5 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm5 = New System.Windows.Forms.Button()
        Me.AlarmLbl5 = New System.Windows.Forms.Label()
        Me.LowAlarm5 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel5 = New System.Windows.Forms.Label()
        Me.HighAlarm5 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel5 = New System.Windows.Forms.Label()
        Me.AlarmStatus5 = New System.Windows.Forms.Label()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel6 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm6 = New System.Windows.Forms.Button()
        Me.AlarmLabel6 = New System.Windows.Forms.Label()
        Me.LowAlarm6 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel6 = New System.Windows.Forms.Label()
        Me.HighAlarm6 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel6 = New System.Windows.Forms.Label()
        Me.AlarmStatus6 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel7 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm7 = New System.Windows.Forms.Button()
        Me.AlarmLabel7 = New System.Windows.Forms.Label()
        Me.LowAlarm7 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel7 = New System.Windows.Forms.Label()
        Me.HighAlarm7 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel7 = New System.Windows.Forms.Label()
        Me.AlarmStatus7 = New System.Windows.Forms.Label()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.AlarmPanel8 = New Profile.Utility.RoundedPanel()
        Me.ResetAlarm8 = New System.Windows.Forms.Button()
        Me.AlarmLabel8 = New System.Windows.Forms.Label()
        Me.LowAlarm8 = New System.Windows.Forms.Button()
        Me.LowAlarmLabel8 = New System.Windows.Forms.Label()
        Me.HighAlarm8 = New System.Windows.Forms.Button()
        Me.HighAlarmLabel8 = New System.Windows.Forms.Label()
        Me.AlarmStatus8 = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.AlarmTabControl.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.AlarmPanel5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.AlarmPanel6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.AlarmPanel7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.AlarmPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'AlarmTabControl
        '
        Me.AlarmTabControl.Controls.Add(Me.TabPage5)
        Me.AlarmTabControl.Controls.Add(Me.TabPage6)
        Me.AlarmTabControl.Controls.Add(Me.TabPage7)
        Me.AlarmTabControl.Controls.Add(Me.TabPage8)
        Me.AlarmTabControl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmTabControl.Location = New System.Drawing.Point(10, 10)
        Me.AlarmTabControl.Name = "AlarmTabControl"
        Me.AlarmTabControl.Padding = New System.Drawing.Point(14, 5)
        Me.AlarmTabControl.SelectedIndex = 0
        Me.AlarmTabControl.Size = New System.Drawing.Size(338, 336)
        Me.AlarmTabControl.TabIndex = 0
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage5.Controls.Add(Me.AlarmPanel5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 30)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage5.Size = New System.Drawing.Size(330, 302)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Alarm 5"
        '
        'AlarmPanel5
        '
        Me.AlarmPanel5.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel5.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel5.AccentBorderWidth = 4
        Me.AlarmPanel5.BackColor = System.Drawing.Color.White
        Me.AlarmPanel5.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel5.BorderWidth = 1
        Me.AlarmPanel5.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel5.Controls.Add(Me.ResetAlarm5)
        Me.AlarmPanel5.Controls.Add(Me.AlarmLbl5)
        Me.AlarmPanel5.Controls.Add(Me.LowAlarm5)
        Me.AlarmPanel5.Controls.Add(Me.LowAlarmLabel5)
        Me.AlarmPanel5.Controls.Add(Me.HighAlarm5)
        Me.AlarmPanel5.Controls.Add(Me.HighAlarmLabel5)
        Me.AlarmPanel5.Controls.Add(Me.AlarmStatus5)
        Me.AlarmPanel5.CornerRadius = 12
        Me.AlarmPanel5.ExpandedHeight = 290
        Me.AlarmPanel5.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel5.Name = "AlarmPanel5"
        Me.AlarmPanel5.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel5.ShowAccentBorder = False
        Me.AlarmPanel5.ShowSparkline = False
        Me.AlarmPanel5.ShowTitleBar = True
        Me.AlarmPanel5.ShowTitleIcon = True
        Me.AlarmPanel5.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel5.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel5.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel5.SparklineFillEnabled = False
        Me.AlarmPanel5.SparklineHeight = 24
        Me.AlarmPanel5.SparklineLineWidth = 1.5!
        Me.AlarmPanel5.SparklineMaxPoints = 30
        Me.AlarmPanel5.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel5.SparklineRightMargin = 25
        Me.AlarmPanel5.SparklineWidth = 80
        Me.AlarmPanel5.TabIndex = 0
        Me.AlarmPanel5.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel5.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel5.TitleBarHeight = 28
        Me.AlarmPanel5.TitleBarPadding = 10
        Me.AlarmPanel5.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel5.TitleIcon = "Alert"
        Me.AlarmPanel5.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel5.TitleIconSize = 18
        Me.AlarmPanel5.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel5.TitleText = "Alarm 5"
        Me.AlarmPanel5.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm5
        '
        Me.ResetAlarm5.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm5.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm5.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm5.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm5.Name = "ResetAlarm5"
        Me.ResetAlarm5.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm5.TabIndex = 218
        Me.ResetAlarm5.Text = "Reset Alarm"
        Me.ResetAlarm5.UseVisualStyleBackColor = False
        '
        'AlarmLbl5
        '
        Me.AlarmLbl5.BackColor = System.Drawing.Color.White
        Me.AlarmLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLbl5.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLbl5.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLbl5.Name = "AlarmLbl5"
        Me.AlarmLbl5.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLbl5.TabIndex = 166
        Me.AlarmLbl5.Text = "Alarm 5 Status"
        Me.AlarmLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm5
        '
        Me.LowAlarm5.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm5.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm5.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm5.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm5.Name = "LowAlarm5"
        Me.LowAlarm5.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm5.TabIndex = 172
        Me.LowAlarm5.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm5.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel5
        '
        Me.LowAlarmLabel5.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel5.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel5.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel5.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel5.Name = "LowAlarmLabel5"
        Me.LowAlarmLabel5.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel5.TabIndex = 215
        Me.LowAlarmLabel5.Text = "XXXXXX"
        Me.LowAlarmLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm5
        '
        Me.HighAlarm5.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm5.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm5.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm5.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm5.Name = "HighAlarm5"
        Me.HighAlarm5.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm5.TabIndex = 217
        Me.HighAlarm5.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm5.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel5
        '
        Me.HighAlarmLabel5.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel5.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel5.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel5.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel5.Name = "HighAlarmLabel5"
        Me.HighAlarmLabel5.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel5.TabIndex = 216
        Me.HighAlarmLabel5.Text = "XXXXXX"
        Me.HighAlarmLabel5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus5
        '
        Me.AlarmStatus5.BackColor = System.Drawing.Color.White
        Me.AlarmStatus5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus5.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus5.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus5.Name = "AlarmStatus5"
        Me.AlarmStatus5.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus5.TabIndex = 214
        Me.AlarmStatus5.Text = "Alarm Status"
        Me.AlarmStatus5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage6.Controls.Add(Me.AlarmPanel6)
        Me.TabPage6.Location = New System.Drawing.Point(4, 30)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage6.Size = New System.Drawing.Size(330, 302)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Alarm 6"
        '
        'AlarmPanel6
        '
        Me.AlarmPanel6.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel6.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel6.AccentBorderWidth = 4
        Me.AlarmPanel6.BackColor = System.Drawing.Color.White
        Me.AlarmPanel6.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel6.BorderWidth = 1
        Me.AlarmPanel6.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel6.Controls.Add(Me.ResetAlarm6)
        Me.AlarmPanel6.Controls.Add(Me.AlarmLabel6)
        Me.AlarmPanel6.Controls.Add(Me.LowAlarm6)
        Me.AlarmPanel6.Controls.Add(Me.LowAlarmLabel6)
        Me.AlarmPanel6.Controls.Add(Me.HighAlarm6)
        Me.AlarmPanel6.Controls.Add(Me.HighAlarmLabel6)
        Me.AlarmPanel6.Controls.Add(Me.AlarmStatus6)
        Me.AlarmPanel6.CornerRadius = 12
        Me.AlarmPanel6.ExpandedHeight = 290
        Me.AlarmPanel6.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel6.Name = "AlarmPanel6"
        Me.AlarmPanel6.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel6.ShowAccentBorder = False
        Me.AlarmPanel6.ShowSparkline = False
        Me.AlarmPanel6.ShowTitleBar = True
        Me.AlarmPanel6.ShowTitleIcon = True
        Me.AlarmPanel6.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel6.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel6.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel6.SparklineFillEnabled = False
        Me.AlarmPanel6.SparklineHeight = 24
        Me.AlarmPanel6.SparklineLineWidth = 1.5!
        Me.AlarmPanel6.SparklineMaxPoints = 30
        Me.AlarmPanel6.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel6.SparklineRightMargin = 25
        Me.AlarmPanel6.SparklineWidth = 80
        Me.AlarmPanel6.TabIndex = 0
        Me.AlarmPanel6.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel6.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel6.TitleBarHeight = 28
        Me.AlarmPanel6.TitleBarPadding = 10
        Me.AlarmPanel6.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel6.TitleIcon = "Alert"
        Me.AlarmPanel6.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel6.TitleIconSize = 18
        Me.AlarmPanel6.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel6.TitleText = "Alarm 6"
        Me.AlarmPanel6.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm6
        '
        Me.ResetAlarm6.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm6.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm6.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm6.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm6.Name = "ResetAlarm6"
        Me.ResetAlarm6.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm6.TabIndex = 218
        Me.ResetAlarm6.Text = "Reset Alarm"
        Me.ResetAlarm6.UseVisualStyleBackColor = False
        '
        'AlarmLabel6
        '
        Me.AlarmLabel6.BackColor = System.Drawing.Color.White
        Me.AlarmLabel6.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel6.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel6.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel6.Name = "AlarmLabel6"
        Me.AlarmLabel6.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel6.TabIndex = 166
        Me.AlarmLabel6.Text = "Alarm 6 Status"
        Me.AlarmLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm6
        '
        Me.LowAlarm6.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm6.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm6.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm6.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm6.Name = "LowAlarm6"
        Me.LowAlarm6.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm6.TabIndex = 172
        Me.LowAlarm6.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm6.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel6
        '
        Me.LowAlarmLabel6.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel6.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel6.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel6.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel6.Name = "LowAlarmLabel6"
        Me.LowAlarmLabel6.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel6.TabIndex = 215
        Me.LowAlarmLabel6.Text = "XXXXXX"
        Me.LowAlarmLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm6
        '
        Me.HighAlarm6.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm6.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm6.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm6.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm6.Name = "HighAlarm6"
        Me.HighAlarm6.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm6.TabIndex = 217
        Me.HighAlarm6.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm6.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel6
        '
        Me.HighAlarmLabel6.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel6.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel6.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel6.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel6.Name = "HighAlarmLabel6"
        Me.HighAlarmLabel6.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel6.TabIndex = 216
        Me.HighAlarmLabel6.Text = "XXXXXX"
        Me.HighAlarmLabel6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus6
        '
        Me.AlarmStatus6.BackColor = System.Drawing.Color.White
        Me.AlarmStatus6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus6.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus6.Name = "AlarmStatus6"
        Me.AlarmStatus6.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus6.TabIndex = 214
        Me.AlarmStatus6.Text = "Alarm Status"
        Me.AlarmStatus6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage7.Controls.Add(Me.AlarmPanel7)
        Me.TabPage7.Location = New System.Drawing.Point(4, 30)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage7.Size = New System.Drawing.Size(330, 302)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Alarm 7"
        '
        'AlarmPanel7
        '
        Me.AlarmPanel7.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel7.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel7.AccentBorderWidth = 4
        Me.AlarmPanel7.BackColor = System.Drawing.Color.White
        Me.AlarmPanel7.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel7.BorderWidth = 1
        Me.AlarmPanel7.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel7.Controls.Add(Me.ResetAlarm7)
        Me.AlarmPanel7.Controls.Add(Me.AlarmLabel7)
        Me.AlarmPanel7.Controls.Add(Me.LowAlarm7)
        Me.AlarmPanel7.Controls.Add(Me.LowAlarmLabel7)
        Me.AlarmPanel7.Controls.Add(Me.HighAlarm7)
        Me.AlarmPanel7.Controls.Add(Me.HighAlarmLabel7)
        Me.AlarmPanel7.Controls.Add(Me.AlarmStatus7)
        Me.AlarmPanel7.CornerRadius = 12
        Me.AlarmPanel7.ExpandedHeight = 290
        Me.AlarmPanel7.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel7.Name = "AlarmPanel7"
        Me.AlarmPanel7.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel7.ShowAccentBorder = False
        Me.AlarmPanel7.ShowSparkline = False
        Me.AlarmPanel7.ShowTitleBar = True
        Me.AlarmPanel7.ShowTitleIcon = True
        Me.AlarmPanel7.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel7.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel7.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel7.SparklineFillEnabled = False
        Me.AlarmPanel7.SparklineHeight = 24
        Me.AlarmPanel7.SparklineLineWidth = 1.5!
        Me.AlarmPanel7.SparklineMaxPoints = 30
        Me.AlarmPanel7.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel7.SparklineRightMargin = 25
        Me.AlarmPanel7.SparklineWidth = 80
        Me.AlarmPanel7.TabIndex = 0
        Me.AlarmPanel7.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel7.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel7.TitleBarHeight = 28
        Me.AlarmPanel7.TitleBarPadding = 10
        Me.AlarmPanel7.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel7.TitleIcon = "Alert"
        Me.AlarmPanel7.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel7.TitleIconSize = 18
        Me.AlarmPanel7.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel7.TitleText = "Alarm 7"
        Me.AlarmPanel7.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm7
        '
        Me.ResetAlarm7.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm7.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm7.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm7.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm7.Name = "ResetAlarm7"
        Me.ResetAlarm7.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm7.TabIndex = 218
        Me.ResetAlarm7.Text = "Reset Alarm"
        Me.ResetAlarm7.UseVisualStyleBackColor = False
        '
        'AlarmLabel7
        '
        Me.AlarmLabel7.BackColor = System.Drawing.Color.White
        Me.AlarmLabel7.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel7.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel7.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel7.Name = "AlarmLabel7"
        Me.AlarmLabel7.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel7.TabIndex = 166
        Me.AlarmLabel7.Text = "Alarm 7 Status"
        Me.AlarmLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm7
        '
        Me.LowAlarm7.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm7.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm7.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm7.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm7.Name = "LowAlarm7"
        Me.LowAlarm7.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm7.TabIndex = 172
        Me.LowAlarm7.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm7.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel7
        '
        Me.LowAlarmLabel7.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel7.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel7.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel7.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel7.Name = "LowAlarmLabel7"
        Me.LowAlarmLabel7.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel7.TabIndex = 215
        Me.LowAlarmLabel7.Text = "XXXXXX"
        Me.LowAlarmLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm7
        '
        Me.HighAlarm7.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm7.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm7.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm7.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm7.Name = "HighAlarm7"
        Me.HighAlarm7.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm7.TabIndex = 217
        Me.HighAlarm7.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm7.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel7
        '
        Me.HighAlarmLabel7.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel7.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel7.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel7.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel7.Name = "HighAlarmLabel7"
        Me.HighAlarmLabel7.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel7.TabIndex = 216
        Me.HighAlarmLabel7.Text = "XXXXXX"
        Me.HighAlarmLabel7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus7
        '
        Me.AlarmStatus7.BackColor = System.Drawing.Color.White
        Me.AlarmStatus7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus7.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus7.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus7.Name = "AlarmStatus7"
        Me.AlarmStatus7.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus7.TabIndex = 214
        Me.AlarmStatus7.Text = "Alarm Status"
        Me.AlarmStatus7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.FromArgb(CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.TabPage8.Controls.Add(Me.AlarmPanel8)
        Me.TabPage8.Location = New System.Drawing.Point(4, 30)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage8.Size = New System.Drawing.Size(330, 302)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "Alarm 8"
        '
        'AlarmPanel8
        '
        Me.AlarmPanel8.AccentBorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel8.AccentBorderPosition = Profile.Utility.RoundedPanel.AccentPosition.Left
        Me.AlarmPanel8.AccentBorderWidth = 4
        Me.AlarmPanel8.BackColor = System.Drawing.Color.White
        Me.AlarmPanel8.BorderColor = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer), CType(CType(190, Byte), Integer))
        Me.AlarmPanel8.BorderWidth = 1
        Me.AlarmPanel8.CollapseButtonColor = System.Drawing.Color.White
        Me.AlarmPanel8.Controls.Add(Me.ResetAlarm8)
        Me.AlarmPanel8.Controls.Add(Me.AlarmLabel8)
        Me.AlarmPanel8.Controls.Add(Me.LowAlarm8)
        Me.AlarmPanel8.Controls.Add(Me.LowAlarmLabel8)
        Me.AlarmPanel8.Controls.Add(Me.HighAlarm8)
        Me.AlarmPanel8.Controls.Add(Me.HighAlarmLabel8)
        Me.AlarmPanel8.Controls.Add(Me.AlarmStatus8)
        Me.AlarmPanel8.CornerRadius = 12
        Me.AlarmPanel8.ExpandedHeight = 290
        Me.AlarmPanel8.Location = New System.Drawing.Point(5, 5)
        Me.AlarmPanel8.Name = "AlarmPanel8"
        Me.AlarmPanel8.Padding = New System.Windows.Forms.Padding(5, 33, 5, 5)
        Me.AlarmPanel8.ShowAccentBorder = False
        Me.AlarmPanel8.ShowSparkline = False
        Me.AlarmPanel8.ShowTitleBar = True
        Me.AlarmPanel8.ShowTitleIcon = True
        Me.AlarmPanel8.Size = New System.Drawing.Size(310, 290)
        Me.AlarmPanel8.SparklineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel8.SparklineFillColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(130, Byte), Integer), CType(CType(246, Byte), Integer))
        Me.AlarmPanel8.SparklineFillEnabled = False
        Me.AlarmPanel8.SparklineHeight = 24
        Me.AlarmPanel8.SparklineLineWidth = 1.5!
        Me.AlarmPanel8.SparklineMaxPoints = 30
        Me.AlarmPanel8.SparklinePositionMode = Profile.Utility.RoundedPanel.SparklinePosition.TitleBarRight
        Me.AlarmPanel8.SparklineRightMargin = 25
        Me.AlarmPanel8.SparklineWidth = 80
        Me.AlarmPanel8.TabIndex = 0
        Me.AlarmPanel8.TitleAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.AlarmPanel8.TitleBarColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(126, Byte), Integer), CType(CType(34, Byte), Integer))
        Me.AlarmPanel8.TitleBarHeight = 28
        Me.AlarmPanel8.TitleBarPadding = 10
        Me.AlarmPanel8.TitleFont = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.AlarmPanel8.TitleIcon = "Alert"
        Me.AlarmPanel8.TitleIconColor = System.Drawing.Color.White
        Me.AlarmPanel8.TitleIconSize = 18
        Me.AlarmPanel8.TitleIconStyle = Profile.Utility.RoundedPanel.TitleIconType.Alert
        Me.AlarmPanel8.TitleText = "Alarm 8"
        Me.AlarmPanel8.TitleTextColor = System.Drawing.Color.White
        '
        'ResetAlarm8
        '
        Me.ResetAlarm8.BackColor = System.Drawing.Color.Gainsboro
        Me.ResetAlarm8.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResetAlarm8.ForeColor = System.Drawing.Color.Black
        Me.ResetAlarm8.Location = New System.Drawing.Point(80, 214)
        Me.ResetAlarm8.Name = "ResetAlarm8"
        Me.ResetAlarm8.Size = New System.Drawing.Size(150, 42)
        Me.ResetAlarm8.TabIndex = 218
        Me.ResetAlarm8.Text = "Reset Alarm"
        Me.ResetAlarm8.UseVisualStyleBackColor = False
        '
        'AlarmLabel8
        '
        Me.AlarmLabel8.BackColor = System.Drawing.Color.White
        Me.AlarmLabel8.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmLabel8.ForeColor = System.Drawing.Color.Navy
        Me.AlarmLabel8.Location = New System.Drawing.Point(70, 264)
        Me.AlarmLabel8.Name = "AlarmLabel8"
        Me.AlarmLabel8.Size = New System.Drawing.Size(170, 20)
        Me.AlarmLabel8.TabIndex = 166
        Me.AlarmLabel8.Text = "Alarm 8 Status"
        Me.AlarmLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowAlarm8
        '
        Me.LowAlarm8.BackColor = System.Drawing.Color.Gainsboro
        Me.LowAlarm8.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarm8.ForeColor = System.Drawing.Color.Black
        Me.LowAlarm8.Location = New System.Drawing.Point(14, 144)
        Me.LowAlarm8.Name = "LowAlarm8"
        Me.LowAlarm8.Size = New System.Drawing.Size(122, 56)
        Me.LowAlarm8.TabIndex = 172
        Me.LowAlarm8.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Low"
        Me.LowAlarm8.UseVisualStyleBackColor = False
        '
        'LowAlarmLabel8
        '
        Me.LowAlarmLabel8.BackColor = System.Drawing.Color.White
        Me.LowAlarmLabel8.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowAlarmLabel8.ForeColor = System.Drawing.Color.Navy
        Me.LowAlarmLabel8.Location = New System.Drawing.Point(148, 154)
        Me.LowAlarmLabel8.Name = "LowAlarmLabel8"
        Me.LowAlarmLabel8.Size = New System.Drawing.Size(120, 28)
        Me.LowAlarmLabel8.TabIndex = 215
        Me.LowAlarmLabel8.Text = "XXXXXX"
        Me.LowAlarmLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighAlarm8
        '
        Me.HighAlarm8.BackColor = System.Drawing.Color.Gainsboro
        Me.HighAlarm8.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarm8.ForeColor = System.Drawing.Color.Black
        Me.HighAlarm8.Location = New System.Drawing.Point(14, 78)
        Me.HighAlarm8.Name = "HighAlarm8"
        Me.HighAlarm8.Size = New System.Drawing.Size(122, 56)
        Me.HighAlarm8.TabIndex = 217
        Me.HighAlarm8.Text = "Alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "High"
        Me.HighAlarm8.UseVisualStyleBackColor = False
        '
        'HighAlarmLabel8
        '
        Me.HighAlarmLabel8.BackColor = System.Drawing.Color.White
        Me.HighAlarmLabel8.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighAlarmLabel8.ForeColor = System.Drawing.Color.Navy
        Me.HighAlarmLabel8.Location = New System.Drawing.Point(148, 88)
        Me.HighAlarmLabel8.Name = "HighAlarmLabel8"
        Me.HighAlarmLabel8.Size = New System.Drawing.Size(120, 28)
        Me.HighAlarmLabel8.TabIndex = 216
        Me.HighAlarmLabel8.Text = "XXXXXX"
        Me.HighAlarmLabel8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AlarmStatus8
        '
        Me.AlarmStatus8.BackColor = System.Drawing.Color.White
        Me.AlarmStatus8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AlarmStatus8.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmStatus8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.AlarmStatus8.Location = New System.Drawing.Point(70, 36)
        Me.AlarmStatus8.Name = "AlarmStatus8"
        Me.AlarmStatus8.Size = New System.Drawing.Size(170, 28)
        Me.AlarmStatus8.TabIndex = 214
        Me.AlarmStatus8.Text = "Alarm Status"
        Me.AlarmStatus8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        'Alarm2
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
        Me.Name = "Alarm2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Alarms 5-8"
        Me.AlarmTabControl.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.AlarmPanel5.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.AlarmPanel6.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.AlarmPanel7.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.AlarmPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents AlarmTabControl As TabControl
    Friend WithEvents TabPage5 As TabPage
    Friend WithEvents AlarmPanel5 As RoundedPanel
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents AlarmPanel6 As RoundedPanel
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents AlarmPanel7 As RoundedPanel
    Friend WithEvents TabPage8 As TabPage
    Friend WithEvents AlarmPanel8 As RoundedPanel
    Friend WithEvents AlarmStatus5 As Label
    Friend WithEvents HighAlarm5 As Button
    Friend WithEvents HighAlarmLabel5 As Label
    Friend WithEvents LowAlarm5 As Button
    Friend WithEvents LowAlarmLabel5 As Label
    Friend WithEvents ResetAlarm5 As Button
    Friend WithEvents AlarmLbl5 As Label
    Friend WithEvents AlarmStatus6 As Label
    Friend WithEvents HighAlarm6 As Button
    Friend WithEvents HighAlarmLabel6 As Label
    Friend WithEvents LowAlarm6 As Button
    Friend WithEvents LowAlarmLabel6 As Label
    Friend WithEvents ResetAlarm6 As Button
    Friend WithEvents AlarmLabel6 As Label
    Friend WithEvents AlarmStatus7 As Label
    Friend WithEvents HighAlarm7 As Button
    Friend WithEvents HighAlarmLabel7 As Label
    Friend WithEvents LowAlarm7 As Button
    Friend WithEvents LowAlarmLabel7 As Label
    Friend WithEvents ResetAlarm7 As Button
    Friend WithEvents AlarmLabel7 As Label
    Friend WithEvents AlarmStatus8 As Label
    Friend WithEvents HighAlarm8 As Button
    Friend WithEvents HighAlarmLabel8 As Label
    Friend WithEvents LowAlarm8 As Button
    Friend WithEvents LowAlarmLabel8 As Label
    Friend WithEvents ResetAlarm8 As Button
    Friend WithEvents AlarmLabel8 As Label
    Friend WithEvents ReturnBtn As Button
End Class
