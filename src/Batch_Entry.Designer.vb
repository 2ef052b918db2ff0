<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Batch_Entry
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
        BatchEntryGV = New DataGridView()
        CType(BatchEntryGV, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' BatchEntryGV
        ' 
        BatchEntryGV.AllowUserToAddRows = False
        BatchEntryGV.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        BatchEntryGV.Location = New Point(41, 263)
        BatchEntryGV.Name = "BatchEntryGV"
        BatchEntryGV.Size = New Size(888, 351)
        BatchEntryGV.TabIndex = 0
        ' 
        ' Batch_Entry
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(982, 781)
        Controls.Add(BatchEntryGV)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Name = "Batch_Entry"
        Text = "Batch_Entry"
        CType(BatchEntryGV, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents BatchEntryGV As DataGridView
End Class
