Partial Class Setup
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'You can modify this procedure using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setup))
        AnalogInPage.Controls.Add(Me.SlotCkBx43)
        AnalogInPage.Controls.Add(Me.SlotCkBx42)
        AnalogInPage.Controls.Add(Me.SlotCkBx41)
        AnalogInPage.Controls.Add(Me.SlotCkBx34)
        AnalogInPage.Controls.Add(Me.SlotCkBx33)
        AnalogInPage.Controls.Add(Me.SlotCkBx32)
        AnalogInPage.Controls.Add(Me.SlotCkBx31)
        AnalogInPage.Controls.Add(Me.SlotCkBx24)
        AnalogInPage.Controls.Add(Me.SlotCkBx23)
        AnalogInPage.Controls.Add(Me.SlotCkBx22)
        AnalogInPage.Controls.Add(Me.SlotCkBx21)
        AnalogInPage.Controls.Add(Me.SlotCkBx14)
        AnalogInPage.Controls.Add(Me.SlotCkBx13)
        AnalogInPage.Controls.Add(Me.SlotCkBx12)
        AnalogInPage.Controls.Add(Me.Label29)
        AnalogInPage.Controls.Add(Me.SlotCkBx11)
        AnalogInPage.Font = New Font("Arial", 14.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AnalogInPage.Location = New Point(4, 35)
        AnalogInPage.Name = "AnalogInPage"
        AnalogInPage.Size = New Size(954, 466)
        AnalogInPage.TabIndex = 3
        AnalogInPage.Text = "Analog Inputs"
        AnalogInPage.UseVisualStyleBackColor = True
        '
        'AnalogScaleLbl
        '
        AnalogScaleLbl.AutoSize = True
        AnalogScaleLbl.BackColor = Color.Transparent
        AnalogScaleLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnalogScaleLbl.ForeColor = Color.Black
        AnalogScaleLbl.Location = New Point(818, 19)
        AnalogScaleLbl.Name = "AnalogScaleLbl"
        AnalogScaleLbl.Size = New Size(84, 32)
        AnalogScaleLbl.TabIndex = 662
        AnalogScaleLbl.Text = "Analog Inputs" & vbCrLf & "Decimal Scale"
        AnalogScaleLbl.TextAlign = ContentAlignment.MiddleCenter
        '
        'AnalogScaleCmBx
        '
        AnalogScaleCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AnalogScaleCmBx.FormattingEnabled = True
        AnalogScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        AnalogScaleCmBx.Location = New Point(818, 58)
        AnalogScaleCmBx.Margin = New Padding(3, 2, 3, 2)
        AnalogScaleCmBx.Name = "AnalogScaleCmBx"
        AnalogScaleCmBx.Size = New Size(100, 24)
        AnalogScaleCmBx.TabIndex = 663
        '
        'PVInfoLbl
        '
        PVInfoLbl.AutoSize = True
        PVInfoLbl.BackColor = SystemColors.Info
        PVInfoLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PVInfoLbl.Location = New Point(2, 43)
        PVInfoLbl.Margin = New Padding(2, 0, 2, 0)
        PVInfoLbl.Name = "PVInfoLbl"
        PVInfoLbl.Size = New Size(189, 144)
        PVInfoLbl.TabIndex = 638
        PVInfoLbl.Text = resources.GetString("PVInfoLbl.Text")
        '
        'Label3
        '
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.Location = New Point(523, 34)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(62, 16)
        Label3.TabIndex = 637
        Label3.Text = "WELVIMEX Slot #"
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label11.Location = New Point(623, 34)
        Label11.Margin = New Padding(2, 0, 2, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(78, 16)
        Label11.TabIndex = 636
        Label11.Text = "Analog Input"
        '
        'Label17
        '
        Label17.AutoSize = True
        Label17.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label17.Location = New Point(735, 34)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(37, 16)
        Label17.TabIndex = 635
        Label17.Text = "Units"
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label26.Location = New Point(235, 34)
        Label26.Margin = New Padding(2, 0, 2, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(62, 16)
        Label26.TabIndex = 634
        Label26.Text = "WELVIMEX Slot #"
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label27.Location = New Point(335, 34)
        Label27.Margin = New Padding(2, 0, 2, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(78, 16)
        Label27.TabIndex = 633
        Label27.Text = "Analog Input"
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label28.Location = New Point(447, 34)
        Label28.Margin = New Padding(2, 0, 2, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(37, 16)
        Label28.TabIndex = 632
        Label28.Text = "Units"
        '
        'Units64
        '
        Units64.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units64.Location = New Point(728, 418)
        Units64.MaxLength = 4
        Units64.Name = "Units64"
        Units64.Size = New Size(54, 29)
        Units64.TabIndex = 631
        Units64.Text = "XXXX"
        '
        'Units63
        '
        Units63.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units63.Location = New Point(728, 385)
        Units63.MaxLength = 4
        Units63.Name = "Units63"
        Units63.Size = New Size(54, 29)
        Units63.TabIndex = 630
        Units63.Text = "XXXX"
        '
        'Units62
        '
        Units62.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units62.Location = New Point(728, 352)
        Units62.MaxLength = 4
        Units62.Name = "Units62"
        Units62.Size = New Size(54, 29)
        Units62.TabIndex = 629
        Units62.Text = "XXXX"
        '
        'Units61
        '
        Units61.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units61.Location = New Point(728, 319)
        Units61.MaxLength = 4
        Units61.Name = "Units61"
        Units61.Size = New Size(54, 29)
        Units61.TabIndex = 628
        Units61.Text = "XXXX"
        '
        'Units54
        '
        Units54.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units54.Location = New Point(728, 283)
        Units54.MaxLength = 4
        Units54.Name = "Units54"
        Units54.Size = New Size(54, 29)
        Units54.TabIndex = 627
        Units54.Text = "XXXX"
        '
        'Units53
        '
        Units53.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units53.Location = New Point(728, 250)
        Units53.MaxLength = 4
        Units53.Name = "Units53"
        Units53.Size = New Size(54, 29)
        Units53.TabIndex = 626
        Units53.Text = "XXXX"
        '
        'Units52
        '
        Units52.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units52.Location = New Point(728, 218)
        Units52.MaxLength = 4
        Units52.Name = "Units52"
        Units52.Size = New Size(54, 29)
        Units52.TabIndex = 625
        Units52.Text = "XXXX"
        '
        'Units51
        '
        Units51.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units51.Location = New Point(728, 185)
        Units51.MaxLength = 4
        Units51.Name = "Units51"
        Units51.Size = New Size(54, 29)
        Units51.TabIndex = 624
        Units51.Text = "XXXX"
        '
        'Units44
        '
        Units44.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units44.Location = New Point(728, 152)
        Units44.MaxLength = 4
        Units44.Name = "Units44"
        Units44.Size = New Size(54, 29)
        Units44.TabIndex = 623
        Units44.Text = "XXXX"
        '
        'Units43
        '
        Units43.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units43.Location = New Point(728, 119)
        Units43.MaxLength = 4
        Units43.Name = "Units43"
        Units43.Size = New Size(54, 29)
        Units43.TabIndex = 622
        Units43.Text = "XXXX"
        '
        'Units42
        '
        Units42.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units42.Location = New Point(728, 86)
        Units42.MaxLength = 4
        Units42.Name = "Units42"
        Units42.Size = New Size(54, 29)
        Units42.TabIndex = 621
        Units42.Text = "XXXX"
        '
        'Units41
        '
        Units41.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units41.Location = New Point(728, 54)
        Units41.MaxLength = 4
        Units41.Name = "Units41"
        Units41.Size = New Size(54, 29)
        Units41.TabIndex = 620
        Units41.Text = "XXXX"
        '
        'Units34
        '
        Units34.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units34.Location = New Point(440, 418)
        Units34.MaxLength = 4
        Units34.Name = "Units34"
        Units34.Size = New Size(54, 29)
        Units34.TabIndex = 619
        Units34.Text = "XXXX"
        '
        'Units33
        '
        Units33.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units33.Location = New Point(440, 385)
        Units33.MaxLength = 4
        Units33.Name = "Units33"
        Units33.Size = New Size(54, 29)
        Units33.TabIndex = 618
        Units33.Text = "XXXX"
        '
        'Units32
        '
        Units32.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units32.Location = New Point(440, 352)
        Units32.MaxLength = 4
        Units32.Name = "Units32"
        Units32.Size = New Size(54, 29)
        Units32.TabIndex = 617
        Units32.Text = "XXXX"
        '
        'Units31
        '
        Units31.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units31.Location = New Point(440, 319)
        Units31.MaxLength = 4
        Units31.Name = "Units31"
        Units31.Size = New Size(54, 29)
        Units31.TabIndex = 616
        Units31.Text = "XXXX"
        '
        'Units24
        '
        Units24.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units24.Location = New Point(440, 283)
        Units24.MaxLength = 4
        Units24.Name = "Units24"
        Units24.Size = New Size(54, 29)
        Units24.TabIndex = 615
        Units24.Text = "XXXX"
        '
        'Units23
        '
        Units23.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units23.Location = New Point(440, 250)
        Units23.MaxLength = 4
        Units23.Name = "Units23"
        Units23.Size = New Size(54, 29)
        Units23.TabIndex = 614
        Units23.Text = "XXXX"
        '
        'Units22
        '
        Units22.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units22.Location = New Point(440, 218)
        Units22.MaxLength = 4
        Units22.Name = "Units22"
        Units22.Size = New Size(54, 29)
        Units22.TabIndex = 613
        Units22.Text = "XXXX"
        '
        'Units21
        '
        Units21.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units21.Location = New Point(440, 185)
        Units21.MaxLength = 4
        Units21.Name = "Units21"
        Units21.Size = New Size(54, 29)
        Units21.TabIndex = 612
        Units21.Text = "XXXX"
        '
        'Units14
        '
        Units14.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units14.Location = New Point(440, 152)
        Units14.MaxLength = 4
        Units14.Name = "Units14"
        Units14.Size = New Size(54, 29)
        Units14.TabIndex = 611
        Units14.Text = "XXXX"
        '
        'Units13
        '
        Units13.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units13.Location = New Point(440, 119)
        Units13.MaxLength = 4
        Units13.Name = "Units13"
        Units13.Size = New Size(54, 29)
        Units13.TabIndex = 610
        Units13.Text = "XXXX"
        '
        'Units12
        '
        Units12.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units12.Location = New Point(440, 86)
        Units12.MaxLength = 4
        Units12.Name = "Units12"
        Units12.Size = New Size(54, 29)
        Units12.TabIndex = 609
        Units12.Text = "XXXX"
        '
        'Units11
        '
        Units11.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Units11.Location = New Point(440, 54)
        Units11.MaxLength = 4
        Units11.Name = "Units11"
        Units11.Size = New Size(54, 29)
        Units11.TabIndex = 608
        Units11.Text = "XXXX"
        '
        'SlotTxBx64
        '
        SlotTxBx64.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx64.Location = New Point(608, 418)
        SlotTxBx64.Margin = New Padding(2)
        SlotTxBx64.MaxLength = 12
        SlotTxBx64.Name = "SlotTxBx64"
        SlotTxBx64.Size = New Size(115, 29)
        SlotTxBx64.TabIndex = 607
        SlotTxBx64.Text = "Slot 6 Input 4"
        '
        'SlotTxBx63
        '
        SlotTxBx63.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx63.Location = New Point(608, 385)
        SlotTxBx63.Margin = New Padding(2)
        SlotTxBx63.MaxLength = 12
        SlotTxBx63.Name = "SlotTxBx63"
        SlotTxBx63.Size = New Size(115, 29)
        SlotTxBx63.TabIndex = 606
        SlotTxBx63.Text = "Slot 6 Input 3"
        '
        'SlotTxBx62
        '
        SlotTxBx62.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx62.Location = New Point(608, 352)
        SlotTxBx62.Margin = New Padding(2)
        SlotTxBx62.MaxLength = 12
        SlotTxBx62.Name = "SlotTxBx62"
        SlotTxBx62.Size = New Size(115, 29)
        SlotTxBx62.TabIndex = 605
        SlotTxBx62.Text = "Slot 6 Input 2"
        '
        'SlotTxBx61
        '
        SlotTxBx61.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx61.Location = New Point(608, 319)
        SlotTxBx61.Margin = New Padding(2)
        SlotTxBx61.MaxLength = 12
        SlotTxBx61.Name = "SlotTxBx61"
        SlotTxBx61.Size = New Size(115, 29)
        SlotTxBx61.TabIndex = 604
        SlotTxBx61.Text = "Slot 6 Input 1"
        '
        'SlotTxBx54
        '
        SlotTxBx54.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx54.Location = New Point(608, 283)
        SlotTxBx54.Margin = New Padding(2)
        SlotTxBx54.MaxLength = 12
        SlotTxBx54.Name = "SlotTxBx54"
        SlotTxBx54.Size = New Size(115, 29)
        SlotTxBx54.TabIndex = 603
        SlotTxBx54.Text = "Slot 5 Input 4"
        '
        'SlotTxBx53
        '
        SlotTxBx53.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx53.Location = New Point(608, 250)
        SlotTxBx53.Margin = New Padding(2)
        SlotTxBx53.MaxLength = 12
        SlotTxBx53.Name = "SlotTxBx53"
        SlotTxBx53.Size = New Size(115, 29)
        SlotTxBx53.TabIndex = 602
        SlotTxBx53.Text = "Slot 5 Input 3"
        '
        'SlotTxBx52
        '
        SlotTxBx52.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx52.Location = New Point(608, 218)
        SlotTxBx52.Margin = New Padding(2)
        SlotTxBx52.MaxLength = 12
        SlotTxBx52.Name = "SlotTxBx52"
        SlotTxBx52.Size = New Size(115, 29)
        SlotTxBx52.TabIndex = 601
        SlotTxBx52.Text = "Slot 5 Input 2"
        '
        'SlotTxBx51
        '
        SlotTxBx51.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx51.Location = New Point(608, 185)
        SlotTxBx51.Margin = New Padding(2)
        SlotTxBx51.MaxLength = 12
        SlotTxBx51.Name = "SlotTxBx51"
        SlotTxBx51.Size = New Size(115, 29)
        SlotTxBx51.TabIndex = 600
        SlotTxBx51.Text = "Slot 5 Input 1"
        '
        'SlotTxBx44
        '
        SlotTxBx44.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx44.Location = New Point(608, 152)
        SlotTxBx44.Margin = New Padding(2)
        SlotTxBx44.MaxLength = 12
        SlotTxBx44.Name = "SlotTxBx44"
        SlotTxBx44.Size = New Size(115, 29)
        SlotTxBx44.TabIndex = 599
        SlotTxBx44.Text = "Slot 4 Input 4"
        '
        'SlotTxBx43
        '
        SlotTxBx43.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx43.Location = New Point(608, 119)
        SlotTxBx43.Margin = New Padding(2)
        SlotTxBx43.MaxLength = 12
        SlotTxBx43.Name = "SlotTxBx43"
        SlotTxBx43.Size = New Size(115, 29)
        SlotTxBx43.TabIndex = 598
        SlotTxBx43.Text = "Slot 4 Input 3"
        '
        'SlotTxBx42
        '
        SlotTxBx42.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx42.Location = New Point(608, 86)
        SlotTxBx42.Margin = New Padding(2)
        SlotTxBx42.MaxLength = 12
        SlotTxBx42.Name = "SlotTxBx42"
        SlotTxBx42.Size = New Size(115, 29)
        SlotTxBx42.TabIndex = 597
        SlotTxBx42.Text = "Slot 4 Input 2"
        '
        'SlotTxBx41
        '
        SlotTxBx41.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx41.Location = New Point(608, 54)
        SlotTxBx41.Margin = New Padding(2)
        SlotTxBx41.MaxLength = 12
        SlotTxBx41.Name = "SlotTxBx41"
        SlotTxBx41.Size = New Size(115, 29)
        SlotTxBx41.TabIndex = 596
        SlotTxBx41.Text = "Slot 4 Input 1"
        '
        'SlotTxBx34
        '
        SlotTxBx34.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx34.Location = New Point(313, 418)
        SlotTxBx34.Margin = New Padding(2)
        SlotTxBx34.MaxLength = 12
        SlotTxBx34.Name = "SlotTxBx34"
        SlotTxBx34.Size = New Size(115, 29)
        SlotTxBx34.TabIndex = 595
        SlotTxBx34.Text = "Slot 3 Input 4"
        '
        'SlotTxBx33
        '
        SlotTxBx33.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx33.Location = New Point(313, 385)
        SlotTxBx33.Margin = New Padding(2)
        SlotTxBx33.MaxLength = 12
        SlotTxBx33.Name = "SlotTxBx33"
        SlotTxBx33.Size = New Size(115, 29)
        SlotTxBx33.TabIndex = 594
        SlotTxBx33.Text = "Slot 3 Input 3"
        '
        'SlotTxBx32
        '
        SlotTxBx32.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx32.Location = New Point(313, 352)
        SlotTxBx32.Margin = New Padding(2)
        SlotTxBx32.MaxLength = 12
        SlotTxBx32.Name = "SlotTxBx32"
        SlotTxBx32.Size = New Size(115, 29)
        SlotTxBx32.TabIndex = 593
        SlotTxBx32.Text = "Slot 3 Input 2"
        '
        'SlotTxBx31
        '
        SlotTxBx31.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx31.Location = New Point(313, 319)
        SlotTxBx31.Margin = New Padding(2)
        SlotTxBx31.MaxLength = 12
        SlotTxBx31.Name = "SlotTxBx31"
        SlotTxBx31.Size = New Size(115, 29)
        SlotTxBx31.TabIndex = 592
        SlotTxBx31.Text = "Slot 3 Input 1"
        '
        'SlotTxBx24
        '
        SlotTxBx24.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx24.Location = New Point(313, 283)
        SlotTxBx24.Margin = New Padding(2)
        SlotTxBx24.MaxLength = 12
        SlotTxBx24.Name = "SlotTxBx24"
        SlotTxBx24.Size = New Size(115, 29)
        SlotTxBx24.TabIndex = 591
        SlotTxBx24.Text = "Slot 2 Input 4"
        '
        'SlotTxBx23
        '
        SlotTxBx23.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx23.Location = New Point(313, 250)
        SlotTxBx23.Margin = New Padding(2)
        SlotTxBx23.MaxLength = 12
        SlotTxBx23.Name = "SlotTxBx23"
        SlotTxBx23.Size = New Size(115, 29)
        SlotTxBx23.TabIndex = 590
        SlotTxBx23.Text = "Slot 2 Input 3"
        '
        'SlotTxBx22
        '
        SlotTxBx22.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx22.Location = New Point(313, 218)
        SlotTxBx22.Margin = New Padding(2)
        SlotTxBx22.MaxLength = 12
        SlotTxBx22.Name = "SlotTxBx22"
        SlotTxBx22.Size = New Size(115, 29)
        SlotTxBx22.TabIndex = 589
        SlotTxBx22.Text = "Slot 2 Input 2"
        '
        'SlotTxBx21
        '
        SlotTxBx21.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx21.Location = New Point(313, 185)
        SlotTxBx21.Margin = New Padding(2)
        SlotTxBx21.MaxLength = 12
        SlotTxBx21.Name = "SlotTxBx21"
        SlotTxBx21.Size = New Size(115, 29)
        SlotTxBx21.TabIndex = 588
        SlotTxBx21.Text = "Slot 2 Input 1"
        '
        'SlotTxBx14
        '
        SlotTxBx14.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx14.Location = New Point(313, 152)
        SlotTxBx14.Margin = New Padding(2)
        SlotTxBx14.MaxLength = 12
        SlotTxBx14.Name = "SlotTxBx14"
        SlotTxBx14.Size = New Size(115, 29)
        SlotTxBx14.TabIndex = 587
        SlotTxBx14.Text = "Slot 1 Input 4"
        '
        'SlotTxBx13
        '
        SlotTxBx13.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx13.Location = New Point(313, 119)
        SlotTxBx13.Margin = New Padding(2)
        SlotTxBx13.MaxLength = 12
        SlotTxBx13.Name = "SlotTxBx13"
        SlotTxBx13.Size = New Size(115, 29)
        SlotTxBx13.TabIndex = 586
        SlotTxBx13.Text = "Slot 1 Input 3"
        '
        'SlotTxBx12
        '
        SlotTxBx12.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx12.Location = New Point(313, 86)
        SlotTxBx12.Margin = New Padding(2)
        SlotTxBx12.MaxLength = 12
        SlotTxBx12.Name = "SlotTxBx12"
        SlotTxBx12.Size = New Size(115, 29)
        SlotTxBx12.TabIndex = 585
        SlotTxBx12.Text = "Slot 1 Input 2"
        '
        'SlotTxBx11
        '
        SlotTxBx11.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotTxBx11.Location = New Point(313, 54)
        SlotTxBx11.Margin = New Padding(2)
        SlotTxBx11.MaxLength = 12
        SlotTxBx11.Name = "SlotTxBx11"
        SlotTxBx11.Size = New Size(115, 29)
        SlotTxBx11.TabIndex = 584
        SlotTxBx11.Text = "Slot 1 Input 1"
        '
        'SlotCkBx64
        '
        SlotCkBx64.AutoSize = True
        SlotCkBx64.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx64.Location = New Point(526, 418)
        SlotCkBx64.Margin = New Padding(2)
        SlotCkBx64.Name = "SlotCkBx64"
        SlotCkBx64.Size = New Size(78, 30)
        SlotCkBx64.TabIndex = 583
        SlotCkBx64.Text = "Slot 6"
        SlotCkBx64.UseVisualStyleBackColor = True
        '
        'SlotCkBx63
        '
        SlotCkBx63.AutoSize = True
        SlotCkBx63.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx63.Location = New Point(526, 385)
        SlotCkBx63.Margin = New Padding(2)
        SlotCkBx63.Name = "SlotCkBx63"
        SlotCkBx63.Size = New Size(78, 30)
        SlotCkBx63.TabIndex = 582
        SlotCkBx63.Text = "Slot 6"
        SlotCkBx63.UseVisualStyleBackColor = True
        '
        'SlotCkBx62
        '
        SlotCkBx62.AutoSize = True
        SlotCkBx62.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx62.Location = New Point(526, 352)
        SlotCkBx62.Margin = New Padding(2)
        SlotCkBx62.Name = "SlotCkBx62"
        SlotCkBx62.Size = New Size(78, 30)
        SlotCkBx62.TabIndex = 581
        SlotCkBx62.Text = "Slot 6"
        SlotCkBx62.UseVisualStyleBackColor = True
        '
        'SlotCkBx61
        '
        SlotCkBx61.AutoSize = True
        SlotCkBx61.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx61.Location = New Point(526, 319)
        SlotCkBx61.Margin = New Padding(2)
        SlotCkBx61.Name = "SlotCkBx61"
        SlotCkBx61.Size = New Size(78, 30)
        SlotCkBx61.TabIndex = 580
        SlotCkBx61.Text = "Slot 6"
        SlotCkBx61.UseVisualStyleBackColor = True
        '
        'SlotCkBx54
        '
        SlotCkBx54.AutoSize = True
        SlotCkBx54.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx54.Location = New Point(526, 283)
        SlotCkBx54.Margin = New Padding(2)
        SlotCkBx54.Name = "SlotCkBx54"
        SlotCkBx54.Size = New Size(78, 30)
        SlotCkBx54.TabIndex = 579
        SlotCkBx54.Text = "Slot 5"
        SlotCkBx54.UseVisualStyleBackColor = True
        '
        'SlotCkBx53
        '
        SlotCkBx53.AutoSize = True
        SlotCkBx53.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx53.Location = New Point(526, 250)
        SlotCkBx53.Margin = New Padding(2)
        SlotCkBx53.Name = "SlotCkBx53"
        SlotCkBx53.Size = New Size(78, 30)
        SlotCkBx53.TabIndex = 578
        SlotCkBx53.Text = "Slot 5"
        SlotCkBx53.UseVisualStyleBackColor = True
        '
        'SlotCkBx52
        '
        SlotCkBx52.AutoSize = True
        SlotCkBx52.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx52.Location = New Point(526, 218)
        SlotCkBx52.Margin = New Padding(2)
        SlotCkBx52.Name = "SlotCkBx52"
        SlotCkBx52.Size = New Size(78, 30)
        SlotCkBx52.TabIndex = 577
        SlotCkBx52.Text = "Slot 5"
        SlotCkBx52.UseVisualStyleBackColor = True
        '
        'SlotCkBx51
        '
        SlotCkBx51.AutoSize = True
        SlotCkBx51.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx51.Location = New Point(526, 185)
        SlotCkBx51.Margin = New Padding(2)
        SlotCkBx51.Name = "SlotCkBx51"
        SlotCkBx51.Size = New Size(78, 30)
        SlotCkBx51.TabIndex = 576
        SlotCkBx51.Text = "Slot 5"
        SlotCkBx51.UseVisualStyleBackColor = True
        '
        'SlotCkBx44
        '
        SlotCkBx44.AutoSize = True
        SlotCkBx44.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx44.Location = New Point(526, 152)
        SlotCkBx44.Margin = New Padding(2)
        SlotCkBx44.Name = "SlotCkBx44"
        SlotCkBx44.Size = New Size(78, 30)
        SlotCkBx44.TabIndex = 575
        SlotCkBx44.Text = "Slot 4"
        SlotCkBx44.UseVisualStyleBackColor = True
        '
        'SlotCkBx43
        '
        SlotCkBx43.AutoSize = True
        SlotCkBx43.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx43.Location = New Point(526, 119)
        SlotCkBx43.Margin = New Padding(2)
        SlotCkBx43.Name = "SlotCkBx43"
        SlotCkBx43.Size = New Size(78, 30)
        SlotCkBx43.TabIndex = 574
        SlotCkBx43.Text = "Slot 4"
        SlotCkBx43.UseVisualStyleBackColor = True
        '
        'SlotCkBx42
        '
        SlotCkBx42.AutoSize = True
        SlotCkBx42.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx42.Location = New Point(526, 86)
        SlotCkBx42.Margin = New Padding(2)
        SlotCkBx42.Name = "SlotCkBx42"
        SlotCkBx42.Size = New Size(78, 30)
        SlotCkBx42.TabIndex = 573
        SlotCkBx42.Text = "Slot 4"
        SlotCkBx42.UseVisualStyleBackColor = True
        '
        'SlotCkBx41
        '
        SlotCkBx41.AutoSize = True
        SlotCkBx41.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx41.Location = New Point(526, 54)
        SlotCkBx41.Margin = New Padding(2)
        SlotCkBx41.Name = "SlotCkBx41"
        SlotCkBx41.Size = New Size(78, 30)
        SlotCkBx41.TabIndex = 572
        SlotCkBx41.Text = "Slot 4"
        SlotCkBx41.UseVisualStyleBackColor = True
        '
        'SlotCkBx34
        '
        SlotCkBx34.AutoSize = True
        SlotCkBx34.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx34.Location = New Point(231, 418)
        SlotCkBx34.Margin = New Padding(2)
        SlotCkBx34.Name = "SlotCkBx34"
        SlotCkBx34.Size = New Size(78, 30)
        SlotCkBx34.TabIndex = 571
        SlotCkBx34.Text = "Slot 3"
        SlotCkBx34.UseVisualStyleBackColor = True
        '
        'SlotCkBx33
        '
        SlotCkBx33.AutoSize = True
        SlotCkBx33.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx33.Location = New Point(231, 385)
        SlotCkBx33.Margin = New Padding(2)
        SlotCkBx33.Name = "SlotCkBx33"
        SlotCkBx33.Size = New Size(78, 30)
        SlotCkBx33.TabIndex = 570
        SlotCkBx33.Text = "Slot 3"
        SlotCkBx33.UseVisualStyleBackColor = True
        '
        'SlotCkBx32
        '
        SlotCkBx32.AutoSize = True
        SlotCkBx32.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx32.Location = New Point(231, 352)
        SlotCkBx32.Margin = New Padding(2)
        SlotCkBx32.Name = "SlotCkBx32"
        SlotCkBx32.Size = New Size(78, 30)
        SlotCkBx32.TabIndex = 569
        SlotCkBx32.Text = "Slot 3"
        SlotCkBx32.UseVisualStyleBackColor = True
        '
        'SlotCkBx31
        '
        SlotCkBx31.AutoSize = True
        SlotCkBx31.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx31.Location = New Point(231, 319)
        SlotCkBx31.Margin = New Padding(2)
        SlotCkBx31.Name = "SlotCkBx31"
        SlotCkBx31.Size = New Size(78, 30)
        SlotCkBx31.TabIndex = 568
        SlotCkBx31.Text = "Slot 3"
        SlotCkBx31.UseVisualStyleBackColor = True
        '
        'SlotCkBx24
        '
        SlotCkBx24.AutoSize = True
        SlotCkBx24.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx24.Location = New Point(231, 283)
        SlotCkBx24.Margin = New Padding(2)
        SlotCkBx24.Name = "SlotCkBx24"
        SlotCkBx24.Size = New Size(78, 30)
        SlotCkBx24.TabIndex = 567
        SlotCkBx24.Text = "Slot 2"
        SlotCkBx24.UseVisualStyleBackColor = True
        '
        'SlotCkBx23
        '
        SlotCkBx23.AutoSize = True
        SlotCkBx23.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx23.Location = New Point(231, 250)
        SlotCkBx23.Margin = New Padding(2)
        SlotCkBx23.Name = "SlotCkBx23"
        SlotCkBx23.Size = New Size(78, 30)
        SlotCkBx23.TabIndex = 566
        SlotCkBx23.Text = "Slot 2"
        SlotCkBx23.UseVisualStyleBackColor = True
        '
        'SlotCkBx22
        '
        SlotCkBx22.AutoSize = True
        SlotCkBx22.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SlotCkBx22.Location = New Point(231, 218)
        SlotCkBx22.Margin = New Padding(2)
        SlotCkBx22.Name = "SlotCkBx22"
        SlotCkBx22.Size = New Size(78, 30)
        SlotCkBx22.TabIndex = 565
        SlotCkBx22.Text = "Slot 2"
        SlotCkBx22.UseVisualStyleBackColor = True
        '
        'SlotCkBx21
        '
        SlotCkBx21.AutoSize = True

    End Sub

End Class
