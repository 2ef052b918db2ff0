<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Report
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Report))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.RecipeGpBx = New System.Windows.Forms.GroupBox()
        Me.RecipeModLbl = New System.Windows.Forms.Label()
        Me.IPV2Lbl = New System.Windows.Forms.Label()
        Me.PV1Lbl = New System.Windows.Forms.Label()
        Me.RUserLbl5 = New System.Windows.Forms.Label()
        Me.RUserLbl4 = New System.Windows.Forms.Label()
        Me.RUserLbl3 = New System.Windows.Forms.Label()
        Me.RUserLbl2 = New System.Windows.Forms.Label()
        Me.RUserLbl1 = New System.Windows.Forms.Label()
        Me.RUserLbl0 = New System.Windows.Forms.Label()
        Me.GILbl10 = New System.Windows.Forms.Label()
        Me.GILbl14 = New System.Windows.Forms.Label()
        Me.GILbl13 = New System.Windows.Forms.Label()
        Me.GILbl12 = New System.Windows.Forms.Label()
        Me.GILbl1 = New System.Windows.Forms.Label()
        Me.PVLbl2 = New System.Windows.Forms.Label()
        Me.PVLbl1 = New System.Windows.Forms.Label()
        Me.UserNotesLbl = New System.Windows.Forms.Label()
        Me.GILbl11 = New System.Windows.Forms.Label()
        Me.DataFileLbl = New System.Windows.Forms.Label()
        Me.GILbl8 = New System.Windows.Forms.Label()
        Me.RecipeNameLbl = New System.Windows.Forms.Label()
        Me.UnloadOperatorLbl = New System.Windows.Forms.Label()
        Me.LoadOperatorLbl = New System.Windows.Forms.Label()
        Me.RunEndLbl = New System.Windows.Forms.Label()
        Me.RunStartLbl = New System.Windows.Forms.Label()
        Me.GILbl9 = New System.Windows.Forms.Label()
        Me.GILbl7 = New System.Windows.Forms.Label()
        Me.GILbl6 = New System.Windows.Forms.Label()
        Me.GILbl5 = New System.Windows.Forms.Label()
        Me.GILbl4 = New System.Windows.Forms.Label()
        Me.GILbl3 = New System.Windows.Forms.Label()
        Me.GILbl2 = New System.Windows.Forms.Label()
        Me.TitleLbl2 = New System.Windows.Forms.Label()
        Me.TitleLbl3 = New System.Windows.Forms.Label()
        Me.CommentLbl1 = New System.Windows.Forms.Label()
        Me.CommentLbl2 = New System.Windows.Forms.Label()
        Me.PassLbl1 = New System.Windows.Forms.Label()
        Me.ExitBtn = New System.Windows.Forms.Button()
        Me.PDFBtn = New System.Windows.Forms.Button()
        Me.TitleLbl1 = New System.Windows.Forms.Label()
        Me.ReportDateLbl = New System.Windows.Forms.Label()
        Me.ResultsLbl = New System.Windows.Forms.Label()
        Me.RDateLbl = New System.Windows.Forms.Label()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintBtn = New System.Windows.Forms.Button()
        Me.SaveFD = New System.Windows.Forms.SaveFileDialog()
        Me.TitleLbl4 = New System.Windows.Forms.Label()
        Me.TitleLbl5 = New System.Windows.Forms.Label()
        Me.ReportDGV = New System.Windows.Forms.DataGridView()
        Me.GILbl17 = New System.Windows.Forms.Label()
        Me.UserNotes2TxBX = New System.Windows.Forms.RichTextBox()
        Me.BatchGrpBx = New System.Windows.Forms.GroupBox()
        Me.DigitalSigBtn = New System.Windows.Forms.Button()
        Me.DigitalSigTxBx = New System.Windows.Forms.RichTextBox()
        Me.RecipeGpBx.SuspendLayout()
        CType(Me.ReportDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BatchGrpBx.SuspendLayout()
        Me.SuspendLayout()
        '
        'RecipeGpBx
        '
        Me.RecipeGpBx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RecipeGpBx.Controls.Add(Me.RecipeModLbl)
        Me.RecipeGpBx.Controls.Add(Me.IPV2Lbl)
        Me.RecipeGpBx.Controls.Add(Me.PV1Lbl)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl5)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl4)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl3)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl2)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl1)
        Me.RecipeGpBx.Controls.Add(Me.RUserLbl0)
        Me.RecipeGpBx.Controls.Add(Me.GILbl10)
        Me.RecipeGpBx.Controls.Add(Me.GILbl14)
        Me.RecipeGpBx.Controls.Add(Me.GILbl13)
        Me.RecipeGpBx.Controls.Add(Me.GILbl12)
        Me.RecipeGpBx.Controls.Add(Me.GILbl1)
        Me.RecipeGpBx.Controls.Add(Me.PVLbl2)
        Me.RecipeGpBx.Controls.Add(Me.PVLbl1)
        Me.RecipeGpBx.Controls.Add(Me.UserNotesLbl)
        Me.RecipeGpBx.Controls.Add(Me.GILbl11)
        Me.RecipeGpBx.Controls.Add(Me.DataFileLbl)
        Me.RecipeGpBx.Controls.Add(Me.GILbl8)
        Me.RecipeGpBx.Controls.Add(Me.RecipeNameLbl)
        Me.RecipeGpBx.Controls.Add(Me.UnloadOperatorLbl)
        Me.RecipeGpBx.Controls.Add(Me.LoadOperatorLbl)
        Me.RecipeGpBx.Controls.Add(Me.RunEndLbl)
        Me.RecipeGpBx.Controls.Add(Me.RunStartLbl)
        Me.RecipeGpBx.Controls.Add(Me.GILbl9)
        Me.RecipeGpBx.Controls.Add(Me.GILbl7)
        Me.RecipeGpBx.Controls.Add(Me.GILbl6)
        Me.RecipeGpBx.Controls.Add(Me.GILbl5)
        Me.RecipeGpBx.Controls.Add(Me.GILbl4)
        Me.RecipeGpBx.Controls.Add(Me.GILbl3)
        Me.RecipeGpBx.Controls.Add(Me.GILbl2)
        Me.RecipeGpBx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RecipeGpBx.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecipeGpBx.Location = New System.Drawing.Point(9, 131)
        Me.RecipeGpBx.Margin = New System.Windows.Forms.Padding(2)
        Me.RecipeGpBx.Name = "RecipeGpBx"
        Me.RecipeGpBx.Padding = New System.Windows.Forms.Padding(2)
        Me.RecipeGpBx.Size = New System.Drawing.Size(876, 184)
        Me.RecipeGpBx.TabIndex = 3
        Me.RecipeGpBx.TabStop = False
        Me.RecipeGpBx.Text = "General Information"
        '
        'RecipeModLbl
        '
        Me.RecipeModLbl.AutoSize = True
        Me.RecipeModLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecipeModLbl.Location = New System.Drawing.Point(117, 40)
        Me.RecipeModLbl.Name = "RecipeModLbl"
        Me.RecipeModLbl.Size = New System.Drawing.Size(183, 16)
        Me.RecipeModLbl.TabIndex = 240
        Me.RecipeModLbl.Text = "Recipe Modified Since Last Run"
        '
        'IPV2Lbl
        '
        Me.IPV2Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IPV2Lbl.Location = New System.Drawing.Point(319, 83)
        Me.IPV2Lbl.Name = "IPV2Lbl"
        Me.IPV2Lbl.Size = New System.Drawing.Size(137, 15)
        Me.IPV2Lbl.TabIndex = 239
        Me.IPV2Lbl.Text = "Initial Air Temp"
        Me.IPV2Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PV1Lbl
        '
        Me.PV1Lbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PV1Lbl.Location = New System.Drawing.Point(319, 61)
        Me.PV1Lbl.Name = "PV1Lbl"
        Me.PV1Lbl.Size = New System.Drawing.Size(137, 15)
        Me.PV1Lbl.TabIndex = 238
        Me.PV1Lbl.Text = "Initial Air Temp"
        Me.PV1Lbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RUserLbl5
        '
        Me.RUserLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl5.Location = New System.Drawing.Point(735, 104)
        Me.RUserLbl5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl5.Name = "RUserLbl5"
        Me.RUserLbl5.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl5.TabIndex = 237
        Me.RUserLbl5.Text = "Data 5"
        '
        'RUserLbl4
        '
        Me.RUserLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl4.Location = New System.Drawing.Point(735, 83)
        Me.RUserLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl4.Name = "RUserLbl4"
        Me.RUserLbl4.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl4.TabIndex = 236
        Me.RUserLbl4.Text = "Data 4"
        '
        'RUserLbl3
        '
        Me.RUserLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl3.Location = New System.Drawing.Point(735, 61)
        Me.RUserLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl3.Name = "RUserLbl3"
        Me.RUserLbl3.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl3.TabIndex = 235
        Me.RUserLbl3.Text = "Data 3"
        '
        'RUserLbl2
        '
        Me.RUserLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl2.Location = New System.Drawing.Point(735, 40)
        Me.RUserLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl2.Name = "RUserLbl2"
        Me.RUserLbl2.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl2.TabIndex = 234
        Me.RUserLbl2.Text = "Data 2"
        '
        'RUserLbl1
        '
        Me.RUserLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl1.Location = New System.Drawing.Point(735, 18)
        Me.RUserLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl1.Name = "RUserLbl1"
        Me.RUserLbl1.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl1.TabIndex = 233
        Me.RUserLbl1.Text = "Data 1gy"
        '
        'RUserLbl0
        '
        Me.RUserLbl0.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RUserLbl0.Location = New System.Drawing.Point(476, 104)
        Me.RUserLbl0.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RUserLbl0.Name = "RUserLbl0"
        Me.RUserLbl0.Size = New System.Drawing.Size(137, 17)
        Me.RUserLbl0.TabIndex = 232
        Me.RUserLbl0.Text = "Data 0"
        '
        'GILbl10
        '
        Me.GILbl10.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl10.Location = New System.Drawing.Point(619, 104)
        Me.GILbl10.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl10.Name = "GILbl10"
        Me.GILbl10.Size = New System.Drawing.Size(100, 15)
        Me.GILbl10.TabIndex = 231
        Me.GILbl10.Text = "Parameter 5"
        Me.GILbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl14
        '
        Me.GILbl14.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl14.Location = New System.Drawing.Point(619, 83)
        Me.GILbl14.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl14.Name = "GILbl14"
        Me.GILbl14.Size = New System.Drawing.Size(100, 15)
        Me.GILbl14.TabIndex = 229
        Me.GILbl14.Text = "Parameter 4"
        Me.GILbl14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl13
        '
        Me.GILbl13.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl13.Location = New System.Drawing.Point(619, 61)
        Me.GILbl13.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl13.Name = "GILbl13"
        Me.GILbl13.Size = New System.Drawing.Size(100, 15)
        Me.GILbl13.TabIndex = 227
        Me.GILbl13.Text = "Parameter 3"
        Me.GILbl13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl12
        '
        Me.GILbl12.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl12.Location = New System.Drawing.Point(619, 40)
        Me.GILbl12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl12.Name = "GILbl12"
        Me.GILbl12.Size = New System.Drawing.Size(100, 15)
        Me.GILbl12.TabIndex = 225
        Me.GILbl12.Text = "Parameter 2"
        Me.GILbl12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl1
        '
        Me.GILbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl1.Location = New System.Drawing.Point(619, 17)
        Me.GILbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl1.Name = "GILbl1"
        Me.GILbl1.Size = New System.Drawing.Size(100, 15)
        Me.GILbl1.TabIndex = 223
        Me.GILbl1.Text = "Parameter 1"
        Me.GILbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PVLbl2
        '
        Me.PVLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVLbl2.Location = New System.Drawing.Point(476, 84)
        Me.PVLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVLbl2.Name = "PVLbl2"
        Me.PVLbl2.Size = New System.Drawing.Size(137, 17)
        Me.PVLbl2.TabIndex = 221
        Me.PVLbl2.Text = "654321"
        '
        'PVLbl1
        '
        Me.PVLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PVLbl1.Location = New System.Drawing.Point(476, 63)
        Me.PVLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PVLbl1.Name = "PVLbl1"
        Me.PVLbl1.Size = New System.Drawing.Size(137, 17)
        Me.PVLbl1.TabIndex = 220
        Me.PVLbl1.Text = "123456"
        '
        'UserNotesLbl
        '
        Me.UserNotesLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNotesLbl.Location = New System.Drawing.Point(114, 121)
        Me.UserNotesLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.UserNotesLbl.Name = "UserNotesLbl"
        Me.UserNotesLbl.Size = New System.Drawing.Size(752, 31)
        Me.UserNotesLbl.TabIndex = 213
        Me.UserNotesLbl.Text = "Note Text" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "XXX"
        '
        'GILbl11
        '
        Me.GILbl11.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl11.Location = New System.Drawing.Point(3, 122)
        Me.GILbl11.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl11.Name = "GILbl11"
        Me.GILbl11.Size = New System.Drawing.Size(107, 15)
        Me.GILbl11.TabIndex = 212
        Me.GILbl11.Text = "User Notes:"
        Me.GILbl11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataFileLbl
        '
        Me.DataFileLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataFileLbl.Location = New System.Drawing.Point(117, 60)
        Me.DataFileLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.DataFileLbl.Name = "DataFileLbl"
        Me.DataFileLbl.Size = New System.Drawing.Size(214, 15)
        Me.DataFileLbl.TabIndex = 210
        Me.DataFileLbl.Text = "Data File"
        Me.DataFileLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GILbl8
        '
        Me.GILbl8.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl8.Location = New System.Drawing.Point(319, 104)
        Me.GILbl8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl8.Name = "GILbl8"
        Me.GILbl8.Size = New System.Drawing.Size(137, 15)
        Me.GILbl8.TabIndex = 31
        Me.GILbl8.Text = "Batch ID:"
        Me.GILbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RecipeNameLbl
        '
        Me.RecipeNameLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RecipeNameLbl.Location = New System.Drawing.Point(117, 18)
        Me.RecipeNameLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RecipeNameLbl.Name = "RecipeNameLbl"
        Me.RecipeNameLbl.Size = New System.Drawing.Size(192, 15)
        Me.RecipeNameLbl.TabIndex = 209
        Me.RecipeNameLbl.Text = "Recipe Name"
        Me.RecipeNameLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UnloadOperatorLbl
        '
        Me.UnloadOperatorLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UnloadOperatorLbl.Location = New System.Drawing.Point(476, 40)
        Me.UnloadOperatorLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.UnloadOperatorLbl.Name = "UnloadOperatorLbl"
        Me.UnloadOperatorLbl.Size = New System.Drawing.Size(137, 17)
        Me.UnloadOperatorLbl.TabIndex = 207
        Me.UnloadOperatorLbl.Text = "Sally Sue"
        '
        'LoadOperatorLbl
        '
        Me.LoadOperatorLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LoadOperatorLbl.Location = New System.Drawing.Point(476, 20)
        Me.LoadOperatorLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.LoadOperatorLbl.Name = "LoadOperatorLbl"
        Me.LoadOperatorLbl.Size = New System.Drawing.Size(137, 17)
        Me.LoadOperatorLbl.TabIndex = 206
        Me.LoadOperatorLbl.Text = "John Doe"
        '
        'RunEndLbl
        '
        Me.RunEndLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunEndLbl.Location = New System.Drawing.Point(117, 103)
        Me.RunEndLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RunEndLbl.Name = "RunEndLbl"
        Me.RunEndLbl.Size = New System.Drawing.Size(214, 15)
        Me.RunEndLbl.TabIndex = 205
        Me.RunEndLbl.Text = "March 12"
        Me.RunEndLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'RunStartLbl
        '
        Me.RunStartLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RunStartLbl.Location = New System.Drawing.Point(117, 82)
        Me.RunStartLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RunStartLbl.Name = "RunStartLbl"
        Me.RunStartLbl.Size = New System.Drawing.Size(214, 15)
        Me.RunStartLbl.TabIndex = 204
        Me.RunStartLbl.Text = "March 12"
        Me.RunStartLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GILbl9
        '
        Me.GILbl9.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl9.Location = New System.Drawing.Point(2, 18)
        Me.GILbl9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl9.Name = "GILbl9"
        Me.GILbl9.Size = New System.Drawing.Size(107, 15)
        Me.GILbl9.TabIndex = 33
        Me.GILbl9.Text = "Recipe Name:"
        Me.GILbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl7
        '
        Me.GILbl7.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl7.Location = New System.Drawing.Point(319, 40)
        Me.GILbl7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl7.Name = "GILbl7"
        Me.GILbl7.Size = New System.Drawing.Size(137, 15)
        Me.GILbl7.TabIndex = 30
        Me.GILbl7.Text = "UnLoad Operator:"
        Me.GILbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl6
        '
        Me.GILbl6.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl6.Location = New System.Drawing.Point(319, 18)
        Me.GILbl6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl6.Name = "GILbl6"
        Me.GILbl6.Size = New System.Drawing.Size(137, 15)
        Me.GILbl6.TabIndex = 29
        Me.GILbl6.Text = "Load Operator:"
        Me.GILbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl5
        '
        Me.GILbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl5.Location = New System.Drawing.Point(2, 103)
        Me.GILbl5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl5.Name = "GILbl5"
        Me.GILbl5.Size = New System.Drawing.Size(107, 15)
        Me.GILbl5.TabIndex = 28
        Me.GILbl5.Text = "Run End:"
        Me.GILbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl4
        '
        Me.GILbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl4.Location = New System.Drawing.Point(3, 82)
        Me.GILbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl4.Name = "GILbl4"
        Me.GILbl4.Size = New System.Drawing.Size(107, 15)
        Me.GILbl4.TabIndex = 27
        Me.GILbl4.Text = "Run Start:"
        Me.GILbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl3
        '
        Me.GILbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl3.Location = New System.Drawing.Point(3, 60)
        Me.GILbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl3.Name = "GILbl3"
        Me.GILbl3.Size = New System.Drawing.Size(107, 15)
        Me.GILbl3.TabIndex = 26
        Me.GILbl3.Text = "Data File:"
        Me.GILbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GILbl2
        '
        Me.GILbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl2.Location = New System.Drawing.Point(3, 40)
        Me.GILbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl2.Name = "GILbl2"
        Me.GILbl2.Size = New System.Drawing.Size(107, 15)
        Me.GILbl2.TabIndex = 25
        Me.GILbl2.Text = "Recipe Modified:"
        Me.GILbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TitleLbl2
        '
        Me.TitleLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl2.Location = New System.Drawing.Point(11, 32)
        Me.TitleLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLbl2.Name = "TitleLbl2"
        Me.TitleLbl2.Size = New System.Drawing.Size(489, 23)
        Me.TitleLbl2.TabIndex = 186
        Me.TitleLbl2.Text = "Misc Title 1"
        '
        'TitleLbl3
        '
        Me.TitleLbl3.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl3.Location = New System.Drawing.Point(11, 57)
        Me.TitleLbl3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLbl3.Name = "TitleLbl3"
        Me.TitleLbl3.Size = New System.Drawing.Size(489, 23)
        Me.TitleLbl3.TabIndex = 187
        Me.TitleLbl3.Text = "Misc Title 2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CommentLbl1
        '
        Me.CommentLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLbl1.ForeColor = System.Drawing.Color.Black
        Me.CommentLbl1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CommentLbl1.Location = New System.Drawing.Point(519, 65)
        Me.CommentLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CommentLbl1.Name = "CommentLbl1"
        Me.CommentLbl1.Size = New System.Drawing.Size(357, 18)
        Me.CommentLbl1.TabIndex = 7
        Me.CommentLbl1.Text = "There were no excepetions in the quality report."
        Me.CommentLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CommentLbl2
        '
        Me.CommentLbl2.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CommentLbl2.ForeColor = System.Drawing.Color.Black
        Me.CommentLbl2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.CommentLbl2.Location = New System.Drawing.Point(522, 88)
        Me.CommentLbl2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.CommentLbl2.Name = "CommentLbl2"
        Me.CommentLbl2.Size = New System.Drawing.Size(354, 18)
        Me.CommentLbl2.TabIndex = 215
        Me.CommentLbl2.Text = "There were no excepetions in the quality report."
        Me.CommentLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PassLbl1
        '
        Me.PassLbl1.AutoSize = True
        Me.PassLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PassLbl1.ForeColor = System.Drawing.Color.DarkGreen
        Me.PassLbl1.Location = New System.Drawing.Point(635, 33)
        Me.PassLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.PassLbl1.Name = "PassLbl1"
        Me.PassLbl1.Size = New System.Drawing.Size(51, 21)
        Me.PassLbl1.TabIndex = 27
        Me.PassLbl1.Text = "PASS"
        Me.PassLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ExitBtn
        '
        Me.ExitBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ExitBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitBtn.Location = New System.Drawing.Point(350, 763)
        Me.ExitBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ExitBtn.Name = "ExitBtn"
        Me.ExitBtn.Size = New System.Drawing.Size(111, 80)
        Me.ExitBtn.TabIndex = 213
        Me.ExitBtn.Text = "Exit"
        Me.ExitBtn.UseVisualStyleBackColor = True
        '
        'PDFBtn
        '
        Me.PDFBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.PDFBtn.Enabled = False
        Me.PDFBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PDFBtn.Location = New System.Drawing.Point(733, 763)
        Me.PDFBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.PDFBtn.Name = "PDFBtn"
        Me.PDFBtn.Size = New System.Drawing.Size(127, 81)
        Me.PDFBtn.TabIndex = 174
        Me.PDFBtn.Text = "Save As PDF"
        Me.PDFBtn.UseVisualStyleBackColor = True
        '
        'TitleLbl1
        '
        Me.TitleLbl1.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl1.Location = New System.Drawing.Point(11, 6)
        Me.TitleLbl1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLbl1.Name = "TitleLbl1"
        Me.TitleLbl1.Size = New System.Drawing.Size(349, 23)
        Me.TitleLbl1.TabIndex = 185
        Me.TitleLbl1.Text = "Misc Title 0"
        '
        'ReportDateLbl
        '
        Me.ReportDateLbl.AutoSize = True
        Me.ReportDateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReportDateLbl.Location = New System.Drawing.Point(446, 3)
        Me.ReportDateLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ReportDateLbl.Name = "ReportDateLbl"
        Me.ReportDateLbl.Size = New System.Drawing.Size(108, 21)
        Me.ReportDateLbl.TabIndex = 188
        Me.ReportDateLbl.Text = "Report Time:"
        '
        'ResultsLbl
        '
        Me.ResultsLbl.AutoSize = True
        Me.ResultsLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResultsLbl.Location = New System.Drawing.Point(558, 33)
        Me.ResultsLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.ResultsLbl.Name = "ResultsLbl"
        Me.ResultsLbl.Size = New System.Drawing.Size(68, 21)
        Me.ResultsLbl.TabIndex = 189
        Me.ResultsLbl.Text = "Results:"
        Me.ResultsLbl.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RDateLbl
        '
        Me.RDateLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RDateLbl.Location = New System.Drawing.Point(558, 3)
        Me.RDateLbl.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.RDateLbl.Name = "RDateLbl"
        Me.RDateLbl.Size = New System.Drawing.Size(318, 22)
        Me.RDateLbl.TabIndex = 190
        Me.RDateLbl.Text = "Sunday, March 29, 2021 5:13:23 PM"
        Me.RDateLbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintBtn
        '
        Me.PrintBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrintBtn.Location = New System.Drawing.Point(598, 763)
        Me.PrintBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.Size = New System.Drawing.Size(113, 80)
        Me.PrintBtn.TabIndex = 214
        Me.PrintBtn.Text = "Print"
        Me.PrintBtn.UseVisualStyleBackColor = True
        '
        'TitleLbl4
        '
        Me.TitleLbl4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl4.Location = New System.Drawing.Point(12, 83)
        Me.TitleLbl4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLbl4.Name = "TitleLbl4"
        Me.TitleLbl4.Size = New System.Drawing.Size(487, 23)
        Me.TitleLbl4.TabIndex = 350
        Me.TitleLbl4.Text = "Misc Title 3"
        '
        'TitleLbl5
        '
        Me.TitleLbl5.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl5.Location = New System.Drawing.Point(12, 106)
        Me.TitleLbl5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.TitleLbl5.Name = "TitleLbl5"
        Me.TitleLbl5.Size = New System.Drawing.Size(487, 23)
        Me.TitleLbl5.TabIndex = 351
        Me.TitleLbl5.Text = "Misc Title 4"
        '
        'ReportDGV
        '
        Me.ReportDGV.AllowUserToAddRows = False
        Me.ReportDGV.AllowUserToDeleteRows = False
        Me.ReportDGV.AllowUserToResizeColumns = False
        Me.ReportDGV.AllowUserToResizeRows = False
        Me.ReportDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.ReportDGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.ReportDGV.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.ReportDGV.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ReportDGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.ReportDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.ReportDGV.ColumnHeadersVisible = False
        Me.ReportDGV.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ReportDGV.GridColor = System.Drawing.SystemColors.Desktop
        Me.ReportDGV.Location = New System.Drawing.Point(5, 28)
        Me.ReportDGV.MultiSelect = False
        Me.ReportDGV.Name = "ReportDGV"
        Me.ReportDGV.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ReportDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopCenter
        Me.ReportDGV.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.ReportDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ReportDGV.Size = New System.Drawing.Size(861, 332)
        Me.ReportDGV.TabIndex = 352
        Me.ReportDGV.TabStop = False
        '
        'GILbl17
        '
        Me.GILbl17.AutoSize = True
        Me.GILbl17.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GILbl17.Location = New System.Drawing.Point(11, 725)
        Me.GILbl17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.GILbl17.Name = "GILbl17"
        Me.GILbl17.Size = New System.Drawing.Size(70, 16)
        Me.GILbl17.TabIndex = 355
        Me.GILbl17.Text = "Add Notes:"
        '
        'UserNotes2TxBX
        '
        Me.UserNotes2TxBX.BackColor = System.Drawing.Color.WhiteSmoke
        Me.UserNotes2TxBX.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.UserNotes2TxBX.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNotes2TxBX.Location = New System.Drawing.Point(80, 718)
        Me.UserNotes2TxBX.Name = "UserNotes2TxBX"
        Me.UserNotes2TxBX.Size = New System.Drawing.Size(755, 40)
        Me.UserNotes2TxBX.TabIndex = 356
        Me.UserNotes2TxBX.Text = ""
        '
        'BatchGrpBx
        '
        Me.BatchGrpBx.Controls.Add(Me.ReportDGV)
        Me.BatchGrpBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BatchGrpBx.Location = New System.Drawing.Point(9, 329)
        Me.BatchGrpBx.Name = "BatchGrpBx"
        Me.BatchGrpBx.Size = New System.Drawing.Size(876, 383)
        Me.BatchGrpBx.TabIndex = 357
        Me.BatchGrpBx.TabStop = False
        Me.BatchGrpBx.Text = "Batch Information"
        '
        'DigitalSigBtn
        '
        Me.DigitalSigBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.DigitalSigBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DigitalSigBtn.Location = New System.Drawing.Point(63, 763)
        Me.DigitalSigBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.DigitalSigBtn.Name = "DigitalSigBtn"
        Me.DigitalSigBtn.Size = New System.Drawing.Size(168, 81)
        Me.DigitalSigBtn.TabIndex = 358
        Me.DigitalSigBtn.Text = "Add Digital" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Signature" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.DigitalSigBtn.UseVisualStyleBackColor = True
        '
        'DigitalSigTxBx
        '
        Me.DigitalSigTxBx.BackColor = System.Drawing.Color.WhiteSmoke
        Me.DigitalSigTxBx.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DigitalSigTxBx.Location = New System.Drawing.Point(466, 668)
        Me.DigitalSigTxBx.Name = "DigitalSigTxBx"
        Me.DigitalSigTxBx.Size = New System.Drawing.Size(415, 92)
        Me.DigitalSigTxBx.TabIndex = 359
        Me.DigitalSigTxBx.Text = ""
        '
        'Report
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(915, 846)
        Me.Controls.Add(Me.DigitalSigTxBx)
        Me.Controls.Add(Me.DigitalSigBtn)
        Me.Controls.Add(Me.BatchGrpBx)
        Me.Controls.Add(Me.UserNotes2TxBX)
        Me.Controls.Add(Me.GILbl17)
        Me.Controls.Add(Me.TitleLbl5)
        Me.Controls.Add(Me.TitleLbl4)
        Me.Controls.Add(Me.CommentLbl2)
        Me.Controls.Add(Me.PrintBtn)
        Me.Controls.Add(Me.RDateLbl)
        Me.Controls.Add(Me.ExitBtn)
        Me.Controls.Add(Me.ResultsLbl)
        Me.Controls.Add(Me.ReportDateLbl)
        Me.Controls.Add(Me.TitleLbl3)
        Me.Controls.Add(Me.TitleLbl2)
        Me.Controls.Add(Me.TitleLbl1)
        Me.Controls.Add(Me.PassLbl1)
        Me.Controls.Add(Me.PDFBtn)
        Me.Controls.Add(Me.RecipeGpBx)
        Me.Controls.Add(Me.CommentLbl1)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Report"
        Me.Text = "Report"
        Me.RecipeGpBx.ResumeLayout(False)
        Me.RecipeGpBx.PerformLayout()
        CType(Me.ReportDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BatchGrpBx.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents RecipeGpBx As GroupBox
    Friend WithEvents CommentLbl1 As Label
    Friend WithEvents PassLbl1 As Label
    Friend WithEvents PDFBtn As Button
    Friend WithEvents TitleLbl1 As Label
    Friend WithEvents TitleLbl2 As Label
    Friend WithEvents TitleLbl3 As Label
    Friend WithEvents GILbl9 As Label
    Friend WithEvents GILbl8 As Label
    Friend WithEvents GILbl7 As Label
    Friend WithEvents GILbl6 As Label
    Friend WithEvents GILbl5 As Label
    Friend WithEvents GILbl4 As Label
    Friend WithEvents GILbl3 As Label
    Friend WithEvents GILbl2 As Label
    Friend WithEvents ReportDateLbl As Label
    Friend WithEvents ResultsLbl As Label
    Friend WithEvents RDateLbl As Label
    Friend WithEvents DataFileLbl As Label
    Friend WithEvents RecipeNameLbl As Label
    Friend WithEvents UnloadOperatorLbl As Label
    Friend WithEvents LoadOperatorLbl As Label
    Friend WithEvents RunEndLbl As Label
    Friend WithEvents RunStartLbl As Label
    Friend WithEvents ExitBtn As Button
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As PageSetupDialog
    Friend WithEvents PrintDialog1 As PrintDialog
    Friend WithEvents PrintBtn As Button
    Friend WithEvents SaveFD As SaveFileDialog
    Friend WithEvents CommentLbl2 As Label
    Friend WithEvents GILbl11 As Label
    Friend WithEvents UserNotesLbl As Label
    Friend WithEvents TitleLbl5 As Label
    Friend WithEvents TitleLbl4 As Label
    Friend WithEvents ReportDGV As DataGridView
    Friend WithEvents PVLbl2 As Label
    Friend WithEvents PVLbl1 As Label
    Friend WithEvents UserNotes2TxBX As RichTextBox
    Friend WithEvents GILbl17 As Label
    Friend WithEvents GILbl10 As Label
    Friend WithEvents GILbl14 As Label
    Friend WithEvents GILbl13 As Label
    Friend WithEvents GILbl12 As Label
    Friend WithEvents GILbl1 As Label
    Friend WithEvents BatchGrpBx As GroupBox
    Friend WithEvents RUserLbl1 As Label
    Friend WithEvents RUserLbl0 As Label
    Friend WithEvents RUserLbl5 As Label
    Friend WithEvents RUserLbl4 As Label
    Friend WithEvents RUserLbl3 As Label
    Friend WithEvents RUserLbl2 As Label
    Friend WithEvents DigitalSigTxBx As RichTextBox
    Friend WithEvents DigitalSigBtn As Button
    Friend WithEvents PV1Lbl As Label
    Friend WithEvents IPV2Lbl As Label
    Friend WithEvents RecipeModLbl As Label
End Class
