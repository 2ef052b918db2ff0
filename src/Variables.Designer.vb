Partial Class Variables
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Variables))
        TabControl1 = New TabControl()
        AnalogTabPage = New TabPage()
        VarNameLbl1 = New Label()
        VarValueTxt1 = New TextBox()
        VarNameLbl2 = New Label()
        VarValueTxt2 = New TextBox()
        VarNameLbl3 = New Label()
        VarValueTxt3 = New TextBox()
        VarNameLbl4 = New Label()
        VarValueTxt4 = New TextBox()
        VarNameLbl5 = New Label()
        VarValueTxt5 = New TextBox()
        VarNameLbl6 = New Label()
        VarValueTxt6 = New TextBox()
        VarNameLbl7 = New Label()
        VarValueTxt7 = New TextBox()
        VarNameLbl8 = New Label()
        VarValueTxt8 = New TextBox()
        VarNameLbl9 = New Label()
        VarValueTxt9 = New TextBox()
        VarNameLbl10 = New Label()
        VarValueTxt10 = New TextBox()
        VarNameLbl11 = New Label()
        VarValueTxt11 = New TextBox()
        VarNameLbl12 = New Label()
        VarValueTxt12 = New TextBox()
        VarNameLbl13 = New Label()
        VarValueTxt13 = New TextBox()
        VarNameLbl14 = New Label()
        VarValueTxt14 = New TextBox()
        VarNameLbl15 = New Label()
        VarValueTxt15 = New TextBox()
        VarNameLbl16 = New Label()
        VarValueTxt16 = New TextBox()
        DigitalTabPage = New TabPage()
        VarDigNameLbl1 = New Label()
        VarBtn1 = New CheckBox()
        VarDigNameLbl2 = New Label()
        VarBtn2 = New CheckBox()
        VarDigNameLbl3 = New Label()
        VarBtn3 = New CheckBox()
        VarDigNameLbl4 = New Label()
        VarBtn4 = New CheckBox()
        VarDigNameLbl5 = New Label()
        VarBtn5 = New CheckBox()
        VarDigNameLbl6 = New Label()
        VarBtn6 = New CheckBox()
        VarDigNameLbl7 = New Label()
        VarBtn7 = New CheckBox()
        VarDigNameLbl8 = New Label()
        VarBtn8 = New CheckBox()
        VarDigNameLbl9 = New Label()
        VarBtn9 = New CheckBox()
        VarDigNameLbl10 = New Label()
        VarBtn10 = New CheckBox()
        VarDigNameLbl11 = New Label()
        VarBtn11 = New CheckBox()
        VarDigNameLbl12 = New Label()
        VarBtn12 = New CheckBox()
        VarDigNameLbl13 = New Label()
        VarBtn13 = New CheckBox()
        VarDigNameLbl14 = New Label()
        VarBtn14 = New CheckBox()
        VarDigNameLbl15 = New Label()
        VarBtn15 = New CheckBox()
        VarDigNameLbl16 = New Label()
        VarBtn16 = New CheckBox()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        EditMenu = New ToolStripMenuItem()
        FontMenu = New ToolStripMenuItem()
        SeparatorLine = New ToolStripMenuItem()
        SaveMenu = New ToolStripMenuItem()
        StartupMenu = New ToolStripMenuItem()
        FontDialog1 = New FontDialog()
        TabControl1.SuspendLayout()
        AnalogTabPage.SuspendLayout()
        DigitalTabPage.SuspendLayout()
        ContextMenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(AnalogTabPage)
        TabControl1.Controls.Add(DigitalTabPage)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TabControl1.Location = New Point(0, 0)
        TabControl1.Margin = New Padding(2)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(470, 310)
        TabControl1.TabIndex = 0
        ' 
        ' AnalogTabPage
        ' 
        AnalogTabPage.AutoScroll = True
        AnalogTabPage.BackColor = SystemColors.Control
        AnalogTabPage.Controls.Add(VarNameLbl1)
        AnalogTabPage.Controls.Add(VarValueTxt1)
        AnalogTabPage.Controls.Add(VarNameLbl2)
        AnalogTabPage.Controls.Add(VarValueTxt2)
        AnalogTabPage.Controls.Add(VarNameLbl3)
        AnalogTabPage.Controls.Add(VarValueTxt3)
        AnalogTabPage.Controls.Add(VarNameLbl4)
        AnalogTabPage.Controls.Add(VarValueTxt4)
        AnalogTabPage.Controls.Add(VarNameLbl5)
        AnalogTabPage.Controls.Add(VarValueTxt5)
        AnalogTabPage.Controls.Add(VarNameLbl6)
        AnalogTabPage.Controls.Add(VarValueTxt6)
        AnalogTabPage.Controls.Add(VarNameLbl7)
        AnalogTabPage.Controls.Add(VarValueTxt7)
        AnalogTabPage.Controls.Add(VarNameLbl8)
        AnalogTabPage.Controls.Add(VarValueTxt8)
        AnalogTabPage.Controls.Add(VarNameLbl9)
        AnalogTabPage.Controls.Add(VarValueTxt9)
        AnalogTabPage.Controls.Add(VarNameLbl10)
        AnalogTabPage.Controls.Add(VarValueTxt10)
        AnalogTabPage.Controls.Add(VarNameLbl11)
        AnalogTabPage.Controls.Add(VarValueTxt11)
        AnalogTabPage.Controls.Add(VarNameLbl12)
        AnalogTabPage.Controls.Add(VarValueTxt12)
        AnalogTabPage.Controls.Add(VarNameLbl13)
        AnalogTabPage.Controls.Add(VarValueTxt13)
        AnalogTabPage.Controls.Add(VarNameLbl14)
        AnalogTabPage.Controls.Add(VarValueTxt14)
        AnalogTabPage.Controls.Add(VarNameLbl15)
        AnalogTabPage.Controls.Add(VarValueTxt15)
        AnalogTabPage.Controls.Add(VarNameLbl16)
        AnalogTabPage.Controls.Add(VarValueTxt16)
        AnalogTabPage.Location = New Point(4, 26)
        AnalogTabPage.Margin = New Padding(2)
        AnalogTabPage.Name = "AnalogTabPage"
        AnalogTabPage.Padding = New Padding(3)
        AnalogTabPage.Size = New Size(462, 280)
        AnalogTabPage.TabIndex = 0
        AnalogTabPage.Text = "Analog Variables"
        ' 
        ' VarNameLbl1
        ' 
        VarNameLbl1.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl1.Location = New Point(8, 10)
        VarNameLbl1.Name = "VarNameLbl1"
        VarNameLbl1.Size = New Size(140, 22)
        VarNameLbl1.TabIndex = 100
        VarNameLbl1.Text = "Variable 1"
        VarNameLbl1.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl1.Visible = False
        ' 
        ' VarValueTxt1
        ' 
        VarValueTxt1.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt1.Location = New Point(152, 10)
        VarValueTxt1.Margin = New Padding(2)
        VarValueTxt1.Name = "VarValueTxt1"
        VarValueTxt1.Size = New Size(76, 21)
        VarValueTxt1.TabIndex = 200
        VarValueTxt1.TextAlign = HorizontalAlignment.Center
        VarValueTxt1.Visible = False
        ' 
        ' VarNameLbl2
        ' 
        VarNameLbl2.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl2.Location = New Point(8, 42)
        VarNameLbl2.Name = "VarNameLbl2"
        VarNameLbl2.Size = New Size(140, 22)
        VarNameLbl2.TabIndex = 101
        VarNameLbl2.Text = "Variable 2"
        VarNameLbl2.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl2.Visible = False
        ' 
        ' VarValueTxt2
        ' 
        VarValueTxt2.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt2.Location = New Point(152, 42)
        VarValueTxt2.Margin = New Padding(2)
        VarValueTxt2.Name = "VarValueTxt2"
        VarValueTxt2.Size = New Size(76, 21)
        VarValueTxt2.TabIndex = 201
        VarValueTxt2.TextAlign = HorizontalAlignment.Center
        VarValueTxt2.Visible = False
        ' 
        ' VarNameLbl3
        ' 
        VarNameLbl3.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl3.Location = New Point(8, 74)
        VarNameLbl3.Name = "VarNameLbl3"
        VarNameLbl3.Size = New Size(140, 22)
        VarNameLbl3.TabIndex = 102
        VarNameLbl3.Text = "Variable 3"
        VarNameLbl3.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl3.Visible = False
        ' 
        ' VarValueTxt3
        ' 
        VarValueTxt3.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt3.Location = New Point(152, 74)
        VarValueTxt3.Margin = New Padding(2)
        VarValueTxt3.Name = "VarValueTxt3"
        VarValueTxt3.Size = New Size(76, 21)
        VarValueTxt3.TabIndex = 202
        VarValueTxt3.TextAlign = HorizontalAlignment.Center
        VarValueTxt3.Visible = False
        ' 
        ' VarNameLbl4
        ' 
        VarNameLbl4.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl4.Location = New Point(8, 106)
        VarNameLbl4.Name = "VarNameLbl4"
        VarNameLbl4.Size = New Size(140, 22)
        VarNameLbl4.TabIndex = 103
        VarNameLbl4.Text = "Variable 4"
        VarNameLbl4.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl4.Visible = False
        ' 
        ' VarValueTxt4
        ' 
        VarValueTxt4.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt4.Location = New Point(152, 106)
        VarValueTxt4.Margin = New Padding(2)
        VarValueTxt4.Name = "VarValueTxt4"
        VarValueTxt4.Size = New Size(76, 21)
        VarValueTxt4.TabIndex = 203
        VarValueTxt4.TextAlign = HorizontalAlignment.Center
        VarValueTxt4.Visible = False
        ' 
        ' VarNameLbl5
        ' 
        VarNameLbl5.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl5.Location = New Point(8, 138)
        VarNameLbl5.Name = "VarNameLbl5"
        VarNameLbl5.Size = New Size(140, 22)
        VarNameLbl5.TabIndex = 104
        VarNameLbl5.Text = "Variable 5"
        VarNameLbl5.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl5.Visible = False
        ' 
        ' VarValueTxt5
        ' 
        VarValueTxt5.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt5.Location = New Point(152, 138)
        VarValueTxt5.Margin = New Padding(2)
        VarValueTxt5.Name = "VarValueTxt5"
        VarValueTxt5.Size = New Size(76, 21)
        VarValueTxt5.TabIndex = 204
        VarValueTxt5.TextAlign = HorizontalAlignment.Center
        VarValueTxt5.Visible = False
        ' 
        ' VarNameLbl6
        ' 
        VarNameLbl6.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl6.Location = New Point(8, 170)
        VarNameLbl6.Name = "VarNameLbl6"
        VarNameLbl6.Size = New Size(140, 22)
        VarNameLbl6.TabIndex = 105
        VarNameLbl6.Text = "Variable 6"
        VarNameLbl6.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl6.Visible = False
        ' 
        ' VarValueTxt6
        ' 
        VarValueTxt6.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt6.Location = New Point(152, 170)
        VarValueTxt6.Margin = New Padding(2)
        VarValueTxt6.Name = "VarValueTxt6"
        VarValueTxt6.Size = New Size(76, 21)
        VarValueTxt6.TabIndex = 205
        VarValueTxt6.TextAlign = HorizontalAlignment.Center
        VarValueTxt6.Visible = False
        ' 
        ' VarNameLbl7
        ' 
        VarNameLbl7.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl7.Location = New Point(8, 202)
        VarNameLbl7.Name = "VarNameLbl7"
        VarNameLbl7.Size = New Size(140, 22)
        VarNameLbl7.TabIndex = 106
        VarNameLbl7.Text = "Variable 7"
        VarNameLbl7.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl7.Visible = False
        ' 
        ' VarValueTxt7
        ' 
        VarValueTxt7.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt7.Location = New Point(152, 202)
        VarValueTxt7.Margin = New Padding(2)
        VarValueTxt7.Name = "VarValueTxt7"
        VarValueTxt7.Size = New Size(76, 21)
        VarValueTxt7.TabIndex = 206
        VarValueTxt7.TextAlign = HorizontalAlignment.Center
        VarValueTxt7.Visible = False
        ' 
        ' VarNameLbl8
        ' 
        VarNameLbl8.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl8.Location = New Point(8, 234)
        VarNameLbl8.Name = "VarNameLbl8"
        VarNameLbl8.Size = New Size(140, 22)
        VarNameLbl8.TabIndex = 107
        VarNameLbl8.Text = "Variable 8"
        VarNameLbl8.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl8.Visible = False
        ' 
        ' VarValueTxt8
        ' 
        VarValueTxt8.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt8.Location = New Point(152, 234)
        VarValueTxt8.Margin = New Padding(2)
        VarValueTxt8.Name = "VarValueTxt8"
        VarValueTxt8.Size = New Size(76, 21)
        VarValueTxt8.TabIndex = 207
        VarValueTxt8.TextAlign = HorizontalAlignment.Center
        VarValueTxt8.Visible = False
        ' 
        ' VarNameLbl9
        ' 
        VarNameLbl9.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl9.Location = New Point(238, 10)
        VarNameLbl9.Name = "VarNameLbl9"
        VarNameLbl9.Size = New Size(140, 22)
        VarNameLbl9.TabIndex = 108
        VarNameLbl9.Text = "Variable 9"
        VarNameLbl9.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl9.Visible = False
        ' 
        ' VarValueTxt9
        ' 
        VarValueTxt9.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt9.Location = New Point(382, 10)
        VarValueTxt9.Margin = New Padding(2)
        VarValueTxt9.Name = "VarValueTxt9"
        VarValueTxt9.Size = New Size(76, 21)
        VarValueTxt9.TabIndex = 208
        VarValueTxt9.TextAlign = HorizontalAlignment.Center
        VarValueTxt9.Visible = False
        ' 
        ' VarNameLbl10
        ' 
        VarNameLbl10.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl10.Location = New Point(238, 42)
        VarNameLbl10.Name = "VarNameLbl10"
        VarNameLbl10.Size = New Size(140, 22)
        VarNameLbl10.TabIndex = 109
        VarNameLbl10.Text = "Variable 10"
        VarNameLbl10.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl10.Visible = False
        ' 
        ' VarValueTxt10
        ' 
        VarValueTxt10.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt10.Location = New Point(382, 42)
        VarValueTxt10.Margin = New Padding(2)
        VarValueTxt10.Name = "VarValueTxt10"
        VarValueTxt10.Size = New Size(76, 21)
        VarValueTxt10.TabIndex = 209
        VarValueTxt10.TextAlign = HorizontalAlignment.Center
        VarValueTxt10.Visible = False
        ' 
        ' VarNameLbl11
        ' 
        VarNameLbl11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl11.Location = New Point(238, 74)
        VarNameLbl11.Name = "VarNameLbl11"
        VarNameLbl11.Size = New Size(140, 22)
        VarNameLbl11.TabIndex = 110
        VarNameLbl11.Text = "Variable 11"
        VarNameLbl11.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl11.Visible = False
        ' 
        ' VarValueTxt11
        ' 
        VarValueTxt11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt11.Location = New Point(382, 74)
        VarValueTxt11.Margin = New Padding(2)
        VarValueTxt11.Name = "VarValueTxt11"
        VarValueTxt11.Size = New Size(76, 21)
        VarValueTxt11.TabIndex = 210
        VarValueTxt11.TextAlign = HorizontalAlignment.Center
        VarValueTxt11.Visible = False
        ' 
        ' VarNameLbl12
        ' 
        VarNameLbl12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl12.Location = New Point(238, 106)
        VarNameLbl12.Name = "VarNameLbl12"
        VarNameLbl12.Size = New Size(140, 22)
        VarNameLbl12.TabIndex = 111
        VarNameLbl12.Text = "Variable 12"
        VarNameLbl12.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl12.Visible = False
        ' 
        ' VarValueTxt12
        ' 
        VarValueTxt12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt12.Location = New Point(382, 106)
        VarValueTxt12.Margin = New Padding(2)
        VarValueTxt12.Name = "VarValueTxt12"
        VarValueTxt12.Size = New Size(76, 21)
        VarValueTxt12.TabIndex = 211
        VarValueTxt12.TextAlign = HorizontalAlignment.Center
        VarValueTxt12.Visible = False
        ' 
        ' VarNameLbl13
        ' 
        VarNameLbl13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl13.Location = New Point(238, 138)
        VarNameLbl13.Name = "VarNameLbl13"
        VarNameLbl13.Size = New Size(140, 22)
        VarNameLbl13.TabIndex = 112
        VarNameLbl13.Text = "Variable 13"
        VarNameLbl13.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl13.Visible = False
        ' 
        ' VarValueTxt13
        ' 
        VarValueTxt13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt13.Location = New Point(382, 138)
        VarValueTxt13.Margin = New Padding(2)
        VarValueTxt13.Name = "VarValueTxt13"
        VarValueTxt13.Size = New Size(76, 21)
        VarValueTxt13.TabIndex = 212
        VarValueTxt13.TextAlign = HorizontalAlignment.Center
        VarValueTxt13.Visible = False
        ' 
        ' VarNameLbl14
        ' 
        VarNameLbl14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl14.Location = New Point(238, 170)
        VarNameLbl14.Name = "VarNameLbl14"
        VarNameLbl14.Size = New Size(140, 22)
        VarNameLbl14.TabIndex = 113
        VarNameLbl14.Text = "Variable 14"
        VarNameLbl14.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl14.Visible = False
        ' 
        ' VarValueTxt14
        ' 
        VarValueTxt14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt14.Location = New Point(382, 170)
        VarValueTxt14.Margin = New Padding(2)
        VarValueTxt14.Name = "VarValueTxt14"
        VarValueTxt14.Size = New Size(76, 21)
        VarValueTxt14.TabIndex = 213
        VarValueTxt14.TextAlign = HorizontalAlignment.Center
        VarValueTxt14.Visible = False
        ' 
        ' VarNameLbl15
        ' 
        VarNameLbl15.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl15.Location = New Point(238, 202)
        VarNameLbl15.Name = "VarNameLbl15"
        VarNameLbl15.Size = New Size(140, 22)
        VarNameLbl15.TabIndex = 114
        VarNameLbl15.Text = "Variable 15"
        VarNameLbl15.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl15.Visible = False
        ' 
        ' VarValueTxt15
        ' 
        VarValueTxt15.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt15.Location = New Point(382, 202)
        VarValueTxt15.Margin = New Padding(2)
        VarValueTxt15.Name = "VarValueTxt15"
        VarValueTxt15.Size = New Size(76, 21)
        VarValueTxt15.TabIndex = 214
        VarValueTxt15.TextAlign = HorizontalAlignment.Center
        VarValueTxt15.Visible = False
        ' 
        ' VarNameLbl16
        ' 
        VarNameLbl16.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarNameLbl16.Location = New Point(238, 234)
        VarNameLbl16.Name = "VarNameLbl16"
        VarNameLbl16.Size = New Size(140, 22)
        VarNameLbl16.TabIndex = 115
        VarNameLbl16.Text = "Variable 16"
        VarNameLbl16.TextAlign = ContentAlignment.MiddleLeft
        VarNameLbl16.Visible = False
        ' 
        ' VarValueTxt16
        ' 
        VarValueTxt16.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarValueTxt16.Location = New Point(382, 234)
        VarValueTxt16.Margin = New Padding(2)
        VarValueTxt16.Name = "VarValueTxt16"
        VarValueTxt16.Size = New Size(76, 21)
        VarValueTxt16.TabIndex = 215
        VarValueTxt16.TextAlign = HorizontalAlignment.Center
        VarValueTxt16.Visible = False
        ' 
        ' DigitalTabPage
        ' 
        DigitalTabPage.AutoScroll = True
        DigitalTabPage.BackColor = SystemColors.Control
        DigitalTabPage.Controls.Add(VarDigNameLbl1)
        DigitalTabPage.Controls.Add(VarBtn1)
        DigitalTabPage.Controls.Add(VarDigNameLbl2)
        DigitalTabPage.Controls.Add(VarBtn2)
        DigitalTabPage.Controls.Add(VarDigNameLbl3)
        DigitalTabPage.Controls.Add(VarBtn3)
        DigitalTabPage.Controls.Add(VarDigNameLbl4)
        DigitalTabPage.Controls.Add(VarBtn4)
        DigitalTabPage.Controls.Add(VarDigNameLbl5)
        DigitalTabPage.Controls.Add(VarBtn5)
        DigitalTabPage.Controls.Add(VarDigNameLbl6)
        DigitalTabPage.Controls.Add(VarBtn6)
        DigitalTabPage.Controls.Add(VarDigNameLbl7)
        DigitalTabPage.Controls.Add(VarBtn7)
        DigitalTabPage.Controls.Add(VarDigNameLbl8)
        DigitalTabPage.Controls.Add(VarBtn8)
        DigitalTabPage.Controls.Add(VarDigNameLbl9)
        DigitalTabPage.Controls.Add(VarBtn9)
        DigitalTabPage.Controls.Add(VarDigNameLbl10)
        DigitalTabPage.Controls.Add(VarBtn10)
        DigitalTabPage.Controls.Add(VarDigNameLbl11)
        DigitalTabPage.Controls.Add(VarBtn11)
        DigitalTabPage.Controls.Add(VarDigNameLbl12)
        DigitalTabPage.Controls.Add(VarBtn12)
        DigitalTabPage.Controls.Add(VarDigNameLbl13)
        DigitalTabPage.Controls.Add(VarBtn13)
        DigitalTabPage.Controls.Add(VarDigNameLbl14)
        DigitalTabPage.Controls.Add(VarBtn14)
        DigitalTabPage.Controls.Add(VarDigNameLbl15)
        DigitalTabPage.Controls.Add(VarBtn15)
        DigitalTabPage.Controls.Add(VarDigNameLbl16)
        DigitalTabPage.Controls.Add(VarBtn16)
        DigitalTabPage.Location = New Point(4, 26)
        DigitalTabPage.Margin = New Padding(2)
        DigitalTabPage.Name = "DigitalTabPage"
        DigitalTabPage.Padding = New Padding(3)
        DigitalTabPage.Size = New Size(462, 280)
        DigitalTabPage.TabIndex = 1
        DigitalTabPage.Text = "Digital Variables"
        ' 
        ' VarDigNameLbl1
        ' 
        VarDigNameLbl1.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl1.Location = New Point(8, 10)
        VarDigNameLbl1.Name = "VarDigNameLbl1"
        VarDigNameLbl1.Size = New Size(140, 22)
        VarDigNameLbl1.TabIndex = 116
        VarDigNameLbl1.Text = "Variable 1"
        VarDigNameLbl1.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl1.Visible = False
        ' 
        ' VarBtn1
        ' 
        VarBtn1.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn1.Location = New Point(152, 10)
        VarBtn1.Margin = New Padding(2)
        VarBtn1.Name = "VarBtn1"
        VarBtn1.Size = New Size(76, 22)
        VarBtn1.TabIndex = 300
        VarBtn1.Text = "OFF"
        VarBtn1.UseVisualStyleBackColor = True
        VarBtn1.Visible = False
        ' 
        ' VarDigNameLbl2
        ' 
        VarDigNameLbl2.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl2.Location = New Point(8, 42)
        VarDigNameLbl2.Name = "VarDigNameLbl2"
        VarDigNameLbl2.Size = New Size(140, 22)
        VarDigNameLbl2.TabIndex = 117
        VarDigNameLbl2.Text = "Variable 2"
        VarDigNameLbl2.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl2.Visible = False
        ' 
        ' VarBtn2
        ' 
        VarBtn2.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn2.Location = New Point(152, 42)
        VarBtn2.Margin = New Padding(2)
        VarBtn2.Name = "VarBtn2"
        VarBtn2.Size = New Size(76, 22)
        VarBtn2.TabIndex = 301
        VarBtn2.Text = "OFF"
        VarBtn2.UseVisualStyleBackColor = True
        VarBtn2.Visible = False
        ' 
        ' VarDigNameLbl3
        ' 
        VarDigNameLbl3.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl3.Location = New Point(8, 74)
        VarDigNameLbl3.Name = "VarDigNameLbl3"
        VarDigNameLbl3.Size = New Size(140, 22)
        VarDigNameLbl3.TabIndex = 118
        VarDigNameLbl3.Text = "Variable 3"
        VarDigNameLbl3.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl3.Visible = False
        ' 
        ' VarBtn3
        ' 
        VarBtn3.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn3.Location = New Point(152, 74)
        VarBtn3.Margin = New Padding(2)
        VarBtn3.Name = "VarBtn3"
        VarBtn3.Size = New Size(76, 22)
        VarBtn3.TabIndex = 302
        VarBtn3.Text = "OFF"
        VarBtn3.UseVisualStyleBackColor = True
        VarBtn3.Visible = False
        ' 
        ' VarDigNameLbl4
        ' 
        VarDigNameLbl4.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl4.Location = New Point(8, 106)
        VarDigNameLbl4.Name = "VarDigNameLbl4"
        VarDigNameLbl4.Size = New Size(140, 22)
        VarDigNameLbl4.TabIndex = 119
        VarDigNameLbl4.Text = "Variable 4"
        VarDigNameLbl4.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl4.Visible = False
        ' 
        ' VarBtn4
        ' 
        VarBtn4.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn4.Location = New Point(152, 106)
        VarBtn4.Margin = New Padding(2)
        VarBtn4.Name = "VarBtn4"
        VarBtn4.Size = New Size(76, 22)
        VarBtn4.TabIndex = 303
        VarBtn4.Text = "OFF"
        VarBtn4.UseVisualStyleBackColor = True
        VarBtn4.Visible = False
        ' 
        ' VarDigNameLbl5
        ' 
        VarDigNameLbl5.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl5.Location = New Point(8, 138)
        VarDigNameLbl5.Name = "VarDigNameLbl5"
        VarDigNameLbl5.Size = New Size(140, 22)
        VarDigNameLbl5.TabIndex = 120
        VarDigNameLbl5.Text = "Variable 5"
        VarDigNameLbl5.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl5.Visible = False
        ' 
        ' VarBtn5
        ' 
        VarBtn5.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn5.Location = New Point(152, 138)
        VarBtn5.Margin = New Padding(2)
        VarBtn5.Name = "VarBtn5"
        VarBtn5.Size = New Size(76, 22)
        VarBtn5.TabIndex = 304
        VarBtn5.Text = "OFF"
        VarBtn5.UseVisualStyleBackColor = True
        VarBtn5.Visible = False
        ' 
        ' VarDigNameLbl6
        ' 
        VarDigNameLbl6.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl6.Location = New Point(8, 170)
        VarDigNameLbl6.Name = "VarDigNameLbl6"
        VarDigNameLbl6.Size = New Size(140, 22)
        VarDigNameLbl6.TabIndex = 121
        VarDigNameLbl6.Text = "Variable 6"
        VarDigNameLbl6.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl6.Visible = False
        ' 
        ' VarBtn6
        ' 
        VarBtn6.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn6.Location = New Point(152, 170)
        VarBtn6.Margin = New Padding(2)
        VarBtn6.Name = "VarBtn6"
        VarBtn6.Size = New Size(76, 22)
        VarBtn6.TabIndex = 305
        VarBtn6.Text = "OFF"
        VarBtn6.UseVisualStyleBackColor = True
        VarBtn6.Visible = False
        ' 
        ' VarDigNameLbl7
        ' 
        VarDigNameLbl7.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl7.Location = New Point(8, 202)
        VarDigNameLbl7.Name = "VarDigNameLbl7"
        VarDigNameLbl7.Size = New Size(140, 22)
        VarDigNameLbl7.TabIndex = 122
        VarDigNameLbl7.Text = "Variable 7"
        VarDigNameLbl7.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl7.Visible = False
        ' 
        ' VarBtn7
        ' 
        VarBtn7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn7.Location = New Point(152, 202)
        VarBtn7.Margin = New Padding(2)
        VarBtn7.Name = "VarBtn7"
        VarBtn7.Size = New Size(76, 22)
        VarBtn7.TabIndex = 306
        VarBtn7.Text = "OFF"
        VarBtn7.UseVisualStyleBackColor = True
        VarBtn7.Visible = False
        ' 
        ' VarDigNameLbl8
        ' 
        VarDigNameLbl8.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl8.Location = New Point(8, 234)
        VarDigNameLbl8.Name = "VarDigNameLbl8"
        VarDigNameLbl8.Size = New Size(140, 22)
        VarDigNameLbl8.TabIndex = 123
        VarDigNameLbl8.Text = "Variable 8"
        VarDigNameLbl8.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl8.Visible = False
        ' 
        ' VarBtn8
        ' 
        VarBtn8.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn8.Location = New Point(152, 234)
        VarBtn8.Margin = New Padding(2)
        VarBtn8.Name = "VarBtn8"
        VarBtn8.Size = New Size(76, 22)
        VarBtn8.TabIndex = 307
        VarBtn8.Text = "OFF"
        VarBtn8.UseVisualStyleBackColor = True
        VarBtn8.Visible = False
        ' 
        ' VarDigNameLbl9
        ' 
        VarDigNameLbl9.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl9.Location = New Point(238, 10)
        VarDigNameLbl9.Name = "VarDigNameLbl9"
        VarDigNameLbl9.Size = New Size(140, 22)
        VarDigNameLbl9.TabIndex = 124
        VarDigNameLbl9.Text = "Variable 9"
        VarDigNameLbl9.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl9.Visible = False
        ' 
        ' VarBtn9
        ' 
        VarBtn9.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn9.Location = New Point(382, 10)
        VarBtn9.Margin = New Padding(2)
        VarBtn9.Name = "VarBtn9"
        VarBtn9.Size = New Size(76, 22)
        VarBtn9.TabIndex = 308
        VarBtn9.Text = "OFF"
        VarBtn9.UseVisualStyleBackColor = True
        VarBtn9.Visible = False
        ' 
        ' VarDigNameLbl10
        ' 
        VarDigNameLbl10.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl10.Location = New Point(238, 42)
        VarDigNameLbl10.Name = "VarDigNameLbl10"
        VarDigNameLbl10.Size = New Size(140, 22)
        VarDigNameLbl10.TabIndex = 125
        VarDigNameLbl10.Text = "Variable 10"
        VarDigNameLbl10.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl10.Visible = False
        ' 
        ' VarBtn10
        ' 
        VarBtn10.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn10.Location = New Point(382, 42)
        VarBtn10.Margin = New Padding(2)
        VarBtn10.Name = "VarBtn10"
        VarBtn10.Size = New Size(76, 22)
        VarBtn10.TabIndex = 309
        VarBtn10.Text = "OFF"
        VarBtn10.UseVisualStyleBackColor = True
        VarBtn10.Visible = False
        ' 
        ' VarDigNameLbl11
        ' 
        VarDigNameLbl11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl11.Location = New Point(238, 74)
        VarDigNameLbl11.Name = "VarDigNameLbl11"
        VarDigNameLbl11.Size = New Size(140, 22)
        VarDigNameLbl11.TabIndex = 126
        VarDigNameLbl11.Text = "Variable 11"
        VarDigNameLbl11.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl11.Visible = False
        ' 
        ' VarBtn11
        ' 
        VarBtn11.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn11.Location = New Point(382, 74)
        VarBtn11.Margin = New Padding(2)
        VarBtn11.Name = "VarBtn11"
        VarBtn11.Size = New Size(76, 22)
        VarBtn11.TabIndex = 310
        VarBtn11.Text = "OFF"
        VarBtn11.UseVisualStyleBackColor = True
        VarBtn11.Visible = False
        ' 
        ' VarDigNameLbl12
        ' 
        VarDigNameLbl12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl12.Location = New Point(238, 106)
        VarDigNameLbl12.Name = "VarDigNameLbl12"
        VarDigNameLbl12.Size = New Size(140, 22)
        VarDigNameLbl12.TabIndex = 127
        VarDigNameLbl12.Text = "Variable 12"
        VarDigNameLbl12.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl12.Visible = False
        ' 
        ' VarBtn12
        ' 
        VarBtn12.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn12.Location = New Point(382, 106)
        VarBtn12.Margin = New Padding(2)
        VarBtn12.Name = "VarBtn12"
        VarBtn12.Size = New Size(76, 22)
        VarBtn12.TabIndex = 311
        VarBtn12.Text = "OFF"
        VarBtn12.UseVisualStyleBackColor = True
        VarBtn12.Visible = False
        ' 
        ' VarDigNameLbl13
        ' 
        VarDigNameLbl13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl13.Location = New Point(238, 138)
        VarDigNameLbl13.Name = "VarDigNameLbl13"
        VarDigNameLbl13.Size = New Size(140, 22)
        VarDigNameLbl13.TabIndex = 128
        VarDigNameLbl13.Text = "Variable 13"
        VarDigNameLbl13.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl13.Visible = False
        ' 
        ' VarBtn13
        ' 
        VarBtn13.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn13.Location = New Point(382, 138)
        VarBtn13.Margin = New Padding(2)
        VarBtn13.Name = "VarBtn13"
        VarBtn13.Size = New Size(76, 22)
        VarBtn13.TabIndex = 312
        VarBtn13.Text = "OFF"
        VarBtn13.UseVisualStyleBackColor = True
        VarBtn13.Visible = False
        ' 
        ' VarDigNameLbl14
        ' 
        VarDigNameLbl14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl14.Location = New Point(238, 170)
        VarDigNameLbl14.Name = "VarDigNameLbl14"
        VarDigNameLbl14.Size = New Size(140, 22)
        VarDigNameLbl14.TabIndex = 129
        VarDigNameLbl14.Text = "Variable 14"
        VarDigNameLbl14.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl14.Visible = False
        ' 
        ' VarBtn14
        ' 
        VarBtn14.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn14.Location = New Point(382, 170)
        VarBtn14.Margin = New Padding(2)
        VarBtn14.Name = "VarBtn14"
        VarBtn14.Size = New Size(76, 22)
        VarBtn14.TabIndex = 313
        VarBtn14.Text = "OFF"
        VarBtn14.UseVisualStyleBackColor = True
        VarBtn14.Visible = False
        ' 
        ' VarDigNameLbl15
        ' 
        VarDigNameLbl15.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl15.Location = New Point(238, 202)
        VarDigNameLbl15.Name = "VarDigNameLbl15"
        VarDigNameLbl15.Size = New Size(140, 22)
        VarDigNameLbl15.TabIndex = 130
        VarDigNameLbl15.Text = "Variable 15"
        VarDigNameLbl15.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl15.Visible = False
        ' 
        ' VarBtn15
        ' 
        VarBtn15.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn15.Location = New Point(382, 202)
        VarBtn15.Margin = New Padding(2)
        VarBtn15.Name = "VarBtn15"
        VarBtn15.Size = New Size(76, 22)
        VarBtn15.TabIndex = 314
        VarBtn15.Text = "OFF"
        VarBtn15.UseVisualStyleBackColor = True
        VarBtn15.Visible = False
        ' 
        ' VarDigNameLbl16
        ' 
        VarDigNameLbl16.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarDigNameLbl16.Location = New Point(238, 234)
        VarDigNameLbl16.Name = "VarDigNameLbl16"
        VarDigNameLbl16.Size = New Size(140, 22)
        VarDigNameLbl16.TabIndex = 131
        VarDigNameLbl16.Text = "Variable 16"
        VarDigNameLbl16.TextAlign = ContentAlignment.MiddleLeft
        VarDigNameLbl16.Visible = False
        ' 
        ' VarBtn16
        ' 
        VarBtn16.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarBtn16.Location = New Point(382, 234)
        VarBtn16.Margin = New Padding(2)
        VarBtn16.Name = "VarBtn16"
        VarBtn16.Size = New Size(76, 22)
        VarBtn16.TabIndex = 315
        VarBtn16.Text = "OFF"
        VarBtn16.UseVisualStyleBackColor = True
        VarBtn16.Visible = False
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {EditMenu, FontMenu, SeparatorLine, SaveMenu, StartupMenu})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(174, 114)
        ' 
        ' EditMenu
        ' 
        EditMenu.CheckOnClick = True
        EditMenu.Name = "EditMenu"
        EditMenu.Size = New Size(173, 22)
        EditMenu.Text = "Edit Mode (toggle)"
        ' 
        ' FontMenu
        ' 
        FontMenu.Name = "FontMenu"
        FontMenu.Size = New Size(173, 22)
        FontMenu.Text = "Change Font..."
        ' 
        ' SeparatorLine
        ' 
        SeparatorLine.Name = "SeparatorLine"
        SeparatorLine.Size = New Size(173, 22)
        SeparatorLine.Text = "------------"
        ' 
        ' SaveMenu
        ' 
        SaveMenu.Name = "SaveMenu"
        SaveMenu.Size = New Size(173, 22)
        SaveMenu.Text = "Save Layout"
        ' 
        ' StartupMenu
        ' 
        StartupMenu.CheckOnClick = True
        StartupMenu.Name = "StartupMenu"
        StartupMenu.Size = New Size(173, 22)
        StartupMenu.Text = "Load at Start Up"
        ' 
        ' Variables
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(470, 310)
        ContextMenuStrip = ContextMenuStrip1
        Controls.Add(TabControl1)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        MinimumSize = New Size(300, 200)
        Name = "Variables"
        Text = "Variables"
        TopMost = True
        TabControl1.ResumeLayout(False)
        AnalogTabPage.ResumeLayout(False)
        AnalogTabPage.PerformLayout()
        DigitalTabPage.ResumeLayout(False)
        ContextMenuStrip1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
