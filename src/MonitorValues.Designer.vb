<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorValues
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonitorValues))
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.MonitorGrpBX1 = New System.Windows.Forms.GroupBox()
        Me.UnitLbl5 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl1 = New System.Windows.Forms.Label()
        Me.ValueLbl11 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl2 = New System.Windows.Forms.Label()
        Me.UnitLbl8 = New System.Windows.Forms.Label()
        Me.ValueLbl12 = New System.Windows.Forms.Label()
        Me.UnitLbl7 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl3 = New System.Windows.Forms.Label()
        Me.UnitLbl6 = New System.Windows.Forms.Label()
        Me.ValueLbl13 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl4 = New System.Windows.Forms.Label()
        Me.UnitLbl4 = New System.Windows.Forms.Label()
        Me.ValueLbl14 = New System.Windows.Forms.Label()
        Me.UnitLbl3 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl5 = New System.Windows.Forms.Label()
        Me.UnitLbl2 = New System.Windows.Forms.Label()
        Me.ValueLbl21 = New System.Windows.Forms.Label()
        Me.UnitLbl1 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl6 = New System.Windows.Forms.Label()
        Me.ValueLbl24 = New System.Windows.Forms.Label()
        Me.ValueLbl22 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl8 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl7 = New System.Windows.Forms.Label()
        Me.ValueLbl23 = New System.Windows.Forms.Label()
        Me.MonitorGrpBX3 = New System.Windows.Forms.GroupBox()
        Me.MonitorNameLbl17 = New System.Windows.Forms.Label()
        Me.ValueLbl51 = New System.Windows.Forms.Label()
        Me.UnitLbl24 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl18 = New System.Windows.Forms.Label()
        Me.UnitLbl23 = New System.Windows.Forms.Label()
        Me.ValueLbl52 = New System.Windows.Forms.Label()
        Me.UnitLbl22 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl19 = New System.Windows.Forms.Label()
        Me.UnitLbl21 = New System.Windows.Forms.Label()
        Me.ValueLbl53 = New System.Windows.Forms.Label()
        Me.UnitLbl20 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl20 = New System.Windows.Forms.Label()
        Me.UnitLbl19 = New System.Windows.Forms.Label()
        Me.ValueLbl54 = New System.Windows.Forms.Label()
        Me.UnitLbl18 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl21 = New System.Windows.Forms.Label()
        Me.UnitLbl17 = New System.Windows.Forms.Label()
        Me.ValueLbl61 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl22 = New System.Windows.Forms.Label()
        Me.ValueLbl62 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl23 = New System.Windows.Forms.Label()
        Me.ValueLbl63 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl24 = New System.Windows.Forms.Label()
        Me.ValueLbl64 = New System.Windows.Forms.Label()
        Me.MonitorGrpBX2 = New System.Windows.Forms.GroupBox()
        Me.MonitorNameLbl9 = New System.Windows.Forms.Label()
        Me.ValueLbl31 = New System.Windows.Forms.Label()
        Me.UnitLbl16 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl10 = New System.Windows.Forms.Label()
        Me.UnitLbl15 = New System.Windows.Forms.Label()
        Me.ValueLbl32 = New System.Windows.Forms.Label()
        Me.UnitLbl14 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl11 = New System.Windows.Forms.Label()
        Me.UnitLbl13 = New System.Windows.Forms.Label()
        Me.ValueLbl33 = New System.Windows.Forms.Label()
        Me.UnitLbl12 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl12 = New System.Windows.Forms.Label()
        Me.UnitLbl11 = New System.Windows.Forms.Label()
        Me.ValueLbl34 = New System.Windows.Forms.Label()
        Me.UnitLbl10 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl13 = New System.Windows.Forms.Label()
        Me.UnitLbl9 = New System.Windows.Forms.Label()
        Me.ValueLbl41 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl14 = New System.Windows.Forms.Label()
        Me.ValueLbl42 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl15 = New System.Windows.Forms.Label()
        Me.ValueLbl43 = New System.Windows.Forms.Label()
        Me.MonitorNameLbl16 = New System.Windows.Forms.Label()
        Me.ValueLbl44 = New System.Windows.Forms.Label()
        Me.DeviceLbl = New System.Windows.Forms.Label()
        Me.MonitorGrpBX1.SuspendLayout()
        Me.MonitorGrpBX3.SuspendLayout()
        Me.MonitorGrpBX2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(50, 55)
        Me.ReturnBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(92, 58)
        Me.ReturnBtn.TabIndex = 182
        Me.ReturnBtn.Text = "Exit"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'MonitorGrpBX1
        '
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl5)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl1)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl11)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl2)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl8)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl12)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl7)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl3)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl6)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl13)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl4)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl4)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl14)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl3)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl5)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl2)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl21)
        Me.MonitorGrpBX1.Controls.Add(Me.UnitLbl1)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl6)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl24)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl22)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl8)
        Me.MonitorGrpBX1.Controls.Add(Me.MonitorNameLbl7)
        Me.MonitorGrpBX1.Controls.Add(Me.ValueLbl23)
        Me.MonitorGrpBX1.Location = New System.Drawing.Point(8, 115)
        Me.MonitorGrpBX1.Margin = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX1.Name = "MonitorGrpBX1"
        Me.MonitorGrpBX1.Padding = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX1.Size = New System.Drawing.Size(182, 245)
        Me.MonitorGrpBX1.TabIndex = 181
        Me.MonitorGrpBX1.TabStop = False
        '
        'UnitLbl5
        '
        Me.UnitLbl5.AutoSize = True
        Me.UnitLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl5.Location = New System.Drawing.Point(133, 127)
        Me.UnitLbl5.Name = "UnitLbl5"
        Me.UnitLbl5.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl5.TabIndex = 85
        Me.UnitLbl5.Text = "Units"
        Me.UnitLbl5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl1
        '
        Me.MonitorNameLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl1.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.MonitorNameLbl1.Location = New System.Drawing.Point(4, 14)
        Me.MonitorNameLbl1.Name = "MonitorNameLbl1"
        Me.MonitorNameLbl1.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl1.TabIndex = 49
        Me.MonitorNameLbl1.Text = "Slot 1 Input 1"
        '
        'ValueLbl11
        '
        Me.ValueLbl11.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl11.Location = New System.Drawing.Point(73, 14)
        Me.ValueLbl11.Name = "ValueLbl11"
        Me.ValueLbl11.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl11.TabIndex = 50
        Me.ValueLbl11.Text = "NA"
        Me.ValueLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl2
        '
        Me.MonitorNameLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl2.Location = New System.Drawing.Point(4, 43)
        Me.MonitorNameLbl2.Name = "MonitorNameLbl2"
        Me.MonitorNameLbl2.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl2.TabIndex = 51
        Me.MonitorNameLbl2.Text = "Monitor 2"
        '
        'UnitLbl8
        '
        Me.UnitLbl8.AutoSize = True
        Me.UnitLbl8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl8.Location = New System.Drawing.Point(133, 211)
        Me.UnitLbl8.Name = "UnitLbl8"
        Me.UnitLbl8.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl8.TabIndex = 88
        Me.UnitLbl8.Text = "Units"
        Me.UnitLbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl12
        '
        Me.ValueLbl12.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl12.Location = New System.Drawing.Point(73, 43)
        Me.ValueLbl12.Name = "ValueLbl12"
        Me.ValueLbl12.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl12.TabIndex = 52
        Me.ValueLbl12.Text = "NA"
        Me.ValueLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl7
        '
        Me.UnitLbl7.AutoSize = True
        Me.UnitLbl7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl7.Location = New System.Drawing.Point(133, 182)
        Me.UnitLbl7.Name = "UnitLbl7"
        Me.UnitLbl7.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl7.TabIndex = 87
        Me.UnitLbl7.Text = "Units"
        Me.UnitLbl7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl3
        '
        Me.MonitorNameLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl3.Location = New System.Drawing.Point(4, 70)
        Me.MonitorNameLbl3.Name = "MonitorNameLbl3"
        Me.MonitorNameLbl3.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl3.TabIndex = 53
        Me.MonitorNameLbl3.Text = "Monitor 3"
        '
        'UnitLbl6
        '
        Me.UnitLbl6.AutoSize = True
        Me.UnitLbl6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl6.Location = New System.Drawing.Point(133, 155)
        Me.UnitLbl6.Name = "UnitLbl6"
        Me.UnitLbl6.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl6.TabIndex = 86
        Me.UnitLbl6.Text = "Units"
        Me.UnitLbl6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl13
        '
        Me.ValueLbl13.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl13.Location = New System.Drawing.Point(73, 70)
        Me.ValueLbl13.Name = "ValueLbl13"
        Me.ValueLbl13.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl13.TabIndex = 54
        Me.ValueLbl13.Text = "NA"
        Me.ValueLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl4
        '
        Me.MonitorNameLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl4.Location = New System.Drawing.Point(4, 98)
        Me.MonitorNameLbl4.Name = "MonitorNameLbl4"
        Me.MonitorNameLbl4.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl4.TabIndex = 55
        Me.MonitorNameLbl4.Text = "Monitor 4"
        '
        'UnitLbl4
        '
        Me.UnitLbl4.AutoSize = True
        Me.UnitLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl4.Location = New System.Drawing.Point(133, 98)
        Me.UnitLbl4.Name = "UnitLbl4"
        Me.UnitLbl4.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl4.TabIndex = 84
        Me.UnitLbl4.Text = "Units"
        Me.UnitLbl4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl14
        '
        Me.ValueLbl14.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl14.Location = New System.Drawing.Point(73, 98)
        Me.ValueLbl14.Name = "ValueLbl14"
        Me.ValueLbl14.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl14.TabIndex = 56
        Me.ValueLbl14.Text = "NA"
        Me.ValueLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl3
        '
        Me.UnitLbl3.AutoSize = True
        Me.UnitLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl3.Location = New System.Drawing.Point(133, 70)
        Me.UnitLbl3.Name = "UnitLbl3"
        Me.UnitLbl3.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl3.TabIndex = 83
        Me.UnitLbl3.Text = "Units"
        Me.UnitLbl3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl5
        '
        Me.MonitorNameLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl5.Location = New System.Drawing.Point(4, 127)
        Me.MonitorNameLbl5.Name = "MonitorNameLbl5"
        Me.MonitorNameLbl5.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl5.TabIndex = 57
        Me.MonitorNameLbl5.Text = "Monitor 5"
        '
        'UnitLbl2
        '
        Me.UnitLbl2.AutoSize = True
        Me.UnitLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl2.Location = New System.Drawing.Point(133, 43)
        Me.UnitLbl2.Name = "UnitLbl2"
        Me.UnitLbl2.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl2.TabIndex = 82
        Me.UnitLbl2.Text = "Units"
        Me.UnitLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl21
        '
        Me.ValueLbl21.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl21.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl21.Location = New System.Drawing.Point(73, 127)
        Me.ValueLbl21.Name = "ValueLbl21"
        Me.ValueLbl21.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl21.TabIndex = 58
        Me.ValueLbl21.Text = "NA"
        Me.ValueLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl1
        '
        Me.UnitLbl1.AutoSize = True
        Me.UnitLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl1.Location = New System.Drawing.Point(133, 14)
        Me.UnitLbl1.Name = "UnitLbl1"
        Me.UnitLbl1.Size = New System.Drawing.Size(38, 16)
        Me.UnitLbl1.TabIndex = 81
        Me.UnitLbl1.Text = "Units"
        Me.UnitLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl6
        '
        Me.MonitorNameLbl6.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl6.Location = New System.Drawing.Point(4, 155)
        Me.MonitorNameLbl6.Name = "MonitorNameLbl6"
        Me.MonitorNameLbl6.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl6.TabIndex = 59
        Me.MonitorNameLbl6.Text = "Monitor 6"
        '
        'ValueLbl24
        '
        Me.ValueLbl24.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl24.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl24.Location = New System.Drawing.Point(73, 211)
        Me.ValueLbl24.Name = "ValueLbl24"
        Me.ValueLbl24.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl24.TabIndex = 64
        Me.ValueLbl24.Text = "NA"
        Me.ValueLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ValueLbl22
        '
        Me.ValueLbl22.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl22.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl22.Location = New System.Drawing.Point(73, 155)
        Me.ValueLbl22.Name = "ValueLbl22"
        Me.ValueLbl22.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl22.TabIndex = 60
        Me.ValueLbl22.Text = "NA"
        Me.ValueLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl8
        '
        Me.MonitorNameLbl8.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl8.Location = New System.Drawing.Point(4, 211)
        Me.MonitorNameLbl8.Name = "MonitorNameLbl8"
        Me.MonitorNameLbl8.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl8.TabIndex = 63
        Me.MonitorNameLbl8.Text = "Monitor 8"
        '
        'MonitorNameLbl7
        '
        Me.MonitorNameLbl7.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl7.Location = New System.Drawing.Point(4, 182)
        Me.MonitorNameLbl7.Name = "MonitorNameLbl7"
        Me.MonitorNameLbl7.Size = New System.Drawing.Size(88, 23)
        Me.MonitorNameLbl7.TabIndex = 61
        Me.MonitorNameLbl7.Text = "Monitor 7"
        '
        'ValueLbl23
        '
        Me.ValueLbl23.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl23.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ValueLbl23.Location = New System.Drawing.Point(73, 182)
        Me.ValueLbl23.Name = "ValueLbl23"
        Me.ValueLbl23.Size = New System.Drawing.Size(61, 21)
        Me.ValueLbl23.TabIndex = 62
        Me.ValueLbl23.Text = "NA"
        Me.ValueLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorGrpBX3
        '
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl17)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl51)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl24)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl18)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl23)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl52)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl22)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl19)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl21)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl53)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl20)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl20)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl19)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl54)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl18)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl21)
        Me.MonitorGrpBX3.Controls.Add(Me.UnitLbl17)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl61)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl22)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl62)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl23)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl63)
        Me.MonitorGrpBX3.Controls.Add(Me.MonitorNameLbl24)
        Me.MonitorGrpBX3.Controls.Add(Me.ValueLbl64)
        Me.MonitorGrpBX3.Location = New System.Drawing.Point(8, 613)
        Me.MonitorGrpBX3.Margin = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX3.Name = "MonitorGrpBX3"
        Me.MonitorGrpBX3.Padding = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX3.Size = New System.Drawing.Size(182, 245)
        Me.MonitorGrpBX3.TabIndex = 180
        Me.MonitorGrpBX3.TabStop = False
        '
        'MonitorNameLbl17
        '
        Me.MonitorNameLbl17.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl17.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl17.Location = New System.Drawing.Point(4, 14)
        Me.MonitorNameLbl17.Name = "MonitorNameLbl17"
        Me.MonitorNameLbl17.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl17.TabIndex = 65
        Me.MonitorNameLbl17.Text = "Monitor 17"
        '
        'ValueLbl51
        '
        Me.ValueLbl51.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl51.Location = New System.Drawing.Point(78, 14)
        Me.ValueLbl51.Name = "ValueLbl51"
        Me.ValueLbl51.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl51.TabIndex = 66
        Me.ValueLbl51.Text = "NA"
        Me.ValueLbl51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl24
        '
        Me.UnitLbl24.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl24.Location = New System.Drawing.Point(133, 211)
        Me.UnitLbl24.Name = "UnitLbl24"
        Me.UnitLbl24.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl24.TabIndex = 96
        Me.UnitLbl24.Text = "Units"
        Me.UnitLbl24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl18
        '
        Me.MonitorNameLbl18.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl18.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl18.Location = New System.Drawing.Point(4, 43)
        Me.MonitorNameLbl18.Name = "MonitorNameLbl18"
        Me.MonitorNameLbl18.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl18.TabIndex = 67
        Me.MonitorNameLbl18.Text = "Monitor 18"
        '
        'UnitLbl23
        '
        Me.UnitLbl23.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl23.Location = New System.Drawing.Point(133, 182)
        Me.UnitLbl23.Name = "UnitLbl23"
        Me.UnitLbl23.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl23.TabIndex = 95
        Me.UnitLbl23.Text = "Units"
        Me.UnitLbl23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl52
        '
        Me.ValueLbl52.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl52.Location = New System.Drawing.Point(78, 43)
        Me.ValueLbl52.Name = "ValueLbl52"
        Me.ValueLbl52.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl52.TabIndex = 68
        Me.ValueLbl52.Text = "NA"
        Me.ValueLbl52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl22
        '
        Me.UnitLbl22.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl22.Location = New System.Drawing.Point(133, 155)
        Me.UnitLbl22.Name = "UnitLbl22"
        Me.UnitLbl22.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl22.TabIndex = 94
        Me.UnitLbl22.Text = "Units"
        Me.UnitLbl22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl19
        '
        Me.MonitorNameLbl19.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl19.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl19.Location = New System.Drawing.Point(4, 70)
        Me.MonitorNameLbl19.Name = "MonitorNameLbl19"
        Me.MonitorNameLbl19.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl19.TabIndex = 69
        Me.MonitorNameLbl19.Text = "Monitor 19"
        '
        'UnitLbl21
        '
        Me.UnitLbl21.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl21.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl21.Location = New System.Drawing.Point(133, 127)
        Me.UnitLbl21.Name = "UnitLbl21"
        Me.UnitLbl21.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl21.TabIndex = 93
        Me.UnitLbl21.Text = "Units"
        Me.UnitLbl21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl53
        '
        Me.ValueLbl53.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl53.Location = New System.Drawing.Point(78, 70)
        Me.ValueLbl53.Name = "ValueLbl53"
        Me.ValueLbl53.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl53.TabIndex = 70
        Me.ValueLbl53.Text = "NA"
        Me.ValueLbl53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl20
        '
        Me.UnitLbl20.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl20.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl20.Location = New System.Drawing.Point(133, 98)
        Me.UnitLbl20.Name = "UnitLbl20"
        Me.UnitLbl20.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl20.TabIndex = 92
        Me.UnitLbl20.Text = "Units"
        Me.UnitLbl20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl20
        '
        Me.MonitorNameLbl20.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl20.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl20.Location = New System.Drawing.Point(4, 98)
        Me.MonitorNameLbl20.Name = "MonitorNameLbl20"
        Me.MonitorNameLbl20.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl20.TabIndex = 71
        Me.MonitorNameLbl20.Text = "Monitor 20"
        '
        'UnitLbl19
        '
        Me.UnitLbl19.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl19.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl19.Location = New System.Drawing.Point(133, 70)
        Me.UnitLbl19.Name = "UnitLbl19"
        Me.UnitLbl19.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl19.TabIndex = 91
        Me.UnitLbl19.Text = "Units"
        Me.UnitLbl19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl54
        '
        Me.ValueLbl54.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl54.Location = New System.Drawing.Point(78, 98)
        Me.ValueLbl54.Name = "ValueLbl54"
        Me.ValueLbl54.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl54.TabIndex = 72
        Me.ValueLbl54.Text = "NA"
        Me.ValueLbl54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl18
        '
        Me.UnitLbl18.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl18.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl18.Location = New System.Drawing.Point(133, 43)
        Me.UnitLbl18.Name = "UnitLbl18"
        Me.UnitLbl18.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl18.TabIndex = 90
        Me.UnitLbl18.Text = "Units"
        Me.UnitLbl18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl21
        '
        Me.MonitorNameLbl21.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl21.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl21.Location = New System.Drawing.Point(4, 127)
        Me.MonitorNameLbl21.Name = "MonitorNameLbl21"
        Me.MonitorNameLbl21.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl21.TabIndex = 73
        Me.MonitorNameLbl21.Text = "Monitor 21"
        '
        'UnitLbl17
        '
        Me.UnitLbl17.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl17.Location = New System.Drawing.Point(133, 14)
        Me.UnitLbl17.Name = "UnitLbl17"
        Me.UnitLbl17.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl17.TabIndex = 89
        Me.UnitLbl17.Text = "Units"
        Me.UnitLbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl61
        '
        Me.ValueLbl61.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl61.Location = New System.Drawing.Point(78, 127)
        Me.ValueLbl61.Name = "ValueLbl61"
        Me.ValueLbl61.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl61.TabIndex = 74
        Me.ValueLbl61.Text = "NA"
        Me.ValueLbl61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl22
        '
        Me.MonitorNameLbl22.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl22.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl22.Location = New System.Drawing.Point(4, 155)
        Me.MonitorNameLbl22.Name = "MonitorNameLbl22"
        Me.MonitorNameLbl22.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl22.TabIndex = 75
        Me.MonitorNameLbl22.Text = "Monitor 22"
        '
        'ValueLbl62
        '
        Me.ValueLbl62.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl62.Location = New System.Drawing.Point(78, 155)
        Me.ValueLbl62.Name = "ValueLbl62"
        Me.ValueLbl62.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl62.TabIndex = 76
        Me.ValueLbl62.Text = "NA"
        Me.ValueLbl62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl23
        '
        Me.MonitorNameLbl23.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl23.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl23.Location = New System.Drawing.Point(4, 182)
        Me.MonitorNameLbl23.Name = "MonitorNameLbl23"
        Me.MonitorNameLbl23.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl23.TabIndex = 77
        Me.MonitorNameLbl23.Text = "Monitor 23"
        '
        'ValueLbl63
        '
        Me.ValueLbl63.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl63.Location = New System.Drawing.Point(78, 182)
        Me.ValueLbl63.Name = "ValueLbl63"
        Me.ValueLbl63.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl63.TabIndex = 78
        Me.ValueLbl63.Text = "NA"
        Me.ValueLbl63.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl24
        '
        Me.MonitorNameLbl24.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl24.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl24.Location = New System.Drawing.Point(4, 211)
        Me.MonitorNameLbl24.Name = "MonitorNameLbl24"
        Me.MonitorNameLbl24.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl24.TabIndex = 79
        Me.MonitorNameLbl24.Text = "Monitor 24"
        '
        'ValueLbl64
        '
        Me.ValueLbl64.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl64.Location = New System.Drawing.Point(78, 211)
        Me.ValueLbl64.Name = "ValueLbl64"
        Me.ValueLbl64.Size = New System.Drawing.Size(54, 21)
        Me.ValueLbl64.TabIndex = 80
        Me.ValueLbl64.Text = "NA"
        Me.ValueLbl64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorGrpBX2
        '
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl9)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl31)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl16)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl10)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl15)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl32)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl14)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl11)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl13)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl33)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl12)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl12)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl11)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl34)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl10)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl13)
        Me.MonitorGrpBX2.Controls.Add(Me.UnitLbl9)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl41)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl14)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl42)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl15)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl43)
        Me.MonitorGrpBX2.Controls.Add(Me.MonitorNameLbl16)
        Me.MonitorGrpBX2.Controls.Add(Me.ValueLbl44)
        Me.MonitorGrpBX2.Location = New System.Drawing.Point(8, 366)
        Me.MonitorGrpBX2.Margin = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX2.Name = "MonitorGrpBX2"
        Me.MonitorGrpBX2.Padding = New System.Windows.Forms.Padding(2)
        Me.MonitorGrpBX2.Size = New System.Drawing.Size(182, 245)
        Me.MonitorGrpBX2.TabIndex = 179
        Me.MonitorGrpBX2.TabStop = False
        '
        'MonitorNameLbl9
        '
        Me.MonitorNameLbl9.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl9.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl9.Location = New System.Drawing.Point(4, 14)
        Me.MonitorNameLbl9.Name = "MonitorNameLbl9"
        Me.MonitorNameLbl9.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl9.TabIndex = 65
        Me.MonitorNameLbl9.Text = "Monitor 9"
        '
        'ValueLbl31
        '
        Me.ValueLbl31.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl31.Location = New System.Drawing.Point(78, 14)
        Me.ValueLbl31.Name = "ValueLbl31"
        Me.ValueLbl31.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl31.TabIndex = 66
        Me.ValueLbl31.Text = "NA"
        Me.ValueLbl31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl16
        '
        Me.UnitLbl16.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl16.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl16.Location = New System.Drawing.Point(133, 211)
        Me.UnitLbl16.Name = "UnitLbl16"
        Me.UnitLbl16.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl16.TabIndex = 96
        Me.UnitLbl16.Text = "Units"
        Me.UnitLbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl10
        '
        Me.MonitorNameLbl10.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl10.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl10.Location = New System.Drawing.Point(4, 43)
        Me.MonitorNameLbl10.Name = "MonitorNameLbl10"
        Me.MonitorNameLbl10.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl10.TabIndex = 67
        Me.MonitorNameLbl10.Text = "Monitor 10"
        '
        'UnitLbl15
        '
        Me.UnitLbl15.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl15.Location = New System.Drawing.Point(133, 182)
        Me.UnitLbl15.Name = "UnitLbl15"
        Me.UnitLbl15.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl15.TabIndex = 95
        Me.UnitLbl15.Text = "Units"
        Me.UnitLbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl32
        '
        Me.ValueLbl32.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl32.Location = New System.Drawing.Point(78, 43)
        Me.ValueLbl32.Name = "ValueLbl32"
        Me.ValueLbl32.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl32.TabIndex = 68
        Me.ValueLbl32.Text = "NA"
        Me.ValueLbl32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl14
        '
        Me.UnitLbl14.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl14.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl14.Location = New System.Drawing.Point(133, 155)
        Me.UnitLbl14.Name = "UnitLbl14"
        Me.UnitLbl14.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl14.TabIndex = 94
        Me.UnitLbl14.Text = "Units"
        Me.UnitLbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl11
        '
        Me.MonitorNameLbl11.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl11.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl11.Location = New System.Drawing.Point(4, 70)
        Me.MonitorNameLbl11.Name = "MonitorNameLbl11"
        Me.MonitorNameLbl11.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl11.TabIndex = 69
        Me.MonitorNameLbl11.Text = "Monitor 11"
        '
        'UnitLbl13
        '
        Me.UnitLbl13.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl13.Location = New System.Drawing.Point(133, 127)
        Me.UnitLbl13.Name = "UnitLbl13"
        Me.UnitLbl13.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl13.TabIndex = 93
        Me.UnitLbl13.Text = "Units"
        Me.UnitLbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl33
        '
        Me.ValueLbl33.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl33.Location = New System.Drawing.Point(78, 70)
        Me.ValueLbl33.Name = "ValueLbl33"
        Me.ValueLbl33.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl33.TabIndex = 70
        Me.ValueLbl33.Text = "NA"
        Me.ValueLbl33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl12
        '
        Me.UnitLbl12.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl12.Location = New System.Drawing.Point(133, 98)
        Me.UnitLbl12.Name = "UnitLbl12"
        Me.UnitLbl12.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl12.TabIndex = 92
        Me.UnitLbl12.Text = "Units"
        Me.UnitLbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl12
        '
        Me.MonitorNameLbl12.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl12.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl12.Location = New System.Drawing.Point(4, 98)
        Me.MonitorNameLbl12.Name = "MonitorNameLbl12"
        Me.MonitorNameLbl12.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl12.TabIndex = 71
        Me.MonitorNameLbl12.Text = "Monitor 12"
        '
        'UnitLbl11
        '
        Me.UnitLbl11.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl11.Location = New System.Drawing.Point(133, 70)
        Me.UnitLbl11.Name = "UnitLbl11"
        Me.UnitLbl11.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl11.TabIndex = 91
        Me.UnitLbl11.Text = "Units"
        Me.UnitLbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl34
        '
        Me.ValueLbl34.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl34.Location = New System.Drawing.Point(78, 98)
        Me.ValueLbl34.Name = "ValueLbl34"
        Me.ValueLbl34.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl34.TabIndex = 72
        Me.ValueLbl34.Text = "NA"
        Me.ValueLbl34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnitLbl10
        '
        Me.UnitLbl10.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl10.Location = New System.Drawing.Point(133, 43)
        Me.UnitLbl10.Name = "UnitLbl10"
        Me.UnitLbl10.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl10.TabIndex = 90
        Me.UnitLbl10.Text = "Units"
        Me.UnitLbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MonitorNameLbl13
        '
        Me.MonitorNameLbl13.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl13.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl13.Location = New System.Drawing.Point(4, 127)
        Me.MonitorNameLbl13.Name = "MonitorNameLbl13"
        Me.MonitorNameLbl13.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl13.TabIndex = 73
        Me.MonitorNameLbl13.Text = "Monitor 13"
        '
        'UnitLbl9
        '
        Me.UnitLbl9.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnitLbl9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UnitLbl9.Location = New System.Drawing.Point(133, 14)
        Me.UnitLbl9.Name = "UnitLbl9"
        Me.UnitLbl9.Size = New System.Drawing.Size(44, 23)
        Me.UnitLbl9.TabIndex = 89
        Me.UnitLbl9.Text = "Units"
        Me.UnitLbl9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ValueLbl41
        '
        Me.ValueLbl41.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl41.Location = New System.Drawing.Point(78, 127)
        Me.ValueLbl41.Name = "ValueLbl41"
        Me.ValueLbl41.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl41.TabIndex = 74
        Me.ValueLbl41.Text = "NA"
        Me.ValueLbl41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl14
        '
        Me.MonitorNameLbl14.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl14.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl14.Location = New System.Drawing.Point(4, 155)
        Me.MonitorNameLbl14.Name = "MonitorNameLbl14"
        Me.MonitorNameLbl14.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl14.TabIndex = 75
        Me.MonitorNameLbl14.Text = "Monitor 14"
        '
        'ValueLbl42
        '
        Me.ValueLbl42.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl42.Location = New System.Drawing.Point(78, 155)
        Me.ValueLbl42.Name = "ValueLbl42"
        Me.ValueLbl42.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl42.TabIndex = 76
        Me.ValueLbl42.Text = "NA"
        Me.ValueLbl42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl15
        '
        Me.MonitorNameLbl15.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl15.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl15.Location = New System.Drawing.Point(4, 182)
        Me.MonitorNameLbl15.Name = "MonitorNameLbl15"
        Me.MonitorNameLbl15.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl15.TabIndex = 77
        Me.MonitorNameLbl15.Text = "Monitor 15"
        '
        'ValueLbl43
        '
        Me.ValueLbl43.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl43.Location = New System.Drawing.Point(78, 182)
        Me.ValueLbl43.Name = "ValueLbl43"
        Me.ValueLbl43.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl43.TabIndex = 78
        Me.ValueLbl43.Text = "NA"
        Me.ValueLbl43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MonitorNameLbl16
        '
        Me.MonitorNameLbl16.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MonitorNameLbl16.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MonitorNameLbl16.Location = New System.Drawing.Point(4, 211)
        Me.MonitorNameLbl16.Name = "MonitorNameLbl16"
        Me.MonitorNameLbl16.Size = New System.Drawing.Size(83, 23)
        Me.MonitorNameLbl16.TabIndex = 79
        Me.MonitorNameLbl16.Text = "Monitor 16"
        '
        'ValueLbl44
        '
        Me.ValueLbl44.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ValueLbl44.Location = New System.Drawing.Point(78, 211)
        Me.ValueLbl44.Name = "ValueLbl44"
        Me.ValueLbl44.Size = New System.Drawing.Size(56, 21)
        Me.ValueLbl44.TabIndex = 80
        Me.ValueLbl44.Text = "NA"
        Me.ValueLbl44.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DeviceLbl
        '
        Me.DeviceLbl.AutoSize = True
        Me.DeviceLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceLbl.Location = New System.Drawing.Point(33, 2)
        Me.DeviceLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DeviceLbl.Name = "DeviceLbl"
        Me.DeviceLbl.Size = New System.Drawing.Size(137, 42)
        Me.DeviceLbl.TabIndex = 178
        Me.DeviceLbl.Text = "Watlow D4T " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Monitor Sensors"
        '
        'MonitorValues
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(195, 869)
        Me.ControlBox = False
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.MonitorGrpBX1)
        Me.Controls.Add(Me.MonitorGrpBX3)
        Me.Controls.Add(Me.MonitorGrpBX2)
        Me.Controls.Add(Me.DeviceLbl)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "MonitorValues"
        Me.Text = "Monitor Values"
        Me.MonitorGrpBX1.ResumeLayout(False)
        Me.MonitorGrpBX1.PerformLayout()
        Me.MonitorGrpBX3.ResumeLayout(False)
        Me.MonitorGrpBX2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents MonitorGrpBX1 As System.Windows.Forms.GroupBox
    Friend WithEvents UnitLbl5 As Label
    Friend WithEvents MonitorNameLbl1 As Label
    Friend WithEvents ValueLbl11 As Label
    Friend WithEvents MonitorNameLbl2 As Label
    Friend WithEvents UnitLbl8 As Label
    Friend WithEvents ValueLbl12 As Label
    Friend WithEvents UnitLbl7 As Label
    Friend WithEvents MonitorNameLbl3 As Label
    Friend WithEvents UnitLbl6 As Label
    Friend WithEvents ValueLbl13 As Label
    Friend WithEvents MonitorNameLbl4 As Label
    Friend WithEvents UnitLbl4 As Label
    Friend WithEvents ValueLbl14 As Label
    Friend WithEvents UnitLbl3 As Label
    Friend WithEvents MonitorNameLbl5 As Label
    Friend WithEvents UnitLbl2 As Label
    Friend WithEvents ValueLbl21 As Label
    Friend WithEvents UnitLbl1 As Label
    Friend WithEvents MonitorNameLbl6 As Label
    Friend WithEvents ValueLbl24 As Label
    Friend WithEvents ValueLbl22 As Label
    Friend WithEvents MonitorNameLbl8 As Label
    Friend WithEvents MonitorNameLbl7 As Label
    Friend WithEvents ValueLbl23 As Label
    Friend WithEvents MonitorGrpBX3 As System.Windows.Forms.GroupBox
    Friend WithEvents MonitorNameLbl17 As Label
    Friend WithEvents ValueLbl51 As Label
    Friend WithEvents UnitLbl24 As Label
    Friend WithEvents MonitorNameLbl18 As Label
    Friend WithEvents UnitLbl23 As Label
    Friend WithEvents ValueLbl52 As Label
    Friend WithEvents UnitLbl22 As Label
    Friend WithEvents MonitorNameLbl19 As Label
    Friend WithEvents UnitLbl21 As Label
    Friend WithEvents ValueLbl53 As Label
    Friend WithEvents UnitLbl20 As Label
    Friend WithEvents MonitorNameLbl20 As Label
    Friend WithEvents UnitLbl19 As Label
    Friend WithEvents ValueLbl54 As Label
    Friend WithEvents UnitLbl18 As Label
    Friend WithEvents MonitorNameLbl21 As Label
    Friend WithEvents UnitLbl17 As Label
    Friend WithEvents ValueLbl61 As Label
    Friend WithEvents MonitorNameLbl22 As Label
    Friend WithEvents ValueLbl62 As Label
    Friend WithEvents MonitorNameLbl23 As Label
    Friend WithEvents ValueLbl63 As Label
    Friend WithEvents MonitorNameLbl24 As Label
    Friend WithEvents ValueLbl64 As Label
    Friend WithEvents MonitorGrpBX2 As System.Windows.Forms.GroupBox
    Friend WithEvents MonitorNameLbl9 As Label
    Friend WithEvents ValueLbl31 As Label
    Friend WithEvents UnitLbl16 As Label
    Friend WithEvents MonitorNameLbl10 As Label
    Friend WithEvents UnitLbl15 As Label
    Friend WithEvents ValueLbl32 As Label
    Friend WithEvents UnitLbl14 As Label
    Friend WithEvents MonitorNameLbl11 As Label
    Friend WithEvents UnitLbl13 As Label
    Friend WithEvents ValueLbl33 As Label
    Friend WithEvents UnitLbl12 As Label
    Friend WithEvents MonitorNameLbl12 As Label
    Friend WithEvents UnitLbl11 As Label
    Friend WithEvents ValueLbl34 As Label
    Friend WithEvents UnitLbl10 As Label
    Friend WithEvents MonitorNameLbl13 As Label
    Friend WithEvents UnitLbl9 As Label
    Friend WithEvents ValueLbl41 As Label
    Friend WithEvents MonitorNameLbl14 As Label
    Friend WithEvents ValueLbl42 As Label
    Friend WithEvents MonitorNameLbl15 As Label
    Friend WithEvents ValueLbl43 As Label
    Friend WithEvents MonitorNameLbl16 As Label
    Friend WithEvents ValueLbl44 As Label
    Friend WithEvents DeviceLbl As Label
End Class
