Imports System.ComponentModel
Imports System.Windows.Forms

Partial Class SetupMonitorGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetupMonitorGraph))
        Label1 = New Label()
        RightAxisNameTxBx = New TextBox()
        RAxisGrpBx = New GroupBox()
        RightScaleCkBx = New CheckBox()
        RMinBtn = New Button()
        RMaxBtn = New Button()
        ReturnBtn = New Button()
        GridLineLbl = New Label()
        GridLineBtn = New Button()
        BackColorLbl = New Label()
        BackColorBtn = New Button()
        Label5 = New Label()
        LeftAxisNameTxBx = New TextBox()
        LAxisGrpBx = New GroupBox()
        LeftScaleCkBx = New CheckBox()
        YminBtn = New Button()
        YmaxBtn = New Button()
        CalcTimeLbl = New Label()
        MaxTimeLbl = New Label()
        SampleBtn = New Button()
        UnitsCmboBx = New ComboBox()
        UnitsLbl = New Label()
        SamRateValue = New Label()
        GroupBox1 = New GroupBox()
        AxisCmBx44 = New ComboBox()
        AxisCmBx54 = New ComboBox()
        AxisCmBx43 = New ComboBox()
        AxisCmBx34 = New ComboBox()
        AxisCmBx42 = New ComboBox()
        AxisCmBx53 = New ComboBox()
        AxisCmBx41 = New ComboBox()
        AxisCmBx24 = New ComboBox()
        AxisCmBx52 = New ComboBox()
        AxisCmBx33 = New ComboBox()
        AxisCmBx51 = New ComboBox()
        AxisCmBx23 = New ComboBox()
        AxisCmBx32 = New ComboBox()
        AxisCmBx22 = New ComboBox()
        AxisCmBx31 = New ComboBox()
        AxisCmBx21 = New ComboBox()
        AInBtn54 = New Button()
        AInBtn34 = New Button()
        AInTxBx54 = New Label()
        AInTxBx34 = New Label()
        AinCkBx54 = New CheckBox()
        AinCkBx34 = New CheckBox()
        AinCkBx53 = New CheckBox()
        AinCkBx33 = New CheckBox()
        AInBtn53 = New Button()
        AInBtn33 = New Button()
        AinCkBx52 = New CheckBox()
        AinCkBx32 = New CheckBox()
        AInBtn51 = New Button()
        AInBtn31 = New Button()
        AInBtn52 = New Button()
        AInBtn32 = New Button()
        AInTxBx51 = New Label()
        AinCkBx51 = New CheckBox()
        AInTxBx31 = New Label()
        AInTxBx53 = New Label()
        AinCkBx31 = New CheckBox()
        AInTxBx52 = New Label()
        AInTxBx33 = New Label()
        AInTxBx32 = New Label()
        AxisCmBx64 = New ComboBox()
        AxisCmBx63 = New ComboBox()
        AxisCmBx62 = New ComboBox()
        AxisCmBx61 = New ComboBox()
        AxisCmBx14 = New ComboBox()
        AxisCmBx13 = New ComboBox()
        AxisCmBx12 = New ComboBox()
        AxisCmBx11 = New ComboBox()
        AInBtn64 = New Button()
        AInTxBx64 = New Label()
        AinCkBx64 = New CheckBox()
        AinCkBx63 = New CheckBox()
        AInBtn63 = New Button()
        AinCkBx62 = New CheckBox()
        AInBtn61 = New Button()
        AInBtn62 = New Button()
        AInTxBx61 = New Label()
        AinCkBx61 = New CheckBox()
        AInTxBx63 = New Label()
        AInTxBx62 = New Label()
        AInBtn44 = New Button()
        AInTxBx44 = New Label()
        AinCkBx44 = New CheckBox()
        AinCkBx43 = New CheckBox()
        AInBtn43 = New Button()
        AinCkBx42 = New CheckBox()
        AInBtn41 = New Button()
        AInBtn42 = New Button()
        AInTxBx41 = New Label()
        AinCkBx41 = New CheckBox()
        AInTxBx43 = New Label()
        AInTxBx42 = New Label()
        AInBtn24 = New Button()
        AInTxBx24 = New Label()
        AinCkBx24 = New CheckBox()
        AinCkBx23 = New CheckBox()
        AInBtn23 = New Button()
        AinCkBx22 = New CheckBox()
        AInBtn21 = New Button()
        AInBtn22 = New Button()
        AInTxBx21 = New Label()
        AinCkBx21 = New CheckBox()
        AInTxBx23 = New Label()
        AInTxBx22 = New Label()
        AInBtn14 = New Button()
        AInTxBx14 = New Label()
        AinCkBx14 = New CheckBox()
        AinCkBx13 = New CheckBox()
        AinBtn13 = New Button()
        AinCkBx12 = New CheckBox()
        AInBtn11 = New Button()
        AinBtn12 = New Button()
        AInTxBx11 = New Label()
        AinCkBx11 = New CheckBox()
        AInTxBx13 = New Label()
        AInTxBx12 = New Label()
        YAxisFont = New Button()
        XAxisFontBtn = New Button()
        FontDialog1 = New FontDialog()
        RAxisGrpBx.SuspendLayout()
        LAxisGrpBx.SuspendLayout()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label1.Location = New Drawing.Point(573, 344)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(138, 21)
        Label1.TabIndex = 365
        Label1.Text = "Right Y-Axis 1 Title"
        ' 
        ' RightAxisNameTxBx
        ' 
        RightAxisNameTxBx.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        RightAxisNameTxBx.Location = New Drawing.Point(542, 367)
        RightAxisNameTxBx.Margin = New Padding(2)
        RightAxisNameTxBx.Name = "RightAxisNameTxBx"
        RightAxisNameTxBx.Size = New Drawing.Size(193, 29)
        RightAxisNameTxBx.TabIndex = 364
        ' 
        ' RAxisGrpBx
        ' 
        RAxisGrpBx.Controls.Add(RightScaleCkBx)
        RAxisGrpBx.Controls.Add(RMinBtn)
        RAxisGrpBx.Controls.Add(RMaxBtn)
        RAxisGrpBx.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        RAxisGrpBx.Location = New Drawing.Point(539, 218)
        RAxisGrpBx.Margin = New Padding(2)
        RAxisGrpBx.Name = "RAxisGrpBx"
        RAxisGrpBx.Padding = New Padding(2)
        RAxisGrpBx.Size = New Drawing.Size(211, 115)
        RAxisGrpBx.TabIndex = 363
        RAxisGrpBx.TabStop = False
        RAxisGrpBx.Text = "Right Y-Axis  Control"
        ' 
        ' RightScaleCkBx
        ' 
        RightScaleCkBx.AutoSize = True
        RightScaleCkBx.Checked = True
        RightScaleCkBx.CheckState = CheckState.Checked
        RightScaleCkBx.Location = New Drawing.Point(140, 32)
        RightScaleCkBx.Name = "RightScaleCkBx"
        RightScaleCkBx.Size = New Drawing.Size(57, 52)
        RightScaleCkBx.TabIndex = 426
        RightScaleCkBx.Text = "Right" & vbCrLf & "Auto" & vbCrLf & "Scale"
        RightScaleCkBx.UseVisualStyleBackColor = True
        ' 
        ' RMinBtn
        ' 
        RMinBtn.BackColor = Drawing.Color.Gainsboro
        RMinBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        RMinBtn.Location = New Drawing.Point(9, 28)
        RMinBtn.Name = "RMinBtn"
        RMinBtn.Size = New Drawing.Size(51, 65)
        RMinBtn.TabIndex = 159
        RMinBtn.Text = "Right " & vbCrLf & "Y-Axis" & vbCrLf & "MIN"
        RMinBtn.UseVisualStyleBackColor = True
        ' 
        ' RMaxBtn
        ' 
        RMaxBtn.BackColor = Drawing.Color.Gainsboro
        RMaxBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        RMaxBtn.Location = New Drawing.Point(71, 28)
        RMaxBtn.Name = "RMaxBtn"
        RMaxBtn.Size = New Drawing.Size(51, 65)
        RMaxBtn.TabIndex = 160
        RMaxBtn.Text = "Right " & vbCrLf & "Y-Axis" & vbCrLf & "MAX"
        RMaxBtn.UseVisualStyleBackColor = True
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Font = New Drawing.Font("Segoe UI Variable Display", 17.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        ReturnBtn.ForeColor = Drawing.Color.Black
        ReturnBtn.Location = New Drawing.Point(298, 563)
        ReturnBtn.Margin = New Padding(4, 6, 4, 6)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Drawing.Size(122, 66)
        ReturnBtn.TabIndex = 362
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' GridLineLbl
        ' 
        GridLineLbl.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        GridLineLbl.ForeColor = Drawing.Color.Black
        GridLineLbl.Location = New Drawing.Point(202, 422)
        GridLineLbl.Margin = New Padding(4, 0, 4, 0)
        GridLineLbl.Name = "GridLineLbl"
        GridLineLbl.Size = New Drawing.Size(110, 21)
        GridLineLbl.TabIndex = 361
        GridLineLbl.Text = "Grid Line Color"
        GridLineLbl.TextAlign = Drawing.ContentAlignment.MiddleRight
        ' 
        ' GridLineBtn
        ' 
        GridLineBtn.Location = New Drawing.Point(320, 422)
        GridLineBtn.Margin = New Padding(4, 6, 4, 6)
        GridLineBtn.Name = "GridLineBtn"
        GridLineBtn.Size = New Drawing.Size(22, 20)
        GridLineBtn.TabIndex = 360
        GridLineBtn.UseVisualStyleBackColor = True
        ' 
        ' BackColorLbl
        ' 
        BackColorLbl.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        BackColorLbl.ForeColor = Drawing.Color.Black
        BackColorLbl.Location = New Drawing.Point(203, 399)
        BackColorLbl.Margin = New Padding(4, 0, 4, 0)
        BackColorLbl.Name = "BackColorLbl"
        BackColorLbl.Size = New Drawing.Size(110, 21)
        BackColorLbl.TabIndex = 359
        BackColorLbl.Text = "Graph Back Color"
        BackColorLbl.TextAlign = Drawing.ContentAlignment.MiddleRight
        ' 
        ' BackColorBtn
        ' 
        BackColorBtn.Location = New Drawing.Point(320, 400)
        BackColorBtn.Margin = New Padding(4, 6, 4, 6)
        BackColorBtn.Name = "BackColorBtn"
        BackColorBtn.Size = New Drawing.Size(22, 20)
        BackColorBtn.TabIndex = 356
        BackColorBtn.UseVisualStyleBackColor = True
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Label5.Location = New Drawing.Point(573, 137)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Drawing.Size(121, 21)
        Label5.TabIndex = 358
        Label5.Text = "Left Y-Axis  Title"
        ' 
        ' LeftAxisNameTxBx
        ' 
        LeftAxisNameTxBx.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        LeftAxisNameTxBx.Location = New Drawing.Point(542, 162)
        LeftAxisNameTxBx.Margin = New Padding(2)
        LeftAxisNameTxBx.Name = "LeftAxisNameTxBx"
        LeftAxisNameTxBx.Size = New Drawing.Size(193, 29)
        LeftAxisNameTxBx.TabIndex = 357
        ' 
        ' LAxisGrpBx
        ' 
        LAxisGrpBx.Controls.Add(LeftScaleCkBx)
        LAxisGrpBx.Controls.Add(YminBtn)
        LAxisGrpBx.Controls.Add(YmaxBtn)
        LAxisGrpBx.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        LAxisGrpBx.Location = New Drawing.Point(539, 13)
        LAxisGrpBx.Margin = New Padding(2)
        LAxisGrpBx.Name = "LAxisGrpBx"
        LAxisGrpBx.Padding = New Padding(2)
        LAxisGrpBx.Size = New Drawing.Size(211, 115)
        LAxisGrpBx.TabIndex = 355
        LAxisGrpBx.TabStop = False
        LAxisGrpBx.Text = "Left Y-Axis Control"
        ' 
        ' LeftScaleCkBx
        ' 
        LeftScaleCkBx.AutoSize = True
        LeftScaleCkBx.Checked = True
        LeftScaleCkBx.CheckState = CheckState.Checked
        LeftScaleCkBx.Location = New Drawing.Point(140, 31)
        LeftScaleCkBx.Name = "LeftScaleCkBx"
        LeftScaleCkBx.Size = New Drawing.Size(56, 52)
        LeftScaleCkBx.TabIndex = 426
        LeftScaleCkBx.Text = "Left" & vbCrLf & "Auto" & vbCrLf & "Scale"
        LeftScaleCkBx.UseVisualStyleBackColor = True
        ' 
        ' YminBtn
        ' 
        YminBtn.BackColor = Drawing.Color.Gainsboro
        YminBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        YminBtn.Location = New Drawing.Point(9, 28)
        YminBtn.Name = "YminBtn"
        YminBtn.Size = New Drawing.Size(51, 72)
        YminBtn.TabIndex = 159
        YminBtn.Text = "Left " & vbCrLf & "Y-Axis" & vbCrLf & "MIN"
        YminBtn.UseVisualStyleBackColor = True
        ' 
        ' YmaxBtn
        ' 
        YmaxBtn.BackColor = Drawing.Color.Gainsboro
        YmaxBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        YmaxBtn.Location = New Drawing.Point(71, 28)
        YmaxBtn.Name = "YmaxBtn"
        YmaxBtn.Size = New Drawing.Size(55, 72)
        YmaxBtn.TabIndex = 160
        YmaxBtn.Text = "Left " & vbCrLf & "Y-Axis" & vbCrLf & "MAX"
        YmaxBtn.UseVisualStyleBackColor = True
        ' 
        ' CalcTimeLbl
        ' 
        CalcTimeLbl.AutoSize = True
        CalcTimeLbl.BackColor = Drawing.SystemColors.Info
        CalcTimeLbl.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        CalcTimeLbl.Location = New Drawing.Point(8, 531)
        CalcTimeLbl.Margin = New Padding(2, 0, 2, 0)
        CalcTimeLbl.Name = "CalcTimeLbl"
        CalcTimeLbl.RightToLeft = RightToLeft.Yes
        CalcTimeLbl.Size = New Drawing.Size(367, 16)
        CalcTimeLbl.TabIndex = 354
        CalcTimeLbl.Text = "Maximum Trend Time: 23 Days 23 Hours 23 Minutes 45 Seconds"
        ' 
        ' MaxTimeLbl
        ' 
        MaxTimeLbl.AutoSize = True
        MaxTimeLbl.BackColor = Drawing.SystemColors.Info
        MaxTimeLbl.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        MaxTimeLbl.Location = New Drawing.Point(8, 480)
        MaxTimeLbl.Margin = New Padding(2, 0, 2, 0)
        MaxTimeLbl.Name = "MaxTimeLbl"
        MaxTimeLbl.Size = New Drawing.Size(176, 32)
        MaxTimeLbl.TabIndex = 353
        MaxTimeLbl.Text = "Maximum time the Data will " & vbCrLf & "be Graphed with Sample Rate:"
        ' 
        ' SampleBtn
        ' 
        SampleBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        SampleBtn.Location = New Drawing.Point(11, 405)
        SampleBtn.Margin = New Padding(2)
        SampleBtn.Name = "SampleBtn"
        SampleBtn.Size = New Drawing.Size(60, 63)
        SampleBtn.TabIndex = 352
        SampleBtn.Text = "Sample" & vbCrLf & "Rate"
        SampleBtn.UseVisualStyleBackColor = True
        ' 
        ' UnitsCmboBx
        ' 
        UnitsCmboBx.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        UnitsCmboBx.FormattingEnabled = True
        UnitsCmboBx.Items.AddRange(New Object() {"Sec", "Min", "Hour"})
        UnitsCmboBx.Location = New Drawing.Point(117, 419)
        UnitsCmboBx.Margin = New Padding(2)
        UnitsCmboBx.Name = "UnitsCmboBx"
        UnitsCmboBx.Size = New Drawing.Size(56, 29)
        UnitsCmboBx.TabIndex = 350
        ' 
        ' UnitsLbl
        ' 
        UnitsLbl.AutoSize = True
        UnitsLbl.BackColor = Drawing.SystemColors.Control
        UnitsLbl.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        UnitsLbl.ForeColor = Drawing.Color.Black
        UnitsLbl.Location = New Drawing.Point(124, 399)
        UnitsLbl.Margin = New Padding(2, 0, 2, 0)
        UnitsLbl.Name = "UnitsLbl"
        UnitsLbl.Size = New Drawing.Size(38, 16)
        UnitsLbl.TabIndex = 349
        UnitsLbl.Text = "Units"
        UnitsLbl.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' SamRateValue
        ' 
        SamRateValue.AutoSize = True
        SamRateValue.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        SamRateValue.Location = New Drawing.Point(82, 422)
        SamRateValue.Name = "SamRateValue"
        SamRateValue.Size = New Drawing.Size(32, 21)
        SamRateValue.TabIndex = 351
        SamRateValue.Text = "4.0"
        SamRateValue.TextAlign = Drawing.ContentAlignment.MiddleRight
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(AxisCmBx44)
        GroupBox1.Controls.Add(AxisCmBx54)
        GroupBox1.Controls.Add(AxisCmBx43)
        GroupBox1.Controls.Add(AxisCmBx34)
        GroupBox1.Controls.Add(AxisCmBx42)
        GroupBox1.Controls.Add(AxisCmBx53)
        GroupBox1.Controls.Add(AxisCmBx41)
        GroupBox1.Controls.Add(AxisCmBx24)
        GroupBox1.Controls.Add(AxisCmBx52)
        GroupBox1.Controls.Add(AxisCmBx33)
        GroupBox1.Controls.Add(AxisCmBx51)
        GroupBox1.Controls.Add(AxisCmBx23)
        GroupBox1.Controls.Add(AxisCmBx32)
        GroupBox1.Controls.Add(AxisCmBx22)
        GroupBox1.Controls.Add(AxisCmBx31)
        GroupBox1.Controls.Add(AxisCmBx21)
        GroupBox1.Controls.Add(AInBtn54)
        GroupBox1.Controls.Add(AInBtn34)
        GroupBox1.Controls.Add(AInTxBx54)
        GroupBox1.Controls.Add(AInTxBx34)
        GroupBox1.Controls.Add(AinCkBx54)
        GroupBox1.Controls.Add(AinCkBx34)
        GroupBox1.Controls.Add(AinCkBx53)
        GroupBox1.Controls.Add(AinCkBx33)
        GroupBox1.Controls.Add(AInBtn53)
        GroupBox1.Controls.Add(AInBtn33)
        GroupBox1.Controls.Add(AinCkBx52)
        GroupBox1.Controls.Add(AinCkBx32)
        GroupBox1.Controls.Add(AInBtn51)
        GroupBox1.Controls.Add(AInBtn31)
        GroupBox1.Controls.Add(AInBtn52)
        GroupBox1.Controls.Add(AInBtn32)
        GroupBox1.Controls.Add(AInTxBx51)
        GroupBox1.Controls.Add(AinCkBx51)
        GroupBox1.Controls.Add(AInTxBx31)
        GroupBox1.Controls.Add(AInTxBx53)
        GroupBox1.Controls.Add(AinCkBx31)
        GroupBox1.Controls.Add(AInTxBx52)
        GroupBox1.Controls.Add(AInTxBx33)
        GroupBox1.Controls.Add(AInTxBx32)
        GroupBox1.Controls.Add(AxisCmBx64)
        GroupBox1.Controls.Add(AxisCmBx63)
        GroupBox1.Controls.Add(AxisCmBx62)
        GroupBox1.Controls.Add(AxisCmBx61)
        GroupBox1.Controls.Add(AxisCmBx14)
        GroupBox1.Controls.Add(AxisCmBx13)
        GroupBox1.Controls.Add(AxisCmBx12)
        GroupBox1.Controls.Add(AxisCmBx11)
        GroupBox1.Controls.Add(AInBtn64)
        GroupBox1.Controls.Add(AInTxBx64)
        GroupBox1.Controls.Add(AinCkBx64)
        GroupBox1.Controls.Add(AinCkBx63)
        GroupBox1.Controls.Add(AInBtn63)
        GroupBox1.Controls.Add(AinCkBx62)
        GroupBox1.Controls.Add(AInBtn61)
        GroupBox1.Controls.Add(AInBtn62)
        GroupBox1.Controls.Add(AInTxBx61)
        GroupBox1.Controls.Add(AinCkBx61)
        GroupBox1.Controls.Add(AInTxBx63)
        GroupBox1.Controls.Add(AInTxBx62)
        GroupBox1.Controls.Add(AInBtn44)
        GroupBox1.Controls.Add(AInTxBx44)
        GroupBox1.Controls.Add(AinCkBx44)
        GroupBox1.Controls.Add(AinCkBx43)
        GroupBox1.Controls.Add(AInBtn43)
        GroupBox1.Controls.Add(AinCkBx42)
        GroupBox1.Controls.Add(AInBtn41)
        GroupBox1.Controls.Add(AInBtn42)
        GroupBox1.Controls.Add(AInTxBx41)
        GroupBox1.Controls.Add(AinCkBx41)
        GroupBox1.Controls.Add(AInTxBx43)
        GroupBox1.Controls.Add(AInTxBx42)
        GroupBox1.Controls.Add(AInBtn24)
        GroupBox1.Controls.Add(AInTxBx24)
        GroupBox1.Controls.Add(AinCkBx24)
        GroupBox1.Controls.Add(AinCkBx23)
        GroupBox1.Controls.Add(AInBtn23)
        GroupBox1.Controls.Add(AinCkBx22)
        GroupBox1.Controls.Add(AInBtn21)
        GroupBox1.Controls.Add(AInBtn22)
        GroupBox1.Controls.Add(AInTxBx21)
        GroupBox1.Controls.Add(AinCkBx21)
        GroupBox1.Controls.Add(AInTxBx23)
        GroupBox1.Controls.Add(AInTxBx22)
        GroupBox1.Controls.Add(AInBtn14)
        GroupBox1.Controls.Add(AInTxBx14)
        GroupBox1.Controls.Add(AinCkBx14)
        GroupBox1.Controls.Add(AinCkBx13)
        GroupBox1.Controls.Add(AinBtn13)
        GroupBox1.Controls.Add(AinCkBx12)
        GroupBox1.Controls.Add(AInBtn11)
        GroupBox1.Controls.Add(AinBtn12)
        GroupBox1.Controls.Add(AInTxBx11)
        GroupBox1.Controls.Add(AinCkBx11)
        GroupBox1.Controls.Add(AInTxBx13)
        GroupBox1.Controls.Add(AInTxBx12)
        GroupBox1.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        GroupBox1.Location = New Drawing.Point(11, 8)
        GroupBox1.Margin = New Padding(2)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New Padding(2)
        GroupBox1.Size = New Drawing.Size(524, 383)
        GroupBox1.TabIndex = 348
        GroupBox1.TabStop = False
        GroupBox1.Text = "Analog Inputs"
        ' 
        ' AxisCmBx44
        ' 
        AxisCmBx44.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx44.FormattingEnabled = True
        AxisCmBx44.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx44.Location = New Drawing.Point(442, 104)
        AxisCmBx44.Margin = New Padding(2)
        AxisCmBx44.Name = "AxisCmBx44"
        AxisCmBx44.Size = New Drawing.Size(70, 24)
        AxisCmBx44.TabIndex = 351
        ' 
        ' AxisCmBx54
        ' 
        AxisCmBx54.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx54.FormattingEnabled = True
        AxisCmBx54.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx54.Location = New Drawing.Point(442, 217)
        AxisCmBx54.Margin = New Padding(2)
        AxisCmBx54.Name = "AxisCmBx54"
        AxisCmBx54.Size = New Drawing.Size(70, 24)
        AxisCmBx54.TabIndex = 355
        ' 
        ' AxisCmBx43
        ' 
        AxisCmBx43.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx43.FormattingEnabled = True
        AxisCmBx43.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx43.Location = New Drawing.Point(442, 76)
        AxisCmBx43.Margin = New Padding(2)
        AxisCmBx43.Name = "AxisCmBx43"
        AxisCmBx43.Size = New Drawing.Size(70, 24)
        AxisCmBx43.TabIndex = 350
        ' 
        ' AxisCmBx34
        ' 
        AxisCmBx34.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx34.FormattingEnabled = True
        AxisCmBx34.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx34.Location = New Drawing.Point(185, 329)
        AxisCmBx34.Margin = New Padding(2)
        AxisCmBx34.Name = "AxisCmBx34"
        AxisCmBx34.Size = New Drawing.Size(70, 24)
        AxisCmBx34.TabIndex = 383
        ' 
        ' AxisCmBx42
        ' 
        AxisCmBx42.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx42.FormattingEnabled = True
        AxisCmBx42.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx42.Location = New Drawing.Point(442, 47)
        AxisCmBx42.Margin = New Padding(2)
        AxisCmBx42.Name = "AxisCmBx42"
        AxisCmBx42.Size = New Drawing.Size(70, 24)
        AxisCmBx42.TabIndex = 349
        ' 
        ' AxisCmBx53
        ' 
        AxisCmBx53.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx53.FormattingEnabled = True
        AxisCmBx53.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx53.Location = New Drawing.Point(442, 188)
        AxisCmBx53.Margin = New Padding(2)
        AxisCmBx53.Name = "AxisCmBx53"
        AxisCmBx53.Size = New Drawing.Size(70, 24)
        AxisCmBx53.TabIndex = 354
        ' 
        ' AxisCmBx41
        ' 
        AxisCmBx41.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx41.FormattingEnabled = True
        AxisCmBx41.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx41.Location = New Drawing.Point(442, 20)
        AxisCmBx41.Margin = New Padding(2)
        AxisCmBx41.Name = "AxisCmBx41"
        AxisCmBx41.Size = New Drawing.Size(70, 24)
        AxisCmBx41.TabIndex = 348
        ' 
        ' AxisCmBx24
        ' 
        AxisCmBx24.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx24.FormattingEnabled = True
        AxisCmBx24.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx24.Location = New Drawing.Point(185, 217)
        AxisCmBx24.Margin = New Padding(2)
        AxisCmBx24.Name = "AxisCmBx24"
        AxisCmBx24.Size = New Drawing.Size(70, 24)
        AxisCmBx24.TabIndex = 379
        ' 
        ' AxisCmBx52
        ' 
        AxisCmBx52.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx52.FormattingEnabled = True
        AxisCmBx52.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx52.Location = New Drawing.Point(442, 160)
        AxisCmBx52.Margin = New Padding(2)
        AxisCmBx52.Name = "AxisCmBx52"
        AxisCmBx52.Size = New Drawing.Size(70, 24)
        AxisCmBx52.TabIndex = 353
        ' 
        ' AxisCmBx33
        ' 
        AxisCmBx33.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx33.FormattingEnabled = True
        AxisCmBx33.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx33.Location = New Drawing.Point(185, 301)
        AxisCmBx33.Margin = New Padding(2)
        AxisCmBx33.Name = "AxisCmBx33"
        AxisCmBx33.Size = New Drawing.Size(70, 24)
        AxisCmBx33.TabIndex = 382
        ' 
        ' AxisCmBx51
        ' 
        AxisCmBx51.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx51.FormattingEnabled = True
        AxisCmBx51.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx51.Location = New Drawing.Point(442, 133)
        AxisCmBx51.Margin = New Padding(2)
        AxisCmBx51.Name = "AxisCmBx51"
        AxisCmBx51.Size = New Drawing.Size(70, 24)
        AxisCmBx51.TabIndex = 352
        ' 
        ' AxisCmBx23
        ' 
        AxisCmBx23.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx23.FormattingEnabled = True
        AxisCmBx23.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx23.Location = New Drawing.Point(185, 188)
        AxisCmBx23.Margin = New Padding(2)
        AxisCmBx23.Name = "AxisCmBx23"
        AxisCmBx23.Size = New Drawing.Size(70, 24)
        AxisCmBx23.TabIndex = 378
        ' 
        ' AxisCmBx32
        ' 
        AxisCmBx32.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx32.FormattingEnabled = True
        AxisCmBx32.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx32.Location = New Drawing.Point(185, 272)
        AxisCmBx32.Margin = New Padding(2)
        AxisCmBx32.Name = "AxisCmBx32"
        AxisCmBx32.Size = New Drawing.Size(70, 24)
        AxisCmBx32.TabIndex = 381
        ' 
        ' AxisCmBx22
        ' 
        AxisCmBx22.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx22.FormattingEnabled = True
        AxisCmBx22.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx22.Location = New Drawing.Point(185, 160)
        AxisCmBx22.Margin = New Padding(2)
        AxisCmBx22.Name = "AxisCmBx22"
        AxisCmBx22.Size = New Drawing.Size(70, 24)
        AxisCmBx22.TabIndex = 377
        ' 
        ' AxisCmBx31
        ' 
        AxisCmBx31.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx31.FormattingEnabled = True
        AxisCmBx31.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx31.Location = New Drawing.Point(185, 245)
        AxisCmBx31.Margin = New Padding(2)
        AxisCmBx31.Name = "AxisCmBx31"
        AxisCmBx31.Size = New Drawing.Size(70, 24)
        AxisCmBx31.TabIndex = 380
        ' 
        ' AxisCmBx21
        ' 
        AxisCmBx21.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx21.FormattingEnabled = True
        AxisCmBx21.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx21.Location = New Drawing.Point(185, 133)
        AxisCmBx21.Margin = New Padding(2)
        AxisCmBx21.Name = "AxisCmBx21"
        AxisCmBx21.Size = New Drawing.Size(70, 24)
        AxisCmBx21.TabIndex = 376
        ' 
        ' AInBtn54
        ' 
        AInBtn54.Location = New Drawing.Point(358, 222)
        AInBtn54.Margin = New Padding(4, 6, 4, 6)
        AInBtn54.Name = "AInBtn54"
        AInBtn54.Size = New Drawing.Size(22, 20)
        AInBtn54.TabIndex = 369
        AInBtn54.UseVisualStyleBackColor = True
        ' 
        ' AInBtn34
        ' 
        AInBtn34.Location = New Drawing.Point(104, 332)
        AInBtn34.Margin = New Padding(4, 6, 4, 6)
        AInBtn34.Name = "AInBtn34"
        AInBtn34.Size = New Drawing.Size(22, 20)
        AInBtn34.TabIndex = 369
        AInBtn34.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx54
        ' 
        AInTxBx54.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx54.ForeColor = Drawing.Color.Black
        AInTxBx54.Location = New Drawing.Point(262, 222)
        AInTxBx54.Margin = New Padding(4, 0, 4, 0)
        AInTxBx54.Name = "AInTxBx54"
        AInTxBx54.Size = New Drawing.Size(92, 21)
        AInTxBx54.TabIndex = 367
        AInTxBx54.Text = "Slot 5 Input 4"
        AInTxBx54.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx34
        ' 
        AInTxBx34.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx34.ForeColor = Drawing.Color.Black
        AInTxBx34.Location = New Drawing.Point(8, 332)
        AInTxBx34.Margin = New Padding(4, 0, 4, 0)
        AInTxBx34.Name = "AInTxBx34"
        AInTxBx34.Size = New Drawing.Size(92, 21)
        AInTxBx34.TabIndex = 367
        AInTxBx34.Text = "Slot 3 Input 4"
        AInTxBx34.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx54
        ' 
        AinCkBx54.AutoSize = True
        AinCkBx54.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx54.Location = New Drawing.Point(389, 219)
        AinCkBx54.Margin = New Padding(4, 6, 4, 6)
        AinCkBx54.Name = "AinCkBx54"
        AinCkBx54.Size = New Drawing.Size(53, 25)
        AinCkBx54.TabIndex = 368
        AinCkBx54.Text = "Off"
        AinCkBx54.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx34
        ' 
        AinCkBx34.AutoSize = True
        AinCkBx34.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx34.Location = New Drawing.Point(135, 330)
        AinCkBx34.Margin = New Padding(4, 6, 4, 6)
        AinCkBx34.Name = "AinCkBx34"
        AinCkBx34.Size = New Drawing.Size(53, 25)
        AinCkBx34.TabIndex = 368
        AinCkBx34.Text = "Off"
        AinCkBx34.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx53
        ' 
        AinCkBx53.AutoSize = True
        AinCkBx53.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx53.Location = New Drawing.Point(388, 192)
        AinCkBx53.Margin = New Padding(4, 6, 4, 6)
        AinCkBx53.Name = "AinCkBx53"
        AinCkBx53.Size = New Drawing.Size(53, 25)
        AinCkBx53.TabIndex = 365
        AinCkBx53.Text = "Off"
        AinCkBx53.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx33
        ' 
        AinCkBx33.AutoSize = True
        AinCkBx33.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx33.Location = New Drawing.Point(135, 302)
        AinCkBx33.Margin = New Padding(4, 6, 4, 6)
        AinCkBx33.Name = "AinCkBx33"
        AinCkBx33.Size = New Drawing.Size(53, 25)
        AinCkBx33.TabIndex = 365
        AinCkBx33.Text = "Off"
        AinCkBx33.UseVisualStyleBackColor = True
        ' 
        ' AInBtn53
        ' 
        AInBtn53.Location = New Drawing.Point(358, 193)
        AInBtn53.Margin = New Padding(4, 6, 4, 6)
        AInBtn53.Name = "AInBtn53"
        AInBtn53.Size = New Drawing.Size(22, 20)
        AInBtn53.TabIndex = 366
        AInBtn53.UseVisualStyleBackColor = True
        ' 
        ' AInBtn33
        ' 
        AInBtn33.Location = New Drawing.Point(104, 303)
        AInBtn33.Margin = New Padding(4, 6, 4, 6)
        AInBtn33.Name = "AInBtn33"
        AInBtn33.Size = New Drawing.Size(22, 20)
        AInBtn33.TabIndex = 366
        AInBtn33.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx52
        ' 
        AinCkBx52.AutoSize = True
        AinCkBx52.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx52.Location = New Drawing.Point(388, 163)
        AinCkBx52.Margin = New Padding(4, 6, 4, 6)
        AinCkBx52.Name = "AinCkBx52"
        AinCkBx52.Size = New Drawing.Size(53, 25)
        AinCkBx52.TabIndex = 374
        AinCkBx52.Text = "Off"
        AinCkBx52.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx32
        ' 
        AinCkBx32.AutoSize = True
        AinCkBx32.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx32.Location = New Drawing.Point(135, 273)
        AinCkBx32.Margin = New Padding(4, 6, 4, 6)
        AinCkBx32.Name = "AinCkBx32"
        AinCkBx32.Size = New Drawing.Size(53, 25)
        AinCkBx32.TabIndex = 374
        AinCkBx32.Text = "Off"
        AinCkBx32.UseVisualStyleBackColor = True
        ' 
        ' AInBtn51
        ' 
        AInBtn51.Location = New Drawing.Point(358, 137)
        AInBtn51.Margin = New Padding(4, 6, 4, 6)
        AInBtn51.Name = "AInBtn51"
        AInBtn51.Size = New Drawing.Size(22, 20)
        AInBtn51.TabIndex = 372
        AInBtn51.UseVisualStyleBackColor = True
        ' 
        ' AInBtn31
        ' 
        AInBtn31.Location = New Drawing.Point(104, 247)
        AInBtn31.Margin = New Padding(4, 6, 4, 6)
        AInBtn31.Name = "AInBtn31"
        AInBtn31.Size = New Drawing.Size(22, 20)
        AInBtn31.TabIndex = 372
        AInBtn31.UseVisualStyleBackColor = True
        ' 
        ' AInBtn52
        ' 
        AInBtn52.Location = New Drawing.Point(358, 165)
        AInBtn52.Margin = New Padding(4, 6, 4, 6)
        AInBtn52.Name = "AInBtn52"
        AInBtn52.Size = New Drawing.Size(22, 20)
        AInBtn52.TabIndex = 375
        AInBtn52.UseVisualStyleBackColor = True
        ' 
        ' AInBtn32
        ' 
        AInBtn32.Location = New Drawing.Point(104, 276)
        AInBtn32.Margin = New Padding(4, 6, 4, 6)
        AInBtn32.Name = "AInBtn32"
        AInBtn32.Size = New Drawing.Size(22, 20)
        AInBtn32.TabIndex = 375
        AInBtn32.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx51
        ' 
        AInTxBx51.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx51.ForeColor = Drawing.Color.Black
        AInTxBx51.Location = New Drawing.Point(261, 137)
        AInTxBx51.Margin = New Padding(4, 0, 4, 0)
        AInTxBx51.Name = "AInTxBx51"
        AInTxBx51.Size = New Drawing.Size(92, 21)
        AInTxBx51.TabIndex = 370
        AInTxBx51.Text = "Slot 5 Input 1"
        AInTxBx51.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx51
        ' 
        AinCkBx51.AutoSize = True
        AinCkBx51.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx51.Location = New Drawing.Point(388, 135)
        AinCkBx51.Margin = New Padding(4, 6, 4, 6)
        AinCkBx51.Name = "AinCkBx51"
        AinCkBx51.Size = New Drawing.Size(53, 25)
        AinCkBx51.TabIndex = 371
        AinCkBx51.Text = "Off"
        AinCkBx51.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx31
        ' 
        AInTxBx31.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx31.ForeColor = Drawing.Color.Black
        AInTxBx31.Location = New Drawing.Point(8, 247)
        AInTxBx31.Margin = New Padding(4, 0, 4, 0)
        AInTxBx31.Name = "AInTxBx31"
        AInTxBx31.Size = New Drawing.Size(92, 21)
        AInTxBx31.TabIndex = 370
        AInTxBx31.Text = "Slot 3 Input 1"
        AInTxBx31.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx53
        ' 
        AInTxBx53.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx53.ForeColor = Drawing.Color.Black
        AInTxBx53.Location = New Drawing.Point(261, 193)
        AInTxBx53.Margin = New Padding(4, 0, 4, 0)
        AInTxBx53.Name = "AInTxBx53"
        AInTxBx53.Size = New Drawing.Size(92, 21)
        AInTxBx53.TabIndex = 364
        AInTxBx53.Text = "Slot 5 Input 3"
        AInTxBx53.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx31
        ' 
        AinCkBx31.AutoSize = True
        AinCkBx31.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx31.Location = New Drawing.Point(135, 246)
        AinCkBx31.Margin = New Padding(4, 6, 4, 6)
        AinCkBx31.Name = "AinCkBx31"
        AinCkBx31.Size = New Drawing.Size(53, 25)
        AinCkBx31.TabIndex = 371
        AinCkBx31.Text = "Off"
        AinCkBx31.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx52
        ' 
        AInTxBx52.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx52.ForeColor = Drawing.Color.Black
        AInTxBx52.Location = New Drawing.Point(261, 165)
        AInTxBx52.Margin = New Padding(4, 0, 4, 0)
        AInTxBx52.Name = "AInTxBx52"
        AInTxBx52.Size = New Drawing.Size(92, 21)
        AInTxBx52.TabIndex = 373
        AInTxBx52.Text = "Slot 5 Input 2"
        AInTxBx52.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx33
        ' 
        AInTxBx33.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx33.ForeColor = Drawing.Color.Black
        AInTxBx33.Location = New Drawing.Point(8, 303)
        AInTxBx33.Margin = New Padding(4, 0, 4, 0)
        AInTxBx33.Name = "AInTxBx33"
        AInTxBx33.Size = New Drawing.Size(92, 21)
        AInTxBx33.TabIndex = 364
        AInTxBx33.Text = "Slot 3 Input 3"
        AInTxBx33.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx32
        ' 
        AInTxBx32.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx32.ForeColor = Drawing.Color.Black
        AInTxBx32.Location = New Drawing.Point(8, 276)
        AInTxBx32.Margin = New Padding(4, 0, 4, 0)
        AInTxBx32.Name = "AInTxBx32"
        AInTxBx32.Size = New Drawing.Size(92, 21)
        AInTxBx32.TabIndex = 373
        AInTxBx32.Text = "Slot 3 Input 2"
        AInTxBx32.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AxisCmBx64
        ' 
        AxisCmBx64.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx64.FormattingEnabled = True
        AxisCmBx64.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx64.Location = New Drawing.Point(442, 329)
        AxisCmBx64.Margin = New Padding(2)
        AxisCmBx64.Name = "AxisCmBx64"
        AxisCmBx64.Size = New Drawing.Size(70, 24)
        AxisCmBx64.TabIndex = 249
        ' 
        ' AxisCmBx63
        ' 
        AxisCmBx63.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx63.FormattingEnabled = True
        AxisCmBx63.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx63.Location = New Drawing.Point(442, 301)
        AxisCmBx63.Margin = New Padding(2)
        AxisCmBx63.Name = "AxisCmBx63"
        AxisCmBx63.Size = New Drawing.Size(70, 24)
        AxisCmBx63.TabIndex = 248
        ' 
        ' AxisCmBx62
        ' 
        AxisCmBx62.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx62.FormattingEnabled = True
        AxisCmBx62.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx62.Location = New Drawing.Point(442, 272)
        AxisCmBx62.Margin = New Padding(2)
        AxisCmBx62.Name = "AxisCmBx62"
        AxisCmBx62.Size = New Drawing.Size(70, 24)
        AxisCmBx62.TabIndex = 247
        ' 
        ' AxisCmBx61
        ' 
        AxisCmBx61.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx61.FormattingEnabled = True
        AxisCmBx61.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx61.Location = New Drawing.Point(442, 245)
        AxisCmBx61.Margin = New Padding(2)
        AxisCmBx61.Name = "AxisCmBx61"
        AxisCmBx61.Size = New Drawing.Size(70, 24)
        AxisCmBx61.TabIndex = 246
        ' 
        ' AxisCmBx14
        ' 
        AxisCmBx14.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx14.FormattingEnabled = True
        AxisCmBx14.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx14.Location = New Drawing.Point(185, 104)
        AxisCmBx14.Margin = New Padding(2)
        AxisCmBx14.Name = "AxisCmBx14"
        AxisCmBx14.Size = New Drawing.Size(70, 24)
        AxisCmBx14.TabIndex = 229
        ' 
        ' AxisCmBx13
        ' 
        AxisCmBx13.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx13.FormattingEnabled = True
        AxisCmBx13.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx13.Location = New Drawing.Point(185, 76)
        AxisCmBx13.Margin = New Padding(2)
        AxisCmBx13.Name = "AxisCmBx13"
        AxisCmBx13.Size = New Drawing.Size(70, 24)
        AxisCmBx13.TabIndex = 228
        ' 
        ' AxisCmBx12
        ' 
        AxisCmBx12.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx12.FormattingEnabled = True
        AxisCmBx12.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx12.Location = New Drawing.Point(185, 47)
        AxisCmBx12.Margin = New Padding(2)
        AxisCmBx12.Name = "AxisCmBx12"
        AxisCmBx12.Size = New Drawing.Size(70, 24)
        AxisCmBx12.TabIndex = 227
        ' 
        ' AxisCmBx11
        ' 
        AxisCmBx11.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AxisCmBx11.FormattingEnabled = True
        AxisCmBx11.Items.AddRange(New Object() {"Left", "Right"})
        AxisCmBx11.Location = New Drawing.Point(185, 20)
        AxisCmBx11.Margin = New Padding(2)
        AxisCmBx11.Name = "AxisCmBx11"
        AxisCmBx11.Size = New Drawing.Size(70, 24)
        AxisCmBx11.TabIndex = 226
        ' 
        ' AInBtn64
        ' 
        AInBtn64.Location = New Drawing.Point(358, 332)
        AInBtn64.Margin = New Padding(4, 6, 4, 6)
        AInBtn64.Name = "AInBtn64"
        AInBtn64.Size = New Drawing.Size(22, 20)
        AInBtn64.TabIndex = 219
        AInBtn64.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx64
        ' 
        AInTxBx64.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx64.ForeColor = Drawing.Color.Black
        AInTxBx64.Location = New Drawing.Point(261, 332)
        AInTxBx64.Margin = New Padding(4, 0, 4, 0)
        AInTxBx64.Name = "AInTxBx64"
        AInTxBx64.Size = New Drawing.Size(92, 21)
        AInTxBx64.TabIndex = 217
        AInTxBx64.Text = "Slot 6 Input 4"
        AInTxBx64.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx64
        ' 
        AinCkBx64.AutoSize = True
        AinCkBx64.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx64.Location = New Drawing.Point(388, 330)
        AinCkBx64.Margin = New Padding(4, 6, 4, 6)
        AinCkBx64.Name = "AinCkBx64"
        AinCkBx64.Size = New Drawing.Size(53, 25)
        AinCkBx64.TabIndex = 218
        AinCkBx64.Text = "Off"
        AinCkBx64.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx63
        ' 
        AinCkBx63.AutoSize = True
        AinCkBx63.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx63.Location = New Drawing.Point(388, 302)
        AinCkBx63.Margin = New Padding(4, 6, 4, 6)
        AinCkBx63.Name = "AinCkBx63"
        AinCkBx63.Size = New Drawing.Size(53, 25)
        AinCkBx63.TabIndex = 215
        AinCkBx63.Text = "Off"
        AinCkBx63.UseVisualStyleBackColor = True
        ' 
        ' AInBtn63
        ' 
        AInBtn63.Location = New Drawing.Point(358, 303)
        AInBtn63.Margin = New Padding(4, 6, 4, 6)
        AInBtn63.Name = "AInBtn63"
        AInBtn63.Size = New Drawing.Size(22, 20)
        AInBtn63.TabIndex = 216
        AInBtn63.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx62
        ' 
        AinCkBx62.AutoSize = True
        AinCkBx62.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx62.Location = New Drawing.Point(388, 273)
        AinCkBx62.Margin = New Padding(4, 6, 4, 6)
        AinCkBx62.Name = "AinCkBx62"
        AinCkBx62.Size = New Drawing.Size(53, 25)
        AinCkBx62.TabIndex = 224
        AinCkBx62.Text = "Off"
        AinCkBx62.UseVisualStyleBackColor = True
        ' 
        ' AInBtn61
        ' 
        AInBtn61.Location = New Drawing.Point(358, 247)
        AInBtn61.Margin = New Padding(4, 6, 4, 6)
        AInBtn61.Name = "AInBtn61"
        AInBtn61.Size = New Drawing.Size(22, 20)
        AInBtn61.TabIndex = 222
        AInBtn61.UseVisualStyleBackColor = True
        ' 
        ' AInBtn62
        ' 
        AInBtn62.Location = New Drawing.Point(358, 276)
        AInBtn62.Margin = New Padding(4, 6, 4, 6)
        AInBtn62.Name = "AInBtn62"
        AInBtn62.Size = New Drawing.Size(22, 20)
        AInBtn62.TabIndex = 225
        AInBtn62.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx61
        ' 
        AInTxBx61.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx61.ForeColor = Drawing.Color.Black
        AInTxBx61.Location = New Drawing.Point(261, 247)
        AInTxBx61.Margin = New Padding(4, 0, 4, 0)
        AInTxBx61.Name = "AInTxBx61"
        AInTxBx61.Size = New Drawing.Size(92, 21)
        AInTxBx61.TabIndex = 220
        AInTxBx61.Text = "Slot 6 Input 1"
        AInTxBx61.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx61
        ' 
        AinCkBx61.AutoSize = True
        AinCkBx61.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx61.Location = New Drawing.Point(388, 246)
        AinCkBx61.Margin = New Padding(4, 6, 4, 6)
        AinCkBx61.Name = "AinCkBx61"
        AinCkBx61.Size = New Drawing.Size(53, 25)
        AinCkBx61.TabIndex = 221
        AinCkBx61.Text = "Off"
        AinCkBx61.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx63
        ' 
        AInTxBx63.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx63.ForeColor = Drawing.Color.Black
        AInTxBx63.Location = New Drawing.Point(261, 303)
        AInTxBx63.Margin = New Padding(4, 0, 4, 0)
        AInTxBx63.Name = "AInTxBx63"
        AInTxBx63.Size = New Drawing.Size(92, 21)
        AInTxBx63.TabIndex = 214
        AInTxBx63.Text = "Slot 6 Input 3"
        AInTxBx63.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx62
        ' 
        AInTxBx62.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx62.ForeColor = Drawing.Color.Black
        AInTxBx62.Location = New Drawing.Point(261, 276)
        AInTxBx62.Margin = New Padding(4, 0, 4, 0)
        AInTxBx62.Name = "AInTxBx62"
        AInTxBx62.Size = New Drawing.Size(92, 21)
        AInTxBx62.TabIndex = 223
        AInTxBx62.Text = "Slot 6 Input 2"
        AInTxBx62.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInBtn44
        ' 
        AInBtn44.Location = New Drawing.Point(358, 107)
        AInBtn44.Margin = New Padding(4, 6, 4, 6)
        AInBtn44.Name = "AInBtn44"
        AInBtn44.Size = New Drawing.Size(22, 20)
        AInBtn44.TabIndex = 195
        AInBtn44.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx44
        ' 
        AInTxBx44.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx44.ForeColor = Drawing.Color.Black
        AInTxBx44.Location = New Drawing.Point(261, 107)
        AInTxBx44.Margin = New Padding(4, 0, 4, 0)
        AInTxBx44.Name = "AInTxBx44"
        AInTxBx44.Size = New Drawing.Size(92, 21)
        AInTxBx44.TabIndex = 193
        AInTxBx44.Text = "Slot 4 Input 4"
        AInTxBx44.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx44
        ' 
        AinCkBx44.AutoSize = True
        AinCkBx44.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx44.Location = New Drawing.Point(388, 105)
        AinCkBx44.Margin = New Padding(4, 6, 4, 6)
        AinCkBx44.Name = "AinCkBx44"
        AinCkBx44.Size = New Drawing.Size(53, 25)
        AinCkBx44.TabIndex = 194
        AinCkBx44.Text = "Off"
        AinCkBx44.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx43
        ' 
        AinCkBx43.AutoSize = True
        AinCkBx43.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx43.Location = New Drawing.Point(388, 77)
        AinCkBx43.Margin = New Padding(4, 6, 4, 6)
        AinCkBx43.Name = "AinCkBx43"
        AinCkBx43.Size = New Drawing.Size(53, 25)
        AinCkBx43.TabIndex = 191
        AinCkBx43.Text = "Off"
        AinCkBx43.UseVisualStyleBackColor = True
        ' 
        ' AInBtn43
        ' 
        AInBtn43.Location = New Drawing.Point(358, 78)
        AInBtn43.Margin = New Padding(4, 6, 4, 6)
        AInBtn43.Name = "AInBtn43"
        AInBtn43.Size = New Drawing.Size(22, 20)
        AInBtn43.TabIndex = 192
        AInBtn43.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx42
        ' 
        AinCkBx42.AutoSize = True
        AinCkBx42.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx42.Location = New Drawing.Point(388, 48)
        AinCkBx42.Margin = New Padding(4, 6, 4, 6)
        AinCkBx42.Name = "AinCkBx42"
        AinCkBx42.Size = New Drawing.Size(53, 25)
        AinCkBx42.TabIndex = 200
        AinCkBx42.Text = "Off"
        AinCkBx42.UseVisualStyleBackColor = True
        ' 
        ' AInBtn41
        ' 
        AInBtn41.Location = New Drawing.Point(358, 23)
        AInBtn41.Margin = New Padding(4, 6, 4, 6)
        AInBtn41.Name = "AInBtn41"
        AInBtn41.Size = New Drawing.Size(22, 20)
        AInBtn41.TabIndex = 198
        AInBtn41.UseVisualStyleBackColor = True
        ' 
        ' AInBtn42
        ' 
        AInBtn42.Location = New Drawing.Point(358, 51)
        AInBtn42.Margin = New Padding(4, 6, 4, 6)
        AInBtn42.Name = "AInBtn42"
        AInBtn42.Size = New Drawing.Size(22, 20)
        AInBtn42.TabIndex = 201
        AInBtn42.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx41
        ' 
        AInTxBx41.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx41.ForeColor = Drawing.Color.Black
        AInTxBx41.Location = New Drawing.Point(261, 23)
        AInTxBx41.Margin = New Padding(4, 0, 4, 0)
        AInTxBx41.Name = "AInTxBx41"
        AInTxBx41.Size = New Drawing.Size(92, 21)
        AInTxBx41.TabIndex = 196
        AInTxBx41.Text = "Slot 4 Input 1"
        AInTxBx41.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx41
        ' 
        AinCkBx41.AutoSize = True
        AinCkBx41.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx41.Location = New Drawing.Point(388, 21)
        AinCkBx41.Margin = New Padding(4, 6, 4, 6)
        AinCkBx41.Name = "AinCkBx41"
        AinCkBx41.Size = New Drawing.Size(53, 25)
        AinCkBx41.TabIndex = 197
        AinCkBx41.Text = "Off"
        AinCkBx41.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx43
        ' 
        AInTxBx43.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx43.ForeColor = Drawing.Color.Black
        AInTxBx43.Location = New Drawing.Point(261, 78)
        AInTxBx43.Margin = New Padding(4, 0, 4, 0)
        AInTxBx43.Name = "AInTxBx43"
        AInTxBx43.Size = New Drawing.Size(92, 21)
        AInTxBx43.TabIndex = 190
        AInTxBx43.Text = "Slot 4 Input 3"
        AInTxBx43.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx42
        ' 
        AInTxBx42.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx42.ForeColor = Drawing.Color.Black
        AInTxBx42.Location = New Drawing.Point(261, 51)
        AInTxBx42.Margin = New Padding(4, 0, 4, 0)
        AInTxBx42.Name = "AInTxBx42"
        AInTxBx42.Size = New Drawing.Size(92, 21)
        AInTxBx42.TabIndex = 199
        AInTxBx42.Text = "Slot 4 Input 2"
        AInTxBx42.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInBtn24
        ' 
        AInBtn24.Location = New Drawing.Point(104, 222)
        AInBtn24.Margin = New Padding(4, 6, 4, 6)
        AInBtn24.Name = "AInBtn24"
        AInBtn24.Size = New Drawing.Size(22, 20)
        AInBtn24.TabIndex = 171
        AInBtn24.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx24
        ' 
        AInTxBx24.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx24.ForeColor = Drawing.Color.Black
        AInTxBx24.Location = New Drawing.Point(7, 222)
        AInTxBx24.Margin = New Padding(4, 0, 4, 0)
        AInTxBx24.Name = "AInTxBx24"
        AInTxBx24.Size = New Drawing.Size(92, 21)
        AInTxBx24.TabIndex = 169
        AInTxBx24.Text = "Slot 2 Input 4"
        AInTxBx24.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx24
        ' 
        AinCkBx24.AutoSize = True
        AinCkBx24.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx24.Location = New Drawing.Point(134, 219)
        AinCkBx24.Margin = New Padding(4, 6, 4, 6)
        AinCkBx24.Name = "AinCkBx24"
        AinCkBx24.Size = New Drawing.Size(53, 25)
        AinCkBx24.TabIndex = 170
        AinCkBx24.Text = "Off"
        AinCkBx24.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx23
        ' 
        AinCkBx23.AutoSize = True
        AinCkBx23.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx23.Location = New Drawing.Point(134, 192)
        AinCkBx23.Margin = New Padding(4, 6, 4, 6)
        AinCkBx23.Name = "AinCkBx23"
        AinCkBx23.Size = New Drawing.Size(53, 25)
        AinCkBx23.TabIndex = 167
        AinCkBx23.Text = "Off"
        AinCkBx23.UseVisualStyleBackColor = True
        ' 
        ' AInBtn23
        ' 
        AInBtn23.Location = New Drawing.Point(104, 193)
        AInBtn23.Margin = New Padding(4, 6, 4, 6)
        AInBtn23.Name = "AInBtn23"
        AInBtn23.Size = New Drawing.Size(22, 20)
        AInBtn23.TabIndex = 168
        AInBtn23.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx22
        ' 
        AinCkBx22.AutoSize = True
        AinCkBx22.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx22.Location = New Drawing.Point(134, 163)
        AinCkBx22.Margin = New Padding(4, 6, 4, 6)
        AinCkBx22.Name = "AinCkBx22"
        AinCkBx22.Size = New Drawing.Size(53, 25)
        AinCkBx22.TabIndex = 176
        AinCkBx22.Text = "Off"
        AinCkBx22.UseVisualStyleBackColor = True
        ' 
        ' AInBtn21
        ' 
        AInBtn21.Location = New Drawing.Point(104, 137)
        AInBtn21.Margin = New Padding(4, 6, 4, 6)
        AInBtn21.Name = "AInBtn21"
        AInBtn21.Size = New Drawing.Size(22, 20)
        AInBtn21.TabIndex = 174
        AInBtn21.UseVisualStyleBackColor = True
        ' 
        ' AInBtn22
        ' 
        AInBtn22.Location = New Drawing.Point(104, 165)
        AInBtn22.Margin = New Padding(4, 6, 4, 6)
        AInBtn22.Name = "AInBtn22"
        AInBtn22.Size = New Drawing.Size(22, 20)
        AInBtn22.TabIndex = 177
        AInBtn22.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx21
        ' 
        AInTxBx21.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx21.ForeColor = Drawing.Color.Black
        AInTxBx21.Location = New Drawing.Point(7, 137)
        AInTxBx21.Margin = New Padding(4, 0, 4, 0)
        AInTxBx21.Name = "AInTxBx21"
        AInTxBx21.Size = New Drawing.Size(92, 21)
        AInTxBx21.TabIndex = 172
        AInTxBx21.Text = "Slot 2 Input 1"
        AInTxBx21.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx21
        ' 
        AinCkBx21.AutoSize = True
        AinCkBx21.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx21.Location = New Drawing.Point(134, 135)
        AinCkBx21.Margin = New Padding(4, 6, 4, 6)
        AinCkBx21.Name = "AinCkBx21"
        AinCkBx21.Size = New Drawing.Size(53, 25)
        AinCkBx21.TabIndex = 173
        AinCkBx21.Text = "Off"
        AinCkBx21.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx23
        ' 
        AInTxBx23.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx23.ForeColor = Drawing.Color.Black
        AInTxBx23.Location = New Drawing.Point(7, 193)
        AInTxBx23.Margin = New Padding(4, 0, 4, 0)
        AInTxBx23.Name = "AInTxBx23"
        AInTxBx23.Size = New Drawing.Size(92, 21)
        AInTxBx23.TabIndex = 166
        AInTxBx23.Text = "Slot 2 Input 3"
        AInTxBx23.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx22
        ' 
        AInTxBx22.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx22.ForeColor = Drawing.Color.Black
        AInTxBx22.Location = New Drawing.Point(7, 165)
        AInTxBx22.Margin = New Padding(4, 0, 4, 0)
        AInTxBx22.Name = "AInTxBx22"
        AInTxBx22.Size = New Drawing.Size(92, 21)
        AInTxBx22.TabIndex = 175
        AInTxBx22.Text = "Slot 2 Input 2"
        AInTxBx22.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInBtn14
        ' 
        AInBtn14.Location = New Drawing.Point(104, 108)
        AInBtn14.Margin = New Padding(4, 6, 4, 6)
        AInBtn14.Name = "AInBtn14"
        AInBtn14.Size = New Drawing.Size(22, 20)
        AInBtn14.TabIndex = 159
        AInBtn14.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx14
        ' 
        AInTxBx14.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx14.ForeColor = Drawing.Color.Black
        AInTxBx14.Location = New Drawing.Point(7, 108)
        AInTxBx14.Margin = New Padding(4, 0, 4, 0)
        AInTxBx14.Name = "AInTxBx14"
        AInTxBx14.Size = New Drawing.Size(92, 21)
        AInTxBx14.TabIndex = 157
        AInTxBx14.Text = "Slot 1 Input 4"
        AInTxBx14.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx14
        ' 
        AinCkBx14.AutoSize = True
        AinCkBx14.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx14.Location = New Drawing.Point(134, 107)
        AinCkBx14.Margin = New Padding(4, 6, 4, 6)
        AinCkBx14.Name = "AinCkBx14"
        AinCkBx14.Size = New Drawing.Size(53, 25)
        AinCkBx14.TabIndex = 158
        AinCkBx14.Text = "Off"
        AinCkBx14.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx13
        ' 
        AinCkBx13.AutoSize = True
        AinCkBx13.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx13.Location = New Drawing.Point(134, 78)
        AinCkBx13.Margin = New Padding(4, 6, 4, 6)
        AinCkBx13.Name = "AinCkBx13"
        AinCkBx13.Size = New Drawing.Size(53, 25)
        AinCkBx13.TabIndex = 155
        AinCkBx13.Text = "Off"
        AinCkBx13.UseVisualStyleBackColor = True
        ' 
        ' AinBtn13
        ' 
        AinBtn13.Location = New Drawing.Point(104, 81)
        AinBtn13.Margin = New Padding(4, 6, 4, 6)
        AinBtn13.Name = "AinBtn13"
        AinBtn13.Size = New Drawing.Size(22, 20)
        AinBtn13.TabIndex = 156
        AinBtn13.UseVisualStyleBackColor = True
        ' 
        ' AinCkBx12
        ' 
        AinCkBx12.AutoSize = True
        AinCkBx12.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx12.Location = New Drawing.Point(134, 51)
        AinCkBx12.Margin = New Padding(4, 6, 4, 6)
        AinCkBx12.Name = "AinCkBx12"
        AinCkBx12.Size = New Drawing.Size(53, 25)
        AinCkBx12.TabIndex = 164
        AinCkBx12.Text = "Off"
        AinCkBx12.UseVisualStyleBackColor = True
        ' 
        ' AInBtn11
        ' 
        AInBtn11.Location = New Drawing.Point(104, 24)
        AInBtn11.Margin = New Padding(4, 6, 4, 6)
        AInBtn11.Name = "AInBtn11"
        AInBtn11.Size = New Drawing.Size(22, 20)
        AInBtn11.TabIndex = 162
        AInBtn11.UseVisualStyleBackColor = True
        ' 
        ' AinBtn12
        ' 
        AinBtn12.Location = New Drawing.Point(104, 53)
        AinBtn12.Margin = New Padding(4, 6, 4, 6)
        AinBtn12.Name = "AinBtn12"
        AinBtn12.Size = New Drawing.Size(22, 20)
        AinBtn12.TabIndex = 165
        AinBtn12.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx11
        ' 
        AInTxBx11.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx11.ForeColor = Drawing.Color.Black
        AInTxBx11.Location = New Drawing.Point(7, 24)
        AInTxBx11.Margin = New Padding(4, 0, 4, 0)
        AInTxBx11.Name = "AInTxBx11"
        AInTxBx11.Size = New Drawing.Size(92, 21)
        AInTxBx11.TabIndex = 160
        AInTxBx11.Text = "Slot 1 Input 1"
        AInTxBx11.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AinCkBx11
        ' 
        AinCkBx11.AutoSize = True
        AinCkBx11.Font = New Drawing.Font("Segoe UI Variable Display", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AinCkBx11.Location = New Drawing.Point(134, 23)
        AinCkBx11.Margin = New Padding(4, 6, 4, 6)
        AinCkBx11.Name = "AinCkBx11"
        AinCkBx11.Size = New Drawing.Size(53, 25)
        AinCkBx11.TabIndex = 161
        AinCkBx11.Text = "Off"
        AinCkBx11.UseVisualStyleBackColor = True
        ' 
        ' AInTxBx13
        ' 
        AInTxBx13.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx13.ForeColor = Drawing.Color.Black
        AInTxBx13.Location = New Drawing.Point(7, 81)
        AInTxBx13.Margin = New Padding(4, 0, 4, 0)
        AInTxBx13.Name = "AInTxBx13"
        AInTxBx13.Size = New Drawing.Size(92, 21)
        AInTxBx13.TabIndex = 154
        AInTxBx13.Text = "Slot 1 Input 3"
        AInTxBx13.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' AInTxBx12
        ' 
        AInTxBx12.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        AInTxBx12.ForeColor = Drawing.Color.Black
        AInTxBx12.Location = New Drawing.Point(7, 53)
        AInTxBx12.Margin = New Padding(4, 0, 4, 0)
        AInTxBx12.Name = "AInTxBx12"
        AInTxBx12.Size = New Drawing.Size(92, 21)
        AInTxBx12.TabIndex = 163
        AInTxBx12.Text = "Slot 1 Input 2"
        AInTxBx12.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' YAxisFont
        ' 
        YAxisFont.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        YAxisFont.Location = New Drawing.Point(548, 419)
        YAxisFont.Margin = New Padding(2)
        YAxisFont.Name = "YAxisFont"
        YAxisFont.Size = New Drawing.Size(55, 63)
        YAxisFont.TabIndex = 501
        YAxisFont.Text = "Y-Axis" & vbCrLf & "Font "
        YAxisFont.UseVisualStyleBackColor = True
        ' 
        ' XAxisFontBtn
        ' 
        XAxisFontBtn.Font = New Drawing.Font("Segoe UI Variable Display", 9F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        XAxisFontBtn.Location = New Drawing.Point(610, 419)
        XAxisFontBtn.Margin = New Padding(2)
        XAxisFontBtn.Name = "XAxisFontBtn"
        XAxisFontBtn.Size = New Drawing.Size(55, 63)
        XAxisFontBtn.TabIndex = 502
        XAxisFontBtn.Text = "X-Axis" & vbCrLf & "Font "
        XAxisFontBtn.UseVisualStyleBackColor = True
        ' 
        ' SetupMonitorGraph
        ' 
        AutoScaleDimensions = New Drawing.SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Drawing.Size(783, 644)
        Controls.Add(YAxisFont)
        Controls.Add(XAxisFontBtn)
        Controls.Add(Label1)
        Controls.Add(RightAxisNameTxBx)
        Controls.Add(RAxisGrpBx)
        Controls.Add(ReturnBtn)
        Controls.Add(GridLineLbl)
        Controls.Add(GridLineBtn)
        Controls.Add(BackColorLbl)
        Controls.Add(BackColorBtn)
        Controls.Add(Label5)
        Controls.Add(LeftAxisNameTxBx)
        Controls.Add(LAxisGrpBx)
        Controls.Add(CalcTimeLbl)
        Controls.Add(MaxTimeLbl)
        Controls.Add(SampleBtn)
        Controls.Add(UnitsCmboBx)
        Controls.Add(UnitsLbl)
        Controls.Add(SamRateValue)
        Controls.Add(GroupBox1)
        Font = New Drawing.Font("Segoe UI Variable Display", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Drawing.Icon)
        Margin = New Padding(2)
        Name = "SetupMonitorGraph"
        Text = "Setup Monitor Graph"
        RAxisGrpBx.ResumeLayout(False)
        RAxisGrpBx.PerformLayout()
        LAxisGrpBx.ResumeLayout(False)
        LAxisGrpBx.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
