Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SetupEdit))
        PVUnitsLbl3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVUnitsLbl3.ImageAlign = ContentAlignment.MiddleLeft
        PVUnitsLbl3.Location = New Point(316, 78)
        PVUnitsLbl3.Margin = New Padding(2, 0, 2, 0)
        PVUnitsLbl3.Name = "PVUnitsLbl3"
        PVUnitsLbl3.Size = New Size(47, 21)
        PVUnitsLbl3.TabIndex = 511
        PVUnitsLbl3.Text = "Units"
        PVSourceLbl1.AutoSize = True
        PVSourceLbl1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVSourceLbl1.ImageAlign = ContentAlignment.MiddleLeft
        PVSourceLbl1.Location = New Point(78, 38)
        PVSourceLbl1.Margin = New Padding(2, 0, 2, 0)
        PVSourceLbl1.Name = "PVSourceLbl1"
        PVSourceLbl1.Size = New Size(88, 21)
        PVSourceLbl1.TabIndex = 505
        PVSourceLbl1.Text = "PV1 Source"
        PVUnitsLbl2.AutoSize = True
        PVUnitsLbl2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVUnitsLbl2.ImageAlign = ContentAlignment.MiddleLeft
        PVUnitsLbl2.Location = New Point(316, 58)
        PVUnitsLbl2.Margin = New Padding(2, 0, 2, 0)
        PVUnitsLbl2.Name = "PVUnitsLbl2"
        PVUnitsLbl2.Size = New Size(47, 21)
        PVUnitsLbl2.TabIndex = 510
        PVUnitsLbl2.Text = "Units"
        PVSourceLbl2.AutoSize = True
        PVSourceLbl2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVSourceLbl2.ImageAlign = ContentAlignment.MiddleLeft
        PVSourceLbl2.Location = New Point(78, 58)
        PVSourceLbl2.Margin = New Padding(2, 0, 2, 0)
        PVSourceLbl2.Name = "PVSourceLbl2"
        PVSourceLbl2.Size = New Size(91, 21)
        PVSourceLbl2.TabIndex = 506
        PVSourceLbl2.Text = "PV2 Source"
        PVUnitsLbl1.AutoSize = True
        PVUnitsLbl1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVUnitsLbl1.ImageAlign = ContentAlignment.MiddleLeft
        PVUnitsLbl1.Location = New Point(316, 38)
        PVUnitsLbl1.Margin = New Padding(2, 0, 2, 0)
        PVUnitsLbl1.Name = "PVUnitsLbl1"
        PVUnitsLbl1.Size = New Size(47, 21)
        PVUnitsLbl1.TabIndex = 509
        PVUnitsLbl1.Text = "Units"
        PVSourceLbl3.AutoSize = True
        PVSourceLbl3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVSourceLbl3.ImageAlign = ContentAlignment.MiddleLeft
        PVSourceLbl3.Location = New Point(78, 78)
        PVSourceLbl3.Margin = New Padding(2, 0, 2, 0)
        PVSourceLbl3.Name = "PVSourceLbl3"
        PVSourceLbl3.Size = New Size(91, 21)
        PVSourceLbl3.TabIndex = 507
        PVSourceLbl3.Text = "PV3 Source"
        PVSourceLbl4.AutoSize = True
        PVSourceLbl4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PVSourceLbl4.ImageAlign = ContentAlignment.MiddleLeft
        PVSourceLbl4.Location = New Point(78, 98)
        PVSourceLbl4.Margin = New Padding(2, 0, 2, 0)
        PVSourceLbl4.Name = "PVSourceLbl4"
        PVSourceLbl4.Size = New Size(91, 21)
        PVSourceLbl4.TabIndex = 508
        PVSourceLbl4.Text = "PV4 Source"
        SPLbl4.AutoSize = True
        SPLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPLbl4.Location = New Point(334, 397)
        SPLbl4.Margin = New Padding(2, 0, 2, 0)
        SPLbl4.Name = "SPLbl4"
        SPLbl4.Size = New Size(154, 32)
        SPLbl4.TabIndex = 493
        SPLbl4.Text = "Control Loop 4 is not" & vbCrLf & "connected to Profile block"
        SPLbl3.AutoSize = True
        SPLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPLbl3.Location = New Point(331, 331)
        SPLbl3.Margin = New Padding(2, 0, 2, 0)
        SPLbl3.Name = "SPLbl3"
        SPLbl3.Size = New Size(154, 32)
        SPLbl3.TabIndex = 492
        SPLbl3.Text = "Control Loop 3 is not" & vbCrLf & "connected to Profile block"
        SPLbl2.AutoSize = True
        SPLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPLbl2.Location = New Point(334, 229)
        SPLbl2.Margin = New Padding(2, 0, 2, 0)
        SPLbl2.Name = "SPLbl2"
        SPLbl2.Size = New Size(154, 32)
        SPLbl2.TabIndex = 491
        SPLbl2.Text = "Control Loop 2 is not" & vbCrLf & "connected to Profile block"
        SPLbl1.AutoSize = True
        SPLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SPLbl1.Location = New Point(331, 126)
        SPLbl1.Margin = New Padding(2, 0, 2, 0)
        SPLbl1.Name = "SPLbl1"
        SPLbl1.Size = New Size(154, 32)
        SPLbl1.TabIndex = 490
        SPLbl1.Text = "Control Loop 1 is not " & vbCrLf & "connected to Profile block"
        ProfileCkBx.AutoSize = True
        ProfileCkBx.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ProfileCkBx.Location = New Point(758, 28)
        ProfileCkBx.Name = "ProfileCkBx"
        ProfileCkBx.Size = New Size(162, 56)
        ProfileCkBx.TabIndex = 489
        ProfileCkBx.Text = "Profiles Used in " & vbCrLf & "WELVIMEX Controller"
        ProfileCkBx.UseVisualStyleBackColor = True
        LoopLbl1.AutoSize = True
        LoopLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LoopLbl1.Location = New Point(21, 110)
        LoopLbl1.Margin = New Padding(2, 0, 2, 0)
        LoopLbl1.Name = "LoopLbl1"
        LoopLbl1.Size = New Size(88, 16)
        LoopLbl1.TabIndex = 484
        LoopLbl1.Text = "Control Loop 1"
        LoopLbl2.AutoSize = True
        LoopLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LoopLbl2.Location = New Point(21, 213)
        LoopLbl2.Margin = New Padding(2, 0, 2, 0)
        LoopLbl2.Name = "LoopLbl2"
        LoopLbl2.Size = New Size(90, 16)
        LoopLbl2.TabIndex = 483
        LoopLbl2.Text = "Control Loop 2"
        LoopLbl3.AutoSize = True
        LoopLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LoopLbl3.Location = New Point(21, 316)
        LoopLbl3.Margin = New Padding(2, 0, 2, 0)
        LoopLbl3.Name = "LoopLbl3"
        LoopLbl3.Size = New Size(90, 16)
        LoopLbl3.TabIndex = 482
        LoopLbl3.Text = "Control Loop 3"
        LoopLbl4.AutoSize = True
        LoopLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LoopLbl4.Location = New Point(21, 382)
        LoopLbl4.Margin = New Padding(2, 0, 2, 0)
        LoopLbl4.Name = "LoopLbl4"
        LoopLbl4.Size = New Size(90, 16)
        LoopLbl4.TabIndex = 481
        LoopLbl4.Text = "Control Loop 4"
        CntLpNameLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CntLpNameLbl.ForeColor = Color.Navy
        CntLpNameLbl.Location = New Point(19, 43)
        CntLpNameLbl.Margin = New Padding(2, 0, 2, 0)
        CntLpNameLbl.Name = "CntLpNameLbl"
        CntLpNameLbl.Size = New Size(124, 55)
        CntLpNameLbl.TabIndex = 480
        CntLpNameLbl.Text = "Control Loop Names"
        CntLpNameLbl.TextAlign = ContentAlignment.MiddleCenter
        Label7.AutoSize = True
        Label7.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label7.ForeColor = Color.Navy
        Label7.Location = New Point(236, 43)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(73, 63)
        Label7.TabIndex = 479
        Label7.Text = "Control " & vbCrLf & "Loop " & vbCrLf & "Used"
        Label7.TextAlign = ContentAlignment.MiddleCenter
        InnerTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        InnerTxBx2.Location = New Point(21, 266)
        InnerTxBx2.MaxLength = 12
        InnerTxBx2.Name = "InnerTxBx2"
        InnerTxBx2.Size = New Size(128, 29)
        InnerTxBx2.TabIndex = 416
        InnerTxBx2.Text = "Inner Loop 2"
        InnerTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        InnerTxBx1.Location = New Point(21, 165)
        InnerTxBx1.MaxLength = 12
        InnerTxBx1.Name = "InnerTxBx1"
        InnerTxBx1.Size = New Size(128, 29)
        InnerTxBx1.TabIndex = 415
        InnerTxBx1.Text = "Inner Loop 1"
        LPBtn4.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LPBtn4.Location = New Point(240, 397)
        LPBtn4.Name = "LPBtn4"
        LPBtn4.Size = New Size(62, 33)
        LPBtn4.TabIndex = 402
        LPBtn4.Text = "YES"
        LPBtn4.UseVisualStyleBackColor = True
        CntrlTxBx4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlTxBx4.Location = New Point(21, 402)
        CntrlTxBx4.MaxLength = 12
        CntrlTxBx4.Name = "CntrlTxBx4"
        CntrlTxBx4.Size = New Size(128, 29)
        CntrlTxBx4.TabIndex = 401
        CntrlTxBx4.Text = "Loop 4"
        LPBtn3.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LPBtn3.Location = New Point(240, 331)
        LPBtn3.Name = "LPBtn3"
        LPBtn3.Size = New Size(62, 33)
        LPBtn3.TabIndex = 400
        LPBtn3.Text = "YES"
        LPBtn3.UseVisualStyleBackColor = True
        LPBtn2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LPBtn2.Location = New Point(243, 228)
        LPBtn2.Name = "LPBtn2"
        LPBtn2.Size = New Size(62, 33)
        LPBtn2.TabIndex = 399
        LPBtn2.Text = "YES"
        LPBtn2.UseVisualStyleBackColor = True
        LPBtn1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LPBtn1.Location = New Point(243, 125)
        LPBtn1.Name = "LPBtn1"
        LPBtn1.Size = New Size(62, 33)
        LPBtn1.TabIndex = 398
        LPBtn1.Text = "YES"
        LPBtn1.UseVisualStyleBackColor = True
        WELVIMEXPartNumLbl.AutoSize = True
        WELVIMEXPartNumLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WELVIMEXPartNumLbl.Location = New Point(20, 10)
        WELVIMEXPartNumLbl.Margin = New Padding(2, 0, 2, 0)
        WELVIMEXPartNumLbl.Name = "WELVIMEXPartNumLbl"
        WELVIMEXPartNumLbl.Size = New Size(184, 26)
        WELVIMEXPartNumLbl.TabIndex = 397
        WELVIMEXPartNumLbl.Text = "F4TXXXXXXXXXXXXX"
        CntrlTxBx3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlTxBx3.Location = New Point(21, 336)
        CntrlTxBx3.MaxLength = 12
        CntrlTxBx3.Name = "CntrlTxBx3"
        CntrlTxBx3.Size = New Size(128, 29)
        CntrlTxBx3.TabIndex = 396
        CntrlTxBx3.Text = "Loop 3"
        CntrlTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlTxBx2.Location = New Point(21, 233)
        CntrlTxBx2.MaxLength = 12
        CntrlTxBx2.Name = "CntrlTxBx2"
        CntrlTxBx2.Size = New Size(128, 29)
        CntrlTxBx2.TabIndex = 395
        CntrlTxBx2.Text = "Outer Loop 2"
        CntrlTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CntrlTxBx1.Location = New Point(21, 130)
        CntrlTxBx1.MaxLength = 12
        CntrlTxBx1.Name = "CntrlTxBx1"
        CntrlTxBx1.Size = New Size(128, 29)
        CntrlTxBx1.TabIndex = 394
        CntrlTxBx1.Text = "Outer Loop 1"
        AnalogInPage.Controls.Add(AnalogScaleLbl)
        AnalogInPage.Controls.Add(AnalogScaleCmBx)
        AnalogInPage.Controls.Add(PVInfoLbl)
        AnalogInPage.Controls.Add(Label17)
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
        AnalogInPage.Controls.Add(Label28)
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
        AnalogInPage.Controls.Add(Label6)
        AnalogInPage.Controls.Add(Label10)
        AnalogInPage.Controls.Add(Label4)
        AnalogInPage.Controls.Add(Label2)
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
        AnalogInPage.Controls.Add(SlotCkBx43)
        AnalogInPage.Controls.Add(SlotCkBx42)
        AnalogInPage.Controls.Add(SlotCkBx41)
        AnalogInPage.Controls.Add(SlotCkBx34)
        AnalogInPage.Controls.Add(SlotCkBx33)
        AnalogInPage.Controls.Add(SlotCkBx32)
        AnalogInPage.Controls.Add(SlotCkBx31)
        AnalogInPage.Controls.Add(SlotCkBx24)
        AnalogInPage.Controls.Add(SlotCkBx23)
        AnalogInPage.Controls.Add(SlotCkBx22)
        AnalogInPage.Controls.Add(SlotCkBx21)
        AnalogInPage.Controls.Add(SlotCkBx14)
        AnalogInPage.Controls.Add(SlotCkBx13)
        AnalogInPage.Controls.Add(SlotCkBx12)
        AnalogInPage.Controls.Add(Label5)
        AnalogInPage.Controls.Add(SlotCkBx11)
        AnalogInPage.Location = New Point(4, 35)
        AnalogInPage.Margin = New Padding(2)
        AnalogInPage.Name = "AnalogInPage"
        AnalogInPage.Padding = New Padding(2)
        AnalogInPage.Size = New Size(949, 449)
        AnalogInPage.TabIndex = 6
        AnalogInPage.Text = "Analog Inputs"
        AnalogInPage.UseVisualStyleBackColor = True
        AnalogScaleLbl.AutoSize = True
        AnalogScaleLbl.BackColor = Color.Transparent
        AnalogScaleLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnalogScaleLbl.ForeColor = Color.Black
        AnalogScaleLbl.Location = New Point(819, 33)
        AnalogScaleLbl.Name = "AnalogScaleLbl"
        AnalogScaleLbl.Size = New Size(84, 32)
        AnalogScaleLbl.TabIndex = 660
        AnalogScaleLbl.Text = "Analog Inputs" & vbCrLf & "Decimal Scale"
        AnalogScaleLbl.TextAlign = ContentAlignment.MiddleCenter
        AnalogScaleCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnalogScaleCmBx.FormattingEnabled = True
        AnalogScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        AnalogScaleCmBx.Location = New Point(808, 73)
        AnalogScaleCmBx.Margin = New Padding(3, 2, 3, 2)
        AnalogScaleCmBx.Name = "AnalogScaleCmBx"
        AnalogScaleCmBx.Size = New Size(122, 24)
        AnalogScaleCmBx.TabIndex = 661
        PVInfoLbl.AutoSize = True
        PVInfoLbl.BackColor = SystemColors.Info
        PVInfoLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PVInfoLbl.Location = New Point(2, 26)
        PVInfoLbl.Margin = New Padding(2, 0, 2, 0)
        PVInfoLbl.Name = "PVInfoLbl"
        PVInfoLbl.Size = New Size(194, 128)
        PVInfoLbl.TabIndex = 659
        PVInfoLbl.Text = resources.GetString("PVInfoLbl.Text")
        Label17.AutoSize = True
        Label17.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label17.Location = New Point(745, 33)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(37, 16)
        Label17.TabIndex = 658
        Label17.Text = "Units"
        Units64.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units64.Location = New Point(737, 416)
        Units64.MaxLength = 4
        Units64.Name = "Units64"
        Units64.Size = New Size(54, 29)
        Units64.TabIndex = 657
        Units64.Text = "XXXX"
        Units63.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units63.Location = New Point(737, 383)
        Units63.MaxLength = 4
        Units63.Name = "Units63"
        Units63.Size = New Size(54, 29)
        Units63.TabIndex = 656
        Units63.Text = "XXXX"
        Units62.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units62.Location = New Point(737, 350)
        Units62.MaxLength = 4
        Units62.Name = "Units62"
        Units62.Size = New Size(54, 29)
        Units62.TabIndex = 655
        Units62.Text = "XXXX"
        Units61.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units61.Location = New Point(737, 318)
        Units61.MaxLength = 4
        Units61.Name = "Units61"
        Units61.Size = New Size(54, 29)
        Units61.TabIndex = 654
        Units61.Text = "XXXX"
        Units54.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units54.Location = New Point(737, 282)
        Units54.MaxLength = 4
        Units54.Name = "Units54"
        Units54.Size = New Size(54, 29)
        Units54.TabIndex = 653
        Units54.Text = "XXXX"
        Units53.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units53.Location = New Point(737, 249)
        Units53.MaxLength = 4
        Units53.Name = "Units53"
        Units53.Size = New Size(54, 29)
        Units53.TabIndex = 652
        Units53.Text = "XXXX"
        Units52.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units52.Location = New Point(737, 216)
        Units52.MaxLength = 4
        Units52.Name = "Units52"
        Units52.Size = New Size(54, 29)
        Units52.TabIndex = 651
        Units52.Text = "XXXX"
        Units51.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units51.Location = New Point(737, 183)
        Units51.MaxLength = 4
        Units51.Name = "Units51"
        Units51.Size = New Size(54, 29)
        Units51.TabIndex = 650
        Units51.Text = "XXXX"
        Units44.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units44.Location = New Point(737, 150)
        Units44.MaxLength = 4
        Units44.Name = "Units44"
        Units44.Size = New Size(54, 29)
        Units44.TabIndex = 649
        Units44.Text = "XXXX"
        Units43.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units43.Location = New Point(737, 118)
        Units43.MaxLength = 4
        Units43.Name = "Units43"
        Units43.Size = New Size(54, 29)
        Units43.TabIndex = 648
        Units43.Text = "XXXX"
        Units42.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units42.Location = New Point(737, 85)
        Units42.MaxLength = 4
        Units42.Name = "Units42"
        Units42.Size = New Size(54, 29)
        Units42.TabIndex = 647
        Units42.Text = "XXXX"
        Units41.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units41.Location = New Point(737, 52)
        Units41.MaxLength = 4
        Units41.Name = "Units41"
        Units41.Size = New Size(54, 29)
        Units41.TabIndex = 646
        Units41.Text = "XXXX"
        Label28.AutoSize = True
        Label28.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label28.Location = New Point(457, 33)
        Label28.Margin = New Padding(2, 0, 2, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(37, 16)
        Label28.TabIndex = 645
        Label28.Text = "Units"
        Units34.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units34.Location = New Point(449, 416)
        Units34.MaxLength = 4
        Units34.Name = "Units34"
        Units34.Size = New Size(54, 29)
        Units34.TabIndex = 644
        Units34.Text = "XXXX"
        Units33.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units33.Location = New Point(449, 383)
        Units33.MaxLength = 4
        Units33.Name = "Units33"
        Units33.Size = New Size(54, 29)
        Units33.TabIndex = 643
        Units33.Text = "XXXX"
        Units32.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units32.Location = New Point(449, 350)
        Units32.MaxLength = 4
        Units32.Name = "Units32"
        Units32.Size = New Size(54, 29)
        Units32.TabIndex = 642
        Units32.Text = "XXXX"
        Units31.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units31.Location = New Point(449, 318)
        Units31.MaxLength = 4
        Units31.Name = "Units31"
        Units31.Size = New Size(54, 29)
        Units31.TabIndex = 641
        Units31.Text = "XXXX"
        Units24.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units24.Location = New Point(449, 282)
        Units24.MaxLength = 4
        Units24.Name = "Units24"
        Units24.Size = New Size(54, 29)
        Units24.TabIndex = 640
        Units24.Text = "XXXX"
        Units23.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units23.Location = New Point(449, 249)
        Units23.MaxLength = 4
        Units23.Name = "Units23"
        Units23.Size = New Size(54, 29)
        Units23.TabIndex = 639
        Units23.Text = "XXXX"
        Units22.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units22.Location = New Point(449, 216)
        Units22.MaxLength = 4
        Units22.Name = "Units22"
        Units22.Size = New Size(54, 29)
        Units22.TabIndex = 638
        Units22.Text = "XXXX"
        Units21.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units21.Location = New Point(449, 183)
        Units21.MaxLength = 4
        Units21.Name = "Units21"
        Units21.Size = New Size(54, 29)
        Units21.TabIndex = 637
        Units21.Text = "XXXX"
        Units14.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units14.Location = New Point(449, 150)
        Units14.MaxLength = 4
        Units14.Name = "Units14"
        Units14.Size = New Size(54, 29)
        Units14.TabIndex = 636
        Units14.Text = "XXXX"
        Units13.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units13.Location = New Point(449, 118)
        Units13.MaxLength = 4
        Units13.Name = "Units13"
        Units13.Size = New Size(54, 29)
        Units13.TabIndex = 635
        Units13.Text = "XXXX"
        Units12.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units12.Location = New Point(449, 85)
        Units12.MaxLength = 4
        Units12.Name = "Units12"
        Units12.Size = New Size(54, 29)
        Units12.TabIndex = 634
        Units12.Text = "XXXX"
        Units11.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units11.Location = New Point(449, 52)
        Units11.MaxLength = 4
        Units11.Name = "Units11"
        Units11.Size = New Size(54, 29)
        Units11.TabIndex = 633
        Units11.Text = "XXXX"
        Label6.AutoSize = True
        Label6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label6.Location = New Point(532, 33)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(62, 16)
        Label6.TabIndex = 558
        Label6.Text = "WELVIMEX Slot #"
        Label10.AutoSize = True
        Label10.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label10.Location = New Point(632, 33)
        Label10.Margin = New Padding(2, 0, 2, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(78, 16)
        Label10.TabIndex = 557
        Label10.Text = "Analog Input"
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.Location = New Point(252, 33)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(62, 16)
        Label4.TabIndex = 555
        Label4.Text = "WELVIMEX Slot #"
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(352, 33)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(78, 16)
        Label2.TabIndex = 554
        Label2.Text = "Analog Input"
        SlotTxBx64.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx64.Location = New Point(617, 416)
        SlotTxBx64.Margin = New Padding(2)
        SlotTxBx64.MaxLength = 12
        SlotTxBx64.Name = "SlotTxBx64"
        SlotTxBx64.Size = New Size(115, 29)
        SlotTxBx64.TabIndex = 526
        SlotTxBx64.Text = "Slot 6 Input 4"
        SlotTxBx63.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx63.Location = New Point(617, 383)
        SlotTxBx63.Margin = New Padding(2)
        SlotTxBx63.MaxLength = 12
        SlotTxBx63.Name = "SlotTxBx63"
        SlotTxBx63.Size = New Size(115, 29)
        SlotTxBx63.TabIndex = 525
        SlotTxBx63.Text = "Slot 6 Input 3"
        SlotTxBx62.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx62.Location = New Point(617, 350)
        SlotTxBx62.Margin = New Padding(2)
        SlotTxBx62.MaxLength = 12
        SlotTxBx62.Name = "SlotTxBx62"
        SlotTxBx62.Size = New Size(115, 29)
        SlotTxBx62.TabIndex = 524
        SlotTxBx62.Text = "Slot 6 Input 2"
        SlotTxBx61.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx61.Location = New Point(617, 318)
        SlotTxBx61.Margin = New Padding(2)
        SlotTxBx61.MaxLength = 12
        SlotTxBx61.Name = "SlotTxBx61"
        SlotTxBx61.Size = New Size(115, 29)
        SlotTxBx61.TabIndex = 523
        SlotTxBx61.Text = "Slot 6 Input 1"
        SlotTxBx54.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx54.Location = New Point(617, 282)
        SlotTxBx54.Margin = New Padding(2)
        SlotTxBx54.MaxLength = 12
        SlotTxBx54.Name = "SlotTxBx54"
        SlotTxBx54.Size = New Size(115, 29)
        SlotTxBx54.TabIndex = 522
        SlotTxBx54.Text = "Slot 5 Input 4"
        SlotTxBx53.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx53.Location = New Point(617, 249)
        SlotTxBx53.Margin = New Padding(2)
        SlotTxBx53.MaxLength = 12
        SlotTxBx53.Name = "SlotTxBx53"
        SlotTxBx53.Size = New Size(115, 29)
        SlotTxBx53.TabIndex = 521
        SlotTxBx53.Text = "Slot 5 Input 3"
        SlotTxBx52.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx52.Location = New Point(617, 216)
        SlotTxBx52.Margin = New Padding(2)
        SlotTxBx52.MaxLength = 12
        SlotTxBx52.Name = "SlotTxBx52"
        SlotTxBx52.Size = New Size(115, 29)
        SlotTxBx52.TabIndex = 520
        SlotTxBx52.Text = "Slot 5 Input 2"
        SlotTxBx51.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx51.Location = New Point(617, 183)
        SlotTxBx51.Margin = New Padding(2)
        SlotTxBx51.MaxLength = 12
        SlotTxBx51.Name = "SlotTxBx51"
        SlotTxBx51.Size = New Size(115, 29)
        SlotTxBx51.TabIndex = 519
        SlotTxBx51.Text = "Slot 5 Input 1"
        SlotTxBx44.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx44.Location = New Point(617, 150)
        SlotTxBx44.Margin = New Padding(2)
    End Sub
End Class
