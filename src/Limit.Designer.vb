<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Limit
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
        Me.Limit1GrpBx = New System.Windows.Forms.GroupBox()
        Me.LimitNameLbl1 = New System.Windows.Forms.Label()
        Me.LimitStatusLbl1 = New System.Windows.Forms.Label()
        Me.LimitTempLbl1 = New System.Windows.Forms.Label()
        Me.LimitTemp1 = New System.Windows.Forms.Label()
        Me.HighLimitLbl1 = New System.Windows.Forms.Label()
        Me.HighLimit1 = New System.Windows.Forms.Label()
        Me.LowLimitLbl1 = New System.Windows.Forms.Label()
        Me.LowLimit1 = New System.Windows.Forms.Label()
        Me.Limit2GrpBx = New System.Windows.Forms.GroupBox()
        Me.LimitNameLbl2 = New System.Windows.Forms.Label()
        Me.LimitStatusLbl2 = New System.Windows.Forms.Label()
        Me.LimitTempLbl2 = New System.Windows.Forms.Label()
        Me.LimitTemp2 = New System.Windows.Forms.Label()
        Me.HighLimitLbl2 = New System.Windows.Forms.Label()
        Me.HighLimit2 = New System.Windows.Forms.Label()
        Me.LowLimitLbl2 = New System.Windows.Forms.Label()
        Me.LowLimit2 = New System.Windows.Forms.Label()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.Limit1GrpBx.SuspendLayout()
        Me.Limit2GrpBx.SuspendLayout()
        Me.SuspendLayout()
        '
        'Limit1GrpBx
        '
        Me.Limit1GrpBx.Controls.Add(Me.LimitNameLbl1)
        Me.Limit1GrpBx.Controls.Add(Me.LimitStatusLbl1)
        Me.Limit1GrpBx.Controls.Add(Me.LimitTempLbl1)
        Me.Limit1GrpBx.Controls.Add(Me.LimitTemp1)
        Me.Limit1GrpBx.Controls.Add(Me.HighLimitLbl1)
        Me.Limit1GrpBx.Controls.Add(Me.HighLimit1)
        Me.Limit1GrpBx.Controls.Add(Me.LowLimitLbl1)
        Me.Limit1GrpBx.Controls.Add(Me.LowLimit1)
        Me.Limit1GrpBx.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Limit1GrpBx.Location = New System.Drawing.Point(12, 12)
        Me.Limit1GrpBx.Name = "Limit1GrpBx"
        Me.Limit1GrpBx.Size = New System.Drawing.Size(250, 150)
        Me.Limit1GrpBx.TabIndex = 0
        Me.Limit1GrpBx.TabStop = False
        Me.Limit1GrpBx.Text = "Over Temperature Limit 1"
        '
        'LimitNameLbl1
        '
        Me.LimitNameLbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitNameLbl1.Location = New System.Drawing.Point(10, 25)
        Me.LimitNameLbl1.Name = "LimitNameLbl1"
        Me.LimitNameLbl1.Size = New System.Drawing.Size(110, 23)
        Me.LimitNameLbl1.Text = "Limit 1"
        Me.LimitNameLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitStatusLbl1
        '
        Me.LimitStatusLbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitStatusLbl1.Location = New System.Drawing.Point(130, 25)
        Me.LimitStatusLbl1.Name = "LimitStatusLbl1"
        Me.LimitStatusLbl1.Size = New System.Drawing.Size(110, 23)
        Me.LimitStatusLbl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LimitStatusLbl1.Text = "Off"
        Me.LimitStatusLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitTempLbl1
        '
        Me.LimitTempLbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTempLbl1.Location = New System.Drawing.Point(10, 55)
        Me.LimitTempLbl1.Name = "LimitTempLbl1"
        Me.LimitTempLbl1.Size = New System.Drawing.Size(110, 23)
        Me.LimitTempLbl1.Text = "Temperature"
        Me.LimitTempLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitTemp1
        '
        Me.LimitTemp1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTemp1.Location = New System.Drawing.Point(130, 55)
        Me.LimitTemp1.Name = "LimitTemp1"
        Me.LimitTemp1.Size = New System.Drawing.Size(110, 23)
        Me.LimitTemp1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LimitTemp1.Text = ""
        Me.LimitTemp1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighLimitLbl1
        '
        Me.HighLimitLbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighLimitLbl1.Location = New System.Drawing.Point(10, 85)
        Me.HighLimitLbl1.Name = "HighLimitLbl1"
        Me.HighLimitLbl1.Size = New System.Drawing.Size(110, 23)
        Me.HighLimitLbl1.Text = "High Limit"
        Me.HighLimitLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighLimit1
        '
        Me.HighLimit1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighLimit1.Location = New System.Drawing.Point(130, 85)
        Me.HighLimit1.Name = "HighLimit1"
        Me.HighLimit1.Size = New System.Drawing.Size(110, 23)
        Me.HighLimit1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HighLimit1.Text = ""
        Me.HighLimit1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowLimitLbl1
        '
        Me.LowLimitLbl1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowLimitLbl1.Location = New System.Drawing.Point(10, 115)
        Me.LowLimitLbl1.Name = "LowLimitLbl1"
        Me.LowLimitLbl1.Size = New System.Drawing.Size(110, 23)
        Me.LowLimitLbl1.Text = "Low Limit"
        Me.LowLimitLbl1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowLimit1
        '
        Me.LowLimit1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowLimit1.Location = New System.Drawing.Point(130, 115)
        Me.LowLimit1.Name = "LowLimit1"
        Me.LowLimit1.Size = New System.Drawing.Size(110, 23)
        Me.LowLimit1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LowLimit1.Text = ""
        Me.LowLimit1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Limit2GrpBx
        '
        Me.Limit2GrpBx.Controls.Add(Me.LimitNameLbl2)
        Me.Limit2GrpBx.Controls.Add(Me.LimitStatusLbl2)
        Me.Limit2GrpBx.Controls.Add(Me.LimitTempLbl2)
        Me.Limit2GrpBx.Controls.Add(Me.LimitTemp2)
        Me.Limit2GrpBx.Controls.Add(Me.HighLimitLbl2)
        Me.Limit2GrpBx.Controls.Add(Me.HighLimit2)
        Me.Limit2GrpBx.Controls.Add(Me.LowLimitLbl2)
        Me.Limit2GrpBx.Controls.Add(Me.LowLimit2)
        Me.Limit2GrpBx.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Limit2GrpBx.Location = New System.Drawing.Point(274, 12)
        Me.Limit2GrpBx.Name = "Limit2GrpBx"
        Me.Limit2GrpBx.Size = New System.Drawing.Size(250, 150)
        Me.Limit2GrpBx.TabIndex = 1
        Me.Limit2GrpBx.TabStop = False
        Me.Limit2GrpBx.Text = "Over Temperature Limit 2"
        '
        'LimitNameLbl2
        '
        Me.LimitNameLbl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitNameLbl2.Location = New System.Drawing.Point(10, 25)
        Me.LimitNameLbl2.Name = "LimitNameLbl2"
        Me.LimitNameLbl2.Size = New System.Drawing.Size(110, 23)
        Me.LimitNameLbl2.Text = "Limit 2"
        Me.LimitNameLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitStatusLbl2
        '
        Me.LimitStatusLbl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitStatusLbl2.Location = New System.Drawing.Point(130, 25)
        Me.LimitStatusLbl2.Name = "LimitStatusLbl2"
        Me.LimitStatusLbl2.Size = New System.Drawing.Size(110, 23)
        Me.LimitStatusLbl2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LimitStatusLbl2.Text = "Off"
        Me.LimitStatusLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitTempLbl2
        '
        Me.LimitTempLbl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTempLbl2.Location = New System.Drawing.Point(10, 55)
        Me.LimitTempLbl2.Name = "LimitTempLbl2"
        Me.LimitTempLbl2.Size = New System.Drawing.Size(110, 23)
        Me.LimitTempLbl2.Text = "Temperature"
        Me.LimitTempLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LimitTemp2
        '
        Me.LimitTemp2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LimitTemp2.Location = New System.Drawing.Point(130, 55)
        Me.LimitTemp2.Name = "LimitTemp2"
        Me.LimitTemp2.Size = New System.Drawing.Size(110, 23)
        Me.LimitTemp2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LimitTemp2.Text = ""
        Me.LimitTemp2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighLimitLbl2
        '
        Me.HighLimitLbl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighLimitLbl2.Location = New System.Drawing.Point(10, 85)
        Me.HighLimitLbl2.Name = "HighLimitLbl2"
        Me.HighLimitLbl2.Size = New System.Drawing.Size(110, 23)
        Me.HighLimitLbl2.Text = "High Limit"
        Me.HighLimitLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HighLimit2
        '
        Me.HighLimit2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HighLimit2.Location = New System.Drawing.Point(130, 85)
        Me.HighLimit2.Name = "HighLimit2"
        Me.HighLimit2.Size = New System.Drawing.Size(110, 23)
        Me.HighLimit2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.HighLimit2.Text = ""
        Me.HighLimit2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowLimitLbl2
        '
        Me.LowLimitLbl2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowLimitLbl2.Location = New System.Drawing.Point(10, 115)
        Me.LowLimitLbl2.Name = "LowLimitLbl2"
        Me.LowLimitLbl2.Size = New System.Drawing.Size(110, 23)
        Me.LowLimitLbl2.Text = "Low Limit"
        Me.LowLimitLbl2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LowLimit2
        '
        Me.LowLimit2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LowLimit2.Location = New System.Drawing.Point(130, 115)
        Me.LowLimit2.Name = "LowLimit2"
        Me.LowLimit2.Size = New System.Drawing.Size(110, 23)
        Me.LowLimit2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LowLimit2.Text = ""
        Me.LowLimit2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ReturnBtn
        '
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(424, 172)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(100, 35)
        Me.ReturnBtn.TabIndex = 2
        Me.ReturnBtn.Text = "Return"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'Limit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(536, 219)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.Limit2GrpBx)
        Me.Controls.Add(Me.Limit1GrpBx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Limit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Limit"
        Me.Limit1GrpBx.ResumeLayout(False)
        Me.Limit2GrpBx.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Limit1GrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents LimitNameLbl1 As System.Windows.Forms.Label
    Friend WithEvents LimitStatusLbl1 As System.Windows.Forms.Label
    Friend WithEvents LimitTempLbl1 As System.Windows.Forms.Label
    Friend WithEvents LimitTemp1 As System.Windows.Forms.Label
    Friend WithEvents HighLimitLbl1 As System.Windows.Forms.Label
    Friend WithEvents HighLimit1 As System.Windows.Forms.Label
    Friend WithEvents LowLimitLbl1 As System.Windows.Forms.Label
    Friend WithEvents LowLimit1 As System.Windows.Forms.Label
    Friend WithEvents Limit2GrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents LimitNameLbl2 As System.Windows.Forms.Label
    Friend WithEvents LimitStatusLbl2 As System.Windows.Forms.Label
    Friend WithEvents LimitTempLbl2 As System.Windows.Forms.Label
    Friend WithEvents LimitTemp2 As System.Windows.Forms.Label
    Friend WithEvents HighLimitLbl2 As System.Windows.Forms.Label
    Friend WithEvents HighLimit2 As System.Windows.Forms.Label
    Friend WithEvents LowLimitLbl2 As System.Windows.Forms.Label
    Friend WithEvents LowLimit2 As System.Windows.Forms.Label
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
End Class
