Partial Class SetupEdit
    Inherits System.Windows.Forms.Form

    Friend WithEvents PVInputLbl1 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents PVInputLbl2 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents PVInputLbl3 As Label
    Friend WithEvents PVUnitsLbl4 As Label
    Friend WithEvents PVInputLbl4 As Label
    Friend WithEvents PVUnitsLbl3 As Label
    Friend WithEvents PVSourceLbl1 As Label
    Friend WithEvents PVUnitsLbl2 As Label
    Friend WithEvents PVSourceLbl2 As Label
    Friend WithEvents PVUnitsLbl1 As Label
    Friend WithEvents PVSourceLbl3 As Label
    Friend WithEvents PVSourceLbl4 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents ChamberLbl As Label
    Friend WithEvents ChamberLstBx As ListBox
    Friend WithEvents WELVIMEXScanTimer As Timer
    Friend WithEvents Label30 As Label
    Friend WithEvents LimitGrpBx As GroupBox
    Friend WithEvents LimitTxBx2 As TextBox
    Friend WithEvents LimitLbl2 As Label
    Friend WithEvents LimitTxBx1 As TextBox
    Friend WithEvents LimitLbl1 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Units34 As TextBox
    Friend WithEvents Units33 As TextBox
    Friend WithEvents Units32 As TextBox
    Friend WithEvents Units31 As TextBox
    Friend WithEvents Units24 As TextBox
    Friend WithEvents Units23 As TextBox
    Friend WithEvents Units22 As TextBox
    Friend WithEvents Units21 As TextBox
    Friend WithEvents Units14 As TextBox
    Friend WithEvents Units13 As TextBox
    Friend WithEvents Units12 As TextBox
    Friend WithEvents Units11 As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Units64 As TextBox
    Friend WithEvents Units63 As TextBox
    Friend WithEvents Units62 As TextBox
    Friend WithEvents Units61 As TextBox
    Friend WithEvents Units54 As TextBox
    Friend WithEvents Units53 As TextBox
    Friend WithEvents Units52 As TextBox
    Friend WithEvents Units51 As TextBox
    Friend WithEvents Units44 As TextBox
    Friend WithEvents Units43 As TextBox
    Friend WithEvents Units42 As TextBox
    Friend WithEvents Units41 As TextBox
#Disable Warning CA2213 ' Disposable fields should be disposed
#Enable Warning CA2213 ' Disposable fields should be disposed
    Friend WithEvents PVInfoLbl As Label
End Class
