Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetupGraph))
        '
        'AinCkBx31
        '
        Me.AinCkBx31.UseVisualStyleBackColor = True
        '
        'AInTxBx33
        '
        Me.AInTxBx33.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx33.ForeColor = Drawing.Color.Black
        Me.AInTxBx33.Location = New Drawing.Point(7, 147)
        Me.AInTxBx33.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx33.Name = "AInTxBx33"
        Me.AInTxBx33.Size = New Drawing.Size(98, 18)
        Me.AInTxBx33.TabIndex = 178
        Me.AInTxBx33.Text = "Slot 1 Input 3"
        Me.AInTxBx33.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx32
        '
        Me.AInTxBx32.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx32.ForeColor = Drawing.Color.Black
        Me.AInTxBx32.Location = New Drawing.Point(7, 126)
        Me.AInTxBx32.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx32.Name = "AInTxBx32"
        Me.AInTxBx32.Size = New Drawing.Size(98, 18)
        Me.AInTxBx32.TabIndex = 187
        Me.AInTxBx32.Text = "Slot 1 Input 2"
        Me.AInTxBx32.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AInBtn24
        '
        Me.AInBtn24.Location = New Drawing.Point(299, 82)
        Me.AInBtn24.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn24.Name = "AInBtn24"
        Me.AInBtn24.Size = New Drawing.Size(23, 17)
        Me.AInBtn24.TabIndex = 171
        Me.AInBtn24.UseVisualStyleBackColor = True
        '
        'AInTxBx24
        '
        Me.AInTxBx24.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx24.ForeColor = Drawing.Color.Black
        Me.AInTxBx24.Location = New Drawing.Point(196, 82)
        Me.AInTxBx24.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx24.Name = "AInTxBx24"
        Me.AInTxBx24.Size = New Drawing.Size(98, 18)
        Me.AInTxBx24.TabIndex = 169
        Me.AInTxBx24.Text = "Slot 1 Input 4"
        Me.AInTxBx24.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx24
        '
        Me.AinCkBx24.AutoSize = True
        Me.AinCkBx24.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx24.Location = New Drawing.Point(332, 80)
        Me.AinCkBx24.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx24.Name = "AinCkBx24"
        Me.AinCkBx24.Size = New Drawing.Size(53, 25)
        Me.AinCkBx24.TabIndex = 170
        Me.AinCkBx24.Text = "Off"
        Me.AinCkBx24.UseVisualStyleBackColor = True
        '
        'AinCkBx23
        '
        Me.AinCkBx23.AutoSize = True
        Me.AinCkBx23.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx23.Location = New Drawing.Point(332, 59)
        Me.AinCkBx23.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx23.Name = "AinCkBx23"
        Me.AinCkBx23.Size = New Drawing.Size(53, 25)
        Me.AinCkBx23.TabIndex = 167
        Me.AinCkBx23.Text = "Off"
        Me.AinCkBx23.UseVisualStyleBackColor = True
        '
        'AInBtn23
        '
        Me.AInBtn23.Location = New Drawing.Point(299, 61)
        Me.AInBtn23.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn23.Name = "AInBtn23"
        Me.AInBtn23.Size = New Drawing.Size(23, 17)
        Me.AInBtn23.TabIndex = 168
        Me.AInBtn23.UseVisualStyleBackColor = True
        '
        'AinCkBx22
        '
        Me.AinCkBx22.AutoSize = True
        Me.AinCkBx22.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx22.Location = New Drawing.Point(332, 38)
        Me.AinCkBx22.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx22.Name = "AinCkBx22"
        Me.AinCkBx22.Size = New Drawing.Size(53, 25)
        Me.AinCkBx22.TabIndex = 176
        Me.AinCkBx22.Text = "Off"
        Me.AinCkBx22.UseVisualStyleBackColor = True
        '
        'AInBtn21
        '
        Me.AInBtn21.Location = New Drawing.Point(299, 19)
        Me.AInBtn21.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn21.Name = "AInBtn21"
        Me.AInBtn21.Size = New Drawing.Size(23, 17)
        Me.AInBtn21.TabIndex = 174
        Me.AInBtn21.UseVisualStyleBackColor = True
        '
        'AInBtn22
        '
        Me.AInBtn22.Location = New Drawing.Point(299, 40)
        Me.AInBtn22.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn22.Name = "AInBtn22"
        Me.AInBtn22.Size = New Drawing.Size(23, 17)
        Me.AInBtn22.TabIndex = 177
        Me.AInBtn22.UseVisualStyleBackColor = True
        '
        'AInTxBx21
        '
        Me.AInTxBx21.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx21.ForeColor = Drawing.Color.Black
        Me.AInTxBx21.Location = New Drawing.Point(196, 19)
        Me.AInTxBx21.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx21.Name = "AInTxBx21"
        Me.AInTxBx21.Size = New Drawing.Size(98, 18)
        Me.AInTxBx21.TabIndex = 172
        Me.AInTxBx21.Text = "Slot 1 Input 1"
        Me.AInTxBx21.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx21
        '
        Me.AinCkBx21.AutoSize = True
        Me.AinCkBx21.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx21.Location = New Drawing.Point(332, 18)
        Me.AinCkBx21.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx21.Name = "AinCkBx21"
        Me.AinCkBx21.Size = New Drawing.Size(53, 25)
        Me.AinCkBx21.TabIndex = 173
        Me.AinCkBx21.Text = "Off"
        Me.AinCkBx21.UseVisualStyleBackColor = True
        '
        'AInTxBx23
        '
        Me.AInTxBx23.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx23.ForeColor = Drawing.Color.Black
        Me.AInTxBx23.Location = New Drawing.Point(196, 61)
        Me.AInTxBx23.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx23.Name = "AInTxBx23"
        Me.AInTxBx23.Size = New Drawing.Size(98, 18)
        Me.AInTxBx23.TabIndex = 166
        Me.AInTxBx23.Text = "Slot 1 Input 3"
        Me.AInTxBx23.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx22
        '
        Me.AInTxBx22.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx22.ForeColor = Drawing.Color.Black
        Me.AInTxBx22.Location = New Drawing.Point(196, 40)
        Me.AInTxBx22.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx22.Name = "AInTxBx22"
        Me.AInTxBx22.Size = New Drawing.Size(98, 18)
        Me.AInTxBx22.TabIndex = 175
        Me.AInTxBx22.Text = "Slot 1 Input 2"
        Me.AInTxBx22.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AInBtn14
        '
        Me.AInBtn14.Location = New Drawing.Point(110, 83)
        Me.AInBtn14.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn14.Name = "AInBtn14"
        Me.AInBtn14.Size = New Drawing.Size(23, 17)
        Me.AInBtn14.TabIndex = 159
        Me.AInBtn14.UseVisualStyleBackColor = True
        '
        'AInTxBx14
        '
        Me.AInTxBx14.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx14.ForeColor = Drawing.Color.Black
        Me.AInTxBx14.Location = New Drawing.Point(7, 83)
        Me.AInTxBx14.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx14.Name = "AInTxBx14"
        Me.AInTxBx14.Size = New Drawing.Size(98, 18)
        Me.AInTxBx14.TabIndex = 157
        Me.AInTxBx14.Text = "Slot 1 Input 4"
        Me.AInTxBx14.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx14
        '
        Me.AinCkBx14.AutoSize = True
        Me.AinCkBx14.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx14.Location = New Drawing.Point(143, 82)
        Me.AinCkBx14.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx14.Name = "AinCkBx14"
        Me.AinCkBx14.Size = New Drawing.Size(53, 25)
        Me.AinCkBx14.TabIndex = 158
        Me.AinCkBx14.Text = "Off"
        Me.AinCkBx14.UseVisualStyleBackColor = True
        '
        'AinCkBx13
        '
        Me.AinCkBx13.AutoSize = True
        Me.AinCkBx13.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx13.Location = New Drawing.Point(143, 61)
        Me.AinCkBx13.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx13.Name = "AinCkBx13"
        Me.AinCkBx13.Size = New Drawing.Size(53, 25)
        Me.AinCkBx13.TabIndex = 155
        Me.AinCkBx13.Text = "Off"
        Me.AinCkBx13.UseVisualStyleBackColor = True
        '
        'AinBtn13
        '
        Me.AinBtn13.Location = New Drawing.Point(110, 62)
        Me.AinBtn13.Margin = New Windows.Forms.Padding(5)
        Me.AinBtn13.Name = "AinBtn13"
        Me.AinBtn13.Size = New Drawing.Size(23, 17)
        Me.AinBtn13.TabIndex = 156
        Me.AinBtn13.UseVisualStyleBackColor = True
        '
        'AinCkBx12
        '
        Me.AinCkBx12.AutoSize = True
        Me.AinCkBx12.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx12.Location = New Drawing.Point(143, 40)
        Me.AinCkBx12.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx12.Name = "AinCkBx12"
        Me.AinCkBx12.Size = New Drawing.Size(53, 25)
        Me.AinCkBx12.TabIndex = 164
        Me.AinCkBx12.Text = "Off"
        Me.AinCkBx12.UseVisualStyleBackColor = True
        '
        'AInBtn11
        '
        Me.AInBtn11.Location = New Drawing.Point(110, 21)
        Me.AInBtn11.Margin = New Windows.Forms.Padding(5)
        Me.AInBtn11.Name = "AInBtn11"
        Me.AInBtn11.Size = New Drawing.Size(23, 17)
        Me.AInBtn11.TabIndex = 162
        Me.AInBtn11.UseVisualStyleBackColor = True
        '
        'AinBtn12
        '
        Me.AinBtn12.Location = New Drawing.Point(110, 42)
        Me.AinBtn12.Margin = New Windows.Forms.Padding(5)
        Me.AinBtn12.Name = "AinBtn12"
        Me.AinBtn12.Size = New Drawing.Size(23, 17)
        Me.AinBtn12.TabIndex = 165
        Me.AinBtn12.UseVisualStyleBackColor = True
        '
        'AInTxBx11
        '
        Me.AInTxBx11.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx11.ForeColor = Drawing.Color.Black
        Me.AInTxBx11.Location = New Drawing.Point(7, 21)
        Me.AInTxBx11.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx11.Name = "AInTxBx11"
        Me.AInTxBx11.Size = New Drawing.Size(98, 18)
        Me.AInTxBx11.TabIndex = 160
        Me.AInTxBx11.Text = "Slot 1 Input 1"
        Me.AInTxBx11.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AinCkBx11
        '
        Me.AinCkBx11.AutoSize = True
        Me.AinCkBx11.Font = New Drawing.Font("Segoe UI Variable Display", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AinCkBx11.Location = New Drawing.Point(143, 19)
        Me.AinCkBx11.Margin = New Windows.Forms.Padding(5)
        Me.AinCkBx11.Name = "AinCkBx11"
        Me.AinCkBx11.Size = New Drawing.Size(53, 25)
        Me.AinCkBx11.TabIndex = 161
        Me.AinCkBx11.Text = "Off"
        Me.AinCkBx11.UseVisualStyleBackColor = True
        '
        'AInTxBx13
        '
        Me.AInTxBx13.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx13.ForeColor = Drawing.Color.Black
        Me.AInTxBx13.Location = New Drawing.Point(7, 62)
        Me.AInTxBx13.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx13.Name = "AInTxBx13"
        Me.AInTxBx13.Size = New Drawing.Size(98, 18)
        Me.AInTxBx13.TabIndex = 154
        Me.AInTxBx13.Text = "Slot 1 Input 3"
        Me.AInTxBx13.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'AInTxBx12
        '
        Me.AInTxBx12.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AInTxBx12.ForeColor = Drawing.Color.Black
        Me.AInTxBx12.Location = New Drawing.Point(7, 42)
        Me.AInTxBx12.Margin = New Windows.Forms.Padding(5, 0, 5, 0)
        Me.AInTxBx12.Name = "AInTxBx12"
        Me.AInTxBx12.Size = New Drawing.Size(98, 18)
        Me.AInTxBx12.TabIndex = 163
        Me.AInTxBx12.Text = "Slot 1 Input 2"
        Me.AInTxBx12.TextAlign = Drawing.ContentAlignment.MiddleCenter
        '
        'TrendModeBtn
        '
        Me.TrendModeBtn.Font = New Drawing.Font("Arial", 12.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrendModeBtn.Location = New Drawing.Point(839, 220)
        Me.TrendModeBtn.Name = "TrendModeBtn"
        Me.TrendModeBtn.Size = New Drawing.Size(148, 69)
        Me.TrendModeBtn.TabIndex = 328
        Me.TrendModeBtn.Text = "Continuous" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Mode"
        Me.TrendModeBtn.UseVisualStyleBackColor = True
        '
        'InfoLabel
        '
        Me.InfoLabel.BackColor = Drawing.SystemColors.Info
        Me.InfoLabel.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InfoLabel.ForeColor = Drawing.Color.Navy
        Me.InfoLabel.Location = New Drawing.Point(824, 9)
        Me.InfoLabel.Name = "InfoLabel"
        Me.InfoLabel.Size = New Drawing.Size(194, 208)
        Me.InfoLabel.TabIndex = 329
        Me.InfoLabel.Text = resources.GetString("InfoLabel.Text")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.VarBtn16)
        Me.GroupBox1.Controls.Add(Me.VarBtn15)
        Me.GroupBox1.Controls.Add(Me.VarBtn13)
        Me.GroupBox1.Controls.Add(Me.VarBtn14)
        Me.GroupBox1.Controls.Add(Me.VarBtn12)
        Me.GroupBox1.Controls.Add(Me.VarBtn11)
        Me.GroupBox1.Controls.Add(Me.VarBtn9)
        Me.GroupBox1.Controls.Add(Me.VarBtn10)
        Me.GroupBox1.Controls.Add(Me.VarBtn8)
        Me.GroupBox1.Controls.Add(Me.VarBtn7)
        Me.GroupBox1.Controls.Add(Me.VarBtn5)
        Me.GroupBox1.Controls.Add(Me.VarBtn6)
        Me.GroupBox1.Controls.Add(Me.VarBtn4)
        Me.GroupBox1.Controls.Add(Me.VarBtn3)
        Me.GroupBox1.Controls.Add(Me.VarBtn1)
        Me.GroupBox1.Controls.Add(Me.VarBtn2)
        Me.GroupBox1.Controls.Add(Me.VarCkBx16)
        Me.GroupBox1.Controls.Add(Me.VarCkBx15)
        Me.GroupBox1.Controls.Add(Me.VarCkBx14)
        Me.GroupBox1.Controls.Add(Me.VarCkBx13)
        Me.GroupBox1.Controls.Add(Me.VarCkBx12)
        Me.GroupBox1.Controls.Add(Me.VarCkBx11)
        Me.GroupBox1.Controls.Add(Me.VarCkBx10)
        Me.GroupBox1.Controls.Add(Me.VarCkBx9)
        Me.GroupBox1.Controls.Add(Me.VarCkBx8)
        Me.GroupBox1.Controls.Add(Me.VarCkBx7)
        Me.GroupBox1.Controls.Add(Me.VarCkBx6)
        Me.GroupBox1.Controls.Add(Me.VarCkBx5)
        Me.GroupBox1.Controls.Add(Me.VarCkBx4)
        Me.GroupBox1.Controls.Add(Me.VarCkBx3)
        Me.GroupBox1.Controls.Add(Me.VarCkBx2)
        Me.GroupBox1.Controls.Add(Me.VarCkBx1)
        Me.GroupBox1.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New Drawing.Point(1037, 165)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New Drawing.Size(181, 400)
        Me.GroupBox1.TabIndex = 487
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Variables 1-16"
        '
        'VarBtn16
        '
        Me.VarBtn16.Location = New Drawing.Point(114, 371)
        Me.VarBtn16.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn16.Name = "VarBtn16"
        Me.VarBtn16.Size = New Drawing.Size(23, 17)
        Me.VarBtn16.TabIndex = 239
        Me.VarBtn16.UseVisualStyleBackColor = True
        '
        'VarBtn15
        '
        Me.VarBtn15.Location = New Drawing.Point(114, 348)
        Me.VarBtn15.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn15.Name = "VarBtn15"
        Me.VarBtn15.Size = New Drawing.Size(23, 17)
        Me.VarBtn15.TabIndex = 238
        Me.VarBtn15.UseVisualStyleBackColor = True
        '
        'VarBtn13
        '
        Me.VarBtn13.Location = New Drawing.Point(114, 302)
        Me.VarBtn13.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn13.Name = "VarBtn13"
        Me.VarBtn13.Size = New Drawing.Size(23, 17)
        Me.VarBtn13.TabIndex = 240
        Me.VarBtn13.UseVisualStyleBackColor = True
        '
        'VarBtn14
        '
        Me.VarBtn14.Location = New Drawing.Point(114, 325)
        Me.VarBtn14.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn14.Name = "VarBtn14"
        Me.VarBtn14.Size = New Drawing.Size(23, 17)
        Me.VarBtn14.TabIndex = 241
        Me.VarBtn14.UseVisualStyleBackColor = True
        '
        'VarBtn12
        '
        Me.VarBtn12.Location = New Drawing.Point(114, 279)
        Me.VarBtn12.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn12.Name = "VarBtn12"
        Me.VarBtn12.Size = New Drawing.Size(23, 17)
        Me.VarBtn12.TabIndex = 235
        Me.VarBtn12.UseVisualStyleBackColor = True
        '
        'VarBtn11
        '
        Me.VarBtn11.Location = New Drawing.Point(114, 256)
        Me.VarBtn11.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn11.Name = "VarBtn11"
        Me.VarBtn11.Size = New Drawing.Size(23, 17)
        Me.VarBtn11.TabIndex = 234
        Me.VarBtn11.UseVisualStyleBackColor = True
        '
        'VarBtn9
        '
        Me.VarBtn9.Location = New Drawing.Point(114, 210)
        Me.VarBtn9.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn9.Name = "VarBtn9"
        Me.VarBtn9.Size = New Drawing.Size(23, 17)
        Me.VarBtn9.TabIndex = 236
        Me.VarBtn9.UseVisualStyleBackColor = True
        '
        'VarBtn10
        '
        Me.VarBtn10.Location = New Drawing.Point(114, 233)
        Me.VarBtn10.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn10.Name = "VarBtn10"
        Me.VarBtn10.Size = New Drawing.Size(23, 17)
        Me.VarBtn10.TabIndex = 237
        Me.VarBtn10.UseVisualStyleBackColor = True
        '
        'VarBtn8
        '
        Me.VarBtn8.Location = New Drawing.Point(114, 187)
        Me.VarBtn8.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn8.Name = "VarBtn8"
        Me.VarBtn8.Size = New Drawing.Size(23, 17)
        Me.VarBtn8.TabIndex = 231
        Me.VarBtn8.UseVisualStyleBackColor = True
        '
        'VarBtn7
        '
        Me.VarBtn7.Location = New Drawing.Point(114, 164)
        Me.VarBtn7.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn7.Name = "VarBtn7"
        Me.VarBtn7.Size = New Drawing.Size(23, 17)
        Me.VarBtn7.TabIndex = 230
        Me.VarBtn7.UseVisualStyleBackColor = True
        '
        'VarBtn5
        '
        Me.VarBtn5.Location = New Drawing.Point(114, 118)
        Me.VarBtn5.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn5.Name = "VarBtn5"
        Me.VarBtn5.Size = New Drawing.Size(23, 17)
        Me.VarBtn5.TabIndex = 232
        Me.VarBtn5.UseVisualStyleBackColor = True
        '
        'VarBtn6
        '
        Me.VarBtn6.Location = New Drawing.Point(114, 141)
        Me.VarBtn6.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn6.Name = "VarBtn6"
        Me.VarBtn6.Size = New Drawing.Size(23, 17)
        Me.VarBtn6.TabIndex = 233
        Me.VarBtn6.UseVisualStyleBackColor = True
        '
        'VarBtn4
        '
        Me.VarBtn4.Location = New Drawing.Point(114, 95)
        Me.VarBtn4.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn4.Name = "VarBtn4"
        Me.VarBtn4.Size = New Drawing.Size(23, 17)
        Me.VarBtn4.TabIndex = 227
        Me.VarBtn4.UseVisualStyleBackColor = True
        '
        'VarBtn3
        '
        Me.VarBtn3.Location = New Drawing.Point(114, 72)
        Me.VarBtn3.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn3.Name = "VarBtn3"
        Me.VarBtn3.Size = New Drawing.Size(23, 17)
        Me.VarBtn3.TabIndex = 226
        Me.VarBtn3.UseVisualStyleBackColor = True
        '
        'VarBtn1
        '
        Me.VarBtn1.Location = New Drawing.Point(114, 26)
        Me.VarBtn1.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn1.Name = "VarBtn1"
        Me.VarBtn1.Size = New Drawing.Size(23, 17)
        Me.VarBtn1.TabIndex = 228
        Me.VarBtn1.UseVisualStyleBackColor = True
        '
        'VarBtn2
        '
        Me.VarBtn2.Location = New Drawing.Point(114, 49)
        Me.VarBtn2.Margin = New Windows.Forms.Padding(5)
        Me.VarBtn2.Name = "VarBtn2"
        Me.VarBtn2.Size = New Drawing.Size(23, 17)
        Me.VarBtn2.TabIndex = 229
        Me.VarBtn2.UseVisualStyleBackColor = True
        '
        'VarCkBx16
        '
        Me.VarCkBx16.AutoSize = True
        Me.VarCkBx16.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx16.Location = New Drawing.Point(15, 374)
        Me.VarCkBx16.Name = "VarCkBx16"
        Me.VarCkBx16.Size = New Drawing.Size(86, 20)
        Me.VarCkBx16.TabIndex = 39
        Me.VarCkBx16.Text = "Variable 16"
        Me.VarCkBx16.UseVisualStyleBackColor = True
        '
        'VarCkBx15
        '
        Me.VarCkBx15.AutoSize = True
        Me.VarCkBx15.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx15.Location = New Drawing.Point(15, 350)
        Me.VarCkBx15.Name = "VarCkBx15"
        Me.VarCkBx15.Size = New Drawing.Size(86, 20)
        Me.VarCkBx15.TabIndex = 38
        Me.VarCkBx15.Text = "Variable 15"
        Me.VarCkBx15.UseVisualStyleBackColor = True
        '
        'VarCkBx14
        '
        Me.VarCkBx14.AutoSize = True
        Me.VarCkBx14.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx14.Location = New Drawing.Point(15, 327)
        Me.VarCkBx14.Name = "VarCkBx14"
        Me.VarCkBx14.Size = New Drawing.Size(86, 20)
        Me.VarCkBx14.TabIndex = 37
        Me.VarCkBx14.Text = "Variable 14"
        Me.VarCkBx14.UseVisualStyleBackColor = True
        '
        'VarCkBx13
        '
        Me.VarCkBx13.AutoSize = True
        Me.VarCkBx13.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx13.Location = New Drawing.Point(15, 303)
        Me.VarCkBx13.Name = "VarCkBx13"
        Me.VarCkBx13.Size = New Drawing.Size(86, 20)
        Me.VarCkBx13.TabIndex = 36
        Me.VarCkBx13.Text = "Variable 13"
        Me.VarCkBx13.UseVisualStyleBackColor = True
        '
        'VarCkBx12
        '
        Me.VarCkBx12.AutoSize = True
        Me.VarCkBx12.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx12.Location = New Drawing.Point(15, 280)
        Me.VarCkBx12.Name = "VarCkBx12"
        Me.VarCkBx12.Size = New Drawing.Size(86, 20)
        Me.VarCkBx12.TabIndex = 35
        Me.VarCkBx12.Text = "Variable 12"
        Me.VarCkBx12.UseVisualStyleBackColor = True
        '
        'VarCkBx11
        '
        Me.VarCkBx11.AutoSize = True
        Me.VarCkBx11.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx11.Location = New Drawing.Point(15, 257)
        Me.VarCkBx11.Name = "VarCkBx11"
        Me.VarCkBx11.Size = New Drawing.Size(84, 20)
        Me.VarCkBx11.TabIndex = 34
        Me.VarCkBx11.Text = "Variable 11"
        Me.VarCkBx11.UseVisualStyleBackColor = True
        '
        'VarCkBx10
        '
        Me.VarCkBx10.AutoSize = True
        Me.VarCkBx10.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx10.Location = New Drawing.Point(15, 233)
        Me.VarCkBx10.Name = "VarCkBx10"
        Me.VarCkBx10.Size = New Drawing.Size(86, 20)
        Me.VarCkBx10.TabIndex = 33
        Me.VarCkBx10.Text = "Variable 10"
        Me.VarCkBx10.UseVisualStyleBackColor = True
        '
        'VarCkBx9
        '
        Me.VarCkBx9.AutoSize = True
        Me.VarCkBx9.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx9.Location = New Drawing.Point(15, 210)
        Me.VarCkBx9.Name = "VarCkBx9"
        Me.VarCkBx9.Size = New Drawing.Size(81, 20)
        Me.VarCkBx9.TabIndex = 32
        Me.VarCkBx9.Text = "Variable 9"
        Me.VarCkBx9.UseVisualStyleBackColor = True
        '
        'VarCkBx8
        '
        Me.VarCkBx8.AutoSize = True
        Me.VarCkBx8.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx8.Location = New Drawing.Point(15, 186)
        Me.VarCkBx8.Name = "VarCkBx8"
        Me.VarCkBx8.Size = New Drawing.Size(81, 20)
        Me.VarCkBx8.TabIndex = 31
        Me.VarCkBx8.Text = "Variable 8"
        Me.VarCkBx8.UseVisualStyleBackColor = True
        '
        'VarCkBx7
        '
        Me.VarCkBx7.AutoSize = True
        Me.VarCkBx7.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx7.Location = New Drawing.Point(15, 163)
        Me.VarCkBx7.Name = "VarCkBx7"
        Me.VarCkBx7.Size = New Drawing.Size(81, 20)
        Me.VarCkBx7.TabIndex = 30
        Me.VarCkBx7.Text = "Variable 7"
        Me.VarCkBx7.UseVisualStyleBackColor = True
        '
        'VarCkBx6
        '
        Me.VarCkBx6.AutoSize = True
        Me.VarCkBx6.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx6.Location = New Drawing.Point(15, 139)
        Me.VarCkBx6.Name = "VarCkBx6"
        Me.VarCkBx6.Size = New Drawing.Size(81, 20)
        Me.VarCkBx6.TabIndex = 29
        Me.VarCkBx6.Text = "Variable 6"
        Me.VarCkBx6.UseVisualStyleBackColor = True
        '
        'VarCkBx5
        '
        Me.VarCkBx5.AutoSize = True
        Me.VarCkBx5.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx5.Location = New Drawing.Point(15, 116)
        Me.VarCkBx5.Name = "VarCkBx5"
        Me.VarCkBx5.Size = New Drawing.Size(81, 20)
        Me.VarCkBx5.TabIndex = 28
        Me.VarCkBx5.Text = "Variable 5"
        Me.VarCkBx5.UseVisualStyleBackColor = True
        '
        'VarCkBx4
        '
        Me.VarCkBx4.AutoSize = True
        Me.VarCkBx4.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx4.Location = New Drawing.Point(15, 92)
        Me.VarCkBx4.Name = "VarCkBx4"
        Me.VarCkBx4.Size = New Drawing.Size(81, 20)
        Me.VarCkBx4.TabIndex = 27
        Me.VarCkBx4.Text = "Variable 4"
        Me.VarCkBx4.UseVisualStyleBackColor = True
        '
        'VarCkBx3
        '
        Me.VarCkBx3.AutoSize = True
        Me.VarCkBx3.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx3.Location = New Drawing.Point(15, 69)
        Me.VarCkBx3.Name = "VarCkBx3"
        Me.VarCkBx3.Size = New Drawing.Size(81, 20)
        Me.VarCkBx3.TabIndex = 26
        Me.VarCkBx3.Text = "Variable 3"
        Me.VarCkBx3.UseVisualStyleBackColor = True
        '
        'VarCkBx2
        '
        Me.VarCkBx2.AutoSize = True
        Me.VarCkBx2.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx2.Location = New Drawing.Point(15, 45)
        Me.VarCkBx2.Name = "VarCkBx2"
        Me.VarCkBx2.Size = New Drawing.Size(81, 20)
        Me.VarCkBx2.TabIndex = 25
        Me.VarCkBx2.Text = "Variable 2"
        Me.VarCkBx2.UseVisualStyleBackColor = True
        '
        'VarCkBx1
        '
        Me.VarCkBx1.AutoSize = True
        Me.VarCkBx1.Font = New Drawing.Font("Segoe UI Variable Display", 9.0!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.VarCkBx1.Location = New Drawing.Point(15, 22)
        Me.VarCkBx1.Name = "VarCkBx1"
        Me.VarCkBx1.Size = New Drawing.Size(79, 20)
        Me.VarCkBx1.TabIndex = 24
        Me.VarCkBx1.Text = "Variable 1"
        Me.VarCkBx1.UseVisualStyleBackColor = True
        '
        'SetupGraph
        '
        Me.AutoScaleDimensions = New Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.ClientSize = New Drawing.Size(1243, 691)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.InfoLabel)
        Me.Controls.Add(Me.TrendModeBtn)
        Me.Controls.Add(Me.AnalogGrpBx)
        Me.Controls.Add(Me.GridLineLbl)
        Me.Controls.Add(Me.GridLineBtn)
        Me.Controls.Add(Me.BackColorLbl)
        Me.Controls.Add(Me.BackColorBtn)
        Me.Controls.Add(Me.UnitLbl)
        Me.Controls.Add(Me.CalcTimeLbl)
        Me.Controls.Add(Me.MaxTimeLbl)
        Me.Controls.Add(Me.SampleBtn)
        Me.Controls.Add(Me.UnitsCmboBx)
        Me.Controls.Add(Me.UnitsLbl)
        Me.Controls.Add(Me.SamRateValue)
        Me.Controls.Add(Me.TrendRunCkBx)
        Me.Controls.Add(Me.LimitGrpBx)
        Me.Controls.Add(Me.SensorGrpBx)
        Me.Controls.Add(Me.PIDGrpBx1)
        Me.Controls.Add(Me.PIDGrpBx2)
        Me.Controls.Add(Me.PIDGrpBx3)
        Me.Controls.Add(Me.PIDGrpBx4)
        Me.Controls.Add(Me.AxisGrpBx)
        Me.Controls.Add(Me.ProfileSPGrpBx2)
        Me.Controls.Add(Me.ProfileSPGrpBx1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.RightAxisNameTxBx)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LeftAxisNameTxBx)
        Me.Controls.Add(Me.AxisComboBox6)
        Me.Controls.Add(Me.AxisComboBox5)
        Me.Controls.Add(Me.AxisComboBox4)
        Me.Controls.Add(Me.AxisComboBox3)
        Me.Controls.Add(Me.AxisComboBox2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.AxisComboBox1)
        Me.Font = New Drawing.Font("Arial", 16.2!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = Drawing.Color.Navy
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New Windows.Forms.Padding(5)
        Me.Name = "SetupGraph"
        Me.Text = "Setup Graph"
        Me.TopMost = True
        Me.ProfileSPGrpBx1.ResumeLayout(False)
        Me.ProfileSPGrpBx1.PerformLayout()
        Me.ProfileSPGrpBx2.ResumeLayout(False)
        Me.ProfileSPGrpBx2.PerformLayout()
        Me.AxisGrpBx.ResumeLayout(False)
        Me.AxisGrpBx.PerformLayout()
        Me.PIDGrpBx4.ResumeLayout(False)
        Me.PIDGrpBx4.PerformLayout()
        Me.PIDGrpBx3.ResumeLayout(False)
        Me.PIDGrpBx3.PerformLayout()
        Me.PIDGrpBx2.ResumeLayout(False)
        Me.PIDGrpBx2.PerformLayout()
        Me.PIDGrpBx1.ResumeLayout(False)
        Me.PIDGrpBx1.PerformLayout()
        Me.SensorGrpBx.ResumeLayout(False)
        Me.SensorGrpBx.PerformLayout()
        Me.LimitGrpBx.ResumeLayout(False)
        Me.LimitGrpBx.PerformLayout()
        Me.AnalogGrpBx.ResumeLayout(False)
        Me.AnalogGrpBx.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
