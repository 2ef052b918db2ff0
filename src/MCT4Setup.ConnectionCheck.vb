Imports System.ComponentModel
Imports System.IO
Imports System.IO.Ports
Imports MBAXPLib
Imports System.Net
Imports System.Net.Sockets
Imports System.Net.NetworkInformation
Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the slot from the grid's row count plus one, so a grid holding three units assigns
    ''' AxMbaxp4; counts outside 1–50 leave ComPort as it was. Unlike IPaddressBtn_Click, it only
    ''' stores the octets and the label: it picks no SetupInfo and runs no connection check.
    ''' </summary>
    Private Sub Button1_Click_6(sender As Object, e As EventArgs)
        Dim Temp As Int16 = MainStartup.DataGridView1.RowCount + 1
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
        End Select
        ' Clearing the display first means that empty text after the dialog closes always signals
        ' that nothing was entered, and the whole update is then skipped.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()

        If Keyboard1.Display1.Text <> "" Then
            Dim parsedAddress As IPAddress = Nothing
            ' TryParse also accepts shorthand such as "10.1", which splits into fewer than four
            ' parts. The Try below refuses it before any octet is stored and reports the wrong format.
            If Not IPAddress.TryParse(Keyboard1.Display1.Text, parsedAddress) Then
                MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                Exit Sub
            Else
                ' Splitting on "." gives the dotted-decimal octets, and each is written to its own
                ' IPAddr property in order.
                Dim parts() As String = Keyboard1.Display1.Text.Split(".")
                Try
                    If parts.Length < 4 Then Throw New FormatException()
                    ComPort.IPAddr1 = parts(0)
                    ComPort.IPAddr2 = parts(1)
                    ComPort.IPAddr3 = parts(2)
                    ComPort.IPAddr4 = parts(3)

                    IPLabel.Text = Keyboard1.Display1.Text
                Catch
                    MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                End Try

            End If

        End If
    End Sub
    ''' <summary>
    ''' Disposes every BackgroundWorker in workers when the dialog closes, so workers must hold a
    ''' list by then.
    ''' </summary>
    Private Sub Setup_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        For Each worker In workers
            worker.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Validated runs after focus has already left the box, so these messages warn but cannot keep
    ''' the user in the field. An empty name shows its warning and still falls through to the
    ''' duplicate scan.
    ''' </summary>
    Private Sub NameTxtBx_Validated(sender As Object, e As EventArgs) Handles NameTxtBx.Validated
        If NameTxtBx.Text = "" Then
            MessageBox.Show("MCT4 Name Field is Empty!  Please Enter a Unique Name for this MCT4")

        End If
        ' An empty grid gives an upper bound of -1, so the loop body never runs.
        Dim LastRowIndex As Short = MainStartup.DataGridView1.Rows.Count - 1
        ' Compares the typed name with the WelvimexName cell of every grid row, including any
        ' placeholder row, and stops after one message at the first match.
        For n As Integer = 0 To LastRowIndex
            If NameTxtBx.Text = MainStartup.DataGridView1.Rows(n).Cells("WelvimexName").Value Then
                MessageBox.Show("MCT4 Name Already Exists!  Please Enter a Unique Name for this MCT4")
                Exit Sub

            End If
        Next
    End Sub

    ''' <summary>
    ''' Picks the slot for the new unit, takes an IP address from the on-screen keyboard, stores it
    ''' on the control and in MainStartup.TempIPAddress, then runs the connection check. Any
    ''' exception along the way ends in the Communication Error message.
    ''' </summary>
    Private Sub IPaddressBtn_Click(sender As Object, e As EventArgs) Handles IPaddressBtn.Click
        Try
            Dim NumF4ts As Short = MainStartup.DataGridView1.RowCount
            Dim SlotNumber As Short = 1

            ' The new unit takes the first slot without a settings file, the one the scan tick claims and the save
            ' writes (a D4T takes a settings file but no network-view row, so the rows don't count the slots).
            Do While File.Exists(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings\SettingsWELVIMEX" & SlotNumber & ".XML")) : SlotNumber += 1 : Loop


            ' Slot n maps to AxMbaxpn and SetupInfon.
            Select Case SlotNumber
                Case 1
                    ComPort = MainStartup.AxMbaxp1
                    SetupInfoTemp = MainStartup.SetupInfo1
                Case 2
                    ComPort = MainStartup.AxMbaxp2
                    SetupInfoTemp = MainStartup.SetupInfo2
                Case 3
                    ComPort = MainStartup.AxMbaxp3
                    SetupInfoTemp = MainStartup.SetupInfo3
                Case 4
                    ComPort = MainStartup.AxMbaxp4
                    SetupInfoTemp = MainStartup.SetupInfo4
                Case 5
                    ComPort = MainStartup.AxMbaxp5
                    SetupInfoTemp = MainStartup.SetupInfo5
                Case 6
                    ComPort = MainStartup.AxMbaxp6
                    SetupInfoTemp = MainStartup.SetupInfo6
                Case 7
                    ComPort = MainStartup.AxMbaxp7
                    SetupInfoTemp = MainStartup.SetupInfo7
                Case 8
                    ComPort = MainStartup.AxMbaxp8
                    SetupInfoTemp = MainStartup.SetupInfo8
                Case 9
                    ComPort = MainStartup.AxMbaxp9
                    SetupInfoTemp = MainStartup.SetupInfo9
                Case 10
                    ComPort = MainStartup.AxMbaxp10
                    SetupInfoTemp = MainStartup.SetupInfo10
                Case 11
                    ComPort = MainStartup.AxMbaxp11
                    SetupInfoTemp = MainStartup.SetupInfo11
                Case 12
                    ComPort = MainStartup.AxMbaxp12
                    SetupInfoTemp = MainStartup.SetupInfo12
                Case 13
                    ComPort = MainStartup.AxMbaxp13
                    SetupInfoTemp = MainStartup.SetupInfo13
                Case 14
                    ComPort = MainStartup.AxMbaxp14
                    SetupInfoTemp = MainStartup.SetupInfo14
                Case 15
                    ComPort = MainStartup.AxMbaxp15
                    SetupInfoTemp = MainStartup.SetupInfo15
                Case 16
                    ComPort = MainStartup.AxMbaxp16
                    SetupInfoTemp = MainStartup.SetupInfo16
                Case 17
                    ComPort = MainStartup.AxMbaxp17
                    SetupInfoTemp = MainStartup.SetupInfo17
                Case 18
                    ComPort = MainStartup.AxMbaxp18
                    SetupInfoTemp = MainStartup.SetupInfo18
                Case 19
                    ComPort = MainStartup.AxMbaxp19
                    SetupInfoTemp = MainStartup.SetupInfo19
                Case 20
                    ComPort = MainStartup.AxMbaxp20
                    SetupInfoTemp = MainStartup.SetupInfo20
                Case 21
                    ComPort = MainStartup.AxMbaxp21
                    SetupInfoTemp = MainStartup.SetupInfo21
                Case 22
                    ComPort = MainStartup.AxMbaxp22
                    SetupInfoTemp = MainStartup.SetupInfo22
                Case 23
                    ComPort = MainStartup.AxMbaxp23
                    SetupInfoTemp = MainStartup.SetupInfo23
                Case 24
                    ComPort = MainStartup.AxMbaxp24
                    SetupInfoTemp = MainStartup.SetupInfo24
                Case 25
                    ComPort = MainStartup.AxMbaxp25
                    SetupInfoTemp = MainStartup.SetupInfo25
                Case 26
                    ComPort = MainStartup.AxMbaxp26
                    SetupInfoTemp = MainStartup.SetupInfo26
                Case 27
                    ComPort = MainStartup.AxMbaxp27
                    SetupInfoTemp = MainStartup.SetupInfo27
                Case 28
                    ComPort = MainStartup.AxMbaxp28
                    SetupInfoTemp = MainStartup.SetupInfo28
                Case 29
                    ComPort = MainStartup.AxMbaxp29
                    SetupInfoTemp = MainStartup.SetupInfo29
                Case 30
                    ComPort = MainStartup.AxMbaxp30
                    SetupInfoTemp = MainStartup.SetupInfo30
                Case 31
                    ComPort = MainStartup.AxMbaxp31
                    SetupInfoTemp = MainStartup.SetupInfo31
                Case 32
                    ComPort = MainStartup.AxMbaxp32
                    SetupInfoTemp = MainStartup.SetupInfo32
                Case 33
                    ComPort = MainStartup.AxMbaxp33
                    SetupInfoTemp = MainStartup.SetupInfo33
                Case 34
                    ComPort = MainStartup.AxMbaxp34
                    SetupInfoTemp = MainStartup.SetupInfo34
                Case 35
                    ComPort = MainStartup.AxMbaxp35
                    SetupInfoTemp = MainStartup.SetupInfo35
                Case 36
                    ComPort = MainStartup.AxMbaxp36
                    SetupInfoTemp = MainStartup.SetupInfo36
                Case 37
                    ComPort = MainStartup.AxMbaxp37
                    SetupInfoTemp = MainStartup.SetupInfo37
                Case 38
                    ComPort = MainStartup.AxMbaxp38
                    SetupInfoTemp = MainStartup.SetupInfo38
                Case 39
                    ComPort = MainStartup.AxMbaxp39
                    SetupInfoTemp = MainStartup.SetupInfo39
                Case 40
                    ComPort = MainStartup.AxMbaxp40
                    SetupInfoTemp = MainStartup.SetupInfo40
                Case 41
                    ComPort = MainStartup.AxMbaxp41
                    SetupInfoTemp = MainStartup.SetupInfo41
                Case 42
                    ComPort = MainStartup.AxMbaxp42
                    SetupInfoTemp = MainStartup.SetupInfo42
                Case 43
                    ComPort = MainStartup.AxMbaxp43
                    SetupInfoTemp = MainStartup.SetupInfo43
                Case 44
                    ComPort = MainStartup.AxMbaxp44
                    SetupInfoTemp = MainStartup.SetupInfo44
                Case 45
                    ComPort = MainStartup.AxMbaxp45
                    SetupInfoTemp = MainStartup.SetupInfo45
                Case 46
                    ComPort = MainStartup.AxMbaxp46
                    SetupInfoTemp = MainStartup.SetupInfo46
                Case 47
                    ComPort = MainStartup.AxMbaxp47
                    SetupInfoTemp = MainStartup.SetupInfo47
                Case 48
                    ComPort = MainStartup.AxMbaxp48
                    SetupInfoTemp = MainStartup.SetupInfo48
                Case 49
                    ComPort = MainStartup.AxMbaxp49
                    SetupInfoTemp = MainStartup.SetupInfo49
                Case 50
                    ComPort = MainStartup.AxMbaxp50
                    SetupInfoTemp = MainStartup.SetupInfo50
            End Select
            Keyboard1.Display1.Text = ""
            Keyboard1.ShowDialog()

            If Keyboard1.Display1.Text <> "" Then
                Dim parsedAddress As IPAddress = Nothing
                If Not IPAddress.TryParse(Keyboard1.Display1.Text, parsedAddress) Then
                    MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
                Else
                    ' The octets go onto the control before the label and TempIPAddress are set. A
                    ' short address like "10.1" is refused before any octet is stored, and the label
                    ' keeps its previous text.
                    Dim parts() As String = Keyboard1.Display1.Text.Split(".")
                    Try
                        If parts.Length < 4 Then Throw New FormatException()

                        ComPort.IPAddr1 = parts(0)
                        ComPort.IPAddr2 = parts(1)
                        ComPort.IPAddr3 = parts(2)
                        ComPort.IPAddr4 = parts(3)

                        IPLabel.Text = Keyboard1.Display1.Text
                        ' Also stores the typed address on MainStartup.
                        MainStartup.TempIPAddress = Keyboard1.Display1.Text

                        ' PopulateIPAddresses is skipped whenever ScanErrorFlag is set.
                        If ScanErrorFlag = False Then
                            PopulateIPAddresses()
                        End If
                        Dim computerName As String = My.Computer.Name

                        ' Retitles the note above the PC's address list with this computer's name.
                        IPNoteLblF.Text = computerName & vbNewLine & "List of IP Addresses" & vbNewLine & "on this PC:"
                        ' IPaddressBtn is only visible when ModbusRTUCkBx is unchecked, so this
                        ' call takes the Ethernet path inside CheckWELVIMEXConnection.
                        CheckWELVIMEXConnection(ComPort, Keyboard1.Display1.Text, SetupInfoTemp)
                    Catch ex As Exception
                        MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                    End Try

                End If

            End If
            ' This runs whether or not an address was entered, so cancelling the keyboard still
            ' refreshes the PC's address list.
            If ScanErrorFlag = False Then
                PopulateIPAddresses()
            End If
        Catch ex As Exception
            MessageBox.Show("Communication Error: " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Takes a Modbus slave address for serial mode. It is shown in NetworkAddr only if it is in
    ''' range and no unit already in the grid uses it.
    ''' </summary>
    Private Sub NetworkAddrBtn_Click(sender As Object, e As EventArgs) Handles NetworkAddrBtn.Click
        Dim Temp As Short = MainStartup.DataGridView1.RowCount + 1
        Dim NumF4ts As Short = MainStartup.DataGridView1.RowCount + 1
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        Dim EnteredAddress As Integer
        If Keyboard1.Display1.Text <> "" Then
            ' A non-numeric entry leaves EnteredAddress at 0, so input such as "abc" fails the range test
            ' below and gets the 1–247 message.
            Integer.TryParse(Keyboard1.Display1.Text, EnteredAddress)
            ' The accepted range is 1 through 247: 247 passes, while 248 and 0 are rejected.
            If (EnteredAddress < 248) And (EnteredAddress > 0) Then
                'Check for duplicate
                Dim IsDuplicate As Boolean = False
                Dim CellAddr As Integer

                For RowIndex As Integer = 0 To MainStartup.DataGridView1.Rows.Count - 1
                    ' Grid cells store the address as "Slave #: " followed by the number.
                    ' Stripping that prefix turns "Slave #: 5" into "5" so it can be compared with
                    ' the typed number.
                    If Integer.TryParse(MainStartup.DataGridView1.Item("NetworkAddress", RowIndex).Value.ToString.Replace("Slave #: ", ""), CellAddr) AndAlso CellAddr = EnteredAddress Then
                        MessageBox.Show("Duplicate Modbus network address found!  Please enter a new and unique address for the network.")
                        IsDuplicate = True
                        Exit For ' No need to continue checking
                    End If
                Next


                ' On a duplicate, NetworkAddr keeps its previous text.
                If Not IsDuplicate Then
                    NetworkAddr.Text = Keyboard1.Display1.Text
                End If
            Else
                MessageBox.Show("Network Address must be between 1 and 247")
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switches the dialog between the serial panel (port, baud rate, network address) and the
    ''' Ethernet panel (IP address and this PC's address list). Each branch shows one set and hides
    ''' the other.
    ''' </summary>
    Private Sub ModbusRTUCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles ModbusRTUCkBx.CheckedChanged
        If ModbusRTUCkBx.Checked = True Then
            SerialBtn.Visible = True
            SerialTitleLbl.Visible = True
            PCComLbl.Visible = True
            PortCmboBx.Visible = True
            BaudRateLbl.Visible = True

            ' Every switch into serial mode resets the baud rate selection to 9600.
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
            OrLbl.Visible = False
            ThumbsUpPxBx.Visible = False
            ConnectLbl.Visible = False
            CommsTitle.Text = "Configure Serial Communications"
            IPAddrLbl.Visible = False

        Else
            ' Unchecking restores the Ethernet controls; whether the address-list controls also
            ' appear depends on ScanErrorFlag below.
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


            IPaddressBtn.Visible = True
            IPLabel0.Visible = True
            IPLabel.Visible = True
            WELVIMEXInfoLbl.Visible = True

            ' After a scan error, the PC address group, its note and the "or" label stay hidden,
            ' while the IP entry controls remain usable.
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
            End If
            CommsTitle.Text = "Configure Ethernet Communications"


        End If
    End Sub
    ''' <summary>
    ''' Appends one line, timestamped to the millisecond, to Communication.log in a fixed folder
    ''' that is created on first use. Every exception is swallowed here, so a failed write never
    ''' interrupts the connection steps that call it.
    ''' </summary>
    Private Sub WriteToLog(message As String)
        Try
            Dim logFolder As String = "C:\ProgramData\ProcessView\Debug Files"
            If Not Directory.Exists(logFolder) Then
                Directory.CreateDirectory(logFolder)
            End If

            Dim logFile As String = Path.Combine(logFolder, "Communication.log")

            Dim logEntry As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} - {message}{Environment.NewLine}"
            File.AppendAllText(logFile, logEntry)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Logs the start, then routes by the serial checkbox: checked goes to the Modbus RTU handler,
    ''' unchecked to the Ethernet handler with the typed address. Anything thrown by either handler
    ''' is passed to HandleConnectionError with code -1.
    ''' </summary>
    Private Sub CheckWELVIMEXConnection(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String, SetupInfoTemp As SetupInfo)
        Try
            WriteToLog("Starting WELVIMEX connection check...")

            If ModbusRTUCkBx.Checked Then
                HandleModbusRTUConnection(ComPort, SetupInfoTemp)
            Else
                HandleEthernetConnection(ComPort, IPAddress1, SetupInfoTemp)
            End If

        Catch ex As Exception
            HandleConnectionError(ex, "Main connection check failed", -1)
        End Try
    End Sub

    ''' <summary>
    ''' Sends one ICMP echo with the default timeout and logs the status and round-trip time. It
    ''' returns True only for IPStatus.Success; any other status, or an exception such as an
    ''' unresolvable host name, logs the reason and returns False.
    ''' </summary>
    Private Function PingDevice(ipAddress As String) As Boolean

        WriteToLog("=== Starting Ping Test ===")
        WriteToLog($"Attempting to ping IP: {ipAddress}")
        Try
            Using ping As New Ping()
            Dim reply As PingReply = ping.Send(ipAddress)

            WriteToLog($"Ping Status: {reply.Status}")
            WriteToLog($"Round Trip Time: {reply.RoundtripTime} ms")

            If reply.Status = IPStatus.Success Then
                WriteToLog("Ping successful")
                Return True
            Else
                WriteToLog($"Ping failed with status: {reply.Status}")
                Return False
            End If
            End Using
        Catch ex As Exception
            WriteToLog($"Ping error: {ex.Message}")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' A network address must have been entered first; without one, this warns and returns before
    ''' touching the port.
    ''' </summary>
    Private Sub HandleModbusRTUConnection(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As Profile.Utility.SetupInfo)
        Try
            WriteToLog("Initiating Modbus RTU connection...")

            If String.IsNullOrEmpty(NetworkAddr.Text) Then
                MessageBox.Show("Please enter a valid network Modbus Address for the network for this Controller")
                WriteToLog("Error: No network address provided")
                Exit Sub
            End If

            ' An already connected control is reused as is. Only a closed one gets settings built
            ' from SetupInfoTemp, applied, and an open attempt, and a failed open returns without
            ' reaching the success handling.
            If Not ComPort.IsConnected Then
                Dim settings = ConfigureModbusRTUSettings(SetupInfoTemp)
                ApplyModbusRTUSettings(ComPort, settings)

                If Not OpenModbusConnection(ComPort) Then
                    WriteToLog("Failed to open Modbus RTU connection")
                    Exit Sub
                End If
            End If

            ' Reached with either a newly opened port or an existing connection; "Serial Port"
            ' names the connection type passed on.
            HandleSuccessfulConnection(ComPort, SetupInfoTemp, "Serial Port")

        Catch ex As Exception
            HandleConnectionError(ex, "Modbus RTU connection failed", -1)
        End Try
    End Sub

End Class
