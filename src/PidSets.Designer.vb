Partial Class PidSets
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PidSets))
        PB1ALbl = New Label()
        PIDSet1GrpBx = New GroupBox()
        His1BUnitLbl = New Label()
        DB1BUnitLbl = New Label()
        Der1BUnitLbl = New Label()
        Int1BUnitLbl = New Label()
        PB1BUnitLbl = New Label()
        His1AUnitLbl = New Label()
        DB1AUnitLbl = New Label()
        Der1AUnitLbl = New Label()
        Int1AUnitLbl = New Label()
        PB1AUnitLbl = New Label()
        His1BTxBx = New TextBox()
        Label6 = New Label()
        DB1BTxBx = New TextBox()
        Label7 = New Label()
        Der1BTxBx = New TextBox()
        Der1BLbl = New Label()
        Int1BTxBx = New TextBox()
        Int1BLbl = New Label()
        PB1BTxBx = New TextBox()
        PB1BLbl = New Label()
        His1ATxBx = New TextBox()
        Label5 = New Label()
        DB1ATxBx = New TextBox()
        Label4 = New Label()
        Der1ATxBx = New TextBox()
        Der1ALbl = New Label()
        Int1ATxBx = New TextBox()
        Int1ALbl = New Label()
        PidSetLbl1 = New Label()
        PidSetCmBx1 = New ComboBox()
        PB1ATxBx = New TextBox()
        PIDSet2GrpBx = New GroupBox()
        His2BUnitLbl = New Label()
        DB2BUnitLbl = New Label()
        Der2BUnitLbl = New Label()
        Int2BUnitLbl = New Label()
        PB2BUnitLbl = New Label()
        His2AUnitLbl = New Label()
        DB2AUnitLbl = New Label()
        Der2AUnitLbl = New Label()
        Int2AUnitLbl = New Label()
        PB2AUnitLbl = New Label()
        His2BTxBx = New TextBox()
        His2BLbl = New Label()
        DB2BTxBx = New TextBox()
        DB2BLbl = New Label()
        Der2BTxBx = New TextBox()
        Der2BLbl = New Label()
        Int2BTxBx = New TextBox()
        Int2BLbl = New Label()
        PB2BTxBx = New TextBox()
        PB2BLbl = New Label()
        His2ATxBx = New TextBox()
        His2ALbl = New Label()
        DB2ATxBx = New TextBox()
        DB2ALbl = New Label()
        Der2ATxBx = New TextBox()
        Der2ALbl = New Label()
        Int2ATxBx = New TextBox()
        Int2ALbl = New Label()
        PidSetLbl2 = New Label()
        PidSetCmBx2 = New ComboBox()
        PB2ATxBx = New TextBox()
        PB2ALbl = New Label()
        CascadeGrpBx = New GroupBox()
        His3BUnitLbl = New Label()
        DB3BUnitLbl = New Label()
        Der3BUnitLbl = New Label()
        Int3BUnitLbl = New Label()
        PB3BUnitLbl = New Label()
        His3AUnitLbl = New Label()
        DB3AUnitLbl = New Label()
        Der3AUnitLbl = New Label()
        Int3AUnitLbl = New Label()
        PB3AUnitLbl = New Label()
        His3BTxBx = New TextBox()
        CasHisBLbl = New Label()
        DB3BTxBx = New TextBox()
        CasDBBLbl = New Label()
        Der3BTxBx = New TextBox()
        CasDerBLbl = New Label()
        Int3BTxBx = New TextBox()
        CasIntBLbl = New Label()
        PB3BTxBx = New TextBox()
        CasPBBLbl = New Label()
        His3ATxBx = New TextBox()
        CasHisALbl = New Label()
        DB3ATxBx = New TextBox()
        CasDBALbl = New Label()
        Der3ATxBx = New TextBox()
        CasDerALbl = New Label()
        Int3ATxBx = New TextBox()
        CasIntALbl = New Label()
        CascadeLbl = New Label()
        PidSetCmBx3 = New ComboBox()
        PB3ATxBx = New TextBox()
        CasPBALbl = New Label()
        ReturnBtn = New Button()
        WELVIMEXCrossGrpBx = New GroupBox()
        Label42 = New Label()
        Label41 = New Label()
        Label40 = New Label()
        Label39 = New Label()
        CrossOvrTypeCmBx = New ComboBox()
        Crossover4TxBx = New TextBox()
        Crossover3TxBx = New TextBox()
        Crossover2TxBx = New TextBox()
        Crossover1TxBx = New TextBox()
        Label9 = New Label()
        Label8 = New Label()
        Label3 = New Label()
        Label2 = New Label()
        Label1 = New Label()
        PidSetActiveLbl = New Label()
        ZoneCmBx = New ComboBox()
        ZoneLbl = New Label()
        F4TPIDSetGrpBx = New GroupBox()
        CPB1UnitLbl = New Label()
        CPB1TxBx = New TextBox()
        Label27 = New Label()
        Label18 = New Label()
        Label19 = New Label()
        HPB1UnitLbl = New Label()
        Int1TxBx = New TextBox()
        Der1TxBx = New TextBox()
        Label29 = New Label()
        Label30 = New Label()
        Label31 = New Label()
        PIDCmBx1T = New ComboBox()
        HPB1TxBx = New TextBox()
        Label32 = New Label()
        CasInnerGrpBx = New GroupBox()
        CPB2UnitLbl = New Label()
        CPB2TxBx = New TextBox()
        Label13 = New Label()
        Label14 = New Label()
        Label15 = New Label()
        HPB2UnitLbl = New Label()
        Int2TxBx = New TextBox()
        Der2TxBx = New TextBox()
        Label17 = New Label()
        Label20 = New Label()
        Label22 = New Label()
        PIDCmBx2T = New ComboBox()
        HPB2TxBx = New TextBox()
        Label23 = New Label()
        CasOuterGrpBx = New GroupBox()
        CPB3UnitLbl = New Label()
        CPB3TxBx = New TextBox()
        Label25 = New Label()
        Label26 = New Label()
        Label28 = New Label()
        HPB3UnitLbl = New Label()
        Int3TxBx = New TextBox()
        Der3TxBx = New TextBox()
        Label35 = New Label()
        Label36 = New Label()
        Label37 = New Label()
        PIDCmBx3T = New ComboBox()
        HPB3TxBx = New TextBox()
        Label38 = New Label()
        PIDActiveLbl = New Label()
        PIDSet1GrpBx.SuspendLayout()
        PIDSet2GrpBx.SuspendLayout()
        CascadeGrpBx.SuspendLayout()
        WELVIMEXCrossGrpBx.SuspendLayout()
        F4TPIDSetGrpBx.SuspendLayout()
        CasInnerGrpBx.SuspendLayout()
        CasOuterGrpBx.SuspendLayout()
        SuspendLayout()
        ' 
        ' PB1ALbl
        ' 
        PB1ALbl.AutoSize = True
        PB1ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1ALbl.Location = New Point(4, 53)
        PB1ALbl.Margin = New Padding(2, 0, 2, 0)
        PB1ALbl.Name = "PB1ALbl"
        PB1ALbl.Size = New Size(114, 15)
        PB1ALbl.TabIndex = 0
        PB1ALbl.Text = "Proportional Band A"
        ' 
        ' PIDSet1GrpBx
        ' 
        PIDSet1GrpBx.Controls.Add(His1BUnitLbl)
        PIDSet1GrpBx.Controls.Add(DB1BUnitLbl)
        PIDSet1GrpBx.Controls.Add(Der1BUnitLbl)
        PIDSet1GrpBx.Controls.Add(Int1BUnitLbl)
        PIDSet1GrpBx.Controls.Add(PB1BUnitLbl)
        PIDSet1GrpBx.Controls.Add(His1AUnitLbl)
        PIDSet1GrpBx.Controls.Add(DB1AUnitLbl)
        PIDSet1GrpBx.Controls.Add(Der1AUnitLbl)
        PIDSet1GrpBx.Controls.Add(Int1AUnitLbl)
        PIDSet1GrpBx.Controls.Add(PB1AUnitLbl)
        PIDSet1GrpBx.Controls.Add(His1BTxBx)
        PIDSet1GrpBx.Controls.Add(Label6)
        PIDSet1GrpBx.Controls.Add(DB1BTxBx)
        PIDSet1GrpBx.Controls.Add(Label7)
        PIDSet1GrpBx.Controls.Add(Der1BTxBx)
        PIDSet1GrpBx.Controls.Add(Der1BLbl)
        PIDSet1GrpBx.Controls.Add(Int1BTxBx)
        PIDSet1GrpBx.Controls.Add(Int1BLbl)
        PIDSet1GrpBx.Controls.Add(PB1BTxBx)
        PIDSet1GrpBx.Controls.Add(PB1BLbl)
        PIDSet1GrpBx.Controls.Add(His1ATxBx)
        PIDSet1GrpBx.Controls.Add(Label5)
        PIDSet1GrpBx.Controls.Add(DB1ATxBx)
        PIDSet1GrpBx.Controls.Add(Label4)
        PIDSet1GrpBx.Controls.Add(Der1ATxBx)
        PIDSet1GrpBx.Controls.Add(Der1ALbl)
        PIDSet1GrpBx.Controls.Add(Int1ATxBx)
        PIDSet1GrpBx.Controls.Add(Int1ALbl)
        PIDSet1GrpBx.Controls.Add(PidSetLbl1)
        PIDSet1GrpBx.Controls.Add(PidSetCmBx1)
        PIDSet1GrpBx.Controls.Add(PB1ATxBx)
        PIDSet1GrpBx.Controls.Add(PB1ALbl)
        PIDSet1GrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDSet1GrpBx.Location = New Point(9, 43)
        PIDSet1GrpBx.Margin = New Padding(2)
        PIDSet1GrpBx.Name = "PIDSet1GrpBx"
        PIDSet1GrpBx.Padding = New Padding(2)
        PIDSet1GrpBx.Size = New Size(404, 212)
        PIDSet1GrpBx.TabIndex = 1
        PIDSet1GrpBx.TabStop = False
        PIDSet1GrpBx.Text = "PID Set Channel 1"
        ' 
        ' His1BUnitLbl
        ' 
        His1BUnitLbl.AutoSize = True
        His1BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His1BUnitLbl.Location = New Point(355, 178)
        His1BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His1BUnitLbl.Name = "His1BUnitLbl"
        His1BUnitLbl.Size = New Size(13, 15)
        His1BUnitLbl.TabIndex = 31
        His1BUnitLbl.Text = "F"
        ' 
        ' DB1BUnitLbl
        ' 
        DB1BUnitLbl.AutoSize = True
        DB1BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB1BUnitLbl.Location = New Point(355, 144)
        DB1BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB1BUnitLbl.Name = "DB1BUnitLbl"
        DB1BUnitLbl.Size = New Size(13, 15)
        DB1BUnitLbl.TabIndex = 30
        DB1BUnitLbl.Text = "F"
        ' 
        ' Der1BUnitLbl
        ' 
        Der1BUnitLbl.AutoSize = True
        Der1BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1BUnitLbl.Location = New Point(355, 117)
        Der1BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der1BUnitLbl.Name = "Der1BUnitLbl"
        Der1BUnitLbl.Size = New Size(27, 15)
        Der1BUnitLbl.TabIndex = 29
        Der1BUnitLbl.Text = "min"
        ' 
        ' Int1BUnitLbl
        ' 
        Int1BUnitLbl.AutoSize = True
        Int1BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1BUnitLbl.Location = New Point(355, 85)
        Int1BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int1BUnitLbl.Name = "Int1BUnitLbl"
        Int1BUnitLbl.Size = New Size(32, 15)
        Int1BUnitLbl.TabIndex = 28
        Int1BUnitLbl.Text = "/min"
        ' 
        ' PB1BUnitLbl
        ' 
        PB1BUnitLbl.AutoSize = True
        PB1BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1BUnitLbl.Location = New Point(355, 53)
        PB1BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB1BUnitLbl.Name = "PB1BUnitLbl"
        PB1BUnitLbl.Size = New Size(13, 15)
        PB1BUnitLbl.TabIndex = 27
        PB1BUnitLbl.Text = "F"
        ' 
        ' His1AUnitLbl
        ' 
        His1AUnitLbl.AutoSize = True
        His1AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His1AUnitLbl.Location = New Point(164, 177)
        His1AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His1AUnitLbl.Name = "His1AUnitLbl"
        His1AUnitLbl.Size = New Size(13, 15)
        His1AUnitLbl.TabIndex = 26
        His1AUnitLbl.Text = "F"
        ' 
        ' DB1AUnitLbl
        ' 
        DB1AUnitLbl.AutoSize = True
        DB1AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB1AUnitLbl.Location = New Point(164, 143)
        DB1AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB1AUnitLbl.Name = "DB1AUnitLbl"
        DB1AUnitLbl.Size = New Size(13, 15)
        DB1AUnitLbl.TabIndex = 25
        DB1AUnitLbl.Text = "F"
        ' 
        ' Der1AUnitLbl
        ' 
        Der1AUnitLbl.AutoSize = True
        Der1AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1AUnitLbl.Location = New Point(164, 115)
        Der1AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der1AUnitLbl.Name = "Der1AUnitLbl"
        Der1AUnitLbl.Size = New Size(27, 15)
        Der1AUnitLbl.TabIndex = 24
        Der1AUnitLbl.Text = "min"
        ' 
        ' Int1AUnitLbl
        ' 
        Int1AUnitLbl.AutoSize = True
        Int1AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1AUnitLbl.Location = New Point(164, 84)
        Int1AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int1AUnitLbl.Name = "Int1AUnitLbl"
        Int1AUnitLbl.Size = New Size(32, 15)
        Int1AUnitLbl.TabIndex = 23
        Int1AUnitLbl.Text = "/min"
        ' 
        ' PB1AUnitLbl
        ' 
        PB1AUnitLbl.AutoSize = True
        PB1AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1AUnitLbl.Location = New Point(164, 52)
        PB1AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB1AUnitLbl.Name = "PB1AUnitLbl"
        PB1AUnitLbl.Size = New Size(13, 15)
        PB1AUnitLbl.TabIndex = 22
        PB1AUnitLbl.Text = "F"
        ' 
        ' His1BTxBx
        ' 
        His1BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His1BTxBx.Location = New Point(314, 177)
        His1BTxBx.Margin = New Padding(2)
        His1BTxBx.Name = "His1BTxBx"
        His1BTxBx.Size = New Size(42, 22)
        His1BTxBx.TabIndex = 21
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label6.Location = New Point(198, 179)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(66, 15)
        Label6.TabIndex = 20
        Label6.Text = "Hysterisis B"
        ' 
        ' DB1BTxBx
        ' 
        DB1BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB1BTxBx.Location = New Point(314, 143)
        DB1BTxBx.Margin = New Padding(2)
        DB1BTxBx.Name = "DB1BTxBx"
        DB1BTxBx.Size = New Size(42, 22)
        DB1BTxBx.TabIndex = 19
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label7.Location = New Point(198, 147)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(74, 15)
        Label7.TabIndex = 18
        Label7.Text = "Dead Band B"
        ' 
        ' Der1BTxBx
        ' 
        Der1BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1BTxBx.Location = New Point(314, 115)
        Der1BTxBx.Margin = New Padding(2)
        Der1BTxBx.Name = "Der1BTxBx"
        Der1BTxBx.Size = New Size(42, 22)
        Der1BTxBx.TabIndex = 17
        ' 
        ' Der1BLbl
        ' 
        Der1BLbl.AutoSize = True
        Der1BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1BLbl.Location = New Point(198, 118)
        Der1BLbl.Margin = New Padding(2, 0, 2, 0)
        Der1BLbl.Name = "Der1BLbl"
        Der1BLbl.Size = New Size(113, 15)
        Der1BLbl.TabIndex = 16
        Der1BLbl.Text = "Derivative B / Rate B"
        ' 
        ' Int1BTxBx
        ' 
        Int1BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1BTxBx.Location = New Point(314, 84)
        Int1BTxBx.Margin = New Padding(2)
        Int1BTxBx.Name = "Int1BTxBx"
        Int1BTxBx.Size = New Size(42, 22)
        Int1BTxBx.TabIndex = 15
        ' 
        ' Int1BLbl
        ' 
        Int1BLbl.AutoSize = True
        Int1BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1BLbl.Location = New Point(198, 88)
        Int1BLbl.Margin = New Padding(2, 0, 2, 0)
        Int1BLbl.Name = "Int1BLbl"
        Int1BLbl.Size = New Size(106, 15)
        Int1BLbl.TabIndex = 14
        Int1BLbl.Text = "Integral B / Reset B"
        ' 
        ' PB1BTxBx
        ' 
        PB1BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1BTxBx.Location = New Point(314, 51)
        PB1BTxBx.Margin = New Padding(2)
        PB1BTxBx.Name = "PB1BTxBx"
        PB1BTxBx.Size = New Size(38, 22)
        PB1BTxBx.TabIndex = 13
        ' 
        ' PB1BLbl
        ' 
        PB1BLbl.AutoSize = True
        PB1BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1BLbl.Location = New Point(198, 53)
        PB1BLbl.Margin = New Padding(2, 0, 2, 0)
        PB1BLbl.Name = "PB1BLbl"
        PB1BLbl.Size = New Size(113, 15)
        PB1BLbl.TabIndex = 12
        PB1BLbl.Text = "Proportional Band B"
        ' 
        ' His1ATxBx
        ' 
        His1ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His1ATxBx.Location = New Point(120, 177)
        His1ATxBx.Margin = New Padding(2)
        His1ATxBx.Name = "His1ATxBx"
        His1ATxBx.Size = New Size(42, 22)
        His1ATxBx.TabIndex = 11
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label5.Location = New Point(4, 179)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(67, 15)
        Label5.TabIndex = 10
        Label5.Text = "Hysterisis A"
        ' 
        ' DB1ATxBx
        ' 
        DB1ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB1ATxBx.Location = New Point(120, 143)
        DB1ATxBx.Margin = New Padding(2)
        DB1ATxBx.Name = "DB1ATxBx"
        DB1ATxBx.Size = New Size(42, 22)
        DB1ATxBx.TabIndex = 9
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label4.Location = New Point(4, 147)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(75, 15)
        Label4.TabIndex = 8
        Label4.Text = "Dead Band A"
        ' 
        ' Der1ATxBx
        ' 
        Der1ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1ATxBx.Location = New Point(120, 115)
        Der1ATxBx.Margin = New Padding(2)
        Der1ATxBx.Name = "Der1ATxBx"
        Der1ATxBx.Size = New Size(42, 22)
        Der1ATxBx.TabIndex = 7
        ' 
        ' Der1ALbl
        ' 
        Der1ALbl.AutoSize = True
        Der1ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1ALbl.Location = New Point(4, 118)
        Der1ALbl.Margin = New Padding(2, 0, 2, 0)
        Der1ALbl.Name = "Der1ALbl"
        Der1ALbl.Size = New Size(115, 15)
        Der1ALbl.TabIndex = 6
        Der1ALbl.Text = "Derivative A / Rate A"
        ' 
        ' Int1ATxBx
        ' 
        Int1ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1ATxBx.Location = New Point(120, 84)
        Int1ATxBx.Margin = New Padding(2)
        Int1ATxBx.Name = "Int1ATxBx"
        Int1ATxBx.Size = New Size(42, 22)
        Int1ATxBx.TabIndex = 5
        ' 
        ' Int1ALbl
        ' 
        Int1ALbl.AutoSize = True
        Int1ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1ALbl.Location = New Point(4, 88)
        Int1ALbl.Margin = New Padding(2, 0, 2, 0)
        Int1ALbl.Name = "Int1ALbl"
        Int1ALbl.Size = New Size(102, 15)
        Int1ALbl.TabIndex = 4
        Int1ALbl.Text = "Integral A/Reset A"
        ' 
        ' PidSetLbl1
        ' 
        PidSetLbl1.AutoSize = True
        PidSetLbl1.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetLbl1.Location = New Point(50, 22)
        PidSetLbl1.Margin = New Padding(2, 0, 2, 0)
        PidSetLbl1.Name = "PidSetLbl1"
        PidSetLbl1.Size = New Size(65, 15)
        PidSetLbl1.TabIndex = 3
        PidSetLbl1.Text = "PID Set 1-5:"
        ' 
        ' PidSetCmBx1
        ' 
        PidSetCmBx1.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetCmBx1.FormattingEnabled = True
        PidSetCmBx1.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        PidSetCmBx1.Location = New Point(120, 16)
        PidSetCmBx1.Margin = New Padding(2)
        PidSetCmBx1.Name = "PidSetCmBx1"
        PidSetCmBx1.Size = New Size(37, 23)
        PidSetCmBx1.TabIndex = 2
        ' 
        ' PB1ATxBx
        ' 
        PB1ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB1ATxBx.Location = New Point(120, 51)
        PB1ATxBx.Margin = New Padding(2)
        PB1ATxBx.Name = "PB1ATxBx"
        PB1ATxBx.Size = New Size(42, 22)
        PB1ATxBx.TabIndex = 1
        ' 
        ' PIDSet2GrpBx
        ' 
        PIDSet2GrpBx.Controls.Add(His2BUnitLbl)
        PIDSet2GrpBx.Controls.Add(DB2BUnitLbl)
        PIDSet2GrpBx.Controls.Add(Der2BUnitLbl)
        PIDSet2GrpBx.Controls.Add(Int2BUnitLbl)
        PIDSet2GrpBx.Controls.Add(PB2BUnitLbl)
        PIDSet2GrpBx.Controls.Add(His2AUnitLbl)
        PIDSet2GrpBx.Controls.Add(DB2AUnitLbl)
        PIDSet2GrpBx.Controls.Add(Der2AUnitLbl)
        PIDSet2GrpBx.Controls.Add(Int2AUnitLbl)
        PIDSet2GrpBx.Controls.Add(PB2AUnitLbl)
        PIDSet2GrpBx.Controls.Add(His2BTxBx)
        PIDSet2GrpBx.Controls.Add(His2BLbl)
        PIDSet2GrpBx.Controls.Add(DB2BTxBx)
        PIDSet2GrpBx.Controls.Add(DB2BLbl)
        PIDSet2GrpBx.Controls.Add(Der2BTxBx)
        PIDSet2GrpBx.Controls.Add(Der2BLbl)
        PIDSet2GrpBx.Controls.Add(Int2BTxBx)
        PIDSet2GrpBx.Controls.Add(Int2BLbl)
        PIDSet2GrpBx.Controls.Add(PB2BTxBx)
        PIDSet2GrpBx.Controls.Add(PB2BLbl)
        PIDSet2GrpBx.Controls.Add(His2ATxBx)
        PIDSet2GrpBx.Controls.Add(His2ALbl)
        PIDSet2GrpBx.Controls.Add(DB2ATxBx)
        PIDSet2GrpBx.Controls.Add(DB2ALbl)
        PIDSet2GrpBx.Controls.Add(Der2ATxBx)
        PIDSet2GrpBx.Controls.Add(Der2ALbl)
        PIDSet2GrpBx.Controls.Add(Int2ATxBx)
        PIDSet2GrpBx.Controls.Add(Int2ALbl)
        PIDSet2GrpBx.Controls.Add(PidSetLbl2)
        PIDSet2GrpBx.Controls.Add(PidSetCmBx2)
        PIDSet2GrpBx.Controls.Add(PB2ATxBx)
        PIDSet2GrpBx.Controls.Add(PB2ALbl)
        PIDSet2GrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PIDSet2GrpBx.Location = New Point(9, 280)
        PIDSet2GrpBx.Margin = New Padding(2)
        PIDSet2GrpBx.Name = "PIDSet2GrpBx"
        PIDSet2GrpBx.Padding = New Padding(2)
        PIDSet2GrpBx.Size = New Size(404, 212)
        PIDSet2GrpBx.TabIndex = 22
        PIDSet2GrpBx.TabStop = False
        PIDSet2GrpBx.Text = "PID Set Channel 2"
        ' 
        ' His2BUnitLbl
        ' 
        His2BUnitLbl.AutoSize = True
        His2BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2BUnitLbl.Location = New Point(355, 177)
        His2BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His2BUnitLbl.Name = "His2BUnitLbl"
        His2BUnitLbl.Size = New Size(13, 15)
        His2BUnitLbl.TabIndex = 36
        His2BUnitLbl.Text = "F"
        ' 
        ' DB2BUnitLbl
        ' 
        DB2BUnitLbl.AutoSize = True
        DB2BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2BUnitLbl.Location = New Point(355, 143)
        DB2BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB2BUnitLbl.Name = "DB2BUnitLbl"
        DB2BUnitLbl.Size = New Size(13, 15)
        DB2BUnitLbl.TabIndex = 35
        DB2BUnitLbl.Text = "F"
        ' 
        ' Der2BUnitLbl
        ' 
        Der2BUnitLbl.AutoSize = True
        Der2BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2BUnitLbl.Location = New Point(355, 115)
        Der2BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der2BUnitLbl.Name = "Der2BUnitLbl"
        Der2BUnitLbl.Size = New Size(27, 15)
        Der2BUnitLbl.TabIndex = 34
        Der2BUnitLbl.Text = "min"
        ' 
        ' Int2BUnitLbl
        ' 
        Int2BUnitLbl.AutoSize = True
        Int2BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2BUnitLbl.Location = New Point(355, 84)
        Int2BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int2BUnitLbl.Name = "Int2BUnitLbl"
        Int2BUnitLbl.Size = New Size(32, 15)
        Int2BUnitLbl.TabIndex = 33
        Int2BUnitLbl.Text = "/min"
        ' 
        ' PB2BUnitLbl
        ' 
        PB2BUnitLbl.AutoSize = True
        PB2BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2BUnitLbl.Location = New Point(355, 52)
        PB2BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB2BUnitLbl.Name = "PB2BUnitLbl"
        PB2BUnitLbl.Size = New Size(13, 15)
        PB2BUnitLbl.TabIndex = 32
        PB2BUnitLbl.Text = "F"
        ' 
        ' His2AUnitLbl
        ' 
        His2AUnitLbl.AutoSize = True
        His2AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2AUnitLbl.Location = New Point(164, 179)
        His2AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His2AUnitLbl.Name = "His2AUnitLbl"
        His2AUnitLbl.Size = New Size(13, 15)
        His2AUnitLbl.TabIndex = 31
        His2AUnitLbl.Text = "F"
        ' 
        ' DB2AUnitLbl
        ' 
        DB2AUnitLbl.AutoSize = True
        DB2AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2AUnitLbl.Location = New Point(164, 147)
        DB2AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB2AUnitLbl.Name = "DB2AUnitLbl"
        DB2AUnitLbl.Size = New Size(13, 15)
        DB2AUnitLbl.TabIndex = 30
        DB2AUnitLbl.Text = "F"
        ' 
        ' Der2AUnitLbl
        ' 
        Der2AUnitLbl.AutoSize = True
        Der2AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2AUnitLbl.Location = New Point(164, 118)
        Der2AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der2AUnitLbl.Name = "Der2AUnitLbl"
        Der2AUnitLbl.Size = New Size(27, 15)
        Der2AUnitLbl.TabIndex = 29
        Der2AUnitLbl.Text = "min"
        ' 
        ' Int2AUnitLbl
        ' 
        Int2AUnitLbl.AutoSize = True
        Int2AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2AUnitLbl.Location = New Point(164, 88)
        Int2AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int2AUnitLbl.Name = "Int2AUnitLbl"
        Int2AUnitLbl.Size = New Size(32, 15)
        Int2AUnitLbl.TabIndex = 28
        Int2AUnitLbl.Text = "/min"
        ' 
        ' PB2AUnitLbl
        ' 
        PB2AUnitLbl.AutoSize = True
        PB2AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2AUnitLbl.Location = New Point(164, 54)
        PB2AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB2AUnitLbl.Name = "PB2AUnitLbl"
        PB2AUnitLbl.Size = New Size(13, 15)
        PB2AUnitLbl.TabIndex = 27
        PB2AUnitLbl.Text = "F"
        ' 
        ' His2BTxBx
        ' 
        His2BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2BTxBx.Location = New Point(312, 173)
        His2BTxBx.Margin = New Padding(2)
        His2BTxBx.Name = "His2BTxBx"
        His2BTxBx.Size = New Size(42, 22)
        His2BTxBx.TabIndex = 21
        ' 
        ' His2BLbl
        ' 
        His2BLbl.AutoSize = True
        His2BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2BLbl.Location = New Point(196, 177)
        His2BLbl.Margin = New Padding(2, 0, 2, 0)
        His2BLbl.Name = "His2BLbl"
        His2BLbl.Size = New Size(66, 15)
        His2BLbl.TabIndex = 20
        His2BLbl.Text = "Hysterisis B"
        ' 
        ' DB2BTxBx
        ' 
        DB2BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2BTxBx.Location = New Point(312, 141)
        DB2BTxBx.Margin = New Padding(2)
        DB2BTxBx.Name = "DB2BTxBx"
        DB2BTxBx.Size = New Size(42, 22)
        DB2BTxBx.TabIndex = 19
        ' 
        ' DB2BLbl
        ' 
        DB2BLbl.AutoSize = True
        DB2BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2BLbl.Location = New Point(196, 143)
        DB2BLbl.Margin = New Padding(2, 0, 2, 0)
        DB2BLbl.Name = "DB2BLbl"
        DB2BLbl.Size = New Size(74, 15)
        DB2BLbl.TabIndex = 18
        DB2BLbl.Text = "Dead Band B"
        ' 
        ' Der2BTxBx
        ' 
        Der2BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2BTxBx.Location = New Point(312, 113)
        Der2BTxBx.Margin = New Padding(2)
        Der2BTxBx.Name = "Der2BTxBx"
        Der2BTxBx.Size = New Size(42, 22)
        Der2BTxBx.TabIndex = 17
        ' 
        ' Der2BLbl
        ' 
        Der2BLbl.AutoSize = True
        Der2BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2BLbl.Location = New Point(196, 115)
        Der2BLbl.Margin = New Padding(2, 0, 2, 0)
        Der2BLbl.Name = "Der2BLbl"
        Der2BLbl.Size = New Size(113, 15)
        Der2BLbl.TabIndex = 16
        Der2BLbl.Text = "Derivative B / Rate B"
        ' 
        ' Int2BTxBx
        ' 
        Int2BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2BTxBx.Location = New Point(312, 82)
        Int2BTxBx.Margin = New Padding(2)
        Int2BTxBx.Name = "Int2BTxBx"
        Int2BTxBx.Size = New Size(42, 22)
        Int2BTxBx.TabIndex = 15
        ' 
        ' Int2BLbl
        ' 
        Int2BLbl.AutoSize = True
        Int2BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2BLbl.Location = New Point(196, 84)
        Int2BLbl.Margin = New Padding(2, 0, 2, 0)
        Int2BLbl.Name = "Int2BLbl"
        Int2BLbl.Size = New Size(106, 15)
        Int2BLbl.TabIndex = 14
        Int2BLbl.Text = "Integral B / Reset B"
        ' 
        ' PB2BTxBx
        ' 
        PB2BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2BTxBx.Location = New Point(312, 47)
        PB2BTxBx.Margin = New Padding(2)
        PB2BTxBx.Name = "PB2BTxBx"
        PB2BTxBx.Size = New Size(42, 22)
        PB2BTxBx.TabIndex = 13
        ' 
        ' PB2BLbl
        ' 
        PB2BLbl.AutoSize = True
        PB2BLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2BLbl.Location = New Point(196, 51)
        PB2BLbl.Margin = New Padding(2, 0, 2, 0)
        PB2BLbl.Name = "PB2BLbl"
        PB2BLbl.Size = New Size(113, 15)
        PB2BLbl.TabIndex = 12
        PB2BLbl.Text = "Proportional Band B"
        ' 
        ' His2ATxBx
        ' 
        His2ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2ATxBx.Location = New Point(120, 177)
        His2ATxBx.Margin = New Padding(2)
        His2ATxBx.Name = "His2ATxBx"
        His2ATxBx.Size = New Size(42, 22)
        His2ATxBx.TabIndex = 11
        ' 
        ' His2ALbl
        ' 
        His2ALbl.AutoSize = True
        His2ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His2ALbl.Location = New Point(4, 179)
        His2ALbl.Margin = New Padding(2, 0, 2, 0)
        His2ALbl.Name = "His2ALbl"
        His2ALbl.Size = New Size(67, 15)
        His2ALbl.TabIndex = 10
        His2ALbl.Text = "Hysterisis A"
        ' 
        ' DB2ATxBx
        ' 
        DB2ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2ATxBx.Location = New Point(120, 143)
        DB2ATxBx.Margin = New Padding(2)
        DB2ATxBx.Name = "DB2ATxBx"
        DB2ATxBx.Size = New Size(42, 22)
        DB2ATxBx.TabIndex = 9
        ' 
        ' DB2ALbl
        ' 
        DB2ALbl.AutoSize = True
        DB2ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB2ALbl.Location = New Point(4, 147)
        DB2ALbl.Margin = New Padding(2, 0, 2, 0)
        DB2ALbl.Name = "DB2ALbl"
        DB2ALbl.Size = New Size(75, 15)
        DB2ALbl.TabIndex = 8
        DB2ALbl.Text = "Dead Band A"
        ' 
        ' Der2ATxBx
        ' 
        Der2ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2ATxBx.Location = New Point(120, 115)
        Der2ATxBx.Margin = New Padding(2)
        Der2ATxBx.Name = "Der2ATxBx"
        Der2ATxBx.Size = New Size(42, 22)
        Der2ATxBx.TabIndex = 7
        ' 
        ' Der2ALbl
        ' 
        Der2ALbl.AutoSize = True
        Der2ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2ALbl.Location = New Point(4, 118)
        Der2ALbl.Margin = New Padding(2, 0, 2, 0)
        Der2ALbl.Name = "Der2ALbl"
        Der2ALbl.Size = New Size(115, 15)
        Der2ALbl.TabIndex = 6
        Der2ALbl.Text = "Derivative A / Rate A"
        ' 
        ' Int2ATxBx
        ' 
        Int2ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2ATxBx.Location = New Point(120, 84)
        Int2ATxBx.Margin = New Padding(2)
        Int2ATxBx.Name = "Int2ATxBx"
        Int2ATxBx.Size = New Size(42, 22)
        Int2ATxBx.TabIndex = 5
        ' 
        ' Int2ALbl
        ' 
        Int2ALbl.AutoSize = True
        Int2ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2ALbl.Location = New Point(4, 88)
        Int2ALbl.Margin = New Padding(2, 0, 2, 0)
        Int2ALbl.Name = "Int2ALbl"
        Int2ALbl.Size = New Size(102, 15)
        Int2ALbl.TabIndex = 4
        Int2ALbl.Text = "Integral A/Reset A"
        ' 
        ' PidSetLbl2
        ' 
        PidSetLbl2.AutoSize = True
        PidSetLbl2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetLbl2.Location = New Point(44, 18)
        PidSetLbl2.Margin = New Padding(2, 0, 2, 0)
        PidSetLbl2.Name = "PidSetLbl2"
        PidSetLbl2.Size = New Size(73, 15)
        PidSetLbl2.TabIndex = 3
        PidSetLbl2.Text = "PID Set 6-10:"
        ' 
        ' PidSetCmBx2
        ' 
        PidSetCmBx2.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetCmBx2.FormattingEnabled = True
        PidSetCmBx2.Items.AddRange(New Object() {"6", "7", "8", "9", "10"})
        PidSetCmBx2.Location = New Point(120, 16)
        PidSetCmBx2.Margin = New Padding(2)
        PidSetCmBx2.Name = "PidSetCmBx2"
        PidSetCmBx2.Size = New Size(37, 23)
        PidSetCmBx2.TabIndex = 2
        ' 
        ' PB2ATxBx
        ' 
        PB2ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2ATxBx.Location = New Point(120, 51)
        PB2ATxBx.Margin = New Padding(2)
        PB2ATxBx.Name = "PB2ATxBx"
        PB2ATxBx.Size = New Size(42, 22)
        PB2ATxBx.TabIndex = 1
        ' 
        ' PB2ALbl
        ' 
        PB2ALbl.AutoSize = True
        PB2ALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB2ALbl.Location = New Point(4, 53)
        PB2ALbl.Margin = New Padding(2, 0, 2, 0)
        PB2ALbl.Name = "PB2ALbl"
        PB2ALbl.Size = New Size(114, 15)
        PB2ALbl.TabIndex = 0
        PB2ALbl.Text = "Proportional Band A"
        ' 
        ' CascadeGrpBx
        ' 
        CascadeGrpBx.Controls.Add(His3BUnitLbl)
        CascadeGrpBx.Controls.Add(DB3BUnitLbl)
        CascadeGrpBx.Controls.Add(Der3BUnitLbl)
        CascadeGrpBx.Controls.Add(Int3BUnitLbl)
        CascadeGrpBx.Controls.Add(PB3BUnitLbl)
        CascadeGrpBx.Controls.Add(His3AUnitLbl)
        CascadeGrpBx.Controls.Add(DB3AUnitLbl)
        CascadeGrpBx.Controls.Add(Der3AUnitLbl)
        CascadeGrpBx.Controls.Add(Int3AUnitLbl)
        CascadeGrpBx.Controls.Add(PB3AUnitLbl)
        CascadeGrpBx.Controls.Add(His3BTxBx)
        CascadeGrpBx.Controls.Add(CasHisBLbl)
        CascadeGrpBx.Controls.Add(DB3BTxBx)
        CascadeGrpBx.Controls.Add(CasDBBLbl)
        CascadeGrpBx.Controls.Add(Der3BTxBx)
        CascadeGrpBx.Controls.Add(CasDerBLbl)
        CascadeGrpBx.Controls.Add(Int3BTxBx)
        CascadeGrpBx.Controls.Add(CasIntBLbl)
        CascadeGrpBx.Controls.Add(PB3BTxBx)
        CascadeGrpBx.Controls.Add(CasPBBLbl)
        CascadeGrpBx.Controls.Add(His3ATxBx)
        CascadeGrpBx.Controls.Add(CasHisALbl)
        CascadeGrpBx.Controls.Add(DB3ATxBx)
        CascadeGrpBx.Controls.Add(CasDBALbl)
        CascadeGrpBx.Controls.Add(Der3ATxBx)
        CascadeGrpBx.Controls.Add(CasDerALbl)
        CascadeGrpBx.Controls.Add(Int3ATxBx)
        CascadeGrpBx.Controls.Add(CasIntALbl)
        CascadeGrpBx.Controls.Add(CascadeLbl)
        CascadeGrpBx.Controls.Add(PidSetCmBx3)
        CascadeGrpBx.Controls.Add(PB3ATxBx)
        CascadeGrpBx.Controls.Add(CasPBALbl)
        CascadeGrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CascadeGrpBx.Location = New Point(418, 43)
        CascadeGrpBx.Margin = New Padding(2)
        CascadeGrpBx.Name = "CascadeGrpBx"
        CascadeGrpBx.Padding = New Padding(2)
        CascadeGrpBx.Size = New Size(402, 212)
        CascadeGrpBx.TabIndex = 23
        CascadeGrpBx.TabStop = False
        CascadeGrpBx.Text = "Cascade PID Set 1-5"
        ' 
        ' His3BUnitLbl
        ' 
        His3BUnitLbl.AutoSize = True
        His3BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His3BUnitLbl.Location = New Point(366, 179)
        His3BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His3BUnitLbl.Name = "His3BUnitLbl"
        His3BUnitLbl.Size = New Size(13, 15)
        His3BUnitLbl.TabIndex = 36
        His3BUnitLbl.Text = "F"
        ' 
        ' DB3BUnitLbl
        ' 
        DB3BUnitLbl.AutoSize = True
        DB3BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB3BUnitLbl.Location = New Point(366, 147)
        DB3BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB3BUnitLbl.Name = "DB3BUnitLbl"
        DB3BUnitLbl.Size = New Size(13, 15)
        DB3BUnitLbl.TabIndex = 35
        DB3BUnitLbl.Text = "F"
        ' 
        ' Der3BUnitLbl
        ' 
        Der3BUnitLbl.AutoSize = True
        Der3BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der3BUnitLbl.Location = New Point(366, 118)
        Der3BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der3BUnitLbl.Name = "Der3BUnitLbl"
        Der3BUnitLbl.Size = New Size(27, 15)
        Der3BUnitLbl.TabIndex = 34
        Der3BUnitLbl.Text = "min"
        ' 
        ' Int3BUnitLbl
        ' 
        Int3BUnitLbl.AutoSize = True
        Int3BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int3BUnitLbl.Location = New Point(366, 88)
        Int3BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int3BUnitLbl.Name = "Int3BUnitLbl"
        Int3BUnitLbl.Size = New Size(32, 15)
        Int3BUnitLbl.TabIndex = 33
        Int3BUnitLbl.Text = "/min"
        ' 
        ' PB3BUnitLbl
        ' 
        PB3BUnitLbl.AutoSize = True
        PB3BUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB3BUnitLbl.Location = New Point(366, 54)
        PB3BUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB3BUnitLbl.Name = "PB3BUnitLbl"
        PB3BUnitLbl.Size = New Size(13, 15)
        PB3BUnitLbl.TabIndex = 32
        PB3BUnitLbl.Text = "F"
        ' 
        ' His3AUnitLbl
        ' 
        His3AUnitLbl.AutoSize = True
        His3AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His3AUnitLbl.Location = New Point(165, 179)
        His3AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        His3AUnitLbl.Name = "His3AUnitLbl"
        His3AUnitLbl.Size = New Size(13, 15)
        His3AUnitLbl.TabIndex = 31
        His3AUnitLbl.Text = "F"
        ' 
        ' DB3AUnitLbl
        ' 
        DB3AUnitLbl.AutoSize = True
        DB3AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB3AUnitLbl.Location = New Point(165, 147)
        DB3AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        DB3AUnitLbl.Name = "DB3AUnitLbl"
        DB3AUnitLbl.Size = New Size(13, 15)
        DB3AUnitLbl.TabIndex = 30
        DB3AUnitLbl.Text = "F"
        ' 
        ' Der3AUnitLbl
        ' 
        Der3AUnitLbl.AutoSize = True
        Der3AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der3AUnitLbl.Location = New Point(165, 118)
        Der3AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Der3AUnitLbl.Name = "Der3AUnitLbl"
        Der3AUnitLbl.Size = New Size(27, 15)
        Der3AUnitLbl.TabIndex = 29
        Der3AUnitLbl.Text = "min"
        ' 
        ' Int3AUnitLbl
        ' 
        Int3AUnitLbl.AutoSize = True
        Int3AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int3AUnitLbl.Location = New Point(165, 88)
        Int3AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        Int3AUnitLbl.Name = "Int3AUnitLbl"
        Int3AUnitLbl.Size = New Size(32, 15)
        Int3AUnitLbl.TabIndex = 28
        Int3AUnitLbl.Text = "/min"
        ' 
        ' PB3AUnitLbl
        ' 
        PB3AUnitLbl.AutoSize = True
        PB3AUnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB3AUnitLbl.Location = New Point(165, 54)
        PB3AUnitLbl.Margin = New Padding(2, 0, 2, 0)
        PB3AUnitLbl.Name = "PB3AUnitLbl"
        PB3AUnitLbl.Size = New Size(13, 15)
        PB3AUnitLbl.TabIndex = 27
        PB3AUnitLbl.Text = "F"
        ' 
        ' His3BTxBx
        ' 
        His3BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His3BTxBx.Location = New Point(320, 178)
        His3BTxBx.Margin = New Padding(2)
        His3BTxBx.Name = "His3BTxBx"
        His3BTxBx.Size = New Size(42, 22)
        His3BTxBx.TabIndex = 21
        ' 
        ' CasHisBLbl
        ' 
        CasHisBLbl.AutoSize = True
        CasHisBLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasHisBLbl.Location = New Point(206, 180)
        CasHisBLbl.Margin = New Padding(2, 0, 2, 0)
        CasHisBLbl.Name = "CasHisBLbl"
        CasHisBLbl.Size = New Size(66, 15)
        CasHisBLbl.TabIndex = 20
        CasHisBLbl.Text = "Hysterisis B"
        ' 
        ' DB3BTxBx
        ' 
        DB3BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB3BTxBx.Location = New Point(320, 144)
        DB3BTxBx.Margin = New Padding(2)
        DB3BTxBx.Name = "DB3BTxBx"
        DB3BTxBx.Size = New Size(42, 22)
        DB3BTxBx.TabIndex = 19
        ' 
        ' CasDBBLbl
        ' 
        CasDBBLbl.AutoSize = True
        CasDBBLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasDBBLbl.Location = New Point(206, 148)
        CasDBBLbl.Margin = New Padding(2, 0, 2, 0)
        CasDBBLbl.Name = "CasDBBLbl"
        CasDBBLbl.Size = New Size(74, 15)
        CasDBBLbl.TabIndex = 18
        CasDBBLbl.Text = "Dead Band B"
        ' 
        ' Der3BTxBx
        ' 
        Der3BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der3BTxBx.Location = New Point(320, 117)
        Der3BTxBx.Margin = New Padding(2)
        Der3BTxBx.Name = "Der3BTxBx"
        Der3BTxBx.Size = New Size(42, 22)
        Der3BTxBx.TabIndex = 17
        ' 
        ' CasDerBLbl
        ' 
        CasDerBLbl.AutoSize = True
        CasDerBLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasDerBLbl.Location = New Point(206, 119)
        CasDerBLbl.Margin = New Padding(2, 0, 2, 0)
        CasDerBLbl.Name = "CasDerBLbl"
        CasDerBLbl.Size = New Size(113, 15)
        CasDerBLbl.TabIndex = 16
        CasDerBLbl.Text = "Derivative B / Rate B"
        ' 
        ' Int3BTxBx
        ' 
        Int3BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int3BTxBx.Location = New Point(320, 85)
        Int3BTxBx.Margin = New Padding(2)
        Int3BTxBx.Name = "Int3BTxBx"
        Int3BTxBx.Size = New Size(42, 22)
        Int3BTxBx.TabIndex = 15
        ' 
        ' CasIntBLbl
        ' 
        CasIntBLbl.AutoSize = True
        CasIntBLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasIntBLbl.Location = New Point(206, 88)
        CasIntBLbl.Margin = New Padding(2, 0, 2, 0)
        CasIntBLbl.Name = "CasIntBLbl"
        CasIntBLbl.Size = New Size(106, 15)
        CasIntBLbl.TabIndex = 14
        CasIntBLbl.Text = "Integral B / Reset B"
        ' 
        ' PB3BTxBx
        ' 
        PB3BTxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB3BTxBx.Location = New Point(320, 52)
        PB3BTxBx.Margin = New Padding(2)
        PB3BTxBx.Name = "PB3BTxBx"
        PB3BTxBx.Size = New Size(42, 22)
        PB3BTxBx.TabIndex = 13
        ' 
        ' CasPBBLbl
        ' 
        CasPBBLbl.AutoSize = True
        CasPBBLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasPBBLbl.Location = New Point(206, 54)
        CasPBBLbl.Margin = New Padding(2, 0, 2, 0)
        CasPBBLbl.Name = "CasPBBLbl"
        CasPBBLbl.Size = New Size(113, 15)
        CasPBBLbl.TabIndex = 12
        CasPBBLbl.Text = "Proportional Band B"
        ' 
        ' His3ATxBx
        ' 
        His3ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        His3ATxBx.Location = New Point(120, 177)
        His3ATxBx.Margin = New Padding(2)
        His3ATxBx.Name = "His3ATxBx"
        His3ATxBx.Size = New Size(42, 22)
        His3ATxBx.TabIndex = 11
        ' 
        ' CasHisALbl
        ' 
        CasHisALbl.AutoSize = True
        CasHisALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasHisALbl.Location = New Point(4, 180)
        CasHisALbl.Margin = New Padding(2, 0, 2, 0)
        CasHisALbl.Name = "CasHisALbl"
        CasHisALbl.Size = New Size(67, 15)
        CasHisALbl.TabIndex = 10
        CasHisALbl.Text = "Hysterisis A"
        ' 
        ' DB3ATxBx
        ' 
        DB3ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        DB3ATxBx.Location = New Point(120, 143)
        DB3ATxBx.Margin = New Padding(2)
        DB3ATxBx.Name = "DB3ATxBx"
        DB3ATxBx.Size = New Size(42, 22)
        DB3ATxBx.TabIndex = 9
        ' 
        ' CasDBALbl
        ' 
        CasDBALbl.AutoSize = True
        CasDBALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasDBALbl.Location = New Point(4, 147)
        CasDBALbl.Margin = New Padding(2, 0, 2, 0)
        CasDBALbl.Name = "CasDBALbl"
        CasDBALbl.Size = New Size(75, 15)
        CasDBALbl.TabIndex = 8
        CasDBALbl.Text = "Dead Band A"
        ' 
        ' Der3ATxBx
        ' 
        Der3ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der3ATxBx.Location = New Point(120, 115)
        Der3ATxBx.Margin = New Padding(2)
        Der3ATxBx.Name = "Der3ATxBx"
        Der3ATxBx.Size = New Size(42, 22)
        Der3ATxBx.TabIndex = 7
        ' 
        ' CasDerALbl
        ' 
        CasDerALbl.AutoSize = True
        CasDerALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasDerALbl.Location = New Point(4, 118)
        CasDerALbl.Margin = New Padding(2, 0, 2, 0)
        CasDerALbl.Name = "CasDerALbl"
        CasDerALbl.Size = New Size(115, 15)
        CasDerALbl.TabIndex = 6
        CasDerALbl.Text = "Derivative A / Rate A"
        ' 
        ' Int3ATxBx
        ' 
        Int3ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int3ATxBx.Location = New Point(120, 84)
        Int3ATxBx.Margin = New Padding(2)
        Int3ATxBx.Name = "Int3ATxBx"
        Int3ATxBx.Size = New Size(42, 22)
        Int3ATxBx.TabIndex = 5
        ' 
        ' CasIntALbl
        ' 
        CasIntALbl.AutoSize = True
        CasIntALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasIntALbl.Location = New Point(4, 88)
        CasIntALbl.Margin = New Padding(2, 0, 2, 0)
        CasIntALbl.Name = "CasIntALbl"
        CasIntALbl.Size = New Size(102, 15)
        CasIntALbl.TabIndex = 4
        CasIntALbl.Text = "Integral A/Reset A"
        ' 
        ' CascadeLbl
        ' 
        CascadeLbl.AutoSize = True
        CascadeLbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CascadeLbl.Location = New Point(4, 22)
        CascadeLbl.Margin = New Padding(2, 0, 2, 0)
        CascadeLbl.Name = "CascadeLbl"
        CascadeLbl.Size = New Size(110, 15)
        CascadeLbl.TabIndex = 3
        CascadeLbl.Text = "Cascade PID Set 1-5:"
        ' 
        ' PidSetCmBx3
        ' 
        PidSetCmBx3.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetCmBx3.FormattingEnabled = True
        PidSetCmBx3.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        PidSetCmBx3.Location = New Point(120, 18)
        PidSetCmBx3.Margin = New Padding(2)
        PidSetCmBx3.Name = "PidSetCmBx3"
        PidSetCmBx3.Size = New Size(37, 23)
        PidSetCmBx3.TabIndex = 2
        ' 
        ' PB3ATxBx
        ' 
        PB3ATxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PB3ATxBx.Location = New Point(120, 51)
        PB3ATxBx.Margin = New Padding(2)
        PB3ATxBx.Name = "PB3ATxBx"
        PB3ATxBx.Size = New Size(42, 22)
        PB3ATxBx.TabIndex = 1
        ' 
        ' CasPBALbl
        ' 
        CasPBALbl.AutoSize = True
        CasPBALbl.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CasPBALbl.Location = New Point(4, 53)
        CasPBALbl.Margin = New Padding(2, 0, 2, 0)
        CasPBALbl.Name = "CasPBALbl"
        CasPBALbl.Size = New Size(114, 15)
        CasPBALbl.TabIndex = 0
        CasPBALbl.Text = "Proportional Band A"
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(723, 354)
        ReturnBtn.Margin = New Padding(2)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 172
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' WELVIMEXCrossGrpBx
        ' 
        WELVIMEXCrossGrpBx.Controls.Add(Label42)
        WELVIMEXCrossGrpBx.Controls.Add(Label41)
        WELVIMEXCrossGrpBx.Controls.Add(Label40)
        WELVIMEXCrossGrpBx.Controls.Add(Label39)
        WELVIMEXCrossGrpBx.Controls.Add(CrossOvrTypeCmBx)
        WELVIMEXCrossGrpBx.Controls.Add(Crossover4TxBx)
        WELVIMEXCrossGrpBx.Controls.Add(Crossover3TxBx)
        WELVIMEXCrossGrpBx.Controls.Add(Crossover2TxBx)
        WELVIMEXCrossGrpBx.Controls.Add(Crossover1TxBx)
        WELVIMEXCrossGrpBx.Controls.Add(Label9)
        WELVIMEXCrossGrpBx.Controls.Add(Label8)
        WELVIMEXCrossGrpBx.Controls.Add(Label3)
        WELVIMEXCrossGrpBx.Controls.Add(Label2)
        WELVIMEXCrossGrpBx.Controls.Add(Label1)
        WELVIMEXCrossGrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WELVIMEXCrossGrpBx.Location = New Point(418, 280)
        WELVIMEXCrossGrpBx.Margin = New Padding(2)
        WELVIMEXCrossGrpBx.Name = "WELVIMEXCrossGrpBx"
        WELVIMEXCrossGrpBx.Padding = New Padding(2)
        WELVIMEXCrossGrpBx.Size = New Size(298, 159)
        WELVIMEXCrossGrpBx.TabIndex = 173
        WELVIMEXCrossGrpBx.TabStop = False
        WELVIMEXCrossGrpBx.Text = "Crossover Values"
        ' 
        ' Label42
        ' 
        Label42.AutoSize = True
        Label42.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label42.Location = New Point(231, 122)
        Label42.Margin = New Padding(2, 0, 2, 0)
        Label42.Name = "Label42"
        Label42.Size = New Size(13, 15)
        Label42.TabIndex = 34
        Label42.Text = "F"
        ' 
        ' Label41
        ' 
        Label41.AutoSize = True
        Label41.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label41.Location = New Point(231, 100)
        Label41.Margin = New Padding(2, 0, 2, 0)
        Label41.Name = "Label41"
        Label41.Size = New Size(13, 15)
        Label41.TabIndex = 33
        Label41.Text = "F"
        ' 
        ' Label40
        ' 
        Label40.AutoSize = True
        Label40.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label40.Location = New Point(231, 74)
        Label40.Margin = New Padding(2, 0, 2, 0)
        Label40.Name = "Label40"
        Label40.Size = New Size(13, 15)
        Label40.TabIndex = 32
        Label40.Text = "F"
        ' 
        ' Label39
        ' 
        Label39.AutoSize = True
        Label39.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label39.Location = New Point(231, 47)
        Label39.Margin = New Padding(2, 0, 2, 0)
        Label39.Name = "Label39"
        Label39.Size = New Size(13, 15)
        Label39.TabIndex = 31
        Label39.Text = "F"
        ' 
        ' CrossOvrTypeCmBx
        ' 
        CrossOvrTypeCmBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CrossOvrTypeCmBx.FormattingEnabled = True
        CrossOvrTypeCmBx.Items.AddRange(New Object() {"Process Value", "Set point"})
        CrossOvrTypeCmBx.Location = New Point(172, 15)
        CrossOvrTypeCmBx.Margin = New Padding(2)
        CrossOvrTypeCmBx.Name = "CrossOvrTypeCmBx"
        CrossOvrTypeCmBx.Size = New Size(92, 23)
        CrossOvrTypeCmBx.TabIndex = 12
        ' 
        ' Crossover4TxBx
        ' 
        Crossover4TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Crossover4TxBx.Location = New Point(172, 121)
        Crossover4TxBx.Margin = New Padding(2)
        Crossover4TxBx.Name = "Crossover4TxBx"
        Crossover4TxBx.Size = New Size(56, 22)
        Crossover4TxBx.TabIndex = 11
        ' 
        ' Crossover3TxBx
        ' 
        Crossover3TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Crossover3TxBx.Location = New Point(172, 97)
        Crossover3TxBx.Margin = New Padding(2)
        Crossover3TxBx.Name = "Crossover3TxBx"
        Crossover3TxBx.Size = New Size(56, 22)
        Crossover3TxBx.TabIndex = 10
        ' 
        ' Crossover2TxBx
        ' 
        Crossover2TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Crossover2TxBx.Location = New Point(172, 72)
        Crossover2TxBx.Margin = New Padding(2)
        Crossover2TxBx.Name = "Crossover2TxBx"
        Crossover2TxBx.Size = New Size(56, 22)
        Crossover2TxBx.TabIndex = 9
        ' 
        ' Crossover1TxBx
        ' 
        Crossover1TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Crossover1TxBx.Location = New Point(172, 46)
        Crossover1TxBx.Margin = New Padding(2)
        Crossover1TxBx.Name = "Crossover1TxBx"
        Crossover1TxBx.Size = New Size(56, 22)
        Crossover1TxBx.TabIndex = 8
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label9.Location = New Point(4, 121)
        Label9.Margin = New Padding(2, 0, 2, 0)
        Label9.Name = "Label9"
        Label9.Size = New Size(120, 15)
        Label9.TabIndex = 6
        Label9.Text = "PID Set Crossover 4-5:"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.Location = New Point(4, 97)
        Label8.Margin = New Padding(2, 0, 2, 0)
        Label8.Name = "Label8"
        Label8.Size = New Size(120, 15)
        Label8.TabIndex = 5
        Label8.Text = "PID Set Crossover 3-4:"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.Location = New Point(4, 72)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(120, 15)
        Label3.TabIndex = 4
        Label3.Text = "PID Set Crossover 2-3:"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(4, 46)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(119, 15)
        Label2.TabIndex = 3
        Label2.Text = "PID Set Crossover 1-2:"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(5, 17)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(128, 15)
        Label1.TabIndex = 2
        Label1.Text = "PID Set Crossover Type:"
        ' 
        ' PidSetActiveLbl
        ' 
        PidSetActiveLbl.AutoSize = True
        PidSetActiveLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PidSetActiveLbl.ForeColor = Color.Navy
        PidSetActiveLbl.Location = New Point(430, 7)
        PidSetActiveLbl.Margin = New Padding(2, 0, 2, 0)
        PidSetActiveLbl.Name = "PidSetActiveLbl"
        PidSetActiveLbl.Size = New Size(124, 21)
        PidSetActiveLbl.TabIndex = 13
        PidSetActiveLbl.Text = "PID Set Active:"
        ' 
        ' ZoneCmBx
        ' 
        ZoneCmBx.Font = New Font("Segoe UI Variable Text", 11.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneCmBx.FormattingEnabled = True
        ZoneCmBx.Items.AddRange(New Object() {"Zone 1", "Zone 2", "Zone 3", "Zone 4"})
        ZoneCmBx.Location = New Point(139, 3)
        ZoneCmBx.Margin = New Padding(2)
        ZoneCmBx.Name = "ZoneCmBx"
        ZoneCmBx.Size = New Size(257, 28)
        ZoneCmBx.TabIndex = 174
        ' 
        ' ZoneLbl
        ' 
        ZoneLbl.AutoSize = True
        ZoneLbl.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ZoneLbl.ForeColor = Color.Navy
        ZoneLbl.Location = New Point(9, 7)
        ZoneLbl.Margin = New Padding(2, 0, 2, 0)
        ZoneLbl.Name = "ZoneLbl"
        ZoneLbl.Size = New Size(115, 21)
        ZoneLbl.TabIndex = 175
        ZoneLbl.Text = "Control Loop:"
        ' 
        ' F4TPIDSetGrpBx
        ' 
        F4TPIDSetGrpBx.Controls.Add(CPB1UnitLbl)
        F4TPIDSetGrpBx.Controls.Add(CPB1TxBx)
        F4TPIDSetGrpBx.Controls.Add(Label27)
        F4TPIDSetGrpBx.Controls.Add(Label18)
        F4TPIDSetGrpBx.Controls.Add(Label19)
        F4TPIDSetGrpBx.Controls.Add(HPB1UnitLbl)
        F4TPIDSetGrpBx.Controls.Add(Int1TxBx)
        F4TPIDSetGrpBx.Controls.Add(Der1TxBx)
        F4TPIDSetGrpBx.Controls.Add(Label29)
        F4TPIDSetGrpBx.Controls.Add(Label30)
        F4TPIDSetGrpBx.Controls.Add(Label31)
        F4TPIDSetGrpBx.Controls.Add(PIDCmBx1T)
        F4TPIDSetGrpBx.Controls.Add(HPB1TxBx)
        F4TPIDSetGrpBx.Controls.Add(Label32)
        F4TPIDSetGrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        F4TPIDSetGrpBx.Location = New Point(9, 496)
        F4TPIDSetGrpBx.Margin = New Padding(2)
        F4TPIDSetGrpBx.Name = "F4TPIDSetGrpBx"
        F4TPIDSetGrpBx.Padding = New Padding(2)
        F4TPIDSetGrpBx.Size = New Size(270, 180)
        F4TPIDSetGrpBx.TabIndex = 32
        F4TPIDSetGrpBx.TabStop = False
        F4TPIDSetGrpBx.Text = "PID Set Values"
        ' 
        ' CPB1UnitLbl
        ' 
        CPB1UnitLbl.AutoSize = True
        CPB1UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB1UnitLbl.Location = New Point(216, 88)
        CPB1UnitLbl.Margin = New Padding(2, 0, 2, 0)
        CPB1UnitLbl.Name = "CPB1UnitLbl"
        CPB1UnitLbl.Size = New Size(13, 15)
        CPB1UnitLbl.TabIndex = 34
        CPB1UnitLbl.Text = "F"
        ' 
        ' CPB1TxBx
        ' 
        CPB1TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB1TxBx.Location = New Point(154, 82)
        CPB1TxBx.Margin = New Padding(2)
        CPB1TxBx.Name = "CPB1TxBx"
        CPB1TxBx.Size = New Size(59, 22)
        CPB1TxBx.TabIndex = 33
        ' 
        ' Label27
        ' 
        Label27.AutoSize = True
        Label27.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label27.Location = New Point(4, 88)
        Label27.Margin = New Padding(2, 0, 2, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(133, 15)
        Label27.TabIndex = 32
        Label27.Text = "Cool Proportional Band:"
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label18.Location = New Point(216, 148)
        Label18.Margin = New Padding(2, 0, 2, 0)
        Label18.Name = "Label18"
        Label18.Size = New Size(46, 15)
        Label18.TabIndex = 25
        Label18.Text = "sec/rpt"
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label19.Location = New Point(216, 120)
        Label19.Margin = New Padding(2, 0, 2, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(24, 15)
        Label19.TabIndex = 24
        Label19.Text = "sec"
        ' 
        ' HPB1UnitLbl
        ' 
        HPB1UnitLbl.AutoSize = True
        HPB1UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB1UnitLbl.Location = New Point(216, 57)
        HPB1UnitLbl.Margin = New Padding(2, 0, 2, 0)
        HPB1UnitLbl.Name = "HPB1UnitLbl"
        HPB1UnitLbl.Size = New Size(13, 15)
        HPB1UnitLbl.TabIndex = 22
        HPB1UnitLbl.Text = "F"
        ' 
        ' Int1TxBx
        ' 
        Int1TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int1TxBx.Location = New Point(154, 143)
        Int1TxBx.Margin = New Padding(2)
        Int1TxBx.Name = "Int1TxBx"
        Int1TxBx.Size = New Size(59, 22)
        Int1TxBx.TabIndex = 9
        ' 
        ' Der1TxBx
        ' 
        Der1TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der1TxBx.Location = New Point(154, 115)
        Der1TxBx.Margin = New Padding(2)
        Der1TxBx.Name = "Der1TxBx"
        Der1TxBx.Size = New Size(59, 22)
        Der1TxBx.TabIndex = 7
        ' 
        ' Label29
        ' 
        Label29.AutoSize = True
        Label29.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label29.Location = New Point(66, 121)
        Label29.Margin = New Padding(2, 0, 2, 0)
        Label29.Name = "Label29"
        Label29.Size = New Size(62, 15)
        Label29.TabIndex = 6
        Label29.Text = "Derivative:"
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label30.Location = New Point(79, 149)
        Label30.Margin = New Padding(2, 0, 2, 0)
        Label30.Name = "Label30"
        Label30.Size = New Size(50, 15)
        Label30.TabIndex = 4
        Label30.Text = "Integral:"
        ' 
        ' Label31
        ' 
        Label31.AutoSize = True
        Label31.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label31.Location = New Point(11, 22)
        Label31.Margin = New Padding(2, 0, 2, 0)
        Label31.Name = "Label31"
        Label31.Size = New Size(65, 15)
        Label31.TabIndex = 3
        Label31.Text = "PID Set 1-5:"
        ' 
        ' PIDCmBx1T
        ' 
        PIDCmBx1T.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDCmBx1T.FormattingEnabled = True
        PIDCmBx1T.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        PIDCmBx1T.Location = New Point(89, 17)
        PIDCmBx1T.Margin = New Padding(2)
        PIDCmBx1T.Name = "PIDCmBx1T"
        PIDCmBx1T.Size = New Size(37, 23)
        PIDCmBx1T.TabIndex = 2
        ' 
        ' HPB1TxBx
        ' 
        HPB1TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB1TxBx.Location = New Point(154, 51)
        HPB1TxBx.Margin = New Padding(2)
        HPB1TxBx.Name = "HPB1TxBx"
        HPB1TxBx.Size = New Size(59, 22)
        HPB1TxBx.TabIndex = 1
        HPB1TxBx.Text = "9999.999"
        ' 
        ' Label32
        ' 
        Label32.AutoSize = True
        Label32.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label32.Location = New Point(4, 53)
        Label32.Margin = New Padding(2, 0, 2, 0)
        Label32.Name = "Label32"
        Label32.Size = New Size(133, 15)
        Label32.TabIndex = 0
        Label32.Text = "Heat Proportional Band:"
        ' 
        ' CasInnerGrpBx
        ' 
        CasInnerGrpBx.Controls.Add(CPB2UnitLbl)
        CasInnerGrpBx.Controls.Add(CPB2TxBx)
        CasInnerGrpBx.Controls.Add(Label13)
        CasInnerGrpBx.Controls.Add(Label14)
        CasInnerGrpBx.Controls.Add(Label15)
        CasInnerGrpBx.Controls.Add(HPB2UnitLbl)
        CasInnerGrpBx.Controls.Add(Int2TxBx)
        CasInnerGrpBx.Controls.Add(Der2TxBx)
        CasInnerGrpBx.Controls.Add(Label17)
        CasInnerGrpBx.Controls.Add(Label20)
        CasInnerGrpBx.Controls.Add(Label22)
        CasInnerGrpBx.Controls.Add(PIDCmBx2T)
        CasInnerGrpBx.Controls.Add(HPB2TxBx)
        CasInnerGrpBx.Controls.Add(Label23)
        CasInnerGrpBx.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CasInnerGrpBx.Location = New Point(285, 496)
        CasInnerGrpBx.Margin = New Padding(2)
        CasInnerGrpBx.Name = "CasInnerGrpBx"
        CasInnerGrpBx.Padding = New Padding(2)
        CasInnerGrpBx.Size = New Size(270, 180)
        CasInnerGrpBx.TabIndex = 35
        CasInnerGrpBx.TabStop = False
        CasInnerGrpBx.Text = "Cascade INNER PID Set Values"
        ' 
        ' CPB2UnitLbl
        ' 
        CPB2UnitLbl.AutoSize = True
        CPB2UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB2UnitLbl.Location = New Point(216, 83)
        CPB2UnitLbl.Margin = New Padding(2, 0, 2, 0)
        CPB2UnitLbl.Name = "CPB2UnitLbl"
        CPB2UnitLbl.Size = New Size(13, 15)
        CPB2UnitLbl.TabIndex = 34
        CPB2UnitLbl.Text = "F"
        ' 
        ' CPB2TxBx
        ' 
        CPB2TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB2TxBx.Location = New Point(154, 82)
        CPB2TxBx.Margin = New Padding(2)
        CPB2TxBx.Name = "CPB2TxBx"
        CPB2TxBx.Size = New Size(59, 22)
        CPB2TxBx.TabIndex = 33
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label13.Location = New Point(4, 88)
        Label13.Margin = New Padding(2, 0, 2, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(133, 15)
        Label13.TabIndex = 32
        Label13.Text = "Cool Proportional Band:"
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label14.Location = New Point(216, 143)
        Label14.Margin = New Padding(2, 0, 2, 0)
        Label14.Name = "Label14"
        Label14.Size = New Size(46, 15)
        Label14.TabIndex = 25
        Label14.Text = "sec/rpt"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label15.Location = New Point(216, 115)
        Label15.Margin = New Padding(2, 0, 2, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(24, 15)
        Label15.TabIndex = 24
        Label15.Text = "sec"
        ' 
        ' HPB2UnitLbl
        ' 
        HPB2UnitLbl.AutoSize = True
        HPB2UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB2UnitLbl.Location = New Point(216, 52)
        HPB2UnitLbl.Margin = New Padding(2, 0, 2, 0)
        HPB2UnitLbl.Name = "HPB2UnitLbl"
        HPB2UnitLbl.Size = New Size(13, 15)
        HPB2UnitLbl.TabIndex = 22
        HPB2UnitLbl.Text = "F"
        ' 
        ' Int2TxBx
        ' 
        Int2TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int2TxBx.Location = New Point(154, 143)
        Int2TxBx.Margin = New Padding(2)
        Int2TxBx.Name = "Int2TxBx"
        Int2TxBx.Size = New Size(59, 22)
        Int2TxBx.TabIndex = 9
        ' 
        ' Der2TxBx
        ' 
        Der2TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der2TxBx.Location = New Point(154, 115)
        Der2TxBx.Margin = New Padding(2)
        Der2TxBx.Name = "Der2TxBx"
        Der2TxBx.Size = New Size(59, 22)
        Der2TxBx.TabIndex = 7
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label17.Location = New Point(66, 121)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(62, 15)
        Label17.TabIndex = 6
        Label17.Text = "Derivative:"
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label20.Location = New Point(79, 149)
        Label20.Margin = New Padding(2, 0, 2, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(50, 15)
        Label20.TabIndex = 4
        Label20.Text = "Integral:"
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label22.Location = New Point(11, 22)
        Label22.Margin = New Padding(2, 0, 2, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(65, 15)
        Label22.TabIndex = 3
        Label22.Text = "PID Set 1-5:"
        ' 
        ' PIDCmBx2T
        ' 
        PIDCmBx2T.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDCmBx2T.FormattingEnabled = True
        PIDCmBx2T.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        PIDCmBx2T.Location = New Point(89, 17)
        PIDCmBx2T.Margin = New Padding(2)
        PIDCmBx2T.Name = "PIDCmBx2T"
        PIDCmBx2T.Size = New Size(37, 23)
        PIDCmBx2T.TabIndex = 2
        ' 
        ' HPB2TxBx
        ' 
        HPB2TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB2TxBx.Location = New Point(154, 51)
        HPB2TxBx.Margin = New Padding(2)
        HPB2TxBx.Name = "HPB2TxBx"
        HPB2TxBx.Size = New Size(59, 22)
        HPB2TxBx.TabIndex = 1
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label23.Location = New Point(4, 53)
        Label23.Margin = New Padding(2, 0, 2, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(133, 15)
        Label23.TabIndex = 0
        Label23.Text = "Heat Proportional Band:"
        ' 
        ' CasOuterGrpBx
        ' 
        CasOuterGrpBx.Controls.Add(CPB3UnitLbl)
        CasOuterGrpBx.Controls.Add(CPB3TxBx)
        CasOuterGrpBx.Controls.Add(Label25)
        CasOuterGrpBx.Controls.Add(Label26)
        CasOuterGrpBx.Controls.Add(Label28)
        CasOuterGrpBx.Controls.Add(HPB3UnitLbl)
        CasOuterGrpBx.Controls.Add(Int3TxBx)
        CasOuterGrpBx.Controls.Add(Der3TxBx)
        CasOuterGrpBx.Controls.Add(Label35)
        CasOuterGrpBx.Controls.Add(Label36)
        CasOuterGrpBx.Controls.Add(Label37)
        CasOuterGrpBx.Controls.Add(PIDCmBx3T)
        CasOuterGrpBx.Controls.Add(HPB3TxBx)
        CasOuterGrpBx.Controls.Add(Label38)
        CasOuterGrpBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        CasOuterGrpBx.Location = New Point(565, 496)
        CasOuterGrpBx.Margin = New Padding(2)
        CasOuterGrpBx.Name = "CasOuterGrpBx"
        CasOuterGrpBx.Padding = New Padding(2)
        CasOuterGrpBx.Size = New Size(270, 180)
        CasOuterGrpBx.TabIndex = 36
        CasOuterGrpBx.TabStop = False
        CasOuterGrpBx.Text = "Cascade OUTER PID Set Values"
        ' 
        ' CPB3UnitLbl
        ' 
        CPB3UnitLbl.AutoSize = True
        CPB3UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB3UnitLbl.Location = New Point(216, 77)
        CPB3UnitLbl.Margin = New Padding(2, 0, 2, 0)
        CPB3UnitLbl.Name = "CPB3UnitLbl"
        CPB3UnitLbl.Size = New Size(13, 15)
        CPB3UnitLbl.TabIndex = 34
        CPB3UnitLbl.Text = "F"
        ' 
        ' CPB3TxBx
        ' 
        CPB3TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CPB3TxBx.Location = New Point(154, 74)
        CPB3TxBx.Margin = New Padding(2)
        CPB3TxBx.Name = "CPB3TxBx"
        CPB3TxBx.Size = New Size(59, 22)
        CPB3TxBx.TabIndex = 33
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label25.Location = New Point(4, 81)
        Label25.Margin = New Padding(2, 0, 2, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(133, 15)
        Label25.TabIndex = 32
        Label25.Text = "Cool Proportional Band:"
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label26.Location = New Point(216, 136)
        Label26.Margin = New Padding(2, 0, 2, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(46, 15)
        Label26.TabIndex = 25
        Label26.Text = "sec/rpt"
        ' 
        ' Label28
        ' 
        Label28.AutoSize = True
        Label28.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label28.Location = New Point(216, 110)
        Label28.Margin = New Padding(2, 0, 2, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(24, 15)
        Label28.TabIndex = 24
        Label28.Text = "sec"
        ' 
        ' HPB3UnitLbl
        ' 
        HPB3UnitLbl.AutoSize = True
        HPB3UnitLbl.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB3UnitLbl.Location = New Point(216, 46)
        HPB3UnitLbl.Margin = New Padding(2, 0, 2, 0)
        HPB3UnitLbl.Name = "HPB3UnitLbl"
        HPB3UnitLbl.Size = New Size(13, 15)
        HPB3UnitLbl.TabIndex = 22
        HPB3UnitLbl.Text = "F"
        ' 
        ' Int3TxBx
        ' 
        Int3TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Int3TxBx.Location = New Point(154, 136)
        Int3TxBx.Margin = New Padding(2)
        Int3TxBx.Name = "Int3TxBx"
        Int3TxBx.Size = New Size(59, 22)
        Int3TxBx.TabIndex = 9
        ' 
        ' Der3TxBx
        ' 
        Der3TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Der3TxBx.Location = New Point(154, 107)
        Der3TxBx.Margin = New Padding(2)
        Der3TxBx.Name = "Der3TxBx"
        Der3TxBx.Size = New Size(59, 22)
        Der3TxBx.TabIndex = 7
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label35.Location = New Point(66, 114)
        Label35.Margin = New Padding(2, 0, 2, 0)
        Label35.Name = "Label35"
        Label35.Size = New Size(62, 15)
        Label35.TabIndex = 6
        Label35.Text = "Derivative:"
        ' 
        ' Label36
        ' 
        Label36.AutoSize = True
        Label36.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label36.Location = New Point(79, 142)
        Label36.Margin = New Padding(2, 0, 2, 0)
        Label36.Name = "Label36"
        Label36.Size = New Size(50, 15)
        Label36.TabIndex = 4
        Label36.Text = "Integral:"
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label37.Location = New Point(11, 22)
        Label37.Margin = New Padding(2, 0, 2, 0)
        Label37.Name = "Label37"
        Label37.Size = New Size(65, 15)
        Label37.TabIndex = 3
        Label37.Text = "PID Set 1-5:"
        ' 
        ' PIDCmBx3T
        ' 
        PIDCmBx3T.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDCmBx3T.FormattingEnabled = True
        PIDCmBx3T.Items.AddRange(New Object() {"1", "2", "3", "4", "5"})
        PIDCmBx3T.Location = New Point(89, 17)
        PIDCmBx3T.Margin = New Padding(2)
        PIDCmBx3T.Name = "PIDCmBx3T"
        PIDCmBx3T.Size = New Size(37, 23)
        PIDCmBx3T.TabIndex = 2
        ' 
        ' HPB3TxBx
        ' 
        HPB3TxBx.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        HPB3TxBx.Location = New Point(154, 43)
        HPB3TxBx.Margin = New Padding(2)
        HPB3TxBx.Name = "HPB3TxBx"
        HPB3TxBx.Size = New Size(59, 22)
        HPB3TxBx.TabIndex = 1
        ' 
        ' Label38
        ' 
        Label38.AutoSize = True
        Label38.Font = New Font("Segoe UI Variable Text", 8.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label38.Location = New Point(4, 46)
        Label38.Margin = New Padding(2, 0, 2, 0)
        Label38.Name = "Label38"
        Label38.Size = New Size(133, 15)
        Label38.TabIndex = 0
        Label38.Text = "Heat Proportional Band:"
        ' 
        ' PIDActiveLbl
        ' 
        PIDActiveLbl.AutoSize = True
        PIDActiveLbl.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PIDActiveLbl.Location = New Point(558, 9)
        PIDActiveLbl.Margin = New Padding(2, 0, 2, 0)
        PIDActiveLbl.Name = "PIDActiveLbl"
        PIDActiveLbl.Size = New Size(18, 19)
        PIDActiveLbl.TabIndex = 14
        PIDActiveLbl.Text = "1"
        ' 
        ' PidSets
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        ClientSize = New Size(853, 692)
        Controls.Add(PIDActiveLbl)
        Controls.Add(CasOuterGrpBx)
        Controls.Add(PidSetActiveLbl)
        Controls.Add(CasInnerGrpBx)
        Controls.Add(F4TPIDSetGrpBx)
        Controls.Add(ZoneLbl)
        Controls.Add(ZoneCmBx)
        Controls.Add(WELVIMEXCrossGrpBx)
        Controls.Add(ReturnBtn)
        Controls.Add(CascadeGrpBx)
        Controls.Add(PIDSet2GrpBx)
        Controls.Add(PIDSet1GrpBx)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Margin = New Padding(2)
        Name = "PidSets"
        Text = "PID Sets"
        PIDSet1GrpBx.ResumeLayout(False)
        PIDSet1GrpBx.PerformLayout()
        PIDSet2GrpBx.ResumeLayout(False)
        PIDSet2GrpBx.PerformLayout()
        CascadeGrpBx.ResumeLayout(False)
        CascadeGrpBx.PerformLayout()
        WELVIMEXCrossGrpBx.ResumeLayout(False)
        WELVIMEXCrossGrpBx.PerformLayout()
        F4TPIDSetGrpBx.ResumeLayout(False)
        F4TPIDSetGrpBx.PerformLayout()
        CasInnerGrpBx.ResumeLayout(False)
        CasInnerGrpBx.PerformLayout()
        CasOuterGrpBx.ResumeLayout(False)
        CasOuterGrpBx.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
