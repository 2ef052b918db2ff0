<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DecryptPW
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DecryptPW))
        Button1 = New Button()
        Password = New TextBox()
        Label1 = New Label()
        Label2 = New Label()
        OpenFD = New OpenFileDialog()
        SuspendLayout()
        ' 
        ' Button1
        ' 
        Button1.Font = New Font("Segoe UI Variable Display", 17.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.Location = New Point(77, 92)
        Button1.Margin = New Padding(2)
        Button1.Name = "Button1"
        Button1.Size = New Size(122, 66)
        Button1.TabIndex = 5
        Button1.Text = "Submit"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' Password
        ' 
        Password.Font = New Font("Segoe UI Variable Display", 17.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Password.Location = New Point(137, 45)
        Password.Margin = New Padding(2)
        Password.Name = "Password"
        Password.Size = New Size(117, 38)
        Password.TabIndex = 4
        Password.Text = "Password"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 17.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(22, 47)
        Label1.Margin = New Padding(2, 0, 2, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(112, 31)
        Label1.TabIndex = 3
        Label1.Text = "Password:"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label2.Location = New Point(53, 5)
        Label2.Name = "Label2"
        Label2.Size = New Size(188, 30)
        Label2.TabIndex = 6
        Label2.Text = "Enter the Decryption Password" & vbCrLf & "to unlock and Decrypt a Data Log File"
        ' 
        ' OpenFD
        ' 
        OpenFD.FileName = "OpenFileDialog1"
        ' 
        ' DecryptPW
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(276, 172)
        Controls.Add(Label2)
        Controls.Add(Button1)
        Controls.Add(Password)
        Controls.Add(Label1)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "DecryptPW"
        Text = "Decryption Password"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Password As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents OpenFD As OpenFileDialog
End Class
