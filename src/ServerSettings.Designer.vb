<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ServerSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServerSettings))
        MyGroupBox21 = New GroupBox()
        TextBox1 = New TextBox()
        Button1 = New Button()
        TextBox3 = New TextBox()
        Label2 = New Label()
        Label3 = New Label()
        Label8 = New Label()
        Label1 = New Label()
        Label7 = New Label()
        TextBox2 = New TextBox()
        Button2 = New Button()
        MyGroupBox21.SuspendLayout()
        SuspendLayout()
        ' 
        ' MyGroupBox21
        ' 
        MyGroupBox21.Controls.Add(TextBox1)
        MyGroupBox21.Controls.Add(Button1)
        MyGroupBox21.Controls.Add(TextBox3)
        MyGroupBox21.Controls.Add(Label2)
        MyGroupBox21.Controls.Add(Label3)
        MyGroupBox21.Controls.Add(Label8)
        MyGroupBox21.Controls.Add(Label1)
        MyGroupBox21.Controls.Add(Label7)
        MyGroupBox21.Controls.Add(TextBox2)
        MyGroupBox21.Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        MyGroupBox21.Location = New Point(12, 14)
        MyGroupBox21.Name = "MyGroupBox21"
        MyGroupBox21.Size = New Size(456, 343)
        MyGroupBox21.TabIndex = 39
        MyGroupBox21.TabStop = False
        MyGroupBox21.Text = "Server Information"
        ' 
        ' TextBox1
        ' 
        TextBox1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TextBox1.Location = New Point(190, 77)
        TextBox1.Name = "TextBox1"
        TextBox1.Size = New Size(253, 33)
        TextBox1.TabIndex = 3
        ' 
        ' Button1
        ' 
        Button1.BackColor = Color.Gainsboro
        Button1.Font = New Font("Segoe UI Variable Display", 12F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button1.ForeColor = Color.Black
        Button1.Location = New Point(269, 216)
        Button1.Name = "Button1"
        Button1.Size = New Size(122, 66)
        Button1.TabIndex = 9
        Button1.Text = "Save/Load Server"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' TextBox3
        ' 
        TextBox3.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TextBox3.Location = New Point(190, 162)
        TextBox3.Name = "TextBox3"
        TextBox3.Size = New Size(253, 33)
        TextBox3.TabIndex = 5
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label2.ForeColor = Color.Navy
        Label2.Location = New Point(78, 125)
        Label2.Name = "Label2"
        Label2.Size = New Size(102, 26)
        Label2.TabIndex = 1
        Label2.Text = "Password:"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label3.ForeColor = Color.Navy
        Label3.Location = New Point(115, 165)
        Label3.Name = "Label3"
        Label3.Size = New Size(68, 26)
        Label3.TabIndex = 2
        Label3.Text = "SMTP:"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label8.ForeColor = Color.Navy
        Label8.Location = New Point(130, 18)
        Label8.Name = "Label8"
        Label8.Size = New Size(236, 26)
        Label8.TabIndex = 10
        Label8.Text = "SMTP Server Information"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Label1.ForeColor = Color.Navy
        Label1.Location = New Point(38, 81)
        Label1.Name = "Label1"
        Label1.Size = New Size(141, 26)
        Label1.TabIndex = 0
        Label1.Text = "Email Address:"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("Segoe UI Variable Display", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label7.ForeColor = Color.Navy
        Label7.Location = New Point(14, 261)
        Label7.Name = "Label7"
        Label7.Size = New Size(213, 48)
        Label7.TabIndex = 6
        Label7.Text = "Example:  Email Adress: Joe@gmail.com" & vbCrLf & "                  Password: Password1" & vbCrLf & "                  SMTP: smtp.gmail.com"
        ' 
        ' TextBox2
        ' 
        TextBox2.Font = New Font("Segoe UI Variable Display", 14.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        TextBox2.Location = New Point(190, 121)
        TextBox2.Name = "TextBox2"
        TextBox2.PasswordChar = "*"c
        TextBox2.Size = New Size(253, 33)
        TextBox2.TabIndex = 4
        ' 
        ' Button2
        ' 
        Button2.BackColor = SystemColors.Control
        Button2.Font = New Font("Segoe UI Variable Display", 15.75F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        Button2.Location = New Point(162, 650)
        Button2.Name = "Button2"
        Button2.Size = New Size(122, 66)
        Button2.TabIndex = 40
        Button2.Text = "Return"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' ServerSettings
        ' 
        AutoScaleDimensions = New SizeF(6F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        AutoScroll = True
        ClientSize = New Size(479, 729)
        Controls.Add(Button2)
        Controls.Add(MyGroupBox21)
        Font = New Font("Segoe UI Variable Display", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "ServerSettings"
        Text = "SMTP Server Settings"
        MyGroupBox21.ResumeLayout(False)
        MyGroupBox21.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents MyGroupBox21 As GroupBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents TextBox3 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents Button2 As Button
End Class
