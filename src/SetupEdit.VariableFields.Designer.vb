Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents ReadOnlyCkBx10 As CheckBox
    Friend WithEvents VarText10 As TextBox
    Friend WithEvents Var9Type As ComboBox
    Friend WithEvents VarButton9 As CheckBox
    Friend WithEvents ReadOnlyCkBx9 As CheckBox
    Friend WithEvents VarText9 As TextBox
    Friend WithEvents Var8Type As ComboBox
    Friend WithEvents VarButton8 As CheckBox
    Friend WithEvents ReadOnlyCkBx8 As CheckBox
    Friend WithEvents VarText8 As TextBox
    Friend WithEvents Var7Type As ComboBox
    Friend WithEvents VarButton7 As CheckBox
    Friend WithEvents ReadOnlyCkBx7 As CheckBox
    Friend WithEvents VarText7 As TextBox
    Friend WithEvents Var6Type As ComboBox
    Friend WithEvents VarButton6 As CheckBox
    Friend WithEvents ReadOnlyCkBx6 As CheckBox
    Friend WithEvents VarText6 As TextBox
    Friend WithEvents Var5Type As ComboBox
    Friend WithEvents VarButton5 As CheckBox
    Friend WithEvents ReadOnlyCkBx5 As CheckBox
    Friend WithEvents VarText5 As TextBox
    Friend WithEvents Var4Type As ComboBox
    Friend WithEvents VarButton4 As CheckBox
    Friend WithEvents ReadOnlyCkBx4 As CheckBox
    Friend WithEvents VarText4 As TextBox
    Friend WithEvents Var3Type As ComboBox
    Friend WithEvents VarButton3 As CheckBox
    Friend WithEvents ReadOnlyCkBx3 As CheckBox
    Friend WithEvents VarText3 As TextBox
    Friend WithEvents Var2Type As ComboBox
    Friend WithEvents VarButton2 As CheckBox
    Friend WithEvents ReadOnlyCkBx2 As CheckBox
    Friend WithEvents VarText2 As TextBox
    Friend WithEvents TypeLbl As Label
    Friend WithEvents VarName As Label
    Friend WithEvents Var1Type As ComboBox
    Friend WithEvents VarButton1 As CheckBox
    Friend WithEvents ReadOnlyCkBx1 As CheckBox
    Friend WithEvents VarText1 As TextBox
    Friend WithEvents Label12 As Label
End Class
