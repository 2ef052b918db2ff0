Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        '
        'OutButton6
        '
        OutButton6.BackColor = Color.Gainsboro
        OutButton6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton6.Location = New Point(140, 293)
        OutButton6.Name = "OutButton6"
        OutButton6.Size = New Size(122, 44)
        OutButton6.TabIndex = 209
        OutButton6.Text = "Not Used"
        OutButton6.UseVisualStyleBackColor = True
        '
        'OutButton5
        '
        OutButton5.BackColor = Color.Gainsboro
        OutButton5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton5.Location = New Point(140, 241)
        OutButton5.Name = "OutButton5"
        OutButton5.Size = New Size(122, 44)
        OutButton5.TabIndex = 207
        OutButton5.Text = "Not Used"
        OutButton5.UseVisualStyleBackColor = True
        '
        'OutButton4
        '
        OutButton4.BackColor = Color.Gainsboro
        OutButton4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton4.Location = New Point(140, 189)
        OutButton4.Name = "OutButton4"
        OutButton4.Size = New Size(122, 44)
        OutButton4.TabIndex = 205
        OutButton4.Text = "Not Used"
        OutButton4.UseVisualStyleBackColor = True
        '
        'OutButton3
        '
        OutButton3.BackColor = Color.Gainsboro
        OutButton3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton3.Location = New Point(140, 137)
        OutButton3.Name = "OutButton3"
        OutButton3.Size = New Size(122, 44)
        OutButton3.TabIndex = 203
        OutButton3.Text = "Not Used"
        OutButton3.UseVisualStyleBackColor = True
        '
        'OutButton2
        '
        OutButton2.BackColor = Color.Gainsboro
        OutButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton2.Location = New Point(140, 85)
        OutButton2.Name = "OutButton2"
        OutButton2.Size = New Size(122, 44)
        OutButton2.TabIndex = 201
        OutButton2.Text = "Not Used"
        OutButton2.UseVisualStyleBackColor = True
        '
        'IOVariables
        '
        IOVariables.Controls.Add(TypeLbl2)
        IOVariables.Controls.Add(VarName2)
        IOVariables.Controls.Add(Var16Type)
        IOVariables.Controls.Add(VarButton16)
        IOVariables.Controls.Add(ReadOnlyCkBx16)
        IOVariables.Controls.Add(VarText16)
        IOVariables.Controls.Add(Var15Type)
        IOVariables.Controls.Add(VarButton15)
        IOVariables.Controls.Add(ReadOnlyCkBx15)
        IOVariables.Controls.Add(VarText15)
        IOVariables.Controls.Add(Var14Type)
        IOVariables.Controls.Add(VarButton14)
        IOVariables.Controls.Add(ReadOnlyCkBx14)
        IOVariables.Controls.Add(VarText14)
        IOVariables.Controls.Add(Var13Type)
        IOVariables.Controls.Add(VarButton13)
        IOVariables.Controls.Add(ReadOnlyCkBx13)
        IOVariables.Controls.Add(VarText13)
        IOVariables.Controls.Add(Var12Type)
        IOVariables.Controls.Add(VarButton12)
        IOVariables.Controls.Add(ReadOnlyCkBx12)
        IOVariables.Controls.Add(VarText12)
        IOVariables.Controls.Add(Var11Type)
        IOVariables.Controls.Add(VarButton11)
        IOVariables.Controls.Add(ReadOnlyCkBx11)
        IOVariables.Controls.Add(VarText11)
        IOVariables.Controls.Add(Var10Type)
        IOVariables.Controls.Add(VarButton10)
        IOVariables.Controls.Add(ReadOnlyCkBx10)
        IOVariables.Controls.Add(VarText10)
        IOVariables.Controls.Add(Var9Type)
        IOVariables.Controls.Add(VarButton9)
        IOVariables.Controls.Add(ReadOnlyCkBx9)
        IOVariables.Controls.Add(VarText9)
        IOVariables.Controls.Add(Var8Type)
        IOVariables.Controls.Add(VarButton8)
        IOVariables.Controls.Add(ReadOnlyCkBx8)
        IOVariables.Controls.Add(VarText8)
        IOVariables.Controls.Add(Var7Type)
        IOVariables.Controls.Add(VarButton7)
        IOVariables.Controls.Add(ReadOnlyCkBx7)
        IOVariables.Controls.Add(VarText7)
        IOVariables.Controls.Add(Var6Type)
        IOVariables.Controls.Add(VarButton6)
        IOVariables.Controls.Add(ReadOnlyCkBx6)
        IOVariables.Controls.Add(VarText6)
        IOVariables.Controls.Add(Var5Type)
        IOVariables.Controls.Add(VarButton5)
        IOVariables.Controls.Add(ReadOnlyCkBx5)
        IOVariables.Controls.Add(VarText5)
        IOVariables.Controls.Add(Var4Type)
        IOVariables.Controls.Add(VarButton4)
        IOVariables.Controls.Add(ReadOnlyCkBx4)
        IOVariables.Controls.Add(VarText4)
        IOVariables.Controls.Add(Var3Type)
        IOVariables.Controls.Add(VarButton3)
        IOVariables.Controls.Add(ReadOnlyCkBx3)
        IOVariables.Controls.Add(VarText3)
        IOVariables.Controls.Add(Var2Type)
        IOVariables.Controls.Add(VarButton2)
        IOVariables.Controls.Add(ReadOnlyCkBx2)
        IOVariables.Controls.Add(VarText2)
        IOVariables.Controls.Add(TypeLbl)
        IOVariables.Controls.Add(VarName)
        IOVariables.Controls.Add(Var1Type)
        IOVariables.Controls.Add(VarButton1)
        IOVariables.Controls.Add(ReadOnlyCkBx1)
        IOVariables.Controls.Add(VarText1)
        IOVariables.Controls.Add(Label12)
        IOVariables.Location = New Point(4, 35)
        IOVariables.Margin = New Padding(2)
        IOVariables.Name = "IOVariables"
        IOVariables.Size = New Size(949, 449)
        IOVariables.TabIndex = 4
        IOVariables.Text = "Variables"
        IOVariables.UseVisualStyleBackColor = True
        '
        'TypeLbl2
        '
        TypeLbl2.AutoSize = True
        TypeLbl2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TypeLbl2.ForeColor = Color.Navy
        TypeLbl2.Location = New Point(662, 18)
        TypeLbl2.Name = "TypeLbl2"
        TypeLbl2.Size = New Size(64, 28)
        TypeLbl2.TabIndex = 452
        TypeLbl2.Text = "Type:"
        '
        'VarName2
        '
        VarName2.AutoSize = True
        VarName2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarName2.ForeColor = Color.Navy
        VarName2.Location = New Point(540, 18)
        VarName2.Name = "VarName2"
        VarName2.Size = New Size(74, 28)
        VarName2.TabIndex = 451
        VarName2.Text = "Name:"
        '
        'Var16Type
        '
        Var16Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var16Type.FormattingEnabled = True
        Var16Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var16Type.Location = New Point(658, 419)
        Var16Type.Name = "Var16Type"
        Var16Type.Size = New Size(94, 24)
        Var16Type.TabIndex = 450
        '
        'VarButton16
        '
        VarButton16.AutoSize = True
        VarButton16.Checked = True
        VarButton16.CheckState = CheckState.Checked
        VarButton16.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton16.Location = New Point(766, 421)
        VarButton16.Margin = New Padding(2)
        VarButton16.Name = "VarButton16"
        VarButton16.Size = New Size(61, 20)
        VarButton16.TabIndex = 449
        VarButton16.Text = "Enable"
        VarButton16.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx16
        '
        ReadOnlyCkBx16.AutoSize = True
        ReadOnlyCkBx16.Checked = True
        ReadOnlyCkBx16.CheckState = CheckState.Checked
        ReadOnlyCkBx16.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx16.Location = New Point(841, 421)
        ReadOnlyCkBx16.Margin = New Padding(2)
        ReadOnlyCkBx16.Name = "ReadOnlyCkBx16"
        ReadOnlyCkBx16.Size = New Size(80, 20)
        ReadOnlyCkBx16.TabIndex = 448
        ReadOnlyCkBx16.Text = "Read Only"
        ReadOnlyCkBx16.UseVisualStyleBackColor = True
        '
        'VarText16
        '
        VarText16.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText16.Location = New Point(536, 415)
        VarText16.MaxLength = 15
        VarText16.Multiline = True
        VarText16.Name = "VarText16"
        VarText16.Size = New Size(113, 29)
        VarText16.TabIndex = 447
        VarText16.Text = "Variable 16"
        VarText16.TextAlign = HorizontalAlignment.Center
        '
        'Var15Type
        '
        Var15Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var15Type.FormattingEnabled = True
        Var15Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var15Type.Location = New Point(658, 363)
        Var15Type.Name = "Var15Type"
        Var15Type.Size = New Size(94, 24)
        Var15Type.TabIndex = 446
        '
        'VarButton15
        '
        VarButton15.AutoSize = True
        VarButton15.Checked = True
        VarButton15.CheckState = CheckState.Checked
        VarButton15.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton15.Location = New Point(766, 365)
        VarButton15.Margin = New Padding(2)
        VarButton15.Name = "VarButton15"
        VarButton15.Size = New Size(61, 20)
        VarButton15.TabIndex = 445
        VarButton15.Text = "Enable"
        VarButton15.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx15
        '
        ReadOnlyCkBx15.AutoSize = True
        ReadOnlyCkBx15.Checked = True
        ReadOnlyCkBx15.CheckState = CheckState.Checked
        ReadOnlyCkBx15.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx15.Location = New Point(841, 365)
        ReadOnlyCkBx15.Margin = New Padding(2)
        ReadOnlyCkBx15.Name = "ReadOnlyCkBx15"
        ReadOnlyCkBx15.Size = New Size(80, 20)
        ReadOnlyCkBx15.TabIndex = 444
        ReadOnlyCkBx15.Text = "Read Only"
        ReadOnlyCkBx15.UseVisualStyleBackColor = True
        '
        'VarText15
        '
        VarText15.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText15.Location = New Point(536, 363)
        VarText15.MaxLength = 15
        VarText15.Multiline = True
        VarText15.Name = "VarText15"
        VarText15.Size = New Size(113, 29)
        VarText15.TabIndex = 443
        VarText15.Text = "Variable 15"
        VarText15.TextAlign = HorizontalAlignment.Center
        '
        'Var14Type
        '
        Var14Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var14Type.FormattingEnabled = True
        Var14Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var14Type.Location = New Point(658, 311)
        Var14Type.Name = "Var14Type"
        Var14Type.Size = New Size(94, 24)
        Var14Type.TabIndex = 442
        '
        'VarButton14
        '
        VarButton14.AutoSize = True
        VarButton14.Checked = True
        VarButton14.CheckState = CheckState.Checked
        VarButton14.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton14.Location = New Point(766, 313)
        VarButton14.Margin = New Padding(2)
        VarButton14.Name = "VarButton14"
        VarButton14.Size = New Size(61, 20)
        VarButton14.TabIndex = 441
        VarButton14.Text = "Enable"
        VarButton14.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx14
        '
        ReadOnlyCkBx14.AutoSize = True
        ReadOnlyCkBx14.Checked = True
        ReadOnlyCkBx14.CheckState = CheckState.Checked
        ReadOnlyCkBx14.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx14.Location = New Point(841, 313)
        ReadOnlyCkBx14.Margin = New Padding(2)
        ReadOnlyCkBx14.Name = "ReadOnlyCkBx14"
        ReadOnlyCkBx14.Size = New Size(80, 20)
        ReadOnlyCkBx14.TabIndex = 440
        ReadOnlyCkBx14.Text = "Read Only"
        ReadOnlyCkBx14.UseVisualStyleBackColor = True
        '
        'VarText14
        '
        VarText14.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText14.Location = New Point(536, 311)
        VarText14.MaxLength = 15
        VarText14.Multiline = True
        VarText14.Name = "VarText14"
        VarText14.Size = New Size(113, 29)
        VarText14.TabIndex = 439
        VarText14.Text = "Variable 14"
        VarText14.TextAlign = HorizontalAlignment.Center
        '
        'Var13Type
        '
        Var13Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var13Type.FormattingEnabled = True
        Var13Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var13Type.Location = New Point(658, 259)
        Var13Type.Name = "Var13Type"
        Var13Type.Size = New Size(94, 24)
        Var13Type.TabIndex = 438
        '
        'VarButton13
        '
        VarButton13.AutoSize = True
        VarButton13.Checked = True
        VarButton13.CheckState = CheckState.Checked
        VarButton13.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton13.Location = New Point(766, 261)
        VarButton13.Margin = New Padding(2)
        VarButton13.Name = "VarButton13"
        VarButton13.Size = New Size(61, 20)
        VarButton13.TabIndex = 437
        VarButton13.Text = "Enable"
        VarButton13.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx13
        '
        ReadOnlyCkBx13.AutoSize = True
        ReadOnlyCkBx13.Checked = True
        ReadOnlyCkBx13.CheckState = CheckState.Checked
        ReadOnlyCkBx13.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx13.Location = New Point(841, 261)
        ReadOnlyCkBx13.Margin = New Padding(2)
        ReadOnlyCkBx13.Name = "ReadOnlyCkBx13"
        ReadOnlyCkBx13.Size = New Size(80, 20)
        ReadOnlyCkBx13.TabIndex = 436
        ReadOnlyCkBx13.Text = "Read Only"
        ReadOnlyCkBx13.UseVisualStyleBackColor = True
        '
        'VarText13
        '
        VarText13.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText13.Location = New Point(536, 259)
        VarText13.MaxLength = 15
        VarText13.Multiline = True
        VarText13.Name = "VarText13"
        VarText13.Size = New Size(113, 29)
        VarText13.TabIndex = 435
        VarText13.Text = "Variable 13"
        VarText13.TextAlign = HorizontalAlignment.Center
        '
        'Var12Type
        '
        Var12Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var12Type.FormattingEnabled = True
        Var12Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var12Type.Location = New Point(658, 207)
        Var12Type.Name = "Var12Type"
        Var12Type.Size = New Size(94, 24)
        Var12Type.TabIndex = 434
        '
        'VarButton12
        '
        VarButton12.AutoSize = True
        VarButton12.Checked = True
        VarButton12.CheckState = CheckState.Checked
        VarButton12.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton12.Location = New Point(766, 209)
        VarButton12.Margin = New Padding(2)
        VarButton12.Name = "VarButton12"
        VarButton12.Size = New Size(61, 20)
        VarButton12.TabIndex = 433
        VarButton12.Text = "Enable"
        VarButton12.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx12
        '
        ReadOnlyCkBx12.AutoSize = True
        ReadOnlyCkBx12.Checked = True
        ReadOnlyCkBx12.CheckState = CheckState.Checked
        ReadOnlyCkBx12.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx12.Location = New Point(841, 209)
        ReadOnlyCkBx12.Margin = New Padding(2)
        ReadOnlyCkBx12.Name = "ReadOnlyCkBx12"
        ReadOnlyCkBx12.Size = New Size(80, 20)
        ReadOnlyCkBx12.TabIndex = 432
        ReadOnlyCkBx12.Text = "Read Only"
        ReadOnlyCkBx12.UseVisualStyleBackColor = True
        '
        'VarText12
        '
        VarText12.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText12.Location = New Point(536, 207)
        VarText12.MaxLength = 15
        VarText12.Multiline = True
        VarText12.Name = "VarText12"
        VarText12.Size = New Size(113, 29)
        VarText12.TabIndex = 431
        VarText12.Text = "Variable 12"
        VarText12.TextAlign = HorizontalAlignment.Center
        '
        'Var11Type
        '
        Var11Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var11Type.FormattingEnabled = True
        Var11Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var11Type.Location = New Point(658, 155)
        Var11Type.Name = "Var11Type"
        Var11Type.Size = New Size(94, 24)
        Var11Type.TabIndex = 430
        '
        'VarButton11
        '
        VarButton11.AutoSize = True
        VarButton11.Checked = True
        VarButton11.CheckState = CheckState.Checked
        VarButton11.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton11.Location = New Point(766, 157)
        VarButton11.Margin = New Padding(2)
        VarButton11.Name = "VarButton11"
        VarButton11.Size = New Size(61, 20)
        VarButton11.TabIndex = 429
        VarButton11.Text = "Enable"
        VarButton11.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx11
        '
        ReadOnlyCkBx11.AutoSize = True
        ReadOnlyCkBx11.Checked = True
        ReadOnlyCkBx11.CheckState = CheckState.Checked
        ReadOnlyCkBx11.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx11.Location = New Point(841, 157)
        ReadOnlyCkBx11.Margin = New Padding(2)
        ReadOnlyCkBx11.Name = "ReadOnlyCkBx11"
        ReadOnlyCkBx11.Size = New Size(80, 20)
        ReadOnlyCkBx11.TabIndex = 428
        ReadOnlyCkBx11.Text = "Read Only"
        ReadOnlyCkBx11.UseVisualStyleBackColor = True
        '
        'VarText11
        '
        VarText11.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText11.Location = New Point(536, 155)
        VarText11.MaxLength = 15
        VarText11.Multiline = True
        VarText11.Name = "VarText11"
        VarText11.Size = New Size(113, 29)
        VarText11.TabIndex = 427
        VarText11.Text = "Variable 11"
        VarText11.TextAlign = HorizontalAlignment.Center
        '
        'Var10Type
        '
        Var10Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var10Type.FormattingEnabled = True
        Var10Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var10Type.Location = New Point(658, 103)
        Var10Type.Name = "Var10Type"
        Var10Type.Size = New Size(94, 24)
        Var10Type.TabIndex = 426
        '
        'VarButton10
        '
        VarButton10.AutoSize = True
        VarButton10.Checked = True
        VarButton10.CheckState = CheckState.Checked
        VarButton10.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton10.Location = New Point(766, 105)
        VarButton10.Margin = New Padding(2)
        VarButton10.Name = "VarButton10"
        VarButton10.Size = New Size(61, 20)
        VarButton10.TabIndex = 425
        VarButton10.Text = "Enable"
        VarButton10.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx10
        '
        ReadOnlyCkBx10.AutoSize = True
        ReadOnlyCkBx10.Checked = True
        ReadOnlyCkBx10.CheckState = CheckState.Checked
        ReadOnlyCkBx10.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx10.Location = New Point(841, 105)
        ReadOnlyCkBx10.Margin = New Padding(2)
        ReadOnlyCkBx10.Name = "ReadOnlyCkBx10"
        ReadOnlyCkBx10.Size = New Size(80, 20)
        ReadOnlyCkBx10.TabIndex = 424
        ReadOnlyCkBx10.Text = "Read Only"
        ReadOnlyCkBx10.UseVisualStyleBackColor = True
        '
        'VarText10
        '
        VarText10.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText10.Location = New Point(536, 103)
        VarText10.MaxLength = 15
        VarText10.Multiline = True
        VarText10.Name = "VarText10"
        VarText10.Size = New Size(113, 29)
        VarText10.TabIndex = 423
        VarText10.Text = "Variable 10"
        VarText10.TextAlign = HorizontalAlignment.Center
        '
        'Var9Type
        '
        Var9Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var9Type.FormattingEnabled = True
        Var9Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var9Type.Location = New Point(658, 51)
        Var9Type.Name = "Var9Type"
        Var9Type.Size = New Size(94, 24)
        Var9Type.TabIndex = 422
        '
        'VarButton9
        '
        VarButton9.AutoSize = True
        VarButton9.Checked = True
        VarButton9.CheckState = CheckState.Checked
        VarButton9.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton9.Location = New Point(766, 53)
        VarButton9.Margin = New Padding(2)
        VarButton9.Name = "VarButton9"
        VarButton9.Size = New Size(61, 20)
        VarButton9.TabIndex = 421
        VarButton9.Text = "Enable"
        VarButton9.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx9
        '
        ReadOnlyCkBx9.AutoSize = True
        ReadOnlyCkBx9.Checked = True
        ReadOnlyCkBx9.CheckState = CheckState.Checked
        ReadOnlyCkBx9.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx9.Location = New Point(841, 53)
        ReadOnlyCkBx9.Margin = New Padding(2)
        ReadOnlyCkBx9.Name = "ReadOnlyCkBx9"
        ReadOnlyCkBx9.Size = New Size(80, 20)
        ReadOnlyCkBx9.TabIndex = 420
        ReadOnlyCkBx9.Text = "Read Only"
        ReadOnlyCkBx9.UseVisualStyleBackColor = True
        '
        'VarText9
        '
        VarText9.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText9.Location = New Point(536, 51)
        VarText9.MaxLength = 15
        VarText9.Multiline = True
        VarText9.Name = "VarText9"
        VarText9.Size = New Size(113, 29)
        VarText9.TabIndex = 419
        VarText9.Text = "Variable 9"
        VarText9.TextAlign = HorizontalAlignment.Center
        '
        'Var8Type
        '
        Var8Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var8Type.FormattingEnabled = True
        Var8Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var8Type.Location = New Point(153, 419)
        Var8Type.Name = "Var8Type"
        Var8Type.Size = New Size(94, 24)
        Var8Type.TabIndex = 418
        '
        'VarButton8
        '
        VarButton8.AutoSize = True
        VarButton8.Checked = True
        VarButton8.CheckState = CheckState.Checked
        VarButton8.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton8.Location = New Point(261, 421)
        VarButton8.Margin = New Padding(2)
        VarButton8.Name = "VarButton8"
        VarButton8.Size = New Size(61, 20)
        VarButton8.TabIndex = 417
        VarButton8.Text = "Enable"
        VarButton8.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx8
        '
        ReadOnlyCkBx8.AutoSize = True
        ReadOnlyCkBx8.Checked = True
        ReadOnlyCkBx8.CheckState = CheckState.Checked
        ReadOnlyCkBx8.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx8.Location = New Point(336, 421)
        ReadOnlyCkBx8.Margin = New Padding(2)
        ReadOnlyCkBx8.Name = "ReadOnlyCkBx8"
        ReadOnlyCkBx8.Size = New Size(80, 20)
        ReadOnlyCkBx8.TabIndex = 416
        ReadOnlyCkBx8.Text = "Read Only"
        ReadOnlyCkBx8.UseVisualStyleBackColor = True
        '
        'VarText8
        '
        VarText8.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText8.Location = New Point(31, 415)
        VarText8.MaxLength = 15
        VarText8.Multiline = True
        VarText8.Name = "VarText8"
        VarText8.Size = New Size(113, 29)
        VarText8.TabIndex = 415
        VarText8.Text = "Variable 8"
        VarText8.TextAlign = HorizontalAlignment.Center
        '
        'Var7Type
        '
        Var7Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var7Type.FormattingEnabled = True
        Var7Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var7Type.Location = New Point(153, 363)
        Var7Type.Name = "Var7Type"
        Var7Type.Size = New Size(94, 24)
        Var7Type.TabIndex = 414
        '
        'VarButton7
        '
        VarButton7.AutoSize = True
        VarButton7.Checked = True
        VarButton7.CheckState = CheckState.Checked
        VarButton7.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton7.Location = New Point(261, 365)
        VarButton7.Margin = New Padding(2)
        VarButton7.Name = "VarButton7"
        VarButton7.Size = New Size(61, 20)
        VarButton7.TabIndex = 413
        VarButton7.Text = "Enable"
        VarButton7.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx7
        '
        ReadOnlyCkBx7.AutoSize = True
        ReadOnlyCkBx7.Checked = True
        ReadOnlyCkBx7.CheckState = CheckState.Checked
        ReadOnlyCkBx7.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx7.Location = New Point(336, 365)
        ReadOnlyCkBx7.Margin = New Padding(2)
        ReadOnlyCkBx7.Name = "ReadOnlyCkBx7"
        ReadOnlyCkBx7.Size = New Size(80, 20)
        ReadOnlyCkBx7.TabIndex = 412
        ReadOnlyCkBx7.Text = "Read Only"
        ReadOnlyCkBx7.UseVisualStyleBackColor = True
        '
        'VarText7
        '
        VarText7.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText7.Location = New Point(31, 363)
        VarText7.MaxLength = 15
        VarText7.Multiline = True
        VarText7.Name = "VarText7"
        VarText7.Size = New Size(113, 29)
        VarText7.TabIndex = 411
        VarText7.Text = "Variable 7"
        VarText7.TextAlign = HorizontalAlignment.Center
        '
        'Var6Type
        '
        Var6Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var6Type.FormattingEnabled = True
        Var6Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var6Type.Location = New Point(153, 311)
        Var6Type.Name = "Var6Type"
        Var6Type.Size = New Size(94, 24)
        Var6Type.TabIndex = 410
        '
        'VarButton6
        '
        VarButton6.AutoSize = True
        VarButton6.Checked = True
        VarButton6.CheckState = CheckState.Checked
        VarButton6.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton6.Location = New Point(261, 313)
        VarButton6.Margin = New Padding(2)
        VarButton6.Name = "VarButton6"
        VarButton6.Size = New Size(61, 20)
        VarButton6.TabIndex = 409
        VarButton6.Text = "Enable"
        VarButton6.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx6
        '
        ReadOnlyCkBx6.AutoSize = True
        ReadOnlyCkBx6.Checked = True
        ReadOnlyCkBx6.CheckState = CheckState.Checked
        ReadOnlyCkBx6.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx6.Location = New Point(336, 313)
        ReadOnlyCkBx6.Margin = New Padding(2)
        ReadOnlyCkBx6.Name = "ReadOnlyCkBx6"
        ReadOnlyCkBx6.Size = New Size(80, 20)
        ReadOnlyCkBx6.TabIndex = 408
        ReadOnlyCkBx6.Text = "Read Only"
        ReadOnlyCkBx6.UseVisualStyleBackColor = True
        '
        'VarText6
        '
        VarText6.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText6.Location = New Point(31, 311)
        VarText6.MaxLength = 15
        VarText6.Multiline = True
        VarText6.Name = "VarText6"
        VarText6.Size = New Size(113, 29)
        VarText6.TabIndex = 407
        VarText6.Text = "Variable 6"
        VarText6.TextAlign = HorizontalAlignment.Center
        '
        'Var5Type
        '
        Var5Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var5Type.FormattingEnabled = True
        Var5Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var5Type.Location = New Point(153, 259)
        Var5Type.Name = "Var5Type"
        Var5Type.Size = New Size(94, 24)
        Var5Type.TabIndex = 406
        '
        'VarButton5
        '
        VarButton5.AutoSize = True
        VarButton5.Checked = True
        VarButton5.CheckState = CheckState.Checked
        VarButton5.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton5.Location = New Point(261, 261)
        VarButton5.Margin = New Padding(2)
        VarButton5.Name = "VarButton5"
        VarButton5.Size = New Size(61, 20)
        VarButton5.TabIndex = 405
        VarButton5.Text = "Enable"
        VarButton5.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx5
        '
        ReadOnlyCkBx5.AutoSize = True
        ReadOnlyCkBx5.Checked = True
        ReadOnlyCkBx5.CheckState = CheckState.Checked
        ReadOnlyCkBx5.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx5.Location = New Point(336, 261)
        ReadOnlyCkBx5.Margin = New Padding(2)
        ReadOnlyCkBx5.Name = "ReadOnlyCkBx5"
        ReadOnlyCkBx5.Size = New Size(80, 20)
        ReadOnlyCkBx5.TabIndex = 404
        ReadOnlyCkBx5.Text = "Read Only"
        ReadOnlyCkBx5.UseVisualStyleBackColor = True
        '
        'VarText5
        '
        VarText5.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText5.Location = New Point(31, 259)
        VarText5.MaxLength = 15
        VarText5.Multiline = True
        VarText5.Name = "VarText5"
        VarText5.Size = New Size(113, 29)
        VarText5.TabIndex = 403
        VarText5.Text = "Variable 5"
        VarText5.TextAlign = HorizontalAlignment.Center
        '
        'Var4Type
        '
        Var4Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var4Type.FormattingEnabled = True
        Var4Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var4Type.Location = New Point(153, 207)
        Var4Type.Name = "Var4Type"
        Var4Type.Size = New Size(94, 24)
        Var4Type.TabIndex = 402
        '
        'VarButton4
        '
        VarButton4.AutoSize = True
        VarButton4.Checked = True
        VarButton4.CheckState = CheckState.Checked
        VarButton4.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton4.Location = New Point(261, 209)
        VarButton4.Margin = New Padding(2)
        VarButton4.Name = "VarButton4"
        VarButton4.Size = New Size(61, 20)
        VarButton4.TabIndex = 401
        VarButton4.Text = "Enable"
        VarButton4.UseVisualStyleBackColor = True
        '
        'ReadOnlyCkBx4
        '
        ReadOnlyCkBx4.AutoSize = True
        ReadOnlyCkBx4.Checked = True
        ReadOnlyCkBx4.CheckState = CheckState.Checked
        ReadOnlyCkBx4.Font = New Font("Segoe UI Variable Display Semib", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx4.Location = New Point(336, 209)
        ReadOnlyCkBx4.Margin = New Padding(2)
        ReadOnlyCkBx4.Name = "ReadOnlyCkBx4"
        ReadOnlyCkBx4.Size = New Size(80, 20)
        ReadOnlyCkBx4.TabIndex = 400
        ReadOnlyCkBx4.Text = "Read Only"
        ReadOnlyCkBx4.UseVisualStyleBackColor = True
        '
        'VarText4
        '
        VarText4.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText4.Location = New Point(31, 207)
        VarText4.MaxLength = 15
        VarText4.Multiline = True
        VarText4.Name = "VarText4"
        VarText4.Size = New Size(113, 29)
        VarText4.TabIndex = 399
        VarText4.Text = "Variable 4"
        VarText4.TextAlign = HorizontalAlignment.Center
        '
        'Var3Type
        '
        Var3Type.Font = New Font("Segoe UI Variable Text Semibold", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var3Type.FormattingEnabled = True
        Var3Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var3Type.Location = New Point(153, 155)
        Var3Type.Name = "Var3Type"
    End Sub

End Class
