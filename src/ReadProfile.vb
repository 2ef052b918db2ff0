''' <summary>
''' Reads the profile chosen in the editor's profile list from a WELVIMEX (channel 0) or a PM
''' controller into the editor's TempProfile, one row per step, and lists the steps in StepLstBx.
''' The register layouts are the ones Send.ProfileValues and Send.PMProfileValues write.
''' </summary>
Public Class ReadProfile
    ' Step type codes, as the senders write them.
    Private Shared ReadOnly WELVIMEXTypes As New Dictionary(Of Integer, String) From {
        {1928, "Ramp Time"}, {81, "Ramp Rate"}, {87, "Soak"}, {1927, "Instant Change"}, {116, "Jump"}, {27, "End"}, {1542, "Wait For"}}
    Private Shared ReadOnly PMTypes As New Dictionary(Of Integer, String) From {
        {143, "Ramp Time"}, {81, "Ramp Rate"}, {87, "Soak"}, {116, "Jump"}, {27, "End"}, {144, "Wait Event"}, {209, "Wait Process"}, {210, "Wait Both"}}
    ' Codes of the on/off, wait and end-action lists.
    Private Shared ReadOnly Choices As New Dictionary(Of Integer, String) From {
        {63, "On"}, {62, "Off"}, {1557, "Unchanged"}, {1964, "Above"}, {1965, "Below"}, {61, "None"}, {47, "Hold"}, {100, "User"}}

    Private Shared Function Choice(code As Integer) As Object
        Return If(Choices.ContainsKey(code), Choices(code), DBNull.Value)
    End Function

    ' Reads count registers from address into handle 0; False when the controller did not answer.
    Private Shared Function Read(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, address As Integer, count As Integer) As Boolean
        ComPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, address, count, MainStartup.UpdateRate0)
        ComPort.UpdateOnce(0)
        Return WaitFor.F4CommOK(ComPort)
    End Function

    Private Shared Sub SetValue(row As DataRow, column As String, value As Object)
        If row.Table.Columns.Contains(column) Then row(column) = value
    End Sub

    ''' <summary>
    ''' The list entry "N:Name" selects profile N (register 18888); the name is read from the 20
    ''' character registers at 18606 and the steps from the 170-register blocks at 19086.
    ''' </summary>
    Public Shared Sub FromWELVIMEX(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ProfileEditor As IProfileEditor)
        Dim PrfNumber As Integer = CInt(Val(ProfileEditor.ProfileLstBx.SelectedItem.ToString.Split(":"c)(0)))
        ComPort.PresetSingleRegister(0, SetupInfoTemp.NetworkAddr, 18888, MainStartup.UpdateRate0)
        ComPort.Register(0, 0) = PrfNumber
        ComPort.UpdateOnce(0)
        If WaitFor.F4CommOK(ComPort) = False Then Exit Sub
        ProfileEditor.ProfileNumberLbl.Text = "Profile Number: " & PrfNumber.ToString
        If Read(ComPort, SetupInfoTemp, 18606, 20) Then
            Dim Name As New System.Text.StringBuilder
            For i = 0 To 19
                If ComPort.Register(0, i) > 0 Then Name.Append(ChrW(ComPort.Register(0, i)))
            Next
            ProfileEditor.ProfileNameTxBx.Text = Name.ToString.Trim()
        End If
        Dim LogData As Object = DBNull.Value
        If Read(ComPort, SetupInfoTemp, 19038, 1) Then LogData = If(ComPort.Register(0, 0) <> 0, "Yes", "No")

        ProfileEditor.StepLstBx.Items.Clear()
        For n = 0 To 39
            If Not Read(ComPort, SetupInfoTemp, 19086 + 170 * n, 92) Then Exit For
            Dim Code As Integer = ComPort.Register(0, 8)
            If Not WELVIMEXTypes.ContainsKey(Code) Then Exit For
            Dim Row As DataRow = ProfileEditor.TempProfile.NewRow
            Row("ProfileName") = ProfileEditor.ProfileNameTxBx.Text
            Row("LogData") = LogData
            Row("StepType") = WELVIMEXTypes(Code)
            For k = 1 To 4
                Row("GuarSoakDev" & k) = ComPort.Float(0, k - 1)
                Row("Rate" & k) = ComPort.Float(0, 9 + k)
                Row("TargetSP" & k) = ComPort.Float(0, 13 + k)
                Row("WaitCond" & k) = Choice(ComPort.Register(0, 32 + 4 * k))
                Row("WaitValue" & k) = ComPort.Float(0, 17 + 2 * k)
                Row("GuarSoakEnab" & k) = Choice(ComPort.Register(0, 50 + 2 * k))
                Row("EventOut" & k) = Choice(ComPort.Register(0, 58 + 2 * k))
                Row("EventOut" & (k + 4)) = Choice(ComPort.Register(0, 74 + 2 * k))
                Row("EndStep" & k) = Choice(ComPort.Register(0, 82 + 2 * k))
            Next
            If Code = 1927 Then
                SetValue(Row, "InstHR", ComPort.Register(0, 10))
                SetValue(Row, "InstMIN", ComPort.Register(0, 12))
                SetValue(Row, "InstSEC", ComPort.Register(0, 14))
            Else
                Row("Hours") = ComPort.Register(0, 10)
                Row("Minutes") = ComPort.Register(0, 12)
                Row("Seconds") = ComPort.Register(0, 14)
            End If
            Row("JumpStep") = ComPort.Register(0, 16)
            Row("JumpCount") = ComPort.Register(0, 18)
            ProfileEditor.TempProfile.Rows.Add(Row)
            ProfileEditor.StepLstBx.Items.Add(WELVIMEXTypes(Code))
            If Code = 27 Then Exit For
        Next
    End Sub

    ''' <summary>
    ''' PM profiles sit in 1000-register banks from 4500, one per profile slot, with a
    ''' 100-register block per step; a step type of 50 marks an empty step.
    ''' </summary>
    Public Shared Sub FromPM(ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ProfileEditor As IProfileEditor)
        Dim ProfileNum As Integer = If(ProfileEditor.PMProfCmBx.Visible, ProfileEditor.PMProfCmBx.SelectedIndex, ProfileEditor.ProfileLstBx.SelectedIndex)
        If ProfileNum < 0 Then ProfileNum = 0
        ProfileEditor.ProfileNumberLbl.Text = "Profile Number: " & (ProfileNum + 1).ToString
        ProfileEditor.StepLstBx.Items.Clear()
        For i = 0 To 9
            Dim Base As Integer = 4500 + ProfileNum * 1000 + i * 100 + SetupInfoTemp.RuiOffset
            If Not Read(ComPort, SetupInfoTemp, Base, 56) Then Exit For
            Dim Code As Integer = ComPort.Register(0, 0)
            If Not PMTypes.ContainsKey(Code) Then Exit For
            Dim Row As DataRow = ProfileEditor.TempProfile.NewRow
            Row("ProfileName") = ProfileEditor.ProfileNameTxBx.Text
            Row("StepType") = PMTypes(Code)
            Row("TargetSP1") = ComPort.Float(0, 1)
            Row("Hours") = ComPort.Register(0, 4)
            Row("Minutes") = ComPort.Register(0, 6)
            Row("Seconds") = ComPort.Register(0, 8)
            Row("Rate1") = ComPort.Float(0, 5)
            Row("WaitCond1") = Choice(ComPort.Register(0, 16))
            Row("WaitValue1") = ComPort.Float(0, 10)
            Row("JumpStep") = ComPort.Register(0, 22)
            Row("JumpCount") = ComPort.Register(0, 24)
            Row("EndStep1") = Choice(ComPort.Register(0, 26))
            Row("TargetSP2") = ComPort.Float(0, 27)
            If Read(ComPort, SetupInfoTemp, Base + 110, 8) Then
                Row("Rate2") = ComPort.Float(0, 0)
                Row("WaitCond2") = Choice(ComPort.Register(0, 6))
            End If
            ProfileEditor.TempProfile.Rows.Add(Row)
            ProfileEditor.StepLstBx.Items.Add(PMTypes(Code))
            If Code = 27 Then Exit For
        Next
    End Sub
End Class
