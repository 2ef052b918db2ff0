<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuditComment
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
        CommentTxBx = New RichTextBox()
        CommentLbl = New Label()
        ReturnBtn = New Button()
        SuspendLayout()
        ' 
        ' CommentTxBx
        ' 
        CommentTxBx.Location = New Point(9, 36)
        CommentTxBx.Margin = New Padding(2)
        CommentTxBx.Name = "CommentTxBx"
        CommentTxBx.Size = New Size(326, 86)
        CommentTxBx.TabIndex = 0
        CommentTxBx.Text = ""
        ' 
        ' CommentLbl
        ' 
        CommentLbl.AutoSize = True
        CommentLbl.Location = New Point(9, 8)
        CommentLbl.Margin = New Padding(2, 0, 2, 0)
        CommentLbl.Name = "CommentLbl"
        CommentLbl.Size = New Size(193, 15)
        CommentLbl.TabIndex = 1
        CommentLbl.Text = "Enter the reason for the change below:"
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.BackColor = Color.Gainsboro
        ReturnBtn.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ReturnBtn.Location = New Point(116, 137)
        ReturnBtn.Margin = New Padding(2)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(122, 66)
        ReturnBtn.TabIndex = 172
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' AuditComment
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(346, 215)
        ControlBox = False
        Controls.Add(ReturnBtn)
        Controls.Add(CommentLbl)
        Controls.Add(CommentTxBx)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Margin = New Padding(2)
        Name = "AuditComment"
        Text = "Reason Why"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents CommentTxBx As System.Windows.Forms.RichTextBox
    Friend WithEvents CommentLbl As System.Windows.Forms.Label
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
End Class
