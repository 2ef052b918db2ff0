Partial Class Control1
    Inherits System.Windows.Forms.Form

    Friend WithEvents PowerSP2 As Label
    Friend WithEvents PowerSP3 As Label
    Friend WithEvents PowerSP4 As Label

    Friend WithEvents SingleSPCkBx2 As CheckBox
    Friend WithEvents SingleSPCkBx1 As CheckBox
    Friend WithEvents PowerSP1 As Label
    Friend WithEvents ClosedLoopSP1 As Label
    Friend WithEvents RampLbl1 As Label
    Friend WithEvents RampActionCmboBx1 As ComboBox
    Friend WithEvents RampScaleCmboBx1 As ComboBox
    Friend WithEvents RampScaleLbl1 As Label
    Friend WithEvents RampScaleCmboBx2 As ComboBox
    Friend WithEvents RampScaleLbl2 As Label
    Friend WithEvents RampActionCmboBx2 As ComboBox
    Friend WithEvents RampLbl2 As Label
    Friend WithEvents RampScaleCmboBx3 As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents RampActionCmboBx3 As ComboBox
    Friend WithEvents RampLbl3 As Label
    Friend WithEvents RampScaleCmboBx4 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents RampActionCmboBx4 As ComboBox
    Friend WithEvents RampLbl4 As Label
    Friend WithEvents RampRateBtn1 As Button
    Friend WithEvents RampRateLbl1 As Label
    Friend WithEvents RampRateBtn2 As Button
    Friend WithEvents RampRateLbl2 As Label
    Friend WithEvents RampRateBtn3 As Button
    Friend WithEvents RampRateLbl3 As Label
    Friend WithEvents RampRateBtn4 As Button
    Friend WithEvents RampRateLbl4 As Label
    Friend WithEvents ControlTabControl As TabControl
    Friend WithEvents TabLoop1 As TabPage
    Friend WithEvents TabLoop2 As TabPage
    Friend WithEvents TabLoop3 As TabPage
    Friend WithEvents TabLoop4 As TabPage
End Class
