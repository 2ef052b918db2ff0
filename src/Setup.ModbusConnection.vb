Imports System.Collections.Generic
Imports System.IO.Ports
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Partial Public Class Setup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds serial connection settings from the form and records the port and baud rate in the
    ''' passed SetupInfo as it goes, so both the returned settings and SetupInfoTemp describe the
    ''' same link.
    ''' </summary>
    Private Function ConfigureModbusRTUSettings(SetupInfoTemp As SetupInfo) As ConnectionSettings
        ' Create and configure Modbus RTU specific settings
        Dim settings As New ConnectionSettings()

        ' Added explicit logging
        WriteToLog("Configuring Modbus RTU settings...")

        Try
            ' Set network address
            settings.NetworkAddress = Convert.ToInt16(NetworkAddr.Text)
            WriteToLog($"Network Address set to: {settings.NetworkAddress}")

            ' Configure COM port number
            If PortCmboBx.SelectedIndex >= 0 Then
                Dim selectedPort As String = PortCmboBx.SelectedItem.ToString()
                ' Only names of the form COM followed by digits are accepted; any other selected
                ' name throws, and so does an empty selection further down.
                If selectedPort.StartsWith("COM", StringComparison.OrdinalIgnoreCase) Then
                    Dim portNumber As Integer
                    ' This code will Strip the leading COM and create the integer
                    If Integer.TryParse(selectedPort.Substring(3), portNumber) Then
                        settings.ComPortNumber = portNumber
                        SetupInfoTemp.ComPort = portNumber
                        WriteToLog($"COM Port set to: {selectedPort} (number: {portNumber})")
                    Else
                        Throw New Exception($"Invalid COM port format: {selectedPort}")
                    End If
                Else
                    Throw New Exception($"Invalid COM port format: {selectedPort}")
                End If
            Else
                Throw New Exception("No COM port selected")
            End If

            ' Added the ability to select Baudrate in the software, we default to 9600 as that is what the WELVIMEX is set to by default
            Select Case BaudRateCmboBx.SelectedIndex
                Case 0  ' 38400 baud
                    settings.BaudRate = MBAXPLib.enumBaud.ebaud38400
                    SetupInfoTemp.BaudRate = 38400
                Case 1  ' 19200 baud
                    settings.BaudRate = MBAXPLib.enumBaud.ebaud19200
                    SetupInfoTemp.BaudRate = 19200
                Case Else  ' 9600 baud (default)
                    settings.BaudRate = MBAXPLib.enumBaud.ebaud9600
                    SetupInfoTemp.BaudRate = 9600
            End Select
            WriteToLog($"Configured baud rate: {SetupInfoTemp.BaudRate}")


            Return settings

        Catch ex As Exception
            WriteToLog($"Error configuring Modbus RTU settings: {ex.Message}")
            ' Callers receive this generic message, with the original error, such as a bad address
            ' or a missing port, kept as the inner exception.
            Throw New Exception("Failed to configure Modbus RTU settings", ex)
        End Try
    End Function

    ''' <summary>
    ''' Copies prepared serial settings onto the control; the same Connection property takes the COM
    ''' port number here and the TCP constant in ConfigureEthernetSettings, so it decides which link
    ''' OpenConnection uses.
    ''' </summary>
    Private Sub ApplyModbusRTUSettings(ComPort As AxMBAXPLib.AxMbaxp, settings As ConnectionSettings)
        ' get our code and work with it
        WriteToLog("Applying Modbus RTU settings to COM port...")

        ComPort.BaudRate = settings.BaudRate
        ComPort.ProtocolMode = settings.ProtocolMode
        ComPort.Parity = settings.Parity
        ComPort.StopBits = settings.StopBits
        ComPort.DataBits = settings.DataBits
        ComPort.Connection = settings.ComPortNumber

        ' Added this so that it will wait the correct amount of time before polling again.
        ComPort.DelayBetweenPoll = MainStartup.PollDelay

        ' Our license key to unlock their software
        ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")

    End Sub

    ''' <summary>
    ''' Runs the Ethernet sequence in a fixed order: address format, subnet, TCP port 502, extended
    ''' ping, plain ping, then configure, open and finish. Format, port, plain-ping and open
    ''' failures end the attempt, while subnet and extended-ping failures are only logged or warned
    ''' about and the attempt continues.
    ''' </summary>
    Private Sub HandleEthernetConnection(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String, SetupInfoTemp As SetupInfo)
        Try
            WriteToLog("=== Starting Ethernet Connection Process ===")
            WriteToLog($"Attempting connection to IP: {IPAddress1}")
            ' Logs the control's state before any change, so the log shows whether an earlier
            ' connection was still open.
            WriteToLog($"Current connection state: {If(ComPort.IsConnected(), "Connected", "Disconnected")}")

            ' Validate IP and Connectivity
            If Not ValidateIPAddress(IPAddress1) Then
                WriteToLog($"Invalid IP address format: {IPAddress1}")
                MessageBox.Show("Invalid IP address format. Please enter a valid IP address (e.g., 192.168.1.100)", "IP Address Error")
                Return
            End If

            ' Add network interface check
            If Not CheckNetworkInterface(IPAddress1) Then
                ' A device outside every local subnet may still be reachable through a router, so
                ' this result is only logged.
                WriteToLog("Device is not on the same subnet")
                ' Still continue with connection attempts
            End If

            ' Port Validation
            If Not ValidateModbusPort(IPAddress1, 502) Then '502 is MODBUS_TCP port, this could be a Variable if they decide to change it in a future
                WriteToLog("Modbus TCP port is not accessible")
                MessageBox.Show("Unable to connect to the Modbus TCP port. Please check if the device is configured correctly.", "Port Error")
                Return
            End If

            ' Connection Quality Check
            If Not ExtendedPingTest(IPAddress1) Then
                WriteToLog("Extended connectivity test failed")
                ' This message is only a warning; if the plain ping below also fails, the user
                ' sees a second error message and the attempt stops.
                MessageBox.Show("Connection quality test failed. The network connection may be unstable.", "Connection Quality Error")
                ' Don't return here, continue with the process but log the warning
            End If

            ' Initial Connectivity Check
            If Not PingDevice(IPAddress1) Then ' this tests to see if there is communication with the selected WELVIMEX
                WriteToLog("Device did not respond to ping")
                MessageBox.Show("Unable to reach the device. Please check if the device is connected and the IP address is correct.", "Connection Error")
                Return
            End If

            ' Configure Ethernet Settings
            WriteToLog("Configuring Ethernet settings...")
            ' Errors here come back wrapped by ConfigureEthernetSettings and reach the Catch
            ' below, which also logs the inner message.
            ConfigureEthernetSettings(ComPort, IPAddress1)

            ' Open Connection
            If Not OpenEthernetConnection(ComPort) Then
                WriteToLog("Failed to open Ethernet connection")
                Return
            End If

            ' Success handling
            WriteToLog("Connection process completed successfully")
            ' The "Ethernet Port" label does not match the "Serial Port" test in
            ' HandleSuccessfulConnection, so the save step there is skipped on this path.
            HandleSuccessfulConnection(ComPort, SetupInfoTemp, "Ethernet Port")
            UpdateIPAddressDisplay(IPAddress1)

        Catch ex As Exception
            WriteToLog("=== Ethernet Connection Error ===")
            WriteToLog($"Error Type: {ex.GetType().FullName}")
            WriteToLog($"Error Message: {ex.Message}")
            If ex.InnerException IsNot Nothing Then
                WriteToLog($"Inner Exception: {ex.InnerException.Message}")
            End If
            HandleConnectionError(ex, "Ethernet connection failed")
        End Try
    End Sub

    ''' <summary>
    ''' Sends one ping for each of three payload sizes with a one-second timeout each, so it can
    ''' take about three seconds. DontFragment makes the 1024-byte payload fail unless it fits the
    ''' path without fragmentation.
    ''' </summary>
    Private Function ExtendedPingTest(deviceIP As String) As Boolean
        WriteToLog("=== Starting Extended Ping Test ===")
        Try
            Using pinger As New Ping()
                Dim options As New PingOptions()
                options.DontFragment = True

                ' Increased packet sizes with emphasis on MODBUS TCP typical sizes
                Dim packetSizes() As Integer = {32, 256, 1024}
                Dim successfulTests As Integer = 0

                For Each size As Integer In packetSizes
                    WriteToLog($"Testing with packet size: {size} bytes")
                    ' Declaring the array with an upper bound of size - 1 gives exactly size
                    ' bytes, all zero.
                    Dim buffer(size - 1) As Byte
                    Dim reply = pinger.Send(deviceIP, 1000, buffer, options)

                    WriteToLog($"Size {size} Result: {reply.Status}")
                    WriteToLog($"Round Trip Time: {reply.RoundtripTime}ms")

                    If reply.Status = IPStatus.Success Then
                        successfulTests += 1
                    End If
                Next

                ' With three sizes the possible rates are 0, 33.3, 66.7 and 100, so the 75 percent
                ' threshold below passes only when all three pings succeed.
                Dim overallSuccess As Double = (successfulTests / packetSizes.Length) * 100
                WriteToLog($"Ping test success rate: {overallSuccess}%")

                Return overallSuccess >= 75
            End Using
        Catch ex As Exception
            ' Errors from Ping.Send, such as an address that cannot be resolved, count as a failed
            ' test instead of ending the connection process.
            WriteToLog($"Extended ping test error: {ex.Message}")
            Return False
        End Try
    End Function

    Private Sub ConfigureEthernetSettings(ComPort As AxMBAXPLib.AxMbaxp, IPAddress1 As String)
        Try

            ComPort.LicenseKey("XXXX-XXXX-XXXX-XXXX-XXXX-XXXX")
            WriteToLog("License key set successfully")


            Dim IPArray As String() = IPAddress1.Split(".")
            ComPort.IPAddr1 = IPArray(0)
            ComPort.IPAddr2 = IPArray(1)
            ComPort.IPAddr3 = IPArray(2)
            ComPort.IPAddr4 = IPArray(3)

            ' OpenEthernetConnection later sets the timeout to 10000 ms, so this value applies
            ' only if the connection is opened some other way.
            ComPort.ConnectTimeout = 5000
            ComPort.Connection = MBAXPLib.enumConnection.eTCP

            WriteToLog($"Ethernet settings configured for IP: {IPAddress1}")
        Catch ex As Exception
            WriteToLog($"Error configuring Ethernet settings: {ex.Message}")
            Throw New Exception("Failed to configure Ethernet settings", ex)
        End Try
    End Sub


    ''' <summary>
    ''' Success is judged by IsConnected after the open call, not by what OpenConnection returns;
    ''' any exception resets the form through HandleConnectionError and gives False.
    ''' </summary>
    Private Function OpenModbusConnection(ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Opening Modbus connection...")
            ComPort.OpenConnection()
            Return ComPort.IsConnected()
        Catch ex As Exception
            HandleConnectionError(ex, "Failed to open Modbus connection")
            Return False
        End Try
    End Function

    Private Function OpenEthernetConnection(ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Opening Ethernet connection...")

            ' Check existing connection
            If ComPort.IsConnected() Then
                WriteToLog("Existing connection found. Closing before reopening...")
                Try
                    ComPort.CloseConnection()
                    Threading.Thread.Sleep(1000)
                Catch ex As Exception
                    WriteToLog($"Warning: Error while closing existing connection: {ex.Message}")
                End Try
            End If

            ' Set connection timeout
            ComPort.ConnectTimeout = 10000
            WriteToLog($"Set connection timeout to: {ComPort.ConnectTimeout}ms")

            ' Attempt to open connection
            Dim openResult As Integer = CInt(ComPort.OpenConnection())
            ' The return value is only logged; the result of this method depends only on
            ' IsConnected below.
            WriteToLog($"OpenConnection returned value: {openResult}")

            ' Verify connection after opening
            If ComPort.IsConnected() Then
                WriteToLog("Connection verified as open")
                Return True
            Else
                WriteToLog("Connection failed - IsConnected returned False")
                Return False
            End If

        Catch sockEx As SocketException
            WriteToLog($"SocketException occurred: {sockEx.Message}")
            WriteToLog($"Error Code: {sockEx.ErrorCode}")
            WriteToLog($"Socket Error Code: {CInt(sockEx.SocketErrorCode)}")

            HandleConnectionError(sockEx, $"Network error occurred. Error Code: {sockEx.ErrorCode}")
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
    ''' Only a GetResult(0) of zero counts as success; the last error code is read just for the log
    ''' and does not change the result.
    ''' </summary>
    Private Function VerifyModbusCommunication(ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        Try
            WriteToLog("Verifying Modbus communication...")


            WriteToLog($"Connection state: {If(ComPort.IsConnected(), "Connected", "Disconnected")}")

            'Updated to the new verification code
            Dim result As Integer = ComPort.GetResult(0)
            WriteToLog($"Test register read result: {result}")

            ' Get the error code
            Dim lastErrorCode As Integer = ComPort.GetLastError()
            WriteToLog($"Last error code: {lastErrorCode}")

            Return (result = 0)
        Catch ex As Exception
            WriteToLog($"Modbus communication verification failed: {ex.Message}")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Order matters: indicators, then setup tabs, then scan timer stop, then save, then the
    ''' confirmation, which reads the result again and can still switch the form back to its failed
    ''' state.
    ''' </summary>
    Private Sub HandleSuccessfulConnection(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, connectionType As String)
        WriteToLog($"Connection successful via {connectionType}")

        ' Update UI elements
        UpdateUIForSuccessfulConnection(connectionType)

        ' Enable setup functionality
        EnableSetupTabs()

        ' Disable scanning
        DisableScanning()

        ' Save connection settings
        If connectionType = "Serial Port" Then
            StoreSetupInfo.SaveValues(SetupInfoTemp, SetupInfoTemp.WelvimexNumber)
        End If

        ' Show success message
        ShowSuccessMessage(ComPort)
    End Sub

    Private Sub UpdateUIForSuccessfulConnection(connectionType As String)
        WriteToLog("Updating UI elements for successful connection...")

        ' Show success indicators
        ThumbsUpPxBx.Visible = True
        ConnectLbl.Visible = True
        ConnectLbl.ForeColor = Color.Green
        ConnectLbl.Font = New Font("Arial", 16, FontStyle.Bold)
        ' With "Ethernet Port" the label shows "Ethernet Port" on one line and "Opened!" on the
        ' next.
        ConnectLbl.Text = $"{connectionType}{vbCrLf}Opened!"

        ' Show exit button
        ExitButton.Visible = True
    End Sub

    Private Sub EnableSetupTabs()
        WriteToLog("Enabling setup tabs...")

        ' A count of one means only the first page is present; the four setup pages are added just
        ' then, so repeated calls do not add them twice.
        If SetupTab.TabPages.Count = 1 Then
            SetupTab.TabPages.Add(ConfigPage)
            SetupTab.TabPages.Add(AnalogInPage)
            SetupTab.TabPages.Add(EventsPage)
            SetupTab.TabPages.Add(VariablesPage)
        End If

        ' Enable all pages
        For i As Integer = 0 To SetupTab.TabPages.Count - 1
            SetupTab.TabPages(i).Enabled = True
        Next

        ' Index 1 is ConfigPage, the first page added above.
        SetupTab.SelectedIndex = 1
    End Sub


    Private Sub DisableScanning()
        WriteToLog("Disabling WELVIMEX scanning...")
        WELVIMEXScanTimer.Enabled = False
    End Sub

    Private Sub ShowSuccessMessage(ComPort As AxMBAXPLib.AxMbaxp)
        ' A non-zero result sends the user to the failure path even though the tabs were already
        ' added; the reset leaves them in place but selects the first page again.
        Dim result As Integer = ComPort.GetResult(0)

        If result = 0 Then
            MessageBox.Show("Connection Successful!, you will now be switched to the Configuration Setup Screen." &
                    "Please make sure that all the Control Loops are setup to match your system. If you know your oven/chamber Manufacturer then select it from the list for quick setup.",
                    "Connection Success")
            WriteToLog("Success message displayed to user")
        Else
            HandleConnectionError(Nothing, "Connection verification failed", result)
        End If
    End Sub

    ''' <summary>
    ''' An errCode of -1 means that no code is available; it is then left out of both the log and
    ''' the message shown.
    ''' </summary>
    Private Sub HandleConnectionError(ex As Exception, message As String, Optional errCode As Integer = -1)
        WriteToLog($"Error: {message}")

        If ex IsNot Nothing Then
            WriteToLog($"Exception type: {ex.GetType().Name}")
            WriteToLog($"Exception details: {ex.Message}")
            WriteToLog($"Stack trace: {ex.StackTrace}")

            If TypeOf ex Is SocketException Then
                Dim socketEx = DirectCast(ex, SocketException)
                WriteToLog($"Socket Error Code: {socketEx.SocketErrorCode}")
                WriteToLog($"Socket Native Error Code: {socketEx.NativeErrorCode}")
            End If
        End If

        If errCode <> -1 Then
            WriteToLog($"Error code: {errCode}")
        End If

        ResetUIForFailedConnection()
        ' Every failure path that reaches here resets the indicators and stops the scan timer
        ' before the user sees the message.
        ShowErrorMessage(errCode)
    End Sub

    Private Sub ResetUIForFailedConnection()
        WriteToLog("Resetting UI for failed connection...")
        SetupTab.SelectedIndex = 0
        WELVIMEXScanTimer.Enabled = False
        ThumbsUpPxBx.Visible = False
        ConnectLbl.Visible = False

    End Sub

    Private Sub ShowErrorMessage(errCode As Integer)
        ' An errCode of 5 adds " Error Code: 5" after the help section text, while -1 adds
        ' nothing.
        Dim message As String = "Connection Unsuccessful!" & vbCrLf &
        "Make sure your PC and the WELVIMEX are on the same Network Subnet Address. " &
        "Make sure that the Modbus TCP Enable is set to Yes and Modbus Word Order is set to Low High under the Settings\Network\Ethernet Menu. " &
        "Please read the help file Section: Getting Started" & If(errCode <> -1, $" Error Code: {errCode}", "")

        MessageBox.Show(message)
        WriteToLog($"Error message displayed to user: {message}")
    End Sub

    Private Sub UpdateIPAddressDisplay(deviceIP As String)
        WriteToLog($"Updating IP address display with: {deviceIP}")
        Try
            ' Update IP display labels
            IPLabel.Text = deviceIP
            IPAddrLbl.Visible = True
            IPAddrLbl.Text = "Found IP Address: " & deviceIP

            ' Update ListBox and Device Name
            If IPAddressLstBx.Items.Count > 0 Then
                ' Get current selection or default to last item
                Dim selectedIndex As Integer = IPAddressLstBx.SelectedIndex
                ' When nothing is selected, the last entry is selected, since it is the most
                ' recent one added; the flag is raised around the change so that code checking it
                ' can tell this selection came from code.
                If selectedIndex = -1 Then
                    selectedIndex = IPAddressLstBx.Items.Count - 1
                    ' Prevent selection changed event from firing
                    Try
                        _isUpdatingListBox = True
                        IPAddressLstBx.SelectedIndex = selectedIndex
                    Finally
                        _isUpdatingListBox = False
                    End Try
                End If

                ' Update device name
                UpdateDeviceName(selectedIndex)
            End If

        Catch ex As Exception
            WriteToLog($"Error updating IP address display: {ex.Message}")
            HandleConnectionError(ex, "Failed to update IP address display")
        End Try
    End Sub

    Private Sub UpdateDeviceName(selectedIndex As Integer)
        'This updates the DeviceName that we store in the DB, it is optional so it shows as WELVIMEX Name 
        Try
            Dim selectedText As String = IPAddressLstBx.Items(selectedIndex).ToString()
            Dim spaceIndex As Integer = selectedText.IndexOf(" ")

            If spaceIndex <> -1 Then
                NameTxtBx.Text = selectedText.Substring(spaceIndex + 1).Replace(vbNullChar, "")
            Else
                ' An entry with no space has no name part, so the placeholder text is shown; the
                ' Catch shows the same text if the index is out of range.
                NameTxtBx.Text = "WELVIMEX Name"
            End If

            WriteToLog($"Updated device name to: {NameTxtBx.Text}")
        Catch ex As Exception
            WriteToLog($"Error updating device name: {ex.Message}")
            NameTxtBx.Text = "WELVIMEX Name"
        End Try
    End Sub

    ' this tests for the MODBUS Port and cannot change unless they change it in the future
    Private Function ValidateModbusPort(deviceIP As String, port As Integer) As Boolean
        Try
            WriteToLog($"=== Checking TCP Port {port} ===")
            Using client As New TcpClient()
                Dim connectTask = client.BeginConnect(deviceIP, port, Nothing, Nothing)
                Dim success = connectTask.AsyncWaitHandle.WaitOne(TimeSpan.FromSeconds(2))

                If success Then
                    client.EndConnect(connectTask)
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
    ''' Checks only interfaces that are up and only their IPv4 unicast addresses, returning True at
    ''' the first local subnet that holds the target.
    ''' </summary>
    Private Function CheckNetworkInterface(targetIP As String) As Boolean
        Try
            WriteToLog("=== Checking Network Interfaces ===")

            ' Get all network interfaces
            Dim interfaces = NetworkInterface.GetAllNetworkInterfaces()

            For Each netInterface In interfaces
                ' Only check active interfaces
                If netInterface.OperationalStatus = OperationalStatus.Up Then
                    Dim properties = netInterface.GetIPProperties()

                    For Each ipInfo In properties.UnicastAddresses
                        If ipInfo.Address.AddressFamily = AddressFamily.InterNetwork Then
                            WriteToLog($"Interface: {netInterface.Name}")
                            WriteToLog($"IP: {ipInfo.Address}")
                            WriteToLog($"Subnet: {ipInfo.IPv4Mask}")

                            ' Check if target IP would be in this subnet
                            If IsInSameSubnet(ipInfo.Address, IPAddress.Parse(targetIP), ipInfo.IPv4Mask) Then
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
    ''' Reads the test result ten times with 100 ms between reads and passes only with at least nine
    ''' successes and an average under 1000 ms; for example, nine successes with 4000 ms in total
    ''' give 90 percent and 400 ms, which passes.
    ''' </summary>
    Private Function TestConnectionQuality(ComPort As AxMBAXPLib.AxMbaxp) As Boolean
        WriteToLog("=== Testing Connection Quality ===")

        Try
            ' Test with multiple attempts
            Dim successCount As Integer = 0
            Dim totalResponseTime As Long = 0

            For i As Integer = 1 To 10
                Dim startTime As DateTime = DateTime.Now

                ' Test a simple register read
                Dim result As Integer = ComPort.GetResult(0)

                ' The time is measured around the GetResult call only, so the 100 ms sleep is not
                ' counted.
                Dim responseTime = (DateTime.Now.Subtract(startTime)).TotalMilliseconds
                totalResponseTime += responseTime

                WriteToLog($"Test {i}: Response Time = {responseTime}ms, Result = {result}")

                If result = 0 Then
                    successCount += 1
                End If

                Threading.Thread.Sleep(100) ' Short delay between tests
            Next

            ' Calculate and log results
            Dim averageResponse As Double = totalResponseTime / 10
            Dim successRate As Double = (successCount / 10) * 100

            WriteToLog($"Average Response Time: {averageResponse}ms")
            WriteToLog($"Success Rate: {successRate}%")

            ' Consider the connection stable if success rate is high and response time is reasonable
            Return (successRate >= 90 AndAlso averageResponse < 1000)

        Catch ex As Exception
            WriteToLog($"Connection quality test error: {ex.Message}")
            Return False
        End Try
    End Function


    Private Function IsInSameSubnet(ip1 As IPAddress, ip2 As IPAddress, mask As IPAddress) As Boolean
        ' making sure that the IP is is the same network
        Dim address1 As Byte() = ip1.GetAddressBytes()
        Dim address2 As Byte() = ip2.GetAddressBytes()
        Dim mask1 As Byte() = mask.GetAddressBytes()

        For i As Integer = 0 To 3
            If (address1(i) And mask1(i)) <> (address2(i) And mask1(i)) Then
                Return False
            End If
        Next

        Return True
    End Function


    Private Function IPEqual(IP1 As String, IP2 As String)
        Dim result As Boolean = False
        Dim ip1Array As Object()
        Dim ip2Array As Object()

        ip1Array = IP1.Split(".")
        ip2Array = IP2.Split(".")

        ' And evaluates all three comparisons, unlike AndAlso, but the result is the same.
        If ip1Array(0) = ip2Array(0) And
                ip1Array(1) = ip2Array(1) And
                ip1Array(2) = ip2Array(2) Then
            result = True
        End If

        Return result
    End Function

    Private Sub IPAddressLstBx_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IPAddressLstBx.SelectedIndexChanged
        Try
            ' Runs only while ListBoxFlag is True, the selection was not set from code, and an entry is selected.
            If ListBoxFlag And Not _isUpdatingListBox And IPAddressLstBx.SelectedIndex <> -1 Then
                Dim IPAddress As String = IPAddressLstBx.SelectedItem.ToString()

                ' **Strip the device name if it exists**
                Dim spaceIndex As Integer = IPAddress.IndexOf(" ")
                If spaceIndex <> -1 Then
                    IPAddress = IPAddress.Substring(0, spaceIndex)
                End If

                ' Check for duplicate IP address in DataGridView
                Dim isDuplicate As Boolean = False

                For i As Integer = 0 To MainStartup.DataGridView1.Rows.Count - 1
                    ' The null-conditional returns Nothing for an empty cell, which does not match
                    ' the address, so blank rows never count as duplicates.
                    If IPAddress = MainStartup.DataGridView1.Rows(i).Cells("NetworkAddress").Value?.ToString() Then
                        MessageBox.Show("Duplicate IP Address Selected that is already installed! Select a different one!")
                        isDuplicate = True
                        Exit For
                    End If
                Next

                ' Proceed if no duplicate was found
                If Not isDuplicate Then
                    ' Runs only for an address that is not already in the installed devices grid,
                    ' and passes the form's own control and SetupInfoTemp fields.
                    CheckWELVIMEXConnection(ComPort, IPAddress, SetupInfoTemp)
                End If

            End If
        Catch ex As Exception

        End Try
        'This is where the Selected Device is checked to decide what type we are going to test for
    End Sub

End Class
