Partial Class MCT4Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ReadOnly9 = New CheckBox()
        Me.EventText9 = New TextBox()
        Me.OutButton9 = New Button()
        Me.CntrlUnitLbl1 = New Label()
        Me.CntrlUnitLbl2 = New Label()
        Me.CntrlUnitLbl3 = New Label()
        Me.ControlLbl = New Label()
        Me.CtrlTypeCmBx = New ComboBox()
        Me.LimitCkBx = New CheckBox()
        Me.TitleLbl = New Label()
        Me.AlmCkBx1 = New CheckBox()
        Me.AlmTxBx1 = New TextBox()
        Me.AlmCkBx2 = New CheckBox()
        Me.AlmTxBx2 = New TextBox()
        Me.AlmCkBx3 = New CheckBox()
        Me.AlmTxBx3 = New TextBox()
        Me.AlmCkBx4 = New CheckBox()
        Me.AlmTxBx4 = New TextBox()
        Me.AlmCkBx5 = New CheckBox()
        Me.AlmTxBx5 = New TextBox()
        Me.AlmCkBx6 = New CheckBox()
        Me.AlmTxBx6 = New TextBox()
        Me.AlmCkBx7 = New CheckBox()
        Me.AlmTxBx7 = New TextBox()
        Me.AlmCkBx8 = New CheckBox()
        Me.AlmTxBx8 = New TextBox()
        Me.Info2Lbl = New Label()
        Me.AlarmPage = New TabPage()
        ExitButton = New Button()
        NameTxtBx = New TextBox()
        WELVIMEXNamelbl = New Label()
        EventsPage = New TabPage()
        Label5 = New Label()
        ReadOnly8 = New CheckBox()
        ReadOnly7 = New CheckBox()
        ReadOnly6 = New CheckBox()
        ReadOnly5 = New CheckBox()
        ReadOnly4 = New CheckBox()
        ReadOnly3 = New CheckBox()
        ReadOnly2 = New CheckBox()
        ReadOnly1 = New CheckBox()
        EventText8 = New TextBox()
        EventText7 = New TextBox()
        EventText6 = New TextBox()
        EventText5 = New TextBox()
        EventText4 = New TextBox()
        EventText3 = New TextBox()
        EventText2 = New TextBox()
        EventText1 = New TextBox()
        OutButton8 = New Button()
        OutButton7 = New Button()
        OutButton6 = New Button()
        OutButton5 = New Button()
        OutButton4 = New Button()
        OutButton3 = New Button()
        OutButton2 = New Button()
        Label8 = New Label()
        OutButton1 = New Button()
        IPAddrLbl = New Label()
        AlarmTab = New TabControl()
        Comms = New TabPage()
        ComLbl = New Label()
        SerialBtn = New Button()
        IPNoteLblF = New Label()
        InfoLbl1 = New Label()
        IPLabelGrpBx = New GroupBox()
        IPLbl6F = New Label()
        IPLbl5F = New Label()
        IPLbl4F = New Label()
        IPLbl3F = New Label()
        IPLbl2F = New Label()
        IPLbl1F = New Label()
        WELVIMEXInfoLbl = New Label()
        ConnectLbl = New Label()
        OrLbl = New Label()
        ThumbsUpPxBx = New PictureBox()
        IpInfoLbl = New Label()
        ModbusRTUCkBx = New CheckBox()
        CommsTitle = New Label()
        BaudRateCmboBx = New ComboBox()
        SerialTitleLbl = New Label()
        PCComLbl = New Label()
        PortCmboBx = New ComboBox()
        BaudRateLbl = New Label()
        NetworkAddrBtn = New Button()
        NetworkAddr = New Label()
        InfoLbl = New Label()
        IPaddressBtn = New Button()
        IPLabel0 = New Label()
        IPLabel = New Label()
        ConfigPage = New TabPage()
        AnalogSclLbl = New Label()
        InputScaleCmBx = New ComboBox()
        Label6 = New Label()
        LoopLbl1 = New Label()
        LoopLbl2 = New Label()
        LoopLbl3 = New Label()
        CLPNamesLbl = New Label()
        CntrlTxBx3 = New TextBox()
        CntrlTxBx2 = New TextBox()
        CntrlTxBx1 = New TextBox()
        EditLbl = New Label()
        EventsPage.SuspendLayout()
        AlarmTab.SuspendLayout()
        Comms.SuspendLayout()
        IPLabelGrpBx.SuspendLayout()
        CType(ThumbsUpPxBx, ComponentModel.ISupportInitialize).BeginInit()
        ConfigPage.SuspendLayout()
        '
        'IPAddrLbl
        '
        Me.IPAddrLbl.AutoSize = True
        Me.IPAddrLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddrLbl.Location = New System.Drawing.Point(645, 541)
        Me.IPAddrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPAddrLbl.Name = "IPAddrLbl"
        Me.IPAddrLbl.Size = New System.Drawing.Size(250, 26)
        Me.IPAddrLbl.TabIndex = 324
        Me.IPAddrLbl.Text = "IP Address: xxx.xxx.xxx.xxx"
        Me.IPAddrLbl.Visible = False
        Me.AlarmTab.Controls.Add(Me.Comms)
        Me.AlarmTab.Controls.Add(Me.ConfigPage)
        Me.AlarmTab.Controls.Add(Me.EventsPage)
        '
        'AlarmTab
        '
        Me.AlarmTab.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AlarmTab.Location = New System.Drawing.Point(3, 0)
        Me.AlarmTab.Name = "AlarmTab"
        Me.AlarmTab.Padding = New System.Drawing.Point(12, 3)
        Me.AlarmTab.SelectedIndex = 0
        Me.AlarmTab.Size = New System.Drawing.Size(962, 505)
        Me.AlarmTab.TabIndex = 198
        Me.Comms.Controls.Add(Me.ComLbl)
        Me.Comms.Controls.Add(Me.SerialBtn)
        Me.Comms.Controls.Add(Me.IPNoteLblF)
        Me.Comms.Controls.Add(Me.InfoLbl1)
        Me.Comms.Controls.Add(Me.IPLabelGrpBx)
        Me.Comms.Controls.Add(Me.WELVIMEXInfoLbl)
        Me.Comms.Controls.Add(Me.ConnectLbl)
        Me.Comms.Controls.Add(Me.OrLbl)
        Me.Comms.Controls.Add(Me.ThumbsUpPxBx)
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
        '
        'Comms
        '
        Me.Comms.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Comms.Location = New System.Drawing.Point(4, 35)
        Me.Comms.Name = "Comms"
        Me.Comms.Size = New System.Drawing.Size(954, 466)
        Me.Comms.TabIndex = 5
        Me.Comms.Text = "Communications"
        Me.Comms.UseVisualStyleBackColor = True
        '
        'ComLbl
        '
        Me.ComLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComLbl.ForeColor = System.Drawing.Color.Navy
        Me.ComLbl.Location = New System.Drawing.Point(245, 260)
        Me.ComLbl.Name = "ComLbl"
        Me.ComLbl.Size = New System.Drawing.Size(184, 25)
        Me.ComLbl.TabIndex = 320
        Me.ComLbl.Text = "PC COM Port:"
        Me.ComLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ComLbl.Visible = False
        '
        'SerialBtn
        '
        Me.SerialBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SerialBtn.Location = New System.Drawing.Point(438, 395)
        Me.SerialBtn.Name = "SerialBtn"
        Me.SerialBtn.Size = New System.Drawing.Size(202, 62)
        Me.SerialBtn.TabIndex = 319
        Me.SerialBtn.Text = "Check Serial" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Communications"
        Me.SerialBtn.UseVisualStyleBackColor = True
        Me.SerialBtn.Visible = False
        '
        'IPNoteLblF
        '
        Me.IPNoteLblF.AutoSize = True
        Me.IPNoteLblF.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPNoteLblF.Location = New System.Drawing.Point(14, 19)
        Me.IPNoteLblF.Name = "IPNoteLblF"
        Me.IPNoteLblF.Size = New System.Drawing.Size(115, 64)
        Me.IPNoteLblF.TabIndex = 317
        Me.IPNoteLblF.Text = "list of IP Addresses" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From Network" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adapters Installed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on" &
    " this PC:"
        '
        'InfoLbl1
        '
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
        '
        'IPLabelGrpBx
        '
        Me.IPLabelGrpBx.Location = New System.Drawing.Point(10, 78)
        Me.IPLabelGrpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Name = "IPLabelGrpBx"
        Me.IPLabelGrpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Size = New System.Drawing.Size(150, 158)
        Me.IPLabelGrpBx.TabIndex = 313
        Me.IPLabelGrpBx.TabStop = False
        '
        'IPLbl6F
        '
        Me.IPLbl6F.AutoSize = True
        Me.IPLbl6F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl6F.Location = New System.Drawing.Point(4, 116)
        Me.IPLbl6F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl6F.Name = "IPLbl6F"
        Me.IPLbl6F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl6F.TabIndex = 5
        Me.IPLbl6F.Text = "Label4"
        '
        'IPLbl5F
        '
        Me.IPLbl5F.AutoSize = True
        Me.IPLbl5F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl5F.Location = New System.Drawing.Point(5, 97)
        Me.IPLbl5F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl5F.Name = "IPLbl5F"
        Me.IPLbl5F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl5F.TabIndex = 4
        Me.IPLbl5F.Text = "Label7"
        '
        'IPLbl4F
        '
        Me.IPLbl4F.AutoSize = True
        Me.IPLbl4F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl4F.Location = New System.Drawing.Point(5, 76)
        Me.IPLbl4F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl4F.Name = "IPLbl4F"
        Me.IPLbl4F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl4F.TabIndex = 3
        Me.IPLbl4F.Text = "Label4"
        '
        'IPLbl3F
        '
        Me.IPLbl3F.AutoSize = True
        Me.IPLbl3F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl3F.Location = New System.Drawing.Point(4, 57)
        Me.IPLbl3F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl3F.Name = "IPLbl3F"
        Me.IPLbl3F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl3F.TabIndex = 2
        Me.IPLbl3F.Text = "Label4"
        '
        'IPLbl2F
        '
        Me.IPLbl2F.AutoSize = True
        Me.IPLbl2F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl2F.Location = New System.Drawing.Point(5, 38)
        Me.IPLbl2F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl2F.Name = "IPLbl2F"
        Me.IPLbl2F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl2F.TabIndex = 1
        Me.IPLbl2F.Text = "Label4"
        '
        'IPLbl1F
        '
        Me.IPLbl1F.AutoSize = True
        Me.IPLbl1F.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl1F.Location = New System.Drawing.Point(5, 17)
        Me.IPLbl1F.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl1F.Name = "IPLbl1F"
        Me.IPLbl1F.Size = New System.Drawing.Size(58, 21)
        Me.IPLbl1F.TabIndex = 0
        Me.IPLbl1F.Text = "Label4"
        '
        'WELVIMEXInfoLbl
        '
        Me.WELVIMEXInfoLbl.AutoSize = True
        Me.WELVIMEXInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.WELVIMEXInfoLbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WELVIMEXInfoLbl.Location = New System.Drawing.Point(7, 317)
        Me.WELVIMEXInfoLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.WELVIMEXInfoLbl.Name = "WELVIMEXInfoLbl"
        Me.WELVIMEXInfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.WELVIMEXInfoLbl.TabIndex = 312
        '
        'ConnectLbl
        '
        Me.ConnectLbl.AutoSize = True
        Me.ConnectLbl.Font = New System.Drawing.Font("Arial", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectLbl.ForeColor = System.Drawing.Color.Green
        Me.ConnectLbl.Location = New System.Drawing.Point(750, 284)
        Me.ConnectLbl.Name = "ConnectLbl"
        Me.ConnectLbl.Size = New System.Drawing.Size(0, 24)
        Me.ConnectLbl.TabIndex = 307
        Me.ConnectLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OrLbl
        '
        Me.OrLbl.AutoSize = True
        Me.OrLbl.Font = New System.Drawing.Font("Arial", 25.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrLbl.ForeColor = System.Drawing.Color.Green
        Me.OrLbl.Location = New System.Drawing.Point(584, 65)
        Me.OrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.OrLbl.Name = "OrLbl"
        Me.OrLbl.Size = New System.Drawing.Size(0, 41)
        Me.OrLbl.TabIndex = 305
        '
        'ThumbsUpPxBx
        '
        Me.ThumbsUpPxBx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ThumbsUpPxBx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ThumbsUpPxBx.Location = New System.Drawing.Point(810, 358)
        Me.ThumbsUpPxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ThumbsUpPxBx.Name = "ThumbsUpPxBx"
        Me.ThumbsUpPxBx.Size = New System.Drawing.Size(138, 89)
        Me.ThumbsUpPxBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ThumbsUpPxBx.TabIndex = 304
        Me.ThumbsUpPxBx.TabStop = False
        Me.ThumbsUpPxBx.Visible = False
        '
        'IpInfoLbl
        '
        Me.IpInfoLbl.AutoSize = True
        Me.IpInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.IpInfoLbl.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IpInfoLbl.Location = New System.Drawing.Point(6, 225)
        Me.IpInfoLbl.Name = "IpInfoLbl"
        Me.IpInfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.IpInfoLbl.TabIndex = 297
        Me.IpInfoLbl.Visible = False
        '
        'ModbusRTUCkBx
        '
        Me.ModbusRTUCkBx.AutoSize = True
        Me.ModbusRTUCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ModbusRTUCkBx.ForeColor = System.Drawing.Color.Navy
        Me.ModbusRTUCkBx.Location = New System.Drawing.Point(241, 216)
        Me.ModbusRTUCkBx.Name = "ModbusRTUCkBx"
        Me.ModbusRTUCkBx.Size = New System.Drawing.Size(338, 30)
        Me.ModbusRTUCkBx.TabIndex = 294
        Me.ModbusRTUCkBx.Text = "Enable and Use Serial Modbus RTU "
        Me.ModbusRTUCkBx.UseVisualStyleBackColor = True
        '
        'CommsTitle
        '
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
        '
        'BaudRateCmboBx
        '
        Me.BaudRateCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaudRateCmboBx.FormattingEnabled = True
        Me.BaudRateCmboBx.Items.AddRange(New Object() {"38400", "19200", "9600"})
        '
        'BaudRateCmboBx
        '
        Me.BaudRateCmboBx.Location = New System.Drawing.Point(438, 300)
        Me.BaudRateCmboBx.Margin = New System.Windows.Forms.Padding(6)
        Me.BaudRateCmboBx.Name = "BaudRateCmboBx"
        Me.BaudRateCmboBx.Size = New System.Drawing.Size(120, 34)
        Me.BaudRateCmboBx.TabIndex = 292
        '
        'SerialTitleLbl
        '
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
        '
        'PCComLbl
        '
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
        '
        'PortCmboBx
        '
        Me.PortCmboBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PortCmboBx.FormattingEnabled = True
        Me.PortCmboBx.Location = New System.Drawing.Point(438, 257)
        Me.PortCmboBx.Margin = New System.Windows.Forms.Padding(6)
        Me.PortCmboBx.Name = "PortCmboBx"
        Me.PortCmboBx.Size = New System.Drawing.Size(120, 34)
        Me.PortCmboBx.TabIndex = 289
        '
        'BaudRateLbl
        '
        Me.BaudRateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BaudRateLbl.ForeColor = System.Drawing.Color.Navy
        Me.BaudRateLbl.Location = New System.Drawing.Point(245, 303)
        Me.BaudRateLbl.Name = "BaudRateLbl"
        Me.BaudRateLbl.Size = New System.Drawing.Size(184, 25)
        Me.BaudRateLbl.TabIndex = 288
        Me.BaudRateLbl.Text = "Baud Rate:"
        Me.BaudRateLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'NetworkAddrBtn
        '
        Me.NetworkAddrBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.NetworkAddrBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkAddrBtn.ForeColor = System.Drawing.Color.Black
        Me.NetworkAddrBtn.Location = New System.Drawing.Point(301, 334)
        Me.NetworkAddrBtn.Name = "NetworkAddrBtn"
        Me.NetworkAddrBtn.Size = New System.Drawing.Size(122, 70)
        Me.NetworkAddrBtn.TabIndex = 287
        Me.NetworkAddrBtn.Text = "Enter WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Address" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(1-247)"
        Me.NetworkAddrBtn.UseVisualStyleBackColor = True
        '
        'NetworkAddr
        '
        Me.NetworkAddr.BackColor = System.Drawing.Color.White
        Me.NetworkAddr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NetworkAddr.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NetworkAddr.ForeColor = System.Drawing.Color.Black
        Me.NetworkAddr.Location = New System.Drawing.Point(439, 352)
        Me.NetworkAddr.Name = "NetworkAddr"
        Me.NetworkAddr.Size = New System.Drawing.Size(68, 33)
        Me.NetworkAddr.TabIndex = 285
        Me.NetworkAddr.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InfoLbl
        '
        Me.InfoLbl.AutoSize = True
        Me.InfoLbl.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.Location = New System.Drawing.Point(612, 175)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Text = "Make sure the MCT4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address Mode is Fixed."
        Me.InfoLbl.Size = New System.Drawing.Size(0, 15)
        Me.InfoLbl.TabIndex = 269
        '
        'IPaddressBtn
        '
        Me.IPaddressBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.IPaddressBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPaddressBtn.ForeColor = System.Drawing.Color.Black
        Me.IPaddressBtn.Location = New System.Drawing.Point(810, 95)
        Me.IPaddressBtn.Name = "IPaddressBtn"
        Me.IPaddressBtn.Size = New System.Drawing.Size(122, 57)
        Me.IPaddressBtn.TabIndex = 268
        Me.IPaddressBtn.Text = "Enter WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address"
        Me.IPaddressBtn.UseVisualStyleBackColor = True
        '
        'IPLabel0
        '
        Me.IPLabel0.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel0.ForeColor = System.Drawing.Color.Navy
        Me.IPLabel0.Location = New System.Drawing.Point(589, 95)
        Me.IPLabel0.Name = "IPLabel0"
        Me.IPLabel0.Text = "Current MCT4" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address to Add:"
        Me.IPLabel0.Size = New System.Drawing.Size(199, 50)
        Me.IPLabel0.TabIndex = 267
        Me.IPLabel0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'IPLabel
        '
        Me.IPLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel.ForeColor = System.Drawing.Color.Black
        Me.IPLabel.Location = New System.Drawing.Point(611, 144)
        Me.IPLabel.Name = "IPLabel"
        Me.IPLabel.Size = New System.Drawing.Size(194, 26)
        Me.IPLabel.TabIndex = 266
        Me.IPLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.AnalogSclLbl)
        Me.ConfigPage.Controls.Add(Me.InputScaleCmBx)
        Me.ConfigPage.Controls.Add(Me.Label6)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl3)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl2)
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl1)
        Me.ConfigPage.Controls.Add(Me.LoopLbl1)
        Me.ConfigPage.Controls.Add(Me.LoopLbl2)
        Me.ConfigPage.Controls.Add(Me.LoopLbl3)
        Me.ConfigPage.Controls.Add(Me.CLPNamesLbl)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx3)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx2)
        Me.ConfigPage.Controls.Add(Me.CntrlTxBx1)
        '
        'ConfigPage
        '
        Me.ConfigPage.Location = New System.Drawing.Point(4, 35)
        Me.ConfigPage.Margin = New System.Windows.Forms.Padding(2)
        Me.ConfigPage.Name = "ConfigPage"
        Me.ConfigPage.Padding = New System.Windows.Forms.Padding(2)
        Me.ConfigPage.Size = New System.Drawing.Size(954, 466)
        Me.ConfigPage.TabIndex = 8
        Me.ConfigPage.Text = "Configuration"
        Me.ConfigPage.UseVisualStyleBackColor = True
        '
        'AnalogSclLbl
        '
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
        '
        'InputScaleCmBx
        '
        Me.InputScaleCmBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputScaleCmBx.FormattingEnabled = True
        Me.InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        '
        'InputScaleCmBx
        '
        Me.InputScaleCmBx.Location = New System.Drawing.Point(532, 298)
        Me.InputScaleCmBx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InputScaleCmBx.Name = "InputScaleCmBx"
        Me.InputScaleCmBx.Size = New System.Drawing.Size(100, 24)
        Me.InputScaleCmBx.TabIndex = 589
        '
        'Label6
        '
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
        '
        'Me
        '
        SuspendLayout()
        '
        'ExitButton
        '
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(484, 522)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 65)
        ExitButton.TabIndex = 231
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        ExitButton.Visible = False
        '
        'NameTxtBx
        '
        NameTxtBx.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxtBx.Location = New Point(152, 549)
        NameTxtBx.MaxLength = 14
        NameTxtBx.Name = "NameTxtBx"
        NameTxtBx.Size = New Size(262, 35)
        NameTxtBx.TabIndex = 233
        NameTxtBx.Text = "WELVIMEX Name"
        '
        'WELVIMEXNamelbl
        '
        WELVIMEXNamelbl.AutoSize = True
        WELVIMEXNamelbl.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WELVIMEXNamelbl.ForeColor = Color.Navy
        WELVIMEXNamelbl.Location = New Point(148, 519)
        WELVIMEXNamelbl.Name = "WELVIMEXNamelbl"
        WELVIMEXNamelbl.Size = New Size(108, 28)
        WELVIMEXNamelbl.TabIndex = 232
        WELVIMEXNamelbl.Text = "WELVIMEX Name:"
        WELVIMEXNamelbl.TextAlign = ContentAlignment.MiddleLeft
        '
        'EventsPage
        '
        EventsPage.BackColor = SystemColors.Control
        EventsPage.Controls.Add(Label5)
        EventsPage.Controls.Add(ReadOnly8)
        EventsPage.Controls.Add(ReadOnly7)
        EventsPage.Controls.Add(ReadOnly6)
        EventsPage.Controls.Add(ReadOnly5)
        EventsPage.Controls.Add(ReadOnly4)
        EventsPage.Controls.Add(ReadOnly3)
        EventsPage.Controls.Add(ReadOnly2)
        EventsPage.Controls.Add(ReadOnly1)
        EventsPage.Controls.Add(EventText8)
        EventsPage.Controls.Add(EventText7)
        EventsPage.Controls.Add(EventText6)
        EventsPage.Controls.Add(EventText5)
        EventsPage.Controls.Add(EventText4)
        EventsPage.Controls.Add(EventText3)
        EventsPage.Controls.Add(EventText2)
        EventsPage.Controls.Add(EventText1)
        EventsPage.Controls.Add(OutButton8)
        EventsPage.Controls.Add(OutButton7)
        EventsPage.Controls.Add(OutButton6)
        EventsPage.Controls.Add(OutButton5)
        EventsPage.Controls.Add(OutButton4)
        EventsPage.Controls.Add(OutButton3)
        EventsPage.Controls.Add(OutButton2)
        EventsPage.Controls.Add(Label8)
        EventsPage.Controls.Add(OutButton1)
        EventsPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventsPage.Location = New Point(4, 35)
        EventsPage.Name = "EventsPage"
        EventsPage.Padding = New Padding(3)
        EventsPage.Size = New Size(954, 466)
        EventsPage.TabIndex = 1
        EventsPage.Text = "Events"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.BackColor = SystemColors.Info
        Label5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label5.Location = New Point(674, 174)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(165, 63)
        Label5.TabIndex = 276
        Label5.Text = "Edit Event Output and" & vbCrLf & "Event Input Names if " & vbCrLf & "Desired!"
        '
        'ReadOnly8
        '
        ReadOnly8.AutoSize = True
        ReadOnly8.Checked = True
        ReadOnly8.CheckState = CheckState.Checked
        ReadOnly8.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly8.Location = New Point(273, 412)
        ReadOnly8.Margin = New Padding(2)
        ReadOnly8.Name = "ReadOnly8"
        ReadOnly8.Size = New Size(114, 30)
        ReadOnly8.TabIndex = 237
        ReadOnly8.Text = "Read Only"
        ReadOnly8.UseVisualStyleBackColor = True
        '
        'ReadOnly7
        '
        ReadOnly7.AutoSize = True
        ReadOnly7.Checked = True
        ReadOnly7.CheckState = CheckState.Checked
        ReadOnly7.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly7.Location = New Point(273, 359)
        ReadOnly7.Margin = New Padding(2)
        ReadOnly7.Name = "ReadOnly7"
        ReadOnly7.Size = New Size(114, 30)
        ReadOnly7.TabIndex = 236
        ReadOnly7.Text = "Read Only"
        ReadOnly7.UseVisualStyleBackColor = True
        '
        'ReadOnly6
        '
        ReadOnly6.AutoSize = True
        ReadOnly6.Checked = True
        ReadOnly6.CheckState = CheckState.Checked
        ReadOnly6.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly6.Location = New Point(273, 306)
        ReadOnly6.Margin = New Padding(2)
        ReadOnly6.Name = "ReadOnly6"
        ReadOnly6.Size = New Size(114, 30)
        ReadOnly6.TabIndex = 235
        ReadOnly6.Text = "Read Only"
        ReadOnly6.UseVisualStyleBackColor = True
        '
        'ReadOnly5
        '
        ReadOnly5.AutoSize = True
        ReadOnly5.Checked = True
        ReadOnly5.CheckState = CheckState.Checked
        ReadOnly5.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly5.Location = New Point(273, 253)
        ReadOnly5.Margin = New Padding(2)
        ReadOnly5.Name = "ReadOnly5"
        ReadOnly5.Size = New Size(114, 30)
        ReadOnly5.TabIndex = 234
        ReadOnly5.Text = "Read Only"
        ReadOnly5.UseVisualStyleBackColor = True
        '
        'ReadOnly4
        '
        ReadOnly4.AutoSize = True
        ReadOnly4.Checked = True
        ReadOnly4.CheckState = CheckState.Checked
        ReadOnly4.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly4.Location = New Point(273, 200)
        ReadOnly4.Margin = New Padding(2)
        ReadOnly4.Name = "ReadOnly4"
        ReadOnly4.Size = New Size(114, 30)
        ReadOnly4.TabIndex = 233
        ReadOnly4.Text = "Read Only"
        ReadOnly4.UseVisualStyleBackColor = True
        '
        'ReadOnly3
        '
        ReadOnly3.AutoSize = True
        ReadOnly3.Checked = True
        ReadOnly3.CheckState = CheckState.Checked
        ReadOnly3.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly3.Location = New Point(273, 147)
        ReadOnly3.Margin = New Padding(2)
        ReadOnly3.Name = "ReadOnly3"
        ReadOnly3.Size = New Size(114, 30)
        ReadOnly3.TabIndex = 232
        ReadOnly3.Text = "Read Only"
        ReadOnly3.UseVisualStyleBackColor = True
        '
        'ReadOnly2
        '
        ReadOnly2.AutoSize = True
        ReadOnly2.Checked = True
        ReadOnly2.CheckState = CheckState.Checked
        ReadOnly2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly2.Location = New Point(273, 94)
        ReadOnly2.Margin = New Padding(2)
        ReadOnly2.Name = "ReadOnly2"
        ReadOnly2.Size = New Size(114, 30)
        ReadOnly2.TabIndex = 231
        ReadOnly2.Text = "Read Only"
        ReadOnly2.UseVisualStyleBackColor = True
        '
        'ReadOnly1
        '
        ReadOnly1.AutoSize = True
        ReadOnly1.Checked = True
        ReadOnly1.CheckState = CheckState.Checked
        ReadOnly1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly1.Location = New Point(273, 41)
        ReadOnly1.Margin = New Padding(2)
        ReadOnly1.Name = "ReadOnly1"
        ReadOnly1.Size = New Size(114, 30)
        ReadOnly1.TabIndex = 230
        ReadOnly1.Text = "Read Only"
        ReadOnly1.UseVisualStyleBackColor = True
        '
        'EventText8
        '
        EventText8.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText8.Location = New Point(14, 405)
        EventText8.MaxLength = 16
        EventText8.Multiline = True
        EventText8.Name = "EventText8"
        EventText8.Size = New Size(113, 48)
        EventText8.TabIndex = 214
        EventText8.Text = "Event 8 Output"
        EventText8.TextAlign = HorizontalAlignment.Center
        '
        'EventText7
        '
        EventText7.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText7.Location = New Point(14, 352)
        EventText7.MaxLength = 16
        EventText7.Multiline = True
        EventText7.Name = "EventText7"
        EventText7.Size = New Size(113, 48)
        EventText7.TabIndex = 212
        EventText7.Text = "Event 7 Output"
        EventText7.TextAlign = HorizontalAlignment.Center
        '
        'EventText6
        '
        EventText6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText6.Location = New Point(14, 299)
        EventText6.MaxLength = 16
        EventText6.Multiline = True
        EventText6.Name = "EventText6"
        EventText6.Size = New Size(113, 48)
        EventText6.TabIndex = 210
        EventText6.Text = "Event 6 Output"
        EventText6.TextAlign = HorizontalAlignment.Center
        '
        'EventText5
        '
        EventText5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText5.Location = New Point(14, 246)
        EventText5.MaxLength = 16
        EventText5.Multiline = True
        EventText5.Name = "EventText5"
        EventText5.Size = New Size(113, 48)
        EventText5.TabIndex = 208
        EventText5.Text = "Event 5 Output"
        EventText5.TextAlign = HorizontalAlignment.Center
        '
        'EventText4
        '
        EventText4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText4.Location = New Point(14, 193)
        EventText4.MaxLength = 16
        EventText4.Multiline = True
        EventText4.Name = "EventText4"
        EventText4.Size = New Size(113, 48)
        EventText4.TabIndex = 206
        EventText4.Text = "Event 4 Output"
        EventText4.TextAlign = HorizontalAlignment.Center
        '
        'EventText3
        '
        EventText3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText3.Location = New Point(14, 140)
        EventText3.MaxLength = 16
        EventText3.Multiline = True
        EventText3.Name = "EventText3"
        EventText3.Size = New Size(113, 48)
        EventText3.TabIndex = 204
        EventText3.Text = "Event 3 Output"
        EventText3.TextAlign = HorizontalAlignment.Center
        '
        'EventText2
        '
        EventText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText2.Location = New Point(14, 87)
        EventText2.MaxLength = 16
        EventText2.Multiline = True
        EventText2.Name = "EventText2"
        EventText2.Size = New Size(113, 48)
        EventText2.TabIndex = 202
        EventText2.Text = "Event 2 Output"
        EventText2.TextAlign = HorizontalAlignment.Center
        '
        'EventText1
        '
        EventText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText1.Location = New Point(15, 34)
        EventText1.MaxLength = 16
        EventText1.Multiline = True
        EventText1.Name = "EventText1"
        EventText1.Size = New Size(113, 48)
        EventText1.TabIndex = 198
        EventText1.Text = "Event 1 Output"
        EventText1.TextAlign = HorizontalAlignment.Center
        '
        'OutButton8
        '
        OutButton8.BackColor = Color.Gainsboro
        OutButton8.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton8.Location = New Point(133, 405)
        OutButton8.Name = "OutButton8"
        OutButton8.Size = New Size(122, 44)
        OutButton8.TabIndex = 213
        OutButton8.Text = "Not Used"
        OutButton8.UseVisualStyleBackColor = True
        '
        'OutButton7
        '
        OutButton7.BackColor = Color.Gainsboro
        OutButton7.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton7.Location = New Point(133, 352)
        OutButton7.Name = "OutButton7"
        OutButton7.Size = New Size(122, 44)
        OutButton7.TabIndex = 211
        OutButton7.Text = "Not Used"
        OutButton7.UseVisualStyleBackColor = True
        '
        'OutButton6
        '
        OutButton6.BackColor = Color.Gainsboro
        OutButton6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton6.Location = New Point(134, 299)
        OutButton6.Name = "OutButton6"
        OutButton6.Size = New Size(122, 44)
        OutButton6.TabIndex = 209
        OutButton6.Text = "Not Used"
        OutButton6.UseVisualStyleBackColor = True
        '
        'OutButton5
        '
        OutButton5.BackColor = Color.Gainsboro
        OutButton5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton5.Location = New Point(134, 246)
        OutButton5.Name = "OutButton5"
        OutButton5.Size = New Size(122, 44)
        OutButton5.TabIndex = 207
        OutButton5.Text = "Not Used"
        OutButton5.UseVisualStyleBackColor = True
        '
        'OutButton4
        '
        OutButton4.BackColor = Color.Gainsboro
        OutButton4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton4.Location = New Point(134, 193)
        OutButton4.Name = "OutButton4"
        OutButton4.Size = New Size(122, 44)
        OutButton4.TabIndex = 205
        OutButton4.Text = "Not Used"
        OutButton4.UseVisualStyleBackColor = True
        '
        'OutButton3
        '
        OutButton3.BackColor = Color.Gainsboro
        OutButton3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton3.Location = New Point(134, 140)
        OutButton3.Name = "OutButton3"
        OutButton3.Size = New Size(122, 44)
        OutButton3.TabIndex = 203
        OutButton3.Text = "Not Used"
        OutButton3.UseVisualStyleBackColor = True
        '
        'OutButton2
        '
        OutButton2.BackColor = Color.Gainsboro
        OutButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton2.Location = New Point(134, 87)
        OutButton2.Name = "OutButton2"
        OutButton2.Size = New Size(122, 44)
        OutButton2.TabIndex = 201
        OutButton2.Text = "Not Used"
        OutButton2.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(68, 3)
        Label8.Name = "Label8"
        Label8.Size = New Size(153, 28)
        Label8.TabIndex = 194
        Label8.Text = "Event Outputs"
        '
        'OutButton1
        '
        OutButton1.BackColor = Color.Gainsboro
        OutButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton1.Location = New Point(134, 34)
        OutButton1.Name = "OutButton1"
        OutButton1.Size = New Size(122, 44)
        OutButton1.TabIndex = 197
        OutButton1.Text = "Not Used"
        OutButton1.UseVisualStyleBackColor = True
        '
        'EditLbl
        '
        EditLbl.AutoSize = True
        EditLbl.BackColor = System.Drawing.SystemColors.Info
        EditLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        EditLbl.Location = New System.Drawing.Point(266, 524)
        EditLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        EditLbl.Name = "EditLbl"
        EditLbl.Size = New System.Drawing.Size(202, 21)
        EditLbl.TabIndex = 234
        EditLbl.Text = "Edit Name Below If Desired!"
        '
        'ReadOnly9
        '
        Me.ReadOnly9.AutoSize = True
        Me.ReadOnly9.Checked = True
        Me.ReadOnly9.CheckState = CheckState.Checked
        Me.ReadOnly9.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Me.ReadOnly9.Location = New Point(713, 48)
        Me.ReadOnly9.Margin = New Padding(2)
        Me.ReadOnly9.Name = "ReadOnly9"
        Me.ReadOnly9.Size = New Size(114, 30)
        Me.ReadOnly9.TabIndex = 237
        Me.ReadOnly9.Text = "Read Only"
        Me.ReadOnly9.UseVisualStyleBackColor = True
        Me.EventsPage.Controls.Add(Me.ReadOnly9)
        '
        'EventText9
        '
        Me.EventText9.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Me.EventText9.Location = New Point(454, 41)
        Me.EventText9.MaxLength = 16
        Me.EventText9.Multiline = True
        Me.EventText9.Name = "EventText9"
        Me.EventText9.Size = New Size(113, 48)
        Me.EventText9.TabIndex = 214
        Me.EventText9.Text = "Event 9 Output"
        Me.EventText9.TextAlign = HorizontalAlignment.Center
        Me.EventsPage.Controls.Add(Me.EventText9)
        '
        'OutButton9
        '
        Me.OutButton9.BackColor = Color.Gainsboro
        Me.OutButton9.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Me.OutButton9.Location = New Point(573, 41)
        Me.OutButton9.Name = "OutButton9"
        Me.OutButton9.Size = New Size(122, 44)
        Me.OutButton9.TabIndex = 213
        Me.OutButton9.Text = "Not Used"
        Me.OutButton9.UseVisualStyleBackColor = True
        Me.EventsPage.Controls.Add(Me.OutButton9)
        ' 
        ' CntrlUnitLbl1
        ' 
        Me.CntrlUnitLbl1.AutoSize = False
        Me.CntrlUnitLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.CntrlUnitLbl1.Location = New Point(155, 133)
        Me.CntrlUnitLbl1.Name = "CntrlUnitLbl1"
        Me.CntrlUnitLbl1.Size = New Size(60, 25)
        Me.CntrlUnitLbl1.Text = ""
        Me.CntrlUnitLbl1.TextAlign = ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl1)
        ' 
        ' CntrlUnitLbl2
        ' 
        Me.CntrlUnitLbl2.AutoSize = False
        Me.CntrlUnitLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.CntrlUnitLbl2.Location = New Point(155, 236)
        Me.CntrlUnitLbl2.Name = "CntrlUnitLbl2"
        Me.CntrlUnitLbl2.Size = New Size(60, 25)
        Me.CntrlUnitLbl2.Text = ""
        Me.CntrlUnitLbl2.TextAlign = ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl2)
        ' 
        ' CntrlUnitLbl3
        ' 
        Me.CntrlUnitLbl3.AutoSize = False
        Me.CntrlUnitLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.CntrlUnitLbl3.Location = New Point(155, 339)
        Me.CntrlUnitLbl3.Name = "CntrlUnitLbl3"
        Me.CntrlUnitLbl3.Size = New Size(60, 25)
        Me.CntrlUnitLbl3.Text = ""
        Me.CntrlUnitLbl3.TextAlign = ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.CntrlUnitLbl3)
        ' 
        ' ControlLbl
        ' 
        Me.ControlLbl.AutoSize = False
        Me.ControlLbl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.ControlLbl.Location = New Point(300, 40)
        Me.ControlLbl.Name = "ControlLbl"
        Me.ControlLbl.Size = New Size(250, 25)
        Me.ControlLbl.Text = "Control Type"
        Me.ControlLbl.TextAlign = ContentAlignment.MiddleCenter
        Me.ConfigPage.Controls.Add(Me.ControlLbl)
        ' 
        ' CtrlTypeCmBx
        ' 
        Me.CtrlTypeCmBx.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CtrlTypeCmBx.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.CtrlTypeCmBx.FormattingEnabled = True
        Me.CtrlTypeCmBx.Items.AddRange(New Object() {"Single Loop", "Cascaded with 2 feedback", "Parallel Loop", "Ratio Loop", "Cascaded with 1 feedback"})
        '
        'CtrlTypeCmBx
        '
        Me.CtrlTypeCmBx.Location = New Point(300, 70)
        Me.CtrlTypeCmBx.Name = "CtrlTypeCmBx"
        Me.CtrlTypeCmBx.Size = New Size(250, 25)
        Me.ConfigPage.Controls.Add(Me.CtrlTypeCmBx)
        ' 
        ' LimitCkBx
        ' 
        Me.LimitCkBx.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.LimitCkBx.Location = New Point(300, 110)
        Me.LimitCkBx.Name = "LimitCkBx"
        Me.LimitCkBx.Size = New Size(250, 25)
        Me.LimitCkBx.Text = "Limit Control"
        Me.LimitCkBx.UseVisualStyleBackColor = True
        Me.ConfigPage.Controls.Add(Me.LimitCkBx)
        ' 
        ' TitleLbl
        ' 
        Me.TitleLbl.AutoSize = False
        Me.TitleLbl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.TitleLbl.Location = New Point(20, 10)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New Size(380, 25)
        Me.TitleLbl.Text = "Controller Alarms Used"
        Me.TitleLbl.TextAlign = ContentAlignment.MiddleCenter
        Me.AlarmPage.Controls.Add(Me.TitleLbl)
        ' 
        ' AlmCkBx1
        ' 
        Me.AlmCkBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx1.Location = New Point(20, 50)
        Me.AlmCkBx1.Name = "AlmCkBx1"
        Me.AlmCkBx1.Size = New Size(120, 25)
        Me.AlmCkBx1.Text = "Alarm 1"
        Me.AlmCkBx1.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx1)
        ' 
        ' AlmTxBx1
        ' 
        Me.AlmTxBx1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx1.Location = New Point(150, 50)
        Me.AlmTxBx1.Name = "AlmTxBx1"
        Me.AlmTxBx1.Size = New Size(250, 25)
        Me.AlmTxBx1.Text = "Alarm 1"
        Me.AlmTxBx1.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx1)
        ' 
        ' AlmCkBx2
        ' 
        Me.AlmCkBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx2.Location = New Point(20, 95)
        Me.AlmCkBx2.Name = "AlmCkBx2"
        Me.AlmCkBx2.Size = New Size(120, 25)
        Me.AlmCkBx2.Text = "Alarm 2"
        Me.AlmCkBx2.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx2)
        ' 
        ' AlmTxBx2
        ' 
        Me.AlmTxBx2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx2.Location = New Point(150, 95)
        Me.AlmTxBx2.Name = "AlmTxBx2"
        Me.AlmTxBx2.Size = New Size(250, 25)
        Me.AlmTxBx2.Text = "Alarm 2"
        Me.AlmTxBx2.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx2)
        ' 
        ' AlmCkBx3
        ' 
        Me.AlmCkBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx3.Location = New Point(20, 140)
        Me.AlmCkBx3.Name = "AlmCkBx3"
        Me.AlmCkBx3.Size = New Size(120, 25)
        Me.AlmCkBx3.Text = "Alarm 3"
        Me.AlmCkBx3.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx3)
        ' 
        ' AlmTxBx3
        ' 
        Me.AlmTxBx3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx3.Location = New Point(150, 140)
        Me.AlmTxBx3.Name = "AlmTxBx3"
        Me.AlmTxBx3.Size = New Size(250, 25)
        Me.AlmTxBx3.Text = "Alarm 3"
        Me.AlmTxBx3.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx3)
        ' 
        ' AlmCkBx4
        ' 
        Me.AlmCkBx4.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx4.Location = New Point(20, 185)
        Me.AlmCkBx4.Name = "AlmCkBx4"
        Me.AlmCkBx4.Size = New Size(120, 25)
        Me.AlmCkBx4.Text = "Alarm 4"
        Me.AlmCkBx4.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx4)
        ' 
        ' AlmTxBx4
        ' 
        Me.AlmTxBx4.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx4.Location = New Point(150, 185)
        Me.AlmTxBx4.Name = "AlmTxBx4"
        Me.AlmTxBx4.Size = New Size(250, 25)
        Me.AlmTxBx4.Text = "Alarm 4"
        Me.AlmTxBx4.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx4)
        ' 
        ' AlmCkBx5
        ' 
        Me.AlmCkBx5.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx5.Location = New Point(20, 230)
        Me.AlmCkBx5.Name = "AlmCkBx5"
        Me.AlmCkBx5.Size = New Size(120, 25)
        Me.AlmCkBx5.Text = "Alarm 5"
        Me.AlmCkBx5.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx5)
        ' 
        ' AlmTxBx5
        ' 
        Me.AlmTxBx5.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx5.Location = New Point(150, 230)
        Me.AlmTxBx5.Name = "AlmTxBx5"
        Me.AlmTxBx5.Size = New Size(250, 25)
        Me.AlmTxBx5.Text = "Alarm 5"
        Me.AlmTxBx5.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx5)
        ' 
        ' AlmCkBx6
        ' 
        Me.AlmCkBx6.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx6.Location = New Point(20, 275)
        Me.AlmCkBx6.Name = "AlmCkBx6"
        Me.AlmCkBx6.Size = New Size(120, 25)
        Me.AlmCkBx6.Text = "Alarm 6"
        Me.AlmCkBx6.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx6)
        ' 
        ' AlmTxBx6
        ' 
        Me.AlmTxBx6.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx6.Location = New Point(150, 275)
        Me.AlmTxBx6.Name = "AlmTxBx6"
        Me.AlmTxBx6.Size = New Size(250, 25)
        Me.AlmTxBx6.Text = "Alarm 6"
        Me.AlmTxBx6.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx6)
        ' 
        ' AlmCkBx7
        ' 
        Me.AlmCkBx7.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx7.Location = New Point(20, 320)
        Me.AlmCkBx7.Name = "AlmCkBx7"
        Me.AlmCkBx7.Size = New Size(120, 25)
        Me.AlmCkBx7.Text = "Alarm 7"
        Me.AlmCkBx7.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx7)
        ' 
        ' AlmTxBx7
        ' 
        Me.AlmTxBx7.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx7.Location = New Point(150, 320)
        Me.AlmTxBx7.Name = "AlmTxBx7"
        Me.AlmTxBx7.Size = New Size(250, 25)
        Me.AlmTxBx7.Text = "Alarm 7"
        Me.AlmTxBx7.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx7)
        ' 
        ' AlmCkBx8
        ' 
        Me.AlmCkBx8.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmCkBx8.Location = New Point(20, 365)
        Me.AlmCkBx8.Name = "AlmCkBx8"
        Me.AlmCkBx8.Size = New Size(120, 25)
        Me.AlmCkBx8.Text = "Alarm 8"
        Me.AlmCkBx8.UseVisualStyleBackColor = True
        Me.AlarmPage.Controls.Add(Me.AlmCkBx8)
        ' 
        ' AlmTxBx8
        ' 
        Me.AlmTxBx8.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.AlmTxBx8.Location = New Point(150, 365)
        Me.AlmTxBx8.Name = "AlmTxBx8"
        Me.AlmTxBx8.Size = New Size(250, 25)
        Me.AlmTxBx8.Text = "Alarm 8"
        Me.AlmTxBx8.TextAlign = HorizontalAlignment.Center
        Me.AlarmPage.Controls.Add(Me.AlmTxBx8)
        ' 
        ' Info2Lbl
        ' 
        Me.Info2Lbl.AutoSize = False
        Me.Info2Lbl.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Me.Info2Lbl.Location = New Point(420, 50)
        Me.Info2Lbl.Name = "Info2Lbl"
        Me.Info2Lbl.Size = New Size(400, 50)
        Me.Info2Lbl.Text = "Check each alarm the controller uses and give it a name."
        Me.Info2Lbl.TextAlign = ContentAlignment.MiddleCenter
        Me.AlarmPage.Controls.Add(Me.Info2Lbl)
        ' 
        ' AlarmPage
        ' 
        Me.AlarmPage.Location = New Point(4, 35)
        Me.AlarmPage.Name = "AlarmPage"
        Me.AlarmPage.Size = New Size(954, 466)
        Me.AlarmPage.Text = "Alarms"
        Me.AlarmPage.UseVisualStyleBackColor = True
        Me.AlarmTab.Controls.Add(Me.AlarmPage)
        AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        AutoScroll = True
        BackColor = System.Drawing.SystemColors.Control
        ClientSize = New System.Drawing.Size(990, 598)
        Controls.Add(EditLbl)
        Controls.Add(NameTxtBx)
        Controls.Add(WELVIMEXNamelbl)
        Controls.Add(ExitButton)
        Controls.Add(AlarmTab)
        Controls.Add(IPAddrLbl)
        Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Name = "MCT4Setup"
        Text = "Add New WELVIMEX on Network"
        EventsPage.ResumeLayout(False)
        EventsPage.PerformLayout()
        AlarmTab.ResumeLayout(False)
        Me.Comms.ResumeLayout(False)
        Me.Comms.PerformLayout()
        IPLabelGrpBx.ResumeLayout(False)
        IPLabelGrpBx.PerformLayout()
        CType(Me.ThumbsUpPxBx, System.ComponentModel.ISupportInitialize).EndInit()
        ConfigPage.ResumeLayout(False)
        ConfigPage.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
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
    End Sub


    Friend WithEvents EditLbl As Label
    Friend WithEvents NameTxtBx As TextBox
    Friend WithEvents WELVIMEXNamelbl As Label
    Friend WithEvents ExitButton As Button
    Friend WithEvents IPAddrLbl As Label
    Friend WithEvents AlarmTab As TabControl
    Friend WithEvents Comms As TabPage
    Friend WithEvents ComLbl As Label
    Friend WithEvents SerialBtn As Button
    Friend WithEvents IPNoteLblF As Label
    Friend WithEvents InfoLbl1 As Label
    Friend WithEvents IPLabelGrpBx As GroupBox
    Friend WithEvents IPLbl6F As Label
    Friend WithEvents IPLbl5F As Label
    Friend WithEvents IPLbl4F As Label
    Friend WithEvents IPLbl3F As Label
    Friend WithEvents IPLbl2F As Label
    Friend WithEvents IPLbl1F As Label
    Friend WithEvents WELVIMEXInfoLbl As Label
    Friend WithEvents ConnectLbl As Label
    Friend WithEvents OrLbl As Label
    Friend WithEvents ThumbsUpPxBx As PictureBox
    Friend WithEvents IpInfoLbl As Label
    Friend WithEvents ModbusRTUCkBx As CheckBox
    Friend WithEvents CommsTitle As Label
    Friend WithEvents BaudRateCmboBx As ComboBox
    Friend WithEvents SerialTitleLbl As Label
    Friend WithEvents PCComLbl As Label
    Friend WithEvents PortCmboBx As ComboBox
    Friend WithEvents BaudRateLbl As Label
    Friend WithEvents NetworkAddrBtn As Button
    Friend WithEvents NetworkAddr As Label
    Friend WithEvents InfoLbl As Label
    Friend WithEvents IPaddressBtn As Button
    Friend WithEvents IPLabel0 As Label
    Friend WithEvents IPLabel As Label
    Friend WithEvents ConfigPage As TabPage
    Friend WithEvents AnalogSclLbl As Label
    Friend WithEvents InputScaleCmBx As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents LoopLbl1 As Label
    Friend WithEvents LoopLbl2 As Label
    Friend WithEvents LoopLbl3 As Label
    Friend WithEvents CLPNamesLbl As Label
    Friend WithEvents CntrlTxBx3 As TextBox
    Friend WithEvents CntrlTxBx2 As TextBox
    Friend WithEvents CntrlTxBx1 As TextBox
    Friend WithEvents EventsPage As TabPage
    Friend WithEvents Label5 As Label
    Friend WithEvents ReadOnly6 As CheckBox
    Friend WithEvents ReadOnly5 As CheckBox
    Friend WithEvents ReadOnly4 As CheckBox
    Friend WithEvents ReadOnly3 As CheckBox
    Friend WithEvents ReadOnly2 As CheckBox
    Friend WithEvents ReadOnly1 As CheckBox
    Friend WithEvents EventText6 As TextBox
    Friend WithEvents EventText5 As TextBox
    Friend WithEvents EventText4 As TextBox
    Friend WithEvents EventText3 As TextBox
    Friend WithEvents EventText2 As TextBox
    Friend WithEvents EventText1 As TextBox
    Public Control As Control1
    Friend WithEvents OutButton6 As Button
    Friend WithEvents OutButton5 As Button
    Friend WithEvents OutButton4 As Button
End Class
