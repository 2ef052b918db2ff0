<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisplayScaling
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DisplayScaling))
        Me.DisplayCkBx = New System.Windows.Forms.CheckBox()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.DisplayLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'DisplayCkBx
        '
        Me.DisplayCkBx.AutoSize = True
        Me.DisplayCkBx.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayCkBx.Location = New System.Drawing.Point(21, 12)
        Me.DisplayCkBx.Name = "DisplayCkBx"
        Me.DisplayCkBx.Size = New System.Drawing.Size(234, 28)
        Me.DisplayCkBx.TabIndex = 0
        Me.DisplayCkBx.Text = "Display Scaling Disabled"
        Me.DisplayCkBx.UseVisualStyleBackColor = True
        '
        'ReturnBtn
        '
        Me.ReturnBtn.BackColor = System.Drawing.Color.Gainsboro
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(87, 232)
        Me.ReturnBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(122, 66)
        Me.ReturnBtn.TabIndex = 173
        Me.ReturnBtn.Text = "Save and Exit"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'DisplayLbl
        '
        Me.DisplayLbl.AutoSize = True
        Me.DisplayLbl.BackColor = System.Drawing.SystemColors.Info
        Me.DisplayLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DisplayLbl.ForeColor = System.Drawing.Color.Navy
        Me.DisplayLbl.Location = New System.Drawing.Point(18, 66)
        Me.DisplayLbl.Name = "DisplayLbl"
        Me.DisplayLbl.Size = New System.Drawing.Size(256, 96)
        Me.DisplayLbl.TabIndex = 174
        Me.DisplayLbl.Text = resources.GetString("DisplayLbl.Text")
        '
        'DisplayScaling
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(297, 326)
        Me.Controls.Add(Me.DisplayLbl)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.DisplayCkBx)
        Me.Name = "DisplayScaling"
        Me.Text = "Display Scaling"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents DisplayCkBx As CheckBox
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents DisplayLbl As Label
End Class
