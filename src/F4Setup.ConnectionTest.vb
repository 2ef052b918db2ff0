Imports System.Net
Imports MBAXPLib

Partial Public Class F4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Picks the connection slot for the next controller, lets the user type an address on the
    ''' Keyboard1 dialog, and stores a parsed IPv4 address on that slot. The slot number is the grid
    ''' row count plus one, so with 3 rows the fourth control, MainStartup.AxMbaxp4, is chosen.
    ''' </summary>
    Private Sub IPaddressBtn_Click_1(sender As Object, e As EventArgs) Handles IPaddressBtn.Click
        Dim Index As Int16 = MainStartup.DataGridView1.RowCount + 1
        ' Only counts 1 through 50 have a case. With 50 or more rows already in the grid nothing
        ' matches, and ComPort keeps whatever it held before this click.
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

        ' Clearing the display before showing the dialog means an empty result after it closes can
        ' only come from the user entering nothing, which skips every change below.
        Keyboard1.Display1.Text = ""
        Keyboard1.ShowDialog()
        If Keyboard1.Display1.Text <> "" Then
            Dim ipaddr1 As IPAddress = Nothing
            ' IPAddress.TryParse also accepts shorthand forms such as "10.1" and IPv6 text, so
            ' passing this check does not guarantee four dotted parts.
            If Not IPAddress.TryParse(Keyboard1.Display1.Text, ipaddr1) Then
                MsgBox("Invalid Address, Enter IP format as XXX.XXX.XXX.XXX")
            Else
                Dim ipSplit4() As String = Keyboard1.Display1.Text.Split(".")

                ' If the text has fewer than four parts, a FormatException is thrown before any
                ' octet is stored and the Catch shows the format message. In that case neither
                ' IPLabel nor ComPort is updated.
                Try
                    If ipSplit4.Length < 4 Then Throw New FormatException()
                    ComPort.IPAddr1 = ipSplit4(0)
                    ComPort.IPAddr2 = ipSplit4(1)
                    ComPort.IPAddr3 = ipSplit4(2)
                    ComPort.IPAddr4 = ipSplit4(3)
                    ' IPLabel is written only after all four octets are stored, so it shows the
                    ' last address fully accepted by the slot.
                    IPLabel.Text = Keyboard1.Display1.Text
                    PopulateIPAddresses()

                    Dim hostName As String = My.Computer.Name
                    ' My.Computer.Name supplies the local machine name used as the heading of the
                    ' address note.
                    IPNoteLbl.Text = hostName & vbCrLf & "List of IP Addresses" & vbCrLf & "on this PC:"

                Catch ex As FormatException
                    MessageBox.Show("IPAddress was entered in the wrong format XXX.XXX.XXX.XXX")
                Catch ex As Exception
                    MessageBox.Show(ex.Message)
                End Try


            End If
        End If

        ' This runs after the If blocks whether or not it already ran inside the Try, so the list
        ' also refreshes after a cancel or an invalid address.
        PopulateIPAddresses()

    End Sub
    ''' <summary>
    ''' Connects the given slot to a controller over TCP and reads one holding register to confirm
    ''' that a device answers. A nonzero value marks success, shows the connected indicator and
    ''' moves to the second tab. IPAddress1 must have at least four dot-separated parts and
    ''' NetworkAddr must hold a number that fits Int16, otherwise the split indexing or
    ''' Convert.ToInt16 throws out of this method.
    ''' </summary>
    Private Sub CheckWELVIMEXConnection(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal IPAddress1 As String)

        Dim ipSplit4() As String = IPAddress1.Split(".")

        ComPort.IPAddr1 = ipSplit4(0)
        ComPort.IPAddr2 = ipSplit4(1)
        ComPort.IPAddr3 = ipSplit4(2)
        ComPort.IPAddr4 = ipSplit4(3)
        ' ConnectTimeout, Connection and the license call are all set before any open, so a fresh
        ' OpenConnection uses TCP mode with these values.
        ComPort.ConnectTimeout = 5000

        ComPort.Connection = enumConnection.conTCP_ComPortMore
        ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
        ' The first octet string is compared numerically here, so an address starting with "0"
        ' leaves any existing connection as it is. Any other address closes first, so the open
        ' below uses the octets just written.
        If ipSplit4(0) <> 0 Then
            ComPort.CloseConnection()
        End If

        If ComPort.IsConnected() = False Then
            ComPort.OpenConnection()
        End If

        ' When the open did not succeed, the final Else hides the indicator and reports failure
        ' without reading anything.
        If ComPort.IsConnected() = True Then
            Dim Count1 As Integer
            Dim ReadOK As Boolean = True
            Dim Index As Integer = 0

            ' The returned code is discarded here; the result is checked again through
            ' GetLastError after the read.
            ComPort.GetLastError()
            ' Slot 0 requests one holding register starting at 603 (Index is always 0 here) from
            ' the unit number typed in NetworkAddr. UpdateOnce, IsBusy and Register below all
            ' refer to that same slot 0.
            ComPort.ReadHoldingRegisters(0, Convert.ToInt16(NetworkAddr.Text), 603 + Index, 1, MainStartup.UpdateRate0)

            ComPort.UpdateOnce(0)

            ' The wait is a loop count, not a clock time. It spins while the slot is busy and sets
            ' ReadOK to False when the count reaches MainStartup.TimeoutCount.
            Count1 = 0
            While ComPort.IsBusy(0) And Count1 < MainStartup.TimeoutCount
                Count1 = Count1 + 1
                If Count1 = MainStartup.TimeoutCount Then
                    ReadOK = False
                End If
            End While

            ' On a timeout the Else at the end of this block hides the indicator and shows a
            ' timeout message.
            If ReadOK Then
                Dim PMCheck As Integer = ComPort.Register(0, 0)
                ' A read error shows "Read Timeout" and clears ReadOK, which sends the test below
                ' to the failure branch.
                If ComPort.GetLastError <> enumErrorCodes.ecsNoErr Then
                    ComPort.GetLastError()
                    MessageBox.Show("Read Timeout")
                    ReadOK = False
                End If
                ' Success needs ReadOK, a loop count under the fixed 50000 and a nonzero register
                ' value. A value of 0 always falls to the failure branch.
                If ReadOK And Count1 < 50000 And PMCheck <> 0 Then
                    ThumbsUpPxBx.Visible = True
                    ConnectLbl.Visible = True
                    ConnectLbl.ForeColor = Color.Green
                    ConnectLbl.Font = New Font("Arial", 16, FontStyle.Bold)
                    ConnectLbl.Text = "F4" & vbCrLf & "Connected!"
                    ' IPLabel now holds the address that answered, which is the text Button1_Click
                    ' passes back to this method.
                    IPLabel.Text = IPAddress1
                    PopulateIPAddresses()
                    MessageBox.Show("F4 Connection Sucessful!, you will know be taken to the Sensor Setup Screen.  Please make sure that all sensors being used in your application are enabled and are mapped to the appropriate sensor function")
                    ' MessageBox.Show blocks, so the switch to tab index 1 happens only after the
                    ' user dismisses the confirmation.
                    SetupTab.SelectedIndex = 1
                    ComPort.IsConnected()
                Else
                    ReadOK = False

                    ThumbsUpPxBx.Visible = False
                    ConnectLbl.Visible = False
                    ' Within the failure branch, a register value of 37 gets its own message and
                    ' every other value gets the general network message.
                    If PMCheck = 37 Then
                        MessageBox.Show("F4 discovered for this IP Address, please select a different IP Address for the PM Controller")
                    Else
                        MessageBox.Show("F4 Connection Unsuccessful! Make sure your PC and the F4 Controller are on the same Network Subnet Address Please read the help file Section: Getting Started.")


                    End If

                End If

            Else
                ThumbsUpPxBx.Visible = False
                ConnectLbl.Visible = False
                MessageBox.Show("Read Timeout")
            End If
        Else
            ' Here the open itself failed, so the indicator is hidden without any register read.
            ThumbsUpPxBx.Visible = False
            ConnectLbl.Visible = False
            MessageBox.Show("Connection Unsuccessful! Make sure your PC and the WELVIMEX are on the same Network Subnet Address Please read the help file Section: Getting Started")

        End If

    End Sub

    ''' <summary>
    ''' Re-runs the connection check with the slot and address that IPaddressBtn_Click_1 last
    ''' stored. IPLabel must already show a four-part address.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        CheckWELVIMEXConnection(ComPort, IPLabel.Text)
    End Sub

    ''' <summary>
    ''' Each of these four handlers toggles only its own button. The label is the whole state, so
    ''' code that reads these inputs must compare Text with "Used" exactly.
    ''' </summary>
    Private Sub DigitalInBtn1_Click(sender As Object, e As EventArgs) Handles DigitalInBtn1.Click
        If DigitalInBtn1.Text = "Used" Then
            DigitalInBtn1.Text = "Not Used"
        Else
            DigitalInBtn1.Text = "Used"
        End If
    End Sub

    Private Sub DigitalInBtn2_Click(sender As Object, e As EventArgs) Handles DigitalInBtn2.Click
        If DigitalInBtn2.Text = "Used" Then
            DigitalInBtn2.Text = "Not Used"
        Else
            DigitalInBtn2.Text = "Used"
        End If
    End Sub

    Private Sub DigitalInBtn3_Click(sender As Object, e As EventArgs) Handles DigitalInBtn3.Click
        If DigitalInBtn3.Text = "Used" Then
            DigitalInBtn3.Text = "Not Used"
        Else
            DigitalInBtn3.Text = "Used"
        End If
    End Sub

    Private Sub DigitalInBtn4_Click(sender As Object, e As EventArgs) Handles DigitalInBtn4.Click
        If DigitalInBtn4.Text = "Used" Then
            DigitalInBtn4.Text = "Not Used"
        Else
            DigitalInBtn4.Text = "Used"
        End If
    End Sub

    Private Sub UnitsTxBx3_TextChanged(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Validates the chosen COM port, baud rate and unit address, then reads holding register 0
    ''' over serial Modbus RTU and reports success or a specific diagnosis. An already connected
    ''' slot on the same port is reused and left open; otherwise slot 50 is configured, opened and
    ''' closed again in Finally. Every early Exit Sub still passes through Finally, which re-enables
    ''' the button and resets the cursor.
    ''' </summary>
    Private Sub TestModbusBtn_Click(sender As Object, e As EventArgs) Handles TestModbusBtn.Click

        Dim TestPort As AxMBAXPLib.AxMbaxp = Nothing
        Dim sb As New System.Text.StringBuilder ' Use StringBuilder for efficient string concatenation
        Dim SelectedPortStr As String = ""
        Dim PortNumber As Integer = 0
        Dim SelectedBaudRate As Integer = 0
        Dim F4Address As Integer = 0
        Dim UsingMainConnection As Boolean = False

        Try
            ' ================================================================
            ' STEP 0: Validate user inputs before testing
            ' ================================================================
            If PortCmboBx.SelectedItem Is Nothing OrElse
               String.IsNullOrWhiteSpace(PortCmboBx.SelectedItem.ToString()) Then
                MessageBox.Show("Please select a COM Port before testing.",
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Focus moves back to the empty combo box so the user can pick a port straight
                ' away.
                PortCmboBx.Focus()
                Exit Sub
            End If

            SelectedPortStr = PortCmboBx.SelectedItem.ToString()

            ' Extract port number from string like "COM3" -> 3
            If Not Integer.TryParse(SelectedPortStr.Replace("COM", "").Trim(), PortNumber) OrElse PortNumber < 1 Then
                ' Replace is case-sensitive, so "com3" stays "com3", TryParse fails and this
                ' message appears. "COM0" parses to 0 and is rejected by the range test.
                MessageBox.Show($"The selected COM Port '{SelectedPortStr}' is not valid.{vbCrLf}" &
                              "Expected format: COM1, COM2, etc.",
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If BaudRateCmboBx.SelectedItem Is Nothing OrElse
               String.IsNullOrWhiteSpace(BaudRateCmboBx.SelectedItem.ToString()) Then
                MessageBox.Show("Please select a Baud Rate before testing.",
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                BaudRateCmboBx.Focus()
                Exit Sub
            End If

            ' The parsed baud value appears only in the report text. The rate actually set on a
            ' fresh slot is chosen from SelectedIndex further down.
            If Not Integer.TryParse(BaudRateCmboBx.SelectedItem.ToString(), SelectedBaudRate) Then
                MessageBox.Show("The selected Baud Rate is not valid.",
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Not Integer.TryParse(NetworkAddr.Text.Trim(), F4Address) Then
                MessageBox.Show("Please enter a valid F4 Network Address (1-247) before testing.",
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' This matches the Modbus serial unit address range. Address 0 is broadcast in that
            ' standard and would get no reply.
            If F4Address < 1 OrElse F4Address > 247 Then
                MessageBox.Show("The F4 Network Address must be between 1 and 247." & vbCrLf &
                              "Current value: " & F4Address.ToString(),
                              "Validation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' ================================================================
            ' PRE-CHECK: Verify the COM port actually exists before trying
            '             to open it. This produces a clear error message
            '             instead of an OS-level "file not found" exception.
            ' ================================================================
            Dim AvailablePorts() As String = System.IO.Ports.SerialPort.GetPortNames()
            ' Names from GetPortNames are compared case-insensitively, so a listed "com3" still
            ' matches a selected "COM3".
            Dim PortFound As Boolean = False

            For Each Port As String In AvailablePorts
                If Port.ToUpper() = SelectedPortStr.ToUpper() Then
                    PortFound = True
                    Exit For
                End If
            Next

            If Not PortFound Then
                ' ===========================================================
                ' COM Port not found on this PC
                ' ===========================================================
                sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
                sb.AppendLine("")
                sb.AppendLine("DIAGNOSIS: COM Port Not Found")
                sb.AppendLine("")
                sb.AppendLine($"The port '{SelectedPortStr}' was not detected on this PC.")
                sb.AppendLine("This can happen if:")
                sb.AppendLine("  - The USB-to-Serial adapter was unplugged")
                sb.AppendLine("  - The device driver is not installed")
                sb.AppendLine("  - The port was removed since the form loaded")
                sb.AppendLine("")
                sb.AppendLine("Ports currently available:")

                ' An empty port list gets an explicit line, so the report never ends with an empty
                ' heading.
                If AvailablePorts.Length = 0 Then
                    sb.AppendLine("  (none detected)")
                Else
                    For Each Port As String In AvailablePorts
                        sb.AppendLine($"  {Port}")
                    Next
                End If

                MessageBox.Show(sb.ToString(),
                              "Communication Test Failed",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Error)
                Exit Sub
            End If

            ' ================================================================
            ' STEP 1: Show a busy indicator to the user
            ' ================================================================
            Me.Cursor = Cursors.WaitCursor
            ' With the button disabled, a second click cannot start another test while this one
            ' blocks the UI thread.
            TestModbusBtn.Enabled = False
            TestModbusBtn.Text = "Testing..."
            Application.DoEvents() ' Force UI update so user sees the "Testing..." label

            ' Try to read the new status or current status for ComPort1...ComPort50 to see if one of the connections
            ' is on this port
            For I1 As Integer = 1 To 50

                Try
                    ' GetAxMbaxpByIndex is called for each index 1 through 50. An exception for
                    ' one index is swallowed, so the scan continues with the next.
                    Dim TestPort1 As AxMBAXPLib.AxMbaxp = GetAxMbaxpByIndex(I1)
                    If TestPort1 IsNot Nothing Then
                        If TestPort1.IsConnected Then
                            ' A slot is reused only when it is connected and its Connection equals
                            ' the number parsed from the port name, for example 3 for "COM3". The
                            ' first such slot wins, and its existing baud and framing settings are
                            ' kept instead of the ones chosen on this form.
                            If TestPort1.Connection = PortNumber Then
                                TestPort = TestPort1
                                UsingMainConnection = True
                                Exit For

                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Next


            If Not UsingMainConnection Then
                ' No port available - use port 50 with test parameters
                TestPort = MainStartup.AxMbaxp50
                TestPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
                TestPort.ProtocolMode = enumMode.mdMaster
                ' SelectedIndex 0 gives 38400 and any other index gives 19200, regardless of the
                ' number shown in the selected item.
                If BaudRateCmboBx.SelectedIndex = 0 Then
                    TestPort.BaudRate = enumBaud.bd38400
                Else
                    TestPort.BaudRate = enumBaud.bd19200
                End If

                ' Framing is fixed at 8 data bits, no parity and one stop bit. A controller set to
                ' other framing will not answer, and the test reports a timeout or an error.
                TestPort.Parity = enumParity.prNone
                TestPort.StopBits = enumStopBits.sbOne
                TestPort.DataBits = enumBits.bt8Bit
                ' A serial link is selected by setting Connection to the COM number, which is the
                ' same value the scan above compares against.
                TestPort.Connection = PortNumber
                TestPort.ConnectTimeout = 5000
                TestPort.DelayBetweenPoll = MainStartup.PollDelay

                ' Open the serial port connection
                TestPort.OpenConnection()

                ' Verify the connection was actually established
                If Not TestPort.IsConnected() Then
                    Dim PortOpenError As Integer = TestPort.GetLastError()

                    sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
                    sb.AppendLine("")
                    sb.AppendLine("DIAGNOSIS: Could Not Open Serial Port")
                    sb.AppendLine("")
                    sb.AppendLine($"The connection to {SelectedPortStr} could not be opened.")
                    sb.AppendLine("")

                    ' Zero from GetLastError means no code was recorded, so the code and
                    ' description lines are left out.
                    If PortOpenError <> 0 Then
                        sb.AppendLine($"Error Code:  {PortOpenError.ToString()}")
                        sb.AppendLine($"Description: {GetModbusErrorDescription(PortOpenError)}")
                        sb.AppendLine("")
                    End If

                    sb.AppendLine("Possible Causes:")
                    sb.AppendLine("  - The COM port is in use by another application")
                    sb.AppendLine("  - The COM port does not exist or driver is not installed")
                    sb.AppendLine("  - The USB-to-Serial adapter was unplugged")
                    sb.AppendLine("")
                    sb.AppendLine("Test Parameters:")
                    sb.AppendLine($"  COM Port:         {SelectedPortStr}")
                    sb.AppendLine($"  Baud Rate:        {SelectedBaudRate.ToString()}")
                    sb.AppendLine($"  Network Address:  {F4Address.ToString()}")

                    MessageBox.Show(sb.ToString(),
                                  "Communication Test Failed",
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ' ================================================================
            ' STEP 3: Send a Modbus status request to the F4 controller
            ' ================================================================
            Dim Count1 As Integer
            'Lets try a simple register read for register holding 0000 - if we connect to it, we'll read the value
            'of this register
            TestPort.ReadHoldingRegisters(0, Convert.ToInt16(F4Address), 0, 1, MainStartup.UpdateRate0)
            ' UpdateOnce(0) sends the request queued on slot 0 a single time; the loop below waits
            ' for it to finish.
            TestPort.UpdateOnce(0)

            Count1 = 0
            ' This is the same counted wait as in CheckWELVIMEXConnection. Count1 ends at TimeoutCount
            ' only if the slot was still busy on every pass.
            While TestPort.IsBusy(0) And Count1 < MainStartup.TimeoutCount
                Count1 += 1
            End While

            ' The error is captured right after the wait and before Register is read. Because the
            ' timeout test comes first, a timed-out request is reported as a timeout even if an
            ' error code is also set.
            Dim ReceiveErrorCode As Integer = TestPort.GetLastError()

            ' ================================================================
            ' STEP 4: Analyze the result and provide detailed feedback
            ' ================================================================
            If Count1 >= MainStartup.TimeoutCount Then
                ' --- TIMEOUT: Serial port opened OK but no response received ---
                sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
                sb.AppendLine("")
                sb.AppendLine("DIAGNOSIS: Communication Timeout")
                sb.AppendLine("")
                sb.AppendLine($"The request was sent on {SelectedPortStr} but no response")
                sb.AppendLine("was received from the F4 controller within the timeout period.")
                sb.AppendLine("")
                sb.AppendLine("Test Parameters:")
                sb.AppendLine($"  COM Port:         {SelectedPortStr}")
                sb.AppendLine($"  Baud Rate:        {SelectedBaudRate.ToString()}")
                sb.AppendLine($"  Network Address:  {F4Address.ToString()}")
                ' The convention numbers holding registers from 40001 upward, so address 0 is
                ' shown as register 40001.
                sb.AppendLine($"  Register Read:    40001 (address 0)")
                sb.AppendLine("")
                sb.AppendLine("Possible Causes:")
                sb.AppendLine("  - The F4 controller is not powered on")
                sb.AppendLine("  - Incorrect network address (check DIP switches / settings)")
                sb.AppendLine("  - Baud rate mismatch between PC and controller")
                sb.AppendLine("  - Wiring issue on RS-485 A/B lines or loose connections")
                sb.AppendLine("  - RS-485 adapter TX/RX lines are swapped")
                sb.AppendLine("  - Termination resistor may be needed on the bus")

                MessageBox.Show(sb.ToString(),
                              "Communication Test Failed",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Error)

            ElseIf ReceiveErrorCode <> 0 Then
                ' --- A MODBUS ERROR CODE WAS RETURNED ---
                Dim ErrorDesc As String = GetModbusErrorDescription(ReceiveErrorCode)

                sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
                sb.AppendLine("")
                sb.AppendLine("DIAGNOSIS: Modbus Error Response")
                sb.AppendLine("")
                sb.AppendLine("The controller responded with an error.")
                sb.AppendLine("")
                sb.AppendLine($"Error Code:  {ReceiveErrorCode.ToString()}")
                sb.AppendLine($"Description: {ErrorDesc}")
                sb.AppendLine("")
                sb.AppendLine("Test Parameters:")
                sb.AppendLine($"  COM Port:         {SelectedPortStr}")
                sb.AppendLine($"  Baud Rate:        {SelectedBaudRate.ToString()}")
                sb.AppendLine($"  Network Address:  {F4Address.ToString()}")
                sb.AppendLine("  Register Read:    40001 (address 0)")
                sb.AppendLine("")
                sb.AppendLine("Suggestions:")
                sb.AppendLine("  - Verify the baud rate matches the controller setting")
                sb.AppendLine("  - Confirm the network address is correct")
                sb.AppendLine("  - Check all cable connections")

                MessageBox.Show(sb.ToString(),
                              "Communication Test Failed",
                              MessageBoxButtons.OK,
                              MessageBoxIcon.Error)

            Else
                ' --- SUCCESS: Register read returned data with no error ---
                Dim TempReadOK As Integer = TestPort.Register(0, 0)

                ' Reading the value can set its own error, which is checked separately from
                ' ReceiveErrorCode. In that case the value is discarded and the code comes from a
                ' fresh GetLastError call.
                If TestPort.GetLastError <> enumErrorCodes.ecsNoErr Then
                    sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
                    sb.AppendLine("")
                    sb.AppendLine("DIAGNOSIS: Register Read Error")
                    sb.AppendLine("")
                    sb.AppendLine("The port opened and the controller was reached, but")
                    sb.AppendLine("the register value could not be read successfully.")
                    sb.AppendLine("")
                    sb.AppendLine($"Error Code: {TestPort.GetLastError.ToString()}")
                    sb.AppendLine("")
                    sb.AppendLine("This may indicate a partial communication issue.")
                    sb.AppendLine("Please check your wiring and try again.")

                    MessageBox.Show(sb.ToString(),
                                  "Communication Test Failed",
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Error)
                Else
                    ' On success the box shows the raw value read from address 0 next to the
                    ' settings that produced it.
                    MessageBox.Show("Modbus RTU Communication Test PASSED!" & vbCrLf & vbCrLf &
                                  "Successfully communicated with F4 controller." & vbCrLf & vbCrLf &
                                  $"  COM Port:         {SelectedPortStr}" & vbCrLf &
                                  $"  Baud Rate:        {SelectedBaudRate.ToString()}" & vbCrLf &
                                  $"  Network Address:  {F4Address.ToString()}" & vbCrLf &
                                  $"  Register 40001:   {TempReadOK.ToString()}" & vbCrLf & vbCrLf &
                                  "The serial port and controller are communicating properly.",
                                  "Communication Test Passed",
                                  MessageBoxButtons.OK,
                                  MessageBoxIcon.Information)
                End If
            End If

        Catch ex As Exception
            ' Catch any unexpected runtime errors
            sb.Clear()
            ' sb.Clear() drops any text a branch built before the exception, so the box shows only
            ' this report.
            sb.AppendLine("===  Modbus RTU Communication Test FAILED  ===")
            sb.AppendLine("")
            sb.AppendLine("DIAGNOSIS: Unexpected Error")
            sb.AppendLine("")
            sb.AppendLine("An unexpected error occurred during the test.")
            sb.AppendLine("")
            sb.AppendLine($"Error Type:    {ex.GetType().Name}")
            sb.AppendLine($"Error Message: {ex.Message}")
            sb.AppendLine("")

            If ex.InnerException IsNot Nothing Then
                sb.AppendLine($"Inner Error:   {ex.InnerException.Message}")
                sb.AppendLine("")
            End If

            sb.AppendLine("Test Parameters:")
            ' Each parameter falls back to "(not set)" while it still has its starting value. For
            ' example, an exception before the baud parse shows Baud Rate as "(not set)".
            sb.AppendLine($"  COM Port:         {If(SelectedPortStr <> "", SelectedPortStr, "(not set)")}")
            sb.AppendLine($"  Baud Rate:        {If(SelectedBaudRate > 0, SelectedBaudRate.ToString(), "(not set)")}")
            sb.AppendLine($"  Network Address:  {If(F4Address > 0, F4Address.ToString(), "(not set)")}")

            MessageBox.Show(sb.ToString(),
                          "Communication Test Failed",
                          MessageBoxButtons.OK,
                          MessageBoxIcon.Error)

        Finally
            ' ================================================================
            ' STEP 5: Always close the temporary connection and restore UI
            ' ================================================================

            Try
                ' A reused slot belongs to an existing connection and stays open. Only slot 50,
                ' when this handler configured it, is closed.
                If TestPort IsNot Nothing AndAlso Not UsingMainConnection Then
                    TestPort.CloseConnection()
                End If
            Catch
                ' Ignore errors during close - the port may already be closed
            End Try

            ' The caption is written back as fixed two-line text, whatever the button showed
            ' before the click.
            TestModbusBtn.Text = "Test Modbus" & vbCrLf & "Communication"
            TestModbusBtn.Enabled = True
            Me.Cursor = Cursors.Default

        End Try

    End Sub
    Private Function GetModbusErrorDescription(ByVal ErrorCode As Integer) As String
        ' ================================================================
        ' Returns a user-friendly description for common Modbus RTU
        ' error codes returned by the AxMbaxp control and the F4 controller.
        ' ================================================================

        Select Case ErrorCode
            ' Codes 1 through 8 follow the standard Modbus exception codes that a slave returns in
            ' an error reply.
            Case 1
                Return "Illegal Function - The function code is not recognized by the controller."
            Case 2
                Return "Illegal Data Address - The register address is not valid for this controller."
            Case 3
                Return "Illegal Data Value - The data value in the request is not acceptable."
            Case 4
                Return "Slave Device Failure - The controller encountered an internal error."
            Case 5
                Return "Acknowledge - The controller accepted the request but needs more time."
            Case 6
                Return "Slave Device Busy - The controller is busy processing another request."
            Case 7
                Return "Negative Acknowledge - The controller cannot perform the requested action."
            Case 8
                Return "Memory Parity Error - The controller detected a memory parity error."
            ' Codes 100 to 103 map to link-level descriptions. Any other value, including
            ' negatives, falls to Case Else, which echoes the number; for example, 42 gives
            ' "Unknown error code (42)".
            Case 100
                Return "Response Timeout - No response was received within the timeout period."
            Case 101
                Return "CRC Error - The response had a CRC checksum mismatch (noise or wiring issue)."
            Case 102
                Return "Port Error - The serial port could not be opened or configured."
            Case 103
                Return "Connection Error - The connection to the serial port failed."
            Case Else
                Return "Unknown error code (" & ErrorCode.ToString() & "). Check AxMbaxp documentation."
        End Select

    End Function
End Class
