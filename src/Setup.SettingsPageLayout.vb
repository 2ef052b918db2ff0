Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports ChartDirector
Imports Microsoft.VisualBasic.Devices
Imports Microsoft.Win32

Partial Public Class Setup
    Inherits System.Windows.Forms.Form


#Region "Settings page "

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        '
        'NameLbl
        '
        Me.NameLbl.Location = New System.Drawing.Point(82, 17)
        Me.NameLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.NameLbl.Name = "NameLbl"
        Me.NameLbl.Size = New System.Drawing.Size(43, 16)
        Me.NameLbl.TabIndex = 566
        Me.NameLbl.Text = "Name:"
        '
        'LimitTxBx2
        '
        Me.LimitTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTxBx2.Location = New System.Drawing.Point(62, 67)
        Me.LimitTxBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.LimitTxBx2.MaxLength = 12
        Me.LimitTxBx2.Name = "LimitTxBx2"
        Me.LimitTxBx2.Size = New System.Drawing.Size(136, 29)
        Me.LimitTxBx2.TabIndex = 563
        Me.LimitTxBx2.Text = "Over Temp 2"
        '
        'LimitLbl2
        '
        Me.LimitLbl2.AutoSize = True
        Me.LimitLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitLbl2.Location = New System.Drawing.Point(11, 72)
        Me.LimitLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LimitLbl2.Name = "LimitLbl2"
        Me.LimitLbl2.Size = New System.Drawing.Size(45, 16)
        Me.LimitLbl2.TabIndex = 562
        Me.LimitLbl2.Text = "Limit 2"
        '
        'LimitTxBx1
        '
        Me.LimitTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTxBx1.Location = New System.Drawing.Point(62, 38)
        Me.LimitTxBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.LimitTxBx1.MaxLength = 12
        Me.LimitTxBx1.Name = "LimitTxBx1"
        Me.LimitTxBx1.Size = New System.Drawing.Size(136, 29)
        Me.LimitTxBx1.TabIndex = 561
        Me.LimitTxBx1.Text = "Over Temp 1"
        '
        'LimitLbl1
        '
        Me.LimitLbl1.AutoSize = True
        Me.LimitLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitLbl1.Location = New System.Drawing.Point(11, 43)
        Me.LimitLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LimitLbl1.Name = "LimitLbl1"
        Me.LimitLbl1.Size = New System.Drawing.Size(43, 16)
        Me.LimitLbl1.TabIndex = 560
        Me.LimitLbl1.Text = "Limit 1"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.Info
        Me.Label30.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(293, 8)
        Me.Label30.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(450, 32)
        Me.Label30.TabIndex = 558
        Me.Label30.Text = "Cascade Control Loops  might be connected to a SP sender on the Profile Block" + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + " (only regular Control Loo" +
            "ps can be detected)"
        '
        'ChamberLbl
        '
        Me.ChamberLbl.AutoSize = True
        Me.ChamberLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChamberLbl.Location = New System.Drawing.Point(529, 52)
        Me.ChamberLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ChamberLbl.Name = "ChamberLbl"
        Me.ChamberLbl.Size = New System.Drawing.Size(194, 32)
        Me.ChamberLbl.TabIndex = 557
        Me.ChamberLbl.Text = "For Quick Setup Select" + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + " Chamber/Furnace Manufacturer:"
        Me.ChamberLbl.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ChamberLstBx
        '
        Me.ChamberLstBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChamberLstBx.FormattingEnabled = True
        Me.ChamberLstBx.Items.AddRange(New Object() {"Default", "TPS-Tenney", "TPS-Blue M", "Russells Technical Products", "TestEquity", "Weiss Technik- CSZ"})
        Me.ChamberLstBx.Location = New System.Drawing.Point(535, 88)
        Me.ChamberLstBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ChamberLstBx.Name = "ChamberLstBx"
        Me.ChamberLstBx.Size = New System.Drawing.Size(193, 84)
        Me.ChamberLstBx.TabIndex = 556
        '
        'PVGpBx
        '
        Me.PVGpBx.Controls.Add(Me.Label25)
        Me.PVGpBx.Controls.Add(Me.Label24)
        Me.PVGpBx.Controls.Add(Me.Label23)
        Me.PVGpBx.Controls.Add(Me.Label22)
        Me.PVGpBx.Controls.Add(Me.Label21)
        Me.PVGpBx.Controls.Add(Me.Label20)
        Me.PVGpBx.Controls.Add(Me.PVInputLbl1)
        Me.PVGpBx.Controls.Add(Me.Label19)
        Me.PVGpBx.Controls.Add(Me.PVInputLbl2)
        Me.PVGpBx.Controls.Add(Me.Label18)
        Me.PVGpBx.Controls.Add(Me.PVInputLbl3)
        Me.PVGpBx.Controls.Add(Me.PVUnitsLbl4)
        Me.PVGpBx.Controls.Add(Me.PVInputLbl4)
        Me.PVGpBx.Controls.Add(Me.PVUnitsLbl3)
        Me.PVGpBx.Controls.Add(Me.PVSourceLbl1)
        Me.PVGpBx.Controls.Add(Me.PVUnitsLbl2)
        Me.PVGpBx.Controls.Add(Me.PVSourceLbl2)
        Me.PVGpBx.Controls.Add(Me.PVUnitsLbl1)
        Me.PVGpBx.Controls.Add(Me.PVSourceLbl3)
        Me.PVGpBx.Controls.Add(Me.PVSourceLbl4)
        Me.PVGpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVGpBx.Location = New System.Drawing.Point(548, 332)
        Me.PVGpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PVGpBx.Name = "PVGpBx"
        Me.PVGpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.PVGpBx.Size = New System.Drawing.Size(373, 130)
        Me.PVGpBx.TabIndex = 555
        Me.PVGpBx.TabStop = False
        Me.PVGpBx.Text = "Profile Block PV Input Information"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(18, 98)
        Me.Label25.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(42, 21)
        Me.Label25.TabIndex = 520
        Me.Label25.Text = "PV 4"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(18, 80)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(42, 21)
        Me.Label24.TabIndex = 519
        Me.Label24.Text = "PV 3"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(18, 58)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 21)
        Me.Label23.TabIndex = 518
        Me.Label23.Text = "PV 2"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(18, 38)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 21)
        Me.Label22.TabIndex = 517
        Me.Label22.Text = "PV 1"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(5, 22)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 16)
        Me.Label21.TabIndex = 516
        Me.Label21.Text = "PV Number"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(181, 22)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 16)
        Me.Label20.TabIndex = 515
        Me.Label20.Text = "PV Input Type"
        '
        'PVInputLbl1
        '
        Me.PVInputLbl1.AutoSize = True
        Me.PVInputLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVInputLbl1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVInputLbl1.Location = New System.Drawing.Point(190, 38)
        Me.PVInputLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVInputLbl1.Name = "PVInputLbl1"
        Me.PVInputLbl1.Size = New System.Drawing.Size(76, 21)
        Me.PVInputLbl1.TabIndex = 501
        Me.PVInputLbl1.Text = "PV1 Input"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(306, 21)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(55, 16)
        Me.Label19.TabIndex = 514
        Me.Label19.Text = "PV Units"
        '
        'PVInputLbl2
        '
        Me.PVInputLbl2.AutoSize = True
        Me.PVInputLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVInputLbl2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVInputLbl2.Location = New System.Drawing.Point(190, 58)
        Me.PVInputLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVInputLbl2.Name = "PVInputLbl2"
        Me.PVInputLbl2.Size = New System.Drawing.Size(79, 21)
        Me.PVInputLbl2.TabIndex = 502
        Me.PVInputLbl2.Text = "PV2 Input"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(90, 22)
        Me.Label18.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(64, 16)
        Me.Label18.TabIndex = 513
        Me.Label18.Text = "PV Source"
        '
        'PVInputLbl3
        '
        Me.PVInputLbl3.AutoSize = True
        Me.PVInputLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVInputLbl3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVInputLbl3.Location = New System.Drawing.Point(190, 80)
        Me.PVInputLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVInputLbl3.Name = "PVInputLbl3"
        Me.PVInputLbl3.Size = New System.Drawing.Size(79, 21)
        Me.PVInputLbl3.TabIndex = 503
        Me.PVInputLbl3.Text = "PV3 Input"
        '
        'PVUnitsLbl4
        '
        Me.PVUnitsLbl4.AutoSize = True
        Me.PVUnitsLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVUnitsLbl4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVUnitsLbl4.Location = New System.Drawing.Point(316, 98)
        Me.PVUnitsLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVUnitsLbl4.Name = "PVUnitsLbl4"
        Me.PVUnitsLbl4.Size = New System.Drawing.Size(47, 21)
        Me.PVUnitsLbl4.TabIndex = 512
        Me.PVUnitsLbl4.Text = "Units"
        '
        'PVInputLbl4
        '
        Me.PVInputLbl4.AutoSize = True
        Me.PVInputLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVInputLbl4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVInputLbl4.Location = New System.Drawing.Point(190, 98)
        Me.PVInputLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVInputLbl4.Name = "PVInputLbl4"
        Me.PVInputLbl4.Size = New System.Drawing.Size(79, 21)
        Me.PVInputLbl4.TabIndex = 504
        Me.PVInputLbl4.Text = "PV4 Input"
        '
        'PVUnitsLbl3
        '
        Me.PVUnitsLbl3.AutoSize = True
        Me.PVUnitsLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVUnitsLbl3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVUnitsLbl3.Location = New System.Drawing.Point(316, 80)
        Me.PVUnitsLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVUnitsLbl3.Name = "PVUnitsLbl3"
        Me.PVUnitsLbl3.Size = New System.Drawing.Size(47, 21)
        Me.PVUnitsLbl3.TabIndex = 511
        Me.PVUnitsLbl3.Text = "Units"
        '
        'PVSourceLbl1
        '
        Me.PVSourceLbl1.AutoSize = True
        Me.PVSourceLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVSourceLbl1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVSourceLbl1.Location = New System.Drawing.Point(78, 38)
        Me.PVSourceLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVSourceLbl1.Name = "PVSourceLbl1"
        Me.PVSourceLbl1.Size = New System.Drawing.Size(88, 21)
        Me.PVSourceLbl1.TabIndex = 505
        Me.PVSourceLbl1.Text = "PV1 Source"
        '
        'PVUnitsLbl2
        '
        Me.PVUnitsLbl2.AutoSize = True
        Me.PVUnitsLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVUnitsLbl2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVUnitsLbl2.Location = New System.Drawing.Point(316, 58)
        Me.PVUnitsLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVUnitsLbl2.Name = "PVUnitsLbl2"
        Me.PVUnitsLbl2.Size = New System.Drawing.Size(47, 21)
        Me.PVUnitsLbl2.TabIndex = 510
        Me.PVUnitsLbl2.Text = "Units"
        '
        'PVSourceLbl2
        '
        Me.PVSourceLbl2.AutoSize = True
        Me.PVSourceLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVSourceLbl2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVSourceLbl2.Location = New System.Drawing.Point(78, 58)
        Me.PVSourceLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVSourceLbl2.Name = "PVSourceLbl2"
        Me.PVSourceLbl2.Size = New System.Drawing.Size(91, 21)
        Me.PVSourceLbl2.TabIndex = 506
        Me.PVSourceLbl2.Text = "PV2 Source"
        '
        'PVUnitsLbl1
        '
        Me.PVUnitsLbl1.AutoSize = True
        Me.PVUnitsLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVUnitsLbl1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVUnitsLbl1.Location = New System.Drawing.Point(316, 38)
        Me.PVUnitsLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVUnitsLbl1.Name = "PVUnitsLbl1"
        Me.PVUnitsLbl1.Size = New System.Drawing.Size(47, 21)
        Me.PVUnitsLbl1.TabIndex = 509
        Me.PVUnitsLbl1.Text = "Units"
        '
        'PVSourceLbl3
        '
        Me.PVSourceLbl3.AutoSize = True
        Me.PVSourceLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVSourceLbl3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVSourceLbl3.Location = New System.Drawing.Point(78, 80)
        Me.PVSourceLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVSourceLbl3.Name = "PVSourceLbl3"
        Me.PVSourceLbl3.Size = New System.Drawing.Size(91, 21)
        Me.PVSourceLbl3.TabIndex = 507
        Me.PVSourceLbl3.Text = "PV3 Source"
        '
        'PVSourceLbl4
        '
        Me.PVSourceLbl4.AutoSize = True
        Me.PVSourceLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVSourceLbl4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PVSourceLbl4.Location = New System.Drawing.Point(78, 98)
        Me.PVSourceLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVSourceLbl4.Name = "PVSourceLbl4"
        Me.PVSourceLbl4.Size = New System.Drawing.Size(91, 21)
        Me.PVSourceLbl4.TabIndex = 508
        Me.PVSourceLbl4.Text = "PV4 Source"
        '
        'SPLbl4
        '
        Me.SPLbl4.AutoSize = True
        Me.SPLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl4.Location = New System.Drawing.Point(318, 407)
        Me.SPLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLbl4.Name = "SPLbl4"
        Me.SPLbl4.Size = New System.Drawing.Size(196, 32)
        Me.SPLbl4.TabIndex = 554
        Me.SPLbl4.Text = "Control Loop is not " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "connected to SP4  of Profile block"
        '
        'SPLbl3
        '
        Me.SPLbl3.AutoSize = True
        Me.SPLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl3.Location = New System.Drawing.Point(314, 342)
        Me.SPLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLbl3.Name = "SPLbl3"
        Me.SPLbl3.Size = New System.Drawing.Size(193, 32)
        Me.SPLbl3.TabIndex = 553
        Me.SPLbl3.Text = "Control Loop is not" + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "connected to SP3 of Profile block"
        '
        'SPLbl2
        '
        Me.SPLbl2.AutoSize = True
        Me.SPLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl2.Location = New System.Drawing.Point(318, 241)
        Me.SPLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLbl2.Name = "SPLbl2"
        Me.SPLbl2.Size = New System.Drawing.Size(193, 32)
        Me.SPLbl2.TabIndex = 552
        Me.SPLbl2.Text = "Control Loop is not" + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "connected to SP2 of Profile block"
        '
        'SPLbl1
        '
        Me.SPLbl1.AutoSize = True
        Me.SPLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SPLbl1.Location = New System.Drawing.Point(314, 136)
        Me.SPLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.SPLbl1.Name = "SPLbl1"
        Me.SPLbl1.Size = New System.Drawing.Size(191, 32)
        Me.SPLbl1.TabIndex = 551
        Me.SPLbl1.Text = "Control Loop is not " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "connected to SP1 of Profile block"
        '
        'ProfileCkBx
        '
        Me.ProfileCkBx.AutoSize = True
        Me.ProfileCkBx.Checked = True
        Me.ProfileCkBx.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ProfileCkBx.Location = New System.Drawing.Point(774, 32)
        Me.ProfileCkBx.Name = "ProfileCkBx"
        Me.ProfileCkBx.Size = New System.Drawing.Size(162, 56)
        Me.ProfileCkBx.TabIndex = 550
        Me.ProfileCkBx.Text = "Profiles Used in " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "WELVIMEX Controller"
        Me.ProfileCkBx.UseVisualStyleBackColor = True
        '
        'LoopLbl1
        '
        Me.LoopLbl1.AutoSize = True
        Me.LoopLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopLbl1.Location = New System.Drawing.Point(19, 120)
        Me.LoopLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LoopLbl1.Name = "LoopLbl1"
        Me.LoopLbl1.Size = New System.Drawing.Size(88, 16)
        Me.LoopLbl1.TabIndex = 549
        Me.LoopLbl1.Text = "Control Loop 1"
        '
        'LoopLbl2
        '
        Me.LoopLbl2.AutoSize = True
        Me.LoopLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopLbl2.Location = New System.Drawing.Point(19, 223)
        Me.LoopLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LoopLbl2.Name = "LoopLbl2"
        Me.LoopLbl2.Size = New System.Drawing.Size(90, 16)
        Me.LoopLbl2.TabIndex = 548
        Me.LoopLbl2.Text = "Control Loop 2"
        '
        'LoopLbl3
        '
        Me.LoopLbl3.AutoSize = True
        Me.LoopLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopLbl3.Location = New System.Drawing.Point(19, 326)
        Me.LoopLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LoopLbl3.Name = "LoopLbl3"
        Me.LoopLbl3.Size = New System.Drawing.Size(90, 16)
        Me.LoopLbl3.TabIndex = 547
        Me.LoopLbl3.Text = "Control Loop 3"
        '
        'LoopLbl4
        '
        Me.LoopLbl4.AutoSize = True
        Me.LoopLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoopLbl4.Location = New System.Drawing.Point(19, 392)
        Me.LoopLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LoopLbl4.Name = "LoopLbl4"
        Me.LoopLbl4.Size = New System.Drawing.Size(90, 16)
        Me.LoopLbl4.TabIndex = 546
        Me.LoopLbl4.Text = "Control Loop 4"
        '
        'CLPNamesLbl
        '
        Me.CLPNamesLbl.AutoEllipsis = True
        Me.CLPNamesLbl.AutoSize = True
        Me.CLPNamesLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CLPNamesLbl.ForeColor = System.Drawing.Color.Navy
        Me.CLPNamesLbl.Location = New System.Drawing.Point(41, 40)
        Me.CLPNamesLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CLPNamesLbl.Name = "CLPNamesLbl"
        Me.CLPNamesLbl.Size = New System.Drawing.Size(73, 63)
        Me.CLPNamesLbl.TabIndex = 545
        Me.CLPNamesLbl.Text = "Control " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "Loop" + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "Names" +
            ""
        Me.CLPNamesLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(218, 40)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 63)
        Me.Label2.TabIndex = 544
        Me.Label2.Text = "Control " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "Loop " + Global.Microsoft.VisualBasic.ChrW(13) + Global.Microsoft.VisualBasic.ChrW(10) + "Used"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InnerTxBx2
        '
        Me.InnerTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerTxBx2.Location = New System.Drawing.Point(19, 277)
        Me.InnerTxBx2.MaxLength = 12
        Me.InnerTxBx2.Name = "InnerTxBx2"
        Me.InnerTxBx2.Size = New System.Drawing.Size(128, 29)
        Me.InnerTxBx2.TabIndex = 543
        Me.InnerTxBx2.Text = "Inner Loop 2"
        '
        'InnerTxBx1
        '
        Me.InnerTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InnerTxBx1.Location = New System.Drawing.Point(19, 175)
        Me.InnerTxBx1.MaxLength = 12
        Me.InnerTxBx1.Name = "InnerTxBx1"
        Me.InnerTxBx1.Size = New System.Drawing.Size(128, 29)
        Me.InnerTxBx1.TabIndex = 542
        Me.InnerTxBx1.Text = "Inner Loop 1"
        '
        'LPBtn4
        '
        Me.LPBtn4.Location = New System.Drawing.Point(221, 403)
        Me.LPBtn4.Name = "LPBtn4"
        Me.LPBtn4.Size = New System.Drawing.Size(70, 43)
        Me.LPBtn4.TabIndex = 541
        Me.LPBtn4.Text = "YES"
        Me.LPBtn4.UseVisualStyleBackColor = True
        '
        'CntrlTxBx4
        '
        Me.CntrlTxBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlTxBx4.Location = New System.Drawing.Point(19, 412)
        Me.CntrlTxBx4.MaxLength = 12
        Me.CntrlTxBx4.Name = "CntrlTxBx4"
        Me.CntrlTxBx4.Size = New System.Drawing.Size(128, 29)
        Me.CntrlTxBx4.TabIndex = 540
        Me.CntrlTxBx4.Text = "Loop 4"
        '
        'LPBtn3
        '
        Me.LPBtn3.Location = New System.Drawing.Point(221, 338)
        Me.LPBtn3.Name = "LPBtn3"
        Me.LPBtn3.Size = New System.Drawing.Size(70, 43)
        Me.LPBtn3.TabIndex = 539
        Me.LPBtn3.Text = "YES"
        Me.LPBtn3.UseVisualStyleBackColor = True
        '
        'LPBtn2
        '
        Me.LPBtn2.Location = New System.Drawing.Point(221, 234)
        Me.LPBtn2.Name = "LPBtn2"
        Me.LPBtn2.Size = New System.Drawing.Size(70, 43)
        Me.LPBtn2.TabIndex = 538
        Me.LPBtn2.Text = "YES"
        Me.LPBtn2.UseVisualStyleBackColor = True
        '
        'LPBtn1
        '
        Me.LPBtn1.Location = New System.Drawing.Point(221, 132)
        Me.LPBtn1.Name = "LPBtn1"
        Me.LPBtn1.Size = New System.Drawing.Size(70, 43)
        Me.LPBtn1.TabIndex = 537
        Me.LPBtn1.Text = "YES"
        Me.LPBtn1.UseVisualStyleBackColor = True
        '
        'WELVIMEXPartNumLbl
        '
        Me.WELVIMEXPartNumLbl.AutoSize = True
        Me.WELVIMEXPartNumLbl.Location = New System.Drawing.Point(18, 7)
        Me.WELVIMEXPartNumLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.WELVIMEXPartNumLbl.Name = "WELVIMEXPartNumLbl"
        Me.WELVIMEXPartNumLbl.Size = New System.Drawing.Size(184, 26)
        Me.WELVIMEXPartNumLbl.TabIndex = 536
        Me.WELVIMEXPartNumLbl.Text = "F4TXXXXXXXXXXXXX"
        '
        'CntrlTxBx3
        '
        Me.CntrlTxBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlTxBx3.Location = New System.Drawing.Point(19, 347)
        Me.CntrlTxBx3.MaxLength = 12
        Me.CntrlTxBx3.Name = "CntrlTxBx3"
        Me.CntrlTxBx3.Size = New System.Drawing.Size(128, 29)
        Me.CntrlTxBx3.TabIndex = 535
        Me.CntrlTxBx3.Text = "Loop 3"
        '
        'CntrlTxBx2
        '
        Me.CntrlTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlTxBx2.Location = New System.Drawing.Point(19, 243)
        Me.CntrlTxBx2.MaxLength = 12
        Me.CntrlTxBx2.Name = "CntrlTxBx2"
        Me.CntrlTxBx2.Size = New System.Drawing.Size(128, 29)
        Me.CntrlTxBx2.TabIndex = 534
        Me.CntrlTxBx2.Text = "Outer Loop 2"
        '
        'CntrlTxBx1
        '
        Me.CntrlTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlTxBx1.Location = New System.Drawing.Point(19, 141)
        Me.CntrlTxBx1.MaxLength = 12
        Me.CntrlTxBx1.Name = "CntrlTxBx1"
        Me.CntrlTxBx1.Size = New System.Drawing.Size(128, 29)
        Me.CntrlTxBx1.TabIndex = 533
        Me.CntrlTxBx1.Text = "Outer Loop 1"
        '
        'VariablesPage
        '
        Me.VariablesPage.Controls.Add(Me.Label9)
        Me.VariablesPage.Controls.Add(Me.Label10)
        Me.VariablesPage.Controls.Add(Me.Var16Type)
        Me.VariablesPage.Controls.Add(Me.VarButton16)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx16)
        Me.VariablesPage.Controls.Add(Me.VarText16)
        Me.VariablesPage.Controls.Add(Me.Var15Type)
        Me.VariablesPage.Controls.Add(Me.VarButton15)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx15)
        Me.VariablesPage.Controls.Add(Me.VarText15)
        Me.VariablesPage.Controls.Add(Me.Var14Type)
        Me.VariablesPage.Controls.Add(Me.VarButton14)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx14)
        Me.VariablesPage.Controls.Add(Me.VarText14)
        Me.VariablesPage.Controls.Add(Me.Var13Type)
        Me.VariablesPage.Controls.Add(Me.VarButton13)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx13)
        Me.VariablesPage.Controls.Add(Me.VarText13)
        Me.VariablesPage.Controls.Add(Me.Var12Type)
        Me.VariablesPage.Controls.Add(Me.VarButton12)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx12)
        Me.VariablesPage.Controls.Add(Me.VarText12)
        Me.VariablesPage.Controls.Add(Me.Var11Type)
        Me.VariablesPage.Controls.Add(Me.VarButton11)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx11)
        Me.VariablesPage.Controls.Add(Me.VarText11)
        Me.VariablesPage.Controls.Add(Me.Var10Type)
        Me.VariablesPage.Controls.Add(Me.VarButton10)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx10)
        Me.VariablesPage.Controls.Add(Me.VarText10)
        Me.VariablesPage.Controls.Add(Me.Var9Type)
        Me.VariablesPage.Controls.Add(Me.VarButton9)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx9)
        Me.VariablesPage.Controls.Add(Me.VarText9)
        Me.VariablesPage.Controls.Add(Me.Var8Type)
        Me.VariablesPage.Controls.Add(Me.VarButton8)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx8)
        Me.VariablesPage.Controls.Add(Me.VarText8)
        Me.VariablesPage.Controls.Add(Me.Var7Type)
        Me.VariablesPage.Controls.Add(Me.VarButton7)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx7)
        Me.VariablesPage.Controls.Add(Me.VarText7)
        Me.VariablesPage.Controls.Add(Me.Var6Type)
        Me.VariablesPage.Controls.Add(Me.VarButton6)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx6)
        Me.VariablesPage.Controls.Add(Me.VarText6)
        Me.VariablesPage.Controls.Add(Me.Var5Type)
        Me.VariablesPage.Controls.Add(Me.VarButton5)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx5)
        Me.VariablesPage.Controls.Add(Me.VarText5)
        Me.VariablesPage.Controls.Add(Me.Var4Type)
        Me.VariablesPage.Controls.Add(Me.VarButton4)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx4)
        Me.VariablesPage.Controls.Add(Me.VarText4)
        Me.VariablesPage.Controls.Add(Me.Var3Type)
        Me.VariablesPage.Controls.Add(Me.VarButton3)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx3)
        Me.VariablesPage.Controls.Add(Me.VarText3)
        Me.VariablesPage.Controls.Add(Me.Var2Type)
        Me.VariablesPage.Controls.Add(Me.VarButton2)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx2)
        Me.VariablesPage.Controls.Add(Me.VarText2)
        Me.VariablesPage.Controls.Add(Me.TypeLbl)
        Me.VariablesPage.Controls.Add(Me.VarName)
        Me.VariablesPage.Controls.Add(Me.Var1Type)
        Me.VariablesPage.Controls.Add(Me.VarButton1)
        Me.VariablesPage.Controls.Add(Me.ReadOnlyCkBx1)
        Me.VariablesPage.Controls.Add(Me.VarText1)
        Me.VariablesPage.Controls.Add(Me.Label12)
        Me.VariablesPage.Location = New System.Drawing.Point(4, 35)
        Me.VariablesPage.Margin = New System.Windows.Forms.Padding(2)
        Me.VariablesPage.Name = "VariablesPage"
        Me.VariablesPage.Size = New System.Drawing.Size(954, 466)
        Me.VariablesPage.TabIndex = 7
        Me.VariablesPage.Text = "Variables"
        Me.VariablesPage.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Navy
        Me.Label9.Location = New System.Drawing.Point(665, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 28)
        Me.Label9.TabIndex = 385
        Me.Label9.Text = "Type:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Navy
        Me.Label10.Location = New System.Drawing.Point(543, 19)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(74, 28)
        Me.Label10.TabIndex = 384
        Me.Label10.Text = "Name:"
        '
        'Var16Type
        '
        Me.Var16Type.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Var16Type.FormattingEnabled = True
        Me.Var16Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Me.Var16Type.Location = New System.Drawing.Point(660, 421)
        Me.Var16Type.Name = "Var16Type"
        Me.Var16Type.Size = New System.Drawing.Size(94, 24)
        Me.Var16Type.TabIndex = 383
        '
        'VarButton16
        '
        Me.VarButton16.AutoSize = True
        Me.VarButton16.Checked = True
        Me.VarButton16.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VarButton16.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarButton16.Location = New System.Drawing.Point(768, 423)
        Me.VarButton16.Margin = New System.Windows.Forms.Padding(2)
        Me.VarButton16.Name = "VarButton16"
        Me.VarButton16.Size = New System.Drawing.Size(61, 20)
        Me.VarButton16.TabIndex = 382
        Me.VarButton16.Text = "Enable"
        Me.VarButton16.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx16
        '
        Me.ReadOnlyCkBx16.AutoSize = True
        Me.ReadOnlyCkBx16.Checked = True
        Me.ReadOnlyCkBx16.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadOnlyCkBx16.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadOnlyCkBx16.Location = New System.Drawing.Point(843, 423)
        Me.ReadOnlyCkBx16.Margin = New System.Windows.Forms.Padding(2)
        Me.ReadOnlyCkBx16.Name = "ReadOnlyCkBx16"
        Me.ReadOnlyCkBx16.Size = New System.Drawing.Size(80, 20)
        Me.ReadOnlyCkBx16.TabIndex = 381
        Me.ReadOnlyCkBx16.Text = "Read Only"
        Me.ReadOnlyCkBx16.UseVisualStyleBackColor = True
        '
        'VarText16
        '
        Me.VarText16.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarText16.Location = New System.Drawing.Point(538, 417)
        Me.VarText16.MaxLength = 15
        Me.VarText16.Multiline = True
        Me.VarText16.Name = "VarText16"
        Me.VarText16.Size = New System.Drawing.Size(113, 29)
        Me.VarText16.TabIndex = 380
        Me.VarText16.Text = "Variable 16"
        Me.VarText16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Var15Type
        '
        Me.Var15Type.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Var15Type.FormattingEnabled = True
        Me.Var15Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Me.Var15Type.Location = New System.Drawing.Point(660, 365)
        Me.Var15Type.Name = "Var15Type"
        Me.Var15Type.Size = New System.Drawing.Size(94, 24)
        Me.Var15Type.TabIndex = 379
        '
        'VarButton15
        '
        Me.VarButton15.AutoSize = True
        Me.VarButton15.Checked = True
        Me.VarButton15.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VarButton15.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarButton15.Location = New System.Drawing.Point(768, 367)
        Me.VarButton15.Margin = New System.Windows.Forms.Padding(2)
        Me.VarButton15.Name = "VarButton15"
        Me.VarButton15.Size = New System.Drawing.Size(61, 20)
        Me.VarButton15.TabIndex = 378
        Me.VarButton15.Text = "Enable"
        Me.VarButton15.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx15
        '
        Me.ReadOnlyCkBx15.AutoSize = True
        Me.ReadOnlyCkBx15.Checked = True
        Me.ReadOnlyCkBx15.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadOnlyCkBx15.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadOnlyCkBx15.Location = New System.Drawing.Point(843, 367)
        Me.ReadOnlyCkBx15.Margin = New System.Windows.Forms.Padding(2)
        Me.ReadOnlyCkBx15.Name = "ReadOnlyCkBx15"
        Me.ReadOnlyCkBx15.Size = New System.Drawing.Size(80, 20)
        Me.ReadOnlyCkBx15.TabIndex = 377
        Me.ReadOnlyCkBx15.Text = "Read Only"
        Me.ReadOnlyCkBx15.UseVisualStyleBackColor = True
        '
        'VarText15
        '
        Me.VarText15.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarText15.Location = New System.Drawing.Point(538, 365)
        Me.VarText15.MaxLength = 15
        Me.VarText15.Multiline = True
        Me.VarText15.Name = "VarText15"
        Me.VarText15.Size = New System.Drawing.Size(113, 29)
        Me.VarText15.TabIndex = 376
        Me.VarText15.Text = "Variable 15"
        Me.VarText15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Var14Type
        '
        Me.Var14Type.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Var14Type.FormattingEnabled = True
        Me.Var14Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Me.Var14Type.Location = New System.Drawing.Point(660, 313)
        Me.Var14Type.Name = "Var14Type"
        Me.Var14Type.Size = New System.Drawing.Size(94, 24)
        Me.Var14Type.TabIndex = 375
        '
        'VarButton14
        '
        Me.VarButton14.AutoSize = True
        Me.VarButton14.Checked = True
        Me.VarButton14.CheckState = System.Windows.Forms.CheckState.Checked
        Me.VarButton14.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarButton14.Location = New System.Drawing.Point(768, 315)
        Me.VarButton14.Margin = New System.Windows.Forms.Padding(2)
        Me.VarButton14.Name = "VarButton14"
        Me.VarButton14.Size = New System.Drawing.Size(61, 20)
        Me.VarButton14.TabIndex = 374
        Me.VarButton14.Text = "Enable"
        Me.VarButton14.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx14
        '
        Me.ReadOnlyCkBx14.AutoSize = True
        Me.ReadOnlyCkBx14.Checked = True
        Me.ReadOnlyCkBx14.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ReadOnlyCkBx14.Font = New System.Drawing.Font("Segoe UI Variable Display Semib", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReadOnlyCkBx14.Location = New System.Drawing.Point(843, 315)
        Me.ReadOnlyCkBx14.Margin = New System.Windows.Forms.Padding(2)
        Me.ReadOnlyCkBx14.Name = "ReadOnlyCkBx14"
        Me.ReadOnlyCkBx14.Size = New System.Drawing.Size(80, 20)
        Me.ReadOnlyCkBx14.TabIndex = 373
        Me.ReadOnlyCkBx14.Text = "Read Only"
        Me.ReadOnlyCkBx14.UseVisualStyleBackColor = True
        '
        'VarText14
        '
        Me.VarText14.Font = New System.Drawing.Font("Segoe UI Variable Text Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarText14.Location = New System.Drawing.Point(538, 313)
        Me.VarText14.MaxLength = 15
        Me.VarText14.Multiline = True
        Me.VarText14.Name = "VarText14"
        Me.VarText14.Size = New System.Drawing.Size(113, 29)
        Me.VarText14.TabIndex = 372
        Me.VarText14.Text = "Variable 14"
        Me.VarText14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
    End Sub

#End Region
End Class
