Imports System.Net.NetworkInformation
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Partial Public Class MCT4Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a ConnectionSettings from the form controls, setting only NetworkAddress,
    ''' ComPortNumber and BaudRate; the other fields ApplyModbusRTUSettings copies keep the values
    ''' ConnectionSettings gives them. It also writes the COM port number and real baud rate onto
    ''' the SetupInfoTemp argument, and wraps any failure in a new exception that carries the
    ''' original as InnerException.
    ''' </summary>
    Private Function ConfigureModbusRTUSettings(ByVal SetupInfoTemp As SetupInfo) As ConnectionSettings
        Dim settings As New ConnectionSettings()

        WriteToLog("Configuring Modbus RTU settings...")

        ' Convert.ToInt16 throws on empty or non-numeric text and on values outside -32768 to
        ' 32767; those errors land in the Catch below.
        Try
            ' Configure network address
            settings.NetworkAddress = Convert.ToInt16(Me.NetworkAddr.Text)
            WriteToLog(String.Format("Network Address set to: {0}", settings.NetworkAddress))

            ' Configure COM port settings
            If Me.PortCmboBx.SelectedIndex >= 0 Then
                ' SelectedIndex being 0 or more guarantees SelectedItem is set, so ToString here
                ' does not see Nothing.
                Dim selectedItem = Me.PortCmboBx.SelectedItem.ToString()
                If selectedItem.StartsWith("COM", StringComparison.OrdinalIgnoreCase) Then
                    Dim comPortNum As Integer
                    ' Substring(3) drops the three-letter prefix: "COM4" parses to 4, and "com12"
                    ' is accepted too because the prefix check ignores case, while "COMX" fails
                    ' TryParse and throws.
                    If Integer.TryParse(selectedItem.Substring(3), comPortNum) Then
                        settings.ComPortNumber = comPortNum
                        SetupInfoTemp.ComPort = comPortNum
                        WriteToLog(String.Format("COM Port set to: {0} (number: {1})", selectedItem, comPortNum))
                    Else
                        Throw New Exception($"Invalid COM port format: {selectedItem}")
                    End If
                Else
                    Throw New Exception($"Invalid COM port format: {selectedItem}")
                End If
            Else
                Throw New Exception("No COM port selected")
            End If

            ' Configure baud rate
            Select Case Me.BaudRateCmboBx.SelectedIndex
                ' The control receives a rate code while SetupInfoTemp receives the rate in bits
                ' per second, so the two values are in different units.
                Case 0
                    settings.BaudRate = 8 ' 38400 bps
                    SetupInfoTemp.BaudRate = 38400
                Case 1
                    settings.BaudRate = 7 ' 19200 bps
                    SetupInfoTemp.BaudRate = 19200
                ' Case Else also covers index -1, so a baud combo with nothing selected yields
                ' 9600 instead of an error.
                Case Else
                    settings.BaudRate = 5 ' 9600 bps
                    SetupInfoTemp.BaudRate = 9600
            End Select

            WriteToLog(String.Format("Configured baud rate: {0}", SetupInfoTemp.BaudRate))

            Return settings

        Catch ex As Exception
            WriteToLog(String.Format("Error configuring Modbus RTU settings: {0}", ex.Message))
            ' Callers see only this generic message; the specific cause was logged just above and
            ' stays reachable through InnerException.
            Throw New Exception("Failed to configure Modbus RTU settings", ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies a prepared ConnectionSettings onto the Modbus control, sets the poll delay and
    ''' licence, and has no Try, so any exception from a property setter reaches the caller
    ''' unchanged.
    ''' </summary>
    Private Sub ApplyModbusRTUSettings(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal settings As ConnectionSettings)
        WriteToLog("Applying Modbus RTU settings to COM port...")

        ComPort.BaudRate = settings.BaudRate
        ComPort.ProtocolMode = settings.ProtocolMode
        ComPort.Parity = settings.Parity
        ComPort.StopBits = settings.StopBits
        ComPort.DataBits = settings.DataBits
        ' On this serial path Connection holds the COM port number, while
        ' ConfigureEthernetSettings writes 0 into the same property.
        ComPort.Connection = settings.ComPortNumber

        ' CShort rounds MainStartup.PollDelay and throws OverflowException when the value lies
        ' outside the Short range.
        ComPort.DelayBetweenPoll = CShort(MainStartup.PollDelay)
        ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")

    End Sub

    ''' <summary>
    ''' Runs the Ethernet checks in a fixed order: format, subnet, TCP port 502, extended ping,
    ''' plain ping. It then configures the control, opens it and reports success. Format, port and
    ''' ping failures show a message box and return without calling HandleConnectionError, so the UI
    ''' is not reset on those paths. Any exception goes to HandleConnectionError with -1, meaning no
    ''' code is appended.
    ''' </summary>
    Private Sub HandleEthernetConnection(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal IPAddress1 As String, ByVal SetupInfoTemp As SetupInfo)
        Try

            WriteToLog("=== Starting Ethernet Connection Process ===")
            WriteToLog($"Attempting connection to IP: {IPAddress1}")

            ' Check ComPort state
            WriteToLog($"Current connection state: {If(ComPort.IsConnected(), "Connected", "Disconnected")}")

            ' Add IP address validation
            If Not ValidateIPAddress(IPAddress1) Then
                WriteToLog($"Invalid IP address format: {IPAddress1}")
                MessageBox.Show("Invalid IP address format. Please enter a valid IP address (e.g., 192.168.1.100)",
                              "IP Address Error")
                Return
            End If

            ' Check network interface first
            If Not CheckNetworkInterface(IPAddress1) Then
                ' A subnet mismatch is only logged, and the sequence continues, so a device
                ' reachable through a router still gets tested.
                WriteToLog("Device is not on the same subnet")
            End If

            ' Port check
            If Not ValidateModbusPort(IPAddress1, 502) Then
                ' Reached when ValidateModbusPort cannot complete a TCP connect within its two
                ' second wait or the connect is refused, and the method stops before any ping or
                ' control setup.
                WriteToLog("Modbus TCP port is not accessible")
                MessageBox.Show("Unable to connect to the Modbus TCP port. Please check if the device is configured correctly.",
                              "Port Error")
                Return
            End If

            ' Add extended ping test
            If Not ExtendedPingTest(IPAddress1) Then
                ' This failure only warns the user; execution falls through to the plain ping.
                WriteToLog("Extended connectivity test failed")
                MessageBox.Show("Connection quality test failed. The network connection may be unstable.",
                              "Connection Quality Error")
                ' Continue despite failure as it's just a quality issue
            End If

            ' Then do normal ping check
            If Not PingDevice(IPAddress1) Then
                ' Stopping here means no IP octets or timeouts have been written to the control
                ' yet.
                WriteToLog("Device did not respond to ping")
                MessageBox.Show("Unable to reach the device. Please check if the device is connected and the IP address is correct.",
                              "Connection Error")
                Return
            End If

            ' Configure settings
            WriteToLog("Configuring Ethernet settings...")
            ' A failure here is rethrown as a wrapped exception and handled by the Catch at the
            ' end of this method.
            ConfigureEthernetSettings(ComPort, IPAddress1)

            ' Attempt connection
            If Not OpenEthernetConnection(ComPort) Then
                ' When OpenEthernetConnection returns False because IsConnected was False, no
                ' message is shown on this path; its exception paths have already shown one
                ' through HandleConnectionError.
                WriteToLog("Failed to open Ethernet connection")
                Return
            End If

            ' During successful connection
            WriteToLog("Connection process completed successfully")
            ' Passing "Ethernet Port" means HandleSuccessfulConnection skips
            ' StoreSetupInfo.SaveValues, which runs only for "Serial Port".
            HandleSuccessfulConnection(ComPort, SetupInfoTemp, "Ethernet Port")
            ' Runs after the modal success box from ShowSuccessMessage closes, and only when the
            ' connection was confirmed: GetResult(0) is 0, as ShowSuccessMessage requires.
            If ComPort.GetResult(0) = 0 Then
                UpdateIPAddressDisplay(IPAddress1)
            End If

        Catch ex As Exception
            WriteToLog($"=== Ethernet Connection Error ===")
            WriteToLog($"Error Type: {ex.GetType().FullName}")
            WriteToLog($"Error Message: {ex.Message}")
            If ex.InnerException IsNot Nothing Then
                WriteToLog($"Inner Exception: {ex.InnerException.Message}")
            End If
            HandleConnectionError(ex, "Ethernet connection failed", -1)
        End Try
    End Sub

    ''' <summary>
    ''' Sends three echo requests of 32, 256 and 1024 zero bytes with DontFragment set and a 1000 ms
    ''' timeout each, then passes only at a 75% success rate or better. With three probes that means
    ''' all three must succeed, because two of three is 66.7%.
    ''' </summary>
    Private Function ExtendedPingTest(ByVal ipAddress As String) As Boolean
        WriteToLog("=== Starting Extended Ping Test ===")
        Try
            Using ping As New Ping()
                Dim options As New PingOptions()
                options.DontFragment = True

                ' Test different packet sizes
                Dim testSizes As Integer() = {32, 256, 1024}
                Dim successCount As Integer = 0

                For Each size As Integer In testSizes
                    WriteToLog($"Testing with packet size: {size} bytes")
                    ' VB array bounds are inclusive, so New Byte(size - 1) yields exactly size
                    ' bytes, for example 32 bytes for indices 0 to 31.
                    Dim buffer As Byte() = New Byte(size - 1) {}
                    ' Send throws on an unresolvable address; the Catch then returns False without
                    ' finishing the remaining sizes.
                    Dim reply As PingReply = ping.Send(ipAddress, 1000, buffer, options)

                    WriteToLog($"Size {size} Result: {reply.Status}")
                    WriteToLog($"Round Trip Time: {reply.RoundtripTime}ms")

                    If reply.Status = IPStatus.Success Then
                        successCount += 1
                    End If
                Next

                ' The result can only be 0, 33.3, 66.7 or 100 for three probes, so the 75
                ' threshold behaves as "all succeeded".
                Dim successRate As Double = (successCount / testSizes.Length) * 100
                WriteToLog($"Ping test success rate: {successRate}%")

                Return successRate >= 75 ' Consider 75% or better success rate as acceptable
            End Using
        Catch ex As Exception
            WriteToLog($"Extended ping test error: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits the dotted address into four octets and writes each to IPAddr1 through IPAddr4. Input
    ''' with fewer than four parts throws IndexOutOfRangeException, and a part outside the Short
    ''' range throws OverflowException; both are wrapped and rethrown.
    ''' </summary>
    Private Sub ConfigureEthernetSettings(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String)
        Try
            ' The Ethernet path does not go through ApplyModbusRTUSettings, so the licence is
            ' applied here as well.
            ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
            WriteToLog("License key set successfully")

            Dim ipOctets As String() = IPAddress1.Split(".")
            ComPort.IPAddr1 = CShort(ipOctets(0))
            ComPort.IPAddr2 = CShort(ipOctets(1))
            ComPort.IPAddr3 = CShort(ipOctets(2))
            ComPort.IPAddr4 = CShort(ipOctets(3))
            ' OpenEthernetConnection replaces this 5000 ms value with 10000 before opening, so
            ' this value is never in effect when the connection opens on the path through
            ' HandleEthernetConnection.
            ComPort.ConnectTimeout = 5000
            ComPort.Connection = 0

            WriteToLog($"Ethernet settings configured for IP: {IPAddress1}")

        Catch ex As Exception
            WriteToLog($"Error configuring Ethernet settings: {ex.Message}")
            Throw New Exception("Failed to configure Ethernet settings", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Success is decided by IsConnected after OpenConnection, not by OpenConnection's return
    ''' value; an exception resets the UI and shows the error dialog through HandleConnectionError
    ''' before returning False.
    ''' </summary>
    Private Function OpenModbusConnection(ByVal ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Opening Modbus connection...")

            ' Open connection
            ComPort.OpenConnection()

            ' Verify connection state
            Return ComPort.IsConnected()

        Catch ex As Exception
            HandleConnectionError(ex, "Failed to open Modbus connection")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes any existing connection, sets a 10 second timeout, opens, and then trusts only
    ''' IsConnected for the result. Exceptions are logged, passed to HandleConnectionError, which
    ''' resets the UI and shows a dialog, and turned into False.
    ''' </summary>
    Private Function OpenEthernetConnection(ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Opening Ethernet connection...")

            ' Check for existing connection
            If ComPort.IsConnected() Then
                WriteToLog("Existing connection found. Closing before reopening...")
                Try
                    ComPort.CloseConnection()
                    ' Sleep blocks the calling thread, the form's thread here, so the window does
                    ' not respond for this second.
                    Thread.Sleep(1000) ' Give time for connection to close
                Catch closeEx As Exception
                    WriteToLog($"Warning: Error while closing existing connection: {closeEx.Message}")
                End Try
            End If

            ' Set timeout before opening
            ComPort.ConnectTimeout = 10000
            WriteToLog($"Set connection timeout to: {ComPort.ConnectTimeout}ms")

            ' Attempt to open connection
            Dim connectResult As Integer = CInt(ComPort.OpenConnection())
            WriteToLog($"OpenConnection returned value: {connectResult}")

            ' Verify connection state
            If ComPort.IsConnected() Then
                WriteToLog("Connection verified as open")
                Return True
            Else
                WriteToLog("Connection failed - IsConnected returned False")
                Return False
            End If

        Catch ex As SocketException
            ' This SocketException handler must stay before the general Exception handler, which
            ' would otherwise catch socket errors first and skip the socket error codes.
            WriteToLog($"SocketException occurred: {ex.Message}")
            WriteToLog($"Error Code: {ex.ErrorCode}")
            WriteToLog($"Socket Error Code: {CType(ex.SocketErrorCode, Integer)}")
            HandleConnectionError(ex, $"Network error occurred. Error Code: {ex.ErrorCode}")
            Return False

        Catch ex As Exception
            WriteToLog($"Unexpected error during connection: {ex.GetType().Name}")
            WriteToLog($"Error details: {ex.Message}")
            If ex.InnerException IsNot Nothing Then
                WriteToLog($"Inner exception: {ex.InnerException.Message}")
            End If
            HandleConnectionError(ex, "Failed to open Ethernet connection")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Treats a zero from GetResult(0) as working communication; the last error code is logged but
    ''' does not affect the result, and any exception yields False.
    ''' </summary>
    Private Function VerifyModbusCommunication(ByVal ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Verifying Modbus communication...")
            WriteToLog(String.Format("Connection state: {0}", If(ComPort.IsConnected(), "Connected", "Disconnected")))

            ' Try to read a test register
            Dim testResult As Integer = ComPort.GetResult(0)
            WriteToLog(String.Format("Test register read result: {0}", testResult))

            ' Check last error
            Dim lastError As Integer = ComPort.GetLastError
            WriteToLog(String.Format("Last error code: {0}", lastError))

            Return (testResult = 0)

        Catch ex As Exception
            WriteToLog(String.Format("Modbus communication verification failed: {0}", ex.Message))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Updates the status display, unlocks the tabs, saves the setup only for a serial link, and
    ''' then shows the confirmation. A nonzero GetResult(0) routes to HandleConnectionError before
    ''' any of these steps run.
    ''' </summary>
    Private Sub HandleSuccessfulConnection(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal connectionType As String)
        WriteToLog(String.Format("Connection successful via {0}", connectionType))

        Dim ConResults As Integer = ComPort.GetResult(0)
        If ConResults <> 0 Then
            HandleConnectionError(Nothing, "Connection verification failed", ConResults)
            Return
        End If

        UpdateUIForSuccessfulConnection(connectionType)
        EnableSetupTabs()

        If connectionType = "Serial Port" Then
            ' The match is an exact, case-sensitive string comparison, so only callers passing
            ' precisely "Serial Port" save values.
            StoreSetupInfo.SaveValues(SetupInfoTemp, CInt(SetupInfoTemp.WelvimexNumber))
        End If

        ShowSuccessMessage(ComPort)
    End Sub

    Private Sub UpdateUIForSuccessfulConnection(ByVal connectionType As String)
        WriteToLog("Updating UI elements for successful connection...")
        Me.ThumbsUpPxBx.Visible = True
        Me.ConnectLbl.Visible = True
        Me.ConnectLbl.ForeColor = Color.Green
        Me.ConnectLbl.Font = New Font("Arial", 16, FontStyle.Bold)
        Me.ConnectLbl.Text = String.Format("{0}{1}Opened!", connectionType, vbCrLf)
        Me.ExitButton.Visible = True
    End Sub

    ''' <summary>
    ''' The Count = 1 guard keeps repeated successes from adding the three pages twice; any other
    ''' count, such as 4 after an earlier success, skips the add. All pages are then enabled.
    ''' </summary>
    Private Sub EnableSetupTabs()
        WriteToLog("Enabling setup tabs...")
        If Me.AlarmTab.TabPages.Count = 1 Then
            Me.AlarmTab.TabPages.Add(Me.ConfigPage)
            Me.AlarmTab.TabPages.Add(Me.EventsPage)
            Me.AlarmTab.TabPages.Add(Me.AlarmPage)
        End If

        For i As Integer = 0 To Me.AlarmTab.TabPages.Count - 1
            Me.AlarmTab.TabPages.Item(i).Enabled = True
        Next

        ' Index 1 is ConfigPage when the pages were added by the block above.
        Me.AlarmTab.SelectedIndex = 1
    End Sub

    ''' <summary>
    ''' GetResult(0) equal to 0 confirms the link; any other value, for example 3, goes to
    ''' HandleConnectionError with that code. That hides the status indicators but leaves the tabs
    ''' enabled by EnableSetupTabs.
    ''' </summary>
    Private Sub ShowSuccessMessage(ByVal ComPort As AxMBAXPLib.AxMbaxp)
        Dim ConResults As Integer = ComPort.GetResult(0)
        If ConResults = 0 Then
            MessageBox.Show("Connection Successful!, you will now be switched to the Configuration Setup Screen." &
                          "Please make sure that all the Control Loops are setup to match your system. " &
                          "If you know your oven/chamber Manufacturer then select it from the list for quick setup.",
                          "Connection Success")
            WriteToLog(String.Format("Success message displayed to user"))
        Else
            HandleConnectionError(Nothing, "Connection verification failed", ConResults)
        End If
    End Sub

    ''' <summary>
    ''' Accepts Nothing for ex and treats -1 as "no code". It always ends by resetting the status
    ''' display and showing the error dialog, so every caller gets the same user-visible outcome.
    ''' </summary>
    Private Sub HandleConnectionError(ByVal ex As Exception, ByVal message As String, Optional ByVal errorCode As Integer = -1)
        WriteToLog(String.Format("Error: {0}", message))
        If ex IsNot Nothing Then
            WriteToLog(String.Format("Exception type: {0}", ex.GetType().Name))
            WriteToLog(String.Format("Exception details: {0}", ex.Message))
            WriteToLog(String.Format("Stack trace: {0}", ex.StackTrace))

            ' Add socket-specific error handling
            If TypeOf ex Is SocketException Then
                ' SocketException adds the socket error enum and native code, which the general
                ' details above do not include.
                Dim socketEx = CType(ex, SocketException)
                WriteToLog(String.Format("Socket Error Code: {0}", socketEx.SocketErrorCode))
                WriteToLog(String.Format("Socket Native Error Code: {0}", socketEx.NativeErrorCode))
            End If
        End If

        If errorCode <> -1 Then
            WriteToLog(String.Format("Error code: {0}", errorCode))
        End If

        ResetUIForFailedConnection()
        ShowErrorMessage(errorCode)
    End Sub

    ''' <summary>
    ''' Only the selection and the two status indicators are reset; the exit button and any tabs
    ''' added by EnableSetupTabs stay as they were.
    ''' </summary>
    Private Sub ResetUIForFailedConnection()
        WriteToLog("Resetting UI for failed connection...")
        Me.AlarmTab.SelectedIndex = 0
        Me.ThumbsUpPxBx.Visible = False
        Me.ConnectLbl.Visible = False
    End Sub

    Private Sub ShowErrorMessage(ByVal errorCode As Integer)
        ' The code suffix is added only when errorCode is not -1, for example 5 becomes " Error
        ' Code: 5" at the end of the text.
        Dim errorMessage As String =
            "Connection Unsuccessful!" & vbCrLf &
            "Make sure your PC and the WELVIMEX are on the same Network Subnet Address. " &
            "Make sure that the Modbus TCP Enable is set to Yes and Modbus Word Order is set to Low High under the Settings\Network\Ethernet Menu. " &
            "Please read the help file Section: Getting Started" &
            If(errorCode <> -1, String.Format(" Error Code: {0}", errorCode), "")

        MessageBox.Show(errorMessage)
        WriteToLog(String.Format("Error message displayed to user: {0}", errorMessage))
    End Sub

    ''' <summary>
    ''' Besides showing the address, this replaces whatever is in NameTxtBx with fixed default text.
    ''' </summary>
    Private Sub UpdateIPAddressDisplay(ByVal ipAddress As String)
        WriteToLog(String.Format("Updating IP address display with: {0}", ipAddress))

        Try
            Me.IPLabel.Text = ipAddress
            Me.IPAddrLbl.Visible = True
            Me.IPAddrLbl.Text = "Found IP Address: " & ipAddress
            Me.NameTxtBx.Text = "MCT4 Name"
        Catch ex As Exception
            WriteToLog(String.Format("Error updating IP address display: {0}", ex.Message))
            ' A failure here goes through HandleConnectionError, which hides the success
            ' indicators that were just shown.
            HandleConnectionError(ex, "Failed to update IP address display")
        End Try
    End Sub

    ''' <summary>
    ''' Starts an asynchronous connect and waits at most two seconds. The Using block disposes the
    ''' client on every path, which closes the test connection or abandons a pending one.
    ''' </summary>
    Private Function ValidateModbusPort(ByVal ipAddress As String, ByVal port As Integer) As Boolean
        Try
            WriteToLog($"=== Checking TCP Port {port} ===")
            Using client As New TcpClient()
                Dim result = client.BeginConnect(ipAddress, port, Nothing, Nothing)
                ' WaitOne also returns True when the attempt ended in failure, such as a refused
                ' connection; EndConnect then throws and the Catch returns False.
                If result.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(2)) Then
                    client.EndConnect(result)
                    WriteToLog($"Port {port} is open and accessible")
                    Return True
                Else
                    WriteToLog($"Port {port} is not accessible (timeout)")
                    Return False
                End If
            End Using
        Catch ex As Exception
            WriteToLog($"Port check error: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Walks every interface that is Up and each of its IPv4 addresses, returning True at the first
    ''' one whose subnet contains the target. A target string that IPAddress.Parse rejects throws
    ''' into the Catch and yields False.
    ''' </summary>
    Private Function CheckNetworkInterface(ByVal targetIP As String) As Boolean
        Try
            WriteToLog("=== Checking Network Interfaces ===")
            Dim interfaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
            For Each iface As NetworkInterface In interfaces
                If iface.OperationalStatus = OperationalStatus.Up Then
                    Dim ipProps As IPInterfaceProperties = iface.GetIPProperties()
                    For Each addr As UnicastIPAddressInformation In ipProps.UnicastAddresses
                        If addr.Address.AddressFamily = AddressFamily.InterNetwork Then
                            WriteToLog($"Interface: {iface.Name}")
                            WriteToLog($"IP: {addr.Address}")
                            WriteToLog($"Subnet: {addr.IPv4Mask}")

                            ' Check if target IP is in the same subnet
                            If IsInSameSubnet(addr.Address, IPAddress.Parse(targetIP), addr.IPv4Mask) Then
                                WriteToLog("Target IP is in the same subnet")
                                Return True
                            End If
                        End If
                    Next
                End If
            Next
            WriteToLog("Target IP is not in any local subnet")
            Return False
        Catch ex As Exception
            WriteToLog($"Network interface check error: {ex.Message}")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Times ten GetResult(0) calls and passes only when at least 9 return 0 and the average time
    ''' is under 1000 ms. The 100 ms pauses fall outside each timed span.
    ''' </summary>
    Private Function TestConnectionQuality(ByVal ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        WriteToLog("=== Testing Connection Quality ===")
        Try
            Dim successCount As Integer = 0
            Dim totalTime As Long = 0
            Const numTests As Integer = 10

            For i As Integer = 1 To numTests
                Dim startTime = DateTime.Now
                Dim result = ComPort.GetResult(0)
                Dim responseTime = (DateTime.Now - startTime).TotalMilliseconds

                ' Adding the Double time to the Long total rounds each sample to whole
                ' milliseconds.
                totalTime += responseTime
                WriteToLog($"Test {i}: Response Time = {responseTime}ms, Result = {result}")

                If result = 0 Then
                    successCount += 1
                End If

                Thread.Sleep(100) ' Brief pause between tests
            Next

            ' For example, a total of 2300 ms over 10 tests gives an average of 230 ms.
            Dim avgResponseTime = totalTime / numTests
            Dim successRate = (successCount / numTests) * 100

            WriteToLog($"Average Response Time: {avgResponseTime}ms")
            WriteToLog($"Success Rate: {successRate}%")

            ' Nine zero results give 90 and pass, while eight give 80 and fail regardless of
            ' speed.
            Return (successRate >= 90 AndAlso avgResponseTime < 1000)
        Catch ex As Exception
            WriteToLog($"Connection quality test error: {ex.Message}")
            Return False
        End Try
    End Function

    Private Function IsInSameSubnet(ByVal ip1 As IPAddress, ByVal ip2 As IPAddress, ByVal mask As IPAddress) As Boolean

        Dim ip1Bytes As Byte() = ip1.GetAddressBytes()
        Dim ip2Bytes As Byte() = ip2.GetAddressBytes()
        Dim maskBytes As Byte() = mask.GetAddressBytes()

        For i As Integer = 0 To 3
            If (ip1Bytes(i) And maskBytes(i)) <> (ip2Bytes(i) And maskBytes(i)) Then
                Return False
            End If
        Next
        Return True
    End Function

    Private Function IPEqual(ByVal IP1 As String, ByVal IP2 As String)
        Dim b As Boolean = False
        Dim x() As Object
        Dim y() As Object
        x = IP1.Split({"."}, StringSplitOptions.None)
        y = IP2.Split({"."}, StringSplitOptions.None)
        If x(0) = y(0) And x(1) = y(1) And x(2) = y(2) Then
            b = True
        End If

        Return b
    End Function


End Class
