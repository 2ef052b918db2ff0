Imports AxMBAXPLib
Imports System.IO

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each run picks a settings slot, selects it through SelectForm.Used, scans each distinct
    ''' visible address, and then either flags success or locks the setup tabs; nothing carries over
    ''' from a previous run except the form fields.
    ''' </summary>
    Private Sub WELVIMEXScanTimer_Tick(sender As Object, e As EventArgs)
        ' Any exception below ends the run at that point without a message, leaving labels and
        ' tabs as they were when it stopped.
        Try
            Dim VersionNumber As String = "0"
            Dim version() As String = New String(6) {}
            version = VersionNumber.Split(".")
            Dim path As String = ""
            Dim Digit As New Short
            Digit = MainStartup.DataGridView1.RowCount + 1
            Dim EmptyFound As New Short
            ' Default slot is one past the grid's row count, used if none of the checked settings
            ' files is absent; for example, a grid with 4 rows gives 5.
            EmptyFound = MainStartup.DataGridView1.RowCount + 1
            Dim FoundFlag As Boolean = False

            ' Settings files live in ProcessView\Settings under the machine-wide application data
            ' folder, so every Windows user on the PC sees the same slots.
            Dim settingsFolder As String = System.IO.Path.Combine(
                Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                "ProcessView\Settings"
            )

            ' While IPLbl1F still shows the text "Label4", the run does nothing at all: no slot
            ' probe, no scan and no tab change.
            If IPLbl1F.Text = "Label4" Then

            Else
                ' Starts the search for the lowest-numbered settings file that does not exist yet;
                ' if SettingsWELVIMEX1.XML is missing, slot 1 is taken and FoundFlag makes the
                ' following checks skip.
                If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX1.XML") Then
                    EmptyFound = 1
                    FoundFlag = True
                End If
                ' Each following block runs only while FoundFlag is still False; with files 1 and
                ' 2 present and 3 missing, EmptyFound becomes 3 and the checks for 4 onward do
                ' nothing.
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX2.XML") Then
                        EmptyFound = 2
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX3.XML") Then
                        EmptyFound = 3
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX4.XML") Then
                        EmptyFound = 4
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX5.XML") Then
                        EmptyFound = 5
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX6.XML") Then
                        EmptyFound = 6
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX7.XML") Then
                        EmptyFound = 7
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX8.XML") Then
                        EmptyFound = 8
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX9.XML") Then
                        EmptyFound = 9
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX10.XML") Then
                        EmptyFound = 10
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX11.XML") Then
                        EmptyFound = 11
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX12.XML") Then
                        EmptyFound = 12
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX13.XML") Then
                        EmptyFound = 13
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX14.XML") Then
                        EmptyFound = 14
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX15.XML") Then
                        EmptyFound = 15
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX16.XML") Then
                        EmptyFound = 16
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX17.XML") Then
                        EmptyFound = 17
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX18.XML") Then
                        EmptyFound = 18
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX19.XML") Then
                        EmptyFound = 19
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX20.XML") Then
                        EmptyFound = 20
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX21.XML") Then
                        EmptyFound = 21
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX22.XML") Then
                        EmptyFound = 22
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX23.XML") Then
                        EmptyFound = 23
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX24.XML") Then
                        EmptyFound = 24
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX25.XML") Then
                        EmptyFound = 25
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX26.XML") Then
                        EmptyFound = 26
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX27.XML") Then
                        EmptyFound = 27
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX28.XML") Then
                        EmptyFound = 28
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX29.XML") Then
                        EmptyFound = 29
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX30.XML") Then
                        EmptyFound = 30
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX31.XML") Then
                        EmptyFound = 31
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX32.XML") Then
                        EmptyFound = 32
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX33.XML") Then
                        EmptyFound = 33
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX34.XML") Then
                        EmptyFound = 34
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX35.XML") Then
                        EmptyFound = 35
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX36.XML") Then
                        EmptyFound = 36
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX37.XML") Then
                        EmptyFound = 37
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX38.XML") Then
                        EmptyFound = 38
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX39.XML") Then
                        EmptyFound = 39
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX40.XML") Then
                        EmptyFound = 40
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX41.XML") Then
                        EmptyFound = 41
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX42.XML") Then
                        EmptyFound = 42
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX43.XML") Then
                        EmptyFound = 43
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX44.XML") Then
                        EmptyFound = 44
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX45.XML") Then
                        EmptyFound = 45
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX46.XML") Then
                        EmptyFound = 46
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX47.XML") Then
                        EmptyFound = 47
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX48.XML") Then
                        EmptyFound = 48
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX49.XML") Then
                        EmptyFound = 49
                        FoundFlag = True
                    End If
                End If
                If FoundFlag = False Then
                    If Not System.IO.File.Exists(settingsFolder & "\SettingsWELVIMEX50.XML") Then
                        EmptyFound = 50
                        FoundFlag = True
                    End If
                End If
                FoundFlag = False
                ' Hands the chosen slot number, as a Short, to SelectForm.Used together with the
                ' form's shared objects; path is still the empty string here.
                SelectForm.Used(EmptyFound, ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, path, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)
                ' The license key is applied to the Modbus control before any scan in this run
                ' touches it.
                ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
                ' The first visible label is always scanned; each later label is scanned only if
                ' IPEqual finds its text different from every earlier label's text, even hidden
                ' ones, so an address that appears twice is scanned once.
                If IPLbl1F.Visible = True Then
                    ScanIP.MCT4Adresses(IPLbl1F.Text)
                End If
                If IPLbl2F.Visible = True Then
                    ' For example, if IPLbl2F holds the same text as IPLbl1F, IPEqual returns True
                    ' and ScanIP.MCT4Adresses is not called a second time.
                    If IPEqual((IPLbl1F.Text), (IPLbl2F.Text)) = False Then
                        ScanIP.MCT4Adresses(IPLbl2F.Text)
                    End If
                End If
                If IPLbl3F.Visible = True Then
                    ' VB's And does not short-circuit, so every IPEqual comparison in these
                    ' conditions runs even after one has already returned True.
                    If IPEqual((IPLbl1F.Text), (IPLbl3F.Text)) = False And IPEqual((IPLbl2F.Text), (IPLbl3F.Text)) = False Then
                        ScanIP.MCT4Adresses(IPLbl3F.Text)
                    End If
                End If
                If IPLbl4F.Visible = True Then
                    If IPEqual((IPLbl1F.Text), (IPLbl4F.Text)) = False And IPEqual((IPLbl2F.Text), (IPLbl4F.Text)) = False And IPEqual((IPLbl3F.Text), (IPLbl4F.Text)) = False Then
                        ScanIP.MCT4Adresses(IPLbl4F.Text)
                    End If
                End If
                If IPLbl5F.Visible = True Then
                    If IPEqual((IPLbl1F.Text), (IPLbl5F.Text)) = False And IPEqual((IPLbl2F.Text), (IPLbl5F.Text)) = False And IPEqual((IPLbl3F.Text), (IPLbl5F.Text)) = False And IPEqual((IPLbl4F.Text), (IPLbl5F.Text)) = False Then
                        ScanIP.MCT4Adresses(IPLbl5F.Text)
                    End If
                End If
                If IPLbl6F.Visible = True Then
                    If IPEqual((IPLbl1F.Text), (IPLbl6F.Text)) = False And IPEqual((IPLbl2F.Text), (IPLbl6F.Text)) = False And IPEqual((IPLbl3F.Text), (IPLbl6F.Text)) = False And IPEqual((IPLbl4F.Text), (IPLbl6F.Text)) = False And IPEqual((IPLbl5F.Text), (IPLbl6F.Text)) = False Then
                        ScanIP.MCT4Adresses(IPLbl6F.Text)
                    End If
                End If
                ' The outcome step runs only if at least one address label is visible; with none
                ' visible, neither ListBoxFlag nor the tab state changes.
                If IPLbl1F.Visible = True Or IPLbl2F.Visible = True Or IPLbl3F.Visible = True Or IPLbl4F.Visible = True Or IPLbl5F.Visible = True Or IPLbl6F.Visible = True Then
                    If IPfoundFlag = True Then
                        ListBoxFlag = True
                    Else
                        ' Without a found controller, the connection indicators are hidden and
                        ' only tab page 0 stays usable.
                        ThumbsUpPxBx.Visible = False
                        ConnectLbl.Visible = False
                        ' The indexes assume AlarmTab has at least six pages; fewer pages throw
                        ' here, and the Catch ends the run.
                        AlarmTab.TabPages(1).Enabled = False
                        AlarmTab.TabPages(2).Enabled = False
                        AlarmTab.TabPages(3).Enabled = False
                        AlarmTab.TabPages(4).Enabled = False
                        AlarmTab.TabPages(5).Enabled = False
                    End If
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only page index 1 does work: first-time communication setup, then three single-register
    ''' reads that set the unit labels; selecting any other page changes nothing.
    ''' </summary>
    Private Sub SetupTab_Selected(sender As System.Object, e As System.Windows.Forms.TabControlEventArgs) Handles AlarmTab.Selected
        Dim TabPg As TabPage = AlarmTab.SelectedTab
        Dim TempVal As Integer = 0
        Select Case AlarmTab.SelectedIndex
            Case 0

            Case 1
                ' The guard makes the channel setup, communications init and page configuration
                ' run once; later selections of page 1 go straight to the register reads.
                If FirstTimeFlag = False Then
                    ' SetupInfoTemp must already exist here, because its channel number is set
                    ' before Communications.Init reads the record.
                    SetupInfoTemp.F4ChannelNumber = 20
                    Dim CommOK As Boolean = True
                    ' CommOK is passed in as True, and its value after the call is not consulted
                    ' before MCT4InitConfig.TabPage runs.
                    Communications.Init(FileName1, SetupInfoTemp, CommOK, Nothing, Me)
                    MCT4InitConfig.TabPage(ControlMain, Me, SetupInfoTemp)
                    FirstTimeFlag = True
                End If
                'Units1
                ComPort.ReadHoldingRegisters(0, 1, 71, 1, 25)
                ' UpdateOnce(0) triggers the single read that WaitFor.F4CommOK then waits on;
                ' TempVal is taken from the control only when that wait reports success.
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    TempVal = ComPort.Register(0, 0)
                End If
                ' Maps the code to a label: 0 gives degrees C, 1 degrees F and 2 "PRC" (Chr(176)
                ' is the degree sign); any other value leaves the label's previous text in place.
                Select Case TempVal
                    Case 0
                        CntrlUnitLbl1.Text = Chr(176) & "C"
                    Case 1
                        CntrlUnitLbl1.Text = Chr(176) & "F"
                    Case 2
                        CntrlUnitLbl1.Text = "PRC"
                End Select
                'Units2
                ComPort.ReadHoldingRegisters(0, 1, 72, 1, 25)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    TempVal = ComPort.Register(0, 0)
                End If
                Select Case TempVal
                    Case 0
                        CntrlUnitLbl2.Text = Chr(176) & "C"
                    Case 1
                        CntrlUnitLbl2.Text = Chr(176) & "F"
                    Case 2
                        CntrlUnitLbl2.Text = "PRC"
                End Select
                'Units3
                ComPort.ReadHoldingRegisters(0, 1, 73, 1, 25)
                ComPort.UpdateOnce(0)
                If WaitFor.F4CommOK(ComPort) Then
                    TempVal = ComPort.Register(0, 0)
                End If
                Select Case TempVal
                    Case 0
                        CntrlUnitLbl3.Text = Chr(176) & "C"
                    Case 1
                        CntrlUnitLbl3.Text = Chr(176) & "F"
                    Case 2
                        CntrlUnitLbl3.Text = "PRC"
                End Select
        End Select
    End Sub
    Private Function ValidateIPAddress(ipAddress As String) As Boolean
        ' These two log calls sit before the Try, so a failure inside WriteToLog here reaches the
        ' caller instead of returning False.
        WriteToLog("=== Starting IP Address Validation ===")
        WriteToLog($"Input IP address: {ipAddress}")
        Try
            ' Null and empty input return False before any split.
            If String.IsNullOrEmpty(ipAddress) Then
                WriteToLog("IP address is null or empty")
                Return False
            End If

            ' Validate IP address components
            Dim octets() As String = ipAddress.Split("."c)
            WriteToLog($"Number of IP address parts: {octets.Length}")

            ' A trailing dot also fails this check; "1.2.3.4." splits into five parts, the last
            ' one empty.
            If octets.Length <> 4 Then
                WriteToLog($"Invalid number of parts in IP address. Expected: 4, Got: {octets.Length}")
                Return False
            End If

            For i As Integer = 0 To octets.Length - 1
                WriteToLog($"Validating part {i + 1}: {octets(i)}")
                Dim octet As Integer
                ' Integer.TryParse with default styles accepts leading and trailing spaces, a
                ' leading sign and leading zeros, so parts such as " 7", "+7" and "007" all count
                ' as 7.
                If Not Integer.TryParse(octets(i), octet) Then
                    WriteToLog($"Part {i + 1} is not a valid number: {octets(i)}")
                    Return False
                End If
                ' Checking the range separately from the parse catches negative parts such as
                ' "-1", which TryParse accepts.
                If octet < 0 Or octet > 255 Then
                    WriteToLog($"Part {i + 1} is out of range (0-255): {octet}")
                    Return False
                End If
                WriteToLog($"Part {i + 1} validated successfully: {octet}")
            Next

            WriteToLog($"=== IP Address Validation Successful: {ipAddress} ===")
            Return True
        Catch ex As Exception
            WriteToLog("=== IP Address Validation Error ===")
            WriteToLog($"Error Type: {ex.GetType().FullName}")
            WriteToLog($"Error Message: {ex.Message}")
            WriteToLog($"Stack Trace: {ex.StackTrace}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Registers a controller on a serial Modbus port under slot number grid row count plus one,
    ''' saves its settings, selects it and checks the connection; unlike the scan tick, it does not
    ''' probe for missing settings files.
    ''' </summary>
    Private Sub SerialBtn_Click(sender As System.Object, e As System.EventArgs) Handles SerialBtn.Click
        ' Only empty text is rejected here; non-numeric text, or a number outside the Int16 range,
        ' throws at Convert.ToInt16 below.
        If Not NetworkAddr.Text = "" Then

            Dim Temp As String = ""
            Dim Port As Integer = 0

            Dim Digit As New Short
            ' With 3 rows in MainStartup's grid, Digit is 4, and that number becomes the slot, the
            ' default name suffix and the saved WelvimexNumber.
            Digit = MainStartup.DataGridView1.RowCount + 1

            ' AddComm.ToMCT4Array receives the record and slot number before any field below is
            ' set on the record.
            AddComm.ToMCT4Array(SetupInfoTemp, Digit, Me)

            ' Only the untouched default name is numbered, so "WELVIMEX Name" becomes "WELVIMEX Name 4" for
            ' slot 4, and a name the user typed is kept as it is.
            If NameTxtBx.Text = "WELVIMEX Name" Then
                NameTxtBx.Text = "WELVIMEX Name " & Digit.ToString

            End If
            SetupInfoTemp.NetworkAddr = Convert.ToInt16(NetworkAddr.Text)
            ' The IPAddress field carries the text "Slave #: " plus the slot number on this serial
            ' path.
            SetupInfoTemp.IPAddress = "Slave #: " & Digit.ToString

            ' A port must be selected in PortCmboBx; "COM3" becomes "3", and with no selection
            ' SelectedItem is Nothing and this line throws.
            Temp = PortCmboBx.SelectedItem.ToString.Replace("COM", "")
            SetupInfoTemp.ComType = True

            ' Duplicate.PortCheck receives the bare port text, and a nonzero result is stored as
            ' the record's ComPortNumber.
            Port = Duplicate.PortCheck(Temp)
            If Not Port = 0 Then
                SetupInfoTemp.ComPortNumber = Port
            Else
                SetupInfoTemp.ComPort = Digit
            End If
            SetupInfoTemp.F4ChannelNumber = 0
            ' The slot number is both WelvimexNumber and the key that SaveValues stores the settings
            ' under.
            SetupInfoTemp.WelvimexNumber = Digit
            SetupInfoTemp.ComPort = Temp
            ' Settings are saved before SelectForm.Used and the connection check, so they are
            ' persisted even if the later steps fail.
            StoreSetupInfo.SaveValues(SetupInfoTemp, SetupInfoTemp.WelvimexNumber)

            ' Here the slot is passed as text, WelvimexNumber.ToString, where the scan tick passes a
            ' Short.
            SelectForm.Used((SetupInfoTemp.WelvimexNumber.ToString), ControlMain, ComPort, SetupInfoTemp, Control, Alarm1, Alarm2, FileName, Tune, DataLogSetup, Limit, ViewData, SetupEdit, F4SetupEdit, SoftAlarms, ProfileEditor, SetupGraph, PMSetupEdit, DataLogSettingsTemp, Variables, Analog, Database, ReportSettingsTemp, Tolerance, PidSets)

            ' The connection check uses the Modbus address text straight from the NetworkAddr box.
            CheckWELVIMEXConnection(ComPort, NetworkAddr.Text, SetupInfoTemp)

        Else
            ' Shown only when the NetworkAddr box is empty; nothing is saved or selected in that
            ' case.
            MessageBox.Show("Please enter a valid Modbus address for the networked Controller")
        End If
    End Sub

    Private Sub InputScaleCmBx_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles InputScaleCmBx.SelectedIndexChanged
        ' Changes made while SetupInfoTemp is still Nothing are ignored and not remembered for
        ' later.
        If SetupInfoTemp IsNot Nothing Then
            ' The raw index is stored, so clearing the selection stores -1, and storing the index
            ' is the handler's only effect.
            SetupInfoTemp.InputScale = InputScaleCmBx.SelectedIndex
            Select Case InputScaleCmBx.SelectedIndex
                Case 0


                Case 1


                Case 2

                Case 3

            End Select

        End If
    End Sub

End Class
