<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WebServer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WebServer))
        Label1 = New Label()
        WebEnableChkBx = New CheckBox()
        Label2 = New Label()
        ExitButton = New Button()
        PortTxBx = New TextBox()
        PortLbl = New Label()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(10, 89)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(255, 150)
        Label1.TabIndex = 1
        Label1.Text = resources.GetString("Label1.Text")
        ' 
        ' WebEnableChkBx
        ' 
        WebEnableChkBx.AutoSize = True
        WebEnableChkBx.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        WebEnableChkBx.Location = New Point(13, 23)
        WebEnableChkBx.Margin = New Padding(2)
        WebEnableChkBx.Name = "WebEnableChkBx"
        WebEnableChkBx.Size = New Size(132, 20)
        WebEnableChkBx.TabIndex = 2
        WebEnableChkBx.Text = "Enable Web Server"
        WebEnableChkBx.UseVisualStyleBackColor = True
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(27, 222)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(0, 15)
        Label2.TabIndex = 3
        ' 
        ' ExitButton
        ' 
        ExitButton.BackColor = Color.Gainsboro
        ExitButton.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ExitButton.ForeColor = Color.Black
        ExitButton.Location = New Point(75, 267)
        ExitButton.Margin = New Padding(2)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(122, 74)
        ExitButton.TabIndex = 232
        ExitButton.Text = "Save And " & vbCrLf & "Exit"
        ExitButton.UseVisualStyleBackColor = True
        ' 
        ' PortTxBx
        ' 
        PortTxBx.Font = New Font("Segoe UI Variable Display", 11.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        PortTxBx.Location = New Point(135, 50)
        PortTxBx.Margin = New Padding(2)
        PortTxBx.Name = "PortTxBx"
        PortTxBx.Size = New Size(69, 27)
        PortTxBx.TabIndex = 233
        PortTxBx.Text = "50001"
        ' 
        ' PortLbl
        ' 
        PortLbl.AutoSize = True
        PortLbl.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        PortLbl.Location = New Point(14, 53)
        PortLbl.Margin = New Padding(2, 0, 2, 0)
        PortLbl.Name = "PortLbl"
        PortLbl.Size = New Size(115, 16)
        PortLbl.TabIndex = 234
        PortLbl.Text = "Port Number Used:"
        ' 
        ' WebServer
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoSize = True
        ClientSize = New Size(278, 353)
        Controls.Add(PortLbl)
        Controls.Add(PortTxBx)
        Controls.Add(ExitButton)
        Controls.Add(Label2)
        Controls.Add(WebEnableChkBx)
        Controls.Add(Label1)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(2)
        Name = "WebServer"
        Text = "WebServer"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents WebEnableChkBx As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ExitButton As Button
    Friend WithEvents PortTxBx As TextBox
    Friend WithEvents PortLbl As Label
End Class
