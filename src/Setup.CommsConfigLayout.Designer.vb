Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        Me.SlotCkBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotCkBx21.Location = New System.Drawing.Point(231, 185)
        Me.SlotCkBx21.Margin = New System.Windows.Forms.Padding(2)
        Me.SlotCkBx21.Name = "SlotCkBx21"
        Me.SlotCkBx21.Size = New System.Drawing.Size(78, 30)
        Me.SlotCkBx21.TabIndex = 564
        Me.SlotCkBx21.Text = "Slot 2"
        Me.SlotCkBx21.UseVisualStyleBackColor = True
        Me.SlotCkBx14.AutoSize = True
        Me.SlotCkBx14.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotCkBx14.Location = New System.Drawing.Point(231, 152)
        Me.SlotCkBx14.Margin = New System.Windows.Forms.Padding(2)
        Me.SlotCkBx14.Name = "SlotCkBx14"
        Me.SlotCkBx14.Size = New System.Drawing.Size(75, 30)
        Me.SlotCkBx14.TabIndex = 563
        Me.SlotCkBx14.Text = "Slot 1"
        Me.SlotCkBx14.UseVisualStyleBackColor = True
        Me.SlotCkBx13.AutoSize = True
        Me.SlotCkBx13.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotCkBx13.Location = New System.Drawing.Point(231, 119)
        Me.SlotCkBx13.Margin = New System.Windows.Forms.Padding(2)
        Me.SlotCkBx13.Name = "SlotCkBx13"
        Me.SlotCkBx13.Size = New System.Drawing.Size(75, 30)
        Me.SlotCkBx13.TabIndex = 562
        Me.SlotCkBx13.Text = "Slot 1"
        Me.SlotCkBx13.UseVisualStyleBackColor = True
        Me.SlotCkBx12.AutoSize = True
        Me.SlotCkBx12.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotCkBx12.Location = New System.Drawing.Point(231, 86)
        Me.SlotCkBx12.Margin = New System.Windows.Forms.Padding(2)
        Me.SlotCkBx12.Name = "SlotCkBx12"
        Me.SlotCkBx12.Size = New System.Drawing.Size(75, 30)
        Me.SlotCkBx12.TabIndex = 561
        Me.SlotCkBx12.Text = "Slot 1"
        Me.SlotCkBx12.UseVisualStyleBackColor = True
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(207, 5)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(551, 26)
        Me.Label29.TabIndex = 560
        Me.Label29.Text = " Enable or Disable Analog Inputs for Monitoring and Data Logging"
        Me.SlotCkBx11.AutoSize = True
        Me.SlotCkBx11.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SlotCkBx11.Location = New System.Drawing.Point(231, 57)
        Me.SlotCkBx11.Margin = New System.Windows.Forms.Padding(2)
        Me.SlotCkBx11.Name = "SlotCkBx11"
        Me.SlotCkBx11.Size = New System.Drawing.Size(75, 30)
        Me.SlotCkBx11.TabIndex = 559
        Me.SlotCkBx11.Text = "Slot 1"
        Me.SlotCkBx11.UseVisualStyleBackColor = True
        Me.IPAddrLbl.AutoSize = True
        Me.IPAddrLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddrLbl.Location = New System.Drawing.Point(645, 541)
        Me.IPAddrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPAddrLbl.Name = "IPAddrLbl"
        Me.IPAddrLbl.Size = New System.Drawing.Size(250, 26)
        Me.IPAddrLbl.TabIndex = 324
        Me.IPAddrLbl.Text = "IP Address: xxx.xxx.xxx.xxx"
        Me.IPAddrLbl.Visible = False
        Me.SetupTab.Controls.Add(Me.Comms)
        Me.SetupTab.Controls.Add(Me.ConfigPage)
        Me.SetupTab.Controls.Add(Me.AnalogInPage)
        Me.SetupTab.Controls.Add(Me.EventsPage)
        Me.SetupTab.Controls.Add(Me.VariablesPage)
        Me.SetupTab.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetupTab.Location = New System.Drawing.Point(3, 0)
        Me.SetupTab.Name = "SetupTab"
        Me.SetupTab.Padding = New System.Drawing.Point(12, 3)
        Me.SetupTab.SelectedIndex = 0
        Me.SetupTab.Size = New System.Drawing.Size(962, 505)
        Me.SetupTab.TabIndex = 198
        Me.Comms.Controls.Add(Me.ComLbl)
        Me.Comms.Controls.Add(Me.SerialBtn)
        Me.Comms.Controls.Add(Me.IPNoteLblF)
        Me.Comms.Controls.Add(Me.Label16)
        Me.Comms.Controls.Add(Me.InfoLbl1)
        Me.Comms.Controls.Add(Me.IPLabelGrpBx)
        Me.Comms.Controls.Add(Me.WELVIMEXInfoLbl)
        Me.Comms.Controls.Add(Me.ScanProgressBar)
        Me.Comms.Controls.Add(Me.Label1)
        Me.Comms.Controls.Add(Me.IPAddressLstBx)
        Me.Comms.Controls.Add(Me.ConnectLbl)
        Me.Comms.Controls.Add(Me.OrLbl)
        Me.Comms.Controls.Add(Me.ThumbsUpPxBx)
        Me.Comms.Controls.Add(Me.ScanLbl1)
        Me.Comms.Controls.Add(Me.IpInfoLbl)
        Me.Comms.Controls.Add(Me.ModbusRTUCkBx)
        Me.Comms.Controls.Add(Me.CommsTitle)
        Me.Comms.Controls.Add(Me.BaudRateCmboBx)
        Me.Comms.Controls.Add(Me.SerialTitleLbl)
        Me.Comms.Controls.Add(Me.PCComLbl)
        Me.Comms.Controls.Add(Me.PortCmboBx)
        Me.Comms.Controls.Add(Me.BaudRateLbl)
        Me.Comms.Controls.Add(Me.NetworkAddrBtn)
        Me.Comms.Controls.Add(Me.NetworkAddr)
        Me.Comms.Controls.Add(Me.InfoLbl)
        Me.Comms.Controls.Add(Me.IPaddressBtn)
        Me.Comms.Controls.Add(Me.IPLabel0)
        Me.Comms.Controls.Add(Me.IPLabel)
        Me.Comms.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Comms.Location = New System.Drawing.Point(4, 35)
        Me.Comms.Name = "Comms"
        Me.Comms.Size = New System.Drawing.Size(954, 466)
        Me.Comms.TabIndex = 5
        Me.Comms.Text = "Communications"
        Me.Comms.UseVisualStyleBackColor = True
        Me.ComLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComLbl.ForeColor = System.Drawing.Color.Navy
        Me.ComLbl.Location = New System.Drawing.Point(245, 260)
        Me.ComLbl.Name = "ComLbl"
        Me.ComLbl.Size = New System.Drawing.Size(184, 25)
        Me.ComLbl.TabIndex = 320
        Me.ComLbl.Text = "PC COM Port:"
        Me.ComLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ComLbl.Visible = False
        Me.SerialBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialBtn.Location = New System.Drawing.Point(438, 395)
        Me.SerialBtn.Name = "SerialBtn"
        Me.SerialBtn.Size = New System.Drawing.Size(202, 62)
        Me.SerialBtn.TabIndex = 319
        Me.SerialBtn.Text = "Check Serial" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Communications"
        Me.SerialBtn.UseVisualStyleBackColor = True
        Me.SerialBtn.Visible = False
        Me.IPNoteLblF.AutoSize = True
        Me.IPNoteLblF.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPNoteLblF.Location = New System.Drawing.Point(14, 19)
        Me.IPNoteLblF.Name = "IPNoteLblF"
        Me.IPNoteLblF.Size = New System.Drawing.Size(115, 64)
        Me.IPNoteLblF.TabIndex = 317
        Me.IPNoteLblF.Text = "list of IP Addresses" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From Network" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adapters Installed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on" &
    " this PC:"
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Info
        Me.Label16.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(7, 345)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(228, 112)
        Me.Label16.TabIndex = 316
        Me.Label16.Text = resources.GetString("Label16.Text")
        Me.InfoLbl1.AutoSize = True
        Me.InfoLbl1.BackColor = System.Drawing.SystemColors.Info
        Me.InfoLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl1.Location = New System.Drawing.Point(7, 238)
        Me.InfoLbl1.Name = "InfoLbl1"
        Me.InfoLbl1.Size = New System.Drawing.Size(184, 96)
        Me.InfoLbl1.TabIndex = 315
        Me.InfoLbl1.Text = "Important: Make sure that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "one of the IP Addresses in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the Box " &
    "above is ""Green"" which" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "means it is on the same subnet " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as the WELVIMEX" &
    " IP Address to work " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "properly."
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl6F)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl5F)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl4F)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl3F)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl2F)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl1F)
        Me.IPLabelGrpBx.Location = New System.Drawing.Point(10, 78)
        Me.IPLabelGrpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Name = "IPLabelGrpBx"
        Me.IPLabelGrpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Size = New System.Drawing.Size(150, 158)
        Me.IPLabelGrpBx.TabIndex = 313
        Me.IPLabelGrpBx.TabStop = False
        Me.IPLbl6F.AutoSize = True
        Me.IPLbl6F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl6F.Location = New System.Drawing.Point(4, 116)
        Me.IPLbl6F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl6F.Name = "IPLbl6F"
        Me.IPLbl6F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl6F.TabIndex = 5
        Me.IPLbl6F.Text = "Label4"
        Me.IPLbl5F.AutoSize = True
        Me.IPLbl5F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl5F.Location = New System.Drawing.Point(5, 97)
        Me.IPLbl5F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl5F.Name = "IPLbl5F"
        Me.IPLbl5F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl5F.TabIndex = 4
        Me.IPLbl5F.Text = "Label7"
        Me.IPLbl4F.AutoSize = True
        Me.IPLbl4F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl4F.Location = New System.Drawing.Point(5, 76)
        Me.IPLbl4F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl4F.Name = "IPLbl4F"
        Me.IPLbl4F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl4F.TabIndex = 3
        Me.IPLbl4F.Text = "Label4"
        Me.IPLbl3F.AutoSize = True
        Me.IPLbl3F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl3F.Location = New System.Drawing.Point(4, 57)
        Me.IPLbl3F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl3F.Name = "IPLbl3F"
        Me.IPLbl3F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl3F.TabIndex = 2
        Me.IPLbl3F.Text = "Label4"
        Me.IPLbl2F.AutoSize = True
        Me.IPLbl2F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl2F.Location = New System.Drawing.Point(5, 38)
        Me.IPLbl2F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl2F.Name = "IPLbl2F"
        Me.IPLbl2F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl2F.TabIndex = 1
        Me.IPLbl2F.Text = "Label4"
        Me.IPLbl1F.AutoSize = True
        Me.IPLbl1F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl1F.Location = New System.Drawing.Point(5, 17)
        Me.IPLbl1F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl1F.Name = "IPLbl1F"
        Me.IPLbl1F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl1F.TabIndex = 0
        Me.IPLbl1F.Text = "Label4"
        Me.WELVIMEXInfoLbl.AutoSize = True
        Me.WELVIMEXInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.WELVIMEXInfoLbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WELVIMEXInfoLbl.Location = New System.Drawing.Point(7, 317)
        Me.WELVIMEXInfoLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.WELVIMEXInfoLbl.Name = "WELVIMEXInfoLbl"
        Me.WELVIMEXInfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.WELVIMEXInfoLbl.TabIndex = 312
        Me.ScanProgressBar.BackColor = System.Drawing.Color.Lime
        Me.ScanProgressBar.Location = New System.Drawing.Point(231, 11)
        Me.ScanProgressBar.Margin = New System.Windows.Forms.Padding(2)
        Me.ScanProgressBar.Name = "ScanProgressBar"
        Me.ScanProgressBar.Size = New System.Drawing.Size(346, 18)
        Me.ScanProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ScanProgressBar.TabIndex = 311
        Me.Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(611, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Manual IP Address To Add:"
        Me.Label1.Size = New System.Drawing.Size(322, 31)
        Me.Label1.TabIndex = 310
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.IPAddressLstBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddressLstBx.FormattingEnabled = True
        Me.IPAddressLstBx.Location = New System.Drawing.Point(231, 40)
        Me.IPAddressLstBx.Margin = New System.Windows.Forms.Padding(2)
        Me.IPAddressLstBx.Name = "IPAddressLstBx"
        Me.IPAddressLstBx.Size = New System.Drawing.Size(347, 130)
        Me.IPAddressLstBx.TabIndex = 309
        Me.ConnectLbl.AutoSize = True
        Me.ConnectLbl.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectLbl.ForeColor = System.Drawing.Color.Green
        Me.ConnectLbl.Location = New System.Drawing.Point(750, 284)
        Me.ConnectLbl.Name = "ConnectLbl"
        Me.ConnectLbl.Size = New System.Drawing.Size(0, 24)
        Me.ConnectLbl.TabIndex = 307
        Me.ConnectLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OrLbl.AutoSize = True
        Me.OrLbl.Font = New System.Drawing.Font("Arial", 25.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrLbl.ForeColor = System.Drawing.Color.Green
        Me.OrLbl.Location = New System.Drawing.Point(584, 65)
        Me.OrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.OrLbl.Name = "OrLbl"
        Me.OrLbl.Size = New System.Drawing.Size(0, 41)
        Me.OrLbl.TabIndex = 305
        Me.ThumbsUpPxBx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ThumbsUpPxBx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ThumbsUpPxBx.Image = CType(resources.GetObject("ThumbsUpPxBx.Image"), System.Drawing.Image)
        Me.ThumbsUpPxBx.Location = New System.Drawing.Point(810, 358)
        Me.ThumbsUpPxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ThumbsUpPxBx.Name = "ThumbsUpPxBx"
        Me.ThumbsUpPxBx.Size = New System.Drawing.Size(138, 89)
        Me.ThumbsUpPxBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ThumbsUpPxBx.TabIndex = 304
        Me.ThumbsUpPxBx.TabStop = False
        Me.ThumbsUpPxBx.Visible = False
        Me.ScanLbl1.AutoSize = True
        Me.ScanLbl1.Font = New System.Drawing.Font("Arial", 13.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanLbl1.ForeColor = System.Drawing.Color.Green
        Me.ScanLbl1.Location = New System.Drawing.Point(227, 42)
        Me.ScanLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ScanLbl1.Name = "ScanLbl1"
        Me.ScanLbl1.Size = New System.Drawing.Size(0, 22)
        Me.ScanLbl1.TabIndex = 303
        Me.IpInfoLbl.AutoSize = True
        Me.IpInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.IpInfoLbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IpInfoLbl.Location = New System.Drawing.Point(6, 225)
        Me.IpInfoLbl.Name = "IpInfoLbl"
        Me.IpInfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.IpInfoLbl.TabIndex = 297
        Me.IpInfoLbl.Visible = False
        Me.ModbusRTUCkBx.AutoSize = True
        Me.ModbusRTUCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModbusRTUCkBx.ForeColor = System.Drawing.Color.Navy
        Me.ModbusRTUCkBx.Location = New System.Drawing.Point(241, 216)
        Me.ModbusRTUCkBx.Name = "ModbusRTUCkBx"
        Me.ModbusRTUCkBx.Size = New System.Drawing.Size(338, 30)
        Me.ModbusRTUCkBx.TabIndex = 294
        Me.ModbusRTUCkBx.Text = "Enable and Use Serial Modbus RTU "
        Me.ModbusRTUCkBx.UseVisualStyleBackColor = True
        Me.CommsTitle.AutoSize = True
        Me.CommsTitle.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommsTitle.ForeColor = System.Drawing.Color.Navy
        Me.CommsTitle.Location = New System.Drawing.Point(297, 12)
        Me.CommsTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.CommsTitle.Name = "CommsTitle"
        Me.CommsTitle.Text = "Configure Ethernet Communications"
        Me.CommsTitle.Size = New System.Drawing.Size(0, 22)
        Me.CommsTitle.TabIndex = 293
        Me.CommsTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BaudRateCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaudRateCmboBx.FormattingEnabled = True
        Me.BaudRateCmboBx.Items.AddRange(New Object() {"38400", "19200", "9600"})
        Me.BaudRateCmboBx.Location = New System.Drawing.Point(438, 300)
        Me.BaudRateCmboBx.Margin = New System.Windows.Forms.Padding(6)
        Me.BaudRateCmboBx.Name = "BaudRateCmboBx"
        Me.BaudRateCmboBx.Size = New System.Drawing.Size(120, 34)
        Me.BaudRateCmboBx.TabIndex = 292
        Me.SerialTitleLbl.AutoSize = True
        Me.SerialTitleLbl.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialTitleLbl.ForeColor = System.Drawing.Color.Navy
        Me.SerialTitleLbl.Location = New System.Drawing.Point(236, 227)
        Me.SerialTitleLbl.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.SerialTitleLbl.Name = "SerialTitleLbl"
        Me.SerialTitleLbl.Text = "Configure Serial Communications"
        Me.SerialTitleLbl.Size = New System.Drawing.Size(0, 22)
        Me.SerialTitleLbl.TabIndex = 291
        Me.SerialTitleLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PCComLbl.AutoSize = True
        Me.PCComLbl.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PCComLbl.ForeColor = System.Drawing.Color.Navy
        Me.PCComLbl.Location = New System.Drawing.Point(231, 262)
        Me.PCComLbl.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.PCComLbl.Name = "PCComLbl"
        Me.PCComLbl.Text = "Select PC COM Port:"
        Me.PCComLbl.Size = New System.Drawing.Size(0, 22)
        Me.PCComLbl.TabIndex = 290
        Me.PCComLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PortCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortCmboBx.FormattingEnabled = True
        Me.PortCmboBx.Location = New System.Drawing.Point(438, 257)
        Me.PortCmboBx.Margin = New System.Windows.Forms.Padding(6)
        Me.PortCmboBx.Name = "PortCmboBx"
        Me.PortCmboBx.Size = New System.Drawing.Size(120, 34)
        Me.PortCmboBx.TabIndex = 289
        Me.BaudRateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaudRateLbl.ForeColor = System.Drawing.Color.Navy
        Me.BaudRateLbl.Location = New System.Drawing.Point(245, 303)
        Me.BaudRateLbl.Name = "BaudRateLbl"
        Me.BaudRateLbl.Size = New System.Drawing.Size(184, 25)
        Me.BaudRateLbl.TabIndex = 288
        Me.BaudRateLbl.Text = "Baud Rate:"
        Me.BaudRateLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NetworkAddrBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.NetworkAddrBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkAddrBtn.ForeColor = System.Drawing.Color.Black
        Me.NetworkAddrBtn.Location = New System.Drawing.Point(301, 334)
        Me.NetworkAddrBtn.Name = "NetworkAddrBtn"
        Me.NetworkAddrBtn.Size = New System.Drawing.Size(122, 70)
        Me.NetworkAddrBtn.TabIndex = 287
        Me.NetworkAddrBtn.Text = "Enter WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(1-247)"
        Me.NetworkAddrBtn.UseVisualStyleBackColor = True
        Me.NetworkAddr.BackColor = System.Drawing.Color.White
        Me.NetworkAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NetworkAddr.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkAddr.ForeColor = System.Drawing.Color.Black
        Me.NetworkAddr.Location = New System.Drawing.Point(439, 352)
        Me.NetworkAddr.Name = "NetworkAddr"
        Me.NetworkAddr.Size = New System.Drawing.Size(68, 33)
        Me.NetworkAddr.TabIndex = 285
        Me.NetworkAddr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InfoLbl.AutoSize = True
        Me.InfoLbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.Location = New System.Drawing.Point(612, 175)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Text = "Make sure the WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address Mode is Fixed."
        Me.InfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.InfoLbl.TabIndex = 269
        Me.IPaddressBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.IPaddressBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPaddressBtn.ForeColor = System.Drawing.Color.Black
        Me.IPaddressBtn.Location = New System.Drawing.Point(810, 95)
        Me.IPaddressBtn.Name = "IPaddressBtn"
        Me.IPaddressBtn.Size = New System.Drawing.Size(122, 57)
        Me.IPaddressBtn.TabIndex = 268
        Me.IPaddressBtn.Text = "Enter WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address"
        Me.IPaddressBtn.UseVisualStyleBackColor = True
        Me.IPLabel0.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel0.ForeColor = System.Drawing.Color.Navy
        Me.IPLabel0.Location = New System.Drawing.Point(589, 95)
        Me.IPLabel0.Name = "IPLabel0"
        Me.IPLabel0.Text = "Current WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address to Add:"
        Me.IPLabel0.Size = New System.Drawing.Size(199, 50)
        Me.IPLabel0.TabIndex = 267
        Me.IPLabel0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.IPLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel.ForeColor = System.Drawing.Color.Black
        Me.IPLabel.Location = New System.Drawing.Point(611, 144)
        Me.IPLabel.Name = "IPLabel"
        Me.IPLabel.Size = New System.Drawing.Size(194, 26)
        Me.IPLabel.TabIndex = 266
        Me.IPLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.AnalogSclLbl)
        Me.ConfigPage.Controls.Add(Me.InputScaleCmBx)
        Me.ConfigPage.Controls.Add(Me.PV4UnitsTxBx)
        Me.ConfigPage.Controls.Add(Me.PV3UnitsTxBx)
        Me.ConfigPage.Controls.Add(Me.ProfileLbl4)
        Me.ConfigPage.Controls.Add(Me.ProfileLbl3)
        Me.ConfigPage.Controls.Add(Me.Label7)
        Me.ConfigPage.Controls.Add(Me.Label6)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl4)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl3)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl2)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl1)
        Me.ConfigPage.Controls.Add(Me.LP4CkBx)
        Me.ConfigPage.Controls.Add(Me.LP3CkBx)
        Me.ConfigPage.Controls.Add(Me.LP2CkBx)
        Me.ConfigPage.Controls.Add(Me.LP1CkBx)
        Me.ConfigPage.Controls.Add(Me.PV2UnitsTxBx)
        Me.ConfigPage.Controls.Add(Me.PV1UnitsTxBx)
        Me.ConfigPage.Controls.Add(Me.ProfileLbl2)
        Me.ConfigPage.Controls.Add(Me.ProfileLbl1)
        Me.ConfigPage.Controls.Add(Me.LimitGrpBx)
        Me.ConfigPage.Controls.Add(Me.Label30)
        Me.ConfigPage.Controls.Add(Me.ChamberLbl)
        Me.ConfigPage.Controls.Add(Me.ChamberLstBx)
        Me.ConfigPage.Controls.Add(Me.PVGpBx)
        Me.ConfigPage.Controls.Add(Me.SPLbl4)
        Me.ConfigPage.Controls.Add(Me.SPLbl3)
        Me.ConfigPage.Controls.Add(Me.SPLbl2)
        Me.ConfigPage.Controls.Add(Me.SPLbl1)
        Me.ConfigPage.Controls.Add(Me.ProfileCkBx)
        Me.ConfigPage.Controls.Add(Me.LoopLbl1)
        Me.ConfigPage.Controls.Add(Me.LoopLbl2)
        Me.ConfigPage.Controls.Add(Me.LoopLbl3)
        Me.ConfigPage.Controls.Add(Me.LoopLbl4)
        Me.ConfigPage.Controls.Add(Me.CLPNamesLbl)
        Me.ConfigPage.Controls.Add(Me.Label2)
        Me.ConfigPage.Controls.Add(Me.InnerTxBx2)
        Me.ConfigPage.Controls.Add(Me.InnerTxBx1)
        Me.ConfigPage.Controls.Add(Me.LPBtn4)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx4)
        Me.ConfigPage.Controls.Add(Me.LPBtn3)
        Me.ConfigPage.Controls.Add(Me.LPBtn2)
        Me.ConfigPage.Controls.Add(Me.LPBtn1)
        Me.ConfigPage.Controls.Add(Me.WELVIMEXPartNumLbl)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx3)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx2)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx1)
        Me.ConfigPage.Location = New System.Drawing.Point(4, 35)
        Me.ConfigPage.Margin = New System.Windows.Forms.Padding(2)
        Me.ConfigPage.Name = "ConfigPage"
        Me.ConfigPage.Padding = New System.Windows.Forms.Padding(2)
        Me.ConfigPage.Size = New System.Drawing.Size(954, 466)
        Me.ConfigPage.TabIndex = 8
        Me.ConfigPage.Text = "Configuration"
        Me.ConfigPage.UseVisualStyleBackColor = True
        Me.AnalogSclLbl.AutoSize = True
        Me.AnalogSclLbl.BackColor = System.Drawing.Color.Transparent
        Me.AnalogSclLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnalogSclLbl.ForeColor = System.Drawing.Color.Black
        Me.AnalogSclLbl.Location = New System.Drawing.Point(538, 261)
        Me.AnalogSclLbl.Name = "AnalogSclLbl"
        Me.AnalogSclLbl.Size = New System.Drawing.Size(84, 32)
        Me.AnalogSclLbl.TabIndex = 588
        Me.AnalogSclLbl.Text = "Input Values" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Decimal Scale"
        Me.AnalogSclLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.InputScaleCmBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputScaleCmBx.FormattingEnabled = True
        Me.InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        Me.InputScaleCmBx.Location = New System.Drawing.Point(532, 298)
        Me.InputScaleCmBx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InputScaleCmBx.Name = "InputScaleCmBx"
        Me.InputScaleCmBx.Size = New System.Drawing.Size(100, 24)
        Me.InputScaleCmBx.TabIndex = 589
        Me.PV4UnitsTxBx.Enabled = False
        Me.PV4UnitsTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PV4UnitsTxBx.Location = New System.Drawing.Point(838, 300)
        Me.PV4UnitsTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PV4UnitsTxBx.MaxLength = 4
        Me.PV4UnitsTxBx.Name = "PV4UnitsTxBx"
        Me.PV4UnitsTxBx.Size = New System.Drawing.Size(73, 29)
        Me.PV4UnitsTxBx.TabIndex = 580
        Me.PV3UnitsTxBx.Enabled = False
        Me.PV3UnitsTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PV3UnitsTxBx.Location = New System.Drawing.Point(838, 274)
        Me.PV3UnitsTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PV3UnitsTxBx.MaxLength = 4
        Me.PV3UnitsTxBx.Name = "PV3UnitsTxBx"
        Me.PV3UnitsTxBx.Size = New System.Drawing.Size(73, 29)
        Me.PV3UnitsTxBx.TabIndex = 579
        Me.ProfileLbl4.AutoSize = True
        Me.ProfileLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLbl4.Location = New System.Drawing.Point(641, 302)
        Me.ProfileLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ProfileLbl4.Name = "ProfileLbl4"
        Me.ProfileLbl4.Size = New System.Drawing.Size(190, 21)
        Me.ProfileLbl4.TabIndex = 578
        Me.ProfileLbl4.Text = "Profile Block Ch.4 Units:"
        Me.ProfileLbl3.AutoSize = True
        Me.ProfileLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLbl3.Location = New System.Drawing.Point(641, 276)
        Me.ProfileLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ProfileLbl3.Name = "ProfileLbl3"
        Me.ProfileLbl3.Size = New System.Drawing.Size(190, 21)
        Me.ProfileLbl3.TabIndex = 577
        Me.ProfileLbl3.Text = "Profile Block Ch.3 Units:"
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Navy
        Me.Label7.Location = New System.Drawing.Point(346, 48)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 63)
        Me.Label7.TabIndex = 576
        Me.Label7.Text = "Profile" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Block" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Connections"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Navy
        Me.Label6.Location = New System.Drawing.Point(149, 40)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(73, 63)
        Me.Label6.TabIndex = 575
        Me.Label6.Text = "Control " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Loop" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Units"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CntrlUnitLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlUnitLbl4.Location = New System.Drawing.Point(153, 412)
        Me.CntrlUnitLbl4.MaxLength = 5
        Me.CntrlUnitLbl4.Name = "CntrlUnitLbl4"
        Me.CntrlUnitLbl4.Size = New System.Drawing.Size(64, 29)
        Me.CntrlUnitLbl4.TabIndex = 574
        Me.CntrlUnitLbl4.Text = "XXXXX"
        Me.CntrlUnitLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlUnitLbl3.Location = New System.Drawing.Point(153, 347)
        Me.CntrlUnitLbl3.MaxLength = 5
        Me.CntrlUnitLbl3.Name = "CntrlUnitLbl3"
        Me.CntrlUnitLbl3.Size = New System.Drawing.Size(64, 29)
        Me.CntrlUnitLbl3.TabIndex = 573
        Me.CntrlUnitLbl3.Text = "XXXXX"
        Me.CntrlUnitLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlUnitLbl2.Location = New System.Drawing.Point(153, 243)
        Me.CntrlUnitLbl2.MaxLength = 5
        Me.CntrlUnitLbl2.Name = "CntrlUnitLbl2"
        Me.CntrlUnitLbl2.Size = New System.Drawing.Size(64, 29)
        Me.CntrlUnitLbl2.TabIndex = 572
        Me.CntrlUnitLbl2.Text = "XXXXX"
        Me.CntrlUnitLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CntrlUnitLbl1.Location = New System.Drawing.Point(153, 141)
        Me.CntrlUnitLbl1.MaxLength = 5
        Me.CntrlUnitLbl1.Name = "CntrlUnitLbl1"
        Me.CntrlUnitLbl1.Size = New System.Drawing.Size(64, 29)
        Me.CntrlUnitLbl1.TabIndex = 571
        Me.CntrlUnitLbl1.Text = "XXXXX"
        Me.LP4CkBx.AutoSize = True
        Me.LP4CkBx.Location = New System.Drawing.Point(296, 417)
        Me.LP4CkBx.Margin = New System.Windows.Forms.Padding(2)
        Me.LP4CkBx.Name = "LP4CkBx"
        Me.LP4CkBx.Size = New System.Drawing.Size(15, 14)
        Me.LP4CkBx.TabIndex = 570
        Me.LP4CkBx.UseVisualStyleBackColor = True
        Me.LP3CkBx.AutoSize = True
        Me.LP3CkBx.Location = New System.Drawing.Point(296, 352)
        Me.LP3CkBx.Margin = New System.Windows.Forms.Padding(2)
        Me.LP3CkBx.Name = "LP3CkBx"
        Me.LP3CkBx.Size = New System.Drawing.Size(15, 14)
        Me.LP3CkBx.TabIndex = 569
        Me.LP3CkBx.UseVisualStyleBackColor = True
        Me.LP2CkBx.AutoSize = True
        Me.LP2CkBx.Location = New System.Drawing.Point(296, 249)
        Me.LP2CkBx.Margin = New System.Windows.Forms.Padding(2)
        Me.LP2CkBx.Name = "LP2CkBx"
        Me.LP2CkBx.Size = New System.Drawing.Size(15, 14)
        Me.LP2CkBx.TabIndex = 568
        Me.LP2CkBx.UseVisualStyleBackColor = True
        Me.LP1CkBx.AutoSize = True
        Me.LP1CkBx.Location = New System.Drawing.Point(296, 147)
        Me.LP1CkBx.Margin = New System.Windows.Forms.Padding(2)
        Me.LP1CkBx.Name = "LP1CkBx"
        Me.LP1CkBx.Size = New System.Drawing.Size(15, 14)
        Me.LP1CkBx.TabIndex = 567
        Me.LP1CkBx.UseVisualStyleBackColor = True
        Me.PV2UnitsTxBx.Enabled = False
        Me.PV2UnitsTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PV2UnitsTxBx.Location = New System.Drawing.Point(838, 247)
        Me.PV2UnitsTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PV2UnitsTxBx.MaxLength = 4
        Me.PV2UnitsTxBx.Name = "PV2UnitsTxBx"
        Me.PV2UnitsTxBx.Size = New System.Drawing.Size(73, 29)
        Me.PV2UnitsTxBx.TabIndex = 566
        Me.PV1UnitsTxBx.Enabled = False
        Me.PV1UnitsTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PV1UnitsTxBx.Location = New System.Drawing.Point(838, 221)
        Me.PV1UnitsTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.PV1UnitsTxBx.MaxLength = 4
        Me.PV1UnitsTxBx.Name = "PV1UnitsTxBx"
        Me.PV1UnitsTxBx.Size = New System.Drawing.Size(73, 29)
        Me.PV1UnitsTxBx.TabIndex = 565
        Me.ProfileLbl2.AutoSize = True
        Me.ProfileLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLbl2.Location = New System.Drawing.Point(641, 249)
        Me.ProfileLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ProfileLbl2.Name = "ProfileLbl2"
        Me.ProfileLbl2.Size = New System.Drawing.Size(190, 21)
        Me.ProfileLbl2.TabIndex = 563
        Me.ProfileLbl2.Text = "Profile Block Ch.2 Units:"
        Me.ProfileLbl1.AutoSize = True
        Me.ProfileLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLbl1.Location = New System.Drawing.Point(639, 224)
        Me.ProfileLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ProfileLbl1.Name = "ProfileLbl1"
        Me.ProfileLbl1.Size = New System.Drawing.Size(188, 21)
        Me.ProfileLbl1.TabIndex = 562
        Me.ProfileLbl1.Text = "Profile Block Ch.1 Units:"
        Me.LimitGrpBx.Controls.Add(Me.NameLbl)
        Me.LimitGrpBx.Controls.Add(Me.LimitTxBx2)
        Me.LimitGrpBx.Controls.Add(Me.LimitLbl2)
        Me.LimitGrpBx.Controls.Add(Me.LimitTxBx1)
        Me.LimitGrpBx.Controls.Add(Me.LimitLbl1)
        Me.LimitGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitGrpBx.Location = New System.Drawing.Point(737, 107)
        Me.LimitGrpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.LimitGrpBx.Name = "LimitGrpBx"
        Me.LimitGrpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.LimitGrpBx.Size = New System.Drawing.Size(210, 106)
        Me.LimitGrpBx.TabIndex = 561
        Me.LimitGrpBx.TabStop = False
        Me.LimitGrpBx.Text = "Limits"
        Me.NameLbl.AutoSize = True
        Me.NameLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
