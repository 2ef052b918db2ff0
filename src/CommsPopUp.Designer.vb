<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CommsPopUp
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CommsPopUp))
        Me.ComLogDGV = New System.Windows.Forms.DataGridView()
        Me.TitleLbl = New System.Windows.Forms.Label()
        Me.NoteLbl = New System.Windows.Forms.Label()
        Me.TimeStamp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TimeDiff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Controller = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataStatus = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        CType(Me.ComLogDGV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComLogDGV
        '
        Me.ComLogDGV.AllowUserToAddRows = False
        Me.ComLogDGV.AllowUserToDeleteRows = False
        Me.ComLogDGV.AllowUserToResizeColumns = False
        Me.ComLogDGV.AllowUserToResizeRows = False
        Me.ComLogDGV.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.ComLogDGV.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ComLogDGV.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.ComLogDGV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ComLogDGV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TimeStamp, Me.TimeDiff, Me.Controller, Me.Status, Me.DataStatus})
        Me.ComLogDGV.Location = New System.Drawing.Point(12, 60)
        Me.ComLogDGV.MultiSelect = False
        Me.ComLogDGV.Name = "ComLogDGV"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ComLogDGV.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.ComLogDGV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ComLogDGV.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.ComLogDGV.RowTemplate.Height = 26
        Me.ComLogDGV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ComLogDGV.Size = New System.Drawing.Size(706, 240)
        Me.ComLogDGV.TabIndex = 0
        '
        'TitleLbl
        '
        Me.TitleLbl.AutoSize = True
        Me.TitleLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TitleLbl.Location = New System.Drawing.Point(232, 9)
        Me.TitleLbl.Name = "TitleLbl"
        Me.TitleLbl.Size = New System.Drawing.Size(263, 25)
        Me.TitleLbl.TabIndex = 1
        Me.TitleLbl.Text = "Communication Event Log"
        '
        'NoteLbl
        '
        Me.NoteLbl.AutoSize = True
        Me.NoteLbl.BackColor = System.Drawing.SystemColors.Info
        Me.NoteLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoteLbl.Location = New System.Drawing.Point(65, 320)
        Me.NoteLbl.Name = "NoteLbl"
        Me.NoteLbl.Size = New System.Drawing.Size(596, 30)
        Me.NoteLbl.TabIndex = 2
        Me.NoteLbl.Text = "If a Controller is taken off line, and data logging was on you should ensure that " &
    "the data loss" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "is not critical based on the duration time the controller was off-l" &
    "ine."
        '
        'TimeStamp
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.TimeStamp.DefaultCellStyle = DataGridViewCellStyle4
        Me.TimeStamp.HeaderText = "Time Stamp"
        Me.TimeStamp.Name = "TimeStamp"
        Me.TimeStamp.Width = 119
        '
        'TimeDiff
        '
        Me.TimeDiff.HeaderText = "Duration"
        Me.TimeDiff.Name = "TimeDiff"
        Me.TimeDiff.Width = 95
        '
        'Controller
        '
        Me.Controller.HeaderText = "Controller"
        Me.Controller.Name = "Controller"
        Me.Controller.Width = 102
        '
        'Status
        '
        Me.Status.HeaderText = "Event"
        Me.Status.Name = "Status"
        Me.Status.Width = 75
        '
        'DataStatus
        '
        Me.DataStatus.HeaderText = "Data Log On"
        Me.DataStatus.Name = "DataStatus"
        Me.DataStatus.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataStatus.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataStatus.Width = 125
        '
        'CommsPopUp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(727, 387)
        Me.Controls.Add(Me.NoteLbl)
        Me.Controls.Add(Me.TitleLbl)
        Me.Controls.Add(Me.ComLogDGV)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "CommsPopUp"
        Me.Text = "Communication Log"
        CType(Me.ComLogDGV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComLogDGV As DataGridView
    Friend WithEvents TitleLbl As Label
    Friend WithEvents NoteLbl As Label
    Friend WithEvents TimeStamp As DataGridViewTextBoxColumn
    Friend WithEvents TimeDiff As DataGridViewTextBoxColumn
    Friend WithEvents Controller As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents DataStatus As DataGridViewCheckBoxColumn
End Class
