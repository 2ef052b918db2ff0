<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScanInput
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
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScanInput))
        Me.ProfileLbl = New System.Windows.Forms.Label()
        Me.ProfileTxBx = New System.Windows.Forms.TextBox()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.UserNotesLbl = New System.Windows.Forms.Label()
        Me.UserNotesTxtBx = New System.Windows.Forms.RichTextBox()
        Me.ClearBtn = New System.Windows.Forms.Button()
        Me.BatchEntryGV = New System.Windows.Forms.DataGridView()
        Me.Batch = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BatchInput = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enable1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Required1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Part1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Part1Input = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enable2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Required2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Part2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Part2Input = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enable3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Required3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Part3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Part3Input = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enable4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Required4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Part4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Part4Input = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Enable5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Required5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.CopyTxBx = New System.Windows.Forms.TextBox()
        Me.CopyLbl = New System.Windows.Forms.Label()
        CType(Me.BatchEntryGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProfileLbl
        '
        Me.ProfileLbl.AutoSize = True
        Me.ProfileLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLbl.Location = New System.Drawing.Point(11, 430)
        Me.ProfileLbl.Name = "ProfileLbl"
        Me.ProfileLbl.Size = New System.Drawing.Size(152, 21)
        Me.ProfileLbl.TabIndex = 7
        Me.ProfileLbl.Text = "Profile to be Loaded:"
        '
        'ProfileTxBx
        '
        Me.ProfileTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileTxBx.Location = New System.Drawing.Point(178, 427)
        Me.ProfileTxBx.MaxLength = 20
        Me.ProfileTxBx.Name = "ProfileTxBx"
        Me.ProfileTxBx.Size = New System.Drawing.Size(280, 29)
        Me.ProfileTxBx.TabIndex = 6
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(14, 525)
        Me.ReturnBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(122, 66)
        Me.ReturnBtn.TabIndex = 8
        Me.ReturnBtn.Text = "Exit and Save"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'UserNotesLbl
        '
        Me.UserNotesLbl.AutoSize = True
        Me.UserNotesLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNotesLbl.ForeColor = System.Drawing.Color.Black
        Me.UserNotesLbl.Location = New System.Drawing.Point(9, 470)
        Me.UserNotesLbl.Name = "UserNotesLbl"
        Me.UserNotesLbl.Size = New System.Drawing.Size(91, 21)
        Me.UserNotesLbl.TabIndex = 340
        Me.UserNotesLbl.Text = "User Notes:"
        '
        'UserNotesTxtBx
        '
        Me.UserNotesTxtBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UserNotesTxtBx.Location = New System.Drawing.Point(105, 470)
        Me.UserNotesTxtBx.MaxLength = 120
        Me.UserNotesTxtBx.Name = "UserNotesTxtBx"
        Me.UserNotesTxtBx.Size = New System.Drawing.Size(848, 39)
        Me.UserNotesTxtBx.TabIndex = 7
        Me.UserNotesTxtBx.Text = ""
        '
        'ClearBtn
        '
        Me.ClearBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ClearBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ClearBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClearBtn.Location = New System.Drawing.Point(150, 525)
        Me.ClearBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ClearBtn.Name = "ClearBtn"
        Me.ClearBtn.Size = New System.Drawing.Size(122, 66)
        Me.ClearBtn.TabIndex = 346
        Me.ClearBtn.Text = "Clear All"
        Me.ClearBtn.UseVisualStyleBackColor = True
        '
        'BatchEntryGV
        '
        Me.BatchEntryGV.AllowUserToAddRows = False
        Me.BatchEntryGV.AllowUserToDeleteRows = False
        Me.BatchEntryGV.AllowUserToResizeColumns = False
        Me.BatchEntryGV.AllowUserToResizeRows = False
        Me.BatchEntryGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.BatchEntryGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.BatchEntryGV.BackgroundColor = System.Drawing.SystemColors.Control
        Me.BatchEntryGV.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BatchEntryGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.BatchEntryGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BatchEntryGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Batch, Me.BatchInput, Me.Enable1, Me.Required1, Me.Part1, Me.Part1Input, Me.Enable2, Me.Required2, Me.Part2, Me.Part2Input, Me.Enable3, Me.Required3, Me.Part3, Me.Part3Input, Me.Enable4, Me.Required4, Me.Part4, Me.Part4Input, Me.Enable5, Me.Required5})
        Me.BatchEntryGV.GridColor = System.Drawing.SystemColors.Desktop
        Me.BatchEntryGV.Location = New System.Drawing.Point(14, 12)
        Me.BatchEntryGV.Name = "BatchEntryGV"
        Me.BatchEntryGV.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BatchEntryGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.BatchEntryGV.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.BatchEntryGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.BatchEntryGV.Size = New System.Drawing.Size(1304, 399)
        Me.BatchEntryGV.TabIndex = 0
        '
        'Batch
        '
        Me.Batch.HeaderText = "Batch Data"
        Me.Batch.Name = "Batch"
        Me.Batch.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Batch.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Batch.Width = 65
        '
        'BatchInput
        '
        Me.BatchInput.HeaderText = "Batch Inputs"
        Me.BatchInput.Name = "BatchInput"
        Me.BatchInput.Width = 92
        '
        'Enable1
        '
        Me.Enable1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Enable1.HeaderText = "Enable"
        Me.Enable1.Name = "Enable1"
        Me.Enable1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Enable1.Width = 44
        '
        'Required1
        '
        Me.Required1.HeaderText = "Required"
        Me.Required1.Name = "Required1"
        Me.Required1.Width = 56
        '
        'Part1
        '
        Me.Part1.HeaderText = "Part 1"
        Me.Part1.Name = "Part1"
        Me.Part1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Part1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Part1.Width = 39
        '
        'Part1Input
        '
        Me.Part1Input.HeaderText = "Part 1 Inputs"
        Me.Part1Input.Name = "Part1Input"
        Me.Part1Input.Width = 91
        '
        'Enable2
        '
        Me.Enable2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Enable2.HeaderText = "Enable"
        Me.Enable2.Name = "Enable2"
        Me.Enable2.Width = 44
        '
        'Required2
        '
        Me.Required2.HeaderText = "Required"
        Me.Required2.Name = "Required2"
        Me.Required2.Width = 56
        '
        'Part2
        '
        Me.Part2.HeaderText = "Part 2"
        Me.Part2.Name = "Part2"
        Me.Part2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Part2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Part2.Width = 41
        '
        'Part2Input
        '
        Me.Part2Input.HeaderText = "Part 2 Inputs"
        Me.Part2Input.Name = "Part2Input"
        Me.Part2Input.Width = 93
        '
        'Enable3
        '
        Me.Enable3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Enable3.HeaderText = "Enable"
        Me.Enable3.Name = "Enable3"
        Me.Enable3.Width = 44
        '
        'Required3
        '
        Me.Required3.HeaderText = "Required"
        Me.Required3.Name = "Required3"
        Me.Required3.Width = 56
        '
        'Part3
        '
        Me.Part3.HeaderText = "Part 3"
        Me.Part3.Name = "Part3"
        Me.Part3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Part3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Part3.Width = 41
        '
        'Part3Input
        '
        Me.Part3Input.HeaderText = "Part 3 Inputs"
        Me.Part3Input.Name = "Part3Input"
        Me.Part3Input.Width = 93
        '
        'Enable4
        '
        Me.Enable4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Enable4.HeaderText = "Enable"
        Me.Enable4.Name = "Enable4"
        Me.Enable4.Width = 44
        '
        'Required4
        '
        Me.Required4.HeaderText = "Required"
        Me.Required4.Name = "Required4"
        Me.Required4.Width = 56
        '
        'Part4
        '
        Me.Part4.HeaderText = "Part 4"
        Me.Part4.Name = "Part4"
        Me.Part4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Part4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Part4.Width = 41
        '
        'Part4Input
        '
        Me.Part4Input.HeaderText = "Part 4 Inputs"
        Me.Part4Input.Name = "Part4Input"
        Me.Part4Input.Width = 93
        '
        'Enable5
        '
        Me.Enable5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Enable5.HeaderText = "Enable"
        Me.Enable5.Name = "Enable5"
        Me.Enable5.Width = 44
        '
        'Required5
        '
        Me.Required5.HeaderText = "Required"
        Me.Required5.Name = "Required5"
        Me.Required5.Width = 56
        '
        'CopyTxBx
        '
        Me.CopyTxBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyTxBx.Location = New System.Drawing.Point(553, 546)
        Me.CopyTxBx.Name = "CopyTxBx"
        Me.CopyTxBx.Size = New System.Drawing.Size(29, 29)
        Me.CopyTxBx.TabIndex = 347
        Me.CopyTxBx.Text = "1"
        '
        'CopyLbl
        '
        Me.CopyLbl.AutoSize = True
        Me.CopyLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CopyLbl.Location = New System.Drawing.Point(379, 537)
        Me.CopyLbl.Name = "CopyLbl"
        Me.CopyLbl.Size = New System.Drawing.Size(168, 42)
        Me.CopyLbl.TabIndex = 348
        Me.CopyLbl.Text = "Number of  Automatic" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Print Copies:"
        '
        'ScanInput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1355, 593)
        Me.Controls.Add(Me.CopyLbl)
        Me.Controls.Add(Me.CopyTxBx)
        Me.Controls.Add(Me.BatchEntryGV)
        Me.Controls.Add(Me.ClearBtn)
        Me.Controls.Add(Me.UserNotesLbl)
        Me.Controls.Add(Me.UserNotesTxtBx)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.ProfileLbl)
        Me.Controls.Add(Me.ProfileTxBx)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ScanInput"
        Me.Text = "Batch Information Input"
        CType(Me.BatchEntryGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProfileLbl As System.Windows.Forms.Label
    Friend WithEvents ProfileTxBx As System.Windows.Forms.TextBox
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
    Friend WithEvents UserNotesLbl As Label
    Friend WithEvents UserNotesTxtBx As RichTextBox
    Friend WithEvents ClearBtn As Button
    Friend WithEvents BatchEntryGV As DataGridView
    Friend WithEvents Batch As DataGridViewTextBoxColumn
    Friend WithEvents BatchInput As DataGridViewTextBoxColumn
    Friend WithEvents Enable1 As DataGridViewCheckBoxColumn
    Friend WithEvents Required1 As DataGridViewCheckBoxColumn
    Friend WithEvents Part1 As DataGridViewTextBoxColumn
    Friend WithEvents Part1Input As DataGridViewTextBoxColumn
    Friend WithEvents Enable2 As DataGridViewCheckBoxColumn
    Friend WithEvents Required2 As DataGridViewCheckBoxColumn
    Friend WithEvents Part2 As DataGridViewTextBoxColumn
    Friend WithEvents Part2Input As DataGridViewTextBoxColumn
    Friend WithEvents Enable3 As DataGridViewCheckBoxColumn
    Friend WithEvents Required3 As DataGridViewCheckBoxColumn
    Friend WithEvents Part3 As DataGridViewTextBoxColumn
    Friend WithEvents Part3Input As DataGridViewTextBoxColumn
    Friend WithEvents Enable4 As DataGridViewCheckBoxColumn
    Friend WithEvents Required4 As DataGridViewCheckBoxColumn
    Friend WithEvents Part4 As DataGridViewTextBoxColumn
    Friend WithEvents Part4Input As DataGridViewTextBoxColumn
    Friend WithEvents Enable5 As DataGridViewCheckBoxColumn
    Friend WithEvents Required5 As DataGridViewCheckBoxColumn
    Friend WithEvents CopyTxBx As TextBox
    Friend WithEvents CopyLbl As Label
End Class
