<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class HistoricalPrint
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(HistoricalPrint))
        Me.NotesText = New System.Windows.Forms.RichTextBox()
        Me.NotesLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'NotesText
        '
        Me.NotesText.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NotesText.Location = New System.Drawing.Point(12, 55)
        Me.NotesText.MaxLength = 120
        Me.NotesText.Name = "NotesText"
        Me.NotesText.Size = New System.Drawing.Size(289, 80)
        Me.NotesText.TabIndex = 267
        Me.NotesText.Text = ""
        '
        'NotesLbl
        '
        Me.NotesLbl.AutoSize = True
        Me.NotesLbl.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NotesLbl.ForeColor = System.Drawing.Color.Navy
        Me.NotesLbl.Location = New System.Drawing.Point(87, 18)
        Me.NotesLbl.Name = "NotesLbl"
        Me.NotesLbl.Size = New System.Drawing.Size(124, 32)
        Me.NotesLbl.TabIndex = 266
        Me.NotesLbl.Text = "Add User Notes to" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Print Out or PDF File:"
        '
        'HistoricalPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.NotesText)
        Me.Controls.Add(Me.NotesLbl)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "HistoricalPrint"
        Me.Text = "Print and Save PDF"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NotesText As RichTextBox
    Friend WithEvents NotesLbl As Label
End Class
