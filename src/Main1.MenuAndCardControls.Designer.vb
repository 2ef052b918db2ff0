Partial Class Main1
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents BatchInputMenuItem As ToolStripMenuItem
    Friend WithEvents BatchMapMenuItem As ToolStripMenuItem
    Friend WithEvents BatchSetupMenuItem As ToolStripMenuItem
    Friend WithEvents ArchiveMenuItem As ToolStripMenuItem
    Friend WithEvents PrintGraphMenuItem As ToolStripMenuItem
    Friend WithEvents GraphPDFMenuItem As ToolStripMenuItem
    Friend WithEvents QAReportsMenuItem As ToolStripMenuItem
    Friend WithEvents ViewReportMenuItem As ToolStripMenuItem
    Friend WithEvents ConfigureReportMenuItem As ToolStripMenuItem
    Friend WithEvents DiagMenuItem As ToolStripMenuItem
    Friend WithEvents SecondTimer As System.Windows.Forms.Timer
    Friend WithEvents DBLogInPxBx As PictureBox
    Friend WithEvents ControlModeTxBx1 As TextBox
    Friend WithEvents ControlModeTxBx2 As TextBox
    Friend WithEvents ControlModeTxBx3 As TextBox
    Friend WithEvents ControlModeTxBx4 As TextBox
    Friend WithEvents ToleranceMenuItem As ToolStripMenuItem
    Friend WithEvents TrendModeLbl As Label
    Friend WithEvents DurationLabel As Label
    Friend WithEvents SoakTimerMenuItem As ToolStripMenuItem
    Friend WithEvents AddSoakTimerMenuItem As ToolStripMenuItem
    Friend WithEvents SoakTimerSetupMenuItem As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents LeftPanel As Panel
    Friend WithEvents DigitalIn4 As Label
    Friend WithEvents DigitalIn1 As Label
    Friend WithEvents DigitalIn3 As Label
    Friend WithEvents DigitalIn2 As Label
    Friend WithEvents ZoneSetpointsCard1 As Panel
    Friend WithEvents TargetSPLbl1 As Label
    Friend WithEvents CurrentSPLbl1 As Label
    Friend WithEvents RateValueLbl2 As Label
    Friend WithEvents TargetSPLbl2 As Label
    Friend WithEvents RateValueLbl1 As Label
    Friend WithEvents RateLbl2 As Label
    Friend WithEvents RateLbl1 As Label
    Friend WithEvents TargetSetpoint1 As Label
    Friend WithEvents TargetSetpoint2 As Label
    Friend WithEvents CurrentSetpoint1 As Label
    Friend WithEvents CurrentSPLbl2 As Label
    Friend WithEvents CurrentSetpoint2 As Label
    Friend WithEvents ControlButtonsCard As Panel
    Friend WithEvents ButtonStartProfile As Button
    Friend WithEvents ButtonPauseProfile As Button
    Friend WithEvents StartStepLbl As Label
    Friend WithEvents StartStepTxBx As TextBox
    Protected Friend WithEvents StepProgressCard As Panel
    Friend WithEvents CurrentStep As Label
    Friend WithEvents StepTimeLbl As Label
    Friend WithEvents TimeLbl As Label
    Friend WithEvents StepNumber As Label
    Friend WithEvents JumpLbl As Label
End Class
