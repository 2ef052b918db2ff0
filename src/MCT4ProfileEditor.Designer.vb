Partial Class MCT4ProfileEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents ExcelExportBtn As System.Windows.Forms.Button
    Friend WithEvents ControlGrpBx2 As System.Windows.Forms.GroupBox
    Friend WithEvents SP2TxBx As System.Windows.Forms.TextBox
    Friend WithEvents SP2Lbl As System.Windows.Forms.Label
    Friend WithEvents ControlGrpBx1 As System.Windows.Forms.GroupBox
    Friend WithEvents GSoakLbl1 As System.Windows.Forms.Label
    Friend WithEvents SP1TxBx As System.Windows.Forms.TextBox
    Friend WithEvents SP1Lbl As System.Windows.Forms.Label
    Friend WithEvents ProfileProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProfileNumberLbl As System.Windows.Forms.Label
    Friend WithEvents CreateProfileBtn As System.Windows.Forms.Button
    Friend WithEvents ViewProfileBtn As System.Windows.Forms.Button
    Friend WithEvents ReturnBtn As System.Windows.Forms.Button
    Friend WithEvents ProfileNameTxBx As System.Windows.Forms.TextBox
    Friend WithEvents ProfileName As System.Windows.Forms.Label
    Friend WithEvents FileLbl As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UpdateProfileBtn As System.Windows.Forms.Button
    Friend WithEvents StepLstBx As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents InsertAfterBtn As System.Windows.Forms.Button
    Friend WithEvents InsertBeforeBtn As System.Windows.Forms.Button
    Friend WithEvents DeleteStepBtn As System.Windows.Forms.Button
    Friend WithEvents ExportBtn As System.Windows.Forms.Button
    Friend WithEvents ImportBtn As System.Windows.Forms.Button
    Friend WithEvents EventOutGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents EventCmboBx6 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl6 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx5 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl5 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx4 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl4 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx3 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl3 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx2 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl2 As System.Windows.Forms.Label
    Friend WithEvents EventCmboBx1 As System.Windows.Forms.ComboBox
    Friend WithEvents EventOutLbl1 As System.Windows.Forms.Label
    Friend WithEvents TimeGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents SecTxBx As System.Windows.Forms.TextBox
    Friend WithEvents SecLbl As System.Windows.Forms.Label
    Friend WithEvents MinTxBx As System.Windows.Forms.TextBox
    Friend WithEvents MinLbl As System.Windows.Forms.Label
    Friend WithEvents HourTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpGrpBx As System.Windows.Forms.GroupBox
    Friend WithEvents JumpStepTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpCntTxBx As System.Windows.Forms.TextBox
    Friend WithEvents JumpCountLbl As System.Windows.Forms.Label
    Friend WithEvents JumpStepLbl As System.Windows.Forms.Label
    Friend WithEvents HrLbl As System.Windows.Forms.Label
    Friend WithEvents StepTypeCmboBx As System.Windows.Forms.ComboBox
    Public Control As Control1
End Class
