Partial Class Analog
    Inherits System.Windows.Forms.Form

    Friend WithEvents AinValueLbl33 As Label
    Friend WithEvents AInLbl33 As Label
    Friend WithEvents UnitLbl32 As Label
    Friend WithEvents AinValueLbl32 As Label
    Friend WithEvents AInLbl32 As Label
    Friend WithEvents UnitLbl31 As Label
    Friend WithEvents AinValueLbl31 As Label
    Friend WithEvents AInLbl31 As Label
    Friend WithEvents UnitLbl44 As Label
    Friend WithEvents AinValueLbl44 As Label
    Friend WithEvents AInLbl44 As Label
    Friend WithEvents UnitLbl43 As Label
    Friend WithEvents AinValueLbl43 As Label
    Friend WithEvents AInLbl43 As Label
    Friend WithEvents UnitLbl42 As Label
    Friend WithEvents AinValueLbl42 As Label
    Friend WithEvents AInLbl42 As Label
    Friend WithEvents UnitLbl41 As Label
    Friend WithEvents AinValueLbl41 As Label
    Friend WithEvents AInLbl41 As Label
    Friend WithEvents UnitLbl54 As Label
    Friend WithEvents AinValueLbl54 As Label
    Friend WithEvents AInLbl54 As Label
    Friend WithEvents UnitLbl53 As Label
    Friend WithEvents AinValueLbl53 As Label
    Friend WithEvents AInLbl53 As Label
    Friend WithEvents UnitLbl52 As Label
    Friend WithEvents AinValueLbl52 As Label
End Class
