Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Security.Principal
Imports AxMBAXPLib

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared reference that GetCommunicationDiagnostics reads through reflection; while it is
    ''' Nothing, that method writes no ComPort lines at all, only the serial port list and the
    ''' section markers.
    ''' </summary>
    Public Shared Instance As MainStartup
    ''' <summary>
    ''' GetCommunicationDiagnostics looks this field up by the literal name "ComPort" with NonPublic
    ''' binding, so renaming it makes the report print "ComPort field not found" with no compile
    ''' error.
    ''' </summary>
    Private ComPort As AxMbaxp
    ''' <summary>
    ''' Rolling history of the last 10 file operations, kept by LogFileOperation, which locks on the
    ''' list object itself; other code reading it should take the same lock.
    ''' </summary>
    Public ReadOnly FileOperationLog As New List(Of FileOperation)
    ''' <summary>
    ''' Rolling history of the last 10 user actions, appended and trimmed by LogUserAction while
    ''' holding a lock on this list.
    ''' </summary>
    Public ReadOnly UserActions As New List(Of UserAction)
    ''' <summary>
    ''' Rolling history of the last 10 memory snapshots, appended and trimmed by LogMemorySnapshot
    ''' under a lock on this list.
    ''' </summary>
    Public ReadOnly MemorySnapshots As New List(Of MemorySnapshot)
    ''' <summary>
    ''' Maps a port control name to the path passed to FlushLogBuffer when that port's buffer
    ''' reaches 50 entries; a name present in logBuffer but missing here makes the dictionary
    ''' indexer throw KeyNotFoundException during the flush.
    ''' </summary>
    Public ReadOnly ComFilePaths As New Dictionary(Of String, String)
    ''' <summary>
    ''' Text form of file operations, capped at 1000 lines by LogFileOperation, with the oldest
    ''' removed first.
    ''' </summary>
    Private ReadOnly inMemoryLog As New List(Of String)
    ''' <summary>
    ''' Per-port message lists keyed by control name; BufferLogMessage rejects any name not already
    ''' a key, so every port that logs must be registered here first, and each list is locked on its
    ''' own so ports do not block each other.
    ''' </summary>
    Private ReadOnly logBuffer As New ConcurrentDictionary(Of String, List(Of String))

    ''' <summary>
    ''' Builds one multi-line report in a fixed order: interfaces, DNS, gateways, TCP counters, up
    ''' to ten connections, then ping results. Each section has its own Try, so one failing query
    ''' adds an error line and the remaining sections still run.
    ''' </summary>
    Private Shared Function GetNetworkDiagnostics() As String
        Dim diagnostics As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: === NETWORK DIAGNOSTICS ==={Environment.NewLine}"

        Try
            ' Network interface information
            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Network Interfaces:{Environment.NewLine}"
            For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Try
                    ' Speed is in bits per second and VB "/" yields a Double, so a 1,000,000,000
                    ' speed prints as 1000Mbps and 100,000,000 as 100Mbps.
                    diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {ni.Name}: {ni.OperationalStatus}, Speed: {ni.Speed / 1000000}Mbps, Type: {ni.NetworkInterfaceType}{Environment.NewLine}"
                    ' Only adapters that are Up have their IPv4 addresses listed; down adapters
                    ' still get the status line above.
                    If ni.OperationalStatus = OperationalStatus.Up Then
                        Dim ipProps = ni.GetIPProperties()

                        ' IPv4 addresses
                        For Each unicast As UnicastIPAddressInformation In ipProps.UnicastAddresses
                            If unicast.Address.AddressFamily = AddressFamily.InterNetwork Then
                                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}:   IPv4: {unicast.Address}{Environment.NewLine}"
                            End If
                        Next
                    End If

                Catch ex As Exception
                    ' A failure on one adapter is recorded and the loop moves on, so one bad
                    ' adapter cannot hide the others.
                    diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading NIC {ni.Name}: {ex.Message}{Environment.NewLine}"
                End Try
            Next

            ' DNS servers
            Try
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: DNS Servers:{Environment.NewLine}"
                ' The interface list is fetched again for each section, and unlike the first
                ' section, loopback adapters are skipped here and in the gateway section.
                For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                    If ni.OperationalStatus = OperationalStatus.Up AndAlso ni.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                        Dim ipProps = ni.GetIPProperties()
                        For Each dns As IPAddress In ipProps.DnsAddresses
                            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {dns}{Environment.NewLine}"
                        Next
                    End If
                Next
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading DNS config: {ex.Message}{Environment.NewLine}"
            End Try

            ' Gateway information
            Try
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Default Gateways:{Environment.NewLine}"
                For Each ni As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                    If ni.OperationalStatus = OperationalStatus.Up AndAlso ni.NetworkInterfaceType <> NetworkInterfaceType.Loopback Then
                        Dim ipProps = ni.GetIPProperties()
                        For Each gateway As GatewayIPAddressInformation In ipProps.GatewayAddresses
                            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {gateway.Address}{Environment.NewLine}"
                        Next
                    End If
                Next
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading gateway config: {ex.Message}{Environment.NewLine}"
            End Try

            ' TCP statistics
            Try
                ' Counters come from the IPv4 TCP statistics only; IPv6 connections are not
                ' counted here.
                Dim tcpStats = IPGlobalProperties.GetIPGlobalProperties().GetTcpIPv4Statistics()
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: TCP Statistics: Active={tcpStats.CurrentConnections}, Failed={tcpStats.FailedConnectionAttempts}, Reset={tcpStats.ResetConnections}{Environment.NewLine}"
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading TCP stats: {ex.Message}{Environment.NewLine}"
            End Try

            ' Active connections (limited to prevent too much output)
            Try
                Dim connections = IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections()
                ' The total count is always written, even though at most ten connections are
                ' listed below.
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Active TCP Connections: {connections.Length}{Environment.NewLine}"

                ' Log first 10 connections
                For i As Integer = 0 To Math.Min(connections.Length - 1, 9)
                    ' The index runs from 0 to Math.Min(Length - 1, 9): with 25 connections it
                    ' covers 0 to 9, and with none the range is 0 To -1 and nothing is listed.
                    Dim conn = connections(i)
                    diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {conn.LocalEndPoint} -> {conn.RemoteEndPoint} ({conn.State}){Environment.NewLine}"
                Next
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading active connections: {ex.Message}{Environment.NewLine}"
            End Try

            ' Connectivity test to common endpoints
            diagnostics &= TestNetworkConnectivity()

        Catch ex As Exception
            ' Reached only by failures outside the per-section handlers, such as the first
            ' interface enumeration or the connectivity test, which truncates the report at that
            ' point but still appends the end marker.
            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error in network diagnostics: {ex.Message}{Environment.NewLine}"
        End Try

        ' Each line takes its own DateTime.Now, so timestamps within one report can differ by the
        ' time the queries and pings took.
        diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: === END NETWORK DIAGNOSTICS ==={Environment.NewLine}"
        Return diagnostics
    End Function

    ''' <summary>
    ''' Reports the serial port names the system lists and, through reflection, the state of the
    ''' ComPort field on the shared Instance.
    ''' </summary>
    Private Shared Function GetCommunicationDiagnostics() As String
        Dim diagnostics As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: === COMMUNICATION DIAGNOSTICS ==={Environment.NewLine}"

        Try
            ' Serial port information
            Try
                ' Returns an empty array when no ports exist, which prints an empty list after the
                ' label.
                Dim portNames = IO.Ports.SerialPort.GetPortNames()
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Available Serial Ports: {String.Join(", ", portNames)}{Environment.NewLine}"
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error reading serial ports: {ex.Message}{Environment.NewLine}"
            End Try

            ' MBAXP COM port status (if accessible)
            Try
                ' Try to access the COM port object if it exists
                If Instance IsNot Nothing Then
                    ' Reflection on Instance's runtime type reaches the private ComPort field
                    ' without this shared method needing a typed reference to it.
                    Dim comPortField = Instance.GetType().GetField("ComPort", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
                    If comPortField IsNot Nothing Then
                        ' A Nothing value is reported as "ComPort: Null" instead of skipping the
                        ' section.
                        Dim comPortValue = comPortField.GetValue(Instance)
                        If comPortValue IsNot Nothing Then
                            ' Try to get IsOpen property if available
                            Dim isOpenProp = comPortValue.GetType().GetProperty("IsOpen")
                            ' IsOpen and PortName are looked up by name on the control's runtime
                            ' type; if either is absent, its line is silently left out.
                            If isOpenProp IsNot Nothing Then
                                Dim isOpen = isOpenProp.GetValue(comPortValue)
                                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ComPort Status: IsOpen={isOpen}{Environment.NewLine}"
                            End If

                            ' Check PortName property if available
                            Dim portNameProp = comPortValue.GetType().GetProperty("PortName")
                            If portNameProp IsNot Nothing Then
                                Dim portName = portNameProp.GetValue(comPortValue)
                                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ComPort Name: {portName}{Environment.NewLine}"
                            End If
                        Else
                            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ComPort: Null{Environment.NewLine}"
                        End If
                    Else
                        ' Printed when the ComPort field name no longer matches, such as after a
                        ' rename.
                        diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ComPort field not found{Environment.NewLine}"
                    End If
                End If
            Catch ex As Exception
                diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error checking ComPort: {ex.Message}{Environment.NewLine}"
            End Try
        Catch ex As Exception
            diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error in communication diagnostics: {ex.Message}{Environment.NewLine}"
        End Try

        diagnostics &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: === END COMMUNICATION DIAGNOSTICS ==={Environment.NewLine}"
        Return diagnostics
    End Function

    ''' <summary>
    ''' Pings each host one after another, synchronously, so the caller's thread is blocked for up
    ''' to about 3 seconds per host, plus any name resolution for the hostname entry.
    ''' </summary>
    Private Shared Function TestNetworkConnectivity() As String
        Dim results As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Network Connectivity Test:{Environment.NewLine}"

        Try
            ' Test connectivity to common endpoints
            Dim testHosts As String() = {"8.8.8.8", "1.1.1.1", "google.com"}

            For Each host As String In testHosts
                Try
                    Using ping As New NetworkInformation.Ping()
                        ' A host name that cannot be resolved makes Send throw, and the per-host
                        ' Catch records it as ERROR instead of FAILED.
                        Dim reply = ping.Send(host, 3000) ' 3 second timeout

                        ' Any non-Success status, such as a timeout, is logged with its status
                        ' name, and the loop continues to the next host.
                        If reply.Status = IPStatus.Success Then
                            results &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {host}: OK ({reply.RoundtripTime}ms){Environment.NewLine}"
                        Else
                            results &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {host}: FAILED ({reply.Status}){Environment.NewLine}"
                        End If
                    End Using
                Catch ex As Exception
                    results &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - {host}: ERROR ({ex.Message}){Environment.NewLine}"
                End Try
            Next
        Catch ex As Exception
            results &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error in connectivity test: {ex.Message}{Environment.NewLine}"
        End Try

        Return results
    End Function

    ''' <summary>
    ''' Maps a socket error code to fixed advice lines; the code is not checked further, and every
    ''' value not listed falls to the generic advice.
    ''' </summary>
    Private Shared Function GetNetworkTroubleshootingSuggestions(errorCode As SocketError) As String
        Dim suggestions As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: TROUBLESHOOTING SUGGESTIONS:{Environment.NewLine}"

        Select Case errorCode
            Case SocketError.ConnectionRefused
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check if target service is running{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Verify port number and IP address{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check firewall rules (local and remote){Environment.NewLine}"

            Case SocketError.TimedOut
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check network latency and packet loss{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Increase connection timeout values{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Verify network path to target{Environment.NewLine}"

            Case SocketError.HostNotFound
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check DNS server configuration{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Try using IP address instead of hostname{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Verify hostname spelling{Environment.NewLine}"

            Case SocketError.NetworkUnreachable
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check network interface status{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Verify default gateway configuration{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check routing tables{Environment.NewLine}"

            ' Covers every SocketError not matched above, including Success, with the same two
            ' generic lines.
            Case Else
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Check network logs for additional details{Environment.NewLine}"
                suggestions &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: - Verify network adapter drivers{Environment.NewLine}"
        End Select

        Return suggestions
    End Function

    ''' <summary>
    ''' Determines if an XML serialization exception should be suppressed/ignored.
    ''' These exceptions are expected when Windows blocks auto-generated serialization assemblies.
    ''' </summary>
    ''' <param name="ex">The exception to check</param>
    ''' <returns>True if the exception should be suppressed, False otherwise</returns>
    Private Shared Function ShouldIgnoreXmlSerializationException(ex As Exception) As Boolean
        ' Four independent tests run in order, and any one returning True ends the check; the
        ' outer Catch makes the method return False instead of throwing while it inspects the
        ' exception.
        Try
            ' Check for assembly loading exceptions raised when serialization assemblies are blocked
            If TypeOf ex Is FileLoadException OrElse
               TypeOf ex Is FileNotFoundException OrElse
               TypeOf ex Is DirectoryNotFoundException OrElse
               TypeOf ex Is BadImageFormatException Then
                If ex.Message IsNot Nothing Then
                    ' Applies only to assembly-loading exception types, and only when the message
                    ' names a serializer assembly or TempAssembly; a FileNotFoundException for any
                    ' other file is not suppressed here.
                    If ex.Message.Contains("XmlSerializers") OrElse
                       ex.Message.Contains("ProcessView.XmlSerializers") OrElse
                       ex.Message.Contains("TempAssembly") OrElse
                       ex.Message.Contains(".XmlSerializers.dll") Then
                        Return True
                    End If
                End If
            End If

            ' Check for exceptions on the stack trace that indicate XML serialization TempAssembly loading
            If ex.StackTrace IsNot Nothing Then
                ' A loader frame alone is not enough: the trace must also mention XmlSerializer,
                ' TempAssembly or XmlSerializers, so ordinary assembly-load failures elsewhere
                ' still return False.
                Dim xmlSerializationPatterns As String() = {
                    "System.Xml.Serialization.TempAssembly.LoadGeneratedAssembly",
                    "System.Xml.Serialization.XmlSerializer..ctor",
                    "System.Xml.Serialization.XmlSerializer.GetSerializer",
                    "System.Reflection.RuntimeAssembly._nLoad",
                    "System.Reflection.RuntimeAssembly.nLoad",
                    "System.Reflection.RuntimeAssembly.InternalLoadAssemblyName",
                    "System.Reflection.RuntimeAssembly.LoadWithPartialNameInternal",
                    "System.Reflection.Assembly.LoadWithPartialName"
                }

                For Each pattern As String In xmlSerializationPatterns
                    If ex.StackTrace.Contains(pattern) Then
                        ' Check if it's related to XML serialization
                        If ex.StackTrace.Contains("XmlSerializer") OrElse
                           ex.StackTrace.Contains("TempAssembly") OrElse
                           ex.StackTrace.Contains("XmlSerializers") Then
                            Return True
                        End If
                    End If
                Next
            End If

            ' Check for specific HRESULT codes that indicate assembly blocking
            If TypeOf ex Is Exception Then
                ' TypeOf ex Is Exception is true for any non-null ex, so this HRESULT test always
                ' runs, but it still needs a serializer-related stack trace before returning True.
                Dim hr As Integer = Marshal.GetHRForException(ex)
                ' 0x80070002 = ERROR_FILE_NOT_FOUND (-2147024894)
                ' 0x8007007E = ERROR_MOD_NOT_FOUND (-2147024770)
                ' 0x80131040 = FUSION_E_REF_DEF_MISMATCH (-2146234304)
                If hr = -2147024894 OrElse hr = -2147024770 OrElse hr = -2146234304 Then
                    ' Check if stack trace indicates XML serialization
                    If ex.StackTrace IsNot Nothing Then
                        If ex.StackTrace.Contains("XmlSerializer") OrElse
                           ex.StackTrace.Contains("TempAssembly") Then
                            Return True
                        End If
                    End If
                End If
            End If

            ' Check exception source/target site
            If ex.TargetSite IsNot Nothing Then
                ' TargetSite is the method that threw; it counts only when its name matches a
                ' loader method and its declaring type sits in System.Xml.Serialization.
                Dim targetSiteName As String = ex.TargetSite.Name
                If targetSiteName IsNot Nothing Then
                    If targetSiteName.Contains("LoadGeneratedAssembly") OrElse
                       targetSiteName.Contains("_nLoad") OrElse
                       targetSiteName.Contains("InternalLoadAssemblyName") Then
                        ' Check if it's in XML serialization context
                        If ex.TargetSite.DeclaringType IsNot Nothing AndAlso
                           ex.TargetSite.DeclaringType.FullName IsNot Nothing AndAlso
                           ex.TargetSite.DeclaringType.FullName.Contains("System.Xml.Serialization") Then
                            Return True
                        End If
                    End If
                End If
            End If

            ' Check inner exceptions recursively
            If ex.InnerException IsNot Nothing Then
                ' Recursion walks the InnerException chain one level per call, so a serializer
                ' load failure wrapped in, for example, a TargetInvocationException is still
                ' recognised.
                Return ShouldIgnoreXmlSerializationException(ex.InnerException)
            End If

            ' Reached when no test matched and there is no inner exception left to inspect.
            Return False
        Catch
            ' If checking the exception fails, don't ignore it
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes the same event to two stores under two separate locks: the structured ten-entry
    ''' history and the thousand-line text log. Each store takes its own DateTime.Now, so their
    ''' timestamps can differ slightly.
    ''' </summary>
    Public Sub LogFileOperation(filePath As String, operation As String, success As Boolean, Optional errorMessage As String = "")
        ' Add to structured collection
        SyncLock FileOperationLog
            FileOperationLog.Add(New FileOperation With {
            .Timestamp = DateTime.Now,
            .FilePath = filePath,
            .Operation = operation,
            .Success = success,
            .ErrorMessage = errorMessage
        })

            ' Adding the 11th entry removes index 0, so the list holds the 10 most recent
            ' operations in arrival order.
            If FileOperationLog.Count > 10 Then FileOperationLog.RemoveAt(0)
        End SyncLock

        ' Also add to comprehensive in-memory log (string format for file logging)
        SyncLock inMemoryLog
            ' An omitted errorMessage defaults to an empty string, so successful operations end
            ' with "Error=" and nothing after it.
            inMemoryLog.Add($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: FileOp - {filePath}, {operation}, Success={success}, Error={errorMessage}")
            ' The same drop-oldest rule keeps this log at 1000 lines.
            If inMemoryLog.Count > 1000 Then inMemoryLog.RemoveAt(0)
        End SyncLock
    End Sub

    Public Sub LogUserAction(action As String)
        SyncLock UserActions
            UserActions.Add(New UserAction With {
            .Timestamp = DateTime.Now,
            .Action = action
        })
            ' Keeps only the 10 most recent actions; the 11th add evicts the oldest.
            If UserActions.Count > 10 Then UserActions.RemoveAt(0)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Records working set, private memory and the managed heap total, each converted from bytes to
    ''' megabytes by dividing by 1024 twice, so 52,428,800 bytes becomes 50.
    ''' </summary>
    Public Sub LogMemorySnapshot()
        SyncLock MemorySnapshots
            ' GC.GetTotalMemory(True) forces a collection before measuring, so each snapshot costs
            ' a full garbage collection on the calling thread.
            MemorySnapshots.Add(New MemorySnapshot With {
            .Timestamp = DateTime.Now,
            .WorkingSet = Process.GetCurrentProcess().WorkingSet64 / 1024 / 1024,
            .PrivateMemory = Process.GetCurrentProcess().PrivateMemorySize64 / 1024 / 1024,
            .LOHSize = GC.GetTotalMemory(True) / 1024 / 1024
        })
            ' Retains the 10 latest snapshots, dropping the oldest on overflow.
            If MemorySnapshots.Count > 10 Then MemorySnapshots.RemoveAt(0)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Appends a tagged message to one port's buffer and calls FlushLogBuffer once the buffer holds
    ''' 50 entries. The name must already be a key in logBuffer and, for the flush, in ComFilePaths.
    ''' </summary>
    Public Sub BufferLogMessage(message As String, axMbaxpName As String, Optional source As String = "Unknown")
        ' Unknown names are rejected before locking, because indexing a missing key on the
        ' ConcurrentDictionary would throw KeyNotFoundException instead.
        If Not logBuffer.ContainsKey(axMbaxpName) Then
            Throw New ArgumentException($"Invalid AxMbaxp name: {axMbaxpName}. Expected AxMbaxp1 to AxMbaxp15.")
        End If

        ' The lock is on that port's own list, so messages for different ports can be buffered at
        ' the same time.
        SyncLock logBuffer(axMbaxpName)
            logBuffer(axMbaxpName).Add($"{message} [Source: {source}]")
            ' The check runs after each add while the lock is still held, so the 50th message
            ' triggers the flush and FlushLogBuffer runs inside this port's lock.
            If logBuffer(axMbaxpName).Count >= 50 Then
                FlushLogBuffer(ComFilePaths(axMbaxpName), axMbaxpName)
            End If
        End SyncLock
    End Sub

    Private Function GetLockingProcess(filePath As String) As String
        Try
            ' Check if running as administrator
            Dim isAdmin = (New WindowsPrincipal(WindowsIdentity.GetCurrent())).IsInRole(WindowsBuiltInRole.Administrator)
            ' Without administrator rights the method returns an explanatory message instead of
            ' querying, and callers receive it as an ordinary string result.
            If Not isAdmin Then
                Return "Application not running as administrator. Run with elevated privileges to identify locking process."
            End If

            ' Enumerate open files using NetFileEnum
            Dim resumeHandle As IntPtr = IntPtr.Zero
            Dim entriesRead, totalEntries As Integer
            Dim bufferPtr As IntPtr = IntPtr.Zero

            Dim result As Integer
            Dim serverName As String = Nothing ' Local machine
            Dim basePath As String = Nothing
            Dim userName As String = Nothing

            ' Queries the local machine with no path or user filter at information level 3,
            ' matching the FILE_INFO_3 layout read below; any nonzero result is returned as an
            ' error string.
            result = NetFileEnum(serverName, basePath, userName, 3, bufferPtr, -1, entriesRead, totalEntries, resumeHandle)

            If result <> 0 Then
                Return $"Failed to enumerate file locks: Error {result}"
            End If

            Dim lockingProcesses As New List(Of String)
            ' The unmanaged buffer is a contiguous array of FILE_INFO_3 records, so entry i starts
            ' at bufferPtr plus i times the marshalled record size.
            Dim fileInfoSize As Integer = Marshal.SizeOf(GetType(FILE_INFO_3))

            For i = 0 To entriesRead - 1
                Dim fileInfo As FILE_INFO_3 = Marshal.PtrToStructure(Of FILE_INFO_3)(New IntPtr(bufferPtr.ToInt64() + i * fileInfoSize))
                Dim fileNamePtr As IntPtr = fileInfo.fi3_pathname
                Dim fileName As String = Marshal.PtrToStringUni(fileNamePtr)
                ' Matching is an exact, case-insensitive comparison of the whole path, so
                ' "C:\Logs\a.txt" matches "c:\logs\A.TXT" but a relative path or a different drive
                ' form will not.
                If fileName IsNot Nothing AndAlso String.Equals(fileName, filePath, StringComparison.OrdinalIgnoreCase) Then
                    ' NetFileEnum lists only files opened over a network share, and fi3_id is the
                    ' id of that open file, not a process id. The share user and the file id are
                    ' read here, before the buffer is freed.
                    lockingProcesses.Add($"{Marshal.PtrToStringUni(fileInfo.fi3_username)} (File ID: {fileInfo.fi3_id})")
                End If
            Next

            ' Free the buffer
            NetApiBufferFree(bufferPtr)

            ' List the share users holding the file
            Dim processDetails As String = ""
            For Each holder In lockingProcesses
                processDetails &= $"{holder}, "
            Next

            ' Returns "None" when no entry matched; otherwise the collected names and ids joined
            ' with ", ".
            Return If(processDetails.Length > 0, processDetails.TrimEnd(","c, " "c), "None")
        Catch ex As Exception
            ' Any unexpected failure is returned as text containing the full exception, so this
            ' method does not throw to its caller.
            Return $"Error detecting locking process: {ex.ToString()}"
        End Try
    End Function

    ' Checks whether a file is locked
    Private Function IsFileLocked(filePath As String) As Boolean
        Try
            ' A missing file is reported as not locked rather than as an error.
            If Not File.Exists(filePath) Then Return False

            ' Opening for read/write with FileShare.None succeeds only if no other handle is open,
            ' and the Using closes the handle again at once.
            Using stream = File.Open(filePath, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Return False
            End Using
        Catch ex As IOException
            Return True
        Catch ex As Exception
            ' Every other failure, such as UnauthorizedAccessException from permissions, is also
            ' reported as locked.
            Return True
        End Try
    End Function

End Class
