<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PMSetupEdit
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PMSetupEdit))
        SetupTab = New TabControl()
        SensorPage = New TabPage()
        InputScaleLbl = New Label()
        InputScaleCmBx = New ComboBox()
        ProfileCkBx = New CheckBox()
        UnitsTxBx2 = New TextBox()
        UnitsTxBx1 = New TextBox()
        Label1 = New Label()
        CancelBut = New Button()
        LimitBtn1 = New Button()
        LimitTxBx1 = New TextBox()
        NameTxBx2 = New TextBox()
        NameTxBx1 = New TextBox()
        LoopCmboBx2 = New ComboBox()
        SensorPresentBtn2 = New Button()
        SensorPresentBtn1 = New Button()
        Label22 = New Label()
        Label20 = New Label()
        Label21 = New Label()
        LoopCmboBx1 = New ComboBox()
        EventsPage = New TabPage()
        ReadOnly2 = New CheckBox()
        ReadOnly1 = New CheckBox()
        AlarmText4 = New TextBox()
        AlarmText3 = New TextBox()
        AlarmText2 = New TextBox()
        EventText2 = New TextBox()
        AlarmText1 = New TextBox()
        EventText1 = New TextBox()
        AlarmButton4 = New Button()
        AlarmButton3 = New Button()
        AlarmButton2 = New Button()
        OutButton2 = New Button()
        AlarmButton1 = New Button()
        Label8 = New Label()
        AlarmLbl = New Label()
        OutButton1 = New Button()
        ExitButton = New Button()
        PMNameTxtBx = New TextBox()
        Label2 = New Label()
        Button1 = New Button()
        SetupTab.SuspendLayout()
        SensorPage.SuspendLayout()
        EventsPage.SuspendLayout()
        SuspendLayout()
        ' 
        ' SetupTab
        ' 
        SetupTab.Controls.Add(SensorPage)
        SetupTab.Controls.Add(EventsPage)
        SetupTab.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SetupTab.Location = New Point(12, 14)
        SetupTab.Name = "SetupTab"
        SetupTab.SelectedIndex = 0
        SetupTab.Size = New Size(559, 580)
        SetupTab.TabIndex = 200
        ' 
        ' SensorPage
        ' 
        SensorPage.Controls.Add(InputScaleLbl)
        SensorPage.Controls.Add(InputScaleCmBx)
        SensorPage.Controls.Add(ProfileCkBx)
        SensorPage.Controls.Add(UnitsTxBx2)
        SensorPage.Controls.Add(UnitsTxBx1)
        SensorPage.Controls.Add(Label1)
        SensorPage.Controls.Add(CancelBut)
        SensorPage.Controls.Add(LimitBtn1)
        SensorPage.Controls.Add(LimitTxBx1)
        SensorPage.Controls.Add(NameTxBx2)
        SensorPage.Controls.Add(NameTxBx1)
        SensorPage.Controls.Add(LoopCmboBx2)
        SensorPage.Controls.Add(SensorPresentBtn2)
        SensorPage.Controls.Add(SensorPresentBtn1)
        SensorPage.Controls.Add(Label22)
        SensorPage.Controls.Add(Label20)
        SensorPage.Controls.Add(Label21)
        SensorPage.Controls.Add(LoopCmboBx1)
        SensorPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        SensorPage.Location = New Point(4, 31)
        SensorPage.Name = "SensorPage"
        SensorPage.Size = New Size(551, 545)
        SensorPage.TabIndex = 3
        SensorPage.Text = "Sensor Setup"
        SensorPage.UseVisualStyleBackColor = True
        ' 
        ' InputScaleLbl
        ' 
        InputScaleLbl.AutoSize = True
        InputScaleLbl.BackColor = Color.Transparent
        InputScaleLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputScaleLbl.ForeColor = Color.Black
        InputScaleLbl.Location = New Point(219, 391)
        InputScaleLbl.Name = "InputScaleLbl"
        InputScaleLbl.Size = New Size(84, 32)
        InputScaleLbl.TabIndex = 666
        InputScaleLbl.Text = "Input Values" & vbCrLf & "Decimal Scale"
        InputScaleLbl.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' InputScaleCmBx
        ' 
        InputScaleCmBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        InputScaleCmBx.FormattingEnabled = True
        InputScaleCmBx.Items.AddRange(New Object() {"Whole", "Tenths", "Hundredths", "Thousandths"})
        InputScaleCmBx.Location = New Point(219, 428)
        InputScaleCmBx.Margin = New Padding(3, 2, 3, 2)
        InputScaleCmBx.Name = "InputScaleCmBx"
        InputScaleCmBx.Size = New Size(100, 24)
        InputScaleCmBx.TabIndex = 667
        ' 
        ' ProfileCkBx
        ' 
        ProfileCkBx.AutoSize = True
        ProfileCkBx.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ProfileCkBx.Location = New Point(200, 292)
        ProfileCkBx.Name = "ProfileCkBx"
        ProfileCkBx.Size = New Size(162, 56)
        ProfileCkBx.TabIndex = 314
        ProfileCkBx.Text = "Profiles Used in " & vbCrLf & "PM Controller"
        ProfileCkBx.UseVisualStyleBackColor = True
        ' 
        ' UnitsTxBx2
        ' 
        UnitsTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UnitsTxBx2.Location = New Point(286, 114)
        UnitsTxBx2.MaxLength = 4
        UnitsTxBx2.Name = "UnitsTxBx2"
        UnitsTxBx2.Size = New Size(50, 29)
        UnitsTxBx2.TabIndex = 313
        UnitsTxBx2.Text = "XXXX"
        ' 
        ' UnitsTxBx1
        ' 
        UnitsTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        UnitsTxBx1.Location = New Point(286, 68)
        UnitsTxBx1.MaxLength = 4
        UnitsTxBx1.Name = "UnitsTxBx1"
        UnitsTxBx1.Size = New Size(50, 29)
        UnitsTxBx1.TabIndex = 312
        UnitsTxBx1.Text = "XXXX"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.Navy
        Label1.Location = New Point(274, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(73, 52)
        Label1.TabIndex = 311
        Label1.Text = "Sensor" & vbCrLf & "Units"
        Label1.TextAlign = ContentAlignment.TopCenter
        ' 
        ' CancelBut
        ' 
        CancelBut.BackColor = Color.Gainsboro
        CancelBut.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        CancelBut.ForeColor = Color.Black
        CancelBut.Location = New Point(809, 548)
        CancelBut.Margin = New Padding(2)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(122, 66)
        CancelBut.TabIndex = 201
        CancelBut.Text = "Cancel"
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' LimitBtn1
        ' 
        LimitBtn1.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        LimitBtn1.Location = New Point(166, 186)
        LimitBtn1.Name = "LimitBtn1"
        LimitBtn1.Size = New Size(94, 38)
        LimitBtn1.TabIndex = 258
        LimitBtn1.Text = "YES"
        LimitBtn1.UseVisualStyleBackColor = True
        ' 
        ' LimitTxBx1
        ' 
        LimitTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LimitTxBx1.Location = New Point(25, 190)
        LimitTxBx1.MaxLength = 12
        LimitTxBx1.Name = "LimitTxBx1"
        LimitTxBx1.Size = New Size(130, 29)
        LimitTxBx1.TabIndex = 256
        LimitTxBx1.Text = "Limit"
        ' 
        ' NameTxBx2
        ' 
        NameTxBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxBx2.Location = New Point(25, 114)
        NameTxBx2.MaxLength = 12
        NameTxBx2.Name = "NameTxBx2"
        NameTxBx2.Size = New Size(130, 29)
        NameTxBx2.TabIndex = 205
        NameTxBx2.Text = "Zone 2"
        ' 
        ' NameTxBx1
        ' 
        NameTxBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        NameTxBx1.Location = New Point(25, 69)
        NameTxBx1.MaxLength = 12
        NameTxBx1.Name = "NameTxBx1"
        NameTxBx1.Size = New Size(130, 29)
        NameTxBx1.TabIndex = 0
        NameTxBx1.Text = "Zone 1"
        ' 
        ' LoopCmboBx2
        ' 
        LoopCmboBx2.DropDownStyle = ComboBoxStyle.DropDownList
        LoopCmboBx2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LoopCmboBx2.FormattingEnabled = True
        LoopCmboBx2.Items.AddRange(New Object() {"PID Loop 2", "Cascade Inner"})
        LoopCmboBx2.Location = New Point(363, 113)
        LoopCmboBx2.Name = "LoopCmboBx2"
        LoopCmboBx2.Size = New Size(180, 29)
        LoopCmboBx2.TabIndex = 249
        ' 
        ' SensorPresentBtn2
        ' 
        SensorPresentBtn2.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SensorPresentBtn2.Location = New Point(166, 110)
        SensorPresentBtn2.Name = "SensorPresentBtn2"
        SensorPresentBtn2.Size = New Size(94, 38)
        SensorPresentBtn2.TabIndex = 242
        SensorPresentBtn2.Text = "YES"
        SensorPresentBtn2.UseVisualStyleBackColor = True
        ' 
        ' SensorPresentBtn1
        ' 
        SensorPresentBtn1.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        SensorPresentBtn1.Location = New Point(166, 65)
        SensorPresentBtn1.Name = "SensorPresentBtn1"
        SensorPresentBtn1.Size = New Size(94, 38)
        SensorPresentBtn1.TabIndex = 241
        SensorPresentBtn1.Text = "YES"
        SensorPresentBtn1.UseVisualStyleBackColor = True
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label22.ForeColor = Color.Navy
        Label22.Location = New Point(175, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(79, 52)
        Label22.TabIndex = 240
        Label22.Text = "Sensor" & vbCrLf & "Present"
        Label22.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label20.ForeColor = Color.Navy
        Label20.Location = New Point(406, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(90, 52)
        Label20.TabIndex = 202
        Label20.Text = "Sensor" & vbCrLf & "Function"
        Label20.TextAlign = ContentAlignment.TopCenter
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label21.ForeColor = Color.Navy
        Label21.Location = New Point(49, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(77, 52)
        Label21.TabIndex = 203
        Label21.Text = "Sensor " & vbCrLf & "Name"
        Label21.TextAlign = ContentAlignment.TopCenter
        ' 
        ' LoopCmboBx1
        ' 
        LoopCmboBx1.DropDownStyle = ComboBoxStyle.DropDownList
        LoopCmboBx1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        LoopCmboBx1.FormattingEnabled = True
        LoopCmboBx1.Items.AddRange(New Object() {"PID Loop 1", "Cascade Outer"})
        LoopCmboBx1.Location = New Point(363, 67)
        LoopCmboBx1.Name = "LoopCmboBx1"
        LoopCmboBx1.Size = New Size(180, 29)
        LoopCmboBx1.TabIndex = 199
        ' 
        ' EventsPage
        ' 
        EventsPage.BackColor = SystemColors.Control
        EventsPage.Controls.Add(ReadOnly2)
        EventsPage.Controls.Add(ReadOnly1)
        EventsPage.Controls.Add(AlarmText4)
        EventsPage.Controls.Add(AlarmText3)
        EventsPage.Controls.Add(AlarmText2)
        EventsPage.Controls.Add(EventText2)
        EventsPage.Controls.Add(AlarmText1)
        EventsPage.Controls.Add(EventText1)
        EventsPage.Controls.Add(AlarmButton4)
        EventsPage.Controls.Add(AlarmButton3)
        EventsPage.Controls.Add(AlarmButton2)
        EventsPage.Controls.Add(OutButton2)
        EventsPage.Controls.Add(AlarmButton1)
        EventsPage.Controls.Add(Label8)
        EventsPage.Controls.Add(AlarmLbl)
        EventsPage.Controls.Add(OutButton1)
        EventsPage.Font = New Font("Arial", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventsPage.Location = New Point(4, 31)
        EventsPage.Name = "EventsPage"
        EventsPage.Padding = New Padding(3)
        EventsPage.Size = New Size(551, 545)
        EventsPage.TabIndex = 1
        EventsPage.Text = "Events/Alarms"
        ' 
        ' ReadOnly2
        ' 
        ReadOnly2.AutoSize = True
        ReadOnly2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly2.Location = New Point(324, 121)
        ReadOnly2.Margin = New Padding(2)
        ReadOnly2.Name = "ReadOnly2"
        ReadOnly2.Size = New Size(114, 30)
        ReadOnly2.TabIndex = 231
        ReadOnly2.Text = "Read Only"
        ReadOnly2.UseVisualStyleBackColor = True
        ' 
        ' ReadOnly1
        ' 
        ReadOnly1.AutoSize = True
        ReadOnly1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        ReadOnly1.Location = New Point(324, 62)
        ReadOnly1.Margin = New Padding(2)
        ReadOnly1.Name = "ReadOnly1"
        ReadOnly1.Size = New Size(114, 30)
        ReadOnly1.TabIndex = 230
        ReadOnly1.Text = "Read Only"
        ReadOnly1.UseVisualStyleBackColor = True
        ' 
        ' AlarmText4
        ' 
        AlarmText4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText4.Location = New Point(65, 414)
        AlarmText4.MaxLength = 16
        AlarmText4.Multiline = True
        AlarmText4.Name = "AlarmText4"
        AlarmText4.Size = New Size(113, 51)
        AlarmText4.TabIndex = 220
        AlarmText4.Text = "Alarm 4" & vbCrLf
        AlarmText4.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText3
        ' 
        AlarmText3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText3.Location = New Point(65, 357)
        AlarmText3.MaxLength = 16
        AlarmText3.Multiline = True
        AlarmText3.Name = "AlarmText3"
        AlarmText3.Size = New Size(113, 51)
        AlarmText3.TabIndex = 218
        AlarmText3.Text = "Alarm 3" & vbCrLf
        AlarmText3.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText2
        ' 
        AlarmText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText2.Location = New Point(65, 299)
        AlarmText2.MaxLength = 16
        AlarmText2.Multiline = True
        AlarmText2.Name = "AlarmText2"
        AlarmText2.Size = New Size(113, 51)
        AlarmText2.TabIndex = 216
        AlarmText2.Text = "Alarm 2" & vbCrLf
        AlarmText2.TextAlign = HorizontalAlignment.Center
        ' 
        ' EventText2
        ' 
        EventText2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText2.Location = New Point(65, 108)
        EventText2.MaxLength = 16
        EventText2.Multiline = True
        EventText2.Name = "EventText2"
        EventText2.Size = New Size(113, 51)
        EventText2.TabIndex = 202
        EventText2.Text = "Event 2" & vbCrLf & " Output"
        EventText2.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmText1
        ' 
        AlarmText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmText1.Location = New Point(65, 240)
        AlarmText1.MaxLength = 16
        AlarmText1.Multiline = True
        AlarmText1.Name = "AlarmText1"
        AlarmText1.Size = New Size(113, 51)
        AlarmText1.TabIndex = 199
        AlarmText1.Text = "Alarm 1"
        AlarmText1.TextAlign = HorizontalAlignment.Center
        ' 
        ' EventText1
        ' 
        EventText1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        EventText1.Location = New Point(65, 50)
        EventText1.MaxLength = 16
        EventText1.Multiline = True
        EventText1.Name = "EventText1"
        EventText1.Size = New Size(113, 51)
        EventText1.TabIndex = 198
        EventText1.Text = "Event 1" & vbCrLf & " Output"
        EventText1.TextAlign = HorizontalAlignment.Center
        ' 
        ' AlarmButton4
        ' 
        AlarmButton4.BackColor = Color.Gainsboro
        AlarmButton4.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton4.Location = New Point(185, 414)
        AlarmButton4.Name = "AlarmButton4"
        AlarmButton4.Size = New Size(122, 51)
        AlarmButton4.TabIndex = 221
        AlarmButton4.Text = "Not Used"
        AlarmButton4.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton3
        ' 
        AlarmButton3.BackColor = Color.Gainsboro
        AlarmButton3.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton3.Location = New Point(185, 357)
        AlarmButton3.Name = "AlarmButton3"
        AlarmButton3.Size = New Size(122, 51)
        AlarmButton3.TabIndex = 219
        AlarmButton3.Text = "Not Used"
        AlarmButton3.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton2
        ' 
        AlarmButton2.BackColor = Color.Gainsboro
        AlarmButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton2.Location = New Point(185, 299)
        AlarmButton2.Name = "AlarmButton2"
        AlarmButton2.Size = New Size(122, 51)
        AlarmButton2.TabIndex = 217
        AlarmButton2.Text = "Not Used"
        AlarmButton2.UseVisualStyleBackColor = True
        ' 
        ' OutButton2
        ' 
        OutButton2.BackColor = Color.Gainsboro
        OutButton2.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton2.Location = New Point(185, 108)
        OutButton2.Name = "OutButton2"
        OutButton2.Size = New Size(122, 51)
        OutButton2.TabIndex = 201
        OutButton2.Text = "Not Used"
        OutButton2.UseVisualStyleBackColor = True
        ' 
        ' AlarmButton1
        ' 
        AlarmButton1.BackColor = Color.Gainsboro
        AlarmButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        AlarmButton1.Location = New Point(185, 240)
        AlarmButton1.Name = "AlarmButton1"
        AlarmButton1.Size = New Size(122, 51)
        AlarmButton1.TabIndex = 200
        AlarmButton1.Text = "Not Used"
        AlarmButton1.UseVisualStyleBackColor = True
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(114, 7)
        Label8.Name = "Label8"
        Label8.Size = New Size(153, 28)
        Label8.TabIndex = 194
        Label8.Text = "Event Outputs"
        ' 
        ' AlarmLbl
        ' 
        AlarmLbl.AutoSize = True
        AlarmLbl.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AlarmLbl.ForeColor = Color.Navy
        AlarmLbl.Location = New Point(141, 197)
        AlarmLbl.Name = "AlarmLbl"
        AlarmLbl.Size = New Size(82, 28)
        AlarmLbl.TabIndex = 196
        AlarmLbl.Text = "Alarms"
        ' 
        ' OutButton1
        ' 
        OutButton1.BackColor = Color.Gainsboro
        OutButton1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        OutButton1.Location = New Point(185, 50)
        OutButton1.Name = "OutButton1"
        OutButton1.Size = New Size(122, 51)
        OutButton1.TabIndex = 197
        OutButton1.Text = "Not Used"
        OutButton1.UseVisualStyleBackColor = True
        ' 
        ' ExitButton
        ' 
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Arial", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(49, 616)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 66)
        ExitButton.TabIndex = 237
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        ' 
        ' PMNameTxtBx
        ' 
        PMNameTxtBx.Font = New Font("Arial", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PMNameTxtBx.Location = New Point(229, 645)
        PMNameTxtBx.MaxLength = 14
        PMNameTxtBx.Name = "PMNameTxtBx"
        PMNameTxtBx.Size = New Size(215, 32)
        PMNameTxtBx.TabIndex = 243
        PMNameTxtBx.Text = "PM Name"
        ' 
        ' Label2
        ' 
        Label2.Font = New Font("Arial", 15.75F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.Navy
        Label2.Location = New Point(225, 610)
        Label2.Name = "Label2"
        Label2.Size = New Size(116, 31)
        Label2.TabIndex = 242
        Label2.Text = "F4 Name:"
        Label2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.Gainsboro
        Button1.Font = New Font("Arial", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.ForeColor = Color.Black
        Button1.Location = New Point(464, 616)
        Button1.Margin = New Padding(2)
        Button1.Name = "Button1"
        Button1.Size = New Size(122, 66)
        Button1.TabIndex = 244
        Button1.Text = "Cancel"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' PMSetupEdit
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(615, 695)
        Controls.Add(Button1)
        Controls.Add(PMNameTxtBx)
        Controls.Add(Label2)
        Controls.Add(ExitButton)
        Controls.Add(SetupTab)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "PMSetupEdit"
        Text = "PM Setup Edit"
        SetupTab.ResumeLayout(False)
        SensorPage.ResumeLayout(False)
        SensorPage.PerformLayout()
        EventsPage.ResumeLayout(False)
        EventsPage.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents SetupTab As TabControl
    Friend WithEvents SensorPage As TabPage
    Friend WithEvents CancelBut As Button
    Friend WithEvents LimitBtn1 As Button
    Friend WithEvents LimitTxBx1 As TextBox
    Friend WithEvents NameTxBx2 As TextBox
    Friend WithEvents NameTxBx1 As TextBox
    Friend WithEvents LoopCmboBx2 As ComboBox
    Friend WithEvents SensorPresentBtn2 As Button
    Friend WithEvents SensorPresentBtn1 As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents LoopCmboBx1 As ComboBox
    Friend WithEvents EventsPage As TabPage
    Friend WithEvents ReadOnly2 As CheckBox
    Friend WithEvents ReadOnly1 As CheckBox
    Friend WithEvents AlarmText4 As TextBox
    Friend WithEvents AlarmText3 As TextBox
    Friend WithEvents AlarmText2 As TextBox
    Friend WithEvents EventText2 As TextBox
    Friend WithEvents AlarmText1 As TextBox
    Friend WithEvents EventText1 As TextBox
    Friend WithEvents AlarmButton4 As Button
    Friend WithEvents AlarmButton3 As Button
    Friend WithEvents AlarmButton2 As Button
    Friend WithEvents OutButton2 As Button
    Friend WithEvents AlarmButton1 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents AlarmLbl As Label
    Friend WithEvents OutButton1 As Button
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents PMNameTxtBx As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents UnitsTxBx2 As System.Windows.Forms.TextBox
    Friend WithEvents UnitsTxBx1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ProfileCkBx As CheckBox
    Friend WithEvents InputScaleLbl As Label
    Friend WithEvents InputScaleCmBx As ComboBox
End Class
