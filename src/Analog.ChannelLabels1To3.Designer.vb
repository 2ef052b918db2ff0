Partial Class Analog
    Inherits System.Windows.Forms.Form

    Friend WithEvents AInLbl11 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl11 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl11 As System.Windows.Forms.Label
    Public Control As Control1
    Friend WithEvents UnitLbl12 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl12 As System.Windows.Forms.Label
    Friend WithEvents AInLbl12 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl14 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl14 As System.Windows.Forms.Label
    Friend WithEvents AInLbl14 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl13 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl13 As System.Windows.Forms.Label
    Friend WithEvents AInLbl13 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl24 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl24 As System.Windows.Forms.Label
    Friend WithEvents AInLbl24 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl23 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl23 As System.Windows.Forms.Label
    Friend WithEvents AInLbl23 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl22 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl22 As System.Windows.Forms.Label
    Friend WithEvents AInLbl22 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl21 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl21 As System.Windows.Forms.Label
    Friend WithEvents AInLbl21 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl34 As System.Windows.Forms.Label
    Friend WithEvents AinValueLbl34 As System.Windows.Forms.Label
    Friend WithEvents AInLbl34 As System.Windows.Forms.Label
    Friend WithEvents UnitLbl33 As System.Windows.Forms.Label
End Class
