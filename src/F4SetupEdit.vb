''' <summary>
''' Edits the setup of an F4 controller (channels 1 to 3). It is the F4Setup form plus the three
''' sensor units boxes: Load fills the controls through SetupEditInit.F4SetupInit and Exit saves
''' them through SaveSettings.F4SaveSetupEditValues, as PMSetupEdit does for PM controllers.
''' </summary>
Partial Public Class F4SetupEdit
    Inherits F4Setup
    Friend WithEvents UnitsTxBx1 As TextBox
    Friend WithEvents UnitsTxBx2 As TextBox
    Friend WithEvents UnitsTxBx3 As TextBox
End Class
