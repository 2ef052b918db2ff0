<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        TitleLbl = New Label()
        Label2 = New Label()
        Version = New Label()
        Paid = New Label()
        Name1 = New Label()
        Company1 = New Label()
        SuspendLayout()
        ' 
        ' TitleLbl
        ' 
        TitleLbl.AutoSize = True
        TitleLbl.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TitleLbl.ForeColor = Color.Navy
        TitleLbl.Location = New Point(80, 9)
        TitleLbl.Name = "TitleLbl"
        TitleLbl.Size = New Size(131, 26)
        TitleLbl.TabIndex = 0
        TitleLbl.Text = "ProcessView+"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.Navy
        Label2.Location = New Point(69, 39)
        Label2.Name = "Label2"
        Label2.Size = New Size(79, 26)
        Label2.TabIndex = 1
        Label2.Text = "Version:"
        ' 
        ' Version
        ' 
        Version.AutoSize = True
        Version.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Version.Location = New Point(155, 39)
        Version.Name = "Version"
        Version.Size = New Size(49, 26)
        Version.TabIndex = 2
        Version.Text = "X.XX"
        ' 
        ' Paid
        ' 
        Paid.AutoSize = True
        Paid.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Paid.Location = New Point(59, 98)
        Paid.Name = "Paid"
        Paid.Size = New Size(167, 52)
        Paid.TabIndex = 3
        Paid.Text = "Single Paid License" & vbCrLf & "Registered To:" & vbCrLf & ""
        Paid.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Name1
        ' 
        Name1.AutoSize = True
        Name1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Name1.ForeColor = Color.Navy
        Name1.Location = New Point(112, 176)
        Name1.Name = "Name1"
        Name1.Size = New Size(61, 26)
        Name1.TabIndex = 4
        Name1.Text = "Name"
        Name1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Company1
        ' 
        Company1.AutoSize = True
        Company1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Company1.ForeColor = Color.Navy
        Company1.Location = New Point(96, 220)
        Company1.Name = "Company1"
        Company1.Size = New Size(93, 26)
        Company1.TabIndex = 5
        Company1.Text = "Company"
        Company1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' About
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoSize = True
        BackColor = Color.White
        ClientSize = New Size(284, 288)
        Controls.Add(Company1)
        Controls.Add(Name1)
        Controls.Add(Paid)
        Controls.Add(Version)
        Controls.Add(Label2)
        Controls.Add(TitleLbl)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "About"
        Text = "About"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TitleLbl As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Version As Label
    Friend WithEvents Paid As Label
    Friend WithEvents Name1 As Label
    Friend WithEvents Company1 As Label
End Class
