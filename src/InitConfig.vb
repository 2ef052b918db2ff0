''' <summary>
''' Shared helper class with no instance state. TabPage runs a fixed sequence of Modbus reads and
''' writes the results into controls on the Setup form and properties on Main1. Later steps read
''' back text that earlier steps wrote into those controls, so the form itself carries the state
''' between steps.
''' </summary>
Public Class InitConfig
    ' Use a structure to group related data
    Private Structure WELVIMEXConfigurationData
        ''' <summary>
        ''' One character per register of the part-number read, in register order, so index 0 holds
        ''' the first character and index 14 the last.
        ''' </summary>
        Public WELVIMEXPartNumber() As String
        ''' <summary>
        ''' Single character taken from index 11 of the part number; SetupLoopConfiguration matches
        ''' it against "1" through "9" and "A" through "C" to pick a loop layout.
        ''' </summary>
        Public WELVIMEXConfig As String
        ''' <summary>
        ''' Set by each layout method, for example 1 for layout "1", 0 for layout "6", 1 for layout
        ''' "7" and 2 for layout "A".
        ''' </summary>
        Public NumberOfLoops As Integer
        Public SlotID() As Integer
        Public PVInput() As Integer
        Public ProfileUnits() As Integer
        Public ProfileSPNumbers As Dictionary(Of Integer, Integer)
        Public CascadeConnections As Dictionary(Of String, Boolean)
    End Structure

    ' Add a structure for slot configuration data
    Private Structure SlotConfiguration
        Public SlotIndex As Integer
        Public ModuleType As String
        Public HasAnalogInputs As Boolean
        Public HasLimits As Boolean
        Public InputCount As Integer
    End Structure

    ''' <summary>
    ''' Entry point that fills the setup screen. The step order matters. Loop labels must exist
    ''' before SetupControlLoopConnections reads them to choose register addresses.
    ''' ReadControllerUnits must come before the PV and slot unit reads, which copy
    ''' ControlMain.Units into temperature entries. PV source labels must be written before
    ''' ReadAnalogInputSlots matches slot inputs against them. Control loops must take their PV
    ''' titles before the cascade step looks for a PV with an empty title.
    ''' </summary>
    Public Shared Sub TabPage(ByRef ControlMain As Main1, ByRef SetupEdit As Setup, ByRef SetupInfoTemp As SetupInfo)
        Try
            Dim configData As New WELVIMEXConfigurationData()
            Dim comPort As AxMBAXPLib.AxMbaxp = Nothing
            ' A missing or non-positive controller number falls back to row 1. For example, an
            ' WelvimexNumber of 0 gives "1" and 3 gives "3". The value is passed to SelectForm.Used as
            ' text.
            Dim rowNumber As Integer = If(SetupInfoTemp.WelvimexNumber > 0, SetupInfoTemp.WelvimexNumber, 1)

            ' Initialize all form components
            InitializeComponents(configData, comPort, ControlMain, SetupEdit, SetupInfoTemp, rowNumber)

            ' Establish communications
            If Not EstablishCommunication(comPort, SetupInfoTemp) Then
                ' No register has been read at this point. The form keeps whatever state it had
                ' before, apart from anything InitializeComponents changed.
                MessageBox.Show("Communications Error, check IP subnet address, ethernet cable or re-power up WELVIMEX")
                Exit Sub
            End If

            ' Read WELVIMEX Configuration
            If Not ReadWELVIMEXConfiguration(comPort, SetupInfoTemp, SetupEdit, configData) Then
                ' ReadWELVIMEXConfiguration has already returned False on a failed wait or an
                ' exception. A message is shown here, and the layout, slot and unit controls are
                ' left as they were.
                MessageBox.Show("Communications Error, unable to read WELVIMEX configuration")
                Exit Sub
            End If

            ' Setup Loop Configuration
            SetupLoopConfiguration(SetupEdit, configData)

            ' Setup Slot Controls (reset visibility, etc.)
            ResetAllSlotControls(SetupEdit)

            ' Read Controller Units
            ReadControllerUnits(comPort, SetupInfoTemp, ControlMain)

            ' Read Process Value Configuration
            ReadProcessValueConfiguration(comPort, SetupInfoTemp, SetupEdit, ControlMain)

            ' Read Analog Input Slots
            ReadAnalogInputSlots(comPort, SetupInfoTemp, SetupEdit, ControlMain)

            ' Setup Control Loop Connections
            SetupControlLoopConnections(comPort, SetupInfoTemp, SetupEdit, ControlMain)

            ' Setup Cascade Loop Connections
            SetupCascadeLoopConnections(SetupEdit, ControlMain)

            ' Final setup tasks
            FinalizeConfiguration(ControlMain, SetupEdit)

        Catch ex As Exception
            ' Only exceptions that escape the steps reach this handler. The layout methods,
            ' ResetAllSlotControls and InitializeComponents have no handler of their own, while
            ' every register-reading step swallows its own exceptions.
            MessageBox.Show($"Configuration error: {ex.Message}")
        End Try
    End Sub

    Private Shared Sub InitializeComponents(ByRef configData As WELVIMEXConfigurationData, ByRef comPort As AxMBAXPLib.AxMbaxp, ByRef ControlMain As Main1, SetupEdit As Setup, SetupInfoTemp As SetupInfo, rowNumber As Integer)
        ' Initialize the com port
        comPort = New AxMBAXPLib.AxMbaxp()

        ' Initialize other components
        Dim IControl1 As Control1 = My.Forms.IControl1
        Dim IAlarm1_1 As Alarm1 = My.Forms.IAlarm1_1
        Dim IAlarm2_1 As Alarm2 = My.Forms.IAlarm2_1
        Dim ILimit1 As Limit = My.Forms.ILimit1
        Dim ISetupGraph1 As SetupGraph = My.Forms.ISetupGraph1
        Dim Itune1 As Tune = My.Forms.Itune1
        Dim ISoftAlarms1 As SoftAlarms = My.Forms.ISoftAlarms1
        Dim IProfileEditor1 As ProfileEditor = My.Forms.IProfileEditor1
        Dim IViewData1 As ViewData = My.Forms.IViewData1
        Dim IF4SetupEdit1 As F4SetupEdit = My.Forms.IF4SetupEdit1
        Dim IPMSetupEdit1 As PMSetupEdit = My.Forms.IPMSetupEdit1
        Dim IDataLogSettings1 As DataLogSettings = MainStartup.DataLogSettings1
        Dim IVariables1 As Variables = My.Forms.IVariables1
        Dim IReportSettings1 As ReportMgr = MainStartup.ReportSettings1
        Dim ISetupEdit1 As SetupEdit = My.Forms.ISetupEdit1
        Dim IDataLogSetup1 As DataLogSetup = My.Forms.IDataLogSetup1

        ' Call the existing method to handle the configuration
        SelectForm.Used(rowNumber.ToString(), ControlMain, comPort, SetupInfoTemp, IControl1, IAlarm1_1, IAlarm2_1, "", Itune1, IDataLogSetup1, ILimit1, IViewData1, ISetupEdit1, IF4SetupEdit1, ISoftAlarms1, IProfileEditor1, ISetupGraph1, IPMSetupEdit1, IDataLogSettings1, IVariables1, Nothing, Nothing, IReportSettings1, Nothing, Nothing)
    End Sub
    ''' <summary>
    ''' Returns True only when the port reports IsConnected after an optional open attempt. The
    ''' caller treats False as a communications failure and stops before any register reads.
    ''' </summary>
    Private Shared Function EstablishCommunication(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo) As Boolean
        Try
            ' Set license key if not already set
            If My.Forms.MainStartup.LicenseFlag = False Then
                ' The license key is applied at most once per application run.
                ' MainStartup.LicenseFlag is shared, and it is set only after LicenseKey returns
                ' without throwing, so a throw here leaves the flag False and the next call tries
                ' again.
                comPort.LicenseKey("YOUR-MBAXP-LICENSE-KEY")
                My.Forms.MainStartup.LicenseFlag = True
            End If

            ' Open connection if not already connected
            If comPort.IsConnected = False Then
                ' A connection that already reports IsConnected is reused without reopening.
                comPort.OpenConnection()
            End If

            ' The result of OpenConnection is not inspected; IsConnected alone decides success.
            If comPort.IsConnected = False Then
                Return False
            End If

            Return True
        Catch e As Exception
            ' Any exception from licensing or opening is reported as a plain failure, and the
            ' caller then shows the communications message.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the 15-register part number, shows it on the form and extracts the layout character.
    ''' It also allocates the collections in configData. Returns False if the wait for the reply
    ''' fails or anything throws, and TabPage then shows a message and stops.
    ''' </summary>
    Private Shared Function ReadWELVIMEXConfiguration(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData) As Boolean
        Try
            'Initialize the configuration data
            configData.WELVIMEXPartNumber = New String(14) {}
            configData.SlotID = New Integer(5) {}
            configData.PVInput = New Integer(7) {}
            configData.ProfileUnits = New Integer(3) {}
            configData.ProfileSPNumbers = New Dictionary(Of Integer, Integer)()
            configData.CascadeConnections = New Dictionary(Of String, Boolean)()

            'Read WELVIMEX part number and configuration
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H10, 15, My.Forms.MainStartup.UpdateRate0)
            ' UpdateOnce(0) triggers a single poll of the request queued in slot 0.
            comPort.UpdateOnce(0)
            ' If the wait fails, the part number, layout and every later step are skipped.
            If Not WaitFor.F4CommOK(comPort) Then
                Return False
            End If

            'Read WELVIMEX Partnumber
            For RegisterNumber As Integer = 0 To 14
                ' Chr turns each register value into one character. For example, a register
                ' holding 65 contributes "A".
                configData.WELVIMEXPartNumber(RegisterNumber) = Chr(comPort.Register(0, RegisterNumber))
            Next
            ' Joining the 15 one-character strings with no separator rebuilds the part number for
            ' display.
            SetupEdit.WELVIMEXPartNumLbl.Text = String.Join("", configData.WELVIMEXPartNumber)

            'Get WELVIMEX Configuration number
            configData.WELVIMEXConfig = configData.WELVIMEXPartNumber(11)
            ' Stored on both the form and SetupInfoTemp so that code holding either object sees
            ' the same layout character.
            SetupEdit.WELVIMEXConfig = configData.WELVIMEXConfig
            SetupInfoTemp.WELVIMEXConfig = configData.WELVIMEXConfig

            Return True
        Catch e As Exception
            Return False
        End Try
    End Function

    Private Shared Sub SetupLoopConfiguration(SetupEdit As Setup, configData As WELVIMEXConfigurationData)
        ' A character outside the listed cases runs no layout method. The loop rows then keep
        ' their earlier visibility and labels, and SetupControlLoopConnections works from those
        ' leftover labels.
        Select Case configData.WELVIMEXConfig
            Case "1" : SetupSingleLoopConfiguration(SetupEdit, configData)
            Case "2" : SetupDualLoopConfiguration(SetupEdit, configData)
            Case "3" : SetupTripleLoopConfiguration(SetupEdit, configData)
            Case "4" : SetupQuadLoopConfiguration(SetupEdit, configData)
            Case "5" : SetupNoLoopConfiguration(SetupEdit, configData)
            Case "6" : SetupSingleCascadeConfiguration(SetupEdit, configData)
            Case "7" : SetupCascadePlusOneConfiguration(SetupEdit, configData)
            Case "8" : SetupCascadePlusTwoConfiguration(SetupEdit, configData)
            Case "9" : SetupCascadePlusThreeConfiguration(SetupEdit, configData)
            Case "A" : SetupDualCascadeConfiguration(SetupEdit, configData)
            Case "B" : SetupDualCascadePlusOneConfiguration(SetupEdit, configData)
            Case "C" : SetupDualCascadePlusTwoConfiguration(SetupEdit, configData)
        End Select
    End Sub

    ''' <summary>
    ''' Layout "1" shows only row 1 as "Control Loop 1" and hides the three other rows and both
    ''' inner cascade text boxes.
    ''' </summary>
    Private Shared Sub SetupSingleLoopConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1"

        ' Setup visibility of controls
        configData.NumberOfLoops = 1
        ' Each call shows or hides the six controls of one loop row; rows 2 to 4 are hidden here.
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Control Loop 1", "", "", "")
        ' Both cascade flags are cleared because no cascade loop exists in this layout.
        SetCascadeFlags(SetupEdit, False, False)
        SetInnerControlsVisibility(SetupEdit, False, False)
        ' This layout and layout "6" are the only ones that hide the second profile label and the
        ' PV2 units box; the other layouts leave those two controls as they were.
        SetProfileLabelVisibility(SetupEdit, False)
    End Sub

    ''' <summary>
    ''' Layout "2" shows rows 1 and 2 as control loops 1 and 2 with PV 1 and PV 2.
    ''' </summary>
    Private Shared Sub SetupDualLoopConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"

        ' Setup visibility of controls
        configData.NumberOfLoops = 2
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "", "")
        SetCascadeFlags(SetupEdit, False, False)
        SetInnerControlsVisibility(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Layout "3" shows rows 1 to 3 as control loops 1 to 3.
    ''' </summary>
    Private Shared Sub SetupTripleLoopConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"
        SetupEdit.CntrlTxBx3.Text = "PV 3"

        ' Setup visibility of controls
        configData.NumberOfLoops = 3
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "Control Loop 3", "")
        SetCascadeFlags(SetupEdit, False, False)
        SetInnerControlsVisibility(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Layout "4" shows all four rows as control loops 1 to 4.
    ''' </summary>
    Private Shared Sub SetupQuadLoopConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1"
        SetupEdit.CntrlTxBx2.Text = "PV 2"
        SetupEdit.CntrlTxBx3.Text = "PV 3"
        SetupEdit.CntrlTxBx4.Text = "PV 4"

        ' Setup visibility of controls
        configData.NumberOfLoops = 4
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)

        ' Setup loop labels
        SetLoopLabels(SetupEdit, "Control Loop 1", "Control Loop 2", "Control Loop 3", "Control Loop 4")
        SetCascadeFlags(SetupEdit, False, False)
        SetInnerControlsVisibility(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Layout "5" hides every loop row and blanks every loop label. IsControlLoop therefore returns
    ''' False for all four rows, and each row gets the cascade message later.
    ''' </summary>
    Private Shared Sub SetupNoLoopConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Setup visibility of controls for no loops
        configData.NumberOfLoops = 0
        SetControlVisibility(SetupEdit, 1, False)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Reset loop labels
        SetLoopLabels(SetupEdit, "", "", "", "")
        SetInnerControlsVisibility(SetupEdit, False, False)
    End Sub

    ''' <summary>
    ''' Layout "6" has one cascade loop in row 1, showing outer and inner PV text boxes. The
    ''' "Cascade" label on row 1 is what SetupCascadeLoopConnections looks for later.
    ''' </summary>
    Private Shared Sub SetupSingleCascadeConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"

        ' Setup visibility of controls
        configData.NumberOfLoops = 0
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, False)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "", "", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetInnerControlsVisibility(SetupEdit, True, False)
        ' Writes the cascade message and "NO" on button 1. SetupControlLoopConnections clears
        ' every SP label and rewrites row 1's label later, so only the button text survives from
        ' this call.
        SetCascadeMessage(SetupEdit, 1)
        SetProfileLabelVisibility(SetupEdit, False)
    End Sub

    ''' <summary>
    ''' Layout "7" places the cascade loop in row 1 and control loop 1 in row 2. Control loop
    ''' numbering restarts at 1 after the cascade row, so row 2's label contains "1", and
    ''' GetControlLoopAddress picks its address from that digit rather than from the row number.
    ''' </summary>
    Private Shared Sub SetupCascadePlusOneConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"
        SetupEdit.CntrlTxBx2.Text = "PV 1"

        ' Setup visibility of controls
        configData.NumberOfLoops = 1
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetInnerControlsVisibility(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub

    ''' <summary>
    ''' Layout "8" is one cascade loop in row 1, followed by control loops 1 and 2 in rows 2 and 3.
    ''' </summary>
    Private Shared Sub SetupCascadePlusTwoConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"
        SetupEdit.CntrlTxBx2.Text = "PV 1"
        SetupEdit.CntrlTxBx3.Text = "PV 2"

        ' Setup visibility of controls
        configData.NumberOfLoops = 2
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "Control Loop 2", "")
        SetCascadeFlags(SetupEdit, True, False)
        SetInnerControlsVisibility(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub

    ''' <summary>
    ''' Layout "9" is one cascade loop in row 1, followed by control loops 1 to 3 in rows 2 to 4.
    ''' </summary>
    Private Shared Sub SetupCascadePlusThreeConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"
        SetupEdit.CntrlTxBx2.Text = "PV 1"
        SetupEdit.CntrlTxBx3.Text = "PV 2"
        SetupEdit.CntrlTxBx4.Text = "PV 3"

        ' Setup visibility of controls
        configData.NumberOfLoops = 3
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Control Loop 1", "Control Loop 2", "Control Loop 3")
        SetCascadeFlags(SetupEdit, True, False)
        SetInnerControlsVisibility(SetupEdit, True, False)
        SetCascadeMessage(SetupEdit, 1)
    End Sub

    ''' <summary>
    ''' Layout "A" places cascade loops in rows 1 and 2, so both inner text boxes and both cascade
    ''' flags are turned on.
    ''' </summary>
    Private Shared Sub SetupDualCascadeConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer"
        SetupEdit.InnerTxBx2.Text = "PV 2 Inner"

        ' Setup visibility of controls
        configData.NumberOfLoops = 2
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, False)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "", "")
        SetCascadeFlags(SetupEdit, True, True)
        SetInnerControlsVisibility(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        ' Row 2 gets the same "not connected" text and "NO" button as row 1.
        SetCascadeMessage(SetupEdit, 2)
    End Sub

    ''' <summary>
    ''' Layout "B" is two cascade loops in rows 1 and 2, plus control loop 1 in row 3.
    ''' </summary>
    Private Shared Sub SetupDualCascadePlusOneConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer"
        SetupEdit.InnerTxBx2.Text = "PV 2 Inner"
        ' Row 3's PV text is "PV 1" because control loop numbering restarts after the cascade
        ' rows.
        SetupEdit.CntrlTxBx3.Text = "PV 1"

        ' Setup visibility of controls
        configData.NumberOfLoops = 1
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, False)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "Control Loop 1", "")
        SetCascadeFlags(SetupEdit, True, True)
        SetInnerControlsVisibility(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        SetCascadeMessage(SetupEdit, 2)
    End Sub

    ''' <summary>
    ''' Layout "C" is two cascade loops in rows 1 and 2, plus control loops 1 and 2 in rows 3 and 4.
    ''' Only this layout adds the "LP" suffix to the cascade PV texts.
    ''' </summary>
    Private Shared Sub SetupDualCascadePlusTwoConfiguration(SetupEdit As Setup, ByRef configData As WELVIMEXConfigurationData)
        ' Set process value labels
        SetupEdit.CntrlTxBx1.Text = "PV 1 Outer LP"
        SetupEdit.InnerTxBx1.Text = "PV 1 Inner LP"
        SetupEdit.CntrlTxBx2.Text = "PV 2 Outer LP"
        SetupEdit.InnerTxBx2.Text = "PV 2 Inner LP"
        SetupEdit.CntrlTxBx3.Text = "PV 1"
        ' Row 4's text becomes the PV title if that loop is found connected to a profile setpoint.
        SetupEdit.CntrlTxBx4.Text = "PV 2"

        ' Setup visibility of controls
        configData.NumberOfLoops = 2
        SetControlVisibility(SetupEdit, 1, True)
        SetControlVisibility(SetupEdit, 2, True)
        SetControlVisibility(SetupEdit, 3, True)
        SetControlVisibility(SetupEdit, 4, True)

        ' Setup loop labels and cascade flags
        SetLoopLabels(SetupEdit, "Cascade Loop 1", "Cascade Loop 2", "Control Loop 1", "Control Loop 2")
        SetCascadeFlags(SetupEdit, True, True)
        SetInnerControlsVisibility(SetupEdit, True, True)
        SetCascadeMessage(SetupEdit, 1)
        SetCascadeMessage(SetupEdit, 2)
    End Sub

    'Helper methods
    Private Shared Sub SetControlVisibility(SetupEdit As Setup, loopNumber As Integer, visible As Boolean)
        ' A loop number outside 1 to 4 matches no case and changes nothing.
        Select Case loopNumber
            Case 1
                SetupEdit.CntrlTxBx1.Visible = visible
                SetupEdit.LPBtn1.Visible = visible
                SetupEdit.LoopLbl1.Visible = visible
                SetupEdit.SPLbl1.Visible = visible
                SetupEdit.LP1CkBx.Visible = visible
                SetupEdit.CntrlUnitLbl1.Visible = visible
            Case 2
                SetupEdit.CntrlTxBx2.Visible = visible
                SetupEdit.LPBtn2.Visible = visible
                SetupEdit.LoopLbl2.Visible = visible
                SetupEdit.SPLbl2.Visible = visible
                SetupEdit.LP2CkBx.Visible = visible
                SetupEdit.CntrlUnitLbl2.Visible = visible
            Case 3
                SetupEdit.CntrlTxBx3.Visible = visible
                SetupEdit.LPBtn3.Visible = visible
                SetupEdit.LoopLbl3.Visible = visible
                SetupEdit.SPLbl3.Visible = visible
                SetupEdit.LP3CkBx.Visible = visible
                SetupEdit.CntrlUnitLbl3.Visible = visible
            Case 4
                SetupEdit.CntrlTxBx4.Visible = visible
                SetupEdit.LPBtn4.Visible = visible
                SetupEdit.LoopLbl4.Visible = visible
                SetupEdit.SPLbl4.Visible = visible
                SetupEdit.LP4CkBx.Visible = visible
                SetupEdit.CntrlUnitLbl4.Visible = visible
        End Select
    End Sub

    ''' <summary>
    ''' All four labels are always overwritten. An empty string marks an unused row, and
    ''' IsControlLoop and SetupCascadeLoopConnections rely on these texts later.
    ''' </summary>
    Private Shared Sub SetLoopLabels(SetupEdit As Setup, label1 As String, label2 As String, label3 As String, label4 As String)
        SetupEdit.LoopLbl1.Text = label1
        SetupEdit.LoopLbl2.Text = label2
        SetupEdit.LoopLbl3.Text = label3
        SetupEdit.LoopLbl4.Text = label4
    End Sub

    ''' <summary>
    ''' Writes the two cascade flags kept on the Setup form; this class only writes them and never
    ''' reads them.
    ''' </summary>
    Private Shared Sub SetCascadeFlags(SetupEdit As Setup, cascade1 As Boolean, cascade2 As Boolean)
        SetupEdit.Cascade1 = cascade1
        SetupEdit.Cascade2 = cascade2
    End Sub

    ''' <summary>
    ''' Only two inner text boxes exist, so only rows 1 and 2 can show a cascade inner PV.
    ''' </summary>
    Private Shared Sub SetInnerControlsVisibility(SetupEdit As Setup, inner1Visible As Boolean, inner2Visible As Boolean)
        SetupEdit.InnerTxBx1.Visible = inner1Visible
        SetupEdit.InnerTxBx2.Visible = inner2Visible
    End Sub

    ''' <summary>
    ''' Handles only rows 1 and 2, the only rows that hold cascade loops in these layouts; any other
    ''' number changes nothing.
    ''' </summary>
    Private Shared Sub SetCascadeMessage(SetupEdit As Setup, loopNumber As Integer)
        Dim message As String = "Cascade Loop is not connected" & vbNewLine & "to SP1 or SP2 of Profile Block"
        Select Case loopNumber
            Case 1
                SetupEdit.SPLbl1.Text = message
                SetupEdit.LPBtn1.Text = "NO"
            Case 2
                SetupEdit.SPLbl2.Text = message
                SetupEdit.LPBtn2.Text = "NO"
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the second profile label together with the PV2 units text box.
    ''' </summary>
    Private Shared Sub SetProfileLabelVisibility(SetupEdit As Setup, visible As Boolean)
        SetupEdit.ProfileLbl2.Visible = visible
        SetupEdit.PV2UnitsTxBx.Visible = visible
    End Sub

    'Slot & Module Configuration
    Private Shared Sub ResetAllSlotControls(SetupEdit As Setup)
        ' Hides and unchecks all 24 slot/input control sets, 6 slots by 4 inputs, so only the
        ' inputs that ReadAnalogInputSlots finds on installed modules reappear.
        For slot As Integer = 1 To 6
            For input As Integer = 1 To 4
                SetSlotControlVisibility(SetupEdit, slot, input, False, False, False)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Checked is set to the same value as Visible, so showing an input's checkbox also ticks it,
    ''' and hiding it also clears the tick. Slot numbers outside 1 to 6 and input numbers outside 1
    ''' to 4 change nothing.
    ''' </summary>
    Private Shared Sub SetSlotControlVisibility(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer, checkBoxVisible As Boolean, textBoxVisible As Boolean, unitsVisible As Boolean)
        ' Slots 1-2 have direct controls
        If slotNumber = 1 Then
            ' Slot 1 controls are named SlotCkBx1n, SlotTxBx1n and Units1n, where n is the input
            ' number.
            Select Case inputNumber
                Case 1
                    SetupEdit.SlotCkBx11.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx11.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx11.Visible = textBoxVisible
                    SetupEdit.Units11.Visible = unitsVisible
                Case 2
                    SetupEdit.SlotCkBx12.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx12.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx12.Visible = textBoxVisible
                    SetupEdit.Units12.Visible = unitsVisible
                Case 3
                    SetupEdit.SlotCkBx13.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx13.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx13.Visible = textBoxVisible
                    SetupEdit.Units13.Visible = unitsVisible
                Case 4
                    SetupEdit.SlotCkBx14.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx14.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx14.Visible = textBoxVisible
                    SetupEdit.Units14.Visible = unitsVisible
            End Select
        ElseIf slotNumber = 2 Then
            ' Slot 2 follows the same naming with a leading 2.
            Select Case inputNumber
                Case 1
                    SetupEdit.SlotCkBx21.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx21.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx21.Visible = textBoxVisible
                    SetupEdit.Units21.Visible = unitsVisible
                Case 2
                    SetupEdit.SlotCkBx22.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx22.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx22.Visible = textBoxVisible
                    SetupEdit.Units22.Visible = unitsVisible
                Case 3
                    SetupEdit.SlotCkBx23.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx23.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx23.Visible = textBoxVisible
                    SetupEdit.Units23.Visible = unitsVisible
                Case 4
                    SetupEdit.SlotCkBx24.Checked = checkBoxVisible
                    SetupEdit.SlotCkBx24.Visible = checkBoxVisible
                    SetupEdit.SlotTxBx24.Visible = textBoxVisible
                    SetupEdit.Units24.Visible = unitsVisible
            End Select
        ElseIf slotNumber >= 3 AndAlso slotNumber <= 6 Then
            ' Slots 3-6 use a different approach
            SetSlotControlsForSlot(SetupEdit, slotNumber, inputNumber, checkBoxVisible, textBoxVisible, unitsVisible)
        End If
    End Sub

    ''' <summary>
    ''' Handles slots 3 to 6 with the same checked-follows-visible rule. For example, slot 5 input 2
    ''' maps to SlotCkBx52, SlotTxBx52 and Units52.
    ''' </summary>
    Private Shared Sub SetSlotControlsForSlot(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer, checkBoxVisible As Boolean, textBoxVisible As Boolean, unitsVisible As Boolean)
        Select Case slotNumber
            Case 3
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotCkBx31.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx31.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx31.Visible = textBoxVisible
                        SetupEdit.Units31.Visible = unitsVisible
                    Case 2
                        SetupEdit.SlotCkBx32.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx32.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx32.Visible = textBoxVisible
                        SetupEdit.Units32.Visible = unitsVisible
                    Case 3
                        SetupEdit.SlotCkBx33.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx33.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx33.Visible = textBoxVisible
                        SetupEdit.Units33.Visible = unitsVisible
                    Case 4
                        SetupEdit.SlotCkBx34.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx34.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx34.Visible = textBoxVisible
                        SetupEdit.Units34.Visible = unitsVisible
                End Select
            Case 4
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotCkBx41.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx41.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx41.Visible = textBoxVisible
                        SetupEdit.Units41.Visible = unitsVisible
                    Case 2
                        SetupEdit.SlotCkBx42.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx42.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx42.Visible = textBoxVisible
                        SetupEdit.Units42.Visible = unitsVisible
                    Case 3
                        SetupEdit.SlotCkBx43.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx43.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx43.Visible = textBoxVisible
                        SetupEdit.Units43.Visible = unitsVisible
                    Case 4
                        SetupEdit.SlotCkBx44.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx44.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx44.Visible = textBoxVisible
                        SetupEdit.Units44.Visible = unitsVisible
                End Select
            Case 5
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotCkBx51.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx51.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx51.Visible = textBoxVisible
                        SetupEdit.Units51.Visible = unitsVisible
                    Case 2
                        SetupEdit.SlotCkBx52.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx52.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx52.Visible = textBoxVisible
                        SetupEdit.Units52.Visible = unitsVisible
                    Case 3
                        SetupEdit.SlotCkBx53.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx53.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx53.Visible = textBoxVisible
                        SetupEdit.Units53.Visible = unitsVisible
                    Case 4
                        SetupEdit.SlotCkBx54.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx54.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx54.Visible = textBoxVisible
                        SetupEdit.Units54.Visible = unitsVisible
                End Select
            Case 6
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotCkBx61.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx61.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx61.Visible = textBoxVisible
                        SetupEdit.Units61.Visible = unitsVisible
                    Case 2
                        SetupEdit.SlotCkBx62.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx62.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx62.Visible = textBoxVisible
                        SetupEdit.Units62.Visible = unitsVisible
                    Case 3
                        SetupEdit.SlotCkBx63.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx63.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx63.Visible = textBoxVisible
                        SetupEdit.Units63.Visible = unitsVisible
                    Case 4
                        SetupEdit.SlotCkBx64.Checked = checkBoxVisible
                        SetupEdit.SlotCkBx64.Visible = checkBoxVisible
                        SetupEdit.SlotTxBx64.Visible = textBoxVisible
                        SetupEdit.Units64.Visible = unitsVisible
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Reads one register at &amp;H530 and sets the temperature unit text used by every later units
    ''' lookup. 15 maps to °C, 30 maps to °F, and any other value falls back to °C. A failed wait or
    ''' an exception leaves ControlMain.Units unchanged.
    ''' </summary>
    Private Shared Sub ReadControllerUnits(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1)
        Try
            'Find out if Temperature Units are degrees F or C
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H530, 1, My.Forms.MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            If WaitFor.F4CommOK(comPort) Then
                Select Case comPort.Register(0, 0)
                    Case 15
                        ' Chr(176) is the degree sign in the default Windows code page, so the
                        ' text becomes "°C".
                        ControlMain.Units = Chr(176) & "C"
                    Case 30
                        ControlMain.Units = Chr(176) & "F"
                    Case Else
                        ControlMain.Units = Chr(176) & "C"
                End Select
            End If

        Catch EX As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reads 16 registers starting at &amp;H4100 and keeps every second one, at offsets 0, 2, ...
    ''' 14, giving 8 values. Values 0 to 3 are the input types of PV 1 to 4, and values 4 to 7 are
    ''' the matching source instance codes. The PV units read runs even when this read fails.
    ''' </summary>
    Private Shared Sub ReadProcessValueConfiguration(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1)
        Try
            ' Read Process Value Input Connections
            Dim pvInput As Integer() = New Integer(7) {}
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H4100, 16, My.Forms.MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            If WaitFor.F4CommOK(comPort) Then
                For i As Integer = 0 To 7
                    ' Only the even offsets are used. For example, i = 3 reads Register(0, 6), and
                    ' i = 7 reads Register(0, 14), the last of the 16.
                    pvInput(i) = comPort.Register(0, i * 2)
                Next

                ' Process each PV input
                SetPVInputTypes(SetupEdit, pvInput)
                ' Must run after the input types are known, because a source slot is looked up
                ' only for PVs whose type is Analog Input.
                SetPVSourceLocations(SetupEdit, pvInput)
            End If

            ' Read Process Value Engineering Units
            ReadProcessValueUnits(comPort, SetupInfoTemp, SetupEdit, ControlMain)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills the four PV input labels. CanConnectCascadeToPV later compares this text with "None",
    ''' so the exact wording returned by GetPVInputTypeDescription matters.
    ''' </summary>
    Private Shared Sub SetPVInputTypes(SetupEdit As Setup, pvInput As Integer())
        For index As Integer = 0 To 3
            Dim inputDescription = GetPVInputTypeDescription(pvInput(index))

            Select Case index
                Case 0 : SetupEdit.PVInputLbl1.Text = inputDescription
                Case 1 : SetupEdit.PVInputLbl2.Text = inputDescription
                Case 2 : SetupEdit.PVInputLbl3.Text = inputDescription
                Case 3 : SetupEdit.PVInputLbl4.Text = inputDescription
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Maps a PV input type code to display text. For example, &amp;H8E becomes "Analog Input" and
    ''' &amp;H3D becomes "None"; any code not listed becomes "Unknown".
    ''' </summary>
    Private Shared Function GetPVInputTypeDescription(inputCode As Integer) As String
        Select Case inputCode
            Case &H3D : Return "None"
            Case &H8E : Return "Analog Input"
            Case &H16 : Return "Current"
            Case &HA1 : Return "Cool Power"
            Case &HA0 : Return "Heat Power"
            Case &H49 : Return "Power"
            Case &HEE : Return "Linearization"
            Case &HF0 : Return "Math"
            Case &HF1 : Return "Process Value"
            Case &HF2 : Return "Set Point Closed"
            Case &HF3 : Return "Set Point Open"
            Case &HF5 : Return "Variable"
            Case &H2711 : Return "Condition"
            Case &H6CC : Return "Encoder"
            Case &H6F3 : Return "Profile Number"
            Case &H703 : Return "Cascade Cool Power"
            Case &H702 : Return "Cascade Heat Power"
            Case &H704 : Return "Cascade Power"
            Case &H705 : Return "Cascade Set Point Closed"
            Case &H706 : Return "Cascade Set Point Open"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Fills the four PV source labels. HighlightUsedInputs later compares these labels with "Slot
    ''' n Input k", so the wording must stay in step with GetSlotInputDescription.
    ''' </summary>
    Private Shared Sub SetPVSourceLocations(SetupEdit As Setup, pvInput As Integer())
        For index As Integer = 0 To 3
            Dim sourceDescription As String

            ' For PV index i, the instance code is at i + 4. For example, pvInput(0) = &H8E with
            ' pvInput(4) = &H16 gives "Slot 3 Input 2", and any other type gives "Internal"
            ' without a lookup.
            If pvInput(index) = &H8E Then
                sourceDescription = GetSlotInputDescription(pvInput(index + 4))
            Else
                sourceDescription = "Internal"
            End If

            Select Case index
                Case 0 : SetupEdit.PVSourceLbl1.Text = sourceDescription
                Case 1 : SetupEdit.PVSourceLbl2.Text = sourceDescription
                Case 2 : SetupEdit.PVSourceLbl3.Text = sourceDescription
                Case 3 : SetupEdit.PVSourceLbl4.Text = sourceDescription
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The codes step by 10 per slot: slot n, input k has code (n - 1) * 10 + k. For example, slot
    ''' 3 input 2 is 22 (&amp;H16), and slot 6 input 4 is 54 (&amp;H36). Any unlisted code is shown
    ''' as "Internal".
    ''' </summary>
    Private Shared Function GetSlotInputDescription(instanceCode As Integer) As String
        Select Case instanceCode
            Case &H1 : Return "Slot 1 Input 1"
            Case &H2 : Return "Slot 1 Input 2"
            Case &H3 : Return "Slot 1 Input 3"
            Case &H4 : Return "Slot 1 Input 4"
            Case &HB : Return "Slot 2 Input 1"
            Case &HC : Return "Slot 2 Input 2"
            Case &HD : Return "Slot 2 Input 3"
            Case &HE : Return "Slot 2 Input 4"
            Case &H15 : Return "Slot 3 Input 1"
            Case &H16 : Return "Slot 3 Input 2"
            Case &H17 : Return "Slot 3 Input 3"
            Case &H18 : Return "Slot 3 Input 4"
            Case &H1F : Return "Slot 4 Input 1"
            Case &H20 : Return "Slot 4 Input 2"
            Case &H21 : Return "Slot 4 Input 3"
            Case &H22 : Return "Slot 4 Input 4"
            Case &H29 : Return "Slot 5 Input 1"
            Case &H2A : Return "Slot 5 Input 2"
            Case &H2B : Return "Slot 5 Input 3"
            Case &H2C : Return "Slot 5 Input 4"
            Case &H33 : Return "Slot 6 Input 1"
            Case &H34 : Return "Slot 6 Input 2"
            Case &H35 : Return "Slot 6 Input 3"
            Case &H36 : Return "Slot 6 Input 4"
            Case Else : Return "Internal"
        End Select
    End Function

    ''' <summary>
    ''' Reads 8 registers starting at &amp;H4098 and keeps every second one, giving four unit codes
    ''' for PV 1 to 4. The unit text is copied into the PV units labels, the PVn units text boxes
    ''' and the loop unit labels. The text boxes are the copies that SetConnectedToSP,
    ''' ConnectCascadeToPV and FinalizeConfiguration read later.
    ''' </summary>
    Private Shared Sub ReadProcessValueUnits(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1)
        Try
            ' Read Process Value Units
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H4098, 8, My.Forms.MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            If WaitFor.F4CommOK(comPort) Then
                Dim pvUnits(3) As Integer
                For j As Integer = 0 To 3
                    ' As in the input read, j = 3 reads Register(0, 6).
                    pvUnits(j) = comPort.Register(0, j * 2)
                Next

                ' Process each PV unit 
                For i As Integer = 0 To 3
                    ' ControlMain.Units must already hold the temperature unit, so
                    ' ReadControllerUnits runs first.
                    Dim unitsDescription = GetPVUnitsDescription(pvUnits(i), ControlMain.Units)

                    Select Case i
                        Case 0 : SetupEdit.PVUnitsLbl1.Text = unitsDescription
                        Case 1 : SetupEdit.PVUnitsLbl2.Text = unitsDescription
                        Case 2 : SetupEdit.PVUnitsLbl3.Text = unitsDescription
                        Case 3 : SetupEdit.PVUnitsLbl4.Text = unitsDescription
                    End Select
                Next

                ' Set units text boxes
                SetupEdit.PV1UnitsTxBx.Text = SetupEdit.PVUnitsLbl1.Text
                SetupEdit.PV2UnitsTxBx.Text = SetupEdit.PVUnitsLbl2.Text
                SetupEdit.PV3UnitsTxBx.Text = SetupEdit.PVUnitsLbl3.Text
                SetupEdit.PV4UnitsTxBx.Text = SetupEdit.PVUnitsLbl4.Text

                ' Set control unit labels
                SetupEdit.CntrlUnitLbl1.Text = SetupEdit.PVUnitsLbl1.Text
                SetupEdit.CntrlUnitLbl2.Text = SetupEdit.PVUnitsLbl2.Text
                SetupEdit.CntrlUnitLbl3.Text = SetupEdit.PVUnitsLbl3.Text
                SetupEdit.CntrlUnitLbl4.Text = SetupEdit.PVUnitsLbl4.Text
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Two codes each map to "None" and to the controller's temperature unit text. For example,
    ''' &amp;H605 with Units "°F" gives "°F", and an unlisted code gives "Unknown".
    ''' </summary>
    Private Shared Function GetPVUnitsDescription(unitsCode As Integer, temperatureUnits As String) As String
        Select Case unitsCode
            Case &H3D, &HF6 : Return "None"
            Case &H604, &H605 : Return temperatureUnits
            Case &H49 : Return "%"
            Case &H602 : Return "%RH"
            Case &H4B : Return "PRC"
            Case &H16 : Return "mA"
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Reads a one-register module ID for each of the six slots, then shows the matching input
    ''' controls. The slot loop finishes before any module is processed, so every ID read is done
    ''' before the unit reads for individual slot inputs begin. Limit visibility is set only after
    ''' all slots are processed.
    ''' </summary>
    Private Shared Sub ReadAnalogInputSlots(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1)
        Try
            ' Read all six slots
            Dim slotIDs(5) As Integer
            For sn As Integer = 0 To 5
                ' The ID address is &H78 times the slot number, counting from 1. For example, sn =
                ' 0 reads &H78 (120), and sn = 5 reads &H2D0 (720).
                comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, &H78 + sn * &H78, 1, My.Forms.MainStartup.UpdateRate0)
                comPort.UpdateOnce(0)
                If WaitFor.F4CommOK(comPort) Then
                    ' When the wait fails, the slot keeps the array default of 0, which matches no
                    ' module case, so that slot stays hidden.
                    slotIDs(sn) = comPort.Register(0, 0)
                End If
            Next

            ' Process each slot
            For SlotIndex As Integer = 0 To 5
                ' SlotIndex is zero-based here; the helpers it calls add 1 to get the slot numbers
                ' 1 to 6 used by the controls.
                ProcessSlotModule(comPort, SetupInfoTemp, SetupEdit, ControlMain, SlotIndex, slotIDs(SlotIndex))
            Next

            ' Set Limit Slot Number visibility and related controls
            SetupLimitControls(SetupEdit)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Chooses how many inputs to show for a slot from its module ID. Mixed I/O IDs show input 1
    ''' only, &amp;H1600 shows all four inputs, and limit IDs show one limit entry.
    ''' </summary>
    Private Shared Sub ProcessSlotModule(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1, slotIndex As Integer, slotID As Integer)
        ' Get slot configuration
        Select Case slotID
            ' These IDs share the single-input treatment in SetupMixedIOModule.
            Case &H1300, &H1301, &H1303, &H1305, &H1311, &H1313, &H1315, &H1320,
                &H1321, &H1323, &H1330, &H1331, &H1333, &H1341, &H1343
                SetupMixedIOModule(comPort, SetupInfoTemp, SetupEdit, ControlMain, slotIndex)
            Case &H1600
                SetupHighDensityModule(comPort, SetupInfoTemp, SetupEdit, ControlMain, slotIndex)
            Case &H3330, &H3331, &H3333, &H3530, &H3531, &H3533, &H3C53
                SetupLimitModule(SetupEdit, ControlMain, slotIndex)
            ' These IDs have an empty branch, so like any unlisted ID they leave the slot hidden,
            ' as ResetAllSlotControls left it.
            Case &H1302, &H1304, &H1312, &H1314
        End Select
    End Sub

    ''' <summary>
    ''' Shows input 1 of the slot, marks it green if a PV source uses it, and reads its unit code.
    ''' Exceptions are swallowed, so a failure part way through leaves the earlier changes in place.
    ''' </summary>
    Private Shared Sub SetupMixedIOModule(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1, slotIndex As Integer)
        Try
            ' Set visibility for the first input of the slot
            SetSlotControlVisibility(SetupEdit, slotIndex + 1, 1, True, True, True)

            ' Check if this input is already being used for a PV
            HighlightUsedInputs(SetupEdit, slotIndex + 1, 1)

            ' Read units if communication is OK
            Dim unitAddress As Integer = &H6BDE + slotIndex * &H1B8
            ReadAndSetSlotUnits(comPort, SetupInfoTemp, SetupEdit, ControlMain, slotIndex + 1, 1, unitAddress)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows all four inputs of a high-density module and reads a unit code for each one, making
    ''' four separate register reads per slot.
    ''' </summary>
    Private Shared Sub SetupHighDensityModule(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1, slotIndex As Integer)
        Try
            ' Set visibility for all four inputs for high density module
            For HDInputNumber As Integer = 1 To 4
                SetSlotControlVisibility(SetupEdit, slotIndex + 1, HDInputNumber, True, True, True)

                ' Check if this input is already being used for a PV
                HighlightUsedInputs(SetupEdit, slotIndex + 1, HDInputNumber)

                ' Read units if communication is OK
                Dim unitAddress As Integer = &H6BDE + slotIndex * &H1B8 + (HDInputNumber - 1) * &H6E
                ReadAndSetSlotUnits(comPort, SetupInfoTemp, SetupEdit, ControlMain, slotIndex + 1, HDInputNumber, unitAddress)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows input 1 of the slot as a limit entry, labels it with the slot number, and uses the
    ''' controller temperature unit without a register read. It then records the slot in the first
    ''' free limit pair on the form.
    ''' </summary>
    Private Shared Sub SetupLimitModule(SetupEdit As Setup, ControlMain As Main1, slotIndex As Integer)
        Try
            SetSlotControlVisibility(SetupEdit, slotIndex + 1, 1, True, True, True)
            ' slotIndex is zero-based, so slotIndex 2 produces "Slot 3 Limit 1".
            Dim LimitString As String = $"Slot {slotIndex + 1} Limit 1"
            SetSlotTextBox(SetupEdit, slotIndex + 1, 1, LimitString)
            SetSlotUnitsText(SetupEdit, slotIndex + 1, 1, ControlMain.Units)

            ' Set limit slot number tracking
            If SetupEdit.LimitUsed1 = "YES" Then
                ' When the first limit is already taken, this and every later limit slot overwrite
                ' the second pair. With limit modules in slots 1, 3 and 5, LimitSlotNum2 ends up
                ' as 4.
                SetupEdit.LimitUsed2 = "YES"
                SetupEdit.LimitSlotNum2 = slotIndex
            Else
                ' LimitSlotNum1 stores the zero-based index, so a limit module in slot 2 stores 1.
                ' This class never clears LimitUsed1, so its value on entry decides which pair is
                ' filled.
                SetupEdit.LimitUsed1 = "YES"
                SetupEdit.LimitSlotNum1 = slotIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same "Slot n Input k" text that GetSlotInputDescription produces and compares it
    ''' with the four PV source labels. On a match, the input's text box turns light green. This
    ''' class never changes the colour back.
    ''' </summary>
    Private Shared Sub HighlightUsedInputs(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer)
        Dim inputLabel As String = $"Slot {slotNumber} Input {inputNumber}"
        Select Case inputLabel
            ' A Select Case with several expressions matches when any one of them equals the label
            ' text. For example, "Slot 2 Input 1" matches when PVSourceLbl3 holds that text.
            Case SetupEdit.PVSourceLbl1.Text, SetupEdit.PVSourceLbl2.Text,
                SetupEdit.PVSourceLbl3.Text, SetupEdit.PVSourceLbl4.Text
                SetSlotTextBoxBackColor(SetupEdit, slotNumber, inputNumber, Color.LightGreen)
        End Select
    End Sub

    ''' <summary>
    ''' Reads one unit register for a slot input and writes its text. A failed wait or an exception
    ''' leaves the units label text unchanged.
    ''' </summary>
    Private Shared Sub ReadAndSetSlotUnits(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1, slotNumber As Integer, inputNumber As Integer, unitsAddress As Integer)
        Try
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, unitsAddress, 1, My.Forms.MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)
            If WaitFor.F4CommOK(comPort) Then
                ' Uses ControlMain.Units, so ReadControllerUnits must have run first.
                Dim unitsText As String = GetSlotUnitsText(comPort.Register(0, 0), ControlMain.Units)
                SetSlotUnitsText(SetupEdit, slotNumber, inputNumber, unitsText)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' This table has fewer codes than GetPVUnitsDescription: "None", "mA" and the second
    ''' temperature code all fall to "Unknown" here.
    ''' </summary>
    Private Shared Function GetSlotUnitsText(unitsCode As Integer, temperatureUnits As String) As String
        Select Case unitsCode
            Case &H49 : Return "%"
            Case &H4B : Return "PRC"
            Case &H602 : Return "%RH"
            Case &H604 : Return temperatureUnits
            Case Else : Return "Unknown"
        End Select
    End Function

    ''' <summary>
    ''' Sets the text of one slot input's text box. A slot outside 1 to 6 or an input outside 1 to 4
    ''' changes nothing.
    ''' </summary>
    Private Shared Sub SetSlotTextBox(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer, text As String)
        Select Case slotNumber
            Case 1
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx11.Text = text
                    Case 2
                        SetupEdit.SlotTxBx12.Text = text
                    Case 3
                        SetupEdit.SlotTxBx13.Text = text
                    Case 4
                        SetupEdit.SlotTxBx14.Text = text
                End Select
            Case 2
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx21.Text = text
                    Case 2
                        SetupEdit.SlotTxBx22.Text = text
                    Case 3
                        SetupEdit.SlotTxBx23.Text = text
                    Case 4
                        SetupEdit.SlotTxBx24.Text = text
                End Select
            Case 3
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx31.Text = text
                    Case 2
                        SetupEdit.SlotTxBx32.Text = text
                    Case 3
                        SetupEdit.SlotTxBx33.Text = text
                    Case 4
                        SetupEdit.SlotTxBx34.Text = text
                End Select
            Case 4
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx41.Text = text
                    Case 2
                        SetupEdit.SlotTxBx42.Text = text
                    Case 3
                        SetupEdit.SlotTxBx43.Text = text
                    Case 4
                        SetupEdit.SlotTxBx44.Text = text
                End Select
            Case 5
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx51.Text = text
                    Case 2
                        SetupEdit.SlotTxBx52.Text = text
                    Case 3
                        SetupEdit.SlotTxBx53.Text = text
                    Case 4
                        SetupEdit.SlotTxBx54.Text = text
                End Select
            Case 6
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx61.Text = text
                    Case 2
                        SetupEdit.SlotTxBx62.Text = text
                    Case 3
                        SetupEdit.SlotTxBx63.Text = text
                    Case 4
                        SetupEdit.SlotTxBx64.Text = text
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Sets the text of one slot input's units label, with the same slot and input ranges as
    ''' SetSlotTextBox.
    ''' </summary>
    Private Shared Sub SetSlotUnitsText(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer, unitsText As String)
        Select Case slotNumber
            Case 1
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units11.Text = unitsText
                    Case 2
                        SetupEdit.Units12.Text = unitsText
                    Case 3
                        SetupEdit.Units13.Text = unitsText
                    Case 4
                        SetupEdit.Units14.Text = unitsText
                End Select
            Case 2
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units21.Text = unitsText
                    Case 2
                        SetupEdit.Units22.Text = unitsText
                    Case 3
                        SetupEdit.Units23.Text = unitsText
                    Case 4
                        SetupEdit.Units24.Text = unitsText
                End Select
            Case 3
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units31.Text = unitsText
                    Case 2
                        SetupEdit.Units32.Text = unitsText
                    Case 3
                        SetupEdit.Units33.Text = unitsText
                    Case 4
                        SetupEdit.Units34.Text = unitsText
                End Select
            Case 4
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units41.Text = unitsText
                    Case 2
                        SetupEdit.Units42.Text = unitsText
                    Case 3
                        SetupEdit.Units43.Text = unitsText
                    Case 4
                        SetupEdit.Units44.Text = unitsText
                End Select
            Case 5
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units51.Text = unitsText
                    Case 2
                        SetupEdit.Units52.Text = unitsText
                    Case 3
                        SetupEdit.Units53.Text = unitsText
                    Case 4
                        SetupEdit.Units54.Text = unitsText
                End Select
            Case 6
                Select Case inputNumber
                    Case 1
                        SetupEdit.Units61.Text = unitsText
                    Case 2
                        SetupEdit.Units62.Text = unitsText
                    Case 3
                        SetupEdit.Units63.Text = unitsText
                    Case 4
                        SetupEdit.Units64.Text = unitsText
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Sets the back colour of one slot input's text box, with the same slot and input ranges as
    ''' SetSlotTextBox.
    ''' </summary>
    Private Shared Sub SetSlotTextBoxBackColor(SetupEdit As Setup, slotNumber As Integer, inputNumber As Integer, color As Color)
        Select Case slotNumber
            Case 1
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx11.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx12.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx13.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx14.BackColor = color
                End Select
            Case 2
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx21.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx22.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx23.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx24.BackColor = color
                End Select
            Case 3
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx31.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx32.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx33.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx34.BackColor = color
                End Select
            Case 4
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx41.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx42.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx43.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx44.BackColor = color
                End Select
            Case 5
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx51.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx52.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx53.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx54.BackColor = color
                End Select
            Case 6
                Select Case inputNumber
                    Case 1
                        SetupEdit.SlotTxBx61.BackColor = color
                    Case 2
                        SetupEdit.SlotTxBx62.BackColor = color
                    Case 3
                        SetupEdit.SlotTxBx63.BackColor = color
                    Case 4
                        SetupEdit.SlotTxBx64.BackColor = color
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows the limit group box and first limit entry only when a limit module was recorded in the
    ''' first pair. The second entry's visibility depends only on LimitUsed2, separately from the
    ''' group box.
    ''' </summary>
    Private Shared Sub SetupLimitControls(SetupEdit As Setup)
        If SetupEdit.LimitUsed1 = "YES" Then
            SetupEdit.LimitGrpBx.Visible = True
            SetupEdit.LimitLbl1.Visible = True
            SetupEdit.LimitTxBx1.Visible = True
        Else
            SetupEdit.LimitGrpBx.Visible = False
            SetupEdit.LimitLbl1.Visible = False
            SetupEdit.LimitTxBx1.Visible = False
        End If

        If SetupEdit.LimitUsed2 = "YES" Then
            SetupEdit.LimitLbl2.Visible = True
            SetupEdit.LimitTxBx2.Visible = True
        Else
            SetupEdit.LimitLbl2.Visible = False
            SetupEdit.LimitTxBx2.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' For each of the four rows, reads the row's profile setpoint connection if it is a control
    ''' loop, or writes the cascade text otherwise. Every SP label is cleared first, so text left by
    ''' SetCascadeMessage or an earlier run does not remain.
    ''' </summary>
    Private Shared Sub SetupControlLoopConnections(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1)
        Try
            ' Clear all SP labels first
            ClearAllSPLabels(SetupEdit)

            ' For each control loop (1-4)
            For LoopNumber As Integer = 1 To 4
                ' Only process if this is a control loop (not cascade)
                If IsControlLoop(SetupEdit, LoopNumber) Then
                    ' Each control row makes its own one-register read; a failure on one row does
                    ' not stop the other rows.
                    CheckControlLoopConnection(comPort, SetupInfoTemp, SetupEdit, ControlMain, LoopNumber)
                Else
                    ' Any row whose label lacks "Control", including the empty labels of unused
                    ' rows, gets the cascade text and a "None" unit.
                    SetCascadeLoopMessage(SetupEdit, LoopNumber)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Blanks all four SP labels.
    ''' </summary>
    Private Shared Sub ClearAllSPLabels(SetupEdit As Setup)
        SetupEdit.SPLbl1.Text = ""
        SetupEdit.SPLbl2.Text = ""
        SetupEdit.SPLbl3.Text = ""
        SetupEdit.SPLbl4.Text = ""
    End Sub
    ''' <summary>
    ''' The result depends only on the label text set by the layout methods. "Control Loop 2" gives
    ''' True, while "Cascade Loop 1" and "" give False.
    ''' </summary>
    Private Shared Function IsControlLoop(SetupEdit As Setup, loopNumber As Integer) As Boolean
        Dim loopLabel As String = GetLoopLabel(SetupEdit, loopNumber)
        Return loopLabel.Contains("Control")
    End Function
    ''' <summary>
    ''' Returns "" for numbers outside 1 to 4, which IsControlLoop treats as a non-control row.
    ''' </summary>
    Private Shared Function GetLoopLabel(SetupEdit As Setup, loopNumber As Integer) As String
        Select Case loopNumber
            Case 1 : Return SetupEdit.LoopLbl1.Text
            Case 2 : Return SetupEdit.LoopLbl2.Text
            Case 3 : Return SetupEdit.LoopLbl3.Text
            Case 4 : Return SetupEdit.LoopLbl4.Text
            Case Else : Return ""
        End Select
    End Function
    ''' <summary>
    ''' Reads the register that says which profile setpoint this control loop is connected to. A
    ''' failed wait or an exception leaves the row's SP label blank, as ClearAllSPLabels left it.
    ''' </summary>
    Private Shared Sub CheckControlLoopConnection(comPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, SetupEdit As Setup, ControlMain As Main1, loopNumber As Integer)
        Try
            ' Get the pointer address for this control loop
            Dim controlLoopAddress As Integer = GetControlLoopAddress(SetupEdit, loopNumber)

            ' Read the connection status
            comPort.ReadHoldingRegisters(0, SetupInfoTemp.NetworkAddr, controlLoopAddress, 1, My.Forms.MainStartup.UpdateRate0)
            comPort.UpdateOnce(0)

            If WaitFor.F4CommOK(comPort) Then
                ' The raw register value is passed on and interpreted by
                ' ProcessControlLoopConnection.
                Dim profileSPNumber As Integer = comPort.Register(0, 0)
                ProcessControlLoopConnection(SetupEdit, ControlMain, loopNumber, profileSPNumber)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Picks the address from the digit in the row's label, not from the row number. In layout "7",
    ''' row 2 is labelled "Control Loop 1" and reads &amp;HB06. The digits are tested from 1 upward,
    ''' and each loop's address is &amp;HA0 above the previous one.
    ''' </summary>
    Private Shared Function GetControlLoopAddress(SetupEdit As Setup, loopNumber As Integer) As Integer
        Dim loopLabel As String = GetLoopLabel(SetupEdit, loopNumber)

        If loopLabel.Contains("1") Then
            Return &HB06
        ElseIf loopLabel.Contains("2") Then
            Return &HBA6
        ElseIf loopLabel.Contains("3") Then
            Return &HC46
        ElseIf loopLabel.Contains("4") Then
            Return &HCE6
        Else
            ' A label without a digit 1 to 4 falls back to the first loop's address.
            Return &HB06 ' Default to loop 1
        End If
    End Function
    ''' <summary>
    ''' Interprets the connection register. &amp;H3D means not connected: the row is unticked,
    ''' disabled and given a "None" unit. &amp;H6EF to &amp;H6F2 mean setpoints SP1 to SP4, in
    ''' order. Any other value only sets the "not connected" text and leaves the checkbox and unit
    ''' label unchanged.
    ''' </summary>
    Private Shared Sub ProcessControlLoopConnection(SetupEdit As Setup, ControlMain As Main1, loopNumber As Integer, profileSPNumber As Integer)
        Select Case profileSPNumber
            ' &H3D is also the "None" code in the PV input and units tables.
            Case &H3D
                SetNotConnectedMessage(SetupEdit, loopNumber)
                SetLoopCheckBox(SetupEdit, loopNumber, False, False)
                SetControlUnitLabel(SetupEdit, loopNumber, "None")
            Case &H6EF
                SetConnectedToSP(SetupEdit, ControlMain, loopNumber, 1, "SP1")
            Case &H6F0
                SetConnectedToSP(SetupEdit, ControlMain, loopNumber, 2, "SP2")
            Case &H6F1
                SetConnectedToSP(SetupEdit, ControlMain, loopNumber, 3, "SP3")
            Case &H6F2
                SetConnectedToSP(SetupEdit, ControlMain, loopNumber, 4, "SP4")
            ' The checkbox and unit label keep the values they had from earlier steps.
            Case Else
                SetNotConnectedMessage(SetupEdit, loopNumber)
        End Select
    End Sub

    ' Helper methods for the control loop connection procedures

    Private Shared Sub SetConnectedToSP(SetupEdit As Setup, ControlMain As Main1, loopNumber As Integer, spNumber As Integer, spText As String)
        ' The row's PV text becomes the title of the PV with the same number as the setpoint. For
        ' example, row 2 with text "PV 1" connected to SP1 sets PV1Title to "PV 1" and PV2Number
        ' to 1.
        Dim controlText As String = GetControlText(SetupEdit, loopNumber)
        ' Units come from the PV that matches the setpoint number, not from the row number, so a
        ' row connected to SP3 shows PV3's units.
        Dim pvUnitsText As String = GetPVUnitsText(SetupEdit, spNumber)

        ' Set the PV title
        SetPVTitle(ControlMain, loopNumber, spNumber, controlText)

        ' Set SP label and checkbox
        SetSPLabel(SetupEdit, loopNumber, $"Control Loop is connected{vbNewLine}to {spText} of Profile Block")
        ' The box is ticked and disabled. A connected control loop cannot be unticked here, while
        ' a connected cascade loop is left enabled.
        SetLoopCheckBox(SetupEdit, loopNumber, True, False)

        ' Set unit label
        SetControlUnitLabel(SetupEdit, loopNumber, pvUnitsText)
    End Sub

    ''' <summary>
    ''' Sets PVnTitle, where n is the setpoint number, and records n against the loop row through
    ''' SetPVNumber. A setpoint number outside 1 to 4 changes nothing.
    ''' </summary>
    Private Shared Sub SetPVTitle(ControlMain As Main1, loopNumber As Integer, spNumber As Integer, controlText As String)
        Select Case spNumber
            Case 1
                ControlMain.PV1Title = controlText
                SetPVNumber(ControlMain, loopNumber, 1)
            Case 2
                ControlMain.PV2Title = controlText
                SetPVNumber(ControlMain, loopNumber, 2)
            Case 3
                ControlMain.PV3Title = controlText
                SetPVNumber(ControlMain, loopNumber, 3)
            Case 4
                ControlMain.PV4Title = controlText
                SetPVNumber(ControlMain, loopNumber, 4)
        End Select
    End Sub

    ''' <summary>
    ''' PVnNumber is indexed by loop row and holds the setpoint or PV number. For example, loop 3
    ''' connected to SP2 sets PV3Number to 2.
    ''' </summary>
    Private Shared Sub SetPVNumber(ControlMain As Main1, loopNumber As Integer, pvNumber As Integer)
        Select Case loopNumber
            Case 1 : ControlMain.PV1Number = pvNumber
            Case 2 : ControlMain.PV2Number = pvNumber
            Case 3 : ControlMain.PV3Number = pvNumber
            Case 4 : ControlMain.PV4Number = pvNumber
        End Select
    End Sub

    ''' <summary>
    ''' Changes only the SP label text.
    ''' </summary>
    Private Shared Sub SetNotConnectedMessage(SetupEdit As Setup, loopNumber As Integer)
        SetSPLabel(SetupEdit, loopNumber, "Control Loop is not connected" & vbNewLine & "to Profile Block")
    End Sub

    ''' <summary>
    ''' Also forces the row's unit label to "None", replacing the unit copied from the PV units.
    ''' This includes unused rows with empty labels.
    ''' </summary>
    Private Shared Sub SetCascadeLoopMessage(SetupEdit As Setup, loopNumber As Integer)
        SetSPLabel(SetupEdit, loopNumber, "Cascade Loop is not connected" & vbNewLine & "to Profile Block")
        SetControlUnitLabel(SetupEdit, loopNumber, "None")
    End Sub

    ''' <summary>
    ''' Returns the row's PV text box text, for example "PV 1 Outer" for a cascade row. This text
    ''' becomes the PV title.
    ''' </summary>
    Private Shared Function GetControlText(SetupEdit As Setup, loopNumber As Integer) As String
        Select Case loopNumber
            Case 1 : Return SetupEdit.CntrlTxBx1.Text
            Case 2 : Return SetupEdit.CntrlTxBx2.Text
            Case 3 : Return SetupEdit.CntrlTxBx3.Text
            Case 4 : Return SetupEdit.CntrlTxBx4.Text
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Reads the PVn units text box filled by ReadProcessValueUnits. An out-of-range number returns
    ''' "None".
    ''' </summary>
    Private Shared Function GetPVUnitsText(SetupEdit As Setup, pvNumber As Integer) As String
        Select Case pvNumber
            Case 1 : Return SetupEdit.PV1UnitsTxBx.Text
            Case 2 : Return SetupEdit.PV2UnitsTxBx.Text
            Case 3 : Return SetupEdit.PV3UnitsTxBx.Text
            Case 4 : Return SetupEdit.PV4UnitsTxBx.Text
            Case Else : Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Loop numbers outside 1 to 4 change nothing.
    ''' </summary>
    Private Shared Sub SetSPLabel(SetupEdit As Setup, loopNumber As Integer, text As String)
        Select Case loopNumber
            Case 1 : SetupEdit.SPLbl1.Text = text
            Case 2 : SetupEdit.SPLbl2.Text = text
            Case 3 : SetupEdit.SPLbl3.Text = text
            Case 4 : SetupEdit.SPLbl4.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' Sets the checked and enabled state of one loop row's checkbox together.
    ''' </summary>
    Private Shared Sub SetLoopCheckBox(SetupEdit As Setup, loopNumber As Integer, checked As Boolean, enabled As Boolean)
        Select Case loopNumber
            Case 1
                SetupEdit.LP1CkBx.Checked = checked
                SetupEdit.LP1CkBx.Enabled = enabled
            Case 2
                SetupEdit.LP2CkBx.Checked = checked
                SetupEdit.LP2CkBx.Enabled = enabled
            Case 3
                SetupEdit.LP3CkBx.Checked = checked
                SetupEdit.LP3CkBx.Enabled = enabled
            Case 4
                SetupEdit.LP4CkBx.Checked = checked
                SetupEdit.LP4CkBx.Enabled = enabled
        End Select
    End Sub

    ''' <summary>
    ''' Loop numbers outside 1 to 4 change nothing.
    ''' </summary>
    Private Shared Sub SetControlUnitLabel(SetupEdit As Setup, loopNumber As Integer, text As String)
        Select Case loopNumber
            Case 1 : SetupEdit.CntrlUnitLbl1.Text = text
            Case 2 : SetupEdit.CntrlUnitLbl2.Text = text
            Case 3 : SetupEdit.CntrlUnitLbl3.Text = text
            Case 4 : SetupEdit.CntrlUnitLbl4.Text = text
        End Select
    End Sub

    ''' <summary>
    ''' Rows 1 and 2 are checked for a cascade label, so in layouts "A" to "C" the cascade loop in
    ''' row 2 also gets a PV assignment from this step.
    ''' </summary>
    Private Shared Sub SetupCascadeLoopConnections(SetupEdit As Setup, ControlMain As Main1)
        Try
            ' Check for Loop 1 Cascade
            If SetupEdit.LoopLbl1.Text.Contains("Cascade") Then
                SetupCascadeLoop(SetupEdit, ControlMain, 1)
            End If
            ' Check for Loop 2 Cascade
            If SetupEdit.LoopLbl2.Text.Contains("Cascade") Then
                SetupCascadeLoop(SetupEdit, ControlMain, 2)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Connects the cascade loop to the first PV, from 1 to 4, that has no title yet and whose
    ''' input type is not "None". If every PV is taken or has no input, the cascade row keeps the
    ''' "not connected" text from SetupControlLoopConnections.
    ''' </summary>
    Private Shared Sub SetupCascadeLoop(SetupEdit As Setup, ControlMain As Main1, cascadeLoopNumber As Integer)
        ' Check each PV input to find an available one for cascade connection
        Dim connectionMade As Boolean = False
        For PVNumber As Integer = 1 To 4
            ' For example, if PV1 is titled by a connected control loop, PV2's input is "None" and
            ' PV3 is free, the cascade loop is connected to SP3.
            If Not connectionMade AndAlso CanConnectCascadeToPV(SetupEdit, ControlMain, PVNumber) Then
                ConnectCascadeToPV(SetupEdit, ControlMain, cascadeLoopNumber, PVNumber)
                connectionMade = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Inputs shown as "Unknown" still count as available, because only the exact text "None" is
    ''' rejected.
    ''' </summary>
    Private Shared Function CanConnectCascadeToPV(SetupEdit As Setup, ControlMain As Main1, pvNumber As Integer) As Boolean
        ' Check if this PV is available (title is empty) and not None input
        Dim pvTitle As String = GetPVTitle(ControlMain, pvNumber)
        Dim pvInputType As String = GetPVInputType(SetupEdit, pvNumber)

        ' A title of Nothing or "" counts as free, so this step must run after
        ' SetupControlLoopConnections has assigned titles.
        Return String.IsNullOrEmpty(pvTitle) AndAlso pvInputType <> "None"
    End Function

    ''' <summary>
    ''' Gives the PV the cascade row's title, writes the connected text and the PV's units, and
    ''' ticks the cascade checkbox, leaving it enabled.
    ''' </summary>
    Private Shared Sub ConnectCascadeToPV(SetupEdit As Setup, ControlMain As Main1, cascadeLoopNumber As Integer, pvNumber As Integer)
        Dim cascadeText As String = GetControlText(SetupEdit, cascadeLoopNumber)
        Dim pvUnitsText As String = GetPVUnitsText(SetupEdit, pvNumber)

        ' Set the PV title and cascade loop information
        SetPVTitle(ControlMain, cascadeLoopNumber, pvNumber, cascadeText)
        ' The setpoint number in the text is the PV number chosen by SetupCascadeLoop.
        SetSPLabel(SetupEdit, cascadeLoopNumber, $"Cascade Loop is connected{vbNewLine}to SP{pvNumber} of Profile Block")
        ' The button of the cascade row, row 1 or row 2, is set.
        If cascadeLoopNumber = 2 Then SetupEdit.LPBtn2.Text = "YES" Else SetupEdit.LPBtn1.Text = "YES"
        SetControlUnitLabel(SetupEdit, cascadeLoopNumber, pvUnitsText)
        ' Unlike a connected control loop, the checkbox is left enabled.
        SetLoopCheckBox(SetupEdit, cascadeLoopNumber, True, True)
    End Sub

    ''' <summary>
    ''' Reads the title assigned so far by SetPVTitle; an out-of-range number returns "".
    ''' </summary>
    Private Shared Function GetPVTitle(ControlMain As Main1, pvNumber As Integer) As String
        Select Case pvNumber
            Case 1 : Return ControlMain.PV1Title
            Case 2 : Return ControlMain.PV2Title
            Case 3 : Return ControlMain.PV3Title
            Case 4 : Return ControlMain.PV4Title
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Returns the PV input type text written by SetPVInputTypes. An out-of-range number returns
    ''' "None", which CanConnectCascadeToPV treats as unavailable.
    ''' </summary>
    Private Shared Function GetPVInputType(SetupEdit As Setup, pvNumber As Integer) As String
        Select Case pvNumber
            Case 1 : Return SetupEdit.PVInputLbl1.Text
            Case 2 : Return SetupEdit.PVInputLbl2.Text
            Case 3 : Return SetupEdit.PVInputLbl3.Text
            Case 4 : Return SetupEdit.PVInputLbl4.Text
            Case Else : Return "None"
        End Select
    End Function

    ''' <summary>
    ''' Copies the four PV units text boxes into Main1's profile unit properties, so the values are
    ''' the ones read from the controller or left in those boxes from before. Any exception is
    ''' swallowed.
    ''' </summary>
    Private Shared Sub FinalizeConfiguration(ControlMain As Main1, SetupEdit As Setup)
        Try
            ' Set profile units
            ControlMain.ProfileUnits1 = SetupEdit.PV1UnitsTxBx.Text
            ' Uses the text box even when layout "1" or "6" hid it, so a hidden box still supplies
            ' its text.
            ControlMain.ProfileUnits2 = SetupEdit.PV2UnitsTxBx.Text
            ControlMain.ProfileUnits3 = SetupEdit.PV3UnitsTxBx.Text
            ControlMain.ProfileUnits4 = SetupEdit.PV4UnitsTxBx.Text

            ' Set default titles if needed
            If String.IsNullOrEmpty(ControlMain.PV1Title) Then
                ' Turns a title of Nothing into "", so later string use of PV1Title does not meet
                ' Nothing.
                ControlMain.PV1Title = ""
            End If

            ' Only PV1 and PV2 titles get this treatment; PV3Title and PV4Title may stay Nothing.
            If String.IsNullOrEmpty(ControlMain.PV2Title) Then
                ControlMain.PV2Title = ""
            End If

        Catch ex As Exception
        End Try
    End Sub
End Class
