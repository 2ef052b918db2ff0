Partial Class D4TSetup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(D4TSetup))
        Me.SetupTab = New System.Windows.Forms.TabControl()
        Me.Comms = New System.Windows.Forms.TabPage()
        Me.WELVIMEXInfoLbl = New System.Windows.Forms.Label()
        Me.ScanProgressBar = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IPAddressLstBx = New System.Windows.Forms.ListBox()
        Me.ConnectLbl = New System.Windows.Forms.Label()
        Me.OrLbl = New System.Windows.Forms.Label()
        Me.ThumbsUpPxBx = New System.Windows.Forms.PictureBox()
        Me.ScanLbl1 = New System.Windows.Forms.Label()
        Me.IPLabelGrpBx = New System.Windows.Forms.GroupBox()
        Me.IPLbl6 = New System.Windows.Forms.Label()
        Me.IPLbl5 = New System.Windows.Forms.Label()
        Me.IPLbl4 = New System.Windows.Forms.Label()
        Me.IPLbl3 = New System.Windows.Forms.Label()
        Me.IPlbl2 = New System.Windows.Forms.Label()
        Me.IPLbl1 = New System.Windows.Forms.Label()
        Me.IpInfoLbl = New System.Windows.Forms.Label()
        Me.IPNoteLbl = New System.Windows.Forms.Label()
        Me.CommsTitle = New System.Windows.Forms.Label()
        Me.InfoLbl = New System.Windows.Forms.Label()
        Me.IPaddressBtn = New System.Windows.Forms.Button()
        Me.IPLabel0 = New System.Windows.Forms.Label()
        Me.IPLabel = New System.Windows.Forms.Label()
        Me.AnalogInputs = New System.Windows.Forms.TabPage()
        Me.AnalogScLbl = New System.Windows.Forms.Label()
        Me.InputScaleCmBx = New System.Windows.Forms.ComboBox()
        Me.WELVIMEXPartNumLbl = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.UnitsTxBx24 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx23 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx22 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx21 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx20 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx19 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx18 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx17 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx16 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx15 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx14 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx13 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx12 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx11 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx10 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx9 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx8 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx7 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx6 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx5 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx4 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx3 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx2 = New System.Windows.Forms.TextBox()
        Me.UnitsTxBx1 = New System.Windows.Forms.TextBox()
        Me.NameTxBx24 = New System.Windows.Forms.TextBox()
        Me.NameTxBx23 = New System.Windows.Forms.TextBox()
        Me.NameTxBx22 = New System.Windows.Forms.TextBox()
        Me.NameTxBx21 = New System.Windows.Forms.TextBox()
        Me.NameTxBx20 = New System.Windows.Forms.TextBox()
        Me.NameTxBx19 = New System.Windows.Forms.TextBox()
        Me.NameTxBx18 = New System.Windows.Forms.TextBox()
        Me.NameTxBx17 = New System.Windows.Forms.TextBox()
        Me.NameTxBx16 = New System.Windows.Forms.TextBox()
        Me.NameTxBx15 = New System.Windows.Forms.TextBox()
        Me.NameTxBx14 = New System.Windows.Forms.TextBox()
        Me.NameTxBx13 = New System.Windows.Forms.TextBox()
        Me.NameTxBx12 = New System.Windows.Forms.TextBox()
        Me.NameTxBx11 = New System.Windows.Forms.TextBox()
        Me.NameTxBx10 = New System.Windows.Forms.TextBox()
        Me.NameTxBx9 = New System.Windows.Forms.TextBox()
        Me.NameTxBx8 = New System.Windows.Forms.TextBox()
        Me.NameTxBx7 = New System.Windows.Forms.TextBox()
        Me.NameTxBx6 = New System.Windows.Forms.TextBox()
        Me.NameTxBx5 = New System.Windows.Forms.TextBox()
        Me.NameTxBx4 = New System.Windows.Forms.TextBox()
        Me.NameTxBx3 = New System.Windows.Forms.TextBox()
        Me.NameTxBx2 = New System.Windows.Forms.TextBox()
        Me.NameTxBx1 = New System.Windows.Forms.TextBox()
        Me.SensorCkBx24 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx23 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx22 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx21 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx20 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx19 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx18 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx17 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx16 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx15 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx14 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx13 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx12 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx11 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx10 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx9 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx8 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx7 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx6 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx5 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx4 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx3 = New System.Windows.Forms.CheckBox()
        Me.SensorCkBx2 = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.SensorCkBx1 = New System.Windows.Forms.CheckBox()
        Me.EditLbl = New System.Windows.Forms.Label()
        Me.NameTxtBx = New System.Windows.Forms.TextBox()
        Me.WELVIMEXNamelbl = New System.Windows.Forms.Label()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.IPAddrLbl = New System.Windows.Forms.Label()
        Me.D4TScanTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SetupTab.SuspendLayout()
        Me.Comms.SuspendLayout()
        CType(Me.ThumbsUpPxBx, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.IPLabelGrpBx.SuspendLayout()
        Me.AnalogInputs.SuspendLayout()
        Me.SuspendLayout()
        '
        'SetupTab
        '
        Me.SetupTab.Controls.Add(Me.Comms)
        Me.SetupTab.Controls.Add(Me.AnalogInputs)
        Me.SetupTab.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SetupTab.Location = New System.Drawing.Point(10, 13)
        Me.SetupTab.Name = "SetupTab"
        Me.SetupTab.SelectedIndex = 0
        Me.SetupTab.Size = New System.Drawing.Size(897, 561)
        Me.SetupTab.TabIndex = 199
        '
        'Comms
        '
        Me.Comms.Controls.Add(Me.WELVIMEXInfoLbl)
        Me.Comms.Controls.Add(Me.ScanProgressBar)
        Me.Comms.Controls.Add(Me.Label1)
        Me.Comms.Controls.Add(Me.IPAddressLstBx)
        Me.Comms.Controls.Add(Me.ConnectLbl)
        Me.Comms.Controls.Add(Me.OrLbl)
        Me.Comms.Controls.Add(Me.ThumbsUpPxBx)
        Me.Comms.Controls.Add(Me.ScanLbl1)
        Me.Comms.Controls.Add(Me.IPLabelGrpBx)
        Me.Comms.Controls.Add(Me.IpInfoLbl)
        Me.Comms.Controls.Add(Me.IPNoteLbl)
        Me.Comms.Controls.Add(Me.CommsTitle)
        Me.Comms.Controls.Add(Me.InfoLbl)
        Me.Comms.Controls.Add(Me.IPaddressBtn)
        Me.Comms.Controls.Add(Me.IPLabel0)
        Me.Comms.Controls.Add(Me.IPLabel)
        Me.Comms.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Comms.Location = New System.Drawing.Point(4, 35)
        Me.Comms.Name = "Comms"
        Me.Comms.Size = New System.Drawing.Size(889, 522)
        Me.Comms.TabIndex = 5
        Me.Comms.Text = "Communications"
        Me.Comms.UseVisualStyleBackColor = True
        '
        'WELVIMEXInfoLbl
        '
        Me.WELVIMEXInfoLbl.AutoSize = True
        Me.WELVIMEXInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.WELVIMEXInfoLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WELVIMEXInfoLbl.Location = New System.Drawing.Point(7, 372)
        Me.WELVIMEXInfoLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.WELVIMEXInfoLbl.Name = "WELVIMEXInfoLbl"
        Me.WELVIMEXInfoLbl.Size = New System.Drawing.Size(232, 112)
        Me.WELVIMEXInfoLbl.TabIndex = 312
        Me.WELVIMEXInfoLbl.Text = resources.GetString("WELVIMEXInfoLbl.Text")
        '
        'ScanProgressBar
        '
        Me.ScanProgressBar.BackColor = System.Drawing.Color.Lime
        Me.ScanProgressBar.Location = New System.Drawing.Point(217, 77)
        Me.ScanProgressBar.Margin = New System.Windows.Forms.Padding(2)
        Me.ScanProgressBar.Name = "ScanProgressBar"
        Me.ScanProgressBar.Size = New System.Drawing.Size(324, 21)
        Me.ScanProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ScanProgressBar.TabIndex = 311
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(573, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(302, 37)
        Me.Label1.TabIndex = 310
        Me.Label1.Text = "D4T Manual IP Address To Add:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'IPAddressLstBx
        '
        Me.IPAddressLstBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddressLstBx.FormattingEnabled = True
        Me.IPAddressLstBx.ItemHeight = 21
        Me.IPAddressLstBx.Location = New System.Drawing.Point(217, 112)
        Me.IPAddressLstBx.Margin = New System.Windows.Forms.Padding(2)
        Me.IPAddressLstBx.Name = "IPAddressLstBx"
        Me.IPAddressLstBx.Size = New System.Drawing.Size(326, 130)
        Me.IPAddressLstBx.TabIndex = 309
        '
        'ConnectLbl
        '
        Me.ConnectLbl.AutoSize = True
        Me.ConnectLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConnectLbl.ForeColor = System.Drawing.Color.Green
        Me.ConnectLbl.Location = New System.Drawing.Point(704, 332)
        Me.ConnectLbl.Name = "ConnectLbl"
        Me.ConnectLbl.Size = New System.Drawing.Size(189, 84)
        Me.ConnectLbl.TabIndex = 307
        Me.ConnectLbl.Text = "Ethernet Port" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Opened, Go To" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sensor Setup Tab!"
        Me.ConnectLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OrLbl
        '
        Me.OrLbl.AutoSize = True
        Me.OrLbl.Font = New System.Drawing.Font("Arial", 25.8!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrLbl.ForeColor = System.Drawing.Color.Green
        Me.OrLbl.Location = New System.Drawing.Point(548, 76)
        Me.OrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.OrLbl.Name = "OrLbl"
        Me.OrLbl.Size = New System.Drawing.Size(0, 41)
        Me.OrLbl.TabIndex = 305
        '
        'ThumbsUpPxBx
        '
        Me.ThumbsUpPxBx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ThumbsUpPxBx.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ThumbsUpPxBx.Cursor = System.Windows.Forms.Cursors.Default
        Me.ThumbsUpPxBx.Image = CType(resources.GetObject("ThumbsUpPxBx.Image"), System.Drawing.Image)
        Me.ThumbsUpPxBx.Location = New System.Drawing.Point(759, 420)
        Me.ThumbsUpPxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ThumbsUpPxBx.Name = "ThumbsUpPxBx"
        Me.ThumbsUpPxBx.Size = New System.Drawing.Size(129, 104)
        Me.ThumbsUpPxBx.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ThumbsUpPxBx.TabIndex = 304
        Me.ThumbsUpPxBx.TabStop = False
        Me.ThumbsUpPxBx.Visible = False
        '
        'ScanLbl1
        '
        Me.ScanLbl1.AutoSize = True
        Me.ScanLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScanLbl1.ForeColor = System.Drawing.Color.Green
        Me.ScanLbl1.Location = New System.Drawing.Point(213, 48)
        Me.ScanLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ScanLbl1.Name = "ScanLbl1"
        Me.ScanLbl1.Size = New System.Drawing.Size(351, 26)
        Me.ScanLbl1.TabIndex = 303
        Me.ScanLbl1.Text = "Discovering D4T's On Local Network..."
        '
        'IPLabelGrpBx
        '
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl6)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl5)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl4)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl3)
        Me.IPLabelGrpBx.Controls.Add(Me.IPlbl2)
        Me.IPLabelGrpBx.Controls.Add(Me.IPLbl1)
        Me.IPLabelGrpBx.Location = New System.Drawing.Point(9, 92)
        Me.IPLabelGrpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Name = "IPLabelGrpBx"
        Me.IPLabelGrpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.IPLabelGrpBx.Size = New System.Drawing.Size(124, 167)
        Me.IPLabelGrpBx.TabIndex = 299
        Me.IPLabelGrpBx.TabStop = False
        '
        'IPLbl6
        '
        Me.IPLbl6.AutoSize = True
        Me.IPLbl6.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl6.ForeColor = System.Drawing.Color.Red
        Me.IPLbl6.Location = New System.Drawing.Point(4, 137)
        Me.IPLbl6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl6.Name = "IPLbl6"
        Me.IPLbl6.Size = New System.Drawing.Size(93, 20)
        Me.IPLbl6.TabIndex = 303
        Me.IPLbl6.Text = "IP Address 1"
        '
        'IPLbl5
        '
        Me.IPLbl5.AutoSize = True
        Me.IPLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl5.ForeColor = System.Drawing.Color.Red
        Me.IPLbl5.Location = New System.Drawing.Point(4, 113)
        Me.IPLbl5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl5.Name = "IPLbl5"
        Me.IPLbl5.Size = New System.Drawing.Size(93, 20)
        Me.IPLbl5.TabIndex = 302
        Me.IPLbl5.Text = "IP Address 1"
        '
        'IPLbl4
        '
        Me.IPLbl4.AutoSize = True
        Me.IPLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl4.ForeColor = System.Drawing.Color.Red
        Me.IPLbl4.Location = New System.Drawing.Point(4, 90)
        Me.IPLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl4.Name = "IPLbl4"
        Me.IPLbl4.Size = New System.Drawing.Size(93, 20)
        Me.IPLbl4.TabIndex = 301
        Me.IPLbl4.Text = "IP Address 1"
        '
        'IPLbl3
        '
        Me.IPLbl3.AutoSize = True
        Me.IPLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl3.ForeColor = System.Drawing.Color.Red
        Me.IPLbl3.Location = New System.Drawing.Point(4, 67)
        Me.IPLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl3.Name = "IPLbl3"
        Me.IPLbl3.Size = New System.Drawing.Size(93, 20)
        Me.IPLbl3.TabIndex = 300
        Me.IPLbl3.Text = "IP Address 1"
        '
        'IPlbl2
        '
        Me.IPlbl2.AutoSize = True
        Me.IPlbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPlbl2.ForeColor = System.Drawing.Color.Red
        Me.IPlbl2.Location = New System.Drawing.Point(4, 43)
        Me.IPlbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPlbl2.Name = "IPlbl2"
        Me.IPlbl2.Size = New System.Drawing.Size(93, 20)
        Me.IPlbl2.TabIndex = 299
        Me.IPlbl2.Text = "IP Address 1"
        '
        'IPLbl1
        '
        Me.IPLbl1.AutoSize = True
        Me.IPLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLbl1.ForeColor = System.Drawing.Color.Red
        Me.IPLbl1.Location = New System.Drawing.Point(4, 20)
        Me.IPLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPLbl1.Name = "IPLbl1"
        Me.IPLbl1.Size = New System.Drawing.Size(93, 20)
        Me.IPLbl1.TabIndex = 298
        Me.IPLbl1.Text = "IP Address 1"
        '
        'IpInfoLbl
        '
        Me.IpInfoLbl.AutoSize = True
        Me.IpInfoLbl.BackColor = System.Drawing.SystemColors.Info
        Me.IpInfoLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IpInfoLbl.Location = New System.Drawing.Point(6, 275)
        Me.IpInfoLbl.Name = "IpInfoLbl"
        Me.IpInfoLbl.Size = New System.Drawing.Size(232, 80)
        Me.IpInfoLbl.TabIndex = 297
        Me.IpInfoLbl.Text = "Important: Make sure that" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "one of the IP Addresses in" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "the Box above is ""Green"" wh" &
    "ich" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "means it is on the same subnet " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "as the D4T IP Address to work properly."
        Me.IpInfoLbl.Visible = False
        '
        'IPNoteLbl
        '
        Me.IPNoteLbl.AutoSize = True
        Me.IPNoteLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPNoteLbl.Location = New System.Drawing.Point(7, 14)
        Me.IPNoteLbl.Name = "IPNoteLbl"
        Me.IPNoteLbl.Size = New System.Drawing.Size(116, 64)
        Me.IPNoteLbl.TabIndex = 295
        Me.IPNoteLbl.Text = "list of IP Addresses" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "From Network" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Adapters Installed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "on this PC:"
        '
        'CommsTitle
        '
        Me.CommsTitle.AutoSize = True
        Me.CommsTitle.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommsTitle.ForeColor = System.Drawing.Color.Navy
        Me.CommsTitle.Location = New System.Drawing.Point(278, 14)
        Me.CommsTitle.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.CommsTitle.Name = "CommsTitle"
        Me.CommsTitle.Size = New System.Drawing.Size(338, 26)
        Me.CommsTitle.TabIndex = 293
        Me.CommsTitle.Text = "Configure Ethernet Communications" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.CommsTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'InfoLbl
        '
        Me.InfoLbl.AutoSize = True
        Me.InfoLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLbl.Location = New System.Drawing.Point(574, 205)
        Me.InfoLbl.Name = "InfoLbl"
        Me.InfoLbl.Size = New System.Drawing.Size(190, 16)
        Me.InfoLbl.TabIndex = 269
        Me.InfoLbl.Text = "*192.168.0.222 is Factory Default"
        '
        'IPaddressBtn
        '
        Me.IPaddressBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.IPaddressBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPaddressBtn.ForeColor = System.Drawing.Color.Black
        Me.IPaddressBtn.Location = New System.Drawing.Point(760, 136)
        Me.IPaddressBtn.Name = "IPaddressBtn"
        Me.IPaddressBtn.Size = New System.Drawing.Size(114, 67)
        Me.IPaddressBtn.TabIndex = 268
        Me.IPaddressBtn.Text = "Enter WELVIMEX" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address"
        Me.IPaddressBtn.UseVisualStyleBackColor = True
        '
        'IPLabel0
        '
        Me.IPLabel0.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel0.ForeColor = System.Drawing.Color.Navy
        Me.IPLabel0.Location = New System.Drawing.Point(552, 112)
        Me.IPLabel0.Name = "IPLabel0"
        Me.IPLabel0.Size = New System.Drawing.Size(187, 58)
        Me.IPLabel0.TabIndex = 267
        Me.IPLabel0.Text = "Current D4T " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "IP Address to Add:"
        Me.IPLabel0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'IPLabel
        '
        Me.IPLabel.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPLabel.ForeColor = System.Drawing.Color.Black
        Me.IPLabel.Location = New System.Drawing.Point(573, 168)
        Me.IPLabel.Name = "IPLabel"
        Me.IPLabel.Size = New System.Drawing.Size(182, 30)
        Me.IPLabel.TabIndex = 266
        Me.IPLabel.Text = "192.168.0.222"
        Me.IPLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AnalogInputs
        '
        Me.AnalogInputs.Controls.Add(Me.AnalogScLbl)
        Me.AnalogInputs.Controls.Add(Me.InputScaleCmBx)
        Me.AnalogInputs.Controls.Add(Me.WELVIMEXPartNumLbl)
        Me.AnalogInputs.Controls.Add(Me.Label10)
        Me.AnalogInputs.Controls.Add(Me.Label11)
        Me.AnalogInputs.Controls.Add(Me.Label17)
        Me.AnalogInputs.Controls.Add(Me.Label26)
        Me.AnalogInputs.Controls.Add(Me.Label27)
        Me.AnalogInputs.Controls.Add(Me.Label28)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx24)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx23)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx22)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx21)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx20)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx19)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx18)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx17)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx16)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx15)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx14)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx13)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx12)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx11)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx10)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx9)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx8)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx7)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx6)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx5)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx4)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx3)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx2)
        Me.AnalogInputs.Controls.Add(Me.UnitsTxBx1)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx24)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx23)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx22)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx21)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx20)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx19)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx18)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx17)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx16)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx15)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx14)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx13)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx12)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx11)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx10)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx9)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx8)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx7)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx6)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx5)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx4)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx3)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx2)
        Me.AnalogInputs.Controls.Add(Me.NameTxBx1)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx24)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx23)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx22)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx21)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx20)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx19)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx18)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx17)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx16)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx15)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx14)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx13)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx12)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx11)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx10)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx9)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx8)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx7)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx6)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx5)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx4)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx3)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx2)
        Me.AnalogInputs.Controls.Add(Me.Label29)
        Me.AnalogInputs.Controls.Add(Me.SensorCkBx1)
        Me.AnalogInputs.Location = New System.Drawing.Point(4, 35)
        Me.AnalogInputs.Margin = New System.Windows.Forms.Padding(2)
        Me.AnalogInputs.Name = "AnalogInputs"
        Me.AnalogInputs.Size = New System.Drawing.Size(889, 522)
        Me.AnalogInputs.TabIndex = 6
        Me.AnalogInputs.Text = "Analog Inputs"
        Me.AnalogInputs.UseVisualStyleBackColor = True
        '
        'AnalogScLbl
        '
        Me.AnalogScLbl.AutoSize = True
        Me.AnalogScLbl.BackColor = System.Drawing.Color.Transparent
        Me.AnalogScLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AnalogScLbl.ForeColor = System.Drawing.Color.Black
        Me.AnalogScLbl.Location = New System.Drawing.Point(372, 180)
        Me.AnalogScLbl.Name = "AnalogScLbl"
        Me.AnalogScLbl.Size = New System.Drawing.Size(85, 32)
        Me.AnalogScLbl.TabIndex = 718
        Me.AnalogScLbl.Text = "Input Values" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Decimal Scale"
        Me.AnalogScLbl.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InputScaleCmBx
        '
        Me.InputScaleCmBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InputScaleCmBx.FormattingEnabled = True
        Me.InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        Me.InputScaleCmBx.Location = New System.Drawing.Point(366, 220)
        Me.InputScaleCmBx.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.InputScaleCmBx.Name = "InputScaleCmBx"
        Me.InputScaleCmBx.Size = New System.Drawing.Size(100, 24)
        Me.InputScaleCmBx.TabIndex = 719
        '
        'WELVIMEXPartNumLbl
        '
        Me.WELVIMEXPartNumLbl.AutoSize = True
        Me.WELVIMEXPartNumLbl.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WELVIMEXPartNumLbl.Location = New System.Drawing.Point(322, 137)
        Me.WELVIMEXPartNumLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.WELVIMEXPartNumLbl.Name = "WELVIMEXPartNumLbl"
        Me.WELVIMEXPartNumLbl.Size = New System.Drawing.Size(181, 19)
        Me.WELVIMEXPartNumLbl.TabIndex = 717
        Me.WELVIMEXPartNumLbl.Text = "F4TXXXXXXXXXXXXX"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(536, 40)
        Me.Label10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(66, 16)
        Me.Label10.TabIndex = 716
        Me.Label10.Text = "D4T Slot #"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(629, 40)
        Me.Label11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 16)
        Me.Label11.TabIndex = 715
        Me.Label11.Text = "Analog Input"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(734, 40)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 16)
        Me.Label17.TabIndex = 714
        Me.Label17.Text = "Units"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(58, 37)
        Me.Label26.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(66, 16)
        Me.Label26.TabIndex = 713
        Me.Label26.Text = "D4T Slot #"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(152, 37)
        Me.Label27.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(79, 16)
        Me.Label27.TabIndex = 712
        Me.Label27.Text = "Analog Input"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(257, 37)
        Me.Label28.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(38, 16)
        Me.Label28.TabIndex = 711
        Me.Label28.Text = "Units"
        '
        'UnitsTxBx24
        '
        Me.UnitsTxBx24.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx24.Location = New System.Drawing.Point(728, 489)
        Me.UnitsTxBx24.MaxLength = 4
        Me.UnitsTxBx24.Name = "UnitsTxBx24"
        Me.UnitsTxBx24.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx24.TabIndex = 710
        Me.UnitsTxBx24.Text = "XXXX"
        '
        'UnitsTxBx23
        '
        Me.UnitsTxBx23.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx23.Location = New System.Drawing.Point(728, 451)
        Me.UnitsTxBx23.MaxLength = 4
        Me.UnitsTxBx23.Name = "UnitsTxBx23"
        Me.UnitsTxBx23.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx23.TabIndex = 709
        Me.UnitsTxBx23.Text = "XXXX"
        '
        'UnitsTxBx22
        '
        Me.UnitsTxBx22.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx22.Location = New System.Drawing.Point(728, 413)
        Me.UnitsTxBx22.MaxLength = 4
        Me.UnitsTxBx22.Name = "UnitsTxBx22"
        Me.UnitsTxBx22.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx22.TabIndex = 708
        Me.UnitsTxBx22.Text = "XXXX"
        '
        'UnitsTxBx21
        '
        Me.UnitsTxBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx21.Location = New System.Drawing.Point(728, 374)
        Me.UnitsTxBx21.MaxLength = 4
        Me.UnitsTxBx21.Name = "UnitsTxBx21"
        Me.UnitsTxBx21.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx21.TabIndex = 707
        Me.UnitsTxBx21.Text = "XXXX"
        '
        'UnitsTxBx20
        '
        Me.UnitsTxBx20.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx20.Location = New System.Drawing.Point(728, 332)
        Me.UnitsTxBx20.MaxLength = 4
        Me.UnitsTxBx20.Name = "UnitsTxBx20"
        Me.UnitsTxBx20.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx20.TabIndex = 706
        Me.UnitsTxBx20.Text = "XXXX"
        '
        'UnitsTxBx19
        '
        Me.UnitsTxBx19.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx19.Location = New System.Drawing.Point(728, 293)
        Me.UnitsTxBx19.MaxLength = 4
        Me.UnitsTxBx19.Name = "UnitsTxBx19"
        Me.UnitsTxBx19.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx19.TabIndex = 705
        Me.UnitsTxBx19.Text = "XXXX"
        '
        'UnitsTxBx18
        '
        Me.UnitsTxBx18.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx18.Location = New System.Drawing.Point(728, 255)
        Me.UnitsTxBx18.MaxLength = 4
        Me.UnitsTxBx18.Name = "UnitsTxBx18"
        Me.UnitsTxBx18.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx18.TabIndex = 704
        Me.UnitsTxBx18.Text = "XXXX"
        '
        'UnitsTxBx17
        '
        Me.UnitsTxBx17.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx17.Location = New System.Drawing.Point(728, 217)
        Me.UnitsTxBx17.MaxLength = 4
        Me.UnitsTxBx17.Name = "UnitsTxBx17"
        Me.UnitsTxBx17.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx17.TabIndex = 703
        Me.UnitsTxBx17.Text = "XXXX"
        '
        'UnitsTxBx16
        '
        Me.UnitsTxBx16.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx16.Location = New System.Drawing.Point(728, 178)
        Me.UnitsTxBx16.MaxLength = 4
        Me.UnitsTxBx16.Name = "UnitsTxBx16"
        Me.UnitsTxBx16.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx16.TabIndex = 702
        Me.UnitsTxBx16.Text = "XXXX"
        '
        'UnitsTxBx15
        '
        Me.UnitsTxBx15.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx15.Location = New System.Drawing.Point(728, 140)
        Me.UnitsTxBx15.MaxLength = 4
        Me.UnitsTxBx15.Name = "UnitsTxBx15"
        Me.UnitsTxBx15.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx15.TabIndex = 701
        Me.UnitsTxBx15.Text = "XXXX"
        '
        'UnitsTxBx14
        '
        Me.UnitsTxBx14.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx14.Location = New System.Drawing.Point(728, 102)
        Me.UnitsTxBx14.MaxLength = 4
        Me.UnitsTxBx14.Name = "UnitsTxBx14"
        Me.UnitsTxBx14.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx14.TabIndex = 700
        Me.UnitsTxBx14.Text = "XXXX"
        '
        'UnitsTxBx13
        '
        Me.UnitsTxBx13.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx13.Location = New System.Drawing.Point(728, 62)
        Me.UnitsTxBx13.MaxLength = 4
        Me.UnitsTxBx13.Name = "UnitsTxBx13"
        Me.UnitsTxBx13.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx13.TabIndex = 699
        Me.UnitsTxBx13.Text = "XXXX"
        '
        'UnitsTxBx12
        '
        Me.UnitsTxBx12.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx12.Location = New System.Drawing.Point(250, 487)
        Me.UnitsTxBx12.MaxLength = 4
        Me.UnitsTxBx12.Name = "UnitsTxBx12"
        Me.UnitsTxBx12.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx12.TabIndex = 698
        Me.UnitsTxBx12.Text = "XXXX"
        '
        'UnitsTxBx11
        '
        Me.UnitsTxBx11.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx11.Location = New System.Drawing.Point(250, 448)
        Me.UnitsTxBx11.MaxLength = 4
        Me.UnitsTxBx11.Name = "UnitsTxBx11"
        Me.UnitsTxBx11.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx11.TabIndex = 697
        Me.UnitsTxBx11.Text = "XXXX"
        '
        'UnitsTxBx10
        '
        Me.UnitsTxBx10.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx10.Location = New System.Drawing.Point(250, 410)
        Me.UnitsTxBx10.MaxLength = 4
        Me.UnitsTxBx10.Name = "UnitsTxBx10"
        Me.UnitsTxBx10.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx10.TabIndex = 696
        Me.UnitsTxBx10.Text = "XXXX"
        '
        'UnitsTxBx9
        '
        Me.UnitsTxBx9.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx9.Location = New System.Drawing.Point(250, 372)
        Me.UnitsTxBx9.MaxLength = 4
        Me.UnitsTxBx9.Name = "UnitsTxBx9"
        Me.UnitsTxBx9.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx9.TabIndex = 695
        Me.UnitsTxBx9.Text = "XXXX"
        '
        'UnitsTxBx8
        '
        Me.UnitsTxBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx8.Location = New System.Drawing.Point(250, 329)
        Me.UnitsTxBx8.MaxLength = 4
        Me.UnitsTxBx8.Name = "UnitsTxBx8"
        Me.UnitsTxBx8.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx8.TabIndex = 694
        Me.UnitsTxBx8.Text = "XXXX"
        '
        'UnitsTxBx7
        '
        Me.UnitsTxBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx7.Location = New System.Drawing.Point(250, 291)
        Me.UnitsTxBx7.MaxLength = 4
        Me.UnitsTxBx7.Name = "UnitsTxBx7"
        Me.UnitsTxBx7.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx7.TabIndex = 693
        Me.UnitsTxBx7.Text = "XXXX"
        '
        'UnitsTxBx6
        '
        Me.UnitsTxBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx6.Location = New System.Drawing.Point(250, 253)
        Me.UnitsTxBx6.MaxLength = 4
        Me.UnitsTxBx6.Name = "UnitsTxBx6"
        Me.UnitsTxBx6.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx6.TabIndex = 692
        Me.UnitsTxBx6.Text = "XXXX"
        '
        'UnitsTxBx5
        '
        Me.UnitsTxBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx5.Location = New System.Drawing.Point(250, 213)
        Me.UnitsTxBx5.MaxLength = 4
        Me.UnitsTxBx5.Name = "UnitsTxBx5"
        Me.UnitsTxBx5.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx5.TabIndex = 691
        Me.UnitsTxBx5.Text = "XXXX"
        '
        'UnitsTxBx4
        '
        Me.UnitsTxBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx4.Location = New System.Drawing.Point(250, 175)
        Me.UnitsTxBx4.MaxLength = 4
        Me.UnitsTxBx4.Name = "UnitsTxBx4"
        Me.UnitsTxBx4.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx4.TabIndex = 690
        Me.UnitsTxBx4.Text = "XXXX"
        '
        'UnitsTxBx3
        '
        Me.UnitsTxBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx3.Location = New System.Drawing.Point(250, 137)
        Me.UnitsTxBx3.MaxLength = 4
        Me.UnitsTxBx3.Name = "UnitsTxBx3"
        Me.UnitsTxBx3.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx3.TabIndex = 689
        Me.UnitsTxBx3.Text = "XXXX"
        '
        'UnitsTxBx2
        '
        Me.UnitsTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx2.Location = New System.Drawing.Point(250, 98)
        Me.UnitsTxBx2.MaxLength = 4
        Me.UnitsTxBx2.Name = "UnitsTxBx2"
        Me.UnitsTxBx2.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx2.TabIndex = 688
        Me.UnitsTxBx2.Text = "XXXX"
        '
        'UnitsTxBx1
        '
        Me.UnitsTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitsTxBx1.Location = New System.Drawing.Point(250, 60)
        Me.UnitsTxBx1.MaxLength = 4
        Me.UnitsTxBx1.Name = "UnitsTxBx1"
        Me.UnitsTxBx1.Size = New System.Drawing.Size(50, 29)
        Me.UnitsTxBx1.TabIndex = 687
        Me.UnitsTxBx1.Text = "XXXX"
        '
        'NameTxBx24
        '
        Me.NameTxBx24.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx24.Location = New System.Drawing.Point(615, 489)
        Me.NameTxBx24.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx24.MaxLength = 14
        Me.NameTxBx24.Name = "NameTxBx24"
        Me.NameTxBx24.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx24.TabIndex = 686
        Me.NameTxBx24.Text = "Channel 24"
        '
        'NameTxBx23
        '
        Me.NameTxBx23.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx23.Location = New System.Drawing.Point(615, 451)
        Me.NameTxBx23.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx23.MaxLength = 14
        Me.NameTxBx23.Name = "NameTxBx23"
        Me.NameTxBx23.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx23.TabIndex = 685
        Me.NameTxBx23.Text = "Channel 23"
        '
        'NameTxBx22
        '
        Me.NameTxBx22.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx22.Location = New System.Drawing.Point(615, 413)
        Me.NameTxBx22.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx22.MaxLength = 14
        Me.NameTxBx22.Name = "NameTxBx22"
        Me.NameTxBx22.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx22.TabIndex = 684
        Me.NameTxBx22.Text = "Channel 22"
        '
        'NameTxBx21
        '
        Me.NameTxBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx21.Location = New System.Drawing.Point(615, 374)
        Me.NameTxBx21.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx21.MaxLength = 14
        Me.NameTxBx21.Name = "NameTxBx21"
        Me.NameTxBx21.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx21.TabIndex = 683
        Me.NameTxBx21.Text = "Channel 21"
        '
        'NameTxBx20
        '
        Me.NameTxBx20.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx20.Location = New System.Drawing.Point(615, 332)
        Me.NameTxBx20.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx20.MaxLength = 14
        Me.NameTxBx20.Name = "NameTxBx20"
        Me.NameTxBx20.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx20.TabIndex = 682
        Me.NameTxBx20.Text = "Channel 20"
        '
        'NameTxBx19
        '
        Me.NameTxBx19.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx19.Location = New System.Drawing.Point(615, 293)
        Me.NameTxBx19.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx19.MaxLength = 14
        Me.NameTxBx19.Name = "NameTxBx19"
        Me.NameTxBx19.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx19.TabIndex = 681
        Me.NameTxBx19.Text = "Channel 19"
        '
        'NameTxBx18
        '
        Me.NameTxBx18.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx18.Location = New System.Drawing.Point(615, 255)
        Me.NameTxBx18.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx18.MaxLength = 14
        Me.NameTxBx18.Name = "NameTxBx18"
        Me.NameTxBx18.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx18.TabIndex = 680
        Me.NameTxBx18.Text = "Channel 18"
        '
        'NameTxBx17
        '
        Me.NameTxBx17.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx17.Location = New System.Drawing.Point(615, 217)
        Me.NameTxBx17.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx17.MaxLength = 14
        Me.NameTxBx17.Name = "NameTxBx17"
        Me.NameTxBx17.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx17.TabIndex = 679
        Me.NameTxBx17.Text = "Channel 17"
        '
        'NameTxBx16
        '
        Me.NameTxBx16.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx16.Location = New System.Drawing.Point(615, 178)
        Me.NameTxBx16.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx16.MaxLength = 14
        Me.NameTxBx16.Name = "NameTxBx16"
        Me.NameTxBx16.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx16.TabIndex = 678
        Me.NameTxBx16.Text = "Channel 16"
        '
        'NameTxBx15
        '
        Me.NameTxBx15.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx15.Location = New System.Drawing.Point(615, 140)
        Me.NameTxBx15.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx15.MaxLength = 14
        Me.NameTxBx15.Name = "NameTxBx15"
        Me.NameTxBx15.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx15.TabIndex = 677
        Me.NameTxBx15.Text = "Channel 15"
        '
        'NameTxBx14
        '
        Me.NameTxBx14.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx14.Location = New System.Drawing.Point(615, 102)
        Me.NameTxBx14.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx14.MaxLength = 14
        Me.NameTxBx14.Name = "NameTxBx14"
        Me.NameTxBx14.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx14.TabIndex = 676
        Me.NameTxBx14.Text = "Channel 14"
        '
        'NameTxBx13
        '
        Me.NameTxBx13.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx13.Location = New System.Drawing.Point(615, 62)
        Me.NameTxBx13.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx13.MaxLength = 14
        Me.NameTxBx13.Name = "NameTxBx13"
        Me.NameTxBx13.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx13.TabIndex = 675
        Me.NameTxBx13.Text = "Channel 13"
        '
        'NameTxBx12
        '
        Me.NameTxBx12.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx12.Location = New System.Drawing.Point(131, 487)
        Me.NameTxBx12.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx12.MaxLength = 14
        Me.NameTxBx12.Name = "NameTxBx12"
        Me.NameTxBx12.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx12.TabIndex = 674
        Me.NameTxBx12.Text = "Channel 12"
        '
        'NameTxBx11
        '
        Me.NameTxBx11.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx11.Location = New System.Drawing.Point(131, 448)
        Me.NameTxBx11.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx11.MaxLength = 14
        Me.NameTxBx11.Name = "NameTxBx11"
        Me.NameTxBx11.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx11.TabIndex = 673
        Me.NameTxBx11.Text = "Channel 11"
        '
        'NameTxBx10
        '
        Me.NameTxBx10.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx10.Location = New System.Drawing.Point(131, 410)
        Me.NameTxBx10.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx10.MaxLength = 14
        Me.NameTxBx10.Name = "NameTxBx10"
        Me.NameTxBx10.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx10.TabIndex = 672
        Me.NameTxBx10.Text = "Channel 10"
        '
        'NameTxBx9
        '
        Me.NameTxBx9.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx9.Location = New System.Drawing.Point(131, 372)
        Me.NameTxBx9.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx9.MaxLength = 14
        Me.NameTxBx9.Name = "NameTxBx9"
        Me.NameTxBx9.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx9.TabIndex = 671
        Me.NameTxBx9.Text = "Channel 9"
        '
        'NameTxBx8
        '
        Me.NameTxBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx8.Location = New System.Drawing.Point(131, 329)
        Me.NameTxBx8.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx8.MaxLength = 14
        Me.NameTxBx8.Name = "NameTxBx8"
        Me.NameTxBx8.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx8.TabIndex = 670
        Me.NameTxBx8.Text = "Channel 8"
        '
        'NameTxBx7
        '
        Me.NameTxBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx7.Location = New System.Drawing.Point(131, 291)
        Me.NameTxBx7.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx7.MaxLength = 14
        Me.NameTxBx7.Name = "NameTxBx7"
        Me.NameTxBx7.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx7.TabIndex = 669
        Me.NameTxBx7.Text = "Channel 7"
        '
        'NameTxBx6
        '
        Me.NameTxBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx6.Location = New System.Drawing.Point(131, 253)
        Me.NameTxBx6.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx6.MaxLength = 14
        Me.NameTxBx6.Name = "NameTxBx6"
        Me.NameTxBx6.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx6.TabIndex = 668
        Me.NameTxBx6.Text = "Channel 6"
        '
        'NameTxBx5
        '
        Me.NameTxBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx5.Location = New System.Drawing.Point(131, 213)
        Me.NameTxBx5.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx5.MaxLength = 14
        Me.NameTxBx5.Name = "NameTxBx5"
        Me.NameTxBx5.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx5.TabIndex = 667
        Me.NameTxBx5.Text = "Channel 5"
        '
        'NameTxBx4
        '
        Me.NameTxBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx4.Location = New System.Drawing.Point(131, 175)
        Me.NameTxBx4.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx4.MaxLength = 14
        Me.NameTxBx4.Name = "NameTxBx4"
        Me.NameTxBx4.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx4.TabIndex = 666
        Me.NameTxBx4.Text = "Channel  4"
        '
        'NameTxBx3
        '
        Me.NameTxBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx3.Location = New System.Drawing.Point(131, 137)
        Me.NameTxBx3.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx3.MaxLength = 14
        Me.NameTxBx3.Name = "NameTxBx3"
        Me.NameTxBx3.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx3.TabIndex = 665
        Me.NameTxBx3.Text = "Channel 3"
        '
        'NameTxBx2
        '
        Me.NameTxBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx2.Location = New System.Drawing.Point(131, 98)
        Me.NameTxBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx2.MaxLength = 14
        Me.NameTxBx2.Name = "NameTxBx2"
        Me.NameTxBx2.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx2.TabIndex = 664
        Me.NameTxBx2.Text = "Channel 2"
        '
        'NameTxBx1
        '
        Me.NameTxBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxBx1.Location = New System.Drawing.Point(131, 60)
        Me.NameTxBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.NameTxBx1.MaxLength = 14
        Me.NameTxBx1.Name = "NameTxBx1"
        Me.NameTxBx1.Size = New System.Drawing.Size(108, 29)
        Me.NameTxBx1.TabIndex = 663
        Me.NameTxBx1.Text = "Channel 1"
        '
        'SensorCkBx24
        '
        Me.SensorCkBx24.AutoSize = True
        Me.SensorCkBx24.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx24.Location = New System.Drawing.Point(538, 489)
        Me.SensorCkBx24.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx24.Name = "SensorCkBx24"
        Me.SensorCkBx24.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx24.TabIndex = 662
        Me.SensorCkBx24.Text = "Slot 6"
        Me.SensorCkBx24.UseVisualStyleBackColor = True
        '
        'SensorCkBx23
        '
        Me.SensorCkBx23.AutoSize = True
        Me.SensorCkBx23.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx23.Location = New System.Drawing.Point(538, 453)
        Me.SensorCkBx23.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx23.Name = "SensorCkBx23"
        Me.SensorCkBx23.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx23.TabIndex = 661
        Me.SensorCkBx23.Text = "Slot 6"
        Me.SensorCkBx23.UseVisualStyleBackColor = True
        '
        'SensorCkBx22
        '
        Me.SensorCkBx22.AutoSize = True
        Me.SensorCkBx22.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx22.Location = New System.Drawing.Point(538, 415)
        Me.SensorCkBx22.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx22.Name = "SensorCkBx22"
        Me.SensorCkBx22.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx22.TabIndex = 660
        Me.SensorCkBx22.Text = "Slot 6"
        Me.SensorCkBx22.UseVisualStyleBackColor = True
        '
        'SensorCkBx21
        '
        Me.SensorCkBx21.AutoSize = True
        Me.SensorCkBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx21.Location = New System.Drawing.Point(538, 376)
        Me.SensorCkBx21.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx21.Name = "SensorCkBx21"
        Me.SensorCkBx21.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx21.TabIndex = 659
        Me.SensorCkBx21.Text = "Slot 6"
        Me.SensorCkBx21.UseVisualStyleBackColor = True
        '
        'SensorCkBx20
        '
        Me.SensorCkBx20.AutoSize = True
        Me.SensorCkBx20.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx20.Location = New System.Drawing.Point(538, 334)
        Me.SensorCkBx20.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx20.Name = "SensorCkBx20"
        Me.SensorCkBx20.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx20.TabIndex = 658
        Me.SensorCkBx20.Text = "Slot 5"
        Me.SensorCkBx20.UseVisualStyleBackColor = True
        '
        'SensorCkBx19
        '
        Me.SensorCkBx19.AutoSize = True
        Me.SensorCkBx19.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx19.Location = New System.Drawing.Point(538, 295)
        Me.SensorCkBx19.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx19.Name = "SensorCkBx19"
        Me.SensorCkBx19.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx19.TabIndex = 657
        Me.SensorCkBx19.Text = "Slot 5"
        Me.SensorCkBx19.UseVisualStyleBackColor = True
        '
        'SensorCkBx18
        '
        Me.SensorCkBx18.AutoSize = True
        Me.SensorCkBx18.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx18.Location = New System.Drawing.Point(538, 257)
        Me.SensorCkBx18.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx18.Name = "SensorCkBx18"
        Me.SensorCkBx18.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx18.TabIndex = 656
        Me.SensorCkBx18.Text = "Slot 5"
        Me.SensorCkBx18.UseVisualStyleBackColor = True
        '
        'SensorCkBx17
        '
        Me.SensorCkBx17.AutoSize = True
        Me.SensorCkBx17.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx17.Location = New System.Drawing.Point(538, 219)
        Me.SensorCkBx17.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx17.Name = "SensorCkBx17"
        Me.SensorCkBx17.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx17.TabIndex = 655
        Me.SensorCkBx17.Text = "Slot 5"
        Me.SensorCkBx17.UseVisualStyleBackColor = True
        '
        'SensorCkBx16
        '
        Me.SensorCkBx16.AutoSize = True
        Me.SensorCkBx16.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx16.Location = New System.Drawing.Point(538, 180)
        Me.SensorCkBx16.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx16.Name = "SensorCkBx16"
        Me.SensorCkBx16.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx16.TabIndex = 654
        Me.SensorCkBx16.Text = "Slot 4"
        Me.SensorCkBx16.UseVisualStyleBackColor = True
        '
        'SensorCkBx15
        '
        Me.SensorCkBx15.AutoSize = True
        Me.SensorCkBx15.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx15.Location = New System.Drawing.Point(538, 142)
        Me.SensorCkBx15.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx15.Name = "SensorCkBx15"
        Me.SensorCkBx15.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx15.TabIndex = 653
        Me.SensorCkBx15.Text = "Slot 4"
        Me.SensorCkBx15.UseVisualStyleBackColor = True
        '
        'SensorCkBx14
        '
        Me.SensorCkBx14.AutoSize = True
        Me.SensorCkBx14.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx14.Location = New System.Drawing.Point(538, 104)
        Me.SensorCkBx14.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx14.Name = "SensorCkBx14"
        Me.SensorCkBx14.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx14.TabIndex = 652
        Me.SensorCkBx14.Text = "Slot 4"
        Me.SensorCkBx14.UseVisualStyleBackColor = True
        '
        'SensorCkBx13
        '
        Me.SensorCkBx13.AutoSize = True
        Me.SensorCkBx13.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx13.Location = New System.Drawing.Point(538, 64)
        Me.SensorCkBx13.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx13.Name = "SensorCkBx13"
        Me.SensorCkBx13.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx13.TabIndex = 651
        Me.SensorCkBx13.Text = "Slot 4"
        Me.SensorCkBx13.UseVisualStyleBackColor = True
        '
        'SensorCkBx12
        '
        Me.SensorCkBx12.AutoSize = True
        Me.SensorCkBx12.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx12.Location = New System.Drawing.Point(55, 491)
        Me.SensorCkBx12.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx12.Name = "SensorCkBx12"
        Me.SensorCkBx12.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx12.TabIndex = 650
        Me.SensorCkBx12.Text = "Slot 3"
        Me.SensorCkBx12.UseVisualStyleBackColor = True
        '
        'SensorCkBx11
        '
        Me.SensorCkBx11.AutoSize = True
        Me.SensorCkBx11.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx11.Location = New System.Drawing.Point(55, 451)
        Me.SensorCkBx11.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx11.Name = "SensorCkBx11"
        Me.SensorCkBx11.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx11.TabIndex = 649
        Me.SensorCkBx11.Text = "Slot 3"
        Me.SensorCkBx11.UseVisualStyleBackColor = True
        '
        'SensorCkBx10
        '
        Me.SensorCkBx10.AutoSize = True
        Me.SensorCkBx10.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx10.Location = New System.Drawing.Point(55, 412)
        Me.SensorCkBx10.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx10.Name = "SensorCkBx10"
        Me.SensorCkBx10.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx10.TabIndex = 648
        Me.SensorCkBx10.Text = "Slot 3"
        Me.SensorCkBx10.UseVisualStyleBackColor = True
        '
        'SensorCkBx9
        '
        Me.SensorCkBx9.AutoSize = True
        Me.SensorCkBx9.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx9.Location = New System.Drawing.Point(55, 374)
        Me.SensorCkBx9.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx9.Name = "SensorCkBx9"
        Me.SensorCkBx9.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx9.TabIndex = 647
        Me.SensorCkBx9.Text = "Slot 3"
        Me.SensorCkBx9.UseVisualStyleBackColor = True
        '
        'SensorCkBx8
        '
        Me.SensorCkBx8.AutoSize = True
        Me.SensorCkBx8.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx8.Location = New System.Drawing.Point(55, 331)
        Me.SensorCkBx8.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx8.Name = "SensorCkBx8"
        Me.SensorCkBx8.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx8.TabIndex = 646
        Me.SensorCkBx8.Text = "Slot 2"
        Me.SensorCkBx8.UseVisualStyleBackColor = True
        '
        'SensorCkBx7
        '
        Me.SensorCkBx7.AutoSize = True
        Me.SensorCkBx7.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx7.Location = New System.Drawing.Point(55, 293)
        Me.SensorCkBx7.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx7.Name = "SensorCkBx7"
        Me.SensorCkBx7.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx7.TabIndex = 645
        Me.SensorCkBx7.Text = "Slot 2"
        Me.SensorCkBx7.UseVisualStyleBackColor = True
        '
        'SensorCkBx6
        '
        Me.SensorCkBx6.AutoSize = True
        Me.SensorCkBx6.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx6.Location = New System.Drawing.Point(55, 255)
        Me.SensorCkBx6.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx6.Name = "SensorCkBx6"
        Me.SensorCkBx6.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx6.TabIndex = 644
        Me.SensorCkBx6.Text = "Slot 2"
        Me.SensorCkBx6.UseVisualStyleBackColor = True
        '
        'SensorCkBx5
        '
        Me.SensorCkBx5.AutoSize = True
        Me.SensorCkBx5.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx5.Location = New System.Drawing.Point(55, 215)
        Me.SensorCkBx5.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx5.Name = "SensorCkBx5"
        Me.SensorCkBx5.Size = New System.Drawing.Size(70, 25)
        Me.SensorCkBx5.TabIndex = 643
        Me.SensorCkBx5.Text = "Slot 2"
        Me.SensorCkBx5.UseVisualStyleBackColor = True
        '
        'SensorCkBx4
        '
        Me.SensorCkBx4.AutoSize = True
        Me.SensorCkBx4.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx4.Location = New System.Drawing.Point(55, 177)
        Me.SensorCkBx4.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx4.Name = "SensorCkBx4"
        Me.SensorCkBx4.Size = New System.Drawing.Size(67, 25)
        Me.SensorCkBx4.TabIndex = 642
        Me.SensorCkBx4.Text = "Slot 1"
        Me.SensorCkBx4.UseVisualStyleBackColor = True
        '
        'SensorCkBx3
        '
        Me.SensorCkBx3.AutoSize = True
        Me.SensorCkBx3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx3.Location = New System.Drawing.Point(55, 140)
        Me.SensorCkBx3.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx3.Name = "SensorCkBx3"
        Me.SensorCkBx3.Size = New System.Drawing.Size(67, 25)
        Me.SensorCkBx3.TabIndex = 641
        Me.SensorCkBx3.Text = "Slot 1"
        Me.SensorCkBx3.UseVisualStyleBackColor = True
        '
        'SensorCkBx2
        '
        Me.SensorCkBx2.AutoSize = True
        Me.SensorCkBx2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx2.Location = New System.Drawing.Point(55, 100)
        Me.SensorCkBx2.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx2.Name = "SensorCkBx2"
        Me.SensorCkBx2.Size = New System.Drawing.Size(67, 25)
        Me.SensorCkBx2.TabIndex = 640
        Me.SensorCkBx2.Text = "Slot 1"
        Me.SensorCkBx2.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Navy
        Me.Label29.Location = New System.Drawing.Point(194, 6)
        Me.Label29.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(507, 21)
        Me.Label29.TabIndex = 639
        Me.Label29.Text = " Enable or Disable Analog Inputs for Monitoring and Data Logging"
        '
        'SensorCkBx1
        '
        Me.SensorCkBx1.AutoSize = True
        Me.SensorCkBx1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SensorCkBx1.Location = New System.Drawing.Point(55, 64)
        Me.SensorCkBx1.Margin = New System.Windows.Forms.Padding(2)
        Me.SensorCkBx1.Name = "SensorCkBx1"
        Me.SensorCkBx1.Size = New System.Drawing.Size(67, 25)
        Me.SensorCkBx1.TabIndex = 638
        Me.SensorCkBx1.Text = "Slot 1"
        Me.SensorCkBx1.UseVisualStyleBackColor = True
        '
        'EditLbl
        '
        Me.EditLbl.AutoSize = True
        Me.EditLbl.BackColor = System.Drawing.SystemColors.Info
        Me.EditLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EditLbl.Location = New System.Drawing.Point(250, 584)
        Me.EditLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.EditLbl.Name = "EditLbl"
        Me.EditLbl.Size = New System.Drawing.Size(202, 21)
        Me.EditLbl.TabIndex = 328
        Me.EditLbl.Text = "Edit Name Below If Desired!"
        '
        'NameTxtBx
        '
        Me.NameTxtBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NameTxtBx.Location = New System.Drawing.Point(140, 616)
        Me.NameTxtBx.MaxLength = 14
        Me.NameTxtBx.Name = "NameTxtBx"
        Me.NameTxtBx.Size = New System.Drawing.Size(246, 35)
        Me.NameTxtBx.TabIndex = 327
        Me.NameTxtBx.Text = "D4T Name"
        '
        'WELVIMEXNamelbl
        '
        Me.WELVIMEXNamelbl.AutoSize = True
        Me.WELVIMEXNamelbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WELVIMEXNamelbl.ForeColor = System.Drawing.Color.Navy
        Me.WELVIMEXNamelbl.Location = New System.Drawing.Point(136, 582)
        Me.WELVIMEXNamelbl.Name = "WELVIMEXNamelbl"
        Me.WELVIMEXNamelbl.Size = New System.Drawing.Size(113, 28)
        Me.WELVIMEXNamelbl.TabIndex = 326
        Me.WELVIMEXNamelbl.Text = "D4T Name:"
        Me.WELVIMEXNamelbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExitButton
        '
        Me.ExitButton.BackColor = System.Drawing.Color.Gainsboro
        Me.ExitButton.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitButton.ForeColor = System.Drawing.Color.Black
        Me.ExitButton.Location = New System.Drawing.Point(10, 587)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(114, 67)
        Me.ExitButton.TabIndex = 325
        Me.ExitButton.Text = "Save And Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'IPAddrLbl
        '
        Me.IPAddrLbl.AutoSize = True
        Me.IPAddrLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPAddrLbl.Location = New System.Drawing.Point(580, 606)
        Me.IPAddrLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.IPAddrLbl.Name = "IPAddrLbl"
        Me.IPAddrLbl.Size = New System.Drawing.Size(250, 26)
        Me.IPAddrLbl.TabIndex = 329
        Me.IPAddrLbl.Text = "IP Address: xxx.xxx.xxx.xxx"
        '
        'D4TScanTimer
        '
        Me.D4TScanTimer.Interval = 5000
        '
        'D4TSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(910, 676)
        Me.Controls.Add(Me.EditLbl)
        Me.Controls.Add(Me.NameTxtBx)
        Me.Controls.Add(Me.WELVIMEXNamelbl)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.IPAddrLbl)
        Me.Controls.Add(Me.SetupTab)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "D4TSetup"
        Me.Text = "D4T Setup"
        Me.SetupTab.ResumeLayout(False)
        Me.Comms.ResumeLayout(False)
        Me.Comms.PerformLayout()
        CType(Me.ThumbsUpPxBx, System.ComponentModel.ISupportInitialize).EndInit()
        Me.IPLabelGrpBx.ResumeLayout(False)
        Me.IPLabelGrpBx.PerformLayout()
        Me.AnalogInputs.ResumeLayout(False)
        Me.AnalogInputs.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
