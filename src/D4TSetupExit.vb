''' <summary>
''' The save half of D4TSetupEdit, the reverse of D4TLoad.Values: copies each of the 24 channels'
''' name, enable box and units from the edit form into MenuMgrTemp (MonitorNameN, D4TEnableN,
''' D4TUnitN).
''' </summary>
Public Class D4TSetupExit
    Public Shared Sub Save(MenuMgrTemp As MenuMgr)
        Dim Form As D4TSetupEdit = Utility.D4TSetupEdit
        For n = 1 To 24
            CallByName(MenuMgrTemp, "MonitorName" & n, CallType.Let, CType(Form.Controls.Find("NameTxBx" & n, True)(0), TextBox).Text)
            CallByName(MenuMgrTemp, "D4TEnable" & n, CallType.Let, CType(Form.Controls.Find("SensorCkBx" & n, True)(0), CheckBox).Checked)
            CallByName(MenuMgrTemp, "D4TUnit" & n, CallType.Let, CType(Form.Controls.Find("UnitsTxBx" & n, True)(0), TextBox).Text)
        Next
    End Sub
End Class
