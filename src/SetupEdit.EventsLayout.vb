Partial Public Class SetupEdit
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        '
        'SlotCkBx21
        '
        SlotCkBx21.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SlotCkBx21.Location = New System.Drawing.Point(231, 185)
        SlotCkBx21.Margin = New System.Windows.Forms.Padding(2)
        SlotCkBx21.Name = "SlotCkBx21"
        SlotCkBx21.Size = New System.Drawing.Size(78, 30)
        SlotCkBx21.TabIndex = 564
        SlotCkBx21.Text = "Slot 2"
        SlotCkBx21.UseVisualStyleBackColor = True
        '
        'SlotCkBx14
        '
        SlotCkBx14.AutoSize = True
        SlotCkBx14.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SlotCkBx14.Location = New System.Drawing.Point(231, 152)
        SlotCkBx14.Margin = New System.Windows.Forms.Padding(2)
        SlotCkBx14.Name = "SlotCkBx14"
        SlotCkBx14.Size = New System.Drawing.Size(75, 30)
        SlotCkBx14.TabIndex = 563
        SlotCkBx14.Text = "Slot 1"
        SlotCkBx14.UseVisualStyleBackColor = True
        '
        'SlotCkBx13
        '
        SlotCkBx13.AutoSize = True
        SlotCkBx13.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SlotCkBx13.Location = New System.Drawing.Point(231, 119)
        SlotCkBx13.Margin = New System.Windows.Forms.Padding(2)
        SlotCkBx13.Name = "SlotCkBx13"
        SlotCkBx13.Size = New System.Drawing.Size(75, 30)
        SlotCkBx13.TabIndex = 562
        SlotCkBx13.Text = "Slot 1"
        SlotCkBx13.UseVisualStyleBackColor = True
        '
        'SlotCkBx12
        '
        SlotCkBx12.AutoSize = True
        SlotCkBx12.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SlotCkBx12.Location = New System.Drawing.Point(231, 86)
        SlotCkBx12.Margin = New System.Windows.Forms.Padding(2)
        SlotCkBx12.Name = "SlotCkBx12"
        SlotCkBx12.Size = New System.Drawing.Size(75, 30)
        SlotCkBx12.TabIndex = 561
        SlotCkBx12.Text = "Slot 1"
        SlotCkBx12.UseVisualStyleBackColor = True
        '
        'SlotCkBx11
        '
        SlotCkBx11.AutoSize = True
        SlotCkBx11.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        SlotCkBx11.Location = New System.Drawing.Point(231, 57)
        SlotCkBx11.Margin = New System.Windows.Forms.Padding(2)
        SlotCkBx11.Name = "SlotCkBx11"
        SlotCkBx11.Size = New System.Drawing.Size(75, 30)
        SlotCkBx11.TabIndex = 559
        SlotCkBx11.Text = "Slot 1"
        SlotCkBx11.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Label1.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Navy
        Label1.Location = New System.Drawing.Point(611, 62)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(322, 31)
        Label1.TabIndex = 310
        Label1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'EventsPage
        '
        EventsPage.BackColor = SystemColors.Control
        EventsPage.Controls.Add(Label5)
        EventsPage.Controls.Add(Label4)
        EventsPage.Controls.Add(DigitalInTxBx4)
        EventsPage.Controls.Add(DigitalInTxBx3)
        EventsPage.Controls.Add(DigitalInTxBx2)
        EventsPage.Controls.Add(DigitalInTxBx1)
        EventsPage.Controls.Add(ReadOnly8)
        EventsPage.Controls.Add(ReadOnly7)
        EventsPage.Controls.Add(ReadOnly6)
        EventsPage.Controls.Add(ReadOnly5)
        EventsPage.Controls.Add(ReadOnly4)
        EventsPage.Controls.Add(ReadOnly3)
        EventsPage.Controls.Add(ReadOnly2)
        EventsPage.Controls.Add(ReadOnly1)
        EventsPage.Controls.Add(EventText8)
        EventsPage.Controls.Add(EventText7)
        EventsPage.Controls.Add(EventText6)
        EventsPage.Controls.Add(EventText5)
        EventsPage.Controls.Add(EventText4)
        EventsPage.Controls.Add(EventText3)
        EventsPage.Controls.Add(EventText2)
        EventsPage.Controls.Add(EventText1)
        EventsPage.Controls.Add(OutButton8)
        EventsPage.Controls.Add(OutButton7)
        EventsPage.Controls.Add(OutButton6)
        EventsPage.Controls.Add(OutButton5)
        EventsPage.Controls.Add(OutButton4)
        EventsPage.Controls.Add(OutButton3)
        EventsPage.Controls.Add(OutButton2)
        EventsPage.Controls.Add(Label8)
        EventsPage.Controls.Add(OutButton1)
        EventsPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventsPage.Location = New Point(4, 35)
        EventsPage.Name = "EventsPage"
        EventsPage.Padding = New Padding(3)
        EventsPage.Size = New Size(954, 466)
        EventsPage.TabIndex = 1
        EventsPage.Text = "Events"
        '
        'Label5
        '
        Label5.AutoSize = True
        Label5.BackColor = SystemColors.Info
        Label5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label5.Location = New Point(674, 174)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(165, 63)
        Label5.TabIndex = 276
        Label5.Text = "Edit Event Output and" & vbCrLf & "Event Input Names if " & vbCrLf & "Desired!"
        '
        'DigitalInTxBx4
        '
        DigitalInTxBx4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx4.Location = New Point(479, 248)
        DigitalInTxBx4.MaxLength = 16
        DigitalInTxBx4.Multiline = True
        DigitalInTxBx4.Name = "DigitalInTxBx4"
        DigitalInTxBx4.Size = New Size(120, 48)
        DigitalInTxBx4.TabIndex = 273
        DigitalInTxBx4.Text = "Event Input 4"
        DigitalInTxBx4.TextAlign = HorizontalAlignment.Center
        '
        'DigitalInTxBx3
        '
        DigitalInTxBx3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx3.Location = New Point(479, 180)
        DigitalInTxBx3.MaxLength = 16
        DigitalInTxBx3.Multiline = True
        DigitalInTxBx3.Name = "DigitalInTxBx3"
        DigitalInTxBx3.Size = New Size(120, 48)
        DigitalInTxBx3.TabIndex = 271
        DigitalInTxBx3.Text = "Event Input 3"
        DigitalInTxBx3.TextAlign = HorizontalAlignment.Center
        '
        'DigitalInTxBx2
        '
        DigitalInTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx2.Location = New Point(479, 119)
        DigitalInTxBx2.MaxLength = 16
        DigitalInTxBx2.Multiline = True
        DigitalInTxBx2.Name = "DigitalInTxBx2"
        DigitalInTxBx2.Size = New Size(120, 48)
        DigitalInTxBx2.TabIndex = 269
        DigitalInTxBx2.Text = "Event Input 2"
        DigitalInTxBx2.TextAlign = HorizontalAlignment.Center
        '
        'DigitalInTxBx1
        '
        DigitalInTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        DigitalInTxBx1.Location = New Point(479, 55)
        DigitalInTxBx1.MaxLength = 16
        DigitalInTxBx1.Multiline = True
        DigitalInTxBx1.Name = "DigitalInTxBx1"
        DigitalInTxBx1.Size = New Size(122, 48)
        DigitalInTxBx1.TabIndex = 267
        DigitalInTxBx1.Text = "Event Input 1"
        DigitalInTxBx1.TextAlign = HorizontalAlignment.Center
        '
        'ReadOnly8
        '
        ReadOnly8.AutoSize = True
        ReadOnly8.Checked = True
        ReadOnly8.CheckState = CheckState.Checked
        ReadOnly8.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly8.Location = New Point(273, 412)
        ReadOnly8.Margin = New Padding(2)
        ReadOnly8.Name = "ReadOnly8"
        ReadOnly8.Size = New Size(114, 30)
        ReadOnly8.TabIndex = 237
        ReadOnly8.Text = "Read Only"
        ReadOnly8.UseVisualStyleBackColor = True
        '
        'ReadOnly7
        '
        ReadOnly7.AutoSize = True
        ReadOnly7.Checked = True
        ReadOnly7.CheckState = CheckState.Checked
        ReadOnly7.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly7.Location = New Point(273, 359)
        ReadOnly7.Margin = New Padding(2)
        ReadOnly7.Name = "ReadOnly7"
        ReadOnly7.Size = New Size(114, 30)
        ReadOnly7.TabIndex = 236
        ReadOnly7.Text = "Read Only"
        ReadOnly7.UseVisualStyleBackColor = True
        '
        'ReadOnly6
        '
        ReadOnly6.AutoSize = True
        ReadOnly6.Checked = True
        ReadOnly6.CheckState = CheckState.Checked
        ReadOnly6.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly6.Location = New Point(273, 306)
        ReadOnly6.Margin = New Padding(2)
        ReadOnly6.Name = "ReadOnly6"
        ReadOnly6.Size = New Size(114, 30)
        ReadOnly6.TabIndex = 235
        ReadOnly6.Text = "Read Only"
        ReadOnly6.UseVisualStyleBackColor = True
        '
        'ReadOnly5
        '
        ReadOnly5.AutoSize = True
        ReadOnly5.Checked = True
        ReadOnly5.CheckState = CheckState.Checked
        ReadOnly5.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly5.Location = New Point(273, 253)
        ReadOnly5.Margin = New Padding(2)
        ReadOnly5.Name = "ReadOnly5"
        ReadOnly5.Size = New Size(114, 30)
        ReadOnly5.TabIndex = 234
        ReadOnly5.Text = "Read Only"
        ReadOnly5.UseVisualStyleBackColor = True
        '
        'ReadOnly4
        '
        ReadOnly4.AutoSize = True
        ReadOnly4.Checked = True
        ReadOnly4.CheckState = CheckState.Checked
        ReadOnly4.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly4.Location = New Point(273, 200)
        ReadOnly4.Margin = New Padding(2)
        ReadOnly4.Name = "ReadOnly4"
        ReadOnly4.Size = New Size(114, 30)
        ReadOnly4.TabIndex = 233
        ReadOnly4.Text = "Read Only"
        ReadOnly4.UseVisualStyleBackColor = True
        '
        'ReadOnly3
        '
        ReadOnly3.AutoSize = True
        ReadOnly3.Checked = True
        ReadOnly3.CheckState = CheckState.Checked
        ReadOnly3.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly3.Location = New Point(273, 147)
        ReadOnly3.Margin = New Padding(2)
        ReadOnly3.Name = "ReadOnly3"
        ReadOnly3.Size = New Size(114, 30)
        ReadOnly3.TabIndex = 232
        ReadOnly3.Text = "Read Only"
        ReadOnly3.UseVisualStyleBackColor = True
        '
        'ReadOnly2
        '
        ReadOnly2.AutoSize = True
        ReadOnly2.Checked = True
        ReadOnly2.CheckState = CheckState.Checked
        ReadOnly2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly2.Location = New Point(273, 94)
        ReadOnly2.Margin = New Padding(2)
        ReadOnly2.Name = "ReadOnly2"
        ReadOnly2.Size = New Size(114, 30)
        ReadOnly2.TabIndex = 231
        ReadOnly2.Text = "Read Only"
        ReadOnly2.UseVisualStyleBackColor = True
        '
        'ReadOnly1
        '
        ReadOnly1.AutoSize = True
        ReadOnly1.Checked = True
        ReadOnly1.CheckState = CheckState.Checked
        ReadOnly1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly1.Location = New Point(273, 41)
        ReadOnly1.Margin = New Padding(2)
        ReadOnly1.Name = "ReadOnly1"
        ReadOnly1.Size = New Size(114, 30)
        ReadOnly1.TabIndex = 230
        ReadOnly1.Text = "Read Only"
        ReadOnly1.UseVisualStyleBackColor = True
        '
        'EventText8
        '
        EventText8.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText8.Location = New Point(14, 405)
        EventText8.MaxLength = 16
        EventText8.Multiline = True
        EventText8.Name = "EventText8"
        EventText8.Size = New Size(113, 48)
        EventText8.TabIndex = 214
        EventText8.Text = "Event 8 Output"
        EventText8.TextAlign = HorizontalAlignment.Center
        '
        'EventText7
        '
        EventText7.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText7.Location = New Point(14, 352)
        EventText7.MaxLength = 16
        EventText7.Multiline = True
        EventText7.Name = "EventText7"
        EventText7.Size = New Size(113, 48)
        EventText7.TabIndex = 212
        EventText7.Text = "Event 7 Output"
        EventText7.TextAlign = HorizontalAlignment.Center
        '
        'EventText6
        '
        EventText6.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText6.Location = New Point(14, 299)
        EventText6.MaxLength = 16
        EventText6.Multiline = True
        EventText6.Name = "EventText6"
        EventText6.Size = New Size(113, 48)
        EventText6.TabIndex = 210
        EventText6.Text = "Event 6 Output"
        EventText6.TextAlign = HorizontalAlignment.Center
        '
        'EventText5
        '
        EventText5.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText5.Location = New Point(14, 246)
        EventText5.MaxLength = 16
        EventText5.Multiline = True
        EventText5.Name = "EventText5"
        EventText5.Size = New Size(113, 48)
        EventText5.TabIndex = 208
        EventText5.Text = "Event 5 Output"
        EventText5.TextAlign = HorizontalAlignment.Center
        '
        'EventText4
        '
        EventText4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText4.Location = New Point(14, 193)
        EventText4.MaxLength = 16
        EventText4.Multiline = True
        EventText4.Name = "EventText4"
        EventText4.Size = New Size(113, 48)
        EventText4.TabIndex = 206
        EventText4.Text = "Event 4 Output"
        EventText4.TextAlign = HorizontalAlignment.Center
        '
        'EventText3
        '
        EventText3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText3.Location = New Point(14, 140)
        EventText3.MaxLength = 16
        EventText3.Multiline = True
        EventText3.Name = "EventText3"
        EventText3.Size = New Size(113, 48)
        EventText3.TabIndex = 204
        EventText3.Text = "Event 3 Output"
        EventText3.TextAlign = HorizontalAlignment.Center
        '
        'EventText2
        '
        EventText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText2.Location = New Point(14, 87)
        EventText2.MaxLength = 16
        EventText2.Multiline = True
        EventText2.Name = "EventText2"
        EventText2.Size = New Size(113, 48)
        EventText2.TabIndex = 202
        EventText2.Text = "Event 2 Output"
        EventText2.TextAlign = HorizontalAlignment.Center
        '
        'EventText1
        '
        EventText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText1.Location = New Point(15, 34)
        EventText1.MaxLength = 16
        EventText1.Multiline = True
        EventText1.Name = "EventText1"
        EventText1.Size = New Size(113, 48)
        EventText1.TabIndex = 198
        EventText1.Text = "Event 1 Output"
        EventText1.TextAlign = HorizontalAlignment.Center
        '
        'OutButton8
        '
        OutButton8.BackColor = Color.Gainsboro
        OutButton8.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton8.Location = New Point(133, 405)
        OutButton8.Name = "OutButton8"
        OutButton8.Size = New Size(122, 44)
        OutButton8.TabIndex = 213
        OutButton8.Text = "Not Used"
        OutButton8.UseVisualStyleBackColor = True
        '
        'OutButton7
        '
        OutButton7.BackColor = Color.Gainsboro
        OutButton7.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton7.Location = New Point(133, 352)
        OutButton7.Name = "OutButton7"
        OutButton7.Size = New Size(122, 44)
        OutButton7.TabIndex = 211
        OutButton7.Text = "Not Used"
        OutButton7.UseVisualStyleBackColor = True
        AnalogInPage.Controls.Add(Label11)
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
        'SlotTxBx44
        '
        SlotTxBx44.Location = New Point(608, 152)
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
        ' 
        ' InputStateLbl1
        ' 
        InputStateLbl1.AutoSize = False
        InputStateLbl1.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputStateLbl1.Location = New Point(380, 47)
        InputStateLbl1.Name = "InputStateLbl1"
        InputStateLbl1.Size = New Size(95, 45)
        InputStateLbl1.Text = "No Input" & vbCrLf & "Source"
        InputStateLbl1.TextAlign = ContentAlignment.MiddleCenter
        EventsPage.Controls.Add(InputStateLbl1)
        ' 
        ' InputStateLbl2
        ' 
        InputStateLbl2.AutoSize = False
        InputStateLbl2.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputStateLbl2.Location = New Point(380, 111)
        InputStateLbl2.Name = "InputStateLbl2"
        InputStateLbl2.Size = New Size(95, 45)
        InputStateLbl2.Text = "No Input" & vbCrLf & "Source"
        InputStateLbl2.TextAlign = ContentAlignment.MiddleCenter
        EventsPage.Controls.Add(InputStateLbl2)
        ' 
        ' InputStateLbl3
        ' 
        InputStateLbl3.AutoSize = False
        InputStateLbl3.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputStateLbl3.Location = New Point(380, 172)
        InputStateLbl3.Name = "InputStateLbl3"
        InputStateLbl3.Size = New Size(95, 45)
        InputStateLbl3.Text = "No Input" & vbCrLf & "Source"
        InputStateLbl3.TextAlign = ContentAlignment.MiddleCenter
        EventsPage.Controls.Add(InputStateLbl3)
        ' 
        ' InputStateLbl4
        ' 
        InputStateLbl4.AutoSize = False
        InputStateLbl4.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputStateLbl4.Location = New Point(380, 240)
        InputStateLbl4.Name = "InputStateLbl4"
        InputStateLbl4.Size = New Size(95, 45)
        InputStateLbl4.Text = "No Input" & vbCrLf & "Source"
        InputStateLbl4.TextAlign = ContentAlignment.MiddleCenter
        EventsPage.Controls.Add(InputStateLbl4)
        ' 
        ' Label13
        ' 
        Label13.AutoSize = False
        Label13.Font = New Font("Segoe UI Variable Display", 9.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label13.Location = New Point(380, 20)
        Label13.Name = "Label13"
        Label13.Size = New Size(230, 25)
        Label13.Text = "Event Input Names"
        Label13.TextAlign = ContentAlignment.MiddleCenter
        EventsPage.Controls.Add(Label13)
    End Sub
End Class
