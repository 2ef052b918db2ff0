Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Broadcasts one UDP discovery probe per call, collects replies for a bounded time, and lists each
''' new replying controller on the Setup form. All members are Shared, so there is one scan state
''' per process.
''' </summary>
Public Class ScanIP
    ''' <summary>
    ''' Threshold used both to shorten the receive window and to latch the scan as complete. It
    ''' counts non-probe replies, not distinct senders.
    ''' </summary>
    Private Const MinControllersForEarlyExit As Integer = 2
    ''' <summary>
    ''' 0 means scanning may continue and 1 means a scan already heard two controllers. It is
    ''' touched only through Interlocked, so the flag can be read and set from different threads.
    ''' </summary>
    Private Shared _scanComplete As Integer = 0

    ' Resets scan state for subsequent scans
    Public Shared Sub ResetScanState()
        ' Must be called before a new round of scans. Once the flag is 1, both entry points return
        ' at once and PerformNetworkScan leaves its loop on the first pass.
        Interlocked.Exchange(_scanComplete, 0)
    End Sub

    ' Checks if two controllers have been found
    Public Shared ReadOnly Property ScanAlreadyComplete As Boolean
        Get
            ' Comparing 0 with 0 never changes the value, so this serves as an atomic read of the
            ' flag.
            Return Interlocked.CompareExchange(_scanComplete, 0, 0) = 1
        End Get
    End Property

    ' Signals that the scan is complete
    Private Shared Sub SignalScanComplete()
        ' Set only from PerformNetworkScan after replies are processed, so controllers heard in
        ' that scan are already listed when other callers see the flag.
        Interlocked.Exchange(_scanComplete, 1)
    End Sub

    ' Initiates an IP scan for WELVIMEX devices
    Public Shared Sub Adresses(ScanAddress As String)
        Try
            ' A null or empty address returns silently with no message. An address with fewer than
            ' three dots fails later, when the broadcast address is built, and lands in the
            ' general catch below.
            If String.IsNullOrEmpty(ScanAddress) Then Return
            ' Once the flag is latched, calls return before any socket is opened, so no probe is
            ' sent until ResetScanState runs.
            If ScanAlreadyComplete Then Return

            Dim receiveTimeout As Integer = 100 ' Changed from 500 to 100 ms, as the controller response time was approximately 101 ms.
            Dim maxWaitTime As Integer = 3000 ' Maximum scan duration in milliseconds
            Dim maxRetries As Integer = 3 ' Retry attempts for transient errors

            ' Worked case: attempts 0 and 1 fail with a non-timeout socket error, and each waits
            ' 500 ms and retries. A third failure shows the message, so there are at most three
            ' scans and about one second of added delay.
            For attempt As Integer = 0 To maxRetries - 1
                If ScanAlreadyComplete Then Exit For ' Exit if scan completes during a retry
                Try
                    ' A TimedOut socket error escaping the scan is excluded by the filter below.
                    ' It therefore falls into the general catch and ends the retries instead of
                    ' repeating them.
                    PerformNetworkScan(ScanAddress, receiveTimeout, maxWaitTime, ScanMode.WELVIMEX)
                    Exit For ' Exit on successful scan
                Catch ex As SocketException When ex.SocketErrorCode <> SocketError.TimedOut
                    ' Retry on transient socket errors
                    If attempt = maxRetries - 1 Then
                        ' Only this WELVIMEX path disables the scan timer. The MCT4 path shows the same
                        ' messages without touching any timer.
                        If Setup.WELVIMEXScanTimer IsNot Nothing Then Setup.WELVIMEXScanTimer.Enabled = False
                        MessageBox.Show($"Network scan failed after {maxRetries} attempts for {ScanAddress}: {ex.Message}")
                    Else
                        ' Blocks the calling thread, so if that is the UI thread the form does not
                        ' repaint during the wait.
                        Thread.Sleep(500) ' Brief delay before retrying
                    End If
                Catch ex As Exception
                    ' Handle non-socket errors and exit
                    If Setup.WELVIMEXScanTimer IsNot Nothing Then Setup.WELVIMEXScanTimer.Enabled = False
                    ' Non-socket errors, including an index error from a malformed address, are
                    ' not retried; the loop ends after one message.
                    MessageBox.Show($"Unexpected error during network scan for {ScanAddress}: {ex.Message}")
                    Exit For
                End Try
            Next
        Catch ex As Exception
            ' Handle critical errors
            MessageBox.Show($"Critical error in network scan for {ScanAddress}: {ex.Message}")
        End Try
    End Sub

    ' Initiates an IP scan for MCT4 devices
    Public Shared Sub MCT4Adresses(ScanAddress As String)
        Try
            If String.IsNullOrEmpty(ScanAddress) Then Return
            If ScanAlreadyComplete Then Return

            Dim receiveTimeout As Integer = 100 ' Changed from 500 to 100 ms, as the controller response time was approximately 101 ms.
            Dim maxWaitTime As Integer = 3000 ' Maximum scan duration in milliseconds
            Dim maxRetries As Integer = 3 ' Retry attempts for transient errors

            For attempt As Integer = 0 To maxRetries - 1
                If ScanAlreadyComplete Then Exit For ' Check if scan completed during a retry
                Try
                    PerformNetworkScan(ScanAddress, receiveTimeout, maxWaitTime, ScanMode.MCT4)
                    Exit For ' Exit on successful scan
                Catch ex As SocketException When ex.SocketErrorCode <> SocketError.TimedOut
                    ' Retry on transient socket errors
                    If attempt = maxRetries - 1 Then
                        MessageBox.Show($"Network scan failed after {maxRetries} attempts for {ScanAddress}: {ex.Message}")
                    Else
                        Thread.Sleep(500) ' Brief delay before retrying
                    End If
                Catch ex As Exception
                    MessageBox.Show($"Unexpected error during network scan for {ScanAddress}: {ex.Message}")
                    Exit For
                End Try
            Next
        Catch ex As Exception
            ' Handle critical errors
            MessageBox.Show($"Critical error in network scan for {ScanAddress}: {ex.Message}")
        End Try
    End Sub

    ' Performs a network scan for controllers
    Private Shared Sub PerformNetworkScan(scanAddress As String, receiveTimeout As Integer, maxWaitTime As Integer, mode As ScanMode)
        Dim socket As Socket = Nothing
        Try
            Dim parts = scanAddress.Split(".")
            ' Changed from construction by hand (broadcast) so that scan method was somewhat future proof(if the IP address scheme defaults to something other than 192.168.2.***)
            Dim broadcastAddress As String = $"{parts(0)}.{parts(1)}.{parts(2)}.255"

            ' UDP datagram socket. Broadcast must be enabled below, or SendTo to a .255 address is
            ' refused.
            socket = New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
            socket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.IpTimeToLive, True)
            socket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.Broadcast, True)
            ' The timeout bounds each ReceiveFrom call. Reads only happen when data is already
            ' waiting, so the loop below relies mainly on polling.
            socket.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReceiveTimeout, receiveTimeout)

            ' Binds the same port the probe is sent to, so replies, and the probe's own broadcast,
            ' can arrive on this socket. If the port is in use, Bind throws a SocketException that
            ' the callers treat as retryable.
            Dim localEndpoint As New IPEndPoint(IPAddress.Any, 44819)
            socket.Bind(localEndpoint)

            Dim remoteEndpoint As New IPEndPoint(IPAddress.Parse(broadcastAddress), 44819)
            ' The probe is a fixed ASCII word. The same text is later used to recognise and skip
            ' the probe when it comes back.
            Dim dataToSend As Byte() = Encoding.ASCII.GetBytes("Watlow")
            socket.SendTo(dataToSend, remoteEndpoint)

            ' Each entry pairs the reply text (Item1) with the sender's IP (Item2). Entries are
            ' kept in arrival order and handed whole to the processing method after the loop.
            Dim responses As New List(Of Tuple(Of String, String))
            Dim controllersFound As Integer = 0
            Dim scanStartTime As DateTime = DateTime.Now
            ' The buffer is reused for every datagram; only the first bytesReceived bytes are
            ' decoded each time.
            Dim receivedData(1024) As Byte

            ' Early exit state
            Dim earlyExitTime As DateTime = DateTime.MaxValue ' Initialize to a far future time(date + time)
            Dim earlyExitScheduled As Boolean = False

            ' The deadline is start plus maxWaitTime (3000 ms from both callers) until two
            ' controllers answer, then 500 ms after the second. For example, a second reply at
            ' 1200 ms ends the loop near 1700 ms. The 50-entry cap counts probe echoes too.
            While DateTime.Now < If(earlyExitScheduled, earlyExitTime, scanStartTime.AddMilliseconds(maxWaitTime)) AndAlso responses.Count < 50
                If ScanAlreadyComplete Then Exit While ' Exit if scan completes elsewhere

                Try
                    ' Checking Available first means ReceiveFrom normally returns at once. The 10
                    ' ms sleep below keeps the idle loop from spinning.
                    If socket.Available > 0 Then
                        Dim senderEndpoint As EndPoint = New IPEndPoint(IPAddress.Any, 0)
                        ' ReceiveFrom fills senderEndpoint with the replying address, replacing
                        ' the Any:0 placeholder.
                        Dim bytesReceived As Integer = socket.ReceiveFrom(receivedData, senderEndpoint)

                        If bytesReceived > 0 Then
                            Dim receivedText As String = Encoding.ASCII.GetString(receivedData, 0, bytesReceived)
                            Dim senderAddress As String = DirectCast(senderEndpoint, IPEndPoint).Address.ToString()
                            responses.Add(New Tuple(Of String, String)(receivedText, senderAddress))

                            ' Replies equal to the probe text are stored but never counted, so an
                            ' echo of the probe cannot trigger the early exit.
                            If receivedText <> "Watlow" Then
                                controllersFound += 1
                                ' Schedule early exit after two controllers are found
                                ' In this case what is means is that if we get our response within 3 seconds, consider the scan complete. Otherwise, when we search for a controller that doesn't exist, our execution time ends up being 7-8 minutes.
                                ' After further testing, if a scan does not find 2 controllers, rather than delay the scan for 3 more seconds with it's current setup, we will exit as soon as possible after only 500 ms with the if statement below: 
                                If controllersFound >= MinControllersForEarlyExit AndAlso Not earlyExitScheduled Then
                                    earlyExitScheduled = True
                                    ' Scheduled once only; later replies neither extend nor
                                    ' shorten the 500 ms window.
                                    earlyExitTime = DateTime.Now.AddMilliseconds(500) ' Schedule exit 500 ms later
                                End If
                            End If
                        End If
                    Else
                        Thread.Sleep(10)
                    End If
                Catch ex As SocketException When ex.SocketErrorCode = SocketError.TimedOut
                    ' A receive timeout just moves to the next pass, and the While condition still
                    ' enforces the overall deadline.
                    Continue While
                Catch ex As SocketException
                    ' Any other socket error ends the scan immediately. Finally still closes the
                    ' socket, and the caller decides whether to retry.
                    Throw
                End Try
            End While

            ' Responses are handed over only after the loop ends, so the list box and labels
            ' update once per scan rather than per reply.
            Select Case mode
                Case ScanMode.WELVIMEX
                    ProcessResponses(responses, scanAddress)
                Case ScanMode.MCT4
                    MCT4ProcessResponses(responses, scanAddress)
            End Select

            ' Uses the same threshold of two as the early exit. With fewer replies the flag stays
            ' 0 and later calls keep scanning.
            If controllersFound >= 2 Then SignalScanComplete()

        Finally
            ' Runs on every exit path, releasing the bound port so a retry can bind it again.
            socket?.Close()
        End Try
    End Sub

    ' Processes responses from network scan
    Private Shared Sub ProcessResponses(responses As List(Of Tuple(Of String, String)), scanAddress As String)
        ' Replies are handled in arrival order. The probe echo is filtered out, and each remaining
        ' new reply becomes one "address text" list entry.
        If responses.Count = 0 Then Return

        For Each response In responses
            Dim receivedText = response.Item1
            Dim senderAddress = response.Item2

            If receivedText <> "Watlow" Then
                Dim controllerInfo As String = $"{senderAddress} {receivedText}"
                Dim isDuplicate As Boolean = False

                ' A reply is a duplicate only if the full "address text" string already appears.
                ' The same sender with different reply text therefore gets a second entry. A
                ' repeat within this batch is caught because earlier entries were already added.
                For i As Integer = 0 To Setup.IPAddressLstBx.Items.Count - 1
                    If Setup.IPAddressLstBx.Items(i).ToString() = controllerInfo Then
                        isDuplicate = True
                        Exit For
                    End If
                Next

                If Not isDuplicate Then
                    ' The flag is raised for the duration of the add and cleared in Finally even
                    ' if Add throws.
                    Setup._isUpdatingListBox = True ' Set flag to true

                    Try
                        If Setup.IPAddressLstBx.InvokeRequired Then
                            ' Invoke runs the add on the list box's UI thread and waits for it to
                            ' finish, so the duplicate check for the next reply sees this entry.
                            Setup.IPAddressLstBx.Invoke(Sub() Setup.IPAddressLstBx.Items.Add(controllerInfo))
                        Else
                            Setup.IPAddressLstBx.Items.Add(controllerInfo)
                        End If
                    Finally
                        Setup._isUpdatingListBox = False ' Reset flag after update
                    End Try

                    ' The flag is set and the prompt shown only when a new entry was added. A scan
                    ' that hears only already-listed controllers changes neither.
                    Setup.IPfoundFlag = True
                    If Setup.ScanLbl1.InvokeRequired Then
                        Setup.ScanLbl1.Invoke(Sub()
                                                  Setup.ScanLbl1.Visible = True
                                                  Setup.ScanLbl1.Text = "WELVIMEX's Discovered On Network" & vbNewLine & "Choose An WELVIMEX to Add:"
                                              End Sub)
                    Else
                        Setup.ScanLbl1.Visible = True
                        Setup.ScanLbl1.Text = "WELVIMEX's Discovered On Network" & vbNewLine & "Choose An WELVIMEX to Add:"
                    End If

                    ' Called once per new entry, but only the label whose text equals scanAddress
                    ' turns green.
                    UpdateScanIndicator(scanAddress)
                End If
            End If
        Next
    End Sub

    ' Processes responses from network scan MCT4
    Private Shared Sub MCT4ProcessResponses(responses As List(Of Tuple(Of String, String)), scanAddress As String)
        ' Same flow as ProcessResponses, but without the list box update flag and ending in the
        ' MCT4 indicator.
        If responses.Count = 0 Then Return

        For Each response In responses
            Dim receivedText = response.Item1
            Dim senderAddress = response.Item2

            If receivedText <> "Watlow" Then
                Dim controllerInfo As String = $"{senderAddress} {receivedText}"
                Dim isDuplicate As Boolean = False

                For i As Integer = 0 To Setup.IPAddressLstBx.Items.Count - 1
                    If Setup.IPAddressLstBx.Items(i).ToString() = controllerInfo Then
                        isDuplicate = True
                        Exit For
                    End If
                Next

                If Not isDuplicate Then
                    If Setup.IPAddressLstBx.InvokeRequired Then
                        Setup.IPAddressLstBx.Invoke(Sub() Setup.IPAddressLstBx.Items.Add(controllerInfo))
                    Else
                        Setup.IPAddressLstBx.Items.Add(controllerInfo)
                    End If

                    Setup.IPfoundFlag = True
                    If Setup.ScanLbl1.InvokeRequired Then
                        Setup.ScanLbl1.Invoke(Sub()
                                                  Setup.ScanLbl1.Visible = True
                                                  Setup.ScanLbl1.Text = "WELVIMEX's Discovered On Network" & vbNewLine & "Choose An WELVIMEX to Add:"
                                              End Sub)
                    Else
                        Setup.ScanLbl1.Visible = True
                        Setup.ScanLbl1.Text = "WELVIMEX's Discovered On Network" & vbNewLine & "Choose An WELVIMEX to Add:"
                    End If

                    ' Marks the matching label on MCT4Setup rather than Setup.
                    MCT4UpdateScanIndicator(scanAddress)
                End If
            End If
        Next
    End Sub

    ' Updates scan indicator labels
    Private Shared Sub UpdateScanIndicator(scanAddress As String)
        ' Select Case on strings compares scanAddress with each label's current text in order. The
        ' first match turns green, and later labels are skipped even if they show the same
        ' address. With no match, nothing changes.
        Select Case scanAddress
            Case Setup.IPLbl1F.Text
                If Setup.IPLbl1F.InvokeRequired Then
                    Setup.IPLbl1F.Invoke(Sub() Setup.IPLbl1F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl1F.ForeColor = Color.Green
                End If

            Case Setup.IPLbl2F.Text
                If Setup.IPLbl2F.InvokeRequired Then
                    Setup.IPLbl2F.Invoke(Sub() Setup.IPLbl2F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl2F.ForeColor = Color.Green
                End If

            Case Setup.IPLbl3F.Text
                If Setup.IPLbl3F.InvokeRequired Then
                    Setup.IPLbl3F.Invoke(Sub() Setup.IPLbl3F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl3F.ForeColor = Color.Green
                End If

            Case Setup.IPLbl4F.Text
                If Setup.IPLbl4F.InvokeRequired Then
                    Setup.IPLbl4F.Invoke(Sub() Setup.IPLbl4F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl4F.ForeColor = Color.Green
                End If

            Case Setup.IPLbl5F.Text
                If Setup.IPLbl5F.InvokeRequired Then
                    Setup.IPLbl5F.Invoke(Sub() Setup.IPLbl5F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl5F.ForeColor = Color.Green
                End If

            Case Setup.IPLbl6F.Text
                If Setup.IPLbl6F.InvokeRequired Then
                    Setup.IPLbl6F.Invoke(Sub() Setup.IPLbl6F.ForeColor = Color.Green)
                Else
                    Setup.IPLbl6F.ForeColor = Color.Green
                End If
        End Select
    End Sub

    ' Updates MCT4 scan indicator labels
    Private Shared Sub MCT4UpdateScanIndicator(scanAddress As String)
        ' Same matching as UpdateScanIndicator, against the six address labels of MCT4Setup.
        Select Case scanAddress
            Case MCT4Setup.IPLbl1F.Text
                If MCT4Setup.IPLbl1F.InvokeRequired Then
                    MCT4Setup.IPLbl1F.Invoke(Sub() MCT4Setup.IPLbl1F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl1F.ForeColor = Color.Green
                End If

            Case MCT4Setup.IPLbl2F.Text
                If MCT4Setup.IPLbl2F.InvokeRequired Then
                    MCT4Setup.IPLbl2F.Invoke(Sub() MCT4Setup.IPLbl2F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl2F.ForeColor = Color.Green
                End If

            Case MCT4Setup.IPLbl3F.Text
                If MCT4Setup.IPLbl3F.InvokeRequired Then
                    MCT4Setup.IPLbl3F.Invoke(Sub() MCT4Setup.IPLbl3F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl3F.ForeColor = Color.Green
                End If

            Case MCT4Setup.IPLbl4F.Text
                If MCT4Setup.IPLbl4F.InvokeRequired Then
                    MCT4Setup.IPLbl4F.Invoke(Sub() MCT4Setup.IPLbl4F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl4F.ForeColor = Color.Green
                End If

            Case MCT4Setup.IPLbl5F.Text
                If MCT4Setup.IPLbl5F.InvokeRequired Then
                    MCT4Setup.IPLbl5F.Invoke(Sub() MCT4Setup.IPLbl5F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl5F.ForeColor = Color.Green
                End If

            Case MCT4Setup.IPLbl6F.Text
                If MCT4Setup.IPLbl6F.InvokeRequired Then
                    MCT4Setup.IPLbl6F.Invoke(Sub() MCT4Setup.IPLbl6F.ForeColor = Color.Green)
                Else
                    MCT4Setup.IPLbl6F.ForeColor = Color.Green
                End If
        End Select
    End Sub

    ' Enum to distinguish scan mode
    Private Enum ScanMode
        ''' <summary>
        ''' Chooses which processing method PerformNetworkScan calls after its receive loop.
        ''' </summary>
        WELVIMEX
        MCT4
    End Enum

End Class
