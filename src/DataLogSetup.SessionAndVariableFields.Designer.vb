Partial Class DataLogSetup
    Inherits System.Windows.Forms.Form

    Friend WithEvents PenColorBtn1 As Button
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents BadgeLbl As Label
    Friend WithEvents Logbtn As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents StartBtn As Button
    Friend WithEvents StopBtn As Button
    Friend WithEvents lblSessionStatus As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents VarCkBx16 As CheckBox
    Friend WithEvents VarCkBx15 As CheckBox
    Friend WithEvents VarCkBx14 As CheckBox
    Friend WithEvents VarCkBx13 As CheckBox
    Friend WithEvents VarCkBx12 As CheckBox
    Friend WithEvents VarCkBx11 As CheckBox
    Friend WithEvents VarCkBx10 As CheckBox
    Friend WithEvents VarCkBx9 As CheckBox
    Friend WithEvents VarCkBx8 As CheckBox
    Friend WithEvents VarCkBx7 As CheckBox
    Friend WithEvents VarCkBx6 As CheckBox
    Friend WithEvents VarCkBx5 As CheckBox
    Friend WithEvents VarCkBx4 As CheckBox
    Friend WithEvents VarCkBx3 As CheckBox
    Friend WithEvents VarCkBx2 As CheckBox
    Friend WithEvents VarCkBx1 As CheckBox
    Public Control As Control1
End Class
