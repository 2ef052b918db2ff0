Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        SaveFD = New SaveFileDialog()
        OpenFD = New OpenFileDialog()
        ExitButton = New Button()
        NameTxtBx = New TextBox()
        WELVIMEXNamelbl = New Label()
        EventsPage = New TabPage()
        Label5 = New Label()
        Label4 = New Label()
        DigitalInTxBx4 = New TextBox()
        DigitalInTxBx3 = New TextBox()
        DigitalInTxBx2 = New TextBox()
        DigitalInTxBx1 = New TextBox()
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
        AnalogInPage = New TabPage()
        AnalogScaleLbl = New Label()
        AnalogScaleCmBx = New ComboBox()
        PVInfoLbl = New Label()
        Label3 = New Label()
        Label11 = New Label()
        Label17 = New Label()
        Label26 = New Label()
        Label27 = New Label()
        Label28 = New Label()
        Units64 = New TextBox()
        Units63 = New TextBox()
        Units62 = New TextBox()
        Units61 = New TextBox()
        Units54 = New TextBox()
        Units53 = New TextBox()
        Units52 = New TextBox()
        Units51 = New TextBox()
        Units44 = New TextBox()
        Units43 = New TextBox()
        Units42 = New TextBox()
        Units41 = New TextBox()
        Units34 = New TextBox()
        Units33 = New TextBox()
        Units32 = New TextBox()
        Units31 = New TextBox()
        Units24 = New TextBox()
        Units23 = New TextBox()
        Units22 = New TextBox()
        Units21 = New TextBox()
        Units14 = New TextBox()
        Units13 = New TextBox()
        Units12 = New TextBox()
        Units11 = New TextBox()
        SlotTxBx64 = New TextBox()
        SlotTxBx63 = New TextBox()
        SlotTxBx62 = New TextBox()
        SlotTxBx61 = New TextBox()
        SlotTxBx54 = New TextBox()
        SlotTxBx53 = New TextBox()
        SlotTxBx52 = New TextBox()
        SlotTxBx51 = New TextBox()
        SlotTxBx44 = New TextBox()
        SlotTxBx43 = New TextBox()
        SlotTxBx42 = New TextBox()
        SlotTxBx41 = New TextBox()
        SlotTxBx34 = New TextBox()
        SlotTxBx33 = New TextBox()
        SlotTxBx32 = New TextBox()
        SlotTxBx31 = New TextBox()
        SlotTxBx24 = New TextBox()
        SlotTxBx23 = New TextBox()
        SlotTxBx22 = New TextBox()
        SlotTxBx21 = New TextBox()
        SlotTxBx14 = New TextBox()
        SlotTxBx13 = New TextBox()
        SlotTxBx12 = New TextBox()
        SlotTxBx11 = New TextBox()
        SlotCkBx64 = New CheckBox()
        SlotCkBx63 = New CheckBox()
        SlotCkBx62 = New CheckBox()
        SlotCkBx61 = New CheckBox()
        SlotCkBx54 = New CheckBox()
        SlotCkBx53 = New CheckBox()
        SlotCkBx52 = New CheckBox()
        SlotCkBx51 = New CheckBox()
        SlotCkBx44 = New CheckBox()
        SlotCkBx43 = New CheckBox()
        SlotCkBx42 = New CheckBox()
        SlotCkBx41 = New CheckBox()
        SlotCkBx34 = New CheckBox()
        SlotCkBx33 = New CheckBox()
        SlotCkBx32 = New CheckBox()
        SlotCkBx31 = New CheckBox()
        SlotCkBx24 = New CheckBox()
        SlotCkBx23 = New CheckBox()
        SlotCkBx22 = New CheckBox()
        SlotCkBx21 = New CheckBox()
        SlotCkBx14 = New CheckBox()
        SlotCkBx13 = New CheckBox()
        SlotCkBx12 = New CheckBox()
        Label29 = New Label()
        SlotCkBx11 = New CheckBox()
        IPAddrLbl = New Label()
        SetupTab = New TabControl()
        Comms = New TabPage()
        ComLbl = New Label()
        SerialBtn = New Button()
        IPNoteLblF = New Label()
        Label16 = New Label()
        InfoLbl1 = New Label()
        IPLabelGrpBx = New GroupBox()
        IPLbl6F = New Label()
        IPLbl5F = New Label()
        IPLbl4F = New Label()
        IPLbl3F = New Label()
        IPLbl2F = New Label()
        IPLbl1F = New Label()
        WELVIMEXInfoLbl = New Label()
        ScanProgressBar = New ProgressBar()
        Label1 = New Label()
        IPAddressLstBx = New ListBox()
        ConnectLbl = New Label()
        OrLbl = New Label()
        ThumbsUpPxBx = New PictureBox()
        ScanLbl1 = New Label()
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
        PV4UnitsTxBx = New TextBox()
        PV3UnitsTxBx = New TextBox()
        ProfileLbl4 = New Label()
        ProfileLbl3 = New Label()
        Label7 = New Label()
        Label6 = New Label()
        CntrlUnitLbl4 = New TextBox()
        CntrlUnitLbl3 = New TextBox()
        CntrlUnitLbl2 = New TextBox()
        CntrlUnitLbl1 = New TextBox()
        LP4CkBx = New CheckBox()
        LP3CkBx = New CheckBox()
        LP2CkBx = New CheckBox()
        LP1CkBx = New CheckBox()
        PV2UnitsTxBx = New TextBox()
        PV1UnitsTxBx = New TextBox()
        ProfileLbl2 = New Label()
        ProfileLbl1 = New Label()
        LimitGrpBx = New GroupBox()
        NameLbl = New Label()
        LimitTxBx2 = New TextBox()
        LimitLbl2 = New Label()
        LimitTxBx1 = New TextBox()
        LimitLbl1 = New Label()
        Label30 = New Label()
        ChamberLbl = New Label()
        ChamberLstBx = New ListBox()
        PVGpBx = New GroupBox()
        Label25 = New Label()
        Label24 = New Label()
        Label23 = New Label()
        Label22 = New Label()
        Label21 = New Label()
        Label20 = New Label()
        PVInputLbl1 = New Label()
        Label19 = New Label()
        PVInputLbl2 = New Label()
        Label18 = New Label()
        PVInputLbl3 = New Label()
        PVUnitsLbl4 = New Label()
        PVInputLbl4 = New Label()
        PVUnitsLbl3 = New Label()
        PVSourceLbl1 = New Label()
        PVUnitsLbl2 = New Label()
        PVSourceLbl2 = New Label()
        PVUnitsLbl1 = New Label()
        PVSourceLbl3 = New Label()
        PVSourceLbl4 = New Label()
        SPLbl4 = New Label()
        SPLbl3 = New Label()
        SPLbl2 = New Label()
        SPLbl1 = New Label()
        ProfileCkBx = New CheckBox()
        LoopLbl1 = New Label()
        LoopLbl2 = New Label()
        LoopLbl3 = New Label()
        LoopLbl4 = New Label()
        CLPNamesLbl = New Label()
        Label2 = New Label()
        InnerTxBx2 = New TextBox()
        InnerTxBx1 = New TextBox()
        LPBtn4 = New Button()
        CntrlTxBx4 = New TextBox()
        LPBtn3 = New Button()
        LPBtn2 = New Button()
        LPBtn1 = New Button()
        WELVIMEXPartNumLbl = New Label()
        CntrlTxBx3 = New TextBox()
        CntrlTxBx2 = New TextBox()
        CntrlTxBx1 = New TextBox()
        VariablesPage = New TabPage()
        Label9 = New Label()
        Label10 = New Label()
        Var16Type = New ComboBox()
        VarButton16 = New CheckBox()
        ReadOnlyCkBx16 = New CheckBox()
        VarText16 = New TextBox()
        Var15Type = New ComboBox()
        VarButton15 = New CheckBox()
        ReadOnlyCkBx15 = New CheckBox()
        VarText15 = New TextBox()
        Var14Type = New ComboBox()
        VarButton14 = New CheckBox()
        ReadOnlyCkBx14 = New CheckBox()
        VarText14 = New TextBox()
        Var13Type = New ComboBox()
        VarButton13 = New CheckBox()
        ReadOnlyCkBx13 = New CheckBox()
        VarText13 = New TextBox()
        Var12Type = New ComboBox()
        VarButton12 = New CheckBox()
        ReadOnlyCkBx12 = New CheckBox()
        VarText12 = New TextBox()
        Var11Type = New ComboBox()
        VarButton11 = New CheckBox()
        ReadOnlyCkBx11 = New CheckBox()
        VarText11 = New TextBox()
        Var10Type = New ComboBox()
        VarButton10 = New CheckBox()
        ReadOnlyCkBx10 = New CheckBox()
        VarText10 = New TextBox()
        Var9Type = New ComboBox()
        VarButton9 = New CheckBox()
        ReadOnlyCkBx9 = New CheckBox()
        VarText9 = New TextBox()
        Var8Type = New ComboBox()
        VarButton8 = New CheckBox()
        ReadOnlyCkBx8 = New CheckBox()
        VarText8 = New TextBox()
        Var7Type = New ComboBox()
        VarButton7 = New CheckBox()
        ReadOnlyCkBx7 = New CheckBox()
        VarText7 = New TextBox()
        Var6Type = New ComboBox()
        VarButton6 = New CheckBox()
        ReadOnlyCkBx6 = New CheckBox()
        VarText6 = New TextBox()
        Var5Type = New ComboBox()
        VarButton5 = New CheckBox()
        ReadOnlyCkBx5 = New CheckBox()
        VarText5 = New TextBox()
        Var4Type = New ComboBox()
        VarButton4 = New CheckBox()
        ReadOnlyCkBx4 = New CheckBox()
        VarText4 = New TextBox()
        Var3Type = New ComboBox()
        VarButton3 = New CheckBox()
        ReadOnlyCkBx3 = New CheckBox()
        VarText3 = New TextBox()
        Var2Type = New ComboBox()
        VarButton2 = New CheckBox()
        ReadOnlyCkBx2 = New CheckBox()
        VarText2 = New TextBox()
        TypeLbl = New Label()
        VarName = New Label()
        Var1Type = New ComboBox()
        VarButton1 = New CheckBox()
        ReadOnlyCkBx1 = New CheckBox()
        VarText1 = New TextBox()
        Label12 = New Label()
        WELVIMEXScanTimer = New Timer(components)
        ToolTip1 = New ToolTip(components)
        EditLbl = New Label()
        EventsPage.SuspendLayout()
        AnalogInPage.SuspendLayout()
        SetupTab.SuspendLayout()
        Comms.SuspendLayout()
        IPLabelGrpBx.SuspendLayout()
        CType(ThumbsUpPxBx, ComponentModel.ISupportInitialize).BeginInit()
        ConfigPage.SuspendLayout()
        LimitGrpBx.SuspendLayout()
        PVGpBx.SuspendLayout()
        VariablesPage.SuspendLayout()
        SuspendLayout()
        ' 
        ' ExitButton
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
        ' NameTxtBx
        ' 
        NameTxtBx.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxtBx.Location = New Point(152, 549)
        NameTxtBx.MaxLength = 14
        NameTxtBx.Name = "NameTxtBx"
        NameTxtBx.Size = New Size(262, 35)
        NameTxtBx.TabIndex = 233
        NameTxtBx.Text = "WELVIMEX Name"
        ToolTip1.SetToolTip(NameTxtBx, "Enter a unique name for this controller if you would like to change the current name.")
        ' 
        ' WELVIMEXNamelbl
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
        ' EventsPage
        ' 
        EventsPage.BackColor = SystemColors.Control
        EventsPage.Controls.Add(Label5)
        EventsPage.Controls.Add(Label4)
        EventsPage.Controls.Add(DigitalInTxBx4)
        EventsPage.Controls.Add(DigitalInTxBx3)
        EventsPage.Controls.Add(DigitalInTxBx2)
        EventsPage.Controls.Add(DigitalInTxBx1)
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
        ' Label5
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
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.ForeColor = Color.Navy
        Label4.Location = New Point(467, 3)
        Label4.Name = "Label4"
        Label4.Size = New Size(134, 28)
        Label4.TabIndex = 275
        Label4.Text = "Event Inputs"
        Label4.TextAlign = ContentAlignment.TopCenter
        ' 
        ' DigitalInTxBx4
        ' 
        DigitalInTxBx4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx4.Location = New Point(479, 248)
        DigitalInTxBx4.MaxLength = 16
        DigitalInTxBx4.Multiline = True
        DigitalInTxBx4.Name = "DigitalInTxBx4"
        DigitalInTxBx4.Size = New Size(120, 48)
        DigitalInTxBx4.TabIndex = 273
        DigitalInTxBx4.Text = "Event Input 4"
        DigitalInTxBx4.TextAlign = HorizontalAlignment.Center
        ' 
        ' DigitalInTxBx3
        ' 
        DigitalInTxBx3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx3.Location = New Point(479, 180)
        DigitalInTxBx3.MaxLength = 16
        DigitalInTxBx3.Multiline = True
        DigitalInTxBx3.Name = "DigitalInTxBx3"
        DigitalInTxBx3.Size = New Size(120, 48)
        DigitalInTxBx3.TabIndex = 271
        DigitalInTxBx3.Text = "Event Input 3"
        DigitalInTxBx3.TextAlign = HorizontalAlignment.Center
        ' 
        ' DigitalInTxBx2
        ' 
        DigitalInTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx2.Location = New Point(479, 119)
        DigitalInTxBx2.MaxLength = 16
        DigitalInTxBx2.Multiline = True
        DigitalInTxBx2.Name = "DigitalInTxBx2"
        DigitalInTxBx2.Size = New Size(120, 48)
        DigitalInTxBx2.TabIndex = 269
        DigitalInTxBx2.Text = "Event Input 2"
        DigitalInTxBx2.TextAlign = HorizontalAlignment.Center
        ' 
        ' DigitalInTxBx1
        ' 
        DigitalInTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx1.Location = New Point(479, 55)
        DigitalInTxBx1.MaxLength = 16
        DigitalInTxBx1.Multiline = True
        DigitalInTxBx1.Name = "DigitalInTxBx1"
        DigitalInTxBx1.Size = New Size(122, 48)
        DigitalInTxBx1.TabIndex = 267
        DigitalInTxBx1.Text = "Event Input 1"
        DigitalInTxBx1.TextAlign = HorizontalAlignment.Center
        ' 
        ' ReadOnly8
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
        ' ReadOnly7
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
        ' ReadOnly6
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
        ' ReadOnly5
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
        ' ReadOnly4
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
        ' ReadOnly3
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
        ' ReadOnly2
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
        ' ReadOnly1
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
        ' EventText8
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
        ' EventText7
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
        ' EventText6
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
        ' EventText5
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
        ' EventText4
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
        ' EventText3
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
        ' EventText2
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
        ' EventText1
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
        ' OutButton8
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
        ' OutButton7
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
        ' OutButton6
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
        ' OutButton5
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
        ' OutButton4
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
        ' OutButton3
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
        ' OutButton2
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
        ' Label8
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
        ' OutButton1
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
        ' AnalogInPage
        ' 
        AnalogInPage.Controls.Add(AnalogScaleLbl)
        AnalogInPage.Controls.Add(AnalogScaleCmBx)
        AnalogInPage.Controls.Add(PVInfoLbl)
        AnalogInPage.Controls.Add(Label3)
        AnalogInPage.Controls.Add(Label11)
        AnalogInPage.Controls.Add(Label17)
        AnalogInPage.Controls.Add(Label26)
        AnalogInPage.Controls.Add(Label27)
        AnalogInPage.Controls.Add(Label28)
        AnalogInPage.Controls.Add(Units64)
        AnalogInPage.Controls.Add(Units63)
        AnalogInPage.Controls.Add(Units62)
        AnalogInPage.Controls.Add(Units61)
        AnalogInPage.Controls.Add(Units54)
        AnalogInPage.Controls.Add(Units53)
        AnalogInPage.Controls.Add(Units52)
        AnalogInPage.Controls.Add(Units51)
        AnalogInPage.Controls.Add(Units44)
        AnalogInPage.Controls.Add(Units43)
        AnalogInPage.Controls.Add(Units42)
        AnalogInPage.Controls.Add(Units41)
        AnalogInPage.Controls.Add(Units34)
        AnalogInPage.Controls.Add(Units33)
        AnalogInPage.Controls.Add(Units32)
        AnalogInPage.Controls.Add(Units31)
        AnalogInPage.Controls.Add(Units24)
        AnalogInPage.Controls.Add(Units23)
        AnalogInPage.Controls.Add(Units22)
        AnalogInPage.Controls.Add(Units21)
        AnalogInPage.Controls.Add(Units14)
        AnalogInPage.Controls.Add(Units13)
        AnalogInPage.Controls.Add(Units12)
        AnalogInPage.Controls.Add(Units11)
        AnalogInPage.Controls.Add(SlotTxBx64)
        AnalogInPage.Controls.Add(SlotTxBx63)
        AnalogInPage.Controls.Add(SlotTxBx62)
        AnalogInPage.Controls.Add(SlotTxBx61)
        AnalogInPage.Controls.Add(SlotTxBx54)
        AnalogInPage.Controls.Add(SlotTxBx53)
        AnalogInPage.Controls.Add(SlotTxBx52)
        AnalogInPage.Controls.Add(SlotTxBx51)
        AnalogInPage.Controls.Add(SlotTxBx44)
        AnalogInPage.Controls.Add(SlotTxBx43)
        AnalogInPage.Controls.Add(SlotTxBx42)
        AnalogInPage.Controls.Add(SlotTxBx41)
        AnalogInPage.Controls.Add(SlotTxBx34)
        AnalogInPage.Controls.Add(SlotTxBx33)
        AnalogInPage.Controls.Add(SlotTxBx32)
        AnalogInPage.Controls.Add(SlotTxBx31)
        AnalogInPage.Controls.Add(SlotTxBx24)
        AnalogInPage.Controls.Add(SlotTxBx23)
        AnalogInPage.Controls.Add(SlotTxBx22)
        AnalogInPage.Controls.Add(SlotTxBx21)
        AnalogInPage.Controls.Add(SlotTxBx14)
        AnalogInPage.Controls.Add(SlotTxBx13)
        AnalogInPage.Controls.Add(SlotTxBx12)
        AnalogInPage.Controls.Add(SlotTxBx11)
        AnalogInPage.Controls.Add(SlotCkBx64)
        AnalogInPage.Controls.Add(SlotCkBx63)
        AnalogInPage.Controls.Add(SlotCkBx62)
        AnalogInPage.Controls.Add(SlotCkBx61)
        AnalogInPage.Controls.Add(SlotCkBx54)
        AnalogInPage.Controls.Add(SlotCkBx53)
        AnalogInPage.Controls.Add(SlotCkBx52)
        AnalogInPage.Controls.Add(SlotCkBx51)
        AnalogInPage.Controls.Add(SlotCkBx44)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
