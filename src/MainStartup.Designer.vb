Partial Class MainStartup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(MainStartup))
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.NetworkTab = New System.Windows.Forms.TabPage()
        Me.btnToggleTheme = New System.Windows.Forms.Button()
        Me.MQTTStatusLbl = New System.Windows.Forms.Label()
        Me.ServerOffPxBx = New System.Windows.Forms.PictureBox()
        Me.ServerOnPxBx = New System.Windows.Forms.PictureBox()
        Me.WebGridView2 = New System.Windows.Forms.DataGridView()
        Me.ControllerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SP1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSP1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PV1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SP2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TSP2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PV2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PV3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.WelvimexName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.AlarmState = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ActiveProfile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProfileStatus = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CurrentStep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StepNumber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.StepTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TotalTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.NetworkAddress = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enabled = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.AxMbaxpRUI1 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp51Serial = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp50 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp49 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp48 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp47 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp46 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp45 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp44 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp43 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp42 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp41 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp40 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp39 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp38 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp37 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp36 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp35 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp34 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp33 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp32 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp31 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp30 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp29 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp28 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp27 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp26 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp25 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp24 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp23 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp22 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp21 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp20 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp19 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp18 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp17 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp16 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp15 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp14 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp13 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp3 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp2 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp1 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp12 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp11 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp10 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp9 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp8 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp7 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp6 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp5 = New AxMBAXPLib.AxMbaxp()
        Me.AxMbaxp4 = New AxMBAXPLib.AxMbaxp()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.VersionToolStripLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBarLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.DataViewProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ComLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel19 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel18 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel23 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel22 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel21 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel20 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel27 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel26 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel25 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel24 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel17 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel16 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel15 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel14 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel13 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel7 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel6 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl8 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.UserLoginLbl = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl9 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl10 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl11 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl12 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl13 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl14 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl15 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl16 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl17 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl18 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl19 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl20 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl21 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl22 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl23 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl24 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ComStatusLbl25 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TopMenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddWELVIMEXMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewF4MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewPMMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewMCT4OnlineMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditWELVIMEXMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CommsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LabelsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddNewD4TOnlineMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditD4TConfigurationMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EmailMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveWELVIMEXMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoginMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SecurityMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogoutMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProfileEditorMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WebServerMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.QualityControlMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewAuditTrailMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportAuditTrailMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemotePCMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SystemInformationMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisplayScalingMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramTimer = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.PublishTimer = New System.Windows.Forms.Timer(Me.components)
        Me.FastTimer = New System.Windows.Forms.Timer(Me.components)
        Me.MainTab.SuspendLayout()
        Me.NetworkTab.SuspendLayout()
        CType(Me.ServerOffPxBx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ServerOnPxBx, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WebGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxpRUI1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp51Serial, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxMbaxp4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TopMenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.NetworkTab)
        Me.MainTab.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.MainTab.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainTab.ItemSize = New System.Drawing.Size(175, 25)
        Me.MainTab.Location = New System.Drawing.Point(10, 27)
        Me.MainTab.MinimumSize = New System.Drawing.Size(100, 100)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(1817, 946)
        Me.MainTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.MainTab.TabIndex = 0
        '
        'NetworkTab
        '
        Me.NetworkTab.AutoScroll = True
        Me.NetworkTab.BackColor = System.Drawing.SystemColors.Control
        Me.NetworkTab.Controls.Add(Me.btnToggleTheme)
        Me.NetworkTab.Controls.Add(Me.MQTTStatusLbl)
        Me.NetworkTab.Controls.Add(Me.ServerOffPxBx)
        Me.NetworkTab.Controls.Add(Me.ServerOnPxBx)
        Me.NetworkTab.Controls.Add(Me.WebGridView2)
        Me.NetworkTab.Controls.Add(Me.RefreshBtn)
        Me.NetworkTab.Controls.Add(Me.DataGridView1)
        Me.NetworkTab.Controls.Add(Me.AxMbaxpRUI1)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp51Serial)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp50)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp49)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp48)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp47)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp46)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp45)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp44)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp43)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp42)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp41)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp40)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp39)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp38)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp37)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp36)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp35)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp34)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp33)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp32)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp31)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp30)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp29)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp28)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp27)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp26)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp25)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp24)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp23)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp22)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp21)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp20)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp19)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp18)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp17)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp16)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp15)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp14)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp13)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp3)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp2)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp1)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp12)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp11)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp10)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp9)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp8)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp7)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp6)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp5)
        Me.NetworkTab.Controls.Add(Me.AxMbaxp4)
        Me.NetworkTab.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkTab.Location = New System.Drawing.Point(4, 29)
        Me.NetworkTab.Name = "NetworkTab"
        Me.NetworkTab.Padding = New System.Windows.Forms.Padding(3)
        Me.NetworkTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.NetworkTab.Size = New System.Drawing.Size(1809, 913)
        Me.NetworkTab.TabIndex = 0
        Me.NetworkTab.Text = "Network View"
        '
        'btnToggleTheme
        '
        Me.btnToggleTheme.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToggleTheme.Location = New System.Drawing.Point(1452, 12)
        Me.btnToggleTheme.Name = "btnToggleTheme"
        Me.btnToggleTheme.Size = New System.Drawing.Size(134, 41)
        Me.btnToggleTheme.TabIndex = 499
        Me.btnToggleTheme.Text = "🌙 Dark Mode"
        Me.btnToggleTheme.UseVisualStyleBackColor = True
        '
        'MQTTStatusLbl
        '
        Me.MQTTStatusLbl.AutoSize = True
        Me.MQTTStatusLbl.Location = New System.Drawing.Point(1702, 8)
        Me.MQTTStatusLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.MQTTStatusLbl.Name = "MQTTStatusLbl"
        Me.MQTTStatusLbl.Size = New System.Drawing.Size(38, 45)
        Me.MQTTStatusLbl.TabIndex = 498
        Me.MQTTStatusLbl.Text = "MQTT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Server" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Status"
        Me.MQTTStatusLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ServerOffPxBx
        '
        Me.ServerOffPxBx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ServerOffPxBx.Image = CType(resources.GetObject("ServerOffPxBx.Image"), System.Drawing.Image)
        Me.ServerOffPxBx.InitialImage = Nothing
        Me.ServerOffPxBx.Location = New System.Drawing.Point(1745, 8)
        Me.ServerOffPxBx.Name = "ServerOffPxBx"
        Me.ServerOffPxBx.Size = New System.Drawing.Size(50, 50)
        Me.ServerOffPxBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ServerOffPxBx.TabIndex = 263
        Me.ServerOffPxBx.TabStop = False
        '
        'ServerOnPxBx
        '
        Me.ServerOnPxBx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ServerOnPxBx.Image = CType(resources.GetObject("ServerOnPxBx.Image"), System.Drawing.Image)
        Me.ServerOnPxBx.InitialImage = Nothing
        Me.ServerOnPxBx.Location = New System.Drawing.Point(1745, 8)
        Me.ServerOnPxBx.Name = "ServerOnPxBx"
        Me.ServerOnPxBx.Size = New System.Drawing.Size(50, 50)
        Me.ServerOnPxBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.ServerOnPxBx.TabIndex = 262
        Me.ServerOnPxBx.TabStop = False
        '
        'WebGridView2
        '
        Me.WebGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.WebGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ControllerName, Me.SP1, Me.TSP1, Me.PV1, Me.SP2, Me.TSP2, Me.PV2, Me.PV3})
        Me.WebGridView2.Location = New System.Drawing.Point(1613, 12)
        Me.WebGridView2.Margin = New System.Windows.Forms.Padding(2)
        Me.WebGridView2.Name = "WebGridView2"
        Me.WebGridView2.RowHeadersWidth = 51
        Me.WebGridView2.RowTemplate.Height = 24
        Me.WebGridView2.Size = New System.Drawing.Size(66, 46)
        Me.WebGridView2.TabIndex = 259
        Me.WebGridView2.Visible = False
        '
        'ControllerName
        '
        Me.ControllerName.HeaderText = "Controller Name"
        Me.ControllerName.MinimumWidth = 6
        Me.ControllerName.Name = "ControllerName"
        Me.ControllerName.Width = 125
        '
        'SP1
        '
        Me.SP1.HeaderText = "Control Loop 1- SP"
        Me.SP1.MinimumWidth = 6
        Me.SP1.Name = "SP1"
        Me.SP1.Width = 125
        '
        'TSP1
        '
        Me.TSP1.HeaderText = "Control Loop 1 - TSP"
        Me.TSP1.MinimumWidth = 6
        Me.TSP1.Name = "TSP1"
        Me.TSP1.Width = 125
        '
        'PV1
        '
        Me.PV1.HeaderText = "Control Loop 1 - PV"
        Me.PV1.MinimumWidth = 6
        Me.PV1.Name = "PV1"
        Me.PV1.Width = 125
        '
        'SP2
        '
        Me.SP2.HeaderText = "Control Loop 2 -SP"
        Me.SP2.MinimumWidth = 6
        Me.SP2.Name = "SP2"
        Me.SP2.Width = 125
        '
        'TSP2
        '
        Me.TSP2.HeaderText = "Control Loop 2 - TSP"
        Me.TSP2.MinimumWidth = 6
        Me.TSP2.Name = "TSP2"
        Me.TSP2.Width = 125
        '
        'PV2
        '
        Me.PV2.HeaderText = "Control Loop 2 - PV"
        Me.PV2.MinimumWidth = 6
        Me.PV2.Name = "PV2"
        Me.PV2.Width = 125
        '
        'PV3
        '
        Me.PV3.HeaderText = "Monitor 1"
        Me.PV3.MinimumWidth = 6
        Me.PV3.Name = "PV3"
        Me.PV3.Width = 125
        '
        'RefreshBtn
        '
        Me.RefreshBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RefreshBtn.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RefreshBtn.Location = New System.Drawing.Point(851, 736)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(111, 41)
        Me.RefreshBtn.TabIndex = 219
        Me.RefreshBtn.Text = "Refresh " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Network Grid"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.WelvimexName, Me.AlarmState, Me.ActiveProfile, Me.ProfileStatus, Me.CurrentStep, Me.StepNumber, Me.StepTime, Me.TotalTime, Me.NetworkAddress, Me.Enabled})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridView1.Location = New System.Drawing.Point(15, 61)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RightToLeft = System.Windows.Forms.RightToLeft.No
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.RowHeadersWidth = 51
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridView1.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.RowTemplate.Height = 45
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridView1.Size = New System.Drawing.Size(1786, 669)
        Me.DataGridView1.TabIndex = 1
        '
        'WelvimexName
        '
        Me.WelvimexName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WelvimexName.DefaultCellStyle = DataGridViewCellStyle4
        Me.WelvimexName.HeaderText = "Name"
        Me.WelvimexName.MinimumWidth = 10
        Me.WelvimexName.Name = "WelvimexName"
        Me.WelvimexName.ReadOnly = True
        Me.WelvimexName.Width = 92
        '
        'AlarmState
        '
        Me.AlarmState.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmState.DefaultCellStyle = DataGridViewCellStyle5
        Me.AlarmState.HeaderText = "Alarm State"
        Me.AlarmState.MinimumWidth = 6
        Me.AlarmState.Name = "AlarmState"
        Me.AlarmState.ReadOnly = True
        Me.AlarmState.Width = 130
        '
        'ActiveProfile
        '
        Me.ActiveProfile.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActiveProfile.DefaultCellStyle = DataGridViewCellStyle6
        Me.ActiveProfile.HeaderText = "Active Profile"
        Me.ActiveProfile.MinimumWidth = 6
        Me.ActiveProfile.Name = "ActiveProfile"
        Me.ActiveProfile.ReadOnly = True
        Me.ActiveProfile.Width = 145
        '
        'ProfileStatus
        '
        Me.ProfileStatus.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileStatus.DefaultCellStyle = DataGridViewCellStyle7
        Me.ProfileStatus.HeaderText = "Profile Status"
        Me.ProfileStatus.MinimumWidth = 10
        Me.ProfileStatus.Name = "ProfileStatus"
        Me.ProfileStatus.ReadOnly = True
        Me.ProfileStatus.Width = 144
        '
        'CurrentStep
        '
        Me.CurrentStep.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentStep.DefaultCellStyle = DataGridViewCellStyle8
        Me.CurrentStep.HeaderText = "Current Step"
        Me.CurrentStep.MinimumWidth = 10
        Me.CurrentStep.Name = "CurrentStep"
        Me.CurrentStep.ReadOnly = True
        Me.CurrentStep.Width = 142
        '
        'StepNumber
        '
        Me.StepNumber.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepNumber.DefaultCellStyle = DataGridViewCellStyle9
        Me.StepNumber.HeaderText = "Step Number"
        Me.StepNumber.MinimumWidth = 6
        Me.StepNumber.Name = "StepNumber"
        Me.StepNumber.ReadOnly = True
        Me.StepNumber.Width = 146
        '
        'StepTime
        '
        Me.StepTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StepTime.DefaultCellStyle = DataGridViewCellStyle10
        Me.StepTime.HeaderText = "Step Time Remaining"
        Me.StepTime.MinimumWidth = 6
        Me.StepTime.Name = "StepTime"
        Me.StepTime.ReadOnly = True
        Me.StepTime.Width = 208
        '
        'TotalTime
        '
        Me.TotalTime.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.NullValue = Nothing
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TotalTime.DefaultCellStyle = DataGridViewCellStyle11
        Me.TotalTime.HeaderText = "Total Time Remaining"
        Me.TotalTime.MinimumWidth = 6
        Me.TotalTime.Name = "TotalTime"
        Me.TotalTime.ReadOnly = True
        Me.TotalTime.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.TotalTime.Width = 210
        '
        'NetworkAddress
        '
        Me.NetworkAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkAddress.DefaultCellStyle = DataGridViewCellStyle12
        Me.NetworkAddress.HeaderText = "Network Address"
        Me.NetworkAddress.MinimumWidth = 10
        Me.NetworkAddress.Name = "NetworkAddress"
        Me.NetworkAddress.ReadOnly = True
        Me.NetworkAddress.ToolTipText = "Network Address"
        Me.NetworkAddress.Width = 178
        '
        'Enabled
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.NullValue = False
        Me.Enabled.DefaultCellStyle = DataGridViewCellStyle13
        Me.Enabled.FalseValue = "False"
        Me.Enabled.HeaderText = "Communications Enabled"
        Me.Enabled.MinimumWidth = 6
        Me.Enabled.Name = "Enabled"
        Me.Enabled.ReadOnly = True
        Me.Enabled.TrueValue = "True"
        Me.Enabled.Width = 228
        '
        'AxMbaxpRUI1
        '
        Me.AxMbaxpRUI1.Enabled = True
        Me.AxMbaxpRUI1.Location = New System.Drawing.Point(935, 831)
        Me.AxMbaxpRUI1.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxpRUI1.Name = "AxMbaxpRUI1"
        Me.AxMbaxpRUI1.OcxState = CType(resources.GetObject("AxMbaxpRUI1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxpRUI1.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxpRUI1.TabIndex = 260
        Me.AxMbaxpRUI1.Visible = False
        '
        'AxMbaxp51Serial
        '
        Me.AxMbaxp51Serial.Enabled = True
        Me.AxMbaxp51Serial.Location = New System.Drawing.Point(1117, 856)
        Me.AxMbaxp51Serial.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp51Serial.Name = "AxMbaxp51Serial"
        Me.AxMbaxp51Serial.OcxState = CType(resources.GetObject("AxMbaxp51Serial.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp51Serial.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp51Serial.TabIndex = 258
        '
        'AxMbaxp50
        '
        Me.AxMbaxp50.Enabled = True
        Me.AxMbaxp50.Location = New System.Drawing.Point(1116, 807)
        Me.AxMbaxp50.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp50.Name = "AxMbaxp50"
        Me.AxMbaxp50.OcxState = CType(resources.GetObject("AxMbaxp50.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp50.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp50.TabIndex = 257
        '
        'AxMbaxp49
        '
        Me.AxMbaxp49.Enabled = True
        Me.AxMbaxp49.Location = New System.Drawing.Point(754, 806)
        Me.AxMbaxp49.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp49.Name = "AxMbaxp49"
        Me.AxMbaxp49.OcxState = CType(resources.GetObject("AxMbaxp49.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp49.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp49.TabIndex = 256
        '
        'AxMbaxp48
        '
        Me.AxMbaxp48.Enabled = True
        Me.AxMbaxp48.Location = New System.Drawing.Point(389, 806)
        Me.AxMbaxp48.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp48.Name = "AxMbaxp48"
        Me.AxMbaxp48.OcxState = CType(resources.GetObject("AxMbaxp48.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp48.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp48.TabIndex = 255
        '
        'AxMbaxp47
        '
        Me.AxMbaxp47.Enabled = True
        Me.AxMbaxp47.Location = New System.Drawing.Point(752, 782)
        Me.AxMbaxp47.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp47.Name = "AxMbaxp47"
        Me.AxMbaxp47.OcxState = CType(resources.GetObject("AxMbaxp47.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp47.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp47.TabIndex = 254
        '
        'AxMbaxp46
        '
        Me.AxMbaxp46.Enabled = True
        Me.AxMbaxp46.Location = New System.Drawing.Point(935, 782)
        Me.AxMbaxp46.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp46.Name = "AxMbaxp46"
        Me.AxMbaxp46.OcxState = CType(resources.GetObject("AxMbaxp46.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp46.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp46.TabIndex = 253
        '
        'AxMbaxp45
        '
        Me.AxMbaxp45.Enabled = True
        Me.AxMbaxp45.Location = New System.Drawing.Point(1478, 805)
        Me.AxMbaxp45.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp45.Name = "AxMbaxp45"
        Me.AxMbaxp45.OcxState = CType(resources.GetObject("AxMbaxp45.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp45.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp45.TabIndex = 252
        '
        'AxMbaxp44
        '
        Me.AxMbaxp44.Enabled = True
        Me.AxMbaxp44.Location = New System.Drawing.Point(1117, 833)
        Me.AxMbaxp44.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp44.Name = "AxMbaxp44"
        Me.AxMbaxp44.OcxState = CType(resources.GetObject("AxMbaxp44.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp44.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp44.TabIndex = 251
        '
        'AxMbaxp43
        '
        Me.AxMbaxp43.Enabled = True
        Me.AxMbaxp43.Location = New System.Drawing.Point(1297, 855)
        Me.AxMbaxp43.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp43.Name = "AxMbaxp43"
        Me.AxMbaxp43.OcxState = CType(resources.GetObject("AxMbaxp43.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp43.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp43.TabIndex = 250
        '
        'AxMbaxp42
        '
        Me.AxMbaxp42.Enabled = True
        Me.AxMbaxp42.Location = New System.Drawing.Point(569, 806)
        Me.AxMbaxp42.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp42.Name = "AxMbaxp42"
        Me.AxMbaxp42.OcxState = CType(resources.GetObject("AxMbaxp42.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp42.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp42.TabIndex = 249
        '
        'AxMbaxp41
        '
        Me.AxMbaxp41.Enabled = True
        Me.AxMbaxp41.Location = New System.Drawing.Point(27, 830)
        Me.AxMbaxp41.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp41.Name = "AxMbaxp41"
        Me.AxMbaxp41.OcxState = CType(resources.GetObject("AxMbaxp41.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp41.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp41.TabIndex = 248
        '
        'AxMbaxp40
        '
        Me.AxMbaxp40.Enabled = True
        Me.AxMbaxp40.Location = New System.Drawing.Point(1478, 782)
        Me.AxMbaxp40.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp40.Name = "AxMbaxp40"
        Me.AxMbaxp40.OcxState = CType(resources.GetObject("AxMbaxp40.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp40.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp40.TabIndex = 247
        '
        'AxMbaxp39
        '
        Me.AxMbaxp39.Enabled = True
        Me.AxMbaxp39.Location = New System.Drawing.Point(209, 805)
        Me.AxMbaxp39.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp39.Name = "AxMbaxp39"
        Me.AxMbaxp39.OcxState = CType(resources.GetObject("AxMbaxp39.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp39.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp39.TabIndex = 246
        '
        'AxMbaxp38
        '
        Me.AxMbaxp38.Enabled = True
        Me.AxMbaxp38.Location = New System.Drawing.Point(1117, 879)
        Me.AxMbaxp38.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp38.Name = "AxMbaxp38"
        Me.AxMbaxp38.OcxState = CType(resources.GetObject("AxMbaxp38.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp38.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp38.TabIndex = 245
        '
        'AxMbaxp37
        '
        Me.AxMbaxp37.Enabled = True
        Me.AxMbaxp37.Location = New System.Drawing.Point(27, 855)
        Me.AxMbaxp37.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp37.Name = "AxMbaxp37"
        Me.AxMbaxp37.OcxState = CType(resources.GetObject("AxMbaxp37.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp37.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp37.TabIndex = 244
        '
        'AxMbaxp36
        '
        Me.AxMbaxp36.Enabled = True
        Me.AxMbaxp36.Location = New System.Drawing.Point(1117, 782)
        Me.AxMbaxp36.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp36.Name = "AxMbaxp36"
        Me.AxMbaxp36.OcxState = CType(resources.GetObject("AxMbaxp36.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp36.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp36.TabIndex = 243
        '
        'AxMbaxp35
        '
        Me.AxMbaxp35.Enabled = True
        Me.AxMbaxp35.Location = New System.Drawing.Point(1297, 782)
        Me.AxMbaxp35.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp35.Name = "AxMbaxp35"
        Me.AxMbaxp35.OcxState = CType(resources.GetObject("AxMbaxp35.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp35.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp35.TabIndex = 242
        '
        'AxMbaxp34
        '
        Me.AxMbaxp34.Enabled = True
        Me.AxMbaxp34.Location = New System.Drawing.Point(1478, 878)
        Me.AxMbaxp34.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp34.Name = "AxMbaxp34"
        Me.AxMbaxp34.OcxState = CType(resources.GetObject("AxMbaxp34.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp34.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp34.TabIndex = 241
        '
        'AxMbaxp33
        '
        Me.AxMbaxp33.Enabled = True
        Me.AxMbaxp33.Location = New System.Drawing.Point(1477, 854)
        Me.AxMbaxp33.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp33.Name = "AxMbaxp33"
        Me.AxMbaxp33.OcxState = CType(resources.GetObject("AxMbaxp33.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp33.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp33.TabIndex = 240
        '
        'AxMbaxp32
        '
        Me.AxMbaxp32.Enabled = True
        Me.AxMbaxp32.Location = New System.Drawing.Point(754, 879)
        Me.AxMbaxp32.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp32.Name = "AxMbaxp32"
        Me.AxMbaxp32.OcxState = CType(resources.GetObject("AxMbaxp32.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp32.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp32.TabIndex = 239
        '
        'AxMbaxp31
        '
        Me.AxMbaxp31.Enabled = True
        Me.AxMbaxp31.Location = New System.Drawing.Point(27, 878)
        Me.AxMbaxp31.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp31.Name = "AxMbaxp31"
        Me.AxMbaxp31.OcxState = CType(resources.GetObject("AxMbaxp31.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp31.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp31.TabIndex = 238
        '
        'AxMbaxp30
        '
        Me.AxMbaxp30.Enabled = True
        Me.AxMbaxp30.Location = New System.Drawing.Point(935, 854)
        Me.AxMbaxp30.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp30.Name = "AxMbaxp30"
        Me.AxMbaxp30.OcxState = CType(resources.GetObject("AxMbaxp30.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp30.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp30.TabIndex = 237
        '
        'AxMbaxp29
        '
        Me.AxMbaxp29.Enabled = True
        Me.AxMbaxp29.Location = New System.Drawing.Point(572, 854)
        Me.AxMbaxp29.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp29.Name = "AxMbaxp29"
        Me.AxMbaxp29.OcxState = CType(resources.GetObject("AxMbaxp29.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp29.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp29.TabIndex = 236
        '
        'AxMbaxp28
        '
        Me.AxMbaxp28.Enabled = True
        Me.AxMbaxp28.Location = New System.Drawing.Point(755, 854)
        Me.AxMbaxp28.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp28.Name = "AxMbaxp28"
        Me.AxMbaxp28.OcxState = CType(resources.GetObject("AxMbaxp28.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp28.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp28.TabIndex = 235
        '
        'AxMbaxp27
        '
        Me.AxMbaxp27.Enabled = True
        Me.AxMbaxp27.Location = New System.Drawing.Point(27, 784)
        Me.AxMbaxp27.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp27.Name = "AxMbaxp27"
        Me.AxMbaxp27.OcxState = CType(resources.GetObject("AxMbaxp27.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp27.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp27.TabIndex = 234
        '
        'AxMbaxp26
        '
        Me.AxMbaxp26.Enabled = True
        Me.AxMbaxp26.Location = New System.Drawing.Point(208, 782)
        Me.AxMbaxp26.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp26.Name = "AxMbaxp26"
        Me.AxMbaxp26.OcxState = CType(resources.GetObject("AxMbaxp26.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp26.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp26.TabIndex = 233
        '
        'AxMbaxp25
        '
        Me.AxMbaxp25.Enabled = True
        Me.AxMbaxp25.Location = New System.Drawing.Point(1625, 877)
        Me.AxMbaxp25.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp25.Name = "AxMbaxp25"
        Me.AxMbaxp25.OcxState = CType(resources.GetObject("AxMbaxp25.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp25.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp25.TabIndex = 232
        '
        'AxMbaxp24
        '
        Me.AxMbaxp24.Enabled = True
        Me.AxMbaxp24.Location = New System.Drawing.Point(389, 829)
        Me.AxMbaxp24.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp24.Name = "AxMbaxp24"
        Me.AxMbaxp24.OcxState = CType(resources.GetObject("AxMbaxp24.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp24.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp24.TabIndex = 231
        '
        'AxMbaxp23
        '
        Me.AxMbaxp23.Enabled = True
        Me.AxMbaxp23.Location = New System.Drawing.Point(569, 831)
        Me.AxMbaxp23.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp23.Name = "AxMbaxp23"
        Me.AxMbaxp23.OcxState = CType(resources.GetObject("AxMbaxp23.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp23.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp23.TabIndex = 230
        '
        'AxMbaxp22
        '
        Me.AxMbaxp22.Enabled = True
        Me.AxMbaxp22.Location = New System.Drawing.Point(755, 829)
        Me.AxMbaxp22.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp22.Name = "AxMbaxp22"
        Me.AxMbaxp22.OcxState = CType(resources.GetObject("AxMbaxp22.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp22.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp22.TabIndex = 229
        '
        'AxMbaxp21
        '
        Me.AxMbaxp21.Enabled = True
        Me.AxMbaxp21.Location = New System.Drawing.Point(27, 807)
        Me.AxMbaxp21.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp21.Name = "AxMbaxp21"
        Me.AxMbaxp21.OcxState = CType(resources.GetObject("AxMbaxp21.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp21.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp21.TabIndex = 228
        '
        'AxMbaxp20
        '
        Me.AxMbaxp20.Enabled = True
        Me.AxMbaxp20.Location = New System.Drawing.Point(572, 782)
        Me.AxMbaxp20.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp20.Name = "AxMbaxp20"
        Me.AxMbaxp20.OcxState = CType(resources.GetObject("AxMbaxp20.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp20.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp20.TabIndex = 227
        '
        'AxMbaxp19
        '
        Me.AxMbaxp19.Enabled = True
        Me.AxMbaxp19.Location = New System.Drawing.Point(1625, 856)
        Me.AxMbaxp19.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp19.Name = "AxMbaxp19"
        Me.AxMbaxp19.OcxState = CType(resources.GetObject("AxMbaxp19.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp19.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp19.TabIndex = 226
        '
        'AxMbaxp18
        '
        Me.AxMbaxp18.Enabled = True
        Me.AxMbaxp18.Location = New System.Drawing.Point(1625, 833)
        Me.AxMbaxp18.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp18.Name = "AxMbaxp18"
        Me.AxMbaxp18.OcxState = CType(resources.GetObject("AxMbaxp18.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp18.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp18.TabIndex = 225
        '
        'AxMbaxp17
        '
        Me.AxMbaxp17.Enabled = True
        Me.AxMbaxp17.Location = New System.Drawing.Point(1297, 807)
        Me.AxMbaxp17.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp17.Name = "AxMbaxp17"
        Me.AxMbaxp17.OcxState = CType(resources.GetObject("AxMbaxp17.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp17.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp17.TabIndex = 224
        '
        'AxMbaxp16
        '
        Me.AxMbaxp16.Enabled = True
        Me.AxMbaxp16.Location = New System.Drawing.Point(1478, 829)
        Me.AxMbaxp16.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp16.Name = "AxMbaxp16"
        Me.AxMbaxp16.OcxState = CType(resources.GetObject("AxMbaxp16.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp16.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp16.TabIndex = 223
        '
        'AxMbaxp15
        '
        Me.AxMbaxp15.Enabled = True
        Me.AxMbaxp15.Location = New System.Drawing.Point(390, 783)
        Me.AxMbaxp15.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp15.Name = "AxMbaxp15"
        Me.AxMbaxp15.OcxState = CType(resources.GetObject("AxMbaxp15.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp15.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp15.TabIndex = 222
        '
        'AxMbaxp14
        '
        Me.AxMbaxp14.Enabled = True
        Me.AxMbaxp14.Location = New System.Drawing.Point(1625, 810)
        Me.AxMbaxp14.Margin = New System.Windows.Forms.Padding(2)
        Me.AxMbaxp14.Name = "AxMbaxp14"
        Me.AxMbaxp14.OcxState = CType(resources.GetObject("AxMbaxp14.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp14.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp14.TabIndex = 221
        '
        'AxMbaxp13
        '
        Me.AxMbaxp13.Enabled = True
        Me.AxMbaxp13.Location = New System.Drawing.Point(1540, 786)
        Me.AxMbaxp13.Name = "AxMbaxp13"
        Me.AxMbaxp13.OcxState = CType(resources.GetObject("AxMbaxp13.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp13.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp13.TabIndex = 220
        '
        'AxMbaxp3
        '
        Me.AxMbaxp3.Enabled = True
        Me.AxMbaxp3.Location = New System.Drawing.Point(1297, 831)
        Me.AxMbaxp3.Name = "AxMbaxp3"
        Me.AxMbaxp3.OcxState = CType(resources.GetObject("AxMbaxp3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp3.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp3.TabIndex = 26
        '
        'AxMbaxp2
        '
        Me.AxMbaxp2.Enabled = True
        Me.AxMbaxp2.Location = New System.Drawing.Point(208, 854)
        Me.AxMbaxp2.Name = "AxMbaxp2"
        Me.AxMbaxp2.OcxState = CType(resources.GetObject("AxMbaxp2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp2.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp2.TabIndex = 25
        '
        'AxMbaxp1
        '
        Me.AxMbaxp1.Enabled = True
        Me.AxMbaxp1.Location = New System.Drawing.Point(1595, 782)
        Me.AxMbaxp1.Name = "AxMbaxp1"
        Me.AxMbaxp1.OcxState = CType(resources.GetObject("AxMbaxp1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp1.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp1.TabIndex = 24
        '
        'AxMbaxp12
        '
        Me.AxMbaxp12.Enabled = True
        Me.AxMbaxp12.Location = New System.Drawing.Point(1625, 786)
        Me.AxMbaxp12.Name = "AxMbaxp12"
        Me.AxMbaxp12.OcxState = CType(resources.GetObject("AxMbaxp12.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp12.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp12.TabIndex = 23
        '
        'AxMbaxp11
        '
        Me.AxMbaxp11.Enabled = True
        Me.AxMbaxp11.Location = New System.Drawing.Point(572, 879)
        Me.AxMbaxp11.Name = "AxMbaxp11"
        Me.AxMbaxp11.OcxState = CType(resources.GetObject("AxMbaxp11.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp11.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp11.TabIndex = 22
        '
        'AxMbaxp10
        '
        Me.AxMbaxp10.Enabled = True
        Me.AxMbaxp10.Location = New System.Drawing.Point(935, 878)
        Me.AxMbaxp10.Name = "AxMbaxp10"
        Me.AxMbaxp10.OcxState = CType(resources.GetObject("AxMbaxp10.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp10.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp10.TabIndex = 21
        '
        'AxMbaxp9
        '
        Me.AxMbaxp9.Enabled = True
        Me.AxMbaxp9.Location = New System.Drawing.Point(390, 879)
        Me.AxMbaxp9.Name = "AxMbaxp9"
        Me.AxMbaxp9.OcxState = CType(resources.GetObject("AxMbaxp9.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp9.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp9.TabIndex = 20
        '
        'AxMbaxp8
        '
        Me.AxMbaxp8.Enabled = True
        Me.AxMbaxp8.Location = New System.Drawing.Point(935, 807)
        Me.AxMbaxp8.Name = "AxMbaxp8"
        Me.AxMbaxp8.OcxState = CType(resources.GetObject("AxMbaxp8.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp8.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp8.TabIndex = 19
        '
        'AxMbaxp7
        '
        Me.AxMbaxp7.Enabled = True
        Me.AxMbaxp7.Location = New System.Drawing.Point(390, 854)
        Me.AxMbaxp7.Name = "AxMbaxp7"
        Me.AxMbaxp7.OcxState = CType(resources.GetObject("AxMbaxp7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp7.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp7.TabIndex = 18
        '
        'AxMbaxp6
        '
        Me.AxMbaxp6.Enabled = True
        Me.AxMbaxp6.Location = New System.Drawing.Point(1297, 879)
        Me.AxMbaxp6.Name = "AxMbaxp6"
        Me.AxMbaxp6.OcxState = CType(resources.GetObject("AxMbaxp6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp6.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp6.TabIndex = 17
        '
        'AxMbaxp5
        '
        Me.AxMbaxp5.Enabled = True
        Me.AxMbaxp5.Location = New System.Drawing.Point(208, 829)
        Me.AxMbaxp5.Name = "AxMbaxp5"
        Me.AxMbaxp5.OcxState = CType(resources.GetObject("AxMbaxp5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp5.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp5.TabIndex = 16
        '
        'AxMbaxp4
        '
        Me.AxMbaxp4.Enabled = True
        Me.AxMbaxp4.Location = New System.Drawing.Point(208, 879)
        Me.AxMbaxp4.Name = "AxMbaxp4"
        Me.AxMbaxp4.OcxState = CType(resources.GetObject("AxMbaxp4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxMbaxp4.Size = New System.Drawing.Size(176, 19)
        Me.AxMbaxp4.TabIndex = 15
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.StatusStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VersionToolStripLabel, Me.ProgressBarLabel1, Me.DataViewProgressBar1, Me.ComLabel, Me.ComStatusLbl1, Me.ComStatusLbl2, Me.ToolStripStatusLabel19, Me.ToolStripStatusLabel18, Me.ToolStripStatusLabel23, Me.ToolStripStatusLabel22, Me.ToolStripStatusLabel21, Me.ToolStripStatusLabel20, Me.ToolStripStatusLabel9, Me.ToolStripStatusLabel27, Me.ToolStripStatusLabel26, Me.ToolStripStatusLabel25, Me.ToolStripStatusLabel24, Me.ToolStripStatusLabel8, Me.ComStatusLbl3, Me.ComStatusLbl4, Me.ComStatusLbl5, Me.ComStatusLbl6, Me.ToolStripStatusLabel17, Me.ToolStripStatusLabel16, Me.ToolStripStatusLabel15, Me.ToolStripStatusLabel14, Me.ToolStripStatusLabel13, Me.ToolStripStatusLabel12, Me.ToolStripStatusLabel11, Me.ToolStripStatusLabel10, Me.ComStatusLbl7, Me.ToolStripStatusLabel7, Me.ToolStripStatusLabel6, Me.ToolStripStatusLabel5, Me.ToolStripStatusLabel4, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel1, Me.ComStatusLbl8, Me.UserLoginLbl, Me.ComStatusLbl9, Me.ComStatusLbl10, Me.ComStatusLbl11, Me.ComStatusLbl12, Me.ComStatusLbl13, Me.ComStatusLbl14, Me.ComStatusLbl15, Me.ComStatusLbl16, Me.ComStatusLbl17, Me.ComStatusLbl18, Me.ComStatusLbl19, Me.ComStatusLbl20, Me.ComStatusLbl21, Me.ComStatusLbl22, Me.ComStatusLbl23, Me.ComStatusLbl24, Me.ComStatusLbl25})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 976)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1827, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'VersionToolStripLabel
        '
        Me.VersionToolStripLabel.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VersionToolStripLabel.Name = "VersionToolStripLabel"
        Me.VersionToolStripLabel.Size = New System.Drawing.Size(69, 17)
        Me.VersionToolStripLabel.Text = "Version XXX"
        '
        'ProgressBarLabel1
        '
        Me.ProgressBarLabel1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProgressBarLabel1.Name = "ProgressBarLabel1"
        Me.ProgressBarLabel1.Size = New System.Drawing.Size(98, 17)
        Me.ProgressBarLabel1.Text = "Updating Data ... "
        '
        'DataViewProgressBar1
        '
        Me.DataViewProgressBar1.Name = "DataViewProgressBar1"
        Me.DataViewProgressBar1.Size = New System.Drawing.Size(100, 16)
        Me.DataViewProgressBar1.Value = 10
        Me.DataViewProgressBar1.Visible = False
        '
        'ComLabel
        '
        Me.ComLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComLabel.Name = "ComLabel"
        Me.ComLabel.Size = New System.Drawing.Size(99, 17)
        Me.ComLabel.Text = "        COM Status:"
        '
        'ComStatusLbl1
        '
        Me.ComStatusLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl1.Name = "ComStatusLbl1"
        Me.ComStatusLbl1.Size = New System.Drawing.Size(68, 17)
        Me.ComStatusLbl1.Text = "F4/WELVIMEX 1 OK"
        Me.ComStatusLbl1.Visible = False
        '
        'ComStatusLbl2
        '
        Me.ComStatusLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl2.Name = "ComStatusLbl2"
        Me.ComStatusLbl2.Size = New System.Drawing.Size(70, 17)
        Me.ComStatusLbl2.Text = "F4/WELVIMEX 2 OK"
        Me.ComStatusLbl2.Visible = False
        '
        'ToolStripStatusLabel19
        '
        Me.ToolStripStatusLabel19.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel19.Name = "ToolStripStatusLabel19"
        Me.ToolStripStatusLabel19.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel19.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel19.Visible = False
        '
        'ToolStripStatusLabel18
        '
        Me.ToolStripStatusLabel18.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel18.Name = "ToolStripStatusLabel18"
        Me.ToolStripStatusLabel18.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel18.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel18.Visible = False
        '
        'ToolStripStatusLabel23
        '
        Me.ToolStripStatusLabel23.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel23.Name = "ToolStripStatusLabel23"
        Me.ToolStripStatusLabel23.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel23.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel23.Visible = False
        '
        'ToolStripStatusLabel22
        '
        Me.ToolStripStatusLabel22.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel22.Name = "ToolStripStatusLabel22"
        Me.ToolStripStatusLabel22.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel22.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel22.Visible = False
        '
        'ToolStripStatusLabel21
        '
        Me.ToolStripStatusLabel21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel21.Name = "ToolStripStatusLabel21"
        Me.ToolStripStatusLabel21.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel21.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel21.Visible = False
        '
        'ToolStripStatusLabel20
        '
        Me.ToolStripStatusLabel20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel20.Name = "ToolStripStatusLabel20"
        Me.ToolStripStatusLabel20.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel20.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel20.Visible = False
        '
        'ToolStripStatusLabel9
        '
        Me.ToolStripStatusLabel9.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel9.Name = "ToolStripStatusLabel9"
        Me.ToolStripStatusLabel9.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel9.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel9.Visible = False
        '
        'ToolStripStatusLabel27
        '
        Me.ToolStripStatusLabel27.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel27.Name = "ToolStripStatusLabel27"
        Me.ToolStripStatusLabel27.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel27.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel27.Visible = False
        '
        'ToolStripStatusLabel26
        '
        Me.ToolStripStatusLabel26.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel26.Name = "ToolStripStatusLabel26"
        Me.ToolStripStatusLabel26.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel26.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel26.Visible = False
        '
        'ToolStripStatusLabel25
        '
        Me.ToolStripStatusLabel25.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel25.Name = "ToolStripStatusLabel25"
        Me.ToolStripStatusLabel25.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel25.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel25.Visible = False
        '
        'ToolStripStatusLabel24
        '
        Me.ToolStripStatusLabel24.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel24.Name = "ToolStripStatusLabel24"
        Me.ToolStripStatusLabel24.Size = New System.Drawing.Size(70, 17)
        Me.ToolStripStatusLabel24.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel24.Visible = False
        '
        'ToolStripStatusLabel8
        '
        Me.ToolStripStatusLabel8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel8.Name = "ToolStripStatusLabel8"
        Me.ToolStripStatusLabel8.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel8.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel8.Visible = False
        '
        'ComStatusLbl3
        '
        Me.ComStatusLbl3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl3.Name = "ComStatusLbl3"
        Me.ComStatusLbl3.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl3.Text = "F4/WELVIMEX 3 OK"
        Me.ComStatusLbl3.Visible = False
        '
        'ComStatusLbl4
        '
        Me.ComStatusLbl4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl4.Name = "ComStatusLbl4"
        Me.ComStatusLbl4.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl4.Text = "F4/WELVIMEX 4 OK"
        Me.ComStatusLbl4.Visible = False
        '
        'ComStatusLbl5
        '
        Me.ComStatusLbl5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl5.Name = "ComStatusLbl5"
        Me.ComStatusLbl5.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl5.Text = "F4/WELVIMEX 5 OK"
        Me.ComStatusLbl5.Visible = False
        '
        'ComStatusLbl6
        '
        Me.ComStatusLbl6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl6.Name = "ComStatusLbl6"
        Me.ComStatusLbl6.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl6.Text = "F4/WELVIMEX 6 OK"
        Me.ComStatusLbl6.Visible = False
        '
        'ToolStripStatusLabel17
        '
        Me.ToolStripStatusLabel17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel17.Name = "ToolStripStatusLabel17"
        Me.ToolStripStatusLabel17.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel17.Text = "F4/WELVIMEX 7 OK"
        Me.ToolStripStatusLabel17.Visible = False
        '
        'ToolStripStatusLabel16
        '
        Me.ToolStripStatusLabel16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel16.Name = "ToolStripStatusLabel16"
        Me.ToolStripStatusLabel16.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel16.Text = "F4/WELVIMEX 6 OK"
        Me.ToolStripStatusLabel16.Visible = False
        '
        'ToolStripStatusLabel15
        '
        Me.ToolStripStatusLabel15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel15.Name = "ToolStripStatusLabel15"
        Me.ToolStripStatusLabel15.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel15.Text = "F4/WELVIMEX 5 OK"
        Me.ToolStripStatusLabel15.Visible = False
        '
        'ToolStripStatusLabel14
        '
        Me.ToolStripStatusLabel14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel14.Name = "ToolStripStatusLabel14"
        Me.ToolStripStatusLabel14.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel14.Text = "F4/WELVIMEX 4 OK"
        Me.ToolStripStatusLabel14.Visible = False
        '
        'ToolStripStatusLabel13
        '
        Me.ToolStripStatusLabel13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel13.Name = "ToolStripStatusLabel13"
        Me.ToolStripStatusLabel13.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel13.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel13.Visible = False
        '
        'ToolStripStatusLabel12
        '
        Me.ToolStripStatusLabel12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel12.Name = "ToolStripStatusLabel12"
        Me.ToolStripStatusLabel12.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel12.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel12.Visible = False
        '
        'ToolStripStatusLabel11
        '
        Me.ToolStripStatusLabel11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel11.Name = "ToolStripStatusLabel11"
        Me.ToolStripStatusLabel11.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel11.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel11.Visible = False
        '
        'ToolStripStatusLabel10
        '
        Me.ToolStripStatusLabel10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel10.Name = "ToolStripStatusLabel10"
        Me.ToolStripStatusLabel10.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel10.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel10.Visible = False
        '
        'ComStatusLbl7
        '
        Me.ComStatusLbl7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl7.Name = "ComStatusLbl7"
        Me.ComStatusLbl7.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl7.Text = "F4/WELVIMEX 7 OK"
        Me.ComStatusLbl7.Visible = False
        '
        'ToolStripStatusLabel7
        '
        Me.ToolStripStatusLabel7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel7.Name = "ToolStripStatusLabel7"
        Me.ToolStripStatusLabel7.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel7.Text = "F4/WELVIMEX 8 OK"
        Me.ToolStripStatusLabel7.Visible = False
        '
        'ToolStripStatusLabel6
        '
        Me.ToolStripStatusLabel6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel6.Name = "ToolStripStatusLabel6"
        Me.ToolStripStatusLabel6.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel6.Text = "F4/WELVIMEX 7 OK"
        Me.ToolStripStatusLabel6.Visible = False
        '
        'ToolStripStatusLabel5
        '
        Me.ToolStripStatusLabel5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel5.Name = "ToolStripStatusLabel5"
        Me.ToolStripStatusLabel5.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel5.Text = "F4/WELVIMEX 6 OK"
        Me.ToolStripStatusLabel5.Visible = False
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel4.Text = "F4/WELVIMEX 5 OK"
        Me.ToolStripStatusLabel4.Visible = False
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel3.Text = "F4/WELVIMEX 4 OK"
        Me.ToolStripStatusLabel3.Visible = False
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel2.Text = "F4/WELVIMEX 3 OK"
        Me.ToolStripStatusLabel2.Visible = False
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(75, 17)
        Me.ToolStripStatusLabel1.Text = "F4/WELVIMEX 2 OK"
        Me.ToolStripStatusLabel1.Visible = False
        '
        'ComStatusLbl8
        '
        Me.ComStatusLbl8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl8.Name = "ComStatusLbl8"
        Me.ComStatusLbl8.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl8.Text = "F4/WELVIMEX 8 OK"
        Me.ComStatusLbl8.Visible = False
        '
        'UserLoginLbl
        '
        Me.UserLoginLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserLoginLbl.Name = "UserLoginLbl"
        Me.UserLoginLbl.Size = New System.Drawing.Size(112, 17)
        Me.UserLoginLbl.Text = "Current User: None"
        '
        'ComStatusLbl9
        '
        Me.ComStatusLbl9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl9.Name = "ComStatusLbl9"
        Me.ComStatusLbl9.Size = New System.Drawing.Size(75, 17)
        Me.ComStatusLbl9.Text = "F4/WELVIMEX 9 OK"
        Me.ComStatusLbl9.Visible = False
        '
        'ComStatusLbl10
        '
        Me.ComStatusLbl10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl10.Name = "ComStatusLbl10"
        Me.ComStatusLbl10.Size = New System.Drawing.Size(82, 17)
        Me.ComStatusLbl10.Text = "F4/WELVIMEX 10 OK"
        Me.ComStatusLbl10.Visible = False
        '
        'ComStatusLbl11
        '
        Me.ComStatusLbl11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl11.Name = "ComStatusLbl11"
        Me.ComStatusLbl11.Size = New System.Drawing.Size(82, 17)
        Me.ComStatusLbl11.Text = "F4/WELVIMEX 11 OK"
        Me.ComStatusLbl11.Visible = False
        '
        'ComStatusLbl12
        '
        Me.ComStatusLbl12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComStatusLbl12.Name = "ComStatusLbl12"
        Me.ComStatusLbl12.Size = New System.Drawing.Size(82, 17)
        Me.ComStatusLbl12.Text = "F4/WELVIMEX 12 OK"
        Me.ComStatusLbl12.Visible = False
        '
        'ComStatusLbl13
        '
        Me.ComStatusLbl13.Name = "ComStatusLbl13"
        Me.ComStatusLbl13.Size = New System.Drawing.Size(0, 17)
        Me.ComStatusLbl13.Visible = False
        '
        'ComStatusLbl14
        '
        Me.ComStatusLbl14.Name = "ComStatusLbl14"
        Me.ComStatusLbl14.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl15
        '
        Me.ComStatusLbl15.Name = "ComStatusLbl15"
        Me.ComStatusLbl15.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl16
        '
        Me.ComStatusLbl16.Name = "ComStatusLbl16"
        Me.ComStatusLbl16.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl17
        '
        Me.ComStatusLbl17.Name = "ComStatusLbl17"
        Me.ComStatusLbl17.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl18
        '
        Me.ComStatusLbl18.Name = "ComStatusLbl18"
        Me.ComStatusLbl18.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl19
        '
        Me.ComStatusLbl19.Name = "ComStatusLbl19"
        Me.ComStatusLbl19.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl20
        '
        Me.ComStatusLbl20.Name = "ComStatusLbl20"
        Me.ComStatusLbl20.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl21
        '
        Me.ComStatusLbl21.Name = "ComStatusLbl21"
        Me.ComStatusLbl21.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl22
        '
        Me.ComStatusLbl22.Name = "ComStatusLbl22"
        Me.ComStatusLbl22.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl23
        '
        Me.ComStatusLbl23.Name = "ComStatusLbl23"
        Me.ComStatusLbl23.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl24
        '
        Me.ComStatusLbl24.Name = "ComStatusLbl24"
        Me.ComStatusLbl24.Size = New System.Drawing.Size(0, 17)
        '
        'ComStatusLbl25
        '
        Me.ComStatusLbl25.Name = "ComStatusLbl25"
        Me.ComStatusLbl25.Size = New System.Drawing.Size(0, 17)
        '
        'TopMenuStrip
        '
        Me.TopMenuStrip.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TopMenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.TopMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenuItem, Me.SettingsMenuItem, Me.LoginToolStripMenuItem, Me.LoginMenuItem1, Me.SecurityMenuItem, Me.LogoutMenuItem, Me.ProfileEditorMenuItem, Me.WebServerMenuItem, Me.QualityControlMenuItem, Me.RemotePCMenuItem, Me.HelpToolStripMenuItem})
        Me.TopMenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.TopMenuStrip.Name = "TopMenuStrip"
        Me.TopMenuStrip.Size = New System.Drawing.Size(1827, 24)
        Me.TopMenuStrip.TabIndex = 2
        Me.TopMenuStrip.Text = "MenuStrip1"
        '
        'FileMenuItem
        '
        Me.FileMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FileMenuItem.Name = "FileMenuItem"
        Me.FileMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileMenuItem.Text = "File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'SettingsMenuItem
        '
        Me.SettingsMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddWELVIMEXMenuItem, Me.AddNewF4MenuItem, Me.AddNewPMMenuItem, Me.AddNewMCT4OnlineMenuItem, Me.EditWELVIMEXMenuItem, Me.AddNewD4TOnlineMenuItem, Me.EditD4TConfigurationMenuItem, Me.EmailMenuItem, Me.RemoveWELVIMEXMenuItem})
        Me.SettingsMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SettingsMenuItem.Name = "SettingsMenuItem"
        Me.SettingsMenuItem.Size = New System.Drawing.Size(97, 20)
        Me.SettingsMenuItem.Text = "Add Controller"
        '
        'AddWELVIMEXMenuItem
        '
        Me.AddWELVIMEXMenuItem.Name = "AddWELVIMEXMenuItem"
        Me.AddWELVIMEXMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AddWELVIMEXMenuItem.Text = "Add New WELVIMEX Online"
        '
        'AddNewF4MenuItem
        '
        Me.AddNewF4MenuItem.Name = "AddNewF4MenuItem"
        Me.AddNewF4MenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AddNewF4MenuItem.Text = "Add New Legacy F4 Online"
        '
        'AddNewPMMenuItem
        '
        Me.AddNewPMMenuItem.Name = "AddNewPMMenuItem"
        Me.AddNewPMMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AddNewPMMenuItem.Text = "Add New PM Controller or RUI Gateway Online"
        '
        'AddNewMCT4OnlineMenuItem
        '
        Me.AddNewMCT4OnlineMenuItem.Name = "AddNewMCT4OnlineMenuItem"
        Me.AddNewMCT4OnlineMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AddNewMCT4OnlineMenuItem.Text = "Add New MCT4 Online"
        Me.AddNewMCT4OnlineMenuItem.Visible = False
        '
        'EditWELVIMEXMenuItem
        '
        Me.EditWELVIMEXMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CommsMenuItem, Me.LabelsMenuItem})
        Me.EditWELVIMEXMenuItem.Name = "EditWELVIMEXMenuItem"
        Me.EditWELVIMEXMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.EditWELVIMEXMenuItem.Text = "Edit Selected WELVIMEX/F4/PM or MCT4 Configuration"
        '
        'CommsMenuItem
        '
        Me.CommsMenuItem.Name = "CommsMenuItem"
        Me.CommsMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.CommsMenuItem.Text = "Edit Communications"
        '
        'LabelsMenuItem
        '
        Me.LabelsMenuItem.Name = "LabelsMenuItem"
        Me.LabelsMenuItem.Size = New System.Drawing.Size(187, 22)
        Me.LabelsMenuItem.Text = "Edit Units/Labels"
        '
        'AddNewD4TOnlineMenuItem
        '
        Me.AddNewD4TOnlineMenuItem.Name = "AddNewD4TOnlineMenuItem"
        Me.AddNewD4TOnlineMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.AddNewD4TOnlineMenuItem.Text = "Add New D4T Online"
        '
        'EditD4TConfigurationMenuItem
        '
        Me.EditD4TConfigurationMenuItem.Name = "EditD4TConfigurationMenuItem"
        Me.EditD4TConfigurationMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.EditD4TConfigurationMenuItem.Text = "Edit D4T Configuration"
        '
        'EmailMenuItem
        '
        Me.EmailMenuItem.Name = "EmailMenuItem"
        Me.EmailMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.EmailMenuItem.Text = "Email/SMS Notifications"
        '
        'RemoveWELVIMEXMenuItem
        '
        Me.RemoveWELVIMEXMenuItem.Name = "RemoveWELVIMEXMenuItem"
        Me.RemoveWELVIMEXMenuItem.Size = New System.Drawing.Size(328, 22)
        Me.RemoveWELVIMEXMenuItem.Text = "Remove Selected WELVIMEX/F4 or PM From Network"
        '
        'LoginToolStripMenuItem
        '
        Me.LoginToolStripMenuItem.Name = "LoginToolStripMenuItem"
        Me.LoginToolStripMenuItem.Size = New System.Drawing.Size(12, 20)
        '
        'LoginMenuItem1
        '
        Me.LoginMenuItem1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoginMenuItem1.Name = "LoginMenuItem1"
        Me.LoginMenuItem1.Size = New System.Drawing.Size(49, 20)
        Me.LoginMenuItem1.Text = "Login"
        '
        'SecurityMenuItem
        '
        Me.SecurityMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SecurityMenuItem.Name = "SecurityMenuItem"
        Me.SecurityMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.SecurityMenuItem.Text = "Security"
        '
        'LogoutMenuItem
        '
        Me.LogoutMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LogoutMenuItem.Name = "LogoutMenuItem"
        Me.LogoutMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.LogoutMenuItem.Text = "Logout"
        '
        'ProfileEditorMenuItem
        '
        Me.ProfileEditorMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileEditorMenuItem.Name = "ProfileEditorMenuItem"
        Me.ProfileEditorMenuItem.Size = New System.Drawing.Size(134, 20)
        Me.ProfileEditorMenuItem.Text = "Off-Line Profile Editor"
        '
        'WebServerMenuItem
        '
        Me.WebServerMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WebServerMenuItem.Name = "WebServerMenuItem"
        Me.WebServerMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.WebServerMenuItem.Text = "Web Server"
        '
        'QualityControlMenuItem
        '
        Me.QualityControlMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewAuditTrailMenuItem, Me.ExportAuditTrailMenuItem})
        Me.QualityControlMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.QualityControlMenuItem.Name = "QualityControlMenuItem"
        Me.QualityControlMenuItem.Size = New System.Drawing.Size(100, 20)
        Me.QualityControlMenuItem.Text = "Quality Control"
        '
        'ViewAuditTrailMenuItem
        '
        Me.ViewAuditTrailMenuItem.Name = "ViewAuditTrailMenuItem"
        Me.ViewAuditTrailMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ViewAuditTrailMenuItem.Text = "View Active Audit Trail"
        '
        'ExportAuditTrailMenuItem
        '
        Me.ExportAuditTrailMenuItem.Name = "ExportAuditTrailMenuItem"
        Me.ExportAuditTrailMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.ExportAuditTrailMenuItem.Text = "Export Audit Trail"
        '
        'RemotePCMenuItem
        '
        Me.RemotePCMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemotePCMenuItem.Name = "RemotePCMenuItem"
        Me.RemotePCMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.RemotePCMenuItem.Text = "Remote PC"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem, Me.RegistrationToolStripMenuItem, Me.SystemInformationMenuItem, Me.DisplayScalingMenuItem})
        Me.HelpToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(177, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'RegistrationToolStripMenuItem
        '
        Me.RegistrationToolStripMenuItem.Name = "RegistrationToolStripMenuItem"
        Me.RegistrationToolStripMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.RegistrationToolStripMenuItem.Text = "Registration"
        '
        'SystemInformationMenuItem
        '
        Me.SystemInformationMenuItem.Name = "SystemInformationMenuItem"
        Me.SystemInformationMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.SystemInformationMenuItem.Text = "System Information"
        '
        'DisplayScalingMenuItem
        '
        Me.DisplayScalingMenuItem.Name = "DisplayScalingMenuItem"
        Me.DisplayScalingMenuItem.Size = New System.Drawing.Size(177, 22)
        Me.DisplayScalingMenuItem.Text = "Display Scaling"
        '
        'ProgramTimer
        '
        Me.ProgramTimer.Interval = 60000
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "D:\VB Source\Versions\WELVIMEX 3.54\ProcessView Help.chm"
        '
        'PublishTimer
        '
        Me.PublishTimer.Interval = 2000
        '
        'FastTimer
        '
        Me.FastTimer.Interval = 250
        '
        'MainStartup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New System.Drawing.Size(1827, 998)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TopMenuStrip)
        Me.Controls.Add(Me.MainTab)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.TopMenuStrip
        Me.MinimumSize = New System.Drawing.Size(300, 300)
        Me.Name = "MainStartup"
        Me.Text = "ProcessView+"
        Me.MainTab.ResumeLayout(False)
        Me.NetworkTab.ResumeLayout(False)
        Me.NetworkTab.PerformLayout()
        CType(Me.ServerOffPxBx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ServerOnPxBx, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WebGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxpRUI1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp51Serial, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxMbaxp4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TopMenuStrip.ResumeLayout(False)
        Me.TopMenuStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
