<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PCDiagnostics
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PCSystemTimer = New System.Windows.Forms.Timer(Me.components)
        Me.DiagToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.GrpOS = New System.Windows.Forms.GroupBox()
        Me.OSNameCapLbl = New System.Windows.Forms.Label()
        Me.OpSysLbl = New System.Windows.Forms.Label()
        Me.OSPlatCapLbl = New System.Windows.Forms.Label()
        Me.OpSysPlatLbl = New System.Windows.Forms.Label()
        Me.OSVerCapLbl = New System.Windows.Forms.Label()
        Me.OSVersionLbl = New System.Windows.Forms.Label()
        Me.ProcCntCapLbl = New System.Windows.Forms.Label()
        Me.ProcessorCntLbl = New System.Windows.Forms.Label()
        Me.UptimeCapLbl = New System.Windows.Forms.Label()
        Me.UptimeLbl = New System.Windows.Forms.Label()
        Me.HealthPanel = New System.Windows.Forms.Panel()
        Me.HealthDotLbl = New System.Windows.Forms.Label()
        Me.HealthTitleLbl = New System.Windows.Forms.Label()
        Me.HealthStatusLbl = New System.Windows.Forms.Label()
        Me.HealthMsgLbl = New System.Windows.Forms.Label()
        Me.GrpSysMem = New System.Windows.Forms.GroupBox()
        Me.PhysHdrLbl = New System.Windows.Forms.Label()
        Me.PhysTotalCapLbl = New System.Windows.Forms.Label()
        Me.TotalPhLbl = New System.Windows.Forms.Label()
        Me.PhysAvailCapLbl = New System.Windows.Forms.Label()
        Me.PhyMemLbl = New System.Windows.Forms.Label()
        Me.PhysFreeCapLbl = New System.Windows.Forms.Label()
        Me.PerPhyLbl = New System.Windows.Forms.Label()
        Me.PhysMemBar = New System.Windows.Forms.ProgressBar()
        Me.VirtHdrLbl = New System.Windows.Forms.Label()
        Me.VirtTotalCapLbl = New System.Windows.Forms.Label()
        Me.TotVirtLbl = New System.Windows.Forms.Label()
        Me.VirtAvailCapLbl = New System.Windows.Forms.Label()
        Me.VirtMemLbl = New System.Windows.Forms.Label()
        Me.VirtFreeCapLbl = New System.Windows.Forms.Label()
        Me.PerVirtMemLbl = New System.Windows.Forms.Label()
        Me.VirtMemBar = New System.Windows.Forms.ProgressBar()
        Me.GrpAppDiag = New System.Windows.Forms.GroupBox()
        Me.DiagTextBox = New System.Windows.Forms.RichTextBox()
        Me.LOHSizeTextLbl = New System.Windows.Forms.Label()
        Me.FragTxtLbl = New System.Windows.Forms.Label()
        Me.FragLbl = New System.Windows.Forms.Label()
        Me.LOHSizeLbl = New System.Windows.Forms.Label()
        Me.CPUCapLbl = New System.Windows.Forms.Label()
        Me.CPUPercentLbl = New System.Windows.Forms.Label()
        Me.CPUBar = New System.Windows.Forms.ProgressBar()
        Me.PBCapLbl = New System.Windows.Forms.Label()
        Me.PrivateBytesLbl = New System.Windows.Forms.Label()
        Me.PrivBytesBar = New System.Windows.Forms.ProgressBar()
        Me.MaxPBCapLbl = New System.Windows.Forms.Label()
        Me.MaxPrivateLbl = New System.Windows.Forms.Label()
        Me.MinPBCapLbl = New System.Windows.Forms.Label()
        Me.MinPrivateLbl = New System.Windows.Forms.Label()
        Me.GrowthCapLbl = New System.Windows.Forms.Label()
        Me.DiffPrivateLbl = New System.Windows.Forms.Label()
        Me.WrkSetCapLbl = New System.Windows.Forms.Label()
        Me.WorkingSetLbl = New System.Windows.Forms.Label()
        Me.PeakWSCapLbl = New System.Windows.Forms.Label()
        Me.PeakWSLbl = New System.Windows.Forms.Label()
        Me.MgdHeapCapLbl = New System.Windows.Forms.Label()
        Me.ManagedHeapLbl = New System.Windows.Forms.Label()
        Me.ManagedHeapBar = New System.Windows.Forms.ProgressBar()
        Me.ThreadCapLbl = New System.Windows.Forms.Label()
        Me.ThreadCntLbl = New System.Windows.Forms.Label()
        Me.HandleCapLbl = New System.Windows.Forms.Label()
        Me.HandleCnt = New System.Windows.Forms.Label()
        Me.GCGen0CapLbl = New System.Windows.Forms.Label()
        Me.GCGen0Lbl = New System.Windows.Forms.Label()
        Me.GCGen1CapLbl = New System.Windows.Forms.Label()
        Me.GCGen1Lbl = New System.Windows.Forms.Label()
        Me.GCGen2CapLbl = New System.Windows.Forms.Label()
        Me.GCGen2Lbl = New System.Windows.Forms.Label()
        Me.Gen2NoteLbl = New System.Windows.Forms.Label()
        Me.GrpDiagMsg = New System.Windows.Forms.GroupBox()
        Me.DiagMsgLbl = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.GrpOS.SuspendLayout()
        Me.HealthPanel.SuspendLayout()
        Me.GrpSysMem.SuspendLayout()
        Me.GrpAppDiag.SuspendLayout()
        Me.GrpDiagMsg.SuspendLayout()
        Me.SuspendLayout()
        '
        'PCSystemTimer
        '
        Me.PCSystemTimer.Interval = 3000
        '
        'GrpOS
        '
        Me.GrpOS.Controls.Add(Me.OSNameCapLbl)
        Me.GrpOS.Controls.Add(Me.OpSysLbl)
        Me.GrpOS.Controls.Add(Me.OSPlatCapLbl)
        Me.GrpOS.Controls.Add(Me.OpSysPlatLbl)
        Me.GrpOS.Controls.Add(Me.OSVerCapLbl)
        Me.GrpOS.Controls.Add(Me.OSVersionLbl)
        Me.GrpOS.Controls.Add(Me.ProcCntCapLbl)
        Me.GrpOS.Controls.Add(Me.ProcessorCntLbl)
        Me.GrpOS.Controls.Add(Me.UptimeCapLbl)
        Me.GrpOS.Controls.Add(Me.UptimeLbl)
        Me.GrpOS.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpOS.Location = New System.Drawing.Point(6, 6)
        Me.GrpOS.Name = "GrpOS"
        Me.GrpOS.Size = New System.Drawing.Size(688, 92)
        Me.GrpOS.TabIndex = 0
        Me.GrpOS.TabStop = False
        Me.GrpOS.Text = "Operating System"
        '
        'OSNameCapLbl
        '
        Me.OSNameCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.OSNameCapLbl.Location = New System.Drawing.Point(8, 22)
        Me.OSNameCapLbl.Name = "OSNameCapLbl"
        Me.OSNameCapLbl.Size = New System.Drawing.Size(68, 16)
        Me.OSNameCapLbl.TabIndex = 0
        Me.OSNameCapLbl.Text = "OS Name:"
        '
        'OpSysLbl
        '
        Me.OpSysLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OpSysLbl.Location = New System.Drawing.Point(80, 22)
        Me.OpSysLbl.Name = "OpSysLbl"
        Me.OpSysLbl.Size = New System.Drawing.Size(598, 16)
        Me.OpSysLbl.TabIndex = 1
        Me.OpSysLbl.Text = "—"
        '
        'OSPlatCapLbl
        '
        Me.OSPlatCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.OSPlatCapLbl.Location = New System.Drawing.Point(8, 46)
        Me.OSPlatCapLbl.Name = "OSPlatCapLbl"
        Me.OSPlatCapLbl.Size = New System.Drawing.Size(60, 16)
        Me.OSPlatCapLbl.TabIndex = 2
        Me.OSPlatCapLbl.Text = "Platform:"
        '
        'OpSysPlatLbl
        '
        Me.OpSysPlatLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OpSysPlatLbl.Location = New System.Drawing.Point(72, 46)
        Me.OpSysPlatLbl.Name = "OpSysPlatLbl"
        Me.OpSysPlatLbl.Size = New System.Drawing.Size(130, 16)
        Me.OpSysPlatLbl.TabIndex = 3
        Me.OpSysPlatLbl.Text = "—"
        '
        'OSVerCapLbl
        '
        Me.OSVerCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.OSVerCapLbl.Location = New System.Drawing.Point(210, 46)
        Me.OSVerCapLbl.Name = "OSVerCapLbl"
        Me.OSVerCapLbl.Size = New System.Drawing.Size(58, 16)
        Me.OSVerCapLbl.TabIndex = 4
        Me.OSVerCapLbl.Text = "Version:"
        '
        'OSVersionLbl
        '
        Me.OSVersionLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.OSVersionLbl.Location = New System.Drawing.Point(272, 46)
        Me.OSVersionLbl.Name = "OSVersionLbl"
        Me.OSVersionLbl.Size = New System.Drawing.Size(130, 16)
        Me.OSVersionLbl.TabIndex = 5
        Me.OSVersionLbl.Text = "—"
        '
        'ProcCntCapLbl
        '
        Me.ProcCntCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.ProcCntCapLbl.Location = New System.Drawing.Point(410, 46)
        Me.ProcCntCapLbl.Name = "ProcCntCapLbl"
        Me.ProcCntCapLbl.Size = New System.Drawing.Size(88, 16)
        Me.ProcCntCapLbl.TabIndex = 6
        Me.ProcCntCapLbl.Text = "Logical CPUs:"
        '
        'ProcessorCntLbl
        '
        Me.ProcessorCntLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ProcessorCntLbl.Location = New System.Drawing.Point(502, 46)
        Me.ProcessorCntLbl.Name = "ProcessorCntLbl"
        Me.ProcessorCntLbl.Size = New System.Drawing.Size(178, 16)
        Me.ProcessorCntLbl.TabIndex = 7
        Me.ProcessorCntLbl.Text = "—"
        '
        'UptimeCapLbl
        '
        Me.UptimeCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.UptimeCapLbl.Location = New System.Drawing.Point(8, 68)
        Me.UptimeCapLbl.Name = "UptimeCapLbl"
        Me.UptimeCapLbl.Size = New System.Drawing.Size(100, 16)
        Me.UptimeCapLbl.TabIndex = 8
        Me.UptimeCapLbl.Text = "Process Uptime:"
        '
        'UptimeLbl
        '
        Me.UptimeLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.UptimeLbl.Location = New System.Drawing.Point(112, 68)
        Me.UptimeLbl.Name = "UptimeLbl"
        Me.UptimeLbl.Size = New System.Drawing.Size(570, 16)
        Me.UptimeLbl.TabIndex = 9
        Me.UptimeLbl.Text = "—"
        '
        'HealthPanel
        '
        Me.HealthPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(39, Byte), Integer), CType(CType(174, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.HealthPanel.Controls.Add(Me.HealthDotLbl)
        Me.HealthPanel.Controls.Add(Me.HealthTitleLbl)
        Me.HealthPanel.Controls.Add(Me.HealthStatusLbl)
        Me.HealthPanel.Controls.Add(Me.HealthMsgLbl)
        Me.HealthPanel.Location = New System.Drawing.Point(6, 104)
        Me.HealthPanel.Name = "HealthPanel"
        Me.HealthPanel.Size = New System.Drawing.Size(688, 58)
        Me.HealthPanel.TabIndex = 1
        '
        'HealthDotLbl
        '
        Me.HealthDotLbl.BackColor = System.Drawing.Color.Transparent
        Me.HealthDotLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 20.0!, System.Drawing.FontStyle.Bold)
        Me.HealthDotLbl.ForeColor = System.Drawing.Color.White
        Me.HealthDotLbl.Location = New System.Drawing.Point(10, 9)
        Me.HealthDotLbl.Name = "HealthDotLbl"
        Me.HealthDotLbl.Size = New System.Drawing.Size(34, 34)
        Me.HealthDotLbl.TabIndex = 0
        Me.HealthDotLbl.Text = "●"
        Me.HealthDotLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HealthTitleLbl
        '
        Me.HealthTitleLbl.BackColor = System.Drawing.Color.Transparent
        Me.HealthTitleLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 10.0!, System.Drawing.FontStyle.Bold)
        Me.HealthTitleLbl.ForeColor = System.Drawing.Color.White
        Me.HealthTitleLbl.Location = New System.Drawing.Point(50, 12)
        Me.HealthTitleLbl.Name = "HealthTitleLbl"
        Me.HealthTitleLbl.Size = New System.Drawing.Size(70, 20)
        Me.HealthTitleLbl.TabIndex = 1
        Me.HealthTitleLbl.Text = "HEALTH:"
        '
        'HealthStatusLbl
        '
        Me.HealthStatusLbl.BackColor = System.Drawing.Color.Transparent
        Me.HealthStatusLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.0!, System.Drawing.FontStyle.Bold)
        Me.HealthStatusLbl.ForeColor = System.Drawing.Color.White
        Me.HealthStatusLbl.Location = New System.Drawing.Point(126, 10)
        Me.HealthStatusLbl.Name = "HealthStatusLbl"
        Me.HealthStatusLbl.Size = New System.Drawing.Size(190, 26)
        Me.HealthStatusLbl.TabIndex = 2
        Me.HealthStatusLbl.Text = "INITIALIZING…"
        '
        'HealthMsgLbl
        '
        Me.HealthMsgLbl.BackColor = System.Drawing.Color.Transparent
        Me.HealthMsgLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!)
        Me.HealthMsgLbl.ForeColor = System.Drawing.Color.White
        Me.HealthMsgLbl.Location = New System.Drawing.Point(325, 14)
        Me.HealthMsgLbl.Name = "HealthMsgLbl"
        Me.HealthMsgLbl.Size = New System.Drawing.Size(358, 32)
        Me.HealthMsgLbl.TabIndex = 3
        Me.HealthMsgLbl.Text = "Collecting first sample…"
        '
        'GrpSysMem
        '
        Me.GrpSysMem.Controls.Add(Me.PhysHdrLbl)
        Me.GrpSysMem.Controls.Add(Me.PhysTotalCapLbl)
        Me.GrpSysMem.Controls.Add(Me.TotalPhLbl)
        Me.GrpSysMem.Controls.Add(Me.PhysAvailCapLbl)
        Me.GrpSysMem.Controls.Add(Me.PhyMemLbl)
        Me.GrpSysMem.Controls.Add(Me.PhysFreeCapLbl)
        Me.GrpSysMem.Controls.Add(Me.PerPhyLbl)
        Me.GrpSysMem.Controls.Add(Me.PhysMemBar)
        Me.GrpSysMem.Controls.Add(Me.VirtHdrLbl)
        Me.GrpSysMem.Controls.Add(Me.VirtTotalCapLbl)
        Me.GrpSysMem.Controls.Add(Me.TotVirtLbl)
        Me.GrpSysMem.Controls.Add(Me.VirtAvailCapLbl)
        Me.GrpSysMem.Controls.Add(Me.VirtMemLbl)
        Me.GrpSysMem.Controls.Add(Me.VirtFreeCapLbl)
        Me.GrpSysMem.Controls.Add(Me.PerVirtMemLbl)
        Me.GrpSysMem.Controls.Add(Me.VirtMemBar)
        Me.GrpSysMem.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpSysMem.Location = New System.Drawing.Point(6, 168)
        Me.GrpSysMem.Name = "GrpSysMem"
        Me.GrpSysMem.Size = New System.Drawing.Size(688, 155)
        Me.GrpSysMem.TabIndex = 2
        Me.GrpSysMem.TabStop = False
        Me.GrpSysMem.Text = "System Memory"
        '
        'PhysHdrLbl
        '
        Me.PhysHdrLbl.AutoSize = True
        Me.PhysHdrLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.PhysHdrLbl.Location = New System.Drawing.Point(8, 18)
        Me.PhysHdrLbl.Name = "PhysHdrLbl"
        Me.PhysHdrLbl.Size = New System.Drawing.Size(82, 16)
        Me.PhysHdrLbl.TabIndex = 0
        Me.PhysHdrLbl.Text = "Physical RAM"
        '
        'PhysTotalCapLbl
        '
        Me.PhysTotalCapLbl.AutoSize = True
        Me.PhysTotalCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.PhysTotalCapLbl.Location = New System.Drawing.Point(118, 18)
        Me.PhysTotalCapLbl.Name = "PhysTotalCapLbl"
        Me.PhysTotalCapLbl.Size = New System.Drawing.Size(34, 16)
        Me.PhysTotalCapLbl.TabIndex = 1
        Me.PhysTotalCapLbl.Text = "Total:"
        '
        'TotalPhLbl
        '
        Me.TotalPhLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TotalPhLbl.Location = New System.Drawing.Point(160, 18)
        Me.TotalPhLbl.Name = "TotalPhLbl"
        Me.TotalPhLbl.Size = New System.Drawing.Size(100, 16)
        Me.TotalPhLbl.TabIndex = 2
        Me.TotalPhLbl.Text = "—"
        '
        'PhysAvailCapLbl
        '
        Me.PhysAvailCapLbl.AutoSize = True
        Me.PhysAvailCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.PhysAvailCapLbl.Location = New System.Drawing.Point(268, 18)
        Me.PhysAvailCapLbl.Name = "PhysAvailCapLbl"
        Me.PhysAvailCapLbl.Size = New System.Drawing.Size(57, 16)
        Me.PhysAvailCapLbl.TabIndex = 3
        Me.PhysAvailCapLbl.Text = "Available:"
        '
        'PhyMemLbl
        '
        Me.PhyMemLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PhyMemLbl.Location = New System.Drawing.Point(332, 18)
        Me.PhyMemLbl.Name = "PhyMemLbl"
        Me.PhyMemLbl.Size = New System.Drawing.Size(100, 16)
        Me.PhyMemLbl.TabIndex = 4
        Me.PhyMemLbl.Text = "—"
        '
        'PhysFreeCapLbl
        '
        Me.PhysFreeCapLbl.AutoSize = True
        Me.PhysFreeCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.PhysFreeCapLbl.Location = New System.Drawing.Point(440, 18)
        Me.PhysFreeCapLbl.Name = "PhysFreeCapLbl"
        Me.PhysFreeCapLbl.Size = New System.Drawing.Size(31, 16)
        Me.PhysFreeCapLbl.TabIndex = 5
        Me.PhysFreeCapLbl.Text = "Free:"
        '
        'PerPhyLbl
        '
        Me.PerPhyLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PerPhyLbl.Location = New System.Drawing.Point(478, 18)
        Me.PerPhyLbl.Name = "PerPhyLbl"
        Me.PerPhyLbl.Size = New System.Drawing.Size(200, 16)
        Me.PerPhyLbl.TabIndex = 6
        Me.PerPhyLbl.Text = "—"
        '
        'PhysMemBar
        '
        Me.PhysMemBar.Location = New System.Drawing.Point(8, 38)
        Me.PhysMemBar.Name = "PhysMemBar"
        Me.PhysMemBar.Size = New System.Drawing.Size(672, 20)
        Me.PhysMemBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PhysMemBar.TabIndex = 7
        '
        'VirtHdrLbl
        '
        Me.VirtHdrLbl.AutoSize = True
        Me.VirtHdrLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.VirtHdrLbl.Location = New System.Drawing.Point(8, 68)
        Me.VirtHdrLbl.Name = "VirtHdrLbl"
        Me.VirtHdrLbl.Size = New System.Drawing.Size(95, 16)
        Me.VirtHdrLbl.TabIndex = 8
        Me.VirtHdrLbl.Text = "Virtual Memory"
        '
        'VirtTotalCapLbl
        '
        Me.VirtTotalCapLbl.AutoSize = True
        Me.VirtTotalCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.VirtTotalCapLbl.Location = New System.Drawing.Point(118, 68)
        Me.VirtTotalCapLbl.Name = "VirtTotalCapLbl"
        Me.VirtTotalCapLbl.Size = New System.Drawing.Size(34, 16)
        Me.VirtTotalCapLbl.TabIndex = 9
        Me.VirtTotalCapLbl.Text = "Total:"
        '
        'TotVirtLbl
        '
        Me.TotVirtLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.TotVirtLbl.Location = New System.Drawing.Point(160, 68)
        Me.TotVirtLbl.Name = "TotVirtLbl"
        Me.TotVirtLbl.Size = New System.Drawing.Size(100, 16)
        Me.TotVirtLbl.TabIndex = 10
        Me.TotVirtLbl.Text = "—"
        '
        'VirtAvailCapLbl
        '
        Me.VirtAvailCapLbl.AutoSize = True
        Me.VirtAvailCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.VirtAvailCapLbl.Location = New System.Drawing.Point(268, 68)
        Me.VirtAvailCapLbl.Name = "VirtAvailCapLbl"
        Me.VirtAvailCapLbl.Size = New System.Drawing.Size(57, 16)
        Me.VirtAvailCapLbl.TabIndex = 11
        Me.VirtAvailCapLbl.Text = "Available:"
        '
        'VirtMemLbl
        '
        Me.VirtMemLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.VirtMemLbl.Location = New System.Drawing.Point(332, 68)
        Me.VirtMemLbl.Name = "VirtMemLbl"
        Me.VirtMemLbl.Size = New System.Drawing.Size(100, 16)
        Me.VirtMemLbl.TabIndex = 12
        Me.VirtMemLbl.Text = "—"
        '
        'VirtFreeCapLbl
        '
        Me.VirtFreeCapLbl.AutoSize = True
        Me.VirtFreeCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.VirtFreeCapLbl.Location = New System.Drawing.Point(440, 68)
        Me.VirtFreeCapLbl.Name = "VirtFreeCapLbl"
        Me.VirtFreeCapLbl.Size = New System.Drawing.Size(31, 16)
        Me.VirtFreeCapLbl.TabIndex = 13
        Me.VirtFreeCapLbl.Text = "Free:"
        '
        'PerVirtMemLbl
        '
        Me.PerVirtMemLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PerVirtMemLbl.Location = New System.Drawing.Point(478, 68)
        Me.PerVirtMemLbl.Name = "PerVirtMemLbl"
        Me.PerVirtMemLbl.Size = New System.Drawing.Size(200, 16)
        Me.PerVirtMemLbl.TabIndex = 14
        Me.PerVirtMemLbl.Text = "—"
        '
        'VirtMemBar
        '
        Me.VirtMemBar.Location = New System.Drawing.Point(8, 88)
        Me.VirtMemBar.Name = "VirtMemBar"
        Me.VirtMemBar.Size = New System.Drawing.Size(672, 20)
        Me.VirtMemBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.VirtMemBar.TabIndex = 15
        '
        'GrpAppDiag
        '
        Me.GrpAppDiag.Controls.Add(Me.DiagTextBox)
        Me.GrpAppDiag.Controls.Add(Me.LOHSizeTextLbl)
        Me.GrpAppDiag.Controls.Add(Me.FragTxtLbl)
        Me.GrpAppDiag.Controls.Add(Me.FragLbl)
        Me.GrpAppDiag.Controls.Add(Me.LOHSizeLbl)
        Me.GrpAppDiag.Controls.Add(Me.CPUCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.CPUPercentLbl)
        Me.GrpAppDiag.Controls.Add(Me.CPUBar)
        Me.GrpAppDiag.Controls.Add(Me.PBCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.PrivateBytesLbl)
        Me.GrpAppDiag.Controls.Add(Me.PrivBytesBar)
        Me.GrpAppDiag.Controls.Add(Me.MaxPBCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.MaxPrivateLbl)
        Me.GrpAppDiag.Controls.Add(Me.MinPBCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.MinPrivateLbl)
        Me.GrpAppDiag.Controls.Add(Me.GrowthCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.DiffPrivateLbl)
        Me.GrpAppDiag.Controls.Add(Me.WrkSetCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.WorkingSetLbl)
        Me.GrpAppDiag.Controls.Add(Me.PeakWSCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.PeakWSLbl)
        Me.GrpAppDiag.Controls.Add(Me.MgdHeapCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.ManagedHeapLbl)
        Me.GrpAppDiag.Controls.Add(Me.ManagedHeapBar)
        Me.GrpAppDiag.Controls.Add(Me.ThreadCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.ThreadCntLbl)
        Me.GrpAppDiag.Controls.Add(Me.HandleCapLbl)
        Me.GrpAppDiag.Controls.Add(Me.HandleCnt)
        Me.GrpAppDiag.Controls.Add(Me.GCGen0CapLbl)
        Me.GrpAppDiag.Controls.Add(Me.GCGen0Lbl)
        Me.GrpAppDiag.Controls.Add(Me.GCGen1CapLbl)
        Me.GrpAppDiag.Controls.Add(Me.GCGen1Lbl)
        Me.GrpAppDiag.Controls.Add(Me.GCGen2CapLbl)
        Me.GrpAppDiag.Controls.Add(Me.GCGen2Lbl)
        Me.GrpAppDiag.Controls.Add(Me.Gen2NoteLbl)
        Me.GrpAppDiag.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpAppDiag.Location = New System.Drawing.Point(6, 329)
        Me.GrpAppDiag.Name = "GrpAppDiag"
        Me.GrpAppDiag.Size = New System.Drawing.Size(688, 320)
        Me.GrpAppDiag.TabIndex = 3
        Me.GrpAppDiag.TabStop = False
        Me.GrpAppDiag.Text = "Application Diagnostics"
        '
        'DiagTextBox
        '
        Me.DiagTextBox.Location = New System.Drawing.Point(16, 261)
        Me.DiagTextBox.Name = "DiagTextBox"
        Me.DiagTextBox.Size = New System.Drawing.Size(660, 53)
        Me.DiagTextBox.TabIndex = 34
        Me.DiagTextBox.Text = ""
        '
        'LOHSizeTextLbl
        '
        Me.LOHSizeTextLbl.AutoSize = True
        Me.LOHSizeTextLbl.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.0!)
        Me.LOHSizeTextLbl.Location = New System.Drawing.Point(536, 152)
        Me.LOHSizeTextLbl.Name = "LOHSizeTextLbl"
        Me.LOHSizeTextLbl.Size = New System.Drawing.Size(57, 16)
        Me.LOHSizeTextLbl.TabIndex = 33
        Me.LOHSizeTextLbl.Text = "LOH Size:"
        '
        'FragTxtLbl
        '
        Me.FragTxtLbl.AutoSize = True
        Me.FragTxtLbl.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.0!)
        Me.FragTxtLbl.Location = New System.Drawing.Point(478, 130)
        Me.FragTxtLbl.Name = "FragTxtLbl"
        Me.FragTxtLbl.Size = New System.Drawing.Size(110, 16)
        Me.FragTxtLbl.TabIndex = 32
        Me.FragTxtLbl.Text = "Fragmentation Size:"
        '
        'FragLbl
        '
        Me.FragLbl.AutoSize = True
        Me.FragLbl.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.0!)
        Me.FragLbl.Location = New System.Drawing.Point(621, 130)
        Me.FragLbl.Name = "FragLbl"
        Me.FragLbl.Size = New System.Drawing.Size(28, 16)
        Me.FragLbl.TabIndex = 31
        Me.FragLbl.Text = "XXX"
        '
        'LOHSizeLbl
        '
        Me.LOHSizeLbl.AutoSize = True
        Me.LOHSizeLbl.Font = New System.Drawing.Font("Segoe UI Variable Text", 9.0!)
        Me.LOHSizeLbl.Location = New System.Drawing.Point(621, 152)
        Me.LOHSizeLbl.Name = "LOHSizeLbl"
        Me.LOHSizeLbl.Size = New System.Drawing.Size(28, 16)
        Me.LOHSizeLbl.TabIndex = 30
        Me.LOHSizeLbl.Text = "XXX"
        '
        'CPUCapLbl
        '
        Me.CPUCapLbl.AutoSize = True
        Me.CPUCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.CPUCapLbl.Location = New System.Drawing.Point(8, 20)
        Me.CPUCapLbl.Name = "CPUCapLbl"
        Me.CPUCapLbl.Size = New System.Drawing.Size(121, 16)
        Me.CPUCapLbl.TabIndex = 0
        Me.CPUCapLbl.Text = "CPU Usage (all cores):"
        '
        'CPUPercentLbl
        '
        Me.CPUPercentLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.CPUPercentLbl.Location = New System.Drawing.Point(166, 20)
        Me.CPUPercentLbl.Name = "CPUPercentLbl"
        Me.CPUPercentLbl.Size = New System.Drawing.Size(80, 16)
        Me.CPUPercentLbl.TabIndex = 1
        Me.CPUPercentLbl.Text = "—"
        '
        'CPUBar
        '
        Me.CPUBar.Location = New System.Drawing.Point(8, 38)
        Me.CPUBar.Name = "CPUBar"
        Me.CPUBar.Size = New System.Drawing.Size(672, 18)
        Me.CPUBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.CPUBar.TabIndex = 2
        '
        'PBCapLbl
        '
        Me.PBCapLbl.AutoSize = True
        Me.PBCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.PBCapLbl.Location = New System.Drawing.Point(8, 64)
        Me.PBCapLbl.Name = "PBCapLbl"
        Me.PBCapLbl.Size = New System.Drawing.Size(125, 16)
        Me.PBCapLbl.TabIndex = 3
        Me.PBCapLbl.Text = "Private Bytes (current):"
        '
        'PrivateBytesLbl
        '
        Me.PrivateBytesLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PrivateBytesLbl.Location = New System.Drawing.Point(172, 64)
        Me.PrivateBytesLbl.Name = "PrivateBytesLbl"
        Me.PrivateBytesLbl.Size = New System.Drawing.Size(120, 16)
        Me.PrivateBytesLbl.TabIndex = 4
        Me.PrivateBytesLbl.Text = "—"
        '
        'PrivBytesBar
        '
        Me.PrivBytesBar.Location = New System.Drawing.Point(8, 82)
        Me.PrivBytesBar.Name = "PrivBytesBar"
        Me.PrivBytesBar.Size = New System.Drawing.Size(672, 18)
        Me.PrivBytesBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.PrivBytesBar.TabIndex = 5
        '
        'MaxPBCapLbl
        '
        Me.MaxPBCapLbl.AutoSize = True
        Me.MaxPBCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.MaxPBCapLbl.Location = New System.Drawing.Point(8, 108)
        Me.MaxPBCapLbl.Name = "MaxPBCapLbl"
        Me.MaxPBCapLbl.Size = New System.Drawing.Size(34, 16)
        Me.MaxPBCapLbl.TabIndex = 6
        Me.MaxPBCapLbl.Text = "Peak:"
        '
        'MaxPrivateLbl
        '
        Me.MaxPrivateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.MaxPrivateLbl.Location = New System.Drawing.Point(48, 108)
        Me.MaxPrivateLbl.Name = "MaxPrivateLbl"
        Me.MaxPrivateLbl.Size = New System.Drawing.Size(120, 16)
        Me.MaxPrivateLbl.TabIndex = 7
        Me.MaxPrivateLbl.Text = "—"
        '
        'MinPBCapLbl
        '
        Me.MinPBCapLbl.AutoSize = True
        Me.MinPBCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.MinPBCapLbl.Location = New System.Drawing.Point(178, 108)
        Me.MinPBCapLbl.Name = "MinPBCapLbl"
        Me.MinPBCapLbl.Size = New System.Drawing.Size(30, 16)
        Me.MinPBCapLbl.TabIndex = 8
        Me.MinPBCapLbl.Text = "Min:"
        '
        'MinPrivateLbl
        '
        Me.MinPrivateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.MinPrivateLbl.Location = New System.Drawing.Point(212, 108)
        Me.MinPrivateLbl.Name = "MinPrivateLbl"
        Me.MinPrivateLbl.Size = New System.Drawing.Size(120, 16)
        Me.MinPrivateLbl.TabIndex = 9
        Me.MinPrivateLbl.Text = "—"
        '
        'GrowthCapLbl
        '
        Me.GrowthCapLbl.AutoSize = True
        Me.GrowthCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.GrowthCapLbl.Location = New System.Drawing.Point(332, 108)
        Me.GrowthCapLbl.Name = "GrowthCapLbl"
        Me.GrowthCapLbl.Size = New System.Drawing.Size(113, 16)
        Me.GrowthCapLbl.TabIndex = 10
        Me.GrowthCapLbl.Text = "Growth (Peak−Min):"
        '
        'DiffPrivateLbl
        '
        Me.DiffPrivateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.DiffPrivateLbl.Location = New System.Drawing.Point(476, 108)
        Me.DiffPrivateLbl.Name = "DiffPrivateLbl"
        Me.DiffPrivateLbl.Size = New System.Drawing.Size(200, 16)
        Me.DiffPrivateLbl.TabIndex = 11
        Me.DiffPrivateLbl.Text = "—"
        '
        'WrkSetCapLbl
        '
        Me.WrkSetCapLbl.AutoSize = True
        Me.WrkSetCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.WrkSetCapLbl.Location = New System.Drawing.Point(8, 130)
        Me.WrkSetCapLbl.Name = "WrkSetCapLbl"
        Me.WrkSetCapLbl.Size = New System.Drawing.Size(74, 16)
        Me.WrkSetCapLbl.TabIndex = 12
        Me.WrkSetCapLbl.Text = "Working Set:"
        '
        'WorkingSetLbl
        '
        Me.WorkingSetLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.WorkingSetLbl.Location = New System.Drawing.Point(88, 130)
        Me.WorkingSetLbl.Name = "WorkingSetLbl"
        Me.WorkingSetLbl.Size = New System.Drawing.Size(120, 16)
        Me.WorkingSetLbl.TabIndex = 13
        Me.WorkingSetLbl.Text = "—"
        '
        'PeakWSCapLbl
        '
        Me.PeakWSCapLbl.AutoSize = True
        Me.PeakWSCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.PeakWSCapLbl.Location = New System.Drawing.Point(218, 130)
        Me.PeakWSCapLbl.Name = "PeakWSCapLbl"
        Me.PeakWSCapLbl.Size = New System.Drawing.Size(55, 16)
        Me.PeakWSCapLbl.TabIndex = 14
        Me.PeakWSCapLbl.Text = "Peak WS:"
        '
        'PeakWSLbl
        '
        Me.PeakWSLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.PeakWSLbl.Location = New System.Drawing.Point(282, 130)
        Me.PeakWSLbl.Name = "PeakWSLbl"
        Me.PeakWSLbl.Size = New System.Drawing.Size(400, 16)
        Me.PeakWSLbl.TabIndex = 15
        Me.PeakWSLbl.Text = "—"
        '
        'MgdHeapCapLbl
        '
        Me.MgdHeapCapLbl.AutoSize = True
        Me.MgdHeapCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.MgdHeapCapLbl.Location = New System.Drawing.Point(8, 152)
        Me.MgdHeapCapLbl.Name = "MgdHeapCapLbl"
        Me.MgdHeapCapLbl.Size = New System.Drawing.Size(124, 16)
        Me.MgdHeapCapLbl.TabIndex = 16
        Me.MgdHeapCapLbl.Text = "Managed Heap (.NET):"
        '
        'ManagedHeapLbl
        '
        Me.ManagedHeapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ManagedHeapLbl.Location = New System.Drawing.Point(152, 152)
        Me.ManagedHeapLbl.Name = "ManagedHeapLbl"
        Me.ManagedHeapLbl.Size = New System.Drawing.Size(50, 16)
        Me.ManagedHeapLbl.TabIndex = 17
        Me.ManagedHeapLbl.Text = "—"
        '
        'ManagedHeapBar
        '
        Me.ManagedHeapBar.Location = New System.Drawing.Point(8, 170)
        Me.ManagedHeapBar.Name = "ManagedHeapBar"
        Me.ManagedHeapBar.Size = New System.Drawing.Size(672, 18)
        Me.ManagedHeapBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ManagedHeapBar.TabIndex = 18
        '
        'ThreadCapLbl
        '
        Me.ThreadCapLbl.AutoSize = True
        Me.ThreadCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.ThreadCapLbl.Location = New System.Drawing.Point(8, 196)
        Me.ThreadCapLbl.Name = "ThreadCapLbl"
        Me.ThreadCapLbl.Size = New System.Drawing.Size(50, 16)
        Me.ThreadCapLbl.TabIndex = 19
        Me.ThreadCapLbl.Text = "Threads:"
        '
        'ThreadCntLbl
        '
        Me.ThreadCntLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ThreadCntLbl.Location = New System.Drawing.Point(68, 196)
        Me.ThreadCntLbl.Name = "ThreadCntLbl"
        Me.ThreadCntLbl.Size = New System.Drawing.Size(80, 16)
        Me.ThreadCntLbl.TabIndex = 20
        Me.ThreadCntLbl.Text = "—"
        '
        'HandleCapLbl
        '
        Me.HandleCapLbl.AutoSize = True
        Me.HandleCapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.HandleCapLbl.Location = New System.Drawing.Point(158, 196)
        Me.HandleCapLbl.Name = "HandleCapLbl"
        Me.HandleCapLbl.Size = New System.Drawing.Size(83, 16)
        Me.HandleCapLbl.TabIndex = 21
        Me.HandleCapLbl.Text = "Open Handles:"
        '
        'HandleCnt
        '
        Me.HandleCnt.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.HandleCnt.Location = New System.Drawing.Point(258, 196)
        Me.HandleCnt.Name = "HandleCnt"
        Me.HandleCnt.Size = New System.Drawing.Size(424, 16)
        Me.HandleCnt.TabIndex = 22
        Me.HandleCnt.Text = "—"
        '
        'GCGen0CapLbl
        '
        Me.GCGen0CapLbl.AutoSize = True
        Me.GCGen0CapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.GCGen0CapLbl.Location = New System.Drawing.Point(8, 218)
        Me.GCGen0CapLbl.Name = "GCGen0CapLbl"
        Me.GCGen0CapLbl.Size = New System.Drawing.Size(58, 16)
        Me.GCGen0CapLbl.TabIndex = 23
        Me.GCGen0CapLbl.Text = "GC Gen 0:"
        '
        'GCGen0Lbl
        '
        Me.GCGen0Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GCGen0Lbl.Location = New System.Drawing.Point(72, 218)
        Me.GCGen0Lbl.Name = "GCGen0Lbl"
        Me.GCGen0Lbl.Size = New System.Drawing.Size(60, 16)
        Me.GCGen0Lbl.TabIndex = 24
        Me.GCGen0Lbl.Text = "—"
        '
        'GCGen1CapLbl
        '
        Me.GCGen1CapLbl.AutoSize = True
        Me.GCGen1CapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.GCGen1CapLbl.Location = New System.Drawing.Point(142, 218)
        Me.GCGen1CapLbl.Name = "GCGen1CapLbl"
        Me.GCGen1CapLbl.Size = New System.Drawing.Size(37, 16)
        Me.GCGen1CapLbl.TabIndex = 25
        Me.GCGen1CapLbl.Text = "Gen 1:"
        '
        'GCGen1Lbl
        '
        Me.GCGen1Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GCGen1Lbl.Location = New System.Drawing.Point(186, 218)
        Me.GCGen1Lbl.Name = "GCGen1Lbl"
        Me.GCGen1Lbl.Size = New System.Drawing.Size(60, 16)
        Me.GCGen1Lbl.TabIndex = 26
        Me.GCGen1Lbl.Text = "—"
        '
        'GCGen2CapLbl
        '
        Me.GCGen2CapLbl.AutoSize = True
        Me.GCGen2CapLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.GCGen2CapLbl.Location = New System.Drawing.Point(256, 218)
        Me.GCGen2CapLbl.Name = "GCGen2CapLbl"
        Me.GCGen2CapLbl.Size = New System.Drawing.Size(82, 16)
        Me.GCGen2CapLbl.TabIndex = 27
        Me.GCGen2CapLbl.Text = "Gen 2 (watch):"
        '
        'GCGen2Lbl
        '
        Me.GCGen2Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GCGen2Lbl.Location = New System.Drawing.Point(360, 218)
        Me.GCGen2Lbl.Name = "GCGen2Lbl"
        Me.GCGen2Lbl.Size = New System.Drawing.Size(320, 16)
        Me.GCGen2Lbl.TabIndex = 28
        Me.GCGen2Lbl.Text = "—"
        '
        'Gen2NoteLbl
        '
        Me.Gen2NoteLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.0!, System.Drawing.FontStyle.Italic)
        Me.Gen2NoteLbl.ForeColor = System.Drawing.Color.DimGray
        Me.Gen2NoteLbl.Location = New System.Drawing.Point(8, 238)
        Me.Gen2NoteLbl.Name = "Gen2NoteLbl"
        Me.Gen2NoteLbl.Size = New System.Drawing.Size(672, 28)
        Me.Gen2NoteLbl.TabIndex = 29
        Me.Gen2NoteLbl.Text = "ⓘ  Gen 2 collections are expensive. A steadily rising count indicates managed mem" &
    "ory pressure or a possible leak."
        '
        'GrpDiagMsg
        '
        Me.GrpDiagMsg.Controls.Add(Me.DiagMsgLbl)
        Me.GrpDiagMsg.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold)
        Me.GrpDiagMsg.Location = New System.Drawing.Point(6, 655)
        Me.GrpDiagMsg.Name = "GrpDiagMsg"
        Me.GrpDiagMsg.Size = New System.Drawing.Size(688, 310)
        Me.GrpDiagMsg.TabIndex = 4
        Me.GrpDiagMsg.TabStop = False
        Me.GrpDiagMsg.Text = "Diagnostic Assessment"
        '
        'DiagMsgLbl
        '
        Me.DiagMsgLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.5!)
        Me.DiagMsgLbl.Location = New System.Drawing.Point(6, 34)
        Me.DiagMsgLbl.Name = "DiagMsgLbl"
        Me.DiagMsgLbl.Size = New System.Drawing.Size(672, 284)
        Me.DiagMsgLbl.TabIndex = 0
        Me.DiagMsgLbl.Text = "Collecting initial sample — please wait…"
        '
        'ReturnBtn
        '
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold)
        Me.ReturnBtn.Location = New System.Drawing.Point(285, 976)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(130, 48)
        Me.ReturnBtn.TabIndex = 0
        Me.ReturnBtn.Text = "Close"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'PCDiagnostics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(700, 1036)
        Me.ControlBox = False
        Me.Controls.Add(Me.GrpOS)
        Me.Controls.Add(Me.HealthPanel)
        Me.Controls.Add(Me.GrpSysMem)
        Me.Controls.Add(Me.GrpAppDiag)
        Me.Controls.Add(Me.GrpDiagMsg)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!)
        Me.Name = "PCDiagnostics"
        Me.Text = "PC & Application Diagnostics"
        Me.GrpOS.ResumeLayout(False)
        Me.HealthPanel.ResumeLayout(False)
        Me.GrpSysMem.ResumeLayout(False)
        Me.GrpSysMem.PerformLayout()
        Me.GrpAppDiag.ResumeLayout(False)
        Me.GrpAppDiag.PerformLayout()
        Me.GrpDiagMsg.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PCSystemTimer As Timer
    Friend WithEvents DiagToolTip As ToolTip
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents GrpOS As GroupBox
    Friend WithEvents HealthPanel As Panel
    Friend WithEvents GrpSysMem As GroupBox
    Friend WithEvents GrpAppDiag As GroupBox
    Friend WithEvents GrpDiagMsg As GroupBox
    Friend WithEvents HealthDotLbl As Label
    Friend WithEvents HealthTitleLbl As Label
    Friend WithEvents HealthStatusLbl As Label
    Friend WithEvents HealthMsgLbl As Label
    Friend WithEvents OSNameCapLbl As Label
    Friend WithEvents OpSysLbl As Label
    Friend WithEvents OSPlatCapLbl As Label
    Friend WithEvents OpSysPlatLbl As Label
    Friend WithEvents OSVerCapLbl As Label
    Friend WithEvents OSVersionLbl As Label
    Friend WithEvents ProcCntCapLbl As Label
    Friend WithEvents ProcessorCntLbl As Label
    Friend WithEvents UptimeCapLbl As Label
    Friend WithEvents UptimeLbl As Label
    Friend WithEvents PhysHdrLbl As Label
    Friend WithEvents PhysTotalCapLbl As Label
    Friend WithEvents TotalPhLbl As Label
    Friend WithEvents PhysAvailCapLbl As Label
    Friend WithEvents PhyMemLbl As Label
    Friend WithEvents PhysFreeCapLbl As Label
    Friend WithEvents PerPhyLbl As Label
    Friend WithEvents PhysMemBar As ProgressBar
    Friend WithEvents VirtHdrLbl As Label
    Friend WithEvents VirtTotalCapLbl As Label
    Friend WithEvents TotVirtLbl As Label
    Friend WithEvents VirtAvailCapLbl As Label
    Friend WithEvents VirtMemLbl As Label
    Friend WithEvents VirtFreeCapLbl As Label
    Friend WithEvents PerVirtMemLbl As Label
    Friend WithEvents VirtMemBar As ProgressBar
    Friend WithEvents CPUCapLbl As Label
    Friend WithEvents CPUPercentLbl As Label
    Friend WithEvents CPUBar As ProgressBar
    Friend WithEvents PBCapLbl As Label
    Friend WithEvents PrivateBytesLbl As Label
    Friend WithEvents PrivBytesBar As ProgressBar
    Friend WithEvents MaxPBCapLbl As Label
    Friend WithEvents MaxPrivateLbl As Label
    Friend WithEvents MinPBCapLbl As Label
    Friend WithEvents MinPrivateLbl As Label
    Friend WithEvents GrowthCapLbl As Label
    Friend WithEvents DiffPrivateLbl As Label
    Friend WithEvents WrkSetCapLbl As Label
    Friend WithEvents WorkingSetLbl As Label
    Friend WithEvents PeakWSCapLbl As Label
    Friend WithEvents PeakWSLbl As Label
    Friend WithEvents MgdHeapCapLbl As Label
    Friend WithEvents ManagedHeapLbl As Label
    Friend WithEvents ManagedHeapBar As ProgressBar
    Friend WithEvents ThreadCapLbl As Label
    Friend WithEvents ThreadCntLbl As Label
    Friend WithEvents HandleCapLbl As Label
    Friend WithEvents HandleCnt As Label
    Friend WithEvents GCGen0CapLbl As Label
    Friend WithEvents GCGen0Lbl As Label
    Friend WithEvents GCGen1CapLbl As Label
    Friend WithEvents GCGen1Lbl As Label
    Friend WithEvents GCGen2CapLbl As Label
    Friend WithEvents GCGen2Lbl As Label
    Friend WithEvents Gen2NoteLbl As Label
    Friend WithEvents DiagMsgLbl As Label
    Friend WithEvents LOHSizeLbl As Label
    Friend WithEvents FragTxtLbl As Label
    Friend WithEvents FragLbl As Label
    Friend WithEvents LOHSizeTextLbl As Label
    Friend WithEvents DiagTextBox As RichTextBox
End Class
