<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BarcodeMap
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
        Me.ProfileLstBx = New System.Windows.Forms.ListBox()
        Me.ProductNameTxBx = New System.Windows.Forms.TextBox()
        Me.ProductLstBx = New System.Windows.Forms.ListBox()
        Me.AddBtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DeleteBtn = New System.Windows.Forms.Button()
        Me.ReturnBtn = New System.Windows.Forms.Button()
        Me.MapEnableCkBx = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ProfileLstBx
        '
        Me.ProfileLstBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProfileLstBx.FormattingEnabled = True
        Me.ProfileLstBx.ItemHeight = 16
        Me.ProfileLstBx.Location = New System.Drawing.Point(9, 68)
        Me.ProfileLstBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ProfileLstBx.Name = "ProfileLstBx"
        Me.ProfileLstBx.Size = New System.Drawing.Size(147, 340)
        Me.ProfileLstBx.TabIndex = 0
        '
        'ProductNameTxBx
        '
        Me.ProductNameTxBx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductNameTxBx.Location = New System.Drawing.Point(160, 68)
        Me.ProductNameTxBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ProductNameTxBx.Name = "ProductNameTxBx"
        Me.ProductNameTxBx.Size = New System.Drawing.Size(152, 21)
        Me.ProductNameTxBx.TabIndex = 1
        '
        'ProductLstBx
        '
        Me.ProductLstBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductLstBx.FormattingEnabled = True
        Me.ProductLstBx.ItemHeight = 16
        Me.ProductLstBx.Location = New System.Drawing.Point(315, 68)
        Me.ProductLstBx.Margin = New System.Windows.Forms.Padding(2)
        Me.ProductLstBx.Name = "ProductLstBx"
        Me.ProductLstBx.Size = New System.Drawing.Size(170, 308)
        Me.ProductLstBx.TabIndex = 2
        '
        'AddBtn
        '
        Me.AddBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AddBtn.Location = New System.Drawing.Point(182, 115)
        Me.AddBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.AddBtn.Name = "AddBtn"
        Me.AddBtn.Size = New System.Drawing.Size(110, 61)
        Me.AddBtn.TabIndex = 3
        Me.AddBtn.Text = "Add"
        Me.AddBtn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 46)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Select Profile:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(177, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Product ID # or Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(332, 46)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(81, 15)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Product ID List:"
        '
        'DeleteBtn
        '
        Me.DeleteBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeleteBtn.Location = New System.Drawing.Point(182, 212)
        Me.DeleteBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.DeleteBtn.Name = "DeleteBtn"
        Me.DeleteBtn.Size = New System.Drawing.Size(110, 61)
        Me.DeleteBtn.TabIndex = 7
        Me.DeleteBtn.Text = "Remove"
        Me.DeleteBtn.UseVisualStyleBackColor = True
        '
        'ReturnBtn
        '
        Me.ReturnBtn.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ReturnBtn.Location = New System.Drawing.Point(170, 414)
        Me.ReturnBtn.Margin = New System.Windows.Forms.Padding(2)
        Me.ReturnBtn.Name = "ReturnBtn"
        Me.ReturnBtn.Size = New System.Drawing.Size(122, 66)
        Me.ReturnBtn.TabIndex = 8
        Me.ReturnBtn.Text = "Return"
        Me.ReturnBtn.UseVisualStyleBackColor = True
        '
        'MapEnableCkBx
        '
        Me.MapEnableCkBx.AutoSize = True
        Me.MapEnableCkBx.Font = New System.Drawing.Font("Segoe UI Variable Display", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MapEnableCkBx.ForeColor = System.Drawing.Color.Navy
        Me.MapEnableCkBx.Location = New System.Drawing.Point(32, 5)
        Me.MapEnableCkBx.Margin = New System.Windows.Forms.Padding(2)
        Me.MapEnableCkBx.Name = "MapEnableCkBx"
        Me.MapEnableCkBx.Size = New System.Drawing.Size(299, 32)
        Me.MapEnableCkBx.TabIndex = 9
        Me.MapEnableCkBx.Text = "Enable Product ID Mapping"
        Me.MapEnableCkBx.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Info
        Me.Label4.Font = New System.Drawing.Font("Segoe UI Variable Display", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(167, 298)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 80)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Select a Profile" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "then enter a product" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "name or ID and add" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "or remove it to the " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "selected profile"
        '
        'BarcodeMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(498, 486)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MapEnableCkBx)
        Me.Controls.Add(Me.ReturnBtn)
        Me.Controls.Add(Me.DeleteBtn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AddBtn)
        Me.Controls.Add(Me.ProductLstBx)
        Me.Controls.Add(Me.ProductNameTxBx)
        Me.Controls.Add(Me.ProfileLstBx)
        Me.Font = New System.Drawing.Font("Segoe UI Variable Display", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "BarcodeMap"
        Me.Text = "BarcodeMap"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProfileLstBx As ListBox
    Friend WithEvents ProductNameTxBx As TextBox
    Friend WithEvents ProductLstBx As ListBox
    Friend WithEvents AddBtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents DeleteBtn As Button
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents MapEnableCkBx As CheckBox
    Friend WithEvents Label4 As Label
End Class
