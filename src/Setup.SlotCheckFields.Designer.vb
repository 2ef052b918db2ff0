Partial Class Setup
    Inherits System.Windows.Forms.Form

    Friend WithEvents SlotTxBx41 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx34 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx33 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx32 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx31 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx24 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx23 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx22 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx21 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx14 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx13 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx12 As System.Windows.Forms.TextBox
    Friend WithEvents SlotTxBx11 As System.Windows.Forms.TextBox
    Friend WithEvents SlotCkBx64 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx63 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx62 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx61 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx54 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx53 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx52 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx51 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx44 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx43 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx42 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx41 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx34 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx33 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx32 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx31 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx24 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx23 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx22 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx21 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx14 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx13 As System.Windows.Forms.CheckBox
    Friend WithEvents SlotCkBx12 As System.Windows.Forms.CheckBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents SlotCkBx11 As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents ChamberLbl As System.Windows.Forms.Label
    Friend WithEvents ChamberLstBx As System.Windows.Forms.ListBox
    Friend WithEvents PVGpBx As System.Windows.Forms.GroupBox
End Class
