Imports AxMBAXPLib
Imports System.ComponentModel
Imports System.IO

Partial Public Class Setup
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds one message from the whole exception chain by recursing into InnerException until it
    ''' is Nothing. For example, an outer "A" with an inner "B" gives "A", a dashed separator line,
    ''' then "B".
    ''' </summary>
    Function ReadException(ByVal ex As Exception) As String
        'Reads the error message and the exception
        Dim Message As String = ex.Message
        If ex.InnerException IsNot Nothing Then
            Message &= vbCrLf & "---------" & vbCrLf & ReadException(ex.InnerException)
        End If
        Return Message

    End Function

    ''' <summary>
    ''' Same address entry as IPaddressBtn_Click but with no scan timer handling, list update or
    ''' connection check. It only stores the four octets on the selected control and shows the text
    ''' in IPLabel.
    ''' </summary>
    Private Sub Button1_Click_6(sender As Object, e As EventArgs)
        Dim I As Short
        I = MainStartup.DataGridView1.RowCount + 1
        ' The new controller takes the slot after the existing grid rows. With 3 rows already
        ' present, the value is 4, so AxMbaxp4 is used.
        Select Case CShort(MainStartup.DataGridView1.RowCount + 1)
            Case 1
                ComPort = MainStartup.AxMbaxp1
            Case 2
                ComPort = MainStartup.AxMbaxp2
            Case 3
                ComPort = MainStartup.AxMbaxp3
            Case 4
                ComPort = MainStartup.AxMbaxp4
            Case 5
                ComPort = MainStartup.AxMbaxp5
            Case 6
                ComPort = MainStartup.AxMbaxp6
            Case 7
                ComPort = MainStartup.AxMbaxp7
            Case 8
                ComPort = MainStartup.AxMbaxp8
            Case 9
                ComPort = MainStartup.AxMbaxp9
            Case 10
                ComPort = MainStartup.AxMbaxp10
            Case 11
                ComPort = MainStartup.AxMbaxp11
            Case 12
                ComPort = MainStartup.AxMbaxp12
            Case 13
                ComPort = MainStartup.AxMbaxp13
            Case 14
                ComPort = MainStartup.AxMbaxp14
            Case 15
                ComPort = MainStartup.AxMbaxp15
            Case 16
                ComPort = MainStartup.AxMbaxp16
            Case 17
                ComPort = MainStartup.AxMbaxp17
            Case 18
                ComPort = MainStartup.AxMbaxp18
            Case 19
                ComPort = MainStartup.AxMbaxp19
            Case 20
                ComPort = MainStartup.AxMbaxp20
            Case 21
                ComPort = MainStartup.AxMbaxp21
            Case 22
                ComPort = MainStartup.AxMbaxp22
            Case 23
                ComPort = MainStartup.AxMbaxp23
            Case 24
                ComPort = MainStartup.AxMbaxp24
            Case 25
                ComPort = MainStartup.AxMbaxp25
            Case 26
                ComPort = MainStartup.AxMbaxp26
            Case 27
                ComPort = MainStartup.AxMbaxp27
            Case 28
                ComPort = MainStartup.AxMbaxp28
            Case 29
                ComPort = MainStartup.AxMbaxp29
            Case 30
                ComPort = MainStartup.AxMbaxp30
            Case 31
                ComPort = MainStartup.AxMbaxp31
            Case 32
                ComPort = MainStartup.AxMbaxp32
            Case 33
                ComPort = MainStartup.AxMbaxp33
            Case 34
                ComPort = MainStartup.AxMbaxp34
            Case 35
                ComPort = MainStartup.AxMbaxp35
            Case 36
                ComPort = MainStartup.AxMbaxp36
            Case 37
                ComPort = MainStartup.AxMbaxp37
            Case 38
                ComPort = MainStartup.AxMbaxp38
            Case 39
                ComPort = MainStartup.AxMbaxp39
            Case 40
                ComPort = MainStartup.AxMbaxp40
            Case 41
                ComPort = MainStartup.AxMbaxp41
            Case 42
                ComPort = MainStartup.AxMbaxp42
            Case 43
                ComPort = MainStartup.AxMbaxp43
            Case 44
                ComPort = MainStartup.AxMbaxp44
            Case 45
                ComPort = MainStartup.AxMbaxp45
            Case 46
                ComPort = MainStartup.AxMbaxp46
            Case 47
                ComPort = MainStartup.AxMbaxp47
            Case 48
                ComPort = MainStartup.AxMbaxp48
            Case 49
                ComPort = MainStartup.AxMbaxp49
            Case 50
                ComPort = MainStartup.AxMbaxp50
            ' With 50 or more existing rows no case matches, and ComPort keeps whatever it held
            ' before this click.
            Case Else

        End Select
        ' The display is cleared before the dialog opens, so an empty result afterwards means
        ' nothing was entered, and the rest of the handler is skipped.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        If Keyboard1.Display1.Text <> "" Then
            Dim IP As System.Net.IPAddress = Nothing
            ' TryParse accepts more than dotted quads. An entry like "10.1" passes here but splits
            ' into only two parts, which are refused before any octet is stored and the Catch
            ' shows the format message.
            If System.Net.IPAddress.TryParse(Keyboard1.Display1.Text, IP) = False Then
                MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                Exit Sub
            End If
            Dim AddressParts As String() = Keyboard1.Display1.Text.Split(CChar(".")) 'Splits the IP address leaving the proceding part
            Try
                ' Each octet is stored as a Short on the control, once the entry has four parts.
                If AddressParts.Length < 4 Then Throw New FormatException()
                ComPort.IPAddr1 = CShort(AddressParts(0))
                ComPort.IPAddr2 = CShort(AddressParts(1))
                ComPort.IPAddr3 = CShort(AddressParts(2))
                ComPort.IPAddr4 = CShort(AddressParts(3))
                IPLabel.Text = Keyboard1.Display1.Text
            Catch
                MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                Exit Sub
            End Try
        End If

    End Sub

    ''' <summary>
    ''' The timer is stopped first so no scan tick runs while the workers are being disposed.
    ''' </summary>
    Private Sub Setup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.WELVIMEXScanTimer.Enabled = False
        For Each worker In workers
            worker.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Runs when focus leaves the name box. It warns about an empty name but does not block focus,
    ''' and then still checks the text against every existing name.
    ''' </summary>
    Private Sub NameTxtBx_Validated(sender As Object, e As EventArgs) Handles NameTxtBx.Validated
        If NameTxtBx.Text = "" Then
            MessageBox.Show("WELVIMEX Name Field is Empty!  Please Enter a Unique Name for this WELVIMEX")
        End If
        Dim NumberOFF4Ts As Short
        ' This is the last row index, so the loop below visits every grid row exactly once. With 4
        ' rows it runs I = 0 to 3.
        NumberOFF4Ts = MainStartup.DataGridView1.Rows.Count - 1

        For I = 0 To NumberOFF4Ts
            ' Compares the entry with each row's WelvimexName cell. The first match shows the warning
            ' and stops the scan, so it is shown only once.
            If NameTxtBx.Text = MainStartup.DataGridView1.Rows(I).Cells("WelvimexName").Value Then
                MessageBox.Show("WELVIMEX Name Already Exists!  Please Enter a Unique Name for this WELVIMEX")
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Ethernet path: pick the control slot, read an address from the on-screen keyboard, store its
    ''' octets, add it to the list and start a connection check. Any exception that escapes the
    ''' inner steps is shown as a communication error.
    ''' </summary>
    Private Sub IPaddressBtn_Click(sender As Object, e As EventArgs) Handles IPaddressBtn.Click
        Try
            Dim I As Short = 1
            ' The new controller takes the first slot without a settings file, the one the scan tick claims and the
            ' save writes (a D4T takes a settings file but no network-view row, so the rows don't count the slots).
            Do While File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings\SettingsWELVIMEX" & I & ".XML")) : I += 1 : Loop
            Select Case I
                Case 1
                    ComPort = MainStartup.AxMbaxp1
                Case 2
                    ComPort = MainStartup.AxMbaxp2
                Case 3
                    ComPort = MainStartup.AxMbaxp3
                Case 4
                    ComPort = MainStartup.AxMbaxp4
                Case 5
                    ComPort = MainStartup.AxMbaxp5
                Case 6
                    ComPort = MainStartup.AxMbaxp6
                Case 7
                    ComPort = MainStartup.AxMbaxp7
                Case 8
                    ComPort = MainStartup.AxMbaxp8
                Case 9
                    ComPort = MainStartup.AxMbaxp9
                Case 10
                    ComPort = MainStartup.AxMbaxp10
                Case 11
                    ComPort = MainStartup.AxMbaxp11
                Case 12
                    ComPort = MainStartup.AxMbaxp12
                Case 13
                    ComPort = MainStartup.AxMbaxp13
                Case 14
                    ComPort = MainStartup.AxMbaxp14
                Case 15
                    ComPort = MainStartup.AxMbaxp15
                Case 16
                    ComPort = MainStartup.AxMbaxp16
                Case 17
                    ComPort = MainStartup.AxMbaxp17
                Case 18
                    ComPort = MainStartup.AxMbaxp18
                Case 19
                    ComPort = MainStartup.AxMbaxp19
                Case 20
                    ComPort = MainStartup.AxMbaxp20
                Case 21
                    ComPort = MainStartup.AxMbaxp21
                Case 22
                    ComPort = MainStartup.AxMbaxp22
                Case 23
                    ComPort = MainStartup.AxMbaxp23
                Case 24
                    ComPort = MainStartup.AxMbaxp24
                Case 25
                    ComPort = MainStartup.AxMbaxp25
                Case 26
                    ComPort = MainStartup.AxMbaxp26
                Case 27
                    ComPort = MainStartup.AxMbaxp27
                Case 28
                    ComPort = MainStartup.AxMbaxp28
                Case 29
                    ComPort = MainStartup.AxMbaxp29
                Case 30
                    ComPort = MainStartup.AxMbaxp30
                Case 31
                    ComPort = MainStartup.AxMbaxp31
                Case 32
                    ComPort = MainStartup.AxMbaxp32
                Case 33
                    ComPort = MainStartup.AxMbaxp33
                Case 34
                    ComPort = MainStartup.AxMbaxp34
                Case 35
                    ComPort = MainStartup.AxMbaxp35
                Case 36
                    ComPort = MainStartup.AxMbaxp36
                Case 37
                    ComPort = MainStartup.AxMbaxp37
                Case 38
                    ComPort = MainStartup.AxMbaxp38
                Case 39
                    ComPort = MainStartup.AxMbaxp39
                Case 40
                    ComPort = MainStartup.AxMbaxp40
                Case 41
                    ComPort = MainStartup.AxMbaxp41
                Case 42
                    ComPort = MainStartup.AxMbaxp42
                Case 43
                    ComPort = MainStartup.AxMbaxp43
                Case 44
                    ComPort = MainStartup.AxMbaxp44
                Case 45
                    ComPort = MainStartup.AxMbaxp45
                Case 46
                    ComPort = MainStartup.AxMbaxp46
                Case 47
                    ComPort = MainStartup.AxMbaxp47
                Case 48
                    ComPort = MainStartup.AxMbaxp48
                Case 49
                    ComPort = MainStartup.AxMbaxp49
                Case 50
                    ComPort = MainStartup.AxMbaxp50
                Case Else
                    MessageBox.Show("No free controller slot is available.")
                    Exit Sub

            End Select
            Keyboard1.Display1.Text = ""
            ' The scan timer is paused while the keyboard dialog is open, so scans do not run
            ' during entry. Each failure path below turns it back on.
            WELVIMEXScanTimer.Enabled = False
            Keyboard1.ShowDialog()
            ' An empty display means the dialog closed without input. The final ScanErrorFlag
            ' block still runs in that case.
            If Keyboard1.Display1.Text <> "" Then
                Dim IP As System.Net.IPAddress = Nothing
                If System.Net.IPAddress.TryParse(Keyboard1.Display1.Text, IP) = False Then
                    MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                    ' An invalid address resumes scanning, and the octets, list and connection are
                    ' left untouched.
                    WELVIMEXScanTimer.Enabled = True
                Else
                    Dim AddressParts As String() = Keyboard1.Display1.Text.Split(CChar(".")) 'Splits the IP address leaving the proceding part
                    Try
                        If AddressParts.Length < 4 Then Throw New FormatException()
                        Dim o1 As Short = CShort(AddressParts(0))
                        Dim o2 As Short = CShort(AddressParts(1))
                        Dim o3 As Short = CShort(AddressParts(2))
                        Dim o4 As Short = CShort(AddressParts(3))
                        ComPort.IPAddr1 = o1
                        ComPort.IPAddr2 = o2
                        ComPort.IPAddr3 = o3
                        ComPort.IPAddr4 = o4
                        IPLabel.Text = Keyboard1.Display1.Text
                        ' The entered address is appended and selected as the last item. Count - 1
                        ' is the index of the item just added.
                        IPAddressLstBx.Items.Add(Keyboard1.Display1.Text)
                        IPAddressLstBx.SelectedIndex = IPAddressLstBx.Items.Count - 1

                        ' PopulateIPAddresses runs here and again in the block after the If, so on
                        ' a successful entry with ScanErrorFlag False it is called twice.
                        If ScanErrorFlag = False Then
                            PopulateIPAddresses()
                        End If
                        Dim Name As String = My.Computer.Name
                        IPNoteLblF.Text = Name + vbCrLf + "List of IP Addresses" + vbCrLf + "on this PC:"

                        ' Runs only after all four octets were stored. The list's selection handler
                        ' checks the address against the installed ones and connects; it has already
                        ' run on the selection above when ListBoxFlag is set.
                        If ListBoxFlag = False Then
                            ListBoxFlag = True
                            IPAddressLstBx_SelectedIndexChanged(IPAddressLstBx, EventArgs.Empty)
                            ListBoxFlag = False
                        End If
                        ' The list is hidden once a connection check has been started from this
                        ' entry.
                        IPAddressLstBx.Visible = False

                    Catch ex As FormatException
                        MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                        WELVIMEXScanTimer.Enabled = True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        WELVIMEXScanTimer.Enabled = True
                    End Try
                End If
            End If
            ' Runs on every path that reaches here, including an empty entry. Without a scan error
            ' it refreshes the PC address list, and otherwise it restarts the scan timer.
            If ScanErrorFlag = False Then
                PopulateIPAddresses()
            Else
                WELVIMEXScanTimer.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Communication Error: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Serial path: reads a Modbus slave address from the keyboard and shows it in NetworkAddr only
    ''' when it is in range and unused by any existing row.
    ''' </summary>
    Private Sub NetworkAddrBtn_Click(sender As Object, e As EventArgs) Handles NetworkAddrBtn.Click
        Dim I As Short
        Dim NumberOFF4Ts As Short
        I = MainStartup.DataGridView1.RowCount + 1
        NumberOFF4Ts = MainStartup.DataGridView1.RowCount + 1
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        If Keyboard1.Display1.Text <> "" Then
            ' The keyboard text is parsed as a whole number, which the duplicate comparison uses;
            ' the text is used unchanged for the label.
            Dim enteredAddress As Integer
            If Not Integer.TryParse(Keyboard1.Display1.Text, enteredAddress) Then
                MessageBox.Show("Network Address must be between 1 and 247")
                Exit Sub
            End If

            ' The valid range is 1 to 247. For example, 247 is accepted, while 0 and 248 both fall
            ' through to the range message.
            If enteredAddress < 248 And enteredAddress > 0 Then
                ' Check for duplicate Modbus network addresses
                Dim duplicateFound As Boolean = False
                Dim cellAddr As Integer
                For RowIndex As Integer = 0 To MainStartup.DataGridView1.Rows.Count - 1
                    ' Grid cells hold text such as "Slave #: 5". The prefix is removed and the
                    ' rest is compared as a number with the entered address.
                    If Integer.TryParse(MainStartup.DataGridView1.Item("NetworkAddress", RowIndex).Value.ToString.Replace("Slave #: ", ""), cellAddr) AndAlso cellAddr = enteredAddress Then
                        MessageBox.Show("Duplicate Modbus network address found!  Please enter a new and unique address for the network.")
                        duplicateFound = True
                        Exit For
                    End If
                Next

                ' The label is set only when no row matched. NetworkAddr.Text is what
                ' HandleModbusRTUConnection later checks for emptiness.
                If Not duplicateFound Then
                    NetworkAddr.Text = Keyboard1.Display1.Text
                Else
                    Exit Sub
                End If
            Else
                MessageBox.Show("Network Address must be between 1 and 247")
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the form between the serial group and the Ethernet group. Controls are only shown or
    ''' hidden and their values are kept, apart from the baud rate reset below.
    ''' </summary>
    Private Sub ModbusRTUCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles ModbusRTUCkBx.CheckedChanged
        If ModbusRTUCkBx.Checked = True Then
            SerialBtn.Visible = True
            SerialTitleLbl.Visible = True
            PCComLbl.Visible = True
            PortCmboBx.Visible = True
            BaudRateLbl.Visible = True
            ' Each time serial mode is turned on, the baud rate is reset to 9600, replacing any
            ' earlier selection.
            BaudRateCmboBx.SelectedItem = "9600"
            BaudRateCmboBx.Visible = True
            NetworkAddrBtn.Visible = True
            PCComLbl.Visible = True
            NetworkAddr.Visible = True
            IPNoteLblF.Visible = False
            IpInfoLbl.Visible = False
            IPLabel0.Visible = False
            IPLabelGrpBx.Visible = False
            IPLabel.Visible = False
            InfoLbl.Visible = False
            IPaddressBtn.Visible = False
            WELVIMEXInfoLbl.Visible = False
            IPAddressLstBx.Visible = False
            OrLbl.Visible = False
            ScanLbl1.Visible = False
            IPAddressLstBx.Visible = False
            ThumbsUpPxBx.Visible = False
            ConnectLbl.Visible = False

            CommsTitle.Text = "Configure Serial Communications"
            IPAddrLbl.Visible = False
        Else

            SerialBtn.Visible = False
            IPAddrLbl.Visible = True
            SerialTitleLbl.Visible = False
            PCComLbl.Visible = False
            PortCmboBx.Visible = False
            BaudRateLbl.Visible = False
            BaudRateCmboBx.Visible = False
            NetworkAddrBtn.Visible = False
            PCComLbl.Visible = False
            NetworkAddr.Visible = False
            IPAddressLstBx.Visible = True
            IPaddressBtn.Visible = True
            IPLabel0.Visible = True
            IPLabel.Visible = True
            WELVIMEXInfoLbl.Visible = True

            ' In Ethernet mode the IP helper labels and the address list appear only when no scan
            ' error is flagged. After a scan error only the address button and labels remain.
            If ScanErrorFlag = False Then
                IPNoteLblF.Visible = True
                IpInfoLbl.Visible = True
                IPLabel0.Visible = True
                IPLabelGrpBx.Visible = True
                IPLabel.Visible = True
                InfoLbl.Visible = True
                IPaddressBtn.Visible = True
                OrLbl.Visible = True
            Else
                IPNoteLblF.Visible = False
                IPLabelGrpBx.Visible = False
                IpInfoLbl.Visible = False
                OrLbl.Visible = False
                IPAddressLstBx.Visible = False
            End If
            CommsTitle.Text = "Configure Ethernet Communications"
        End If

    End Sub

    ''' <summary>
    ''' Appends one timestamped line to Communication.log, creating the folder if needed. Any
    ''' failure is swallowed, so logging can never interrupt a connection attempt.
    ''' </summary>
    Private Sub WriteToLog(message As String)
        Try
            Dim logFolder As String = "C:\ProgramData\ProcessView\Debug Files"
            If Not Directory.Exists(logFolder) Then
                Directory.CreateDirectory(logFolder)
            End If
            Dim logFile As String = Path.Combine(logFolder, "Communication.log")
            ' The timestamp uses local time with milliseconds, for example "2024-01-02
            ' 13:45:06.789 - message", so entries close together stay in order.
            Dim logEntry As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} - {message}{Environment.NewLine}"
            File.AppendAllText(logFile, logEntry)
        Catch ex As Exception
            ' Logging failures are ignored
        End Try
    End Sub

    '********************************************************************************************************************************************
    '*  Communication Functions
    '*  SETUP FOR A WELVIMEX WITH ETHERNET IP CAPABILITY OR RS232 MODBUS RTU
    '********************************************************************************************************************************************
    Private Sub CheckWELVIMEXConnection(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String, SetupInfoTemp As SetupInfo)
        ' Limit on how many CheckWELVIMEXConnection calls may be running at the same time.
        Const maxCalls As Integer = 10

        ' Recursion safety check
        _checkConnectionCallCount += 1
        ' The eleventh call that is still running undoes its own increment and returns before
        ' the Try, so it makes no connection attempt and its Finally decrement does not run.
        If _checkConnectionCallCount > maxCalls Then
            _checkConnectionCallCount -= 1
            Return
        End If

        Try
            WriteToLog("Starting WELVIMEX connection check...")

            ' The checkbox state at call time decides the path. The IP text argument is used only
            ' on the Ethernet path.
            If Me.ModbusRTUCkBx.Checked Then
                ' Handle Modbus RTU connection
                HandleModbusRTUConnection(ComPort, SetupInfoTemp)
            Else
                ' Handle Ethernet IP connection
                HandleEthernetConnection(ComPort, IPAddress1, SetupInfoTemp)
            End If

        Catch ex As Exception
            ' Anything not handled inside the serial or Ethernet handlers ends up here. It is
            ' passed on with a fixed context message and -1.
            HandleConnectionError(ex, "Main connection check failed", -1)
        Finally
            ' Runs on every path that entered the Try, so a completed call returns the counter to
            ' its earlier value. For example, 0 goes to 1 on entry and back to 0 here.
            _checkConnectionCallCount -= 1
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the ping reply status is Success. Any other status or any exception
    ''' is logged and gives False, so callers never see a ping exception.
    ''' </summary>
    Private Function PingDevice(ipAddress As String) As Boolean
        WriteToLog("=== Starting Ping Test ===")
        WriteToLog($"Attempting to ping IP: {ipAddress}")

        Try
            Using pingSender As New System.Net.NetworkInformation.Ping()
            Dim reply As System.Net.NetworkInformation.PingReply

            ' Send ping and get reply
            reply = pingSender.Send(ipAddress)

            ' Log detailed reply information
            WriteToLog($"Ping Status: {reply.Status}")
            ' The round trip time is logged even when the ping fails, where it does not come from
            ' a successful reply.
            WriteToLog($"Round Trip Time: {reply.RoundtripTime} ms")

            ' Only Success counts. Statuses such as TimedOut are logged with their name and give
            ' False.
            If reply.Status = Net.NetworkInformation.IPStatus.Success Then
                WriteToLog("Ping successful")
                Return True
            Else
                WriteToLog($"Ping failed with status: {reply.Status}")
                Return False
            End If
            End Using

        Catch ex As Exception
            ' Errors such as an unresolvable host name end up here instead of reaching the caller.
            WriteToLog($"Ping error: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Serial connection flow: require a slave address, configure and open the port only if it is
    ''' not already connected, then run the shared success handling. Exceptions are passed to
    ''' HandleConnectionError with -1.
    ''' </summary>
    Private Sub HandleModbusRTUConnection(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo)
        Try
            WriteToLog("Initiating Modbus RTU connection...")

            ' Without a slave address from NetworkAddrBtn_Click, the user is told, the event is
            ' logged, and no connection is attempted.
            If String.IsNullOrEmpty(Me.NetworkAddr.Text) Then
                MessageBox.Show("Please enter a valid network Modbus Address for the network for this Controller")
                WriteToLog("Error: No network address provided")
                Exit Sub
            End If

            ' Configure and connect via Modbus RTU if not already connected
            If Not ComPort.IsConnected Then
                ' Settings are built from SetupInfoTemp and applied to the control before opening,
                ' because opening uses whatever configuration the control holds at that moment.
                Dim settings = ConfigureModbusRTUSettings(SetupInfoTemp)
                ApplyModbusRTUSettings(ComPort, settings)

                ' Open the Modbus RTU connection
                If Not OpenModbusConnection(ComPort) Then
                    ' A failed open returns before HandleSuccessfulConnection, so nothing is
                    ' recorded as connected.
                    WriteToLog("Failed to open Modbus RTU connection")
                    Exit Sub
                End If
            End If

            ' Handle successful connection
            HandleSuccessfulConnection(ComPort, SetupInfoTemp, "Serial Port")

        Catch ex As Exception
            ' Exceptions from configuring, opening or the success handling are logged here with
            ' the same -1 code as the main check.
            HandleConnectionError(ex, "Modbus RTU connection failed", -1)
        End Try
    End Sub
    '********************************************************************************************************************************************
    'End of Communication Routines for RSR32 and Modbus RUT Connections
    '********************************************************************************************************************************************

    ''' <summary>
    ''' The form starts on its Comms page alone (EnableSetupTabs adds the others once a controller
    ''' answers), with the serial ports and, when scanning is on, the PC's IPv4 addresses listed.
    ''' </summary>
    Private Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetupTab.TabPages.Clear()
        SetupTab.TabPages.Add(Comms)
        If Not MainStartup.ScanEnabled Then
            IPNoteLblF.Visible = False : IPLabelGrpBx.Visible = False : IpInfoLbl.Visible = False : OrLbl.Visible = False
        End If
        ScanErrorFlag = Not MainStartup.ScanEnabled
        ScannedArray = IParray.Where(Function(a) a.IndexOf(":") = -1).ToArray()
        PopulateIPAddresses()
        PortCmboBx.Items.AddRange(IO.Ports.SerialPort.GetPortNames())
        IsLoaded = True
    End Sub

    Public Sub PopulateIPAddresses()
        MCT4Setup.PopulateIPAddresses(ScannedArray, ScanErrorFlag, IPLbl1F, IPLbl2F, IPLbl3F, IPLbl4F, IPLbl5F, IPLbl6F, IpInfoLbl, IPNoteLblF, IPLabelGrpBx, OrLbl)
    End Sub
End Class
