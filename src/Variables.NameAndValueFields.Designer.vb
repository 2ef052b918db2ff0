Partial Class Variables
    Inherits System.Windows.Forms.Form

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents AnalogTabPage As System.Windows.Forms.TabPage
    Friend WithEvents DigitalTabPage As System.Windows.Forms.TabPage
    Friend WithEvents VarNameLbl1 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl2 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl3 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl4 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl5 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl6 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl7 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl8 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl9 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl10 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl11 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl12 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl13 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl14 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl15 As System.Windows.Forms.Label
    Friend WithEvents VarNameLbl16 As System.Windows.Forms.Label
    Friend WithEvents VarValueTxt1 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt2 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt3 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt4 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt5 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt6 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt7 As System.Windows.Forms.TextBox
    Friend WithEvents VarValueTxt8 As System.Windows.Forms.TextBox
    Public Control As Control1
End Class
