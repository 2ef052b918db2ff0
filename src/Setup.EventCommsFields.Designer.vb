Partial Class Setup
    Inherits System.Windows.Forms.Form

    Friend WithEvents SaveFD As SaveFileDialog
    Friend WithEvents OpenFD As OpenFileDialog
    Friend WithEvents ExitButton As Button
    Friend WithEvents NameTxtBx As TextBox
    Friend WithEvents WELVIMEXNamelbl As Label
    Friend WithEvents EventsPage As TabPage
    Friend WithEvents EventText8 As TextBox
    Friend WithEvents EventText7 As TextBox
    Friend WithEvents EventText6 As TextBox
    Friend WithEvents EventText5 As TextBox
    Friend WithEvents EventText4 As TextBox
    Friend WithEvents EventText3 As TextBox
    Friend WithEvents EventText2 As TextBox
    Friend WithEvents EventText1 As TextBox
    Friend WithEvents OutButton8 As Button
    Friend WithEvents OutButton7 As Button
    Friend WithEvents OutButton6 As Button
    Friend WithEvents OutButton5 As Button
    Friend WithEvents OutButton4 As Button
    Friend WithEvents OutButton3 As Button
    Friend WithEvents OutButton2 As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents OutButton1 As Button
    Friend WithEvents AnalogInPage As TabPage
    Friend WithEvents SetupTab As TabControl
    Friend WithEvents ReadOnly8 As CheckBox
    Friend WithEvents ReadOnly7 As CheckBox
    Friend WithEvents ReadOnly6 As CheckBox
    Friend WithEvents ReadOnly5 As CheckBox
    Friend WithEvents ReadOnly4 As CheckBox
    Friend WithEvents ReadOnly3 As CheckBox
    Friend WithEvents ReadOnly2 As CheckBox
    Friend WithEvents ReadOnly1 As CheckBox
    Friend WithEvents WELVIMEXScanTimer As Timer
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents IPAddrLbl As Label
    Friend WithEvents EditLbl As Label
    Friend WithEvents VariablesPage As TabPage
    Friend WithEvents Comms As TabPage
    Friend WithEvents WELVIMEXInfoLbl As Label
    Friend WithEvents ScanProgressBar As ProgressBar
    Friend WithEvents Label1 As Label
    Friend WithEvents IPAddressLstBx As ListBox
    Friend WithEvents ConnectLbl As Label
    Friend WithEvents OrLbl As Label
    Friend WithEvents ThumbsUpPxBx As PictureBox
    Friend WithEvents ScanLbl1 As Label
    Friend WithEvents IpInfoLbl As Label
    Friend WithEvents ModbusRTUCkBx As CheckBox
    Friend WithEvents CommsTitle As Label
    Friend WithEvents BaudRateCmboBx As ComboBox
    Friend WithEvents SerialTitleLbl As Label
    Friend WithEvents PCComLbl As Label
    Friend WithEvents PortCmboBx As ComboBox
    Friend WithEvents BaudRateLbl As Label
    Friend WithEvents NetworkAddrBtn As Button
    Friend WithEvents NetworkAddr As Label
    Friend WithEvents InfoLbl As Label
    Friend WithEvents IPaddressBtn As Button
    Friend WithEvents IPLabel0 As Label
    Friend WithEvents IPLabel As Label

    Public Control As Control1
    Friend WithEvents IPLbl1 As Label

End Class
