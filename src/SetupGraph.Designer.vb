Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        InputLbl1 = New Label()
        PenChkBx1 = New CheckBox()
        AxisComboBox1 = New ComboBox()
        ColorDialog1 = New ColorDialog()
        PenColorBtn1 = New Button()
        ReturnBtn = New Button()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        PenColorBtn2 = New Button()
        AxisComboBox2 = New ComboBox()
        PenChkBx2 = New CheckBox()
        InputLbl2 = New Label()
        PenColorBtn3 = New Button()
        AxisComboBox3 = New ComboBox()
        PenChkBx3 = New CheckBox()
        InputLbl3 = New Label()
        PenColorBtn4 = New Button()
        AxisComboBox4 = New ComboBox()
        PenChkBx4 = New CheckBox()
        InputLbl4 = New Label()
        PenColorBtn5 = New Button()
        AxisComboBox5 = New ComboBox()
        PenChkBx5 = New CheckBox()
        InputLbl5 = New Label()
        PenColorBtn6 = New Button()
        AxisComboBox6 = New ComboBox()
        PenChkBx6 = New CheckBox()
        InputLbl6 = New Label()
        PenColorBtn9 = New Button()
        PenChkBx9 = New CheckBox()
        PID1Heat = New Label()
        PenColorBtn10 = New Button()
        PenChkBx10 = New CheckBox()
        PID1Cool = New Label()
        PenColorBtn11 = New Button()
        PenChkBx11 = New CheckBox()
        PID2Heat = New Label()
        PenColorBtn12 = New Button()
        PenChkBx12 = New CheckBox()
        PID2Cool = New Label()
        PenColorBtn13 = New Button()
        PenChkBx13 = New CheckBox()
        PID3Heat = New Label()
        PenColorBtn14 = New Button()
        PenChkBx14 = New CheckBox()
        PID3Cool = New Label()
        PenColorBtn15 = New Button()
        PenChkBx15 = New CheckBox()
        PID4Heat = New Label()
        PenColorBtn16 = New Button()
        PenChkBx16 = New CheckBox()
        PID4Cool = New Label()
        CurSPColorBtn1 = New Button()
        CurrentSPCkBx1 = New CheckBox()
        CurrentSp1 = New Label()
        PenColorBtn18 = New Button()
        PenChkBx18 = New CheckBox()
        Limit1Lbl = New Label()
        PenColorBtn19 = New Button()
        PenChkBx19 = New CheckBox()
        Limit2Lbl = New Label()
        LeftAxisNameTxBx = New TextBox()
        Label5 = New Label()
        Label6 = New Label()
        RightAxisNameTxBx = New TextBox()
        Label9 = New Label()
        LowBandChkBx = New CheckBox()
        HighBandChkBx = New CheckBox()
        ProfileSPGrpBx1 = New GroupBox()
        AxisCmboBx9 = New ComboBox()
        Label7 = New Label()
        Label8 = New Label()
        PenColorBtn20 = New Button()
        PenChkBx20 = New CheckBox()
        SPLabel1 = New Label()
        PenColorBtn21 = New Button()
        PenChkBx21 = New CheckBox()
        SPLabel2 = New Label()
        PenColorBtn22 = New Button()
        PenChkBx22 = New CheckBox()
        SPLabel3 = New Label()
        PenColorBtn23 = New Button()
        PenChkBx23 = New CheckBox()
        SPLabel4 = New Label()
        ProfileSPGrpBx2 = New GroupBox()
        AxisCmboBx10 = New ComboBox()
        Zone2Axis = New Label()
        Label10 = New Label()
        Label11 = New Label()
        LowBandChkBx2 = New CheckBox()
        HighBandChkBx2 = New CheckBox()
        CurSPColorBtn2 = New Button()
        CurrentSP2 = New Label()
        CurrentSPCkBx2 = New CheckBox()
        CurSPBtn1 = New Button()
        CurSPCkBx1 = New CheckBox()
        PIDCurSP1 = New Label()
        CurSPBtn2 = New Button()
        CurSPCkBx2 = New CheckBox()
        PIDCurSP2 = New Label()
        CurSPBtn3 = New Button()
        CurSPCkBx3 = New CheckBox()
        PIDCurSP3 = New Label()
        CurSPBtn4 = New Button()
        CurSPCkBx4 = New CheckBox()
        PIDCurSP4 = New Label()
        AxisGrpBx = New GroupBox()
        YAxisFont = New Button()
        XAxisFontBtn = New Button()
        RightScaleCkBx = New CheckBox()
        LeftScaleCkBx = New CheckBox()
        YRHminBtn = New Button()
        YminBtn = New Button()
        YRHmaxBtn = New Button()
        YmaxBtn = New Button()
        PIDGrpBx4 = New GroupBox()
        PIDGrpBx3 = New GroupBox()
        PIDGrpBx2 = New GroupBox()
        PIDGrpBx1 = New GroupBox()
        SensorGrpBx = New GroupBox()
        LimitGrpBx = New GroupBox()
        TrendRunCkBx = New CheckBox()
        SampleBtn = New Button()
        UnitsCmboBx = New ComboBox()
        UnitsLbl = New Label()
        SamRateValue = New Label()
        MaxTimeLbl = New Label()
        CalcTimeLbl = New Label()
        UnitLbl = New Label()
        ToolTip1 = New ToolTip(components)
        ToolTip2 = New ToolTip(components)
        BackColorBtn = New Button()
        BackColorLbl = New Label()
        GridLineLbl = New Label()
        GridLineBtn = New Button()
        AnalogGrpBx = New GroupBox()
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
        AInBtn54 = New Button()
        AInTxBx54 = New Label()
        AinCkBx54 = New CheckBox()
        AinCkBx53 = New CheckBox()
        AInBtn53 = New Button()
        AinCkBx52 = New CheckBox()
        AInBtn51 = New Button()
        AInBtn52 = New Button()
        AInTxBx51 = New Label()
        AinCkBx51 = New CheckBox()
        AInTxBx53 = New Label()
        AInTxBx52 = New Label()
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
        AInBtn34 = New Button()
        AInTxBx34 = New Label()
        AinCkBx34 = New CheckBox()
        AinCkBx33 = New CheckBox()
        AInBtn33 = New Button()
        AinCkBx32 = New CheckBox()
        AInBtn31 = New Button()
        AInBtn32 = New Button()
        AInTxBx31 = New Label()
        AinCkBx31 = New CheckBox()
        AInTxBx33 = New Label()
        AInTxBx32 = New Label()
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
        FontDialog1 = New FontDialog()
        FontDialog2 = New FontDialog()
        TrendModeBtn = New Button()
        InfoLabel = New Label()
        GroupBox1 = New GroupBox()
        VarBtn16 = New Button()
        VarBtn15 = New Button()
        VarBtn13 = New Button()
        VarBtn14 = New Button()
        VarBtn12 = New Button()
        VarBtn11 = New Button()
        VarBtn9 = New Button()
        VarBtn10 = New Button()
        VarBtn8 = New Button()
        VarBtn7 = New Button()
        VarBtn5 = New Button()
        VarBtn6 = New Button()
        VarBtn4 = New Button()
        VarBtn3 = New Button()
        VarBtn1 = New Button()
        VarBtn2 = New Button()
        VarCkBx16 = New CheckBox()
        VarCkBx15 = New CheckBox()
        VarCkBx14 = New CheckBox()
        VarCkBx13 = New CheckBox()
        VarCkBx12 = New CheckBox()
        VarCkBx11 = New CheckBox()
        VarCkBx10 = New CheckBox()
        VarCkBx9 = New CheckBox()
        VarCkBx8 = New CheckBox()
        VarCkBx7 = New CheckBox()
        VarCkBx6 = New CheckBox()
        VarCkBx5 = New CheckBox()
        VarCkBx4 = New CheckBox()
        VarCkBx3 = New CheckBox()
        VarCkBx2 = New CheckBox()
        VarCkBx1 = New CheckBox()
        ProfileSPGrpBx1.SuspendLayout()
        ProfileSPGrpBx2.SuspendLayout()
        AxisGrpBx.SuspendLayout()
        PIDGrpBx4.SuspendLayout()
        PIDGrpBx3.SuspendLayout()
        PIDGrpBx2.SuspendLayout()
        PIDGrpBx1.SuspendLayout()
        SensorGrpBx.SuspendLayout()
        LimitGrpBx.SuspendLayout()
        AnalogGrpBx.SuspendLayout()
        GroupBox1.SuspendLayout()
        SuspendLayout()
        ' 
        ' InputLbl1
        ' 
        InputLbl1.AutoEllipsis = True
        InputLbl1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl1.ForeColor = Color.Black
        InputLbl1.Location = New Point(3, 16)
        InputLbl1.Margin = New Padding(5, 0, 5, 0)
        InputLbl1.Name = "InputLbl1"
        InputLbl1.Size = New Size(149, 18)
        InputLbl1.TabIndex = 0
        InputLbl1.Text = "Input 1"
        InputLbl1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenChkBx1
        ' 
        PenChkBx1.AutoSize = True
        PenChkBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx1.Location = New Point(189, 9)
        PenChkBx1.Margin = New Padding(5)
        PenChkBx1.Name = "PenChkBx1"
        PenChkBx1.Size = New Size(53, 25)
        PenChkBx1.TabIndex = 1
        PenChkBx1.Text = "Off"
        PenChkBx1.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox1
        ' 
        AxisComboBox1.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox1.FormattingEnabled = True
        AxisComboBox1.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox1.Location = New Point(273, 54)
        AxisComboBox1.Margin = New Padding(5)
        AxisComboBox1.Name = "AxisComboBox1"
        AxisComboBox1.Size = New Size(80, 21)
        AxisComboBox1.TabIndex = 2
        ' 
        ' PenColorBtn1
        ' 
        PenColorBtn1.Location = New Point(154, 14)
        PenColorBtn1.Margin = New Padding(5)
        PenColorBtn1.Name = "PenColorBtn1"
        PenColorBtn1.Size = New Size(23, 17)
        PenColorBtn1.TabIndex = 3
        PenColorBtn1.UseVisualStyleBackColor = True
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.ForeColor = Color.Black
        ReturnBtn.Location = New Point(447, 608)
        ReturnBtn.Margin = New Padding(5)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 69)
        ReturnBtn.TabIndex = 4
        ReturnBtn.Text = "Save and Exit"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(67, 0)
        Label1.Margin = New Padding(5, 0, 5, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(51, 40)
        Label1.TabIndex = 5
        Label1.Text = "Pen" & vbCrLf & "Name"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(160, 0)
        Label2.Margin = New Padding(5, 0, 5, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(48, 40)
        Label2.TabIndex = 6
        Label2.Text = "Pen" & vbCrLf & "Color"
        Label2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.Location = New Point(287, 0)
        Label3.Margin = New Padding(5, 0, 5, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(53, 40)
        Label3.TabIndex = 7
        Label3.Text = "Select" & vbCrLf & "Y-Axis"
        Label3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.Location = New Point(207, 0)
        Label4.Margin = New Padding(5, 0, 5, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(55, 40)
        Label4.TabIndex = 8
        Label4.Text = "Pen" & vbCrLf & "Enable"
        Label4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn2
        ' 
        PenColorBtn2.Location = New Point(154, 33)
        PenColorBtn2.Margin = New Padding(5)
        PenColorBtn2.Name = "PenColorBtn2"
        PenColorBtn2.Size = New Size(23, 17)
        PenColorBtn2.TabIndex = 12
        PenColorBtn2.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox2
        ' 
        AxisComboBox2.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox2.FormattingEnabled = True
        AxisComboBox2.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox2.Location = New Point(273, 73)
        AxisComboBox2.Margin = New Padding(5)
        AxisComboBox2.Name = "AxisComboBox2"
        AxisComboBox2.Size = New Size(80, 21)
        AxisComboBox2.TabIndex = 11
        ' 
        ' PenChkBx2
        ' 
        PenChkBx2.AutoSize = True
        PenChkBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx2.Location = New Point(189, 31)
        PenChkBx2.Margin = New Padding(5)
        PenChkBx2.Name = "PenChkBx2"
        PenChkBx2.Size = New Size(53, 25)
        PenChkBx2.TabIndex = 10
        PenChkBx2.Text = "Off"
        PenChkBx2.UseVisualStyleBackColor = True
        ' 
        ' InputLbl2
        ' 
        InputLbl2.AutoEllipsis = True
        InputLbl2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl2.ForeColor = Color.Black
        InputLbl2.Location = New Point(3, 35)
        InputLbl2.Margin = New Padding(5, 0, 5, 0)
        InputLbl2.Name = "InputLbl2"
        InputLbl2.Size = New Size(149, 18)
        InputLbl2.TabIndex = 9
        InputLbl2.Text = "Input 2"
        InputLbl2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn3
        ' 
        PenColorBtn3.Location = New Point(154, 54)
        PenColorBtn3.Margin = New Padding(5)
        PenColorBtn3.Name = "PenColorBtn3"
        PenColorBtn3.Size = New Size(23, 17)
        PenColorBtn3.TabIndex = 16
        PenColorBtn3.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox3
        ' 
        AxisComboBox3.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox3.FormattingEnabled = True
        AxisComboBox3.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox3.Location = New Point(273, 92)
        AxisComboBox3.Margin = New Padding(5)
        AxisComboBox3.Name = "AxisComboBox3"
        AxisComboBox3.Size = New Size(80, 21)
        AxisComboBox3.TabIndex = 15
        ' 
        ' PenChkBx3
        ' 
        PenChkBx3.AutoSize = True
        PenChkBx3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx3.Location = New Point(189, 51)
        PenChkBx3.Margin = New Padding(5)
        PenChkBx3.Name = "PenChkBx3"
        PenChkBx3.Size = New Size(53, 25)
        PenChkBx3.TabIndex = 14
        PenChkBx3.Text = "Off"
        PenChkBx3.UseVisualStyleBackColor = True
        ' 
        ' InputLbl3
        ' 
        InputLbl3.AutoEllipsis = True
        InputLbl3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl3.ForeColor = Color.Black
        InputLbl3.Location = New Point(3, 54)
        InputLbl3.Margin = New Padding(5, 0, 5, 0)
        InputLbl3.Name = "InputLbl3"
        InputLbl3.Size = New Size(149, 18)
        InputLbl3.TabIndex = 13
        InputLbl3.Text = "Input 3"
        InputLbl3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn4
        ' 
        PenColorBtn4.Location = New Point(154, 73)
        PenColorBtn4.Margin = New Padding(5)
        PenColorBtn4.Name = "PenColorBtn4"
        PenColorBtn4.Size = New Size(23, 17)
        PenColorBtn4.TabIndex = 20
        PenColorBtn4.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox4
        ' 
        AxisComboBox4.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox4.FormattingEnabled = True
        AxisComboBox4.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox4.Location = New Point(273, 111)
        AxisComboBox4.Margin = New Padding(5)
        AxisComboBox4.Name = "AxisComboBox4"
        AxisComboBox4.Size = New Size(80, 21)
        AxisComboBox4.TabIndex = 19
        ' 
        ' PenChkBx4
        ' 
        PenChkBx4.AutoSize = True
        PenChkBx4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx4.Location = New Point(189, 71)
        PenChkBx4.Margin = New Padding(5)
        PenChkBx4.Name = "PenChkBx4"
        PenChkBx4.Size = New Size(53, 25)
        PenChkBx4.TabIndex = 18
        PenChkBx4.Text = "Off"
        PenChkBx4.UseVisualStyleBackColor = True
        ' 
        ' InputLbl4
        ' 
        InputLbl4.AutoEllipsis = True
        InputLbl4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl4.ForeColor = Color.Black
        InputLbl4.Location = New Point(3, 74)
        InputLbl4.Margin = New Padding(5, 0, 5, 0)
        InputLbl4.Name = "InputLbl4"
        InputLbl4.Size = New Size(149, 18)
        InputLbl4.TabIndex = 17
        InputLbl4.Text = "Input 4"
        InputLbl4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn5
        ' 
        PenColorBtn5.Location = New Point(154, 94)
        PenColorBtn5.Margin = New Padding(5)
        PenColorBtn5.Name = "PenColorBtn5"
        PenColorBtn5.Size = New Size(23, 17)
        PenColorBtn5.TabIndex = 24
        PenColorBtn5.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox5
        ' 
        AxisComboBox5.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox5.FormattingEnabled = True
        AxisComboBox5.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox5.Location = New Point(273, 131)
        AxisComboBox5.Margin = New Padding(5)
        AxisComboBox5.Name = "AxisComboBox5"
        AxisComboBox5.Size = New Size(80, 21)
        AxisComboBox5.TabIndex = 23
        ' 
        ' PenChkBx5
        ' 
        PenChkBx5.AutoSize = True
        PenChkBx5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx5.Location = New Point(189, 92)
        PenChkBx5.Margin = New Padding(5)
        PenChkBx5.Name = "PenChkBx5"
        PenChkBx5.Size = New Size(53, 25)
        PenChkBx5.TabIndex = 22
        PenChkBx5.Text = "Off"
        PenChkBx5.UseVisualStyleBackColor = True
        ' 
        ' InputLbl5
        ' 
        InputLbl5.AutoEllipsis = True
        InputLbl5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl5.ForeColor = Color.Black
        InputLbl5.Location = New Point(3, 93)
        InputLbl5.Margin = New Padding(5, 0, 5, 0)
        InputLbl5.Name = "InputLbl5"
        InputLbl5.Size = New Size(149, 18)
        InputLbl5.TabIndex = 21
        InputLbl5.Text = "Input 5"
        InputLbl5.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn6
        ' 
        PenColorBtn6.Location = New Point(154, 113)
        PenColorBtn6.Margin = New Padding(5)
        PenColorBtn6.Name = "PenColorBtn6"
        PenColorBtn6.Size = New Size(23, 17)
        PenColorBtn6.TabIndex = 28
        PenColorBtn6.UseVisualStyleBackColor = True
        ' 
        ' AxisComboBox6
        ' 
        AxisComboBox6.Font = New Font("Microsoft Sans Serif", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AxisComboBox6.FormattingEnabled = True
        AxisComboBox6.Items.AddRange(New Object() {"Left", "Right"})
        AxisComboBox6.Location = New Point(273, 150)
        AxisComboBox6.Margin = New Padding(5)
        AxisComboBox6.Name = "AxisComboBox6"
        AxisComboBox6.Size = New Size(80, 21)
        AxisComboBox6.TabIndex = 27
        ' 
        ' PenChkBx6
        ' 
        PenChkBx6.AutoSize = True
        PenChkBx6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx6.Location = New Point(189, 112)
        PenChkBx6.Margin = New Padding(5)
        PenChkBx6.Name = "PenChkBx6"
        PenChkBx6.Size = New Size(53, 25)
        PenChkBx6.TabIndex = 26
        PenChkBx6.Text = "Off"
        PenChkBx6.UseVisualStyleBackColor = True
        ' 
        ' InputLbl6
        ' 
        InputLbl6.AutoEllipsis = True
        InputLbl6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputLbl6.ForeColor = Color.Black
        InputLbl6.Location = New Point(5, 112)
        InputLbl6.Margin = New Padding(5, 0, 5, 0)
        InputLbl6.Name = "InputLbl6"
        InputLbl6.Size = New Size(149, 18)
        InputLbl6.TabIndex = 25
        InputLbl6.Text = "Input 6"
        InputLbl6.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn9
        ' 
        PenColorBtn9.Location = New Point(154, 57)
        PenColorBtn9.Margin = New Padding(5)
        PenColorBtn9.Name = "PenColorBtn9"
        PenColorBtn9.Size = New Size(23, 17)
        PenColorBtn9.TabIndex = 40
        PenColorBtn9.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx9
        ' 
        PenChkBx9.AutoSize = True
        PenChkBx9.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx9.Location = New Point(188, 55)
        PenChkBx9.Margin = New Padding(5)
        PenChkBx9.Name = "PenChkBx9"
        PenChkBx9.Size = New Size(53, 25)
        PenChkBx9.TabIndex = 38
        PenChkBx9.Text = "Off"
        PenChkBx9.UseVisualStyleBackColor = True
        ' 
        ' PID1Heat
        ' 
        PID1Heat.AutoEllipsis = True
        PID1Heat.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID1Heat.ForeColor = Color.Black
        PID1Heat.Location = New Point(6, 57)
        PID1Heat.Margin = New Padding(5, 0, 5, 0)
        PID1Heat.Name = "PID1Heat"
        PID1Heat.Size = New Size(149, 18)
        PID1Heat.TabIndex = 37
        PID1Heat.Text = "Part Temp Heat PWR"
        PID1Heat.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn10
        ' 
        PenColorBtn10.Location = New Point(154, 78)
        PenColorBtn10.Margin = New Padding(5)
        PenColorBtn10.Name = "PenColorBtn10"
        PenColorBtn10.Size = New Size(23, 17)
        PenColorBtn10.TabIndex = 44
        PenColorBtn10.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx10
        ' 
        PenChkBx10.AutoSize = True
        PenChkBx10.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx10.Location = New Point(188, 76)
        PenChkBx10.Margin = New Padding(5)
        PenChkBx10.Name = "PenChkBx10"
        PenChkBx10.Size = New Size(53, 25)
        PenChkBx10.TabIndex = 42
        PenChkBx10.Text = "Off"
        PenChkBx10.UseVisualStyleBackColor = True
        ' 
        ' PID1Cool
        ' 
        PID1Cool.AutoEllipsis = True
        PID1Cool.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID1Cool.ForeColor = Color.Black
        PID1Cool.Location = New Point(6, 78)
        PID1Cool.Margin = New Padding(5, 0, 5, 0)
        PID1Cool.Name = "PID1Cool"
        PID1Cool.Size = New Size(149, 18)
        PID1Cool.TabIndex = 41
        PID1Cool.Text = "PID 1 Cool PWR"
        PID1Cool.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn11
        ' 
        PenColorBtn11.Location = New Point(154, 57)
        PenColorBtn11.Margin = New Padding(5)
        PenColorBtn11.Name = "PenColorBtn11"
        PenColorBtn11.Size = New Size(23, 17)
        PenColorBtn11.TabIndex = 48
        PenColorBtn11.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx11
        ' 
        PenChkBx11.AutoSize = True
        PenChkBx11.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx11.Location = New Point(188, 55)
        PenChkBx11.Margin = New Padding(5)
        PenChkBx11.Name = "PenChkBx11"
        PenChkBx11.Size = New Size(53, 25)
        PenChkBx11.TabIndex = 46
        PenChkBx11.Text = "Off"
        PenChkBx11.UseVisualStyleBackColor = True
        ' 
        ' PID2Heat
        ' 
        PID2Heat.AutoEllipsis = True
        PID2Heat.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID2Heat.ForeColor = Color.Black
        PID2Heat.Location = New Point(6, 57)
        PID2Heat.Margin = New Padding(5, 0, 5, 0)
        PID2Heat.Name = "PID2Heat"
        PID2Heat.Size = New Size(149, 18)
        PID2Heat.TabIndex = 45
        PID2Heat.Text = "PID 2 Heat PWR"
        PID2Heat.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn12
        ' 
        PenColorBtn12.Location = New Point(154, 78)
        PenColorBtn12.Margin = New Padding(5)
        PenColorBtn12.Name = "PenColorBtn12"
        PenColorBtn12.Size = New Size(23, 17)
        PenColorBtn12.TabIndex = 52
        PenColorBtn12.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx12
        ' 
        PenChkBx12.AutoSize = True
        PenChkBx12.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx12.Location = New Point(188, 76)
        PenChkBx12.Margin = New Padding(5)
        PenChkBx12.Name = "PenChkBx12"
        PenChkBx12.Size = New Size(53, 25)
        PenChkBx12.TabIndex = 50
        PenChkBx12.Text = "Off"
        PenChkBx12.UseVisualStyleBackColor = True
        ' 
        ' PID2Cool
        ' 
        PID2Cool.AutoEllipsis = True
        PID2Cool.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID2Cool.ForeColor = Color.Black
        PID2Cool.Location = New Point(6, 78)
        PID2Cool.Margin = New Padding(5, 0, 5, 0)
        PID2Cool.Name = "PID2Cool"
        PID2Cool.Size = New Size(149, 18)
        PID2Cool.TabIndex = 49
        PID2Cool.Text = "PID 2 Cool PWR"
        PID2Cool.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn13
        ' 
        PenColorBtn13.Location = New Point(154, 57)
        PenColorBtn13.Margin = New Padding(5)
        PenColorBtn13.Name = "PenColorBtn13"
        PenColorBtn13.Size = New Size(23, 17)
        PenColorBtn13.TabIndex = 56
        PenColorBtn13.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx13
        ' 
        PenChkBx13.AutoSize = True
        PenChkBx13.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx13.Location = New Point(188, 55)
        PenChkBx13.Margin = New Padding(5)
        PenChkBx13.Name = "PenChkBx13"
        PenChkBx13.Size = New Size(53, 25)
        PenChkBx13.TabIndex = 54
        PenChkBx13.Text = "Off"
        PenChkBx13.UseVisualStyleBackColor = True
        ' 
        ' PID3Heat
        ' 
        PID3Heat.AutoEllipsis = True
        PID3Heat.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID3Heat.ForeColor = Color.Black
        PID3Heat.Location = New Point(4, 57)
        PID3Heat.Margin = New Padding(5, 0, 5, 0)
        PID3Heat.Name = "PID3Heat"
        PID3Heat.Size = New Size(149, 18)
        PID3Heat.TabIndex = 53
        PID3Heat.Text = "PID 3 Heat PWR"
        PID3Heat.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn14
        ' 
        PenColorBtn14.Location = New Point(154, 78)
        PenColorBtn14.Margin = New Padding(5)
        PenColorBtn14.Name = "PenColorBtn14"
        PenColorBtn14.Size = New Size(23, 17)
        PenColorBtn14.TabIndex = 60
        PenColorBtn14.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx14
        ' 
        PenChkBx14.AutoSize = True
        PenChkBx14.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx14.Location = New Point(188, 76)
        PenChkBx14.Margin = New Padding(5)
        PenChkBx14.Name = "PenChkBx14"
        PenChkBx14.Size = New Size(53, 25)
        PenChkBx14.TabIndex = 58
        PenChkBx14.Text = "Off"
        PenChkBx14.UseVisualStyleBackColor = True
        ' 
        ' PID3Cool
        ' 
        PID3Cool.AutoEllipsis = True
        PID3Cool.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID3Cool.ForeColor = Color.Black
        PID3Cool.Location = New Point(4, 78)
        PID3Cool.Margin = New Padding(5, 0, 5, 0)
        PID3Cool.Name = "PID3Cool"
        PID3Cool.Size = New Size(149, 18)
        PID3Cool.TabIndex = 57
        PID3Cool.Text = "PID 3 Cool PWR"
        PID3Cool.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn15
        ' 
        PenColorBtn15.Location = New Point(154, 57)
        PenColorBtn15.Margin = New Padding(5)
        PenColorBtn15.Name = "PenColorBtn15"
        PenColorBtn15.Size = New Size(23, 17)
        PenColorBtn15.TabIndex = 64
        PenColorBtn15.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx15
        ' 
        PenChkBx15.AutoSize = True
        PenChkBx15.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx15.Location = New Point(188, 55)
        PenChkBx15.Margin = New Padding(5)
        PenChkBx15.Name = "PenChkBx15"
        PenChkBx15.Size = New Size(53, 25)
        PenChkBx15.TabIndex = 62
        PenChkBx15.Text = "Off"
        PenChkBx15.UseVisualStyleBackColor = True
        ' 
        ' PID4Heat
        ' 
        PID4Heat.AutoEllipsis = True
        PID4Heat.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID4Heat.ForeColor = Color.Black
        PID4Heat.Location = New Point(6, 57)
        PID4Heat.Margin = New Padding(5, 0, 5, 0)
        PID4Heat.Name = "PID4Heat"
        PID4Heat.Size = New Size(149, 18)
        PID4Heat.TabIndex = 61
        PID4Heat.Text = "PID 4 Heat PWR"
        PID4Heat.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' PenColorBtn16
        ' 
        PenColorBtn16.Location = New Point(154, 78)
        PenColorBtn16.Margin = New Padding(5)
        PenColorBtn16.Name = "PenColorBtn16"
        PenColorBtn16.Size = New Size(23, 17)
        PenColorBtn16.TabIndex = 68
        PenColorBtn16.UseVisualStyleBackColor = True
        ' 
        ' PenChkBx16
        ' 
        PenChkBx16.AutoSize = True
        PenChkBx16.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PenChkBx16.Location = New Point(188, 76)
        PenChkBx16.Margin = New Padding(5)
        PenChkBx16.Name = "PenChkBx16"
        PenChkBx16.Size = New Size(53, 25)
        PenChkBx16.TabIndex = 66
        PenChkBx16.Text = "Off"
        PenChkBx16.UseVisualStyleBackColor = True
        ' 
        ' PID4Cool
        ' 
        PID4Cool.AutoEllipsis = True
        PID4Cool.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PID4Cool.ForeColor = Color.Black
        PID4Cool.Location = New Point(6, 78)
        PID4Cool.Margin = New Padding(5, 0, 5, 0)
        PID4Cool.Name = "PID4Cool"
        PID4Cool.Size = New Size(149, 18)
        PID4Cool.TabIndex = 65
        PID4Cool.Text = "PID 4 Cool PWR"
        PID4Cool.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' CurSPColorBtn1
        ' 
        CurSPColorBtn1.BackColor = Color.Orange
        CurSPColorBtn1.Location = New Point(118, 25)
        CurSPColorBtn1.Margin = New Padding(5)
        CurSPColorBtn1.Name = "CurSPColorBtn1"
        CurSPColorBtn1.Size = New Size(23, 17)
        CurSPColorBtn1.TabIndex = 72
        CurSPColorBtn1.UseVisualStyleBackColor = False
        ' 
        ' CurrentSPCkBx1
        ' 
        CurrentSPCkBx1.AutoSize = True
        CurrentSPCkBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSPCkBx1.Location = New Point(151, 23)
        CurrentSPCkBx1.Margin = New Padding(5)
        CurrentSPCkBx1.Name = "CurrentSPCkBx1"
        CurrentSPCkBx1.Size = New Size(53, 25)
        CurrentSPCkBx1.TabIndex = 70
        CurrentSPCkBx1.Text = "Off"
        CurrentSPCkBx1.UseVisualStyleBackColor = True
        ' 
        ' CurrentSp1
        ' 
        CurrentSp1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CurrentSp1.ForeColor = Color.Black
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
    End Sub

End Class
