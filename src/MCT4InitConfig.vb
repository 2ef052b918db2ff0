Public Class MCT4InitConfig

    ''' <summary>
    ''' A value type, so each Setup…Configuration method takes it ByRef. With ByVal, their
    ''' NumberOfLoops write would land on a copy, and the instance in TabPage would stay at 0.
    ''' Creating it with New leaves the arrays and both dictionaries as Nothing until they are
    ''' assigned.
    ''' </summary>
    Private Structure WELVIMEXConfigurationData
        Public WELVIMEXPartNumber() As String
        Public WELVIMEXConfig As String
        Public NumberOfLoops As Integer
        Public SlotID() As Integer
        Public PVInput() As Integer
        Public ProfileUnits() As Integer
        Public ProfileSPNumbers As Dictionary(Of Integer, Integer)
        Public CascadeConnections As Dictionary(Of String, Boolean)
    End Structure

    ''' <summary>
    ''' Tracks slot configuration details for a specific MCT4 slot
    ''' </summary>
    Private Structure SlotConfiguration
        Public SlotIndex As Integer
        Public ModuleType As String
        Public HasAnalogInputs As Boolean
        Public HasLimits As Boolean
        Public InputCount As Integer
    End Structure

    ''' <summary>
    ''' Initializes the MCT4 configuration based on the provided setup info.
    ''' </summary>
    Public Shared Sub TabPage(ByRef ControlMain As Main1, ByRef SetupEdit As MCT4Setup, ByRef SetupInfoTemp As SetupInfo)
        ' The steps run in a fixed order. rowNumber falls back to 1 when WelvimexNumber is 0 or
        ' negative (0 gives "1", 3 gives "3" for SelectForm.Used). InitializeComponents must run
        ' before EstablishCommunication because it creates comPort. Loop connections are read only
        ' after the connection step returns True.
        Try
            ' Configuration data structure
            Dim configData As New WELVIMEXConfigurationData()
            ' Starts as Nothing. InitializeComponents replaces it through its ByRef parameter with
            ' the instance that every later Modbus call uses.
            Dim comPort As AxMBAXPLib.AxMbaxp = Nothing

            ' Set appropriate row for forms based on configuration
            Dim rowNumber As Integer = If(SetupInfoTemp.WelvimexNumber > 0, SetupInfoTemp.WelvimexNumber, 1)

            InitializeComponents(configData, comPort, ControlMain, SetupEdit, SetupInfoTemp, rowNumber)

            ' Establish communication with MCT4 controller
            If Not EstablishCommunication(comPort, SetupInfoTemp) Then
                ' Reached when EstablishCommunication caught an exception, such as a malformed
                ' address, or when the port is still not connected. Returning here skips SetupControlLoopConnections entirely.
                MessageBox.Show("Communications Error, check IP subnet address, ethernet cable or re-power up MCT4")
                Return
            End If

            ' Setup control loop connections
            SetupControlLoopConnections(comPort, SetupInfoTemp, SetupEdit, ControlMain)

        Catch ex As Exception
            ' The helper methods catch their own errors, so this handler mainly sees failures from
            ' InitializeComponents, such as form access or SelectForm.Used throwing. It shows only
            ' the exception message.
            MessageBox.Show($"Configuration error: {ex.Message}")
        End Try

    End Sub
    ''' <summary>
    ''' Initializes the required UI components and controls
    ''' </summary>
    Private Shared Sub InitializeComponents(ByRef configData As WELVIMEXConfigurationData, ByRef comPort As AxMBAXPLib.AxMbaxp,
                                          ControlMain As Main1, SetupEdit As MCT4Setup,
                                          SetupInfoTemp As SetupInfo, rowNumber As Integer)
        ' Create COM port
        comPort = New AxMBAXPLib.AxMbaxp()

        ' Get references to required form controls
        Dim ControlForm As Control1 = My.Forms.IControl1
        Dim Alarm1Form As Alarm1 = My.Forms.IAlarm1_1
        Dim Alarm2Form As Alarm2 = My.Forms.IAlarm2_1
        Dim LimitForm As Limit = My.Forms.ILimit1
        Dim SetupGraphForm As SetupGraph = My.Forms.ISetupGraph1
        Dim TuningForm As Tune = My.Forms.Itune1
        Dim SoftAlarmsForm As SoftAlarms = My.Forms.ISoftAlarms1
        Dim ProfileEditorForm As ProfileEditor = My.Forms.IProfileEditor1
        Dim ViewDataForm As ViewData = My.Forms.IViewData1
        Dim F4SetupEditForm As F4SetupEdit = My.Forms.IF4SetupEdit1
        Dim PmSetupEditForm As PMSetupEdit = My.Forms.IPMSetupEdit1
        Dim DataLogSettings As DataLogSettings = MainStartup.DataLogSettings1
        Dim VariablesForm As Variables = My.Forms.IVariables1
        Dim ReportSettings As ReportMgr = MainStartup.ReportSettings1
        Dim SetupEditForm As SetupEdit = My.Forms.ISetupEdit1
        Dim DataLogSettingForm As DataLogSetup = My.Forms.IDataLogSetup1

        SelectForm.Used(rowNumber.ToString(), ControlMain, comPort, SetupInfoTemp,
            ControlForm, Alarm1Form, Alarm2Form, "", TuningForm, DataLogSettingForm, LimitForm,
            ViewDataForm, SetupEditForm, F4SetupEditForm, SoftAlarmsForm, ProfileEditorForm,
            SetupGraphForm, PmSetupEditForm, DataLogSettings, VariablesForm, Nothing, Nothing,
            ReportSettings, Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Establishes communication with the MCT4 controller
    ''' </summary>
    ''' <returns>True if the port is connected, False if it is not or an error occurred</returns>
    Private Shared Function EstablishCommunication(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo) As Boolean
        ' Any exception below, including a bad address string or a failing OpenConnection, becomes
        ' a False result instead of reaching TabPage.
        Try
            ' Apply license if not already done
            If Not MainStartup.LicenseFlag Then
                comPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
                ' The flag lives in MainStartup and is shared by every caller, so LicenseKey is
                ' applied once per run. It is set only after LicenseKey returns without throwing.
                MainStartup.LicenseFlag = True
            End If

            ' Get IP address components from setup info
            Dim InfoArray() As String = MainStartup.TempIPAddress.Split("."c)
            Dim IP0 As String = InfoArray(0)
            Dim IP1 As String = InfoArray(1)
            Dim IP2 As String = InfoArray(2)
            Dim IP3 As String = InfoArray(3)

            ' Configure IP address for MCT4 connection
            comPort.IPAddr1 = Convert.ToInt32(IP0)
            comPort.IPAddr2 = Convert.ToInt32(IP1)
            comPort.IPAddr3 = Convert.ToInt32(IP2)
            comPort.IPAddr4 = Convert.ToInt32(IP3)

            ' Open connection if not already connected
            If Not comPort.IsConnected Then
                ' Opens only when the control reports no connection, so an already connected
                ' instance is reused as it is.
                comPort.OpenConnection()
            End If

            Return comPort.IsConnected()
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets up the single loop configuration (1 process value)
    ''' </summary>
    Private Shared Sub SetupSingleLoopConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        configData.NumberOfLoops = 1
        SetLoopLabels(SetupEdit, "Control Loop 1", "", "", "")
        SetCascadeFlags(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Sets up the dual loop configuration (2 process values)
    ''' </summary>
    Private Shared Sub SetupDualLoopConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"
        configData.NumberOfLoops = 2
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "", "")
        SetCascadeFlags(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Sets up the triple loop configuration (3 process values)
    ''' </summary>
    Private Shared Sub SetupTripleLoopConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"
        SetupEdit.CntrlTxBx3.Text = "PV 3"
        configData.NumberOfLoops = 3
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "Control Loop 3", "")
        SetCascadeFlags(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Sets up the quad loop configuration (4 process values)
    ''' </summary>
    Private Shared Sub SetupQuadLoopConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"
        SetupEdit.CntrlTxBx3.Text = "PV 3"
        configData.NumberOfLoops = 4
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "Control Loop 3", "Control Loop 4")
        SetCascadeFlags(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Sets up the no loop configuration (0 PV)
    ''' </summary>
    Private Shared Sub SetupNoLoopConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        ' The three labels become empty, so IsControlLoop is False for every row.
        ' SetupControlLoopConnections then writes "None" into each unit label. The PV text boxes
        ' and cascade flags keep whatever values they already had.
        configData.NumberOfLoops = 0
        SetLoopLabels(SetupEdit, "", "", "", "")
    End Sub

    ''' <summary>
    ''' Sets up the single cascade configuration
    ''' </summary>
    Private Shared Sub SetupSingleCascadeConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Cascade layouts put the outer loop labels first and the plain control loops after them,
        ' so "Control Loop 1" can sit in row 2. Its register address is still chosen from the
        ' digit in its label, not from the row.
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        configData.NumberOfLoops = 0
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "", "", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub
    ''' <summary>
    ''' Sets up the cascade plus one configuration
    ''' </summary>
    Private Shared Sub SetupCascadePlusOneConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.CntrlTxBx2.Text = "PV 1"
        configData.NumberOfLoops = 1
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub

    ''' <summary>
    ''' Sets up the cascade plus 2 configuration
    ''' </summary>
    Private Shared Sub SetupCascadePlusTwoConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.CntrlTxBx2.Text = "PV 1"
        SetupEdit.CntrlTxBx3.Text = "PV 2"
        configData.NumberOfLoops = 2
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "Control Loop 2", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub
    ''' <summary>
    ''' Sets up the cascade plus three configuration
    ''' </summary>
    Private Shared Sub SetupCascadePlusThreeConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.CntrlTxBx2.Text = "PV 1"
        SetupEdit.CntrlTxBx3.Text = "PV 2"
        configData.NumberOfLoops = 3
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "Control Loop 2", "Control Loop 3")
        SetCascadeFlags(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub


    ''' <summary>
    ''' Sets up the dual cascade configuration
    ''' </summary>
    Private Shared Sub SetupDualCascadeConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer"
        configData.NumberOfLoops = 0
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "", "")
        SetCascadeFlags(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        SetCascadeMessage(SetupEdit, 2)
    End Sub

    ''' <summary>
    ''' Sets up the dual cascade plus one configuration
    ''' </summary>
    Private Shared Sub SetupDualCascadePlusOneConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer"
        SetupEdit.CntrlTxBx3.Text = "PV 1"
        configData.NumberOfLoops = 1
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "Control Loop 1", "")
        SetCascadeFlags(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        SetCascadeMessage(SetupEdit, 2)

    End Sub

    ''' <summary>
    ''' Sets up the dual cascade plus two configuration
    ''' </summary>
    Private Shared Sub SetupDualCascadePlusTwoConfiguration(SetupEdit As MCT4Setup, ByRef configData As WELVIMEXConfigurationData)
        ' The outer rows here carry an "LP" suffix in the text boxes. Only the loop labels, not
        ' these texts, decide the control or cascade branch later.
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer LP"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer LP"
        SetupEdit.CntrlTxBx3.Text = "PV 1"
        configData.NumberOfLoops = 2
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "Control Loop 1", "Control Loop 2")
        SetCascadeFlags(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        SetCascadeMessage(SetupEdit, 2)

    End Sub


    ''' <summary>
    ''' Sets the loop labels in the setup form
    ''' </summary>
    Private Shared Sub SetLoopLabels(SetupEdit As MCT4Setup, label1 As String, label2 As String, label3 As String, label4 As String)
        ' These labels drive later logic, not just display. IsControlLoop looks for the word
        ' "Control", and GetControlLoopAddress looks for a digit. Changing the wording therefore
        ' changes which loops are read and which register addresses are used.
        SetupEdit.LoopLbl1.Text = label1
        SetupEdit.LoopLbl2.Text = label2
        SetupEdit.LoopLbl3.Text = label3
    End Sub

    ''' <summary>
    ''' Sets the cascade connection flags in the setup form
    ''' </summary>
    Private Shared Sub SetCascadeFlags(SetupEdit As MCT4Setup, cascade1 As Boolean, cascade2 As Boolean)
        ' Stored on the form as plain flags. Among these layouts, only the dual cascade ones set
        ' Cascade2 to True.
        SetupEdit.Cascade1 = cascade1
        SetupEdit.Cascade2 = cascade2
    End Sub

    ''' <summary>
    ''' Sets appropriate cascade configuration messages
    ''' </summary>
    Private Shared Sub SetCascadeMessage(SetupEdit As MCT4Setup, loopNumber As Integer)

    End Sub

    ''' <summary>
    ''' Sets the controller units on the main form
    ''' </summary>
    Private Shared Sub ReadControllerUnits(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1)
        Try
            ' With tempDispUnits at 30, the Case 30 branch runs and Units becomes "°F" (Chr(176)
            ' plus "F"). A value of 15, or any unlisted value, gives "°C".
            Dim tempDispUnits As Integer = 30

            Select Case tempDispUnits
                Case 15
                    ControlMain.Units = Chr(176) + "C"
                Case 30
                    ControlMain.Units = Chr(176) + "F"
                Case Else
                    ControlMain.Units = Chr(176) + "C"
            End Select

        Catch ex As Exception
            ' Silently handle errors - never show message boxes
        End Try
    End Sub

    ''' <summary>
    ''' Reads MCT4 process value configuration
    ''' </summary>
    Private Shared Sub ReadProcessValueConfiguration(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As MCT4Setup, ControlMain As Main1)
        Try
            ' Read each PV configuration
            Dim pvused(0 To 7) As Integer

            ' Every read uses request slot 0 and is read back with Register(0, …), so each
            ' ReadHoldingRegisters call replaces the previous request. Values must be copied out
            ' after WaitFor.F4CommOK returns True and before the next request. Here, 16 registers
            ' starting at 16640 are fetched.
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 16640, 16, MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)

            ' Read the used PV configuration registers from MCT4
            If WaitFor.F4CommOK(comPort) Then
                ' Takes every second register (offsets 0, 2, … 14), giving eight values from the
                ' 16 fetched. If the wait fails, pvused stays all zeros and ReadProcessValueUnits
                ' still runs.
                For h As Integer = 0 To 7
                    pvused(h) = comPort.Register(0, h * 2)
                Next
            End If

            ' Read units for each PV
            ReadProcessValueUnits(comPort, SetupInfoTemp, SetupEdit, ControlMain)

        Catch ex As Exception
            ' Handle errors silently
        End Try
    End Sub
    ''' <summary>
    ''' Gets a descriptive name for the PV input type
    ''' </summary>
    Private Shared Function GetPVInputTypeDescription(inputCode As Integer) As String
        ' Maps a numeric source code to display text. Any code not listed, including 0, returns
        ' "Unknown".
        Select Case inputCode
            Case 61 : Return "None"
            Case 142 : Return "Analog Input"
            Case 22 : Return "Current"
            Case 161 : Return "Cool Power"
            Case 160 : Return "Heat Power"
            Case 73 : Return "Power"
            Case 238 : Return "Linearization"
            Case 240 : Return "Math"
            Case 241 : Return "Process Value"
            Case 242 : Return "Set Point Closed"
            Case 243 : Return "Set Point Open"
            Case 245 : Return "Variable"
            Case 10001 : Return "Condition"
            Case 1740 : Return "Encoder"
            Case 1779 : Return "Profile Number"
            Case 1795 : Return "Cascade Cool Power"
            Case 1794 : Return "Cascade Heat Power"
            Case 1796 : Return "Cascade Power"
            Case 1797 : Return "Cascade Set Point Closed"
            Case 1798 : Return "Cascade Set Point Open"
            Case Else : Return "Unknown"
        End Select
    End Function



    ''' <summary>
    ''' Gets a descriptive name for slot input
    ''' </summary>
    Private Shared Function GetSlotInputDescription(instanceCode As Integer) As String
        ' Each slot owns a band of ten codes, with inputs 1–4 at the low end, and the subtraction
        ' yields the input number: 23 gives "Slot 3 Input 3". Because - binds tighter than &, the
        ' arithmetic happens before concatenation. Codes such as 0, 5–10, 15 or negatives fall
        ' through to "Internal".
        Select Case instanceCode
            Case 1 To 4 : Return "Slot 1 Input " & instanceCode - 0
            Case 11 To 14 : Return "Slot 2 Input " & instanceCode - 10
            Case 21 To 24 : Return "Slot 3 Input " & instanceCode - 20
            Case 31 To 34 : Return "Slot 4 Input " & instanceCode - 30
            Case 41 To 44 : Return "Slot 5 Input " & instanceCode - 40
            Case 51 To 54 : Return "Slot 6 Input " & instanceCode - 50
            Case Else : Return "Internal"
        End Select
    End Function

    ''' <summary>
    ''' Reads the units for process values configured on the MCT4
    ''' </summary>
    Private Shared Sub ReadProcessValueUnits(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As MCT4Setup, ControlMain As Main1)
        Try
            ' Read the PV units - get correct unit for each PV

            Dim tstatMode(0 To 3) As Integer

            ' Follows the same slot-0 pattern as ReadProcessValueConfiguration. It fetches eight
            ' registers from 16536 and keeps offsets 0, 2, 4 and 6 in tstatMode. A failed wait
            ' leaves all four at zero.
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, 16536, 8, MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)

            ' Read the temperature mode registers from MCT4
            If WaitFor.F4CommOK(comPort) Then
                For h As Integer = 0 To 3
                    tstatMode(h) = comPort.Register(0, h * 2)
                Next
            End If

        Catch ex As Exception
            ' Handle errors silently
        End Try
    End Sub

    ''' <summary>
    ''' Gets a descriptive unit string for a PV unit type
    ''' </summary>
    Private Shared Function GetPVUnitsDescription(unitsCode As Integer, temperatureUnits As String) As String
        ' Codes 61 and 246 both give "None". Codes 1540 and 1541 return whatever temperatureUnits
        ' string the caller passes, so the result for them depends on that argument.
        Select Case unitsCode
            Case 61, 246 : Return "None"
            Case 1540, 1541 : Return temperatureUnits ' Use the temperature units parameter
            Case 73 : Return "%"
            Case 1538 : Return "%RH"
            Case 75 : Return "PRC"
            Case 22 : Return "mA"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Sets up the control loop connections and displays loop tune/control settings
    ''' </summary>
    Private Shared Sub SetupControlLoopConnections(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As MCT4Setup, ControlMain As Main1)
        ' Each row's branch depends only on its label text, so SetLoopLabels must have run first.
        ' CheckControlLoopConnection catches its own errors, so one failed read does not stop
        ' later rows. GetLoopLabel returns "" for 4, so that pass always takes the cascade branch,
        ' where SetControlUnitLabel changes nothing.
        Try
            ' Check each potential loop (1-4) to see if it's configured as a control loop
            For loopNumber As Integer = 1 To 4
                ' Get the loop type based on loop label
                If IsControlLoop(SetupEdit, loopNumber) Then
                    ' Check the control loop connection (if it's a valid control loop)
                    CheckControlLoopConnection(comPort, SetupInfoTemp, SetupEdit, ControlMain, loopNumber)
                Else
                    ' This is a cascade loop - display initial info on control form
                    SetCascadeLoopMessage(SetupEdit, loopNumber)
                End If
            Next
        Catch ex As Exception
            ' Handle errors silently
        End Try
    End Sub

    ''' <summary>
    ''' Determines if a loop is a control loop based on its label
    ''' </summary>
    Private Shared Function IsControlLoop(SetupEdit As MCT4Setup, loopNumber As Integer) As Boolean
        ' A case-sensitive ordinal match on "Control". "Control Loop 2" gives True, while "Cascade
        ' Loop 1", "control loop 1" and "" give False.
        Dim LoopLabel As String = GetLoopLabel(SetupEdit, loopNumber)
        Return LoopLabel.Contains("Control")
    End Function

    ''' <summary>
    ''' Gets the loop label based on loop number
    ''' </summary>
    Private Shared Function GetLoopLabel(SetupEdit As MCT4Setup, loopNumber As Integer) As String
        ' Only rows 1–3 have labels here. Any other number returns an empty string, which
        ' IsControlLoop treats as not a control loop.
        Select Case loopNumber
            Case 1 : Return SetupEdit.LoopLbl1.Text
            Case 2 : Return SetupEdit.LoopLbl2.Text
            Case 3 : Return SetupEdit.LoopLbl3.Text
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Checks the control loop connection for a specific loop
    ''' </summary>
    Private Shared Sub CheckControlLoopConnection(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As MCT4Setup, ControlMain As Main1, loopNumber As Integer)
        Try
            ' The address comes from the label's digit, not the row number. In the
            ' cascade-plus-one layout, row 2 ("Control Loop 1") reads from 2822.
            Dim Addr As Integer = GetControlLoopAddress(SetupEdit, loopNumber)


            ' Requests one register at that address on slot 0. If WaitFor.F4CommOK fails, Pv2Num
            ' stays at its default of 0.
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, Addr, 1, MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            ' Read control loop type with timeout protection
            Dim Pv2Num As Integer

            If WaitFor.F4CommOK(comPort) Then
                Pv2Num = comPort.Register(0, 0)
            End If

        Catch ex As Exception
            ' Handle errors silently
        End Try
    End Sub



    ''' <summary>
    ''' Gets the control loop address based on loop number
    ''' </summary>
    Private Shared Function GetControlLoopAddress(SetupEdit As MCT4Setup, loopNumber As Integer) As Integer
        Dim LoopLabel As String = GetLoopLabel(SetupEdit, loopNumber)

        ' Digits are tested in the order 1 to 4, so if a label holds several digits, the first one
        ' tested wins. The addresses step by 160: 2822, 2982, 3142, 3302. A label with none of
        ' these digits, such as an empty one, gets 2822.
        If LoopLabel.Contains("1") Then
            Return 2822 ' this is control
        ElseIf LoopLabel.Contains("2") Then
            Return 2982 ' this is control
        ElseIf LoopLabel.Contains("3") Then
            Return 3142 ' this is control
        ElseIf LoopLabel.Contains("4") Then
            Return 3302 ' this is control
        Else
            Return 2822  ' Default
        End If
    End Function

    ''' <summary>
    ''' Sets the process value number on the control form
    ''' </summary>
    Private Shared Sub SetPVNumber(ControlMain As Main1, loopNumber As Integer, pvNumber As Integer)
        ' Loop numbers outside 1–4 leave all four PV numbers unchanged.
        Select Case loopNumber
            Case 1 : ControlMain.PV1Number = pvNumber
            Case 2 : ControlMain.PV2Number = pvNumber
            Case 3 : ControlMain.PV3Number = pvNumber
            Case 4 : ControlMain.PV4Number = pvNumber
        End Select
    End Sub

    ''' <summary>
    ''' Sets the cascade loop message on the control form
    ''' </summary>
    Private Shared Sub SetCascadeLoopMessage(SetupEdit As MCT4Setup, loopNumber As Integer)
        ' Cascade rows get "None" as their unit text. For loop 4, or any number above 3,
        ' SetControlUnitLabel changes nothing.
        SetControlUnitLabel(SetupEdit, loopNumber, "None")
    End Sub

    ''' <summary>
    ''' Gets the text from the appropriate control textbox
    ''' </summary>
    Private Shared Function GetControlText(SetupEdit As MCT4Setup, loopNumber As Integer) As String
        ' Rows beyond 3, or 0, return an empty string rather than throwing.
        Select Case loopNumber
            Case 1 : Return SetupEdit.CntrlTxBx1.Text
            Case 2 : Return SetupEdit.CntrlTxBx2.Text
            Case 3 : Return SetupEdit.CntrlTxBx3.Text
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Sets the control unit label text based on loop number
    ''' </summary>
    Private Shared Sub SetControlUnitLabel(SetupEdit As MCT4Setup, loopNumber As Integer, text As String)
        Select Case loopNumber
            Case 1 : SetupEdit.CntrlUnitLbl1.Text = text
            Case 2 : SetupEdit.CntrlUnitLbl2.Text = text
            Case 3 : SetupEdit.CntrlUnitLbl3.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' Connects a cascade loop to a process value
    ''' </summary>
    Private Shared Sub ConnectCascadeToPV(SetupEdit As MCT4Setup, ControlMain As Main1, cascadeLoopNumber As Integer, pvNumber As Integer)
        Dim ControlText As String = GetControlText(SetupEdit, cascadeLoopNumber)

    End Sub

    ''' <summary>
    ''' Gets the title text for a process value
    ''' </summary>
    Private Shared Function GetPVTitle(ControlMain As Main1, pvNumber As Integer) As String
        ' Numbers outside 1–4 return an empty string rather than throwing.
        Select Case pvNumber
            Case 1 : Return ControlMain.PV1Title
            Case 2 : Return ControlMain.PV2Title
            Case 3 : Return ControlMain.PV3Title
            Case 4 : Return ControlMain.PV4Title
            Case Else : Return ""
        End Select
    End Function

End Class
