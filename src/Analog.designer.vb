Partial Class Analog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Analog))
        AInLbl11 = New Label
        AinValueLbl11 = New Label
        UnitLbl11 = New Label
        UnitLbl12 = New Label
        AinValueLbl12 = New Label
        AInLbl12 = New Label
        UnitLbl14 = New Label
        AinValueLbl14 = New Label
        AInLbl14 = New Label
        UnitLbl13 = New Label
        AinValueLbl13 = New Label
        AInLbl13 = New Label
        UnitLbl24 = New Label
        AinValueLbl24 = New Label
        AInLbl24 = New Label
        UnitLbl23 = New Label
        AinValueLbl23 = New Label
        AInLbl23 = New Label
        UnitLbl22 = New Label
        AinValueLbl22 = New Label
        AInLbl22 = New Label
        UnitLbl21 = New Label
        AinValueLbl21 = New Label
        AInLbl21 = New Label
        UnitLbl34 = New Label
        AinValueLbl34 = New Label
        AInLbl34 = New Label
        UnitLbl33 = New Label
        AinValueLbl33 = New Label
        AInLbl33 = New Label
        UnitLbl32 = New Label
        AinValueLbl32 = New Label
        AInLbl32 = New Label
        UnitLbl31 = New Label
        AinValueLbl31 = New Label
        AInLbl31 = New Label
        UnitLbl44 = New Label
        AinValueLbl44 = New Label
        AInLbl44 = New Label
        UnitLbl43 = New Label
        AinValueLbl43 = New Label
        AInLbl43 = New Label
        UnitLbl42 = New Label
        AinValueLbl42 = New Label
        AInLbl42 = New Label
        UnitLbl41 = New Label
        AinValueLbl41 = New Label
        AInLbl41 = New Label
        UnitLbl54 = New Label
        AinValueLbl54 = New Label
        AInLbl54 = New Label
        UnitLbl53 = New Label
        AinValueLbl53 = New Label
        AInLbl53 = New Label
        UnitLbl52 = New Label
        AinValueLbl52 = New Label
        AInLbl52 = New Label
        UnitLbl51 = New Label
        AinValueLbl51 = New Label
        AInLbl51 = New Label
        UnitLbl64 = New Label
        AinValueLbl64 = New Label
        AInLbl64 = New Label
        UnitLbl63 = New Label
        AinValueLbl63 = New Label
        AInLbl63 = New Label
        UnitLbl62 = New Label
        AinValueLbl62 = New Label
        AInLbl62 = New Label
        UnitLbl61 = New Label
        AinValueLbl61 = New Label
        AInLbl61 = New Label
        WELVIMEXNameLbl = New Label
        FontDialog1 = New FontDialog
        ContextMenuStrip1 = New ContextMenuStrip(components)
        EditMenu = New ToolStripMenuItem
        FontMenu = New ToolStripMenuItem
        SeparatorLine = New ToolStripMenuItem
        SaveMenu = New ToolStripMenuItem
        StartupMenu = New ToolStripMenuItem
        ContextMenuStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' AInLbl11
        ' 
        AInLbl11.AutoSize = True
        AInLbl11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl11.Location = New Point(9, 66)
        AInLbl11.Margin = New Padding(2, 0, 2, 0)
        AInLbl11.Name = "AInLbl11"
        AInLbl11.Size = New Size(92, 15)
        AInLbl11.TabIndex = 0
        AInLbl11.Text = "Slot 1 Input 1"
        AInLbl11.TextAlign = ContentAlignment.TopRight
        ' 
        ' AinValueLbl11
        ' 
        AinValueLbl11.AutoSize = True
        AinValueLbl11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl11.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl11.Location = New Point(125, 67)
        AinValueLbl11.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl11.Name = "AinValueLbl11"
        AinValueLbl11.Size = New Size(61, 15)
        AinValueLbl11.TabIndex = 1
        AinValueLbl11.Text = "XXXXXX"
        AinValueLbl11.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' UnitLbl11
        ' 
        UnitLbl11.AutoSize = True
        UnitLbl11.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl11.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl11.Location = New Point(223, 66)
        UnitLbl11.Margin = New Padding(2, 0, 2, 0)
        UnitLbl11.Name = "UnitLbl11"
        UnitLbl11.RightToLeft = RightToLeft.No
        UnitLbl11.Size = New Size(48, 15)
        UnitLbl11.TabIndex = 2
        UnitLbl11.Text = "%RHK"
        UnitLbl11.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' UnitLbl12
        ' 
        UnitLbl12.AutoSize = True
        UnitLbl12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl12.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl12.Location = New Point(223, 91)
        UnitLbl12.Margin = New Padding(2, 0, 2, 0)
        UnitLbl12.Name = "UnitLbl12"
        UnitLbl12.RightToLeft = RightToLeft.No
        UnitLbl12.Size = New Size(48, 15)
        UnitLbl12.TabIndex = 5
        UnitLbl12.Text = "%RHK"
        UnitLbl12.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl12
        ' 
        AinValueLbl12.AutoSize = True
        AinValueLbl12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl12.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl12.Location = New Point(125, 92)
        AinValueLbl12.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl12.Name = "AinValueLbl12"
        AinValueLbl12.Size = New Size(61, 15)
        AinValueLbl12.TabIndex = 4
        AinValueLbl12.Text = "XXXXXX"
        AinValueLbl12.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl12
        ' 
        AInLbl12.AutoSize = True
        AInLbl12.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl12.Location = New Point(9, 91)
        AInLbl12.Margin = New Padding(2, 0, 2, 0)
        AInLbl12.Name = "AInLbl12"
        AInLbl12.Size = New Size(92, 15)
        AInLbl12.TabIndex = 3
        AInLbl12.Text = "Slot 1 Input 1"
        AInLbl12.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl14
        ' 
        UnitLbl14.AutoSize = True
        UnitLbl14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl14.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl14.Location = New Point(223, 142)
        UnitLbl14.Margin = New Padding(2, 0, 2, 0)
        UnitLbl14.Name = "UnitLbl14"
        UnitLbl14.RightToLeft = RightToLeft.No
        UnitLbl14.Size = New Size(48, 15)
        UnitLbl14.TabIndex = 11
        UnitLbl14.Text = "%RHK"
        UnitLbl14.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl14
        ' 
        AinValueLbl14.AutoSize = True
        AinValueLbl14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl14.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl14.Location = New Point(125, 143)
        AinValueLbl14.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl14.Name = "AinValueLbl14"
        AinValueLbl14.Size = New Size(61, 15)
        AinValueLbl14.TabIndex = 10
        AinValueLbl14.Text = "XXXXXX"
        AinValueLbl14.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl14
        ' 
        AInLbl14.AutoSize = True
        AInLbl14.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl14.Location = New Point(9, 142)
        AInLbl14.Margin = New Padding(2, 0, 2, 0)
        AInLbl14.Name = "AInLbl14"
        AInLbl14.Size = New Size(92, 15)
        AInLbl14.TabIndex = 9
        AInLbl14.Text = "Slot 1 Input 1"
        AInLbl14.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl13
        ' 
        UnitLbl13.AutoSize = True
        UnitLbl13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl13.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl13.Location = New Point(223, 117)
        UnitLbl13.Margin = New Padding(2, 0, 2, 0)
        UnitLbl13.Name = "UnitLbl13"
        UnitLbl13.RightToLeft = RightToLeft.No
        UnitLbl13.Size = New Size(48, 15)
        UnitLbl13.TabIndex = 8
        UnitLbl13.Text = "%RHK"
        UnitLbl13.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl13
        ' 
        AinValueLbl13.AutoSize = True
        AinValueLbl13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl13.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl13.Location = New Point(125, 118)
        AinValueLbl13.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl13.Name = "AinValueLbl13"
        AinValueLbl13.Size = New Size(61, 15)
        AinValueLbl13.TabIndex = 7
        AinValueLbl13.Text = "XXXXXX"
        AinValueLbl13.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl13
        ' 
        AInLbl13.AutoSize = True
        AInLbl13.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl13.Location = New Point(9, 117)
        AInLbl13.Margin = New Padding(2, 0, 2, 0)
        AInLbl13.Name = "AInLbl13"
        AInLbl13.Size = New Size(92, 15)
        AInLbl13.TabIndex = 6
        AInLbl13.Text = "Slot 1 Input 1"
        AInLbl13.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl24
        ' 
        UnitLbl24.AutoSize = True
        UnitLbl24.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl24.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl24.Location = New Point(223, 243)
        UnitLbl24.Margin = New Padding(2, 0, 2, 0)
        UnitLbl24.Name = "UnitLbl24"
        UnitLbl24.RightToLeft = RightToLeft.No
        UnitLbl24.Size = New Size(48, 15)
        UnitLbl24.TabIndex = 23
        UnitLbl24.Text = "%RHK"
        UnitLbl24.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl24
        ' 
        AinValueLbl24.AutoSize = True
        AinValueLbl24.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl24.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl24.Location = New Point(125, 245)
        AinValueLbl24.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl24.Name = "AinValueLbl24"
        AinValueLbl24.Size = New Size(61, 15)
        AinValueLbl24.TabIndex = 22
        AinValueLbl24.Text = "XXXXXX"
        AinValueLbl24.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl24
        ' 
        AInLbl24.AutoSize = True
        AInLbl24.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl24.Location = New Point(9, 242)
        AInLbl24.Margin = New Padding(2, 0, 2, 0)
        AInLbl24.Name = "AInLbl24"
        AInLbl24.Size = New Size(92, 15)
        AInLbl24.TabIndex = 21
        AInLbl24.Text = "Slot 1 Input 1"
        AInLbl24.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl23
        ' 
        UnitLbl23.AutoSize = True
        UnitLbl23.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl23.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl23.Location = New Point(223, 218)
        UnitLbl23.Margin = New Padding(2, 0, 2, 0)
        UnitLbl23.Name = "UnitLbl23"
        UnitLbl23.RightToLeft = RightToLeft.No
        UnitLbl23.Size = New Size(48, 15)
        UnitLbl23.TabIndex = 20
        UnitLbl23.Text = "%RHK"
        UnitLbl23.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl23
        ' 
        AinValueLbl23.AutoSize = True
        AinValueLbl23.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl23.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl23.Location = New Point(125, 219)
        AinValueLbl23.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl23.Name = "AinValueLbl23"
        AinValueLbl23.Size = New Size(61, 15)
        AinValueLbl23.TabIndex = 19
        AinValueLbl23.Text = "XXXXXX"
        AinValueLbl23.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl23
        ' 
        AInLbl23.AutoSize = True
        AInLbl23.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl23.Location = New Point(9, 217)
        AInLbl23.Margin = New Padding(2, 0, 2, 0)
        AInLbl23.Name = "AInLbl23"
        AInLbl23.Size = New Size(92, 15)
        AInLbl23.TabIndex = 18
        AInLbl23.Text = "Slot 1 Input 1"
        AInLbl23.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl22
        ' 
        UnitLbl22.AutoSize = True
        UnitLbl22.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl22.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl22.Location = New Point(223, 193)
        UnitLbl22.Margin = New Padding(2, 0, 2, 0)
        UnitLbl22.Name = "UnitLbl22"
        UnitLbl22.RightToLeft = RightToLeft.No
        UnitLbl22.Size = New Size(48, 15)
        UnitLbl22.TabIndex = 17
        UnitLbl22.Text = "%RHK"
        UnitLbl22.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl22
        ' 
        AinValueLbl22.AutoSize = True
        AinValueLbl22.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl22.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl22.Location = New Point(125, 194)
        AinValueLbl22.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl22.Name = "AinValueLbl22"
        AinValueLbl22.Size = New Size(61, 15)
        AinValueLbl22.TabIndex = 16
        AinValueLbl22.Text = "XXXXXX"
        AinValueLbl22.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl22
        ' 
        AInLbl22.AutoSize = True
        AInLbl22.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl22.Location = New Point(9, 192)
        AInLbl22.Margin = New Padding(2, 0, 2, 0)
        AInLbl22.Name = "AInLbl22"
        AInLbl22.Size = New Size(92, 15)
        AInLbl22.TabIndex = 15
        AInLbl22.Text = "Slot 1 Input 1"
        AInLbl22.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl21
        ' 
        UnitLbl21.AutoSize = True
        UnitLbl21.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl21.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl21.Location = New Point(223, 167)
        UnitLbl21.Margin = New Padding(2, 0, 2, 0)
        UnitLbl21.Name = "UnitLbl21"
        UnitLbl21.RightToLeft = RightToLeft.No
        UnitLbl21.Size = New Size(48, 15)
        UnitLbl21.TabIndex = 14
        UnitLbl21.Text = "%RHK"
        UnitLbl21.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl21
        ' 
        AinValueLbl21.AutoSize = True
        AinValueLbl21.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl21.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl21.Location = New Point(125, 168)
        AinValueLbl21.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl21.Name = "AinValueLbl21"
        AinValueLbl21.Size = New Size(61, 15)
        AinValueLbl21.TabIndex = 13
        AinValueLbl21.Text = "XXXXXX"
        AinValueLbl21.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl21
        ' 
        AInLbl21.AutoSize = True
        AInLbl21.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl21.Location = New Point(9, 166)
        AInLbl21.Margin = New Padding(2, 0, 2, 0)
        AInLbl21.Name = "AInLbl21"
        AInLbl21.Size = New Size(92, 15)
        AInLbl21.TabIndex = 12
        AInLbl21.Text = "Slot 1 Input 1"
        AInLbl21.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl34
        ' 
        UnitLbl34.AutoSize = True
        UnitLbl34.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl34.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl34.Location = New Point(223, 345)
        UnitLbl34.Margin = New Padding(2, 0, 2, 0)
        UnitLbl34.Name = "UnitLbl34"
        UnitLbl34.RightToLeft = RightToLeft.No
        UnitLbl34.Size = New Size(48, 15)
        UnitLbl34.TabIndex = 35
        UnitLbl34.Text = "%RHK"
        UnitLbl34.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl34
        ' 
        AinValueLbl34.AutoSize = True
        AinValueLbl34.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl34.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl34.Location = New Point(125, 346)
        AinValueLbl34.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl34.Name = "AinValueLbl34"
        AinValueLbl34.Size = New Size(61, 15)
        AinValueLbl34.TabIndex = 34
        AinValueLbl34.Text = "XXXXXX"
        AinValueLbl34.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl34
        ' 
        AInLbl34.AutoSize = True
        AInLbl34.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl34.Location = New Point(9, 344)
        AInLbl34.Margin = New Padding(2, 0, 2, 0)
        AInLbl34.Name = "AInLbl34"
        AInLbl34.Size = New Size(92, 15)
        AInLbl34.TabIndex = 33
        AInLbl34.Text = "Slot 1 Input 1"
        AInLbl34.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl33
        ' 
        UnitLbl33.AutoSize = True
        UnitLbl33.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl33.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl33.Location = New Point(223, 320)
        UnitLbl33.Margin = New Padding(2, 0, 2, 0)
        UnitLbl33.Name = "UnitLbl33"
        UnitLbl33.RightToLeft = RightToLeft.No
        UnitLbl33.Size = New Size(48, 15)
        UnitLbl33.TabIndex = 32
        UnitLbl33.Text = "%RHK"
        UnitLbl33.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl33
        ' 
        AinValueLbl33.AutoSize = True
        AinValueLbl33.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl33.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl33.Location = New Point(125, 321)
        AinValueLbl33.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl33.Name = "AinValueLbl33"
        AinValueLbl33.Size = New Size(61, 15)
        AinValueLbl33.TabIndex = 31
        AinValueLbl33.Text = "XXXXXX"
        AinValueLbl33.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl33
        ' 
        AInLbl33.AutoSize = True
        AInLbl33.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl33.Location = New Point(9, 318)
        AInLbl33.Margin = New Padding(2, 0, 2, 0)
        AInLbl33.Name = "AInLbl33"
        AInLbl33.Size = New Size(92, 15)
        AInLbl33.TabIndex = 30
        AInLbl33.Text = "Slot 1 Input 1"
        AInLbl33.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl32
        ' 
        UnitLbl32.AutoSize = True
        UnitLbl32.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl32.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl32.Location = New Point(223, 294)
        UnitLbl32.Margin = New Padding(2, 0, 2, 0)
        UnitLbl32.Name = "UnitLbl32"
        UnitLbl32.RightToLeft = RightToLeft.No
        UnitLbl32.Size = New Size(48, 15)
        UnitLbl32.TabIndex = 29
        UnitLbl32.Text = "%RHK"
        UnitLbl32.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl32
        ' 
        AinValueLbl32.AutoSize = True
        AinValueLbl32.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl32.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl32.Location = New Point(125, 295)
        AinValueLbl32.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl32.Name = "AinValueLbl32"
        AinValueLbl32.Size = New Size(61, 15)
        AinValueLbl32.TabIndex = 28
        AinValueLbl32.Text = "XXXXXX"
        AinValueLbl32.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl32
        ' 
        AInLbl32.AutoSize = True
        AInLbl32.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl32.Location = New Point(9, 293)
        AInLbl32.Margin = New Padding(2, 0, 2, 0)
        AInLbl32.Name = "AInLbl32"
        AInLbl32.Size = New Size(92, 15)
        AInLbl32.TabIndex = 27
        AInLbl32.Text = "Slot 1 Input 1"
        AInLbl32.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl31
        ' 
        UnitLbl31.AutoSize = True
        UnitLbl31.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl31.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl31.Location = New Point(223, 269)
        UnitLbl31.Margin = New Padding(2, 0, 2, 0)
        UnitLbl31.Name = "UnitLbl31"
        UnitLbl31.RightToLeft = RightToLeft.No
        UnitLbl31.Size = New Size(48, 15)
        UnitLbl31.TabIndex = 26
        UnitLbl31.Text = "%RHK"
        UnitLbl31.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl31
        ' 
        AinValueLbl31.AutoSize = True
        AinValueLbl31.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl31.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl31.Location = New Point(125, 270)
        AinValueLbl31.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl31.Name = "AinValueLbl31"
        AinValueLbl31.Size = New Size(61, 15)
        AinValueLbl31.TabIndex = 25
        AinValueLbl31.Text = "XXXXXX"
        AinValueLbl31.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl31
        ' 
        AInLbl31.AutoSize = True
        AInLbl31.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl31.Location = New Point(9, 268)
        AInLbl31.Margin = New Padding(2, 0, 2, 0)
        AInLbl31.Name = "AInLbl31"
        AInLbl31.Size = New Size(92, 15)
        AInLbl31.TabIndex = 24
        AInLbl31.Text = "Slot 1 Input 1"
        AInLbl31.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl44
        ' 
        UnitLbl44.AutoSize = True
        UnitLbl44.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl44.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl44.Location = New Point(518, 143)
        UnitLbl44.Margin = New Padding(2, 0, 2, 0)
        UnitLbl44.Name = "UnitLbl44"
        UnitLbl44.Size = New Size(48, 15)
        UnitLbl44.TabIndex = 47
        UnitLbl44.Text = "%RHK"
        UnitLbl44.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl44
        ' 
        AinValueLbl44.AutoSize = True
        AinValueLbl44.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl44.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl44.Location = New Point(419, 143)
        AinValueLbl44.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl44.Name = "AinValueLbl44"
        AinValueLbl44.Size = New Size(61, 15)
        AinValueLbl44.TabIndex = 46
        AinValueLbl44.Text = "XXXXXX"
        AinValueLbl44.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl44
        ' 
        AInLbl44.AutoSize = True
        AInLbl44.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl44.Location = New Point(304, 142)
        AInLbl44.Margin = New Padding(2, 0, 2, 0)
        AInLbl44.Name = "AInLbl44"
        AInLbl44.Size = New Size(92, 15)
        AInLbl44.TabIndex = 45
        AInLbl44.Text = "Slot 1 Input 1"
        AInLbl44.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl43
        ' 
        UnitLbl43.AutoSize = True
        UnitLbl43.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl43.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl43.Location = New Point(518, 118)
        UnitLbl43.Margin = New Padding(2, 0, 2, 0)
        UnitLbl43.Name = "UnitLbl43"
        UnitLbl43.Size = New Size(48, 15)
        UnitLbl43.TabIndex = 44
        UnitLbl43.Text = "%RHK"
        UnitLbl43.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl43
        ' 
        AinValueLbl43.AutoSize = True
        AinValueLbl43.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl43.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl43.Location = New Point(419, 118)
        AinValueLbl43.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl43.Name = "AinValueLbl43"
        AinValueLbl43.Size = New Size(61, 15)
        AinValueLbl43.TabIndex = 43
        AinValueLbl43.Text = "XXXXXX"
        AinValueLbl43.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl43
        ' 
        AInLbl43.AutoSize = True
        AInLbl43.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl43.Location = New Point(304, 117)
        AInLbl43.Margin = New Padding(2, 0, 2, 0)
        AInLbl43.Name = "AInLbl43"
        AInLbl43.Size = New Size(92, 15)
        AInLbl43.TabIndex = 42
        AInLbl43.Text = "Slot 1 Input 1"
        AInLbl43.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl42
        ' 
        UnitLbl42.AutoSize = True
        UnitLbl42.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl42.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl42.Location = New Point(518, 92)
        UnitLbl42.Margin = New Padding(2, 0, 2, 0)
        UnitLbl42.Name = "UnitLbl42"
        UnitLbl42.Size = New Size(48, 15)
        UnitLbl42.TabIndex = 41
        UnitLbl42.Text = "%RHK"
        UnitLbl42.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl42
        ' 
        AinValueLbl42.AutoSize = True
        AinValueLbl42.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl42.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl42.Location = New Point(419, 92)
        AinValueLbl42.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl42.Name = "AinValueLbl42"
        AinValueLbl42.Size = New Size(61, 15)
        AinValueLbl42.TabIndex = 40
        AinValueLbl42.Text = "XXXXXX"
        AinValueLbl42.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl42
        ' 
        AInLbl42.AutoSize = True
        AInLbl42.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl42.Location = New Point(304, 91)
        AInLbl42.Margin = New Padding(2, 0, 2, 0)
        AInLbl42.Name = "AInLbl42"
        AInLbl42.Size = New Size(92, 15)
        AInLbl42.TabIndex = 39
        AInLbl42.Text = "Slot 1 Input 1"
        AInLbl42.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl41
        ' 
        UnitLbl41.AutoSize = True
        UnitLbl41.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl41.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl41.Location = New Point(518, 67)
        UnitLbl41.Margin = New Padding(2, 0, 2, 0)
        UnitLbl41.Name = "UnitLbl41"
        UnitLbl41.Size = New Size(48, 15)
        UnitLbl41.TabIndex = 38
        UnitLbl41.Text = "%RHK"
        UnitLbl41.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl41
        ' 
        AinValueLbl41.AutoSize = True
        AinValueLbl41.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl41.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl41.Location = New Point(419, 67)
        AinValueLbl41.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl41.Name = "AinValueLbl41"
        AinValueLbl41.Size = New Size(61, 15)
        AinValueLbl41.TabIndex = 37
        AinValueLbl41.Text = "XXXXXX"
        AinValueLbl41.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl41
        ' 
        AInLbl41.AutoSize = True
        AInLbl41.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl41.Location = New Point(304, 66)
        AInLbl41.Margin = New Padding(2, 0, 2, 0)
        AInLbl41.Name = "AInLbl41"
        AInLbl41.Size = New Size(92, 15)
        AInLbl41.TabIndex = 36
        AInLbl41.Text = "Slot 1 Input 1"
        AInLbl41.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl54
        ' 
        UnitLbl54.AutoSize = True
        UnitLbl54.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl54.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl54.Location = New Point(518, 245)
        UnitLbl54.Margin = New Padding(2, 0, 2, 0)
        UnitLbl54.Name = "UnitLbl54"
        UnitLbl54.Size = New Size(48, 15)
        UnitLbl54.TabIndex = 59
        UnitLbl54.Text = "%RHK"
        UnitLbl54.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl54
        ' 
        AinValueLbl54.AutoSize = True
        AinValueLbl54.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl54.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl54.Location = New Point(419, 245)
        AinValueLbl54.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl54.Name = "AinValueLbl54"
        AinValueLbl54.Size = New Size(61, 15)
        AinValueLbl54.TabIndex = 58
        AinValueLbl54.Text = "XXXXXX"
        AinValueLbl54.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl54
        ' 
        AInLbl54.AutoSize = True
        AInLbl54.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl54.Location = New Point(304, 242)
        AInLbl54.Margin = New Padding(2, 0, 2, 0)
        AInLbl54.Name = "AInLbl54"
        AInLbl54.Size = New Size(92, 15)
        AInLbl54.TabIndex = 57
        AInLbl54.Text = "Slot 1 Input 1"
        AInLbl54.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl53
        ' 
        UnitLbl53.AutoSize = True
        UnitLbl53.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl53.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl53.Location = New Point(518, 219)
        UnitLbl53.Margin = New Padding(2, 0, 2, 0)
        UnitLbl53.Name = "UnitLbl53"
        UnitLbl53.Size = New Size(48, 15)
        UnitLbl53.TabIndex = 56
        UnitLbl53.Text = "%RHK"
        UnitLbl53.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl53
        ' 
        AinValueLbl53.AutoSize = True
        AinValueLbl53.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl53.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl53.Location = New Point(419, 219)
        AinValueLbl53.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl53.Name = "AinValueLbl53"
        AinValueLbl53.Size = New Size(61, 15)
        AinValueLbl53.TabIndex = 55
        AinValueLbl53.Text = "XXXXXX"
        AinValueLbl53.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl53
        ' 
        AInLbl53.AutoSize = True
        AInLbl53.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl53.Location = New Point(304, 217)
        AInLbl53.Margin = New Padding(2, 0, 2, 0)
        AInLbl53.Name = "AInLbl53"
        AInLbl53.Size = New Size(92, 15)
        AInLbl53.TabIndex = 54
        AInLbl53.Text = "Slot 1 Input 1"
        AInLbl53.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl52
        ' 
        UnitLbl52.AutoSize = True
        UnitLbl52.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl52.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl52.Location = New Point(518, 194)
        UnitLbl52.Margin = New Padding(2, 0, 2, 0)
        UnitLbl52.Name = "UnitLbl52"
        UnitLbl52.Size = New Size(48, 15)
        UnitLbl52.TabIndex = 53
        UnitLbl52.Text = "%RHK"
        UnitLbl52.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl52
        ' 
        AinValueLbl52.AutoSize = True
        AinValueLbl52.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl52.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl52.Location = New Point(419, 194)
        AinValueLbl52.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl52.Name = "AinValueLbl52"
        AinValueLbl52.Size = New Size(61, 15)
        AinValueLbl52.TabIndex = 52
        AinValueLbl52.Text = "XXXXXX"
        AinValueLbl52.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl52
        ' 
        AInLbl52.AutoSize = True
        AInLbl52.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl52.Location = New Point(304, 192)
        AInLbl52.Margin = New Padding(2, 0, 2, 0)
        AInLbl52.Name = "AInLbl52"
        AInLbl52.Size = New Size(92, 15)
        AInLbl52.TabIndex = 51
        AInLbl52.Text = "Slot 1 Input 1"
        AInLbl52.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl51
        ' 
        UnitLbl51.AutoSize = True
        UnitLbl51.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl51.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl51.Location = New Point(518, 168)
        UnitLbl51.Margin = New Padding(2, 0, 2, 0)
        UnitLbl51.Name = "UnitLbl51"
        UnitLbl51.Size = New Size(48, 15)
        UnitLbl51.TabIndex = 50
        UnitLbl51.Text = "%RHK"
        UnitLbl51.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl51
        ' 
        AinValueLbl51.AutoSize = True
        AinValueLbl51.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl51.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl51.Location = New Point(419, 168)
        AinValueLbl51.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl51.Name = "AinValueLbl51"
        AinValueLbl51.Size = New Size(61, 15)
        AinValueLbl51.TabIndex = 49
        AinValueLbl51.Text = "XXXXXX"
        AinValueLbl51.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl51
        ' 
        AInLbl51.AutoSize = True
        AInLbl51.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl51.Location = New Point(304, 166)
        AInLbl51.Margin = New Padding(2, 0, 2, 0)
        AInLbl51.Name = "AInLbl51"
        AInLbl51.Size = New Size(92, 15)
        AInLbl51.TabIndex = 48
        AInLbl51.Text = "Slot 1 Input 1"
        AInLbl51.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl64
        ' 
        UnitLbl64.AutoSize = True
        UnitLbl64.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl64.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl64.Location = New Point(518, 346)
        UnitLbl64.Margin = New Padding(2, 0, 2, 0)
        UnitLbl64.Name = "UnitLbl64"
        UnitLbl64.Size = New Size(48, 15)
        UnitLbl64.TabIndex = 71
        UnitLbl64.Text = "%RHK"
        UnitLbl64.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl64
        ' 
        AinValueLbl64.AutoSize = True
        AinValueLbl64.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl64.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl64.Location = New Point(419, 346)
        AinValueLbl64.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl64.Name = "AinValueLbl64"
        AinValueLbl64.Size = New Size(61, 15)
        AinValueLbl64.TabIndex = 70
        AinValueLbl64.Text = "XXXXXX"
        AinValueLbl64.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl64
        ' 
        AInLbl64.AutoSize = True
        AInLbl64.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl64.Location = New Point(304, 344)
        AInLbl64.Margin = New Padding(2, 0, 2, 0)
        AInLbl64.Name = "AInLbl64"
        AInLbl64.Size = New Size(92, 15)
        AInLbl64.TabIndex = 69
        AInLbl64.Text = "Slot 1 Input 1"
        AInLbl64.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl63
        ' 
        UnitLbl63.AutoSize = True
        UnitLbl63.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl63.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl63.Location = New Point(518, 321)
        UnitLbl63.Margin = New Padding(2, 0, 2, 0)
        UnitLbl63.Name = "UnitLbl63"
        UnitLbl63.Size = New Size(48, 15)
        UnitLbl63.TabIndex = 68
        UnitLbl63.Text = "%RHK"
        UnitLbl63.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl63
        ' 
        AinValueLbl63.AutoSize = True
        AinValueLbl63.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl63.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl63.Location = New Point(419, 321)
        AinValueLbl63.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl63.Name = "AinValueLbl63"
        AinValueLbl63.Size = New Size(61, 15)
        AinValueLbl63.TabIndex = 67
        AinValueLbl63.Text = "XXXXXX"
        AinValueLbl63.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl63
        ' 
        AInLbl63.AutoSize = True
        AInLbl63.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl63.Location = New Point(304, 318)
        AInLbl63.Margin = New Padding(2, 0, 2, 0)
        AInLbl63.Name = "AInLbl63"
        AInLbl63.Size = New Size(92, 15)
        AInLbl63.TabIndex = 66
        AInLbl63.Text = "Slot 1 Input 1"
        AInLbl63.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl62
        ' 
        UnitLbl62.AutoSize = True
        UnitLbl62.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl62.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl62.Location = New Point(518, 295)
        UnitLbl62.Margin = New Padding(2, 0, 2, 0)
        UnitLbl62.Name = "UnitLbl62"
        UnitLbl62.Size = New Size(48, 15)
        UnitLbl62.TabIndex = 65
        UnitLbl62.Text = "%RHK"
        UnitLbl62.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl62
        ' 
        AinValueLbl62.AutoSize = True
        AinValueLbl62.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl62.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl62.Location = New Point(419, 295)
        AinValueLbl62.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl62.Name = "AinValueLbl62"
        AinValueLbl62.Size = New Size(61, 15)
        AinValueLbl62.TabIndex = 64
        AinValueLbl62.Text = "XXXXXX"
        AinValueLbl62.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl62
        ' 
        AInLbl62.AutoSize = True
        AInLbl62.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl62.Location = New Point(304, 293)
        AInLbl62.Margin = New Padding(2, 0, 2, 0)
        AInLbl62.Name = "AInLbl62"
        AInLbl62.Size = New Size(92, 15)
        AInLbl62.TabIndex = 63
        AInLbl62.Text = "Slot 1 Input 1"
        AInLbl62.TextAlign = ContentAlignment.TopRight
        ' 
        ' UnitLbl61
        ' 
        UnitLbl61.AutoSize = True
        UnitLbl61.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        UnitLbl61.ImageAlign = ContentAlignment.MiddleLeft
        UnitLbl61.Location = New Point(518, 270)
        UnitLbl61.Margin = New Padding(2, 0, 2, 0)
        UnitLbl61.Name = "UnitLbl61"
        UnitLbl61.Size = New Size(48, 15)
        UnitLbl61.TabIndex = 62
        UnitLbl61.Text = "%RHK"
        UnitLbl61.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' AinValueLbl61
        ' 
        AinValueLbl61.AutoSize = True
        AinValueLbl61.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AinValueLbl61.ImageAlign = ContentAlignment.MiddleRight
        AinValueLbl61.Location = New Point(419, 270)
        AinValueLbl61.Margin = New Padding(2, 0, 2, 0)
        AinValueLbl61.Name = "AinValueLbl61"
        AinValueLbl61.Size = New Size(61, 15)
        AinValueLbl61.TabIndex = 61
        AinValueLbl61.Text = "XXXXXX"
        AinValueLbl61.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' AInLbl61
        ' 
        AInLbl61.AutoSize = True
        AInLbl61.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        AInLbl61.Location = New Point(304, 268)
        AInLbl61.Margin = New Padding(2, 0, 2, 0)
        AInLbl61.Name = "AInLbl61"
        AInLbl61.Size = New Size(92, 15)
        AInLbl61.TabIndex = 60
        AInLbl61.Text = "Slot 1 Input 1"
        AInLbl61.TextAlign = ContentAlignment.TopRight
        ' 
        ' WELVIMEXNameLbl
        ' 
        WELVIMEXNameLbl.AutoSize = True
        WELVIMEXNameLbl.Font = New Font("Microsoft Sans Serif", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WELVIMEXNameLbl.Location = New Point(216, 15)
        WELVIMEXNameLbl.Margin = New Padding(4, 0, 4, 0)
        WELVIMEXNameLbl.Name = "WELVIMEXNameLbl"
        WELVIMEXNameLbl.Size = New Size(82, 20)
        WELVIMEXNameLbl.TabIndex = 75
        WELVIMEXNameLbl.Text = "Control 1"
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
        ' Analog
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(597, 390)
        ContextMenuStrip = ContextMenuStrip1
        Controls.Add(WELVIMEXNameLbl)
        Controls.Add(UnitLbl64)
        Controls.Add(AinValueLbl64)
        Controls.Add(AInLbl64)
        Controls.Add(UnitLbl63)
        Controls.Add(AinValueLbl63)
        Controls.Add(AInLbl63)
        Controls.Add(UnitLbl62)
        Controls.Add(AinValueLbl62)
        Controls.Add(AInLbl62)
        Controls.Add(UnitLbl61)
        Controls.Add(AinValueLbl61)
        Controls.Add(AInLbl61)
        Controls.Add(UnitLbl54)
        Controls.Add(AinValueLbl54)
        Controls.Add(AInLbl54)
        Controls.Add(UnitLbl53)
        Controls.Add(AinValueLbl53)
        Controls.Add(AInLbl53)
        Controls.Add(UnitLbl52)
        Controls.Add(AinValueLbl52)
        Controls.Add(AInLbl52)
        Controls.Add(UnitLbl51)
        Controls.Add(AinValueLbl51)
        Controls.Add(AInLbl51)
        Controls.Add(UnitLbl44)
        Controls.Add(AinValueLbl44)
        Controls.Add(AInLbl44)
        Controls.Add(UnitLbl43)
        Controls.Add(AinValueLbl43)
        Controls.Add(AInLbl43)
        Controls.Add(UnitLbl42)
        Controls.Add(AinValueLbl42)
        Controls.Add(AInLbl42)
        Controls.Add(UnitLbl41)
        Controls.Add(AinValueLbl41)
        Controls.Add(AInLbl41)
        Controls.Add(UnitLbl34)
        Controls.Add(AinValueLbl34)
        Controls.Add(AInLbl34)
        Controls.Add(UnitLbl33)
        Controls.Add(AinValueLbl33)
        Controls.Add(AInLbl33)
        Controls.Add(UnitLbl32)
        Controls.Add(AinValueLbl32)
        Controls.Add(AInLbl32)
        Controls.Add(UnitLbl31)
        Controls.Add(AinValueLbl31)
        Controls.Add(AInLbl31)
        Controls.Add(UnitLbl24)
        Controls.Add(AinValueLbl24)
        Controls.Add(AInLbl24)
        Controls.Add(UnitLbl23)
        Controls.Add(AinValueLbl23)
        Controls.Add(AInLbl23)
        Controls.Add(UnitLbl22)
        Controls.Add(AinValueLbl22)
        Controls.Add(AInLbl22)
        Controls.Add(UnitLbl21)
        Controls.Add(AinValueLbl21)
        Controls.Add(AInLbl21)
        Controls.Add(UnitLbl14)
        Controls.Add(AinValueLbl14)
        Controls.Add(AInLbl14)
        Controls.Add(UnitLbl13)
        Controls.Add(AinValueLbl13)
        Controls.Add(AInLbl13)
        Controls.Add(UnitLbl12)
        Controls.Add(AinValueLbl12)
        Controls.Add(AInLbl12)
        Controls.Add(UnitLbl11)
        Controls.Add(AinValueLbl11)
        Controls.Add(AInLbl11)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        Name = "Analog"
        Text = "Analog Inputs"
        TopMost = True
        ContextMenuStrip1.ResumeLayout(False)
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
