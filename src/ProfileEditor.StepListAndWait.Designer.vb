Partial Class ProfileEditor
    Inherits System.Windows.Forms.Form
    Implements IProfileEditor

    Friend WithEvents EndCmboBx1 As ComboBox
    Friend WithEvents StepLstBx As ListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents InsertAfterBtn As Button
    Friend WithEvents InsertBeforeBtn As Button
    Friend WithEvents DeleteStepBtn As Button
    Friend WithEvents ExportBtn As Button
    Friend WithEvents ImportBtn As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents RampRate2TxBx As TextBox
    Friend WithEvents RampRatelbl2 As Label
    Friend WithEvents RampRate3TxBx As TextBox
    Friend WithEvents RampRatelbl3 As Label
    Friend WithEvents RampRate4TxBx As TextBox
    Friend WithEvents RampRatelbl4 As Label
    Friend WithEvents SendF4Btn As Button
    Friend WithEvents SaveFD As SaveFileDialog
    Friend WithEvents FileLbl As Label
    Friend WithEvents OpenFD As OpenFileDialog
    Friend WithEvents ProfileName As Label
    Friend WithEvents ProfileNameTxBx As TextBox
    Friend WithEvents EndLbl2 As Label
    Friend WithEvents EndCmboBx2 As ComboBox
    Friend WithEvents EndLbl3 As Label
    Friend WithEvents EndCmboBx3 As ComboBox
    Friend WithEvents EndLbl4 As Label
    Friend WithEvents EndCmboBx4 As ComboBox
    Friend WithEvents EndGrpBx As GroupBox
    Friend WithEvents JumpStepTxBx As TextBox
    Friend WithEvents WaitForGrpBx As GroupBox
    Friend WithEvents WaitValueTxBx1 As TextBox
    Friend WithEvents WaitValueLbl1 As Label
    Friend WithEvents WaitLbl1 As Label
    Friend WithEvents WaitValueTxBx4 As TextBox
    Friend WithEvents WaitValueLbl4 As Label
    Friend WithEvents WaitLbl4 As Label
    Friend WithEvents WaitValueTxBx3 As TextBox
    Friend WithEvents WaitValueLbl3 As Label
    Friend WithEvents WaitLbl3 As Label
    Friend WithEvents WaitValueTxBx2 As TextBox
    Friend WithEvents WaitValueLbl2 As Label
    Friend WithEvents WaitLbl2 As Label
    Friend WithEvents ReturnBtn As Button
    Friend WithEvents WaitCondCmboBx4 As ComboBox
    Friend WithEvents WaitCondCmboBx3 As ComboBox
    Friend WithEvents WaitCondCmboBx2 As ComboBox
    Friend WithEvents WaitCondCmboBx1 As ComboBox
    Friend WithEvents ViewProfileBtn As Button

End Class
