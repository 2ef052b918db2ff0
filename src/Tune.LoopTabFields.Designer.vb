Partial Class Tune
    Inherits System.Windows.Forms.Form


    Friend WithEvents TuneTabControl As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents PIDGrpBx1 As RoundedPanel
    Friend WithEvents Zone1Lbl As Label
    Friend WithEvents ZonePVLbl1 As Label
    Friend WithEvents SetpointLbl1 As Label
    Friend WithEvents SetpointBtn1 As Button
    Friend WithEvents AutoTuneLbl1 As Label
    Friend WithEvents AutoCmboBx1 As ComboBox
    Friend WithEvents AutoSPBtn1 As Button
    Friend WithEvents AutotuneaggLbl1 As Label
    Friend WithEvents StartBtn1 As Button
    Friend WithEvents AutoStatusLbl1 As Label
    Friend WithEvents AutoStatusValue1 As Label
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents PIDGrpBx2 As RoundedPanel
    Friend WithEvents Zone2Lbl As Label
    Friend WithEvents ZonePVLbl2 As Label
    Friend WithEvents SetpointLbl2 As Label
    Friend WithEvents SetpointBtn2 As Button
    Friend WithEvents AutoTuneLbl2 As Label
    Friend WithEvents AutoCmboBx2 As ComboBox
    Friend WithEvents AutoSPBtn2 As Button
    Friend WithEvents AutotuneaggLbl2 As Label
    Friend WithEvents StartBtn2 As Button
    Friend WithEvents AutoStatusLbl2 As Label
    Friend WithEvents AutoStatusValue2 As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents PIDGrpBx3 As RoundedPanel
    Friend WithEvents Zone3Lbl As Label
    Friend WithEvents ZonePVLbl3 As Label
    Friend WithEvents SetpointLbl3 As Label
    Friend WithEvents SetpointBtn3 As Button
    Friend WithEvents AutoTuneLbl3 As Label
    Friend WithEvents AutoCmboBx3 As ComboBox
    Friend WithEvents AutoSPBtn3 As Button
    Friend WithEvents AutotuneaggLbl3 As Label
    Friend WithEvents StartBtn3 As Button
    Friend WithEvents AutoStatusLbl3 As Label
    Friend WithEvents AutoStatusValue3 As Label
    Friend WithEvents TabPage4 As TabPage
    Friend WithEvents PIDGrpBx4 As RoundedPanel
    Friend WithEvents Zone4Lbl As Label
    Friend WithEvents ZonePVLbl4 As Label
    Friend WithEvents SetpointLbl4 As Label
    Friend WithEvents SetpointBtn4 As Button
    Friend WithEvents AutoTuneLbl4 As Label
    Friend WithEvents AutoCmboBx4 As ComboBox
    Friend WithEvents AutoSPBtn4 As Button
    Friend WithEvents AutotuneaggLbl4 As Label
    Friend WithEvents StartBtn4 As Button
    Friend WithEvents AutoStatusLbl4 As Label
    Friend WithEvents AutoStatusValue4 As Label
    Friend WithEvents InnerPIDGrpBx1 As RoundedPanel
    Friend WithEvents HeatPBLbl1 As Label
    Friend WithEvents HeatPBBtn1 As Button
    Friend WithEvents CoolPBLbl1 As Label
    Private Control As Control1
End Class
