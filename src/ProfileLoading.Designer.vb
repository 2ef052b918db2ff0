<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileLoading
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
        Me.messageLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'messageLbl
        '
        Me.messageLbl.AutoSize = True
        Me.messageLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.messageLbl.Location = New System.Drawing.Point(117, 67)
        Me.messageLbl.Name = "messageLbl"
        Me.messageLbl.Size = New System.Drawing.Size(362, 31)
        Me.messageLbl.TabIndex = 0
        Me.messageLbl.Text = "Profile Loading...Please Wait"
        '
        'ProfileLoading
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 192)
        Me.ControlBox = False
        Me.Controls.Add(Me.messageLbl)
        Me.Name = "ProfileLoading"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents messageLbl As Label
End Class
