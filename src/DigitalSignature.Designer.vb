<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DigitalSignature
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
        Button1 = New Button()
        Button2 = New Button()
        Button3 = New Button()
        ReturnBtn = New Button()
        ToVerifyTextBox = New TextBox()
        TextBox2 = New TextBox()
        SuspendLayout()
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(73, 74)
        Button1.Name = "Button1"
        Button1.Size = New Size(125, 46)
        Button1.TabIndex = 0
        Button1.Text = "Sign with Cert"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Location = New Point(228, 74)
        Button2.Name = "Button2"
        Button2.Size = New Size(125, 46)
        Button2.TabIndex = 1
        Button2.Text = "Sign No Cert"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' Button3
        ' 
        Button3.Location = New Point(387, 74)
        Button3.Name = "Button3"
        Button3.Size = New Size(125, 46)
        Button3.TabIndex = 2
        Button3.Text = "Verify"
        Button3.UseVisualStyleBackColor = True
        ' 
        ' ReturnBtn
        ' 
        ReturnBtn.Location = New Point(341, 369)
        ReturnBtn.Name = "ReturnBtn"
        ReturnBtn.Size = New Size(100, 45)
        ReturnBtn.TabIndex = 3
        ReturnBtn.Text = "Return"
        ReturnBtn.UseVisualStyleBackColor = True
        ' 
        ' ToVerifyTextBox
        ' 
        ToVerifyTextBox.Location = New Point(59, 220)
        ToVerifyTextBox.Multiline = True
        ToVerifyTextBox.Name = "ToVerifyTextBox"
        ToVerifyTextBox.Size = New Size(327, 118)
        ToVerifyTextBox.TabIndex = 4
        ' 
        ' TextBox2
        ' 
        TextBox2.Location = New Point(421, 220)
        TextBox2.Name = "TextBox2"
        TextBox2.Size = New Size(100, 22)
        TextBox2.TabIndex = 5
        ' 
        ' DigitalSignature
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 450)
        Controls.Add(TextBox2)
        Controls.Add(ToVerifyTextBox)
        Controls.Add(ReturnBtn)
        Controls.Add(Button3)
        Controls.Add(Button2)
        Controls.Add(Button1)
        Name = "DigitalSignature"
        Text = "DigitalSignature"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents ToVerifyTextBox As TextBox
    Friend WithEvents TextBox2 As TextBox
End Class
