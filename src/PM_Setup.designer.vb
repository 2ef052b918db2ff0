Partial Class PM_Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PM_Setup))
        EventsPage = New TabPage()
        ReadOnly2 = New CheckBox()
        ReadOnly1 = New CheckBox()
        AlarmText4 = New TextBox()
        AlarmText3 = New TextBox()
        AlarmText2 = New TextBox()
        EventText2 = New TextBox()
        AlarmText1 = New TextBox()
        EventText1 = New TextBox()
        AlarmButton4 = New Button()
        AlarmButton3 = New Button()
        AlarmButton2 = New Button()
        OutButton2 = New Button()
        AlarmButton1 = New Button()
        Label8 = New Label()
        AlarmLbl = New Label()
        OutButton1 = New Button()
        SensorPage = New TabPage()
        UnitsTxBx2 = New TextBox()
        UnitsTxBx1 = New TextBox()
        Label2 = New Label()
        InputScaleLbl = New Label()
        InputScaleCmBx = New ComboBox()
        ProfileCkBx = New CheckBox()
        CancelBut = New Button()
        LimitBtn1 = New Button()
        LimitTxBx1 = New TextBox()
        NameTxBx2 = New TextBox()
        NameTxBx1 = New TextBox()
        LoopCmboBx2 = New ComboBox()
        SensorPresentBtn2 = New Button()
        SensorPresentBtn1 = New Button()
        Label22 = New Label()
        Label20 = New Label()
        Label21 = New Label()
        LoopCmboBx1 = New ComboBox()
        Comms = New TabPage()
        RUIInfoLbl = New Label()
        RuiNameLbl = New Label()
        RuiNameLstBx = New ListBox()
        OffsetLbl = New Label()
        OffsetLstBx = New ListBox()
        RuiCkBx = New CheckBox()
        Label1 = New Label()
        IPAddressLstBx = New ListBox()
        CheckLbl = New Label()
        ConnectLbl = New Label()
        OrLbl = New Label()
        ThumbsUpPxBx = New PictureBox()
        ScanLbl1 = New Label()
        ScanProgressBar1 = New ProgressBar()
        ScanBtn = New Button()
        IPLabelGrpBx = New GroupBox()
        IPLbl6 = New Label()
        IPLbl5 = New Label()
        IPLbl4 = New Label()
        IPLbl3 = New Label()
        IPlbl2 = New Label()
        IPLbl1 = New Label()
        IpInfoLbl = New Label()
        IPNoteLbl = New Label()
        ModbusRTUCkBx = New CheckBox()
        CommsTitle = New Label()
        BaudRateCmboBx = New ComboBox()
        SerialTitleLbl = New Label()
        PCComLbl = New Label()
        PortCmboBx = New ComboBox()
        BaudRateLbl = New Label()
        NetworkAddrBtn = New Button()
        AddressLbl = New Label()
        NetworkAddr = New Label()
        InfoLbl = New Label()
        IPaddressBtn = New Button()
        IPLabel0 = New Label()
        IPLabel = New Label()
        SetupTab = New TabControl()
        NameTxtBx = New TextBox()
        WELVIMEXNamelbl = New Label()
        ExitButton = New Button()
        EditLbl = New Label()
        EventsPage.SuspendLayout()
        SensorPage.SuspendLayout()
        Comms.SuspendLayout()
        CType(ThumbsUpPxBx, ComponentModel.ISupportInitialize).BeginInit()
        IPLabelGrpBx.SuspendLayout()
        SetupTab.SuspendLayout()
        SuspendLayout()
        ' 
        ' EventsPage
        ' 
        EventsPage.BackColor = SystemColors.Control
        EventsPage.Controls.Add(ReadOnly2)
        EventsPage.Controls.Add(ReadOnly1)
        EventsPage.Controls.Add(AlarmText4)
        EventsPage.Controls.Add(AlarmText3)
        EventsPage.Controls.Add(AlarmText2)
        EventsPage.Controls.Add(EventText2)
        EventsPage.Controls.Add(AlarmText1)
        EventsPage.Controls.Add(EventText1)
        EventsPage.Controls.Add(AlarmButton4)
        EventsPage.Controls.Add(AlarmButton3)
        EventsPage.Controls.Add(AlarmButton2)
        EventsPage.Controls.Add(OutButton2)
        EventsPage.Controls.Add(AlarmButton1)
        EventsPage.Controls.Add(Label8)
        EventsPage.Controls.Add(AlarmLbl)
        EventsPage.Controls.Add(OutButton1)
        EventsPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventsPage.Location = New Point(4, 35)
        EventsPage.Name = "EventsPage"
        EventsPage.Padding = New Padding(3)
        EventsPage.Size = New Size(952, 541)
        EventsPage.TabIndex = 1
        EventsPage.Text = "Events/Alarms"
        ' 
        ' ReadOnly2
        ' 
        ReadOnly2.AutoSize = True
        ReadOnly2.Checked = True
        ReadOnly2.CheckState = CheckState.Checked
        ReadOnly2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly2.Location = New Point(324, 121)
        ReadOnly2.Margin = New Padding(2)
        ReadOnly2.Name = "ReadOnly2"
        ReadOnly2.Size = New Size(114, 30)
        ReadOnly2.TabIndex = 231
        ReadOnly2.Text = "Read Only"
        ReadOnly2.UseVisualStyleBackColor = True
        ' 
        ' ReadOnly1
        ' 
        ReadOnly1.AutoSize = True
        ReadOnly1.Checked = True
        ReadOnly1.CheckState = CheckState.Checked
        ReadOnly1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly1.Location = New Point(324, 62)
        ReadOnly1.Margin = New Padding(2)
        ReadOnly1.Name = "ReadOnly1"
        ReadOnly1.Size = New Size(114, 30)
        ReadOnly1.TabIndex = 230
        ReadOnly1.Text = "Read Only"
        ReadOnly1.UseVisualStyleBackColor = True
        ' 
        ' AlarmText4
        ' 
        AlarmText4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText4.Location = New Point(524, 224)
        AlarmText4.MaxLength = 16
        AlarmText4.Multiline = True
        AlarmText4.Name = "AlarmText4"
        AlarmText4.Size = New Size(113, 51)
        AlarmText4.TabIndex = 220
        AlarmText4.Text = "Alarm 4" & vbCrLf
        AlarmText4.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText3
        ' 
        AlarmText3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText3.Location = New Point(524, 166)
        AlarmText3.MaxLength = 16
        AlarmText3.Multiline = True
        AlarmText3.Name = "AlarmText3"
        AlarmText3.Size = New Size(113, 51)
        AlarmText3.TabIndex = 218
        AlarmText3.Text = "Alarm 3" & vbCrLf
        AlarmText3.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText2
        ' 
        AlarmText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText2.Location = New Point(524, 108)
        AlarmText2.MaxLength = 16
        AlarmText2.Multiline = True
        AlarmText2.Name = "AlarmText2"
        AlarmText2.Size = New Size(113, 51)
        AlarmText2.TabIndex = 216
        AlarmText2.Text = "Alarm 2" & vbCrLf
        AlarmText2.TextAlign = HorizontalAlignment.Center
        ' 
        ' EventText2
        ' 
        EventText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText2.Location = New Point(65, 108)
        EventText2.MaxLength = 16
        EventText2.Multiline = True
        EventText2.Name = "EventText2"
        EventText2.Size = New Size(113, 51)
        EventText2.TabIndex = 202
        EventText2.Text = "Event 2" & vbCrLf & " Output"
        EventText2.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText1
        ' 
        AlarmText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText1.Location = New Point(524, 50)
        AlarmText1.MaxLength = 16
        AlarmText1.Multiline = True
        AlarmText1.Name = "AlarmText1"
        AlarmText1.Size = New Size(113, 51)
        AlarmText1.TabIndex = 199
        AlarmText1.Text = "Alarm 1"
        AlarmText1.TextAlign = HorizontalAlignment.Center
        ' 
        ' EventText1
        ' 
        EventText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText1.Location = New Point(65, 50)
        EventText1.MaxLength = 16
        EventText1.Multiline = True
        EventText1.Name = "EventText1"
        EventText1.Size = New Size(113, 51)
        EventText1.TabIndex = 198
        EventText1.Text = "Event 1" & vbCrLf & " Output"
        EventText1.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmButton4
        ' 
        AlarmButton4.BackColor = Color.Gainsboro
        AlarmButton4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton4.Location = New Point(644, 224)
        AlarmButton4.Name = "AlarmButton4"
        AlarmButton4.Size = New Size(122, 51)
        AlarmButton4.TabIndex = 221
        AlarmButton4.Text = "Not Used"
        AlarmButton4.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton3
        ' 
        AlarmButton3.BackColor = Color.Gainsboro
        AlarmButton3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton3.Location = New Point(644, 166)
        AlarmButton3.Name = "AlarmButton3"
        AlarmButton3.Size = New Size(122, 51)
        AlarmButton3.TabIndex = 219
        AlarmButton3.Text = "Not Used"
        AlarmButton3.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton2
        ' 
        AlarmButton2.BackColor = Color.Gainsboro
        AlarmButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton2.Location = New Point(644, 108)
        AlarmButton2.Name = "AlarmButton2"
        AlarmButton2.Size = New Size(122, 51)
        AlarmButton2.TabIndex = 217
        AlarmButton2.Text = "Not Used"
        AlarmButton2.UseVisualStyleBackColor = True
        ' 
        ' OutButton2
        ' 
        OutButton2.BackColor = Color.Gainsboro
        OutButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton2.Location = New Point(185, 108)
        OutButton2.Name = "OutButton2"
        OutButton2.Size = New Size(122, 51)
        OutButton2.TabIndex = 201
        OutButton2.Text = "Not Used"
        OutButton2.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton1
        ' 
        AlarmButton1.BackColor = Color.Gainsboro
        AlarmButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton1.Location = New Point(644, 50)
        AlarmButton1.Name = "AlarmButton1"
        AlarmButton1.Size = New Size(122, 51)
        AlarmButton1.TabIndex = 200
        AlarmButton1.Text = "Not Used"
        AlarmButton1.UseVisualStyleBackColor = True
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(114, 7)
        Label8.Name = "Label8"
        Label8.Size = New Size(153, 28)
        Label8.TabIndex = 194
        Label8.Text = "Event Outputs"
        ' 
        ' AlarmLbl
        ' 
        AlarmLbl.AutoSize = True
        AlarmLbl.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmLbl.ForeColor = Color.Navy
        AlarmLbl.Location = New Point(600, 7)
        AlarmLbl.Name = "AlarmLbl"
        AlarmLbl.Size = New Size(82, 28)
        AlarmLbl.TabIndex = 196
        AlarmLbl.Text = "Alarms"
        ' 
        ' OutButton1
        ' 
        OutButton1.BackColor = Color.Gainsboro
        OutButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton1.Location = New Point(185, 50)
        OutButton1.Name = "OutButton1"
        OutButton1.Size = New Size(122, 51)
        OutButton1.TabIndex = 197
        OutButton1.Text = "Not Used"
        OutButton1.UseVisualStyleBackColor = True
        ' 
        ' SensorPage
        ' 
        SensorPage.Controls.Add(UnitsTxBx2)
        SensorPage.Controls.Add(UnitsTxBx1)
        SensorPage.Controls.Add(Label2)
        SensorPage.Controls.Add(InputScaleLbl)
        SensorPage.Controls.Add(InputScaleCmBx)
        SensorPage.Controls.Add(ProfileCkBx)
        SensorPage.Controls.Add(CancelBut)
        SensorPage.Controls.Add(LimitBtn1)
        SensorPage.Controls.Add(LimitTxBx1)
        SensorPage.Controls.Add(NameTxBx2)
        SensorPage.Controls.Add(NameTxBx1)
        SensorPage.Controls.Add(LoopCmboBx2)
        SensorPage.Controls.Add(SensorPresentBtn2)
        SensorPage.Controls.Add(SensorPresentBtn1)
        SensorPage.Controls.Add(Label22)
        SensorPage.Controls.Add(Label20)
        SensorPage.Controls.Add(Label21)
        SensorPage.Controls.Add(LoopCmboBx1)
        SensorPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SensorPage.Location = New Point(4, 35)
        SensorPage.Name = "SensorPage"
        SensorPage.Size = New Size(952, 541)
        SensorPage.TabIndex = 3
        SensorPage.Text = "Sensor Setup"
        SensorPage.UseVisualStyleBackColor = True
        ' 
        ' UnitsTxBx2
        ' 
        UnitsTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UnitsTxBx2.Location = New Point(285, 114)
        UnitsTxBx2.MaxLength = 4
        UnitsTxBx2.Name = "UnitsTxBx2"
        UnitsTxBx2.Size = New Size(50, 29)
        UnitsTxBx2.TabIndex = 670
        UnitsTxBx2.Text = "F"
        ' 
        ' UnitsTxBx1
        ' 
        UnitsTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UnitsTxBx1.Location = New Point(285, 68)
        UnitsTxBx1.MaxLength = 4
        UnitsTxBx1.Name = "UnitsTxBx1"
        UnitsTxBx1.Size = New Size(50, 29)
        UnitsTxBx1.TabIndex = 669
        UnitsTxBx1.Text = "F"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.Navy
        Label2.Location = New Point(273, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(73, 52)
        Label2.TabIndex = 668
        Label2.Text = "Sensor" & vbCrLf & "Units"
        Label2.TextAlign = ContentAlignment.TopCenter
        ' 
        ' InputScaleLbl
        ' 
        InputScaleLbl.AutoSize = True
        InputScaleLbl.BackColor = Color.Transparent
        InputScaleLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputScaleLbl.ForeColor = Color.Black
        InputScaleLbl.Location = New Point(423, 243)
        InputScaleLbl.Name = "InputScaleLbl"
        InputScaleLbl.Size = New Size(85, 32)
        InputScaleLbl.TabIndex = 666
        InputScaleLbl.Text = "Input Values" & vbCrLf & "Decimal Scale"
        InputScaleLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' InputScaleCmBx
        ' 
        InputScaleCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputScaleCmBx.FormattingEnabled = True
        InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        InputScaleCmBx.Location = New Point(426, 280)
        InputScaleCmBx.Margin = New Padding(3, 2, 3, 2)
        InputScaleCmBx.Name = "InputScaleCmBx"
        InputScaleCmBx.Size = New Size(100, 24)
        InputScaleCmBx.TabIndex = 667
        ' 
        ' ProfileCkBx
        ' 
        ProfileCkBx.AutoSize = True
        ProfileCkBx.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ProfileCkBx.Location = New Point(716, 56)
        ProfileCkBx.Name = "ProfileCkBx"
        ProfileCkBx.Size = New Size(162, 56)
        ProfileCkBx.TabIndex = 259
        ProfileCkBx.Text = "Profiles Used in " & vbCrLf & "PM Controller"
        ProfileCkBx.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.BackColor = Color.Gainsboro
        CancelBut.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CancelBut.ForeColor = Color.Black
        CancelBut.Location = New Point(809, 548)
        CancelBut.Margin = New Padding(2)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(122, 66)
        CancelBut.TabIndex = 201
        CancelBut.Text = "Cancel"
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' LimitBtn1
        ' 
        LimitBtn1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitBtn1.Location = New Point(166, 186)
        LimitBtn1.Name = "LimitBtn1"
        LimitBtn1.Size = New Size(94, 38)
        LimitBtn1.TabIndex = 258
        LimitBtn1.Text = "NO"
        LimitBtn1.UseVisualStyleBackColor = True
        ' 
        ' LimitTxBx1
        ' 
        LimitTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LimitTxBx1.Location = New Point(25, 190)
        LimitTxBx1.MaxLength = 12
        LimitTxBx1.Name = "LimitTxBx1"
        LimitTxBx1.Size = New Size(130, 29)
        LimitTxBx1.TabIndex = 256
        LimitTxBx1.Text = "Limit"
        ' 
        ' NameTxBx2
        ' 
        NameTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxBx2.Location = New Point(25, 114)
        NameTxBx2.MaxLength = 12
        NameTxBx2.Name = "NameTxBx2"
        NameTxBx2.Size = New Size(130, 29)
        NameTxBx2.TabIndex = 205
        NameTxBx2.Text = "Zone 2"
        ' 
        ' NameTxBx1
        ' 
        NameTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxBx1.Location = New Point(25, 69)
        NameTxBx1.MaxLength = 12
        NameTxBx1.Name = "NameTxBx1"
        NameTxBx1.Size = New Size(130, 29)
        NameTxBx1.TabIndex = 0
        NameTxBx1.Text = "Zone 1"
        ' 
        ' LoopCmboBx2
        ' 
        LoopCmboBx2.DropDownStyle = ComboBoxStyle.DropDownList
        LoopCmboBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LoopCmboBx2.FormattingEnabled = True
        LoopCmboBx2.Items.AddRange(New Object() {"PID Loop 2", "Cascade Inner"})
        LoopCmboBx2.Location = New Point(466, 114)
        LoopCmboBx2.Name = "LoopCmboBx2"
        LoopCmboBx2.Size = New Size(180, 29)
        LoopCmboBx2.TabIndex = 249
        ' 
        ' SensorPresentBtn2
        ' 
        SensorPresentBtn2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SensorPresentBtn2.Location = New Point(166, 110)
        SensorPresentBtn2.Name = "SensorPresentBtn2"
        SensorPresentBtn2.Size = New Size(94, 38)
        SensorPresentBtn2.TabIndex = 242
        SensorPresentBtn2.Text = "NO"
        SensorPresentBtn2.UseVisualStyleBackColor = True
        ' 
        ' SensorPresentBtn1
        ' 
        SensorPresentBtn1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SensorPresentBtn1.Location = New Point(166, 65)
        SensorPresentBtn1.Name = "SensorPresentBtn1"
        SensorPresentBtn1.Size = New Size(94, 38)
        SensorPresentBtn1.TabIndex = 241
        SensorPresentBtn1.Text = "NO"
        SensorPresentBtn1.UseVisualStyleBackColor = True
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label22.ForeColor = Color.Navy
        Label22.Location = New Point(175, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(79, 52)
        Label22.TabIndex = 240
        Label22.Text = "Sensor" & vbCrLf & "Present"
        Label22.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label20.ForeColor = Color.Navy
        Label20.Location = New Point(509, 1)
        Label20.Name = "Label20"
        Label20.Size = New Size(90, 52)
        Label20.TabIndex = 202
        Label20.Text = "Sensor" & vbCrLf & "Function"
        Label20.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label21.ForeColor = Color.Navy
        Label21.Location = New Point(49, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(77, 52)
        Label21.TabIndex = 203
        Label21.Text = "Sensor " & vbCrLf & "Name"
        Label21.TextAlign = ContentAlignment.TopCenter
        ' 
        ' LoopCmboBx1
        ' 
        LoopCmboBx1.DropDownStyle = ComboBoxStyle.DropDownList
        LoopCmboBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LoopCmboBx1.FormattingEnabled = True
        LoopCmboBx1.Items.AddRange(New Object() {"PID Loop 1", "Cascade Outer"})
        LoopCmboBx1.Location = New Point(466, 68)
        LoopCmboBx1.Name = "LoopCmboBx1"
        LoopCmboBx1.Size = New Size(180, 29)
        LoopCmboBx1.TabIndex = 199
        ' 
        ' Comms
        ' 
        Comms.Controls.Add(RUIInfoLbl)
        Comms.Controls.Add(RuiNameLbl)
        Comms.Controls.Add(RuiNameLstBx)
        Comms.Controls.Add(OffsetLbl)
        Comms.Controls.Add(OffsetLstBx)
        Comms.Controls.Add(RuiCkBx)
        Comms.Controls.Add(Label1)
        Comms.Controls.Add(IPAddressLstBx)
        Comms.Controls.Add(CheckLbl)
        Comms.Controls.Add(ConnectLbl)
        Comms.Controls.Add(OrLbl)
        Comms.Controls.Add(ThumbsUpPxBx)
        Comms.Controls.Add(ScanLbl1)
        Comms.Controls.Add(ScanProgressBar1)
        Comms.Controls.Add(ScanBtn)
        Comms.Controls.Add(IPLabelGrpBx)
        Comms.Controls.Add(IpInfoLbl)
        Comms.Controls.Add(IPNoteLbl)
        Comms.Controls.Add(ModbusRTUCkBx)
        Comms.Controls.Add(CommsTitle)
        Comms.Controls.Add(BaudRateCmboBx)
        Comms.Controls.Add(SerialTitleLbl)
        Comms.Controls.Add(PCComLbl)
        Comms.Controls.Add(PortCmboBx)
        Comms.Controls.Add(BaudRateLbl)
        Comms.Controls.Add(NetworkAddrBtn)
        Comms.Controls.Add(AddressLbl)
        Comms.Controls.Add(NetworkAddr)
        Comms.Controls.Add(InfoLbl)
        Comms.Controls.Add(IPaddressBtn)
        Comms.Controls.Add(IPLabel0)
        Comms.Controls.Add(IPLabel)
        Comms.Font = New Font("Arial", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Comms.Location = New Point(4, 35)
        Comms.Name = "Comms"
        Comms.Size = New Size(952, 541)
        Comms.TabIndex = 5
        Comms.Text = "Communications"
        Comms.UseVisualStyleBackColor = True
        ' 
        ' RUIInfoLbl
        ' 
        RUIInfoLbl.AutoSize = True
        RUIInfoLbl.BackColor = SystemColors.Info
        RUIInfoLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RUIInfoLbl.Location = New Point(678, 202)
        RUIInfoLbl.Margin = New Padding(2, 0, 2, 0)
        RUIInfoLbl.Name = "RUIInfoLbl"
        RUIInfoLbl.Size = New Size(216, 80)
        RUIInfoLbl.TabIndex = 316
        RUIInfoLbl.Text = "First add the RUI Gateway and" & vbCrLf & "your first PM controller, then Save" & vbCrLf & "and Exit. Then add your additional " & vbCrLf & "PM controllers  one at a time using" & vbCrLf & "the RUI Gatway that has been set up."
        ' 
        ' RuiNameLbl
        ' 
        RuiNameLbl.AutoSize = True
        RuiNameLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RuiNameLbl.Location = New Point(668, 307)
        RuiNameLbl.Name = "RuiNameLbl"
        RuiNameLbl.Size = New Size(161, 21)
        RuiNameLbl.TabIndex = 315
        RuiNameLbl.Text = "Select RUI Gateway:"
        ' 
        ' RuiNameLstBx
        ' 
        RuiNameLstBx.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RuiNameLstBx.FormattingEnabled = True
        RuiNameLstBx.ItemHeight = 20
        RuiNameLstBx.Location = New Point(681, 332)
        RuiNameLstBx.Margin = New Padding(2)
        RuiNameLstBx.Name = "RuiNameLstBx"
        RuiNameLstBx.Size = New Size(118, 104)
        RuiNameLstBx.TabIndex = 314
        ' 
        ' OffsetLbl
        ' 
        OffsetLbl.AutoSize = True
        OffsetLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        OffsetLbl.Location = New Point(508, 268)
        OffsetLbl.Name = "OffsetLbl"
        OffsetLbl.Size = New Size(154, 21)
        OffsetLbl.TabIndex = 313
        OffsetLbl.Text = "Select Offset Used:"
        ' 
        ' OffsetLstBx
        ' 
        OffsetLstBx.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OffsetLstBx.FormattingEnabled = True
        OffsetLstBx.ItemHeight = 21
        OffsetLstBx.Items.AddRange(New Object() {"Offset 1 = 0", "Offset 2 = 8500", "Offset 3 = 17000", "Offset 4 = 25500", "Offset 5 = 34000", "Offset 6 = 42500", "Offset 7 = 51000", "Offset 8 = 59500"})
        OffsetLstBx.Location = New Point(510, 293)
        OffsetLstBx.Name = "OffsetLstBx"
        OffsetLstBx.Size = New Size(152, 193)
        OffsetLstBx.TabIndex = 312
        ' 
        ' RuiCkBx
        ' 
        RuiCkBx.AutoSize = True
        RuiCkBx.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        RuiCkBx.Location = New Point(675, 21)
        RuiCkBx.Margin = New Padding(2)
        RuiCkBx.Name = "RuiCkBx"
        RuiCkBx.Size = New Size(181, 30)
        RuiCkBx.TabIndex = 311
        RuiCkBx.Text = "Use RUI Gateway"
        RuiCkBx.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.Navy
        Label1.Location = New Point(40, 507)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(784, 26)
        Label1.TabIndex = 310
        Label1.Text = "Important:  Make sure Modbus Protocol and Data Map 2 are set up in the PM controller."
        ' 
        ' IPAddressLstBx
        ' 
        IPAddressLstBx.Font = New Font("Segoe UI", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPAddressLstBx.FormattingEnabled = True
        IPAddressLstBx.ItemHeight = 21
        IPAddressLstBx.Location = New Point(675, 193)
        IPAddressLstBx.Margin = New Padding(2)
        IPAddressLstBx.Name = "IPAddressLstBx"
        IPAddressLstBx.Size = New Size(262, 67)
        IPAddressLstBx.TabIndex = 309
        ' 
        ' CheckLbl
        ' 
        CheckLbl.AutoSize = True
        CheckLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CheckLbl.ForeColor = Color.Green
        CheckLbl.Location = New Point(440, 138)
        CheckLbl.Name = "CheckLbl"
        CheckLbl.Size = New Size(219, 26)
        CheckLbl.TabIndex = 308
        CheckLbl.Text = "Checking Connection..."
        CheckLbl.Visible = False
        ' 
        ' ConnectLbl
        ' 
        ConnectLbl.AutoSize = True
        ConnectLbl.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ConnectLbl.ForeColor = Color.Green
        ConnectLbl.Location = New Point(797, 353)
        ConnectLbl.Name = "ConnectLbl"
        ConnectLbl.Size = New Size(144, 56)
        ConnectLbl.TabIndex = 307
        ConnectLbl.Text = "Ethernet Port" & vbCrLf & "Openend!"
        ' 
        ' OrLbl
        ' 
        OrLbl.AutoSize = True
        OrLbl.Font = New Font("Segoe UI Variable Display", 26.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        OrLbl.ForeColor = Color.Green
        OrLbl.Location = New Point(584, 75)
        OrLbl.Margin = New Padding(2, 0, 2, 0)
        OrLbl.Name = "OrLbl"
        OrLbl.Size = New Size(70, 47)
        OrLbl.TabIndex = 305
        OrLbl.Text = "OR"
        ' 
        ' ThumbsUpPxBx
        ' 
        ThumbsUpPxBx.BackColor = Color.WhiteSmoke
        ThumbsUpPxBx.BackgroundImageLayout = ImageLayout.None
        ThumbsUpPxBx.Image = CType(resources.GetObject("ThumbsUpPxBx.Image"), Image)
        ThumbsUpPxBx.Location = New Point(810, 413)
        ThumbsUpPxBx.Margin = New Padding(2)
        ThumbsUpPxBx.Name = "ThumbsUpPxBx"
        ThumbsUpPxBx.Size = New Size(138, 103)
        ThumbsUpPxBx.SizeMode = PictureBoxSizeMode.StretchImage
        ThumbsUpPxBx.TabIndex = 304
        ThumbsUpPxBx.TabStop = False
        ThumbsUpPxBx.Visible = False
        ' 
        ' ScanLbl1
        ' 
        ScanLbl1.AutoSize = True
        ScanLbl1.Font = New Font("Arial", 13.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanLbl1.ForeColor = Color.Green
        ScanLbl1.Location = New Point(671, 166)
        ScanLbl1.Margin = New Padding(2, 0, 2, 0)
        ScanLbl1.Name = "ScanLbl1"
        ScanLbl1.Size = New Size(226, 22)
        ScanLbl1.TabIndex = 303
        ScanLbl1.Text = "Scanning...in Progress!"
        ' 
        ' ScanProgressBar1
        ' 
        ScanProgressBar1.Location = New Point(675, 142)
        ScanProgressBar1.Margin = New Padding(2)
        ScanProgressBar1.Maximum = 255
        ScanProgressBar1.Name = "ScanProgressBar1"
        ScanProgressBar1.Size = New Size(262, 21)
        ScanProgressBar1.Step = 1
        ScanProgressBar1.TabIndex = 302
        ScanProgressBar1.Visible = False
        ' 
        ' ScanBtn
        ' 
        ScanBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ScanBtn.Location = New Point(675, 67)
        ScanBtn.Margin = New Padding(2)
        ScanBtn.Name = "ScanBtn"
        ScanBtn.Size = New Size(122, 66)
        ScanBtn.TabIndex = 300
        ScanBtn.Text = "Scan for PM's" & vbCrLf & "On Network"
        ScanBtn.UseVisualStyleBackColor = True
        ' 
        ' IPLabelGrpBx
        ' 
        IPLabelGrpBx.Controls.Add(IPLbl6)
        IPLabelGrpBx.Controls.Add(IPLbl5)
        IPLabelGrpBx.Controls.Add(IPLbl4)
        IPLabelGrpBx.Controls.Add(IPLbl3)
        IPLabelGrpBx.Controls.Add(IPlbl2)
        IPLabelGrpBx.Controls.Add(IPLbl1)
        IPLabelGrpBx.Location = New Point(10, 90)
        IPLabelGrpBx.Margin = New Padding(2)
        IPLabelGrpBx.Name = "IPLabelGrpBx"
        IPLabelGrpBx.Padding = New Padding(2)
        IPLabelGrpBx.Size = New Size(133, 165)
        IPLabelGrpBx.TabIndex = 299
        IPLabelGrpBx.TabStop = False
        ' 
        ' IPLbl6
        ' 
        IPLbl6.AutoSize = True
        IPLbl6.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLbl6.Location = New Point(5, 135)
        IPLbl6.Margin = New Padding(2, 0, 2, 0)
        IPLbl6.Name = "IPLbl6"
        IPLbl6.Size = New Size(97, 20)
        IPLbl6.TabIndex = 303
        IPLbl6.Text = "IP Address 1"
        ' 
        ' IPLbl5
        ' 
        IPLbl5.AutoSize = True
        IPLbl5.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLbl5.Location = New Point(5, 112)
        IPLbl5.Margin = New Padding(2, 0, 2, 0)
        IPLbl5.Name = "IPLbl5"
        IPLbl5.Size = New Size(97, 20)
        IPLbl5.TabIndex = 302
        IPLbl5.Text = "IP Address 1"
        ' 
        ' IPLbl4
        ' 
        IPLbl4.AutoSize = True
        IPLbl4.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLbl4.Location = New Point(5, 89)
        IPLbl4.Margin = New Padding(2, 0, 2, 0)
        IPLbl4.Name = "IPLbl4"
        IPLbl4.Size = New Size(97, 20)
        IPLbl4.TabIndex = 301
        IPLbl4.Text = "IP Address 1"
        ' 
        ' IPLbl3
        ' 
        IPLbl3.AutoSize = True
        IPLbl3.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLbl3.Location = New Point(5, 66)
        IPLbl3.Margin = New Padding(2, 0, 2, 0)
        IPLbl3.Name = "IPLbl3"
        IPLbl3.Size = New Size(97, 20)
        IPLbl3.TabIndex = 300
        IPLbl3.Text = "IP Address 1"
        ' 
        ' IPlbl2
        ' 
        IPlbl2.AutoSize = True
        IPlbl2.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPlbl2.Location = New Point(5, 43)
        IPlbl2.Margin = New Padding(2, 0, 2, 0)
        IPlbl2.Name = "IPlbl2"
        IPlbl2.Size = New Size(97, 20)
        IPlbl2.TabIndex = 299
        IPlbl2.Text = "IP Address 1"
        ' 
        ' IPLbl1
        ' 
        IPLbl1.AutoSize = True
        IPLbl1.Font = New Font("Segoe UI", 10.8F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLbl1.Location = New Point(5, 20)
        IPLbl1.Margin = New Padding(2, 0, 2, 0)
        IPLbl1.Name = "IPLbl1"
        IPLbl1.Size = New Size(97, 20)
        IPLbl1.TabIndex = 298
        IPLbl1.Text = "IP Address 1"
        ' 
        ' IpInfoLbl
        ' 
        IpInfoLbl.AutoSize = True
        IpInfoLbl.BackColor = SystemColors.Info
        IpInfoLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IpInfoLbl.Location = New Point(3, 293)
        IpInfoLbl.Name = "IpInfoLbl"
        IpInfoLbl.Size = New Size(176, 192)
        IpInfoLbl.TabIndex = 297
        IpInfoLbl.Text = resources.GetString("IpInfoLbl.Text")
        IpInfoLbl.Visible = False
        ' 
        ' IPNoteLbl
        ' 
        IPNoteLbl.AutoSize = True
        IPNoteLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPNoteLbl.Location = New Point(7, 14)
        IPNoteLbl.Name = "IPNoteLbl"
        IPNoteLbl.Size = New Size(116, 64)
        IPNoteLbl.TabIndex = 295
        IPNoteLbl.Text = "list of IP Addresses" & vbCrLf & "From Network" & vbCrLf & "Adapters Installed" & vbCrLf & "on this PC:"
        ' 
        ' ModbusRTUCkBx
        ' 
        ModbusRTUCkBx.AutoSize = True
        ModbusRTUCkBx.Checked = True
        ModbusRTUCkBx.CheckState = CheckState.Checked
        ModbusRTUCkBx.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ModbusRTUCkBx.ForeColor = Color.Navy
        ModbusRTUCkBx.Location = New Point(214, 193)
        ModbusRTUCkBx.Name = "ModbusRTUCkBx"
        ModbusRTUCkBx.Size = New Size(338, 30)
        ModbusRTUCkBx.TabIndex = 294
        ModbusRTUCkBx.Text = "Enable and Use Serial Modbus RTU "
        ModbusRTUCkBx.UseVisualStyleBackColor = True
        ' 
        ' CommsTitle
        ' 
        CommsTitle.AutoSize = True
        CommsTitle.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CommsTitle.ForeColor = Color.Navy
        CommsTitle.Location = New Point(297, 14)
        CommsTitle.Margin = New Padding(6, 0, 6, 0)
        CommsTitle.Name = "CommsTitle"
        CommsTitle.Size = New Size(338, 26)
        CommsTitle.TabIndex = 293
        CommsTitle.Text = "Configure Ethernet Communications" & vbCrLf & ""
        CommsTitle.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' BaudRateCmboBx
        ' 
        BaudRateCmboBx.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        BaudRateCmboBx.FormattingEnabled = True
        BaudRateCmboBx.Items.AddRange(New Object() {"19200", "9600"})
        BaudRateCmboBx.Location = New Point(405, 329)
        BaudRateCmboBx.Margin = New Padding(6, 7, 6, 7)
        BaudRateCmboBx.Name = "BaudRateCmboBx"
        BaudRateCmboBx.Size = New Size(81, 32)
        BaudRateCmboBx.TabIndex = 292
        ' 
        ' SerialTitleLbl
        ' 
        SerialTitleLbl.AutoSize = True
        SerialTitleLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SerialTitleLbl.ForeColor = Color.Navy
        SerialTitleLbl.Location = New Point(210, 232)
        SerialTitleLbl.Margin = New Padding(6, 0, 6, 0)
        SerialTitleLbl.Name = "SerialTitleLbl"
        SerialTitleLbl.Size = New Size(311, 26)
        SerialTitleLbl.TabIndex = 291
        SerialTitleLbl.Text = "Configure Serial Communications" & vbCrLf & ""
        SerialTitleLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PCComLbl
        ' 
        PCComLbl.AutoSize = True
        PCComLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PCComLbl.ForeColor = Color.Navy
        PCComLbl.Location = New Point(201, 269)
        PCComLbl.Margin = New Padding(6, 0, 6, 0)
        PCComLbl.Name = "PCComLbl"
        PCComLbl.Size = New Size(191, 26)
        PCComLbl.TabIndex = 290
        PCComLbl.Text = "Select PC COM Port:"
        PCComLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PortCmboBx
        ' 
        PortCmboBx.Font = New Font("Microsoft Sans Serif", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PortCmboBx.FormattingEnabled = True
        PortCmboBx.Location = New Point(405, 264)
        PortCmboBx.Margin = New Padding(6, 7, 6, 7)
        PortCmboBx.Name = "PortCmboBx"
        PortCmboBx.Size = New Size(81, 32)
        PortCmboBx.TabIndex = 289
        ' 
        ' BaudRateLbl
        ' 
        BaudRateLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        BaudRateLbl.ForeColor = Color.Navy
        BaudRateLbl.Location = New Point(230, 332)
        BaudRateLbl.Name = "BaudRateLbl"
        BaudRateLbl.Size = New Size(161, 29)
        BaudRateLbl.TabIndex = 288
        BaudRateLbl.Text = "Select Baud Rate:"
        BaudRateLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' NetworkAddrBtn
        ' 
        NetworkAddrBtn.BackColor = Color.Gainsboro
        NetworkAddrBtn.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        NetworkAddrBtn.ForeColor = Color.Black
        NetworkAddrBtn.Location = New Point(214, 365)
        NetworkAddrBtn.Name = "NetworkAddrBtn"
        NetworkAddrBtn.Size = New Size(122, 81)
        NetworkAddrBtn.TabIndex = 287
        NetworkAddrBtn.Text = "Enter PM" & vbCrLf & "Address" & vbCrLf & "(1-247)"
        NetworkAddrBtn.UseVisualStyleBackColor = True
        ' 
        ' AddressLbl
        ' 
        AddressLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AddressLbl.ForeColor = Color.Navy
        AddressLbl.Location = New Point(342, 374)
        AddressLbl.Name = "AddressLbl"
        AddressLbl.Size = New Size(131, 58)
        AddressLbl.TabIndex = 286
        AddressLbl.Text = "Current PM " & vbCrLf & "Address:"
        AddressLbl.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' NetworkAddr
        ' 
        NetworkAddr.Font = New Font("Arial", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        NetworkAddr.ForeColor = Color.Black
        NetworkAddr.Location = New Point(464, 388)
        NetworkAddr.Name = "NetworkAddr"
        NetworkAddr.Size = New Size(47, 30)
        NetworkAddr.TabIndex = 285
        NetworkAddr.Text = "1"
        NetworkAddr.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' InfoLbl
        ' 
        InfoLbl.AutoSize = True
        InfoLbl.Font = New Font("Arial", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InfoLbl.Location = New Point(231, 148)
        InfoLbl.Name = "InfoLbl"
        InfoLbl.Size = New Size(243, 30)
        InfoLbl.TabIndex = 269
        InfoLbl.Text = "*169.254.1.1 is Factory Default" & vbCrLf & "Make sure PM IP Addresss Mode is Fixed."
        ' 
        ' IPaddressBtn
        ' 
        IPaddressBtn.BackColor = Color.Gainsboro
        IPaddressBtn.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPaddressBtn.ForeColor = Color.Black
        IPaddressBtn.Location = New Point(437, 67)
        IPaddressBtn.Name = "IPaddressBtn"
        IPaddressBtn.Size = New Size(122, 66)
        IPaddressBtn.TabIndex = 268
        IPaddressBtn.Text = "Enter PM" & vbCrLf & "IP Address"
        IPaddressBtn.UseVisualStyleBackColor = True
        ' 
        ' IPLabel0
        ' 
        IPLabel0.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLabel0.ForeColor = Color.Navy
        IPLabel0.Location = New Point(258, 55)
        IPLabel0.Name = "IPLabel0"
        IPLabel0.Size = New Size(156, 58)
        IPLabel0.TabIndex = 267
        IPLabel0.Text = "Current PM" & vbCrLf & "IP Address:"
        IPLabel0.TextAlign = ContentAlignment.BottomCenter
        ' 
        ' IPLabel
        ' 
        IPLabel.Font = New Font("Arial", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        IPLabel.ForeColor = Color.Black
        IPLabel.Location = New Point(237, 119)
        IPLabel.Name = "IPLabel"
        IPLabel.Size = New Size(194, 30)
        IPLabel.TabIndex = 266
        IPLabel.Text = "169.254.1.1"
        IPLabel.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' SetupTab
        ' 
        SetupTab.Controls.Add(Comms)
        SetupTab.Controls.Add(SensorPage)
        SetupTab.Controls.Add(EventsPage)
        SetupTab.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SetupTab.Location = New Point(12, 14)
        SetupTab.Name = "SetupTab"
        SetupTab.SelectedIndex = 0
        SetupTab.Size = New Size(960, 580)
        SetupTab.TabIndex = 199
        ' 
        ' NameTxtBx
        ' 
        NameTxtBx.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxtBx.Location = New Point(345, 652)
        NameTxtBx.MaxLength = 14
        NameTxtBx.Name = "NameTxtBx"
        NameTxtBx.Size = New Size(215, 35)
        NameTxtBx.TabIndex = 236
        NameTxtBx.Text = "PM Name"
        ' 
        ' WELVIMEXNamelbl
        ' 
        WELVIMEXNamelbl.AutoSize = True
        WELVIMEXNamelbl.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WELVIMEXNamelbl.ForeColor = Color.Navy
        WELVIMEXNamelbl.Location = New Point(341, 617)
        WELVIMEXNamelbl.Name = "WELVIMEXNamelbl"
        WELVIMEXNamelbl.Size = New Size(107, 28)
        WELVIMEXNamelbl.TabIndex = 235
        WELVIMEXNamelbl.Text = "PM Name:"
        WELVIMEXNamelbl.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' ExitButton
        ' 
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(206, 622)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 77)
        ExitButton.TabIndex = 234
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        ' 
        ' EditLbl
        ' 
        EditLbl.AutoSize = True
        EditLbl.BackColor = SystemColors.Info
        EditLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EditLbl.Location = New Point(449, 624)
        EditLbl.Margin = New Padding(2, 0, 2, 0)
        EditLbl.Name = "EditLbl"
        EditLbl.Size = New Size(202, 21)
        EditLbl.TabIndex = 237
        EditLbl.Text = "Edit Name Below If Desired!"
        ' 
        ' PM_Setup
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(995, 712)
        Controls.Add(EditLbl)
        Controls.Add(NameTxtBx)
        Controls.Add(WELVIMEXNamelbl)
        Controls.Add(ExitButton)
        Controls.Add(SetupTab)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "PM_Setup"
        Text = "PM Setup"
        EventsPage.ResumeLayout(False)
        EventsPage.PerformLayout()
        SensorPage.ResumeLayout(False)
        SensorPage.PerformLayout()
        Comms.ResumeLayout(False)
        Comms.PerformLayout()
        CType(ThumbsUpPxBx, ComponentModel.ISupportInitialize).EndInit()
        IPLabelGrpBx.ResumeLayout(False)
        IPLabelGrpBx.PerformLayout()
        SetupTab.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
