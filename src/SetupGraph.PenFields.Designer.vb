Partial Class SetupGraph
    Inherits System.Windows.Forms.Form

    Friend WithEvents InputLbl1 As Label
    Friend WithEvents PenChkBx1 As CheckBox
    Friend WithEvents AxisComboBox1 As ComboBox
    Public Control As Control1
    Friend WithEvents ColorDialog1 As ColorDialog
    Friend WithEvents PenColorBtn1 As Button
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents PenColorBtn2 As Button
    Friend WithEvents AxisComboBox2 As ComboBox
    Friend WithEvents PenChkBx2 As CheckBox
    Friend WithEvents InputLbl2 As Label
    Friend WithEvents PenColorBtn3 As Button
    Friend WithEvents AxisComboBox3 As ComboBox
    Friend WithEvents PenChkBx3 As CheckBox
    Friend WithEvents InputLbl3 As Label
    Friend WithEvents PenColorBtn4 As Button
    Friend WithEvents AxisComboBox4 As ComboBox
    Friend WithEvents PenChkBx4 As CheckBox
    Friend WithEvents InputLbl4 As Label
    Friend WithEvents PenColorBtn5 As Button
    Friend WithEvents AxisComboBox5 As ComboBox
    Friend WithEvents PenChkBx5 As CheckBox
    Friend WithEvents InputLbl5 As Label
    Friend WithEvents PenColorBtn6 As Button
    Friend WithEvents AxisComboBox6 As ComboBox
    Friend WithEvents PenChkBx6 As CheckBox
    Friend WithEvents InputLbl6 As Label
    Friend WithEvents PenColorBtn9 As Button
    Friend WithEvents PenChkBx9 As CheckBox
    Friend WithEvents PID1Heat As Label
    Friend WithEvents PenColorBtn10 As Button
    Friend WithEvents PenChkBx10 As CheckBox
    Friend WithEvents PID1Cool As Label
    Friend WithEvents PenColorBtn11 As Button
    Friend WithEvents PenChkBx11 As CheckBox
    Friend WithEvents PID2Heat As Label
    Friend WithEvents PenColorBtn12 As Button
    Friend WithEvents PenChkBx12 As CheckBox
    Friend WithEvents PID2Cool As Label
    Friend WithEvents PenColorBtn13 As Button
    Friend WithEvents PenChkBx13 As CheckBox
    Friend WithEvents PID3Heat As Label
    Friend WithEvents PenColorBtn14 As Button
    Friend WithEvents PenChkBx14 As CheckBox
    Friend WithEvents PID3Cool As Label
End Class
