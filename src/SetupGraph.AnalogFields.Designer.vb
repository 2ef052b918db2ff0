Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    Friend WithEvents AInBtn64 As Button
    Friend WithEvents AInTxBx64 As Label
    Friend WithEvents AinCkBx64 As CheckBox
    Friend WithEvents AinCkBx63 As CheckBox
    Friend WithEvents AInBtn63 As Button
    Friend WithEvents AinCkBx62 As CheckBox
    Friend WithEvents AInBtn61 As Button
    Friend WithEvents AInBtn62 As Button
    Friend WithEvents AInTxBx61 As Label
    Friend WithEvents AinCkBx61 As CheckBox
    Friend WithEvents AInTxBx63 As Label
    Friend WithEvents AInTxBx62 As Label
    Friend WithEvents AInBtn54 As Button
    Friend WithEvents AInTxBx54 As Label
    Friend WithEvents AinCkBx54 As CheckBox
    Friend WithEvents AinCkBx53 As CheckBox
    Friend WithEvents AInBtn53 As Button
    Friend WithEvents AinCkBx52 As CheckBox
    Friend WithEvents AInBtn51 As Button
    Friend WithEvents AInBtn52 As Button
    Friend WithEvents AInTxBx51 As Label
    Friend WithEvents AinCkBx51 As CheckBox
    Friend WithEvents AInTxBx53 As Label
    Friend WithEvents AInTxBx52 As Label
    Friend WithEvents AInBtn44 As Button
    Friend WithEvents AInTxBx44 As Label
    Friend WithEvents AinCkBx44 As CheckBox
    Friend WithEvents AinCkBx43 As CheckBox
    Friend WithEvents AInBtn43 As Button
    Friend WithEvents AinCkBx42 As CheckBox
    Friend WithEvents AInBtn41 As Button
    Friend WithEvents AInBtn42 As Button
    Friend WithEvents AInTxBx41 As Label
    Friend WithEvents AinCkBx41 As CheckBox
    Friend WithEvents AInTxBx43 As Label
    Friend WithEvents AInTxBx42 As Label
    Friend WithEvents AInBtn34 As Button
    Friend WithEvents AInTxBx34 As Label
    Friend WithEvents AinCkBx34 As CheckBox
    Friend WithEvents AinCkBx33 As CheckBox
    Friend WithEvents AInBtn33 As Button
    Friend WithEvents AinCkBx32 As CheckBox
    Friend WithEvents AInBtn31 As Button
    Friend WithEvents AInBtn32 As Button
    Friend WithEvents AInTxBx31 As Label
    Friend WithEvents AinCkBx31 As CheckBox
    Friend WithEvents AInTxBx33 As Label
    Friend WithEvents AInTxBx32 As Label

End Class
