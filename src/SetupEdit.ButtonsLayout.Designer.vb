Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SetupEdit))
        Var3Type.Size = New Size(94, 24)
        Var3Type.TabIndex = 398
        VarButton3.AutoSize = True
        VarButton3.Checked = True
        VarButton3.CheckState = CheckState.Checked
        VarButton3.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton3.Location = New Point(261, 157)
        VarButton3.Margin = New Padding(2)
        VarButton3.Name = "VarButton3"
        VarButton3.Size = New Size(61, 20)
        VarButton3.TabIndex = 397
        VarButton3.Text = "Enable"
        VarButton3.UseVisualStyleBackColor = True
        ReadOnlyCkBx3.AutoSize = True
        ReadOnlyCkBx3.Checked = True
        ReadOnlyCkBx3.CheckState = CheckState.Checked
        ReadOnlyCkBx3.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx3.Location = New Point(336, 157)
        ReadOnlyCkBx3.Margin = New Padding(2)
        ReadOnlyCkBx3.Name = "ReadOnlyCkBx3"
        ReadOnlyCkBx3.Size = New Size(80, 20)
        ReadOnlyCkBx3.TabIndex = 396
        ReadOnlyCkBx3.Text = "Read Only"
        ReadOnlyCkBx3.UseVisualStyleBackColor = True
        VarText3.Font = New Font("Segoe UI Variable Text Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText3.Location = New Point(31, 155)
        VarText3.MaxLength = 15
        VarText3.Multiline = True
        VarText3.Name = "VarText3"
        VarText3.Size = New Size(113, 29)
        VarText3.TabIndex = 395
        VarText3.Text = "Variable 3"
        VarText3.TextAlign = HorizontalAlignment.Center
        Var2Type.Font = New Font("Segoe UI Variable Text Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var2Type.FormattingEnabled = True
        Var2Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var2Type.Location = New Point(153, 103)
        Var2Type.Name = "Var2Type"
        Var2Type.Size = New Size(94, 24)
        Var2Type.TabIndex = 394
        VarButton2.AutoSize = True
        VarButton2.Checked = True
        VarButton2.CheckState = CheckState.Checked
        VarButton2.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton2.Location = New Point(261, 105)
        VarButton2.Margin = New Padding(2)
        VarButton2.Name = "VarButton2"
        VarButton2.Size = New Size(61, 20)
        VarButton2.TabIndex = 393
        VarButton2.Text = "Enable"
        VarButton2.UseVisualStyleBackColor = True
        ReadOnlyCkBx2.AutoSize = True
        ReadOnlyCkBx2.Checked = True
        ReadOnlyCkBx2.CheckState = CheckState.Checked
        ReadOnlyCkBx2.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx2.Location = New Point(336, 105)
        ReadOnlyCkBx2.Margin = New Padding(2)
        ReadOnlyCkBx2.Name = "ReadOnlyCkBx2"
        ReadOnlyCkBx2.Size = New Size(80, 20)
        ReadOnlyCkBx2.TabIndex = 392
        ReadOnlyCkBx2.Text = "Read Only"
        ReadOnlyCkBx2.UseVisualStyleBackColor = True
        VarText2.Font = New Font("Segoe UI Variable Text Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText2.Location = New Point(31, 103)
        VarText2.MaxLength = 15
        VarText2.Multiline = True
        VarText2.Name = "VarText2"
        VarText2.Size = New Size(113, 29)
        VarText2.TabIndex = 391
        VarText2.Text = "Variable 2"
        VarText2.TextAlign = HorizontalAlignment.Center
        TypeLbl.AutoSize = True
        TypeLbl.Font = New Font("Segoe UI Variable Display", 15.75!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        TypeLbl.ForeColor = Color.Navy
        TypeLbl.Location = New Point(157, 18)
        TypeLbl.Name = "TypeLbl"
        TypeLbl.Size = New Size(64, 28)
        TypeLbl.TabIndex = 390
        TypeLbl.Text = "Type:"
        VarName.AutoSize = True
        VarName.Font = New Font("Segoe UI Variable Display", 15.75!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarName.ForeColor = Color.Navy
        VarName.Location = New Point(35, 18)
        VarName.Name = "VarName"
        VarName.Size = New Size(74, 28)
        VarName.TabIndex = 389
        VarName.Text = "Name:"
        Var1Type.Font = New Font("Segoe UI Variable Text Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Var1Type.FormattingEnabled = True
        Var1Type.Items.AddRange(New Object() {"Analog", "Digital"})
        Var1Type.Location = New Point(153, 51)
        Var1Type.Name = "Var1Type"
        Var1Type.Size = New Size(94, 24)
        Var1Type.TabIndex = 388
        VarButton1.AutoSize = True
        VarButton1.Checked = True
        VarButton1.CheckState = CheckState.Checked
        VarButton1.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarButton1.Location = New Point(261, 53)
        VarButton1.Margin = New Padding(2)
        VarButton1.Name = "VarButton1"
        VarButton1.Size = New Size(61, 20)
        VarButton1.TabIndex = 387
        VarButton1.Text = "Enable"
        VarButton1.UseVisualStyleBackColor = True
        ReadOnlyCkBx1.AutoSize = True
        ReadOnlyCkBx1.Checked = True
        ReadOnlyCkBx1.CheckState = CheckState.Checked
        ReadOnlyCkBx1.Font = New Font("Segoe UI Variable Display Semib", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReadOnlyCkBx1.Location = New Point(336, 53)
        ReadOnlyCkBx1.Margin = New Padding(2)
        ReadOnlyCkBx1.Name = "ReadOnlyCkBx1"
        ReadOnlyCkBx1.Size = New Size(80, 20)
        ReadOnlyCkBx1.TabIndex = 386
        ReadOnlyCkBx1.Text = "Read Only"
        ReadOnlyCkBx1.UseVisualStyleBackColor = True
        VarText1.Font = New Font("Segoe UI Variable Text Semibold", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        VarText1.Location = New Point(31, 51)
        VarText1.MaxLength = 15
        VarText1.Multiline = True
        VarText1.Name = "VarText1"
        VarText1.Size = New Size(113, 29)
        VarText1.TabIndex = 385
        VarText1.Text = "Variable 1"
        VarText1.TextAlign = HorizontalAlignment.Center
        Label12.AutoSize = True
        Label12.Font = New Font("Segoe UI Variable Display", 15.75!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label12.ForeColor = Color.Navy
        Label12.ImeMode = ImeMode.NoControl
        Label12.Location = New Point(373, 4)
        Label12.Name = "Label12"
        Label12.Size = New Size(141, 28)
        Label12.TabIndex = 384
        Label12.Text = "WELVIMEX Variables"
        CancelBut.BackColor = Color.Gainsboro
        CancelBut.Font = New Font("Segoe UI Variable Display", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CancelBut.ForeColor = Color.Black
        CancelBut.Location = New Point(421, 502)
        CancelBut.Margin = New Padding(2)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(122, 57)
        CancelBut.TabIndex = 201
        CancelBut.Text = "Cancel"
        CancelBut.UseVisualStyleBackColor = True
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Segoe UI Variable Display", 14.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(29, 502)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 64)
        ExitButton.TabIndex = 231
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        WELVIMEXNameTxtBx.Font = New Font("Segoe UI Variable Display", 15.75!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        WELVIMEXNameTxtBx.Location = New Point(178, 532)
        WELVIMEXNameTxtBx.MaxLength = 14
        WELVIMEXNameTxtBx.Name = "WELVIMEXNameTxtBx"
        WELVIMEXNameTxtBx.Size = New Size(229, 35)
        WELVIMEXNameTxtBx.TabIndex = 287
        WELVIMEXNameTxtBx.Text = "WELVIMEX Name"
        Label3.Font = New Font("Segoe UI Variable Display", 15.75!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.Navy
        Label3.Location = New Point(174, 502)
        Label3.Name = "Label3"
        Label3.Size = New Size(124, 26)
        Label3.TabIndex = 286
        Label3.Text = "WELVIMEX Name:"
        Label3.TextAlign = ContentAlignment.MiddleLeft
        WELVIMEXScanTimer.Interval = 5000
        AutoScaleDimensions = New SizeF(96.0!, 96.0!)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        BackColor = SystemColors.Control
        ClientSize = New Size(987, 591)
        Controls.Add(WELVIMEXNameTxtBx)
        Controls.Add(Label3)
        Controls.Add(ExitButton)
        Controls.Add(CancelBut)
        Controls.Add(SetupTab)
        Font = New Font("Segoe UI Variable Display", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "SetupEdit"
        Text = "Configure Selected WELVIMEX"
        SetupTab.ResumeLayout(False)
        ConfigPage.ResumeLayout(False)
        ConfigPage.PerformLayout()
        LimitGrpBx.ResumeLayout(False)
        LimitGrpBx.PerformLayout()
        PVGpBx.ResumeLayout(False)
        PVGpBx.PerformLayout()
        AnalogInPage.ResumeLayout(False)
        AnalogInPage.PerformLayout()
        EventsPage.ResumeLayout(False)
        EventsPage.PerformLayout()
        IOVariables.ResumeLayout(False)
        IOVariables.PerformLayout()
        ResumeLayout(False)
        PerformLayout()

    End Sub
End Class
