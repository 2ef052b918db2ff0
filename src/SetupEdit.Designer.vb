Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Label8 = New Label()
        OutButton1 = New Button()
        SetupTab = New TabControl()
        ConfigPage = New TabPage()
        AnalogScLbl = New Label()
        InputScaleCmBx = New ComboBox()
        PV4UnitsTxBx = New TextBox()
        PV3UnitsTxBx = New TextBox()
        ProfileLbl4 = New Label()
        ProfileLbl3 = New Label()
        Label26 = New Label()
        Label16 = New Label()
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
        CntLpNameLbl = New Label()
        Label7 = New Label()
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
        AnalogInPage = New TabPage()
        AnalogScaleLbl = New Label()
        AnalogScaleCmBx = New ComboBox()
        PVInfoLbl = New Label()
        Label17 = New Label()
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
        Label28 = New Label()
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
        Label6 = New Label()
        Label10 = New Label()
        Label4 = New Label()
        Label2 = New Label()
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
        Label5 = New Label()
        SlotCkBx11 = New CheckBox()
        EventsPage = New TabPage()
        Label13 = New Label()
        EventText8 = New TextBox()
        EventText7 = New TextBox()
        EventText6 = New TextBox()
        EventText5 = New TextBox()
        EventText4 = New TextBox()
        EventText3 = New TextBox()
        EventText2 = New TextBox()
        InputStateLbl4 = New Label()
        InputStateLbl3 = New Label()
        InputStateLbl2 = New Label()
        InputStateLbl1 = New Label()
        Label1 = New Label()
        DigitalInTxBx4 = New TextBox()
        DigitalInTxBx3 = New TextBox()
        DigitalInTxBx2 = New TextBox()
        DigitalInTxBx1 = New TextBox()
        EventText1 = New TextBox()
        ReadOnly8 = New CheckBox()
        ReadOnly7 = New CheckBox()
        ReadOnly6 = New CheckBox()
        ReadOnly5 = New CheckBox()
        ReadOnly4 = New CheckBox()
        ReadOnly3 = New CheckBox()
        ReadOnly2 = New CheckBox()
        ReadOnly1 = New CheckBox()
        Label11 = New Label()
        OutButton8 = New Button()
        OutButton7 = New Button()
        OutButton6 = New Button()
        OutButton5 = New Button()
        OutButton4 = New Button()
        OutButton3 = New Button()
        OutButton2 = New Button()
        IOVariables = New TabPage()
        TypeLbl2 = New Label()
        VarName2 = New Label()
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
        SaveFD = New SaveFileDialog()
        OpenFD = New OpenFileDialog()
        CancelBut = New Button()
        ExitButton = New Button()
        WELVIMEXNameTxtBx = New TextBox()
        Label3 = New Label()
        WELVIMEXScanTimer = New Timer(components)
        SetupTab.SuspendLayout()
        ConfigPage.SuspendLayout()
        LimitGrpBx.SuspendLayout()
        PVGpBx.SuspendLayout()
        AnalogInPage.SuspendLayout()
        EventsPage.SuspendLayout()
        IOVariables.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(59, 2)
        Label8.Name = "Label8"
        Label8.Size = New Size(153, 28)
        Label8.TabIndex = 194
        Label8.Text = "Event Outputs"
        ' 
        ' OutButton1
        ' 
        OutButton1.AutoSize = True
        OutButton1.BackColor = Color.Gainsboro
        OutButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton1.Location = New Point(140, 33)
        OutButton1.Name = "OutButton1"
        OutButton1.Size = New Size(122, 44)
        OutButton1.TabIndex = 197
        OutButton1.Text = "Not Used"
        OutButton1.UseVisualStyleBackColor = True
        ' 
        ' SetupTab
        ' 
        SetupTab.Controls.Add(ConfigPage)
        SetupTab.Controls.Add(AnalogInPage)
        SetupTab.Controls.Add(EventsPage)
        SetupTab.Controls.Add(IOVariables)
        SetupTab.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SetupTab.Location = New Point(2, 0)
        SetupTab.Name = "SetupTab"
        SetupTab.Padding = New Point(12, 3)
        SetupTab.SelectedIndex = 0
        SetupTab.Size = New Size(957, 488)
        SetupTab.TabIndex = 198
        ' 
        ' ConfigPage
        ' 
        ConfigPage.Controls.Add(AnalogScLbl)
        ConfigPage.Controls.Add(InputScaleCmBx)
        ConfigPage.Controls.Add(PV4UnitsTxBx)
        ConfigPage.Controls.Add(PV3UnitsTxBx)
        ConfigPage.Controls.Add(ProfileLbl4)
        ConfigPage.Controls.Add(ProfileLbl3)
        ConfigPage.Controls.Add(Label26)
        ConfigPage.Controls.Add(Label16)
        ConfigPage.Controls.Add(CntrlUnitLbl4)
        ConfigPage.Controls.Add(CntrlUnitLbl3)
        ConfigPage.Controls.Add(CntrlUnitLbl2)
        ConfigPage.Controls.Add(CntrlUnitLbl1)
        ConfigPage.Controls.Add(LP4CkBx)
        ConfigPage.Controls.Add(LP3CkBx)
        ConfigPage.Controls.Add(LP2CkBx)
        ConfigPage.Controls.Add(LP1CkBx)
        ConfigPage.Controls.Add(PV2UnitsTxBx)
        ConfigPage.Controls.Add(PV1UnitsTxBx)
        ConfigPage.Controls.Add(ProfileLbl2)
        ConfigPage.Controls.Add(ProfileLbl1)
        ConfigPage.Controls.Add(LimitGrpBx)
        ConfigPage.Controls.Add(Label30)
        ConfigPage.Controls.Add(ChamberLbl)
        ConfigPage.Controls.Add(ChamberLstBx)
        ConfigPage.Controls.Add(PVGpBx)
        ConfigPage.Controls.Add(SPLbl4)
        ConfigPage.Controls.Add(SPLbl3)
        ConfigPage.Controls.Add(SPLbl2)
        ConfigPage.Controls.Add(SPLbl1)
        ConfigPage.Controls.Add(ProfileCkBx)
        ConfigPage.Controls.Add(LoopLbl1)
        ConfigPage.Controls.Add(LoopLbl2)
        ConfigPage.Controls.Add(LoopLbl3)
        ConfigPage.Controls.Add(LoopLbl4)
        ConfigPage.Controls.Add(CntLpNameLbl)
        ConfigPage.Controls.Add(Label7)
        ConfigPage.Controls.Add(InnerTxBx2)
        ConfigPage.Controls.Add(InnerTxBx1)
        ConfigPage.Controls.Add(LPBtn4)
        ConfigPage.Controls.Add(CntrlTxBx4)
        ConfigPage.Controls.Add(LPBtn3)
        ConfigPage.Controls.Add(LPBtn2)
        ConfigPage.Controls.Add(LPBtn1)
        ConfigPage.Controls.Add(WELVIMEXPartNumLbl)
        ConfigPage.Controls.Add(CntrlTxBx3)
        ConfigPage.Controls.Add(CntrlTxBx2)
        ConfigPage.Controls.Add(CntrlTxBx1)
        ConfigPage.Location = New Point(4, 35)
        ConfigPage.Margin = New Padding(2)
        ConfigPage.Name = "ConfigPage"
        ConfigPage.Size = New Size(949, 449)
        ConfigPage.TabIndex = 5
        ConfigPage.Text = "Configuration"
        ConfigPage.UseVisualStyleBackColor = True
        ' 
        ' AnalogScLbl
        ' 
        AnalogScLbl.AutoSize = True
        AnalogScLbl.BackColor = Color.Transparent
        AnalogScLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnalogScLbl.ForeColor = Color.Black
        AnalogScLbl.Location = New Point(530, 213)
        AnalogScLbl.Name = "AnalogScLbl"
        AnalogScLbl.Size = New Size(84, 32)
        AnalogScLbl.TabIndex = 586
        AnalogScLbl.Text = "Input Values" & vbCrLf & "Decimal Scale"
        AnalogScLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' InputScaleCmBx
        ' 
        InputScaleCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputScaleCmBx.FormattingEnabled = True
        InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        InputScaleCmBx.Location = New Point(524, 253)
        InputScaleCmBx.Margin = New Padding(3, 2, 3, 2)
        InputScaleCmBx.Name = "InputScaleCmBx"
        InputScaleCmBx.Size = New Size(100, 24)
        InputScaleCmBx.TabIndex = 587
        ' 
        ' PV4UnitsTxBx
        ' 
        PV4UnitsTxBx.Enabled = False
        PV4UnitsTxBx.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV4UnitsTxBx.Location = New Point(849, 285)
        PV4UnitsTxBx.Margin = New Padding(2)
        PV4UnitsTxBx.MaxLength = 4
        PV4UnitsTxBx.Name = "PV4UnitsTxBx"
        PV4UnitsTxBx.Size = New Size(73, 29)
        PV4UnitsTxBx.TabIndex = 585
        ' 
        ' PV3UnitsTxBx
        ' 
        PV3UnitsTxBx.Enabled = False
        PV3UnitsTxBx.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV3UnitsTxBx.Location = New Point(849, 259)
        PV3UnitsTxBx.Margin = New Padding(2)
        PV3UnitsTxBx.MaxLength = 4
        PV3UnitsTxBx.Name = "PV3UnitsTxBx"
        PV3UnitsTxBx.Size = New Size(73, 29)
        PV3UnitsTxBx.TabIndex = 584
        ' 
        ' ProfileLbl4
        ' 
        ProfileLbl4.AutoSize = True
        ProfileLbl4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLbl4.Location = New Point(652, 287)
        ProfileLbl4.Margin = New Padding(2, 0, 2, 0)
        ProfileLbl4.Name = "ProfileLbl4"
        ProfileLbl4.Size = New Size(190, 21)
        ProfileLbl4.TabIndex = 583
        ProfileLbl4.Text = "Profile Block Ch.4 Units:"
        ' 
        ' ProfileLbl3
        ' 
        ProfileLbl3.AutoSize = True
        ProfileLbl3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLbl3.Location = New Point(652, 261)
        ProfileLbl3.Margin = New Padding(2, 0, 2, 0)
        ProfileLbl3.Name = "ProfileLbl3"
        ProfileLbl3.Size = New Size(190, 21)
        ProfileLbl3.TabIndex = 582
        ProfileLbl3.Text = "Profile Block Ch.3 Units:"
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label26.ForeColor = Color.Navy
        Label26.Location = New Point(350, 64)
        Label26.Margin = New Padding(2, 0, 2, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(107, 42)
        Label26.TabIndex = 581
        Label26.Text = "Profile Block" & vbCrLf & "Connections"
        Label26.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label16.ForeColor = Color.Navy
        Label16.Location = New Point(150, 43)
        Label16.Margin = New Padding(2, 0, 2, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(73, 63)
        Label16.TabIndex = 580
        Label16.Text = "Control " & vbCrLf & "Loop" & vbCrLf & "Units"
        Label16.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CntrlUnitLbl4
        ' 
        CntrlUnitLbl4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlUnitLbl4.Location = New Point(156, 402)
        CntrlUnitLbl4.MaxLength = 5
        CntrlUnitLbl4.Name = "CntrlUnitLbl4"
        CntrlUnitLbl4.Size = New Size(64, 29)
        CntrlUnitLbl4.TabIndex = 579
        CntrlUnitLbl4.Text = "XXXXX"
        ' 
        ' CntrlUnitLbl3
        ' 
        CntrlUnitLbl3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlUnitLbl3.Location = New Point(156, 336)
        CntrlUnitLbl3.MaxLength = 5
        CntrlUnitLbl3.Name = "CntrlUnitLbl3"
        CntrlUnitLbl3.Size = New Size(64, 29)
        CntrlUnitLbl3.TabIndex = 578
        CntrlUnitLbl3.Text = "XXXXX"
        ' 
        ' CntrlUnitLbl2
        ' 
        CntrlUnitLbl2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlUnitLbl2.Location = New Point(156, 233)
        CntrlUnitLbl2.MaxLength = 5
        CntrlUnitLbl2.Name = "CntrlUnitLbl2"
        CntrlUnitLbl2.Size = New Size(64, 29)
        CntrlUnitLbl2.TabIndex = 577
        CntrlUnitLbl2.Text = "XXXXX"
        ' 
        ' CntrlUnitLbl1
        ' 
        CntrlUnitLbl1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlUnitLbl1.Location = New Point(156, 130)
        CntrlUnitLbl1.MaxLength = 5
        CntrlUnitLbl1.Name = "CntrlUnitLbl1"
        CntrlUnitLbl1.Size = New Size(64, 29)
        CntrlUnitLbl1.TabIndex = 576
        CntrlUnitLbl1.Text = "XXXXX"
        ' 
        ' LP4CkBx
        ' 
        LP4CkBx.AutoSize = True
        LP4CkBx.Location = New Point(314, 407)
        LP4CkBx.Margin = New Padding(2)
        LP4CkBx.Name = "LP4CkBx"
        LP4CkBx.Size = New Size(15, 14)
        LP4CkBx.TabIndex = 574
        LP4CkBx.UseVisualStyleBackColor = True
        ' 
        ' LP3CkBx
        ' 
        LP3CkBx.AutoSize = True
        LP3CkBx.Location = New Point(314, 342)
        LP3CkBx.Margin = New Padding(2)
        LP3CkBx.Name = "LP3CkBx"
        LP3CkBx.Size = New Size(15, 14)
        LP3CkBx.TabIndex = 573
        LP3CkBx.UseVisualStyleBackColor = True
        ' 
        ' LP2CkBx
        ' 
        LP2CkBx.AutoSize = True
        LP2CkBx.Location = New Point(314, 239)
        LP2CkBx.Margin = New Padding(2)
        LP2CkBx.Name = "LP2CkBx"
        LP2CkBx.Size = New Size(15, 14)
        LP2CkBx.TabIndex = 572
        LP2CkBx.UseVisualStyleBackColor = True
        ' 
        ' LP1CkBx
        ' 
        LP1CkBx.AutoSize = True
        LP1CkBx.Location = New Point(314, 136)
        LP1CkBx.Margin = New Padding(2)
        LP1CkBx.Name = "LP1CkBx"
        LP1CkBx.Size = New Size(15, 14)
        LP1CkBx.TabIndex = 571
        LP1CkBx.UseVisualStyleBackColor = True
        ' 
        ' PV2UnitsTxBx
        ' 
        PV2UnitsTxBx.Enabled = False
        PV2UnitsTxBx.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV2UnitsTxBx.Location = New Point(850, 233)
        PV2UnitsTxBx.Margin = New Padding(2)
        PV2UnitsTxBx.MaxLength = 4
        PV2UnitsTxBx.Name = "PV2UnitsTxBx"
        PV2UnitsTxBx.Size = New Size(73, 29)
        PV2UnitsTxBx.TabIndex = 570
        ' 
        ' PV1UnitsTxBx
        ' 
        PV1UnitsTxBx.Enabled = False
        PV1UnitsTxBx.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PV1UnitsTxBx.Location = New Point(850, 207)
        PV1UnitsTxBx.Margin = New Padding(2)
        PV1UnitsTxBx.MaxLength = 4
        PV1UnitsTxBx.Name = "PV1UnitsTxBx"
        PV1UnitsTxBx.Size = New Size(73, 29)
        PV1UnitsTxBx.TabIndex = 569
        ' 
        ' ProfileLbl2
        ' 
        ProfileLbl2.AutoSize = True
        ProfileLbl2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLbl2.Location = New Point(652, 236)
        ProfileLbl2.Margin = New Padding(2, 0, 2, 0)
        ProfileLbl2.Name = "ProfileLbl2"
        ProfileLbl2.Size = New Size(190, 21)
        ProfileLbl2.TabIndex = 568
        ProfileLbl2.Text = "Profile Block Ch.2 Units:"
        ' 
        ' ProfileLbl1
        ' 
        ProfileLbl1.AutoSize = True
        ProfileLbl1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ProfileLbl1.Location = New Point(652, 209)
        ProfileLbl1.Margin = New Padding(2, 0, 2, 0)
        ProfileLbl1.Name = "ProfileLbl1"
        ProfileLbl1.Size = New Size(188, 21)
        ProfileLbl1.TabIndex = 567
        ProfileLbl1.Text = "Profile Block Ch.1 Units:"
        ' 
        ' LimitGrpBx
        ' 
        LimitGrpBx.Controls.Add(LimitTxBx2)
        LimitGrpBx.Controls.Add(LimitLbl2)
        LimitGrpBx.Controls.Add(LimitTxBx1)
        LimitGrpBx.Controls.Add(LimitLbl1)
        LimitGrpBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitGrpBx.Location = New Point(716, 110)
        LimitGrpBx.Margin = New Padding(2)
        LimitGrpBx.Name = "LimitGrpBx"
        LimitGrpBx.Padding = New Padding(2)
        LimitGrpBx.Size = New Size(216, 86)
        LimitGrpBx.TabIndex = 562
        LimitGrpBx.TabStop = False
        LimitGrpBx.Text = "Limits"
        ' 
        ' LimitTxBx2
        ' 
        LimitTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitTxBx2.Location = New Point(66, 53)
        LimitTxBx2.Margin = New Padding(2)
        LimitTxBx2.MaxLength = 12
        LimitTxBx2.Name = "LimitTxBx2"
        LimitTxBx2.Size = New Size(136, 29)
        LimitTxBx2.TabIndex = 563
        LimitTxBx2.Text = "Over Temp 2"
        ' 
        ' LimitLbl2
        ' 
        LimitLbl2.AutoSize = True
        LimitLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitLbl2.Location = New Point(15, 58)
        LimitLbl2.Margin = New Padding(2, 0, 2, 0)
        LimitLbl2.Name = "LimitLbl2"
        LimitLbl2.Size = New Size(45, 16)
        LimitLbl2.TabIndex = 562
        LimitLbl2.Text = "Limit 2"
        ' 
        ' LimitTxBx1
        ' 
        LimitTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitTxBx1.Location = New Point(66, 24)
        LimitTxBx1.Margin = New Padding(2)
        LimitTxBx1.MaxLength = 12
        LimitTxBx1.Name = "LimitTxBx1"
        LimitTxBx1.Size = New Size(136, 29)
        LimitTxBx1.TabIndex = 561
        LimitTxBx1.Text = "Over Temp 1"
        ' 
        ' LimitLbl1
        ' 
        LimitLbl1.AutoSize = True
        LimitLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitLbl1.Location = New Point(15, 29)
        LimitLbl1.Margin = New Padding(2, 0, 2, 0)
        LimitLbl1.Name = "LimitLbl1"
        LimitLbl1.Size = New Size(43, 16)
        LimitLbl1.TabIndex = 560
        LimitLbl1.Text = "Limit 1"
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.BackColor = SystemColors.Info
        Label30.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label30.Location = New Point(268, 7)
        Label30.Margin = New Padding(2, 0, 2, 0)
        Label30.Name = "Label30"
        Label30.Size = New Size(450, 32)
        Label30.TabIndex = 532
        Label30.Text = "Cascade Control Loops  might be connected to a SP sender on the Profile Block" & vbCrLf & " (only regular Control Loo" &
    "ps can be detected)"
        ' 
        ' ChamberLbl
        ' 
        ChamberLbl.AutoSize = True
        ChamberLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ChamberLbl.Location = New Point(504, 50)
        ChamberLbl.Margin = New Padding(2, 0, 2, 0)
        ChamberLbl.Name = "ChamberLbl"
        ChamberLbl.Size = New Size(197, 32)
        ChamberLbl.TabIndex = 503
        ChamberLbl.Text = "For Quick Setup Select" & vbCrLf & " Chamber/Furnace  Manufacturer:"
        ChamberLbl.TextAlign = ContentAlignment.TopCenter
        ' 
        ' ChamberLstBx
        ' 
        ChamberLstBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ChamberLstBx.FormattingEnabled = True
        ChamberLstBx.Items.AddRange(New Object() {"Default", "TPS-Tenney", "TPS-Blue M", "Russells Technical Products", "TestEquity", "Weiss Technik- CSZ"})
        ChamberLstBx.Location = New Point(524, 84)
        ChamberLstBx.Margin = New Padding(2)
        ChamberLstBx.Name = "ChamberLstBx"
        ChamberLstBx.Size = New Size(185, 116)
        ChamberLstBx.TabIndex = 502
        ' 
        ' PVGpBx
        ' 
        PVGpBx.Controls.Add(Label25)
        PVGpBx.Controls.Add(Label24)
        PVGpBx.Controls.Add(Label23)
        PVGpBx.Controls.Add(Label22)
        PVGpBx.Controls.Add(Label21)
        PVGpBx.Controls.Add(Label20)
        PVGpBx.Controls.Add(PVInputLbl1)
        PVGpBx.Controls.Add(Label19)
        PVGpBx.Controls.Add(PVInputLbl2)
        PVGpBx.Controls.Add(Label18)
        PVGpBx.Controls.Add(PVInputLbl3)
        PVGpBx.Controls.Add(PVUnitsLbl4)
        PVGpBx.Controls.Add(PVInputLbl4)
        PVGpBx.Controls.Add(PVUnitsLbl3)
        PVGpBx.Controls.Add(PVSourceLbl1)
        PVGpBx.Controls.Add(PVUnitsLbl2)
        PVGpBx.Controls.Add(PVSourceLbl2)
        PVGpBx.Controls.Add(PVUnitsLbl1)
        PVGpBx.Controls.Add(PVSourceLbl3)
        PVGpBx.Controls.Add(PVSourceLbl4)
        PVGpBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PVGpBx.Location = New Point(573, 322)
        PVGpBx.Margin = New Padding(2)
        PVGpBx.Name = "PVGpBx"
        PVGpBx.Padding = New Padding(2)
        PVGpBx.Size = New Size(373, 121)
        PVGpBx.TabIndex = 501
        PVGpBx.TabStop = False
        PVGpBx.Text = "Profile Block PV Input Information"
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label25.Location = New Point(18, 98)
        Label25.Margin = New Padding(2, 0, 2, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(42, 21)
        Label25.TabIndex = 520
        Label25.Text = "PV 4"
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label24.Location = New Point(18, 78)
        Label24.Margin = New Padding(2, 0, 2, 0)
        Label24.Name = "Label24"
        Label24.Size = New Size(42, 21)
        Label24.TabIndex = 519
        Label24.Text = "PV 3"
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label23.Location = New Point(18, 58)
        Label23.Margin = New Padding(2, 0, 2, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(42, 21)
        Label23.TabIndex = 518
        Label23.Text = "PV 2"
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label22.Location = New Point(18, 38)
        Label22.Margin = New Padding(2, 0, 2, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(39, 21)
        Label22.TabIndex = 517
        Label22.Text = "PV 1"
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label21.Location = New Point(5, 22)
        Label21.Margin = New Padding(2, 0, 2, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(71, 16)
        Label21.TabIndex = 516
        Label21.Text = "PV Number"
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label20.Location = New Point(182, 22)
        Label20.Margin = New Padding(2, 0, 2, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(85, 16)
        Label20.TabIndex = 515
        Label20.Text = "PV Input Type"
        ' 
        ' PVInputLbl1
        ' 
        PVInputLbl1.AutoSize = True
        PVInputLbl1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVInputLbl1.ImageAlign = ContentAlignment.MiddleLeft
        PVInputLbl1.Location = New Point(190, 38)
        PVInputLbl1.Margin = New Padding(2, 0, 2, 0)
        PVInputLbl1.Name = "PVInputLbl1"
        PVInputLbl1.Size = New Size(76, 21)
        PVInputLbl1.TabIndex = 501
        PVInputLbl1.Text = "PV1 Input"
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label19.Location = New Point(307, 21)
        Label19.Margin = New Padding(2, 0, 2, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(55, 16)
        Label19.TabIndex = 514
        Label19.Text = "PV Units"
        ' 
        ' PVInputLbl2
        ' 
        PVInputLbl2.AutoSize = True
        PVInputLbl2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVInputLbl2.ImageAlign = ContentAlignment.MiddleLeft
        PVInputLbl2.Location = New Point(190, 58)
        PVInputLbl2.Margin = New Padding(2, 0, 2, 0)
        PVInputLbl2.Name = "PVInputLbl2"
        PVInputLbl2.Size = New Size(79, 21)
        PVInputLbl2.TabIndex = 502
        PVInputLbl2.Text = "PV2 Input"
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label18.Location = New Point(88, 22)
        Label18.Margin = New Padding(2, 0, 2, 0)
        Label18.Name = "Label18"
        Label18.Size = New Size(64, 16)
        Label18.TabIndex = 513
        Label18.Text = "PV Source"
        ' 
        ' PVInputLbl3
        ' 
        PVInputLbl3.AutoSize = True
        PVInputLbl3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVInputLbl3.ImageAlign = ContentAlignment.MiddleLeft
        PVInputLbl3.Location = New Point(190, 78)
        PVInputLbl3.Margin = New Padding(2, 0, 2, 0)
        PVInputLbl3.Name = "PVInputLbl3"
        PVInputLbl3.Size = New Size(79, 21)
        PVInputLbl3.TabIndex = 503
        PVInputLbl3.Text = "PV3 Input"
        ' 
        ' PVUnitsLbl4
        ' 
        PVUnitsLbl4.AutoSize = True
        PVUnitsLbl4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVUnitsLbl4.ImageAlign = ContentAlignment.MiddleLeft
        PVUnitsLbl4.Location = New Point(316, 98)
        PVUnitsLbl4.Margin = New Padding(2, 0, 2, 0)
        PVUnitsLbl4.Name = "PVUnitsLbl4"
        PVUnitsLbl4.Size = New Size(47, 21)
        PVUnitsLbl4.TabIndex = 512
        PVUnitsLbl4.Text = "Units"
        ' 
        ' PVInputLbl4
        ' 
        PVInputLbl4.AutoSize = True
        PVInputLbl4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVInputLbl4.ImageAlign = ContentAlignment.MiddleLeft
        PVInputLbl4.Location = New Point(190, 98)
        PVInputLbl4.Margin = New Padding(2, 0, 2, 0)
        PVInputLbl4.Name = "PVInputLbl4"
        PVInputLbl4.Size = New Size(79, 21)
        PVInputLbl4.TabIndex = 504
        PVInputLbl4.Text = "PV4 Input"
        ' 
        ' PVUnitsLbl3
        ' 
        PVUnitsLbl3.AutoSize = True
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
