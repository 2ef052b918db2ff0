Imports ProcessView
Imports System.Console
Imports System.IO
Imports System.Text
Imports System.Threading
Imports System.Data.SQLite
Imports Microsoft.Data.SqlClient

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ' Track whether we're in a top-level exception handler

#Region "Exception Handlers"

    ''' <summary>
    ''' Takes a plain Exception and casts it itself, then builds a report of file name, HRESULT with
    ''' a readable meaning, fusion log, up to five inner exceptions, and any already-loaded assembly
    ''' sharing the file's simple name; any failure while building collapses to a one-line error
    ''' note, so the caller always receives a string.
    ''' </summary>
    Private Shared Function HandleEEFileLoadException(fileLoadEx As Exception) As String

        Try
            Dim sb As New System.Text.StringBuilder()
            sb.AppendLine("--- EEFileLoadException Details ---")

            ' TryCast yields Nothing instead of throwing for any other type, which sends such
            ' input to the raw-message fallback below.
            Dim fileEx = TryCast(fileLoadEx, System.IO.FileLoadException)

            If fileEx Is Nothing Then
                sb.AppendLine($"  (Could not cast to FileLoadException — raw message: {fileLoadEx.Message})")
                Return sb.ToString()
            End If

            sb.AppendLine($"  File Name: {If(fileEx.FileName, "N/A")}")
            ' X8 prints the signed Int32 as eight hex digits of its two's-complement form, so
            ' -2147024894 appears as 80070002, matching the hex shown beside each case below.
            sb.AppendLine($"  HRESULT:   0x{fileEx.HResult:X8}")

            ' Decode common FileLoadException HRESULTs
            Select Case fileEx.HResult
                ' HResult is a signed Int32, so each hex code is written as its negative decimal
                ' equivalent for the comparison.
                Case -2146233067 ' 0x80131515
                    sb.AppendLine("  HRESULT Meaning: File blocked — loaded from untrusted location (Mark-of-the-Web / ZoneID).")
                    sb.AppendLine("  ACTION: Unblock via file Properties → Unblock, or run Unblock-File in PowerShell.")
                Case -2146234304 ' 0x80131040
                    sb.AppendLine("  HRESULT Meaning: Assembly version mismatch — referenced version differs from what's on disk.")
                    sb.AppendLine("  ACTION: Check assembly binding redirects in app.config.")
                Case -2146234297 ' 0x80131047
                    sb.AppendLine("  HRESULT Meaning: Assembly identity is malformed or corrupted.")
                Case -2147024894 ' 0x80070002 — ERROR_FILE_NOT_FOUND
                    sb.AppendLine("  HRESULT Meaning: File not found at the resolved path.")
                Case Else
                    ' Codes without a case still get their hex value logged so they can be looked
                    ' up by hand.
                    sb.AppendLine($"  HRESULT Meaning: (unmapped — look up 0x{fileEx.HResult:X8} at https://hresult.info)")
            End Select

            ' Fusion bind log — shows the assembly binding evaluation
            If Not String.IsNullOrWhiteSpace(fileEx.FusionLog) Then
                sb.AppendLine("  Fusion Bind Log:")
                ' RemoveEmptyEntries drops only zero-length pieces; lines made of spaces survive
                ' the split, which is why each one is checked again, then trimmed and indented by
                ' four spaces.
                For Each line In fileEx.FusionLog.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                    If Not String.IsNullOrWhiteSpace(line) Then
                        sb.AppendLine($"    {line.Trim()}")
                    End If
                Next
            Else
                sb.AppendLine("  Fusion Log: (empty — enable via: HKLM\SOFTWARE\Microsoft\Fusion → EnableLog DWORD = 1)")
            End If

            ' Walk inner exception chain — FileLoadException often wraps a SecurityException or similar
            Dim innerEx = fileEx.InnerException
            Dim depth As Integer = 0
            ' The depth cap bounds the output: a chain of seven inner exceptions logs entries [1]
            ' through [5] and silently drops the last two.
            While innerEx IsNot Nothing AndAlso depth < 5
                sb.AppendLine($"  Inner Exception [{depth + 1}]: {innerEx.GetType().Name} — {innerEx.Message}")
                innerEx = innerEx.InnerException
                depth += 1
            End While

            ' If we have a filename, try to check for version/type conflicts
            Try
                If fileEx.FileName IsNot Nothing Then
                    ' Reduces the reported path to a lowercase simple name, e.g.
                    ' "C:\libs\Foo.Bar.dll" becomes "foo.bar", so it can be compared with loaded
                    ' assembly names.
                    Dim rawName As String = fileEx.FileName
                    Dim expectedName As String = If(rawName.IndexOf("Version=", StringComparison.OrdinalIgnoreCase) >= 0,
                        rawName.Split(","c)(0).Trim(),
                        System.IO.Path.GetFileNameWithoutExtension(rawName)).ToLowerInvariant()
                    ' Both sides are lowercased with the invariant culture, making the match
                    ' case-insensitive against each loaded assembly's simple name.
                    Dim matchingAssemblies = AppDomain.CurrentDomain.GetAssemblies().
                    Where(Function(a) a.GetName().Name.ToLowerInvariant() = expectedName).
                    ToList()
                    ' Any match means an assembly of that name is already in memory, so its full
                    ' identity and disk location are listed for comparison with the one that
                    ' failed.
                    If matchingAssemblies.Count > 0 Then
                        sb.AppendLine("  *** Conflicting assembly already loaded in AppDomain: ***")
                        For Each asmLoaded In matchingAssemblies
                            sb.AppendLine($"    Loaded: {asmLoaded.FullName}")
                            sb.AppendLine($"    Location: {asmLoaded.Location}")
                        Next
                        sb.AppendLine("  ACTION: A different version is already in memory. Check binding redirects in app.config.")
                    End If
                End If
            Catch
                ' Assembly enumeration can fail in some hosting scenarios
            End Try

            Return sb.ToString()
        Catch ex As Exception
            ' Reached if even the basic report could not be built; the caller still gets one
            ' indented line ending in a newline.
            Return $"  [Error in HandleEEFileLoadException: {ex.Message}]{Environment.NewLine}"
        End Try

    End Function

    ''' <summary>
    ''' Classifies the overflow by keywords in the lowercased message, testing Int32, Int64, Byte,
    ''' date and decimal in that order so the first hit wins; e.g. "Value was either too large or
    ''' too small for an Int32." matches the Integer branch, and a message with no keyword adds no
    ''' type line at all.
    ''' </summary>
    Private Shared Function HandleOverflowException(ex As OverflowException) As String

        Try
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("--- OverflowException Detail ---")

            ' The null-conditional leaves msg as Nothing when there is no message, and the check
            ' below then skips classification but still reports the operation site.
            Dim msg = ex.Message?.ToLowerInvariant()

            If msg IsNot Nothing Then
                If msg.Contains("int32") OrElse msg.Contains("integer") Then
                    sb.AppendLine("  Type: Integer (Int32) overflow. Value exceeded -2,147,483,648 to 2,147,483,647.")
                    sb.AppendLine("  ACTION: Use Long, Decimal, or add a bounds check before the arithmetic.")
                ElseIf msg.Contains("int64") OrElse msg.Contains("long") Then
                    sb.AppendLine("  Type: Long (Int64) overflow.")
                    sb.AppendLine("  ACTION: Use Decimal or BigInteger for very large values.")
                ElseIf msg.Contains("byte") Then
                    sb.AppendLine("  Type: Byte overflow. Value exceeded 0-255.")
                ElseIf msg.Contains("date") OrElse msg.Contains("datetime") Then
                    sb.AppendLine("  Type: DateTime overflow. Value was outside DateTime.MinValue / MaxValue.")
                    sb.AppendLine("  ACTION: Validate date arithmetic inputs before computing.")
                ElseIf msg.Contains("decimal") Then
                    sb.AppendLine("  Type: Decimal overflow.")
                End If
            End If

            ' Attempt to identify the operation site from TargetSite
            If ex.TargetSite IsNot Nothing Then
                ' DeclaringType can be Nothing, in which case the line reads ".MethodName" instead
                ' of failing.
                sb.AppendLine($"  Operation site: {ex.TargetSite.DeclaringType?.Name}.{ex.TargetSite.Name}")
            End If

            Return sb.ToString()
        Catch
            ' Any failure yields a fixed one-line note rather than a partial report.
            Return $"  [Error in HandleOverflowException]{Environment.NewLine}"
        End Try

    End Function

    ''' <summary>
    ''' Returns text only when the lowercased message looks like a cross-thread control access;
    ''' "cross-thread", "created on a thread" or any mention of "invoke" qualifies, and every other
    ''' case returns an empty string that the dispatcher skips.
    ''' </summary>
    Private Shared Function HandleUIThreadingException(ex As InvalidOperationException) As String

        Try
            Dim msg As String = ex.Message?.ToLowerInvariant()
            ' A missing message can't be classified, so nothing is reported.
            If msg Is Nothing Then Return String.Empty

            If msg.Contains("cross-thread") OrElse
           msg.Contains("created on a thread") OrElse
           msg.Contains("invoke") Then

                Dim sb As New Text.StringBuilder()
                sb.AppendLine("--- UI Thread Violation Detected ---")
                sb.AppendLine("  A control is being accessed from a thread other than the one it was created on.")
                ' The following lines are sample code written into the log as guidance; none of it
                ' runs here.
                sb.AppendLine("  ACTION: Wrap UI updates with Control.InvokeRequired / Control.Invoke pattern:")
                sb.AppendLine("    If myControl.InvokeRequired Then")
                sb.AppendLine("        myControl.Invoke(Sub() myControl.Text = value)")
                sb.AppendLine("    Else")
                sb.AppendLine("        myControl.Text = value")
                sb.AppendLine("    End If")
                sb.AppendLine("  Or use the UI thread via: SynchronizationContext.Post / Task.Run with await on UI thread.")

                Return sb.ToString()
            End If
        Catch
        End Try

        ' Reached both when no keyword matched and when building the hint threw.
        Return String.Empty

    End Function

#End Region

#Region "Network Exceptions"

    ''' <summary>
    ''' Reports the transfer status by name and number, adds HTTP details when the response is an
    ''' HttpWebResponse, and the first 500 characters of the body when its stream can seek (the
    ''' stream is then rewound for the application), then appends guidance for five common statuses.
    ''' </summary>
    Private Shared Function HandleWebException(ex As Net.WebException) As String

        Try
            Dim sb As New Text.StringBuilder()
            sb.AppendLine("--- WebException Detail ---")
            ' CInt on the enum logs its underlying number next to the name, which helps when the
            ' name alone is ambiguous.
            sb.AppendLine($"  Status: {ex.Status} ({CInt(ex.Status)})")

            ' Extract HTTP response details if available
            If ex.Response IsNot Nothing Then
                ' Kept in its own Try so that a failure while reading the response still leaves
                ' the status line and the guidance in the report.
                Try
                    Dim httpResponse = TryCast(ex.Response, Net.HttpWebResponse)
                    If httpResponse IsNot Nothing Then
                        sb.AppendLine($"  HTTP Status Code: {CInt(httpResponse.StatusCode)} {httpResponse.StatusDescription}")
                        sb.AppendLine($"  Response URL:     {httpResponse.ResponseUri}")

                        ' Read response body for API error messages
                        Dim stream = httpResponse.GetResponseStream()
                            If stream IsNot Nothing AndAlso stream.CanSeek Then
                                Dim startPos As Long = stream.Position
                                Using reader As New IO.StreamReader(stream, Encoding.UTF8, True, 1024, True)
                                    ' The whole body is read before it is cut; a 1200-character
                                    ' body is logged as its first 500 characters followed by
                                    ' "...[truncated]", and a blank body is left out.
                                    Dim body As String = reader.ReadToEnd()
                                    ' Truncate large response bodies
                                    If body.Length > 500 Then body = body.Substring(0, 500) & "...[truncated]"
                                    If Not String.IsNullOrWhiteSpace(body) Then
                                        sb.AppendLine($"  Response Body: {body}")
                                    End If
                                End Using
                                stream.Position = startPos
                            End If
                    End If
                Catch
                    ' Response extraction failed — log what we have
                End Try
            End If

            ' Status-specific actionable guidance
            Select Case ex.Status
                ' Only these five statuses add an action line; any other status leaves the report
                ' at status and response details.
                Case Net.WebExceptionStatus.Timeout
                    sb.AppendLine("  ACTION: Increase request timeout or add retry logic with exponential backoff.")
                Case Net.WebExceptionStatus.NameResolutionFailure
                    sb.AppendLine("  ACTION: DNS lookup failed. Verify URL hostname and network DNS settings.")
                Case Net.WebExceptionStatus.ConnectFailure
                    sb.AppendLine("  ACTION: Could not connect. Verify host/port and firewall rules.")
                Case Net.WebExceptionStatus.ProtocolError
                    sb.AppendLine("  ACTION: Server returned an HTTP error (4xx/5xx). Check response body above.")
                Case Net.WebExceptionStatus.SecureChannelFailure
                    sb.AppendLine("  ACTION: TLS/SSL failure. Check certificate validity and TLS version compatibility.")
            End Select

            Return sb.ToString()
        Catch
            Return $"  [Error in HandleWebException]{Environment.NewLine}"
        End Try

    End Function

    ''' <summary>
    ''' True for socket, web and HTTP request exceptions by type; otherwise it searches the
    ''' lowercased message for network words as plain substrings, so "Timeout expired" matches
    ''' "timeout" and any word containing "host" also counts.
    ''' </summary>
    Private Shared Function IsNetworkRelated(ex As Exception) As Boolean

        Try
            If TypeOf ex Is Net.Sockets.SocketException OrElse
           TypeOf ex Is Net.WebException OrElse
           TypeOf ex Is Net.Http.HttpRequestException Then
                Return True
            End If

            Dim msg As String = ex.Message?.ToLowerInvariant()
            If msg Is Nothing Then Return False

            Return msg.Contains("network") OrElse
               msg.Contains("socket") OrElse
               msg.Contains("connection") OrElse
               msg.Contains("host") OrElse
               msg.Contains("remote") OrElse
               msg.Contains("http") OrElse
               msg.Contains("ssl") OrElse
               msg.Contains("tls") OrElse
               msg.Contains("timeout")
        Catch
            ' A failure during the check counts as not network-related, so the dispatcher simply
            ' adds no network section.
            Return False
        End Try

    End Function

    ' == MAIN EXCEPTION HANDLERS ==
    Private Shared Sub FirstChanceExceptionHandler(sender As Object, e As System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs)

        ' Prevent recursive handling
        If Interlocked.CompareExchange(_isHandlingException, 1, 0) <> 0 Then Return

        ' The Interlocked flag set just above is process-wide, not per thread: while one thread is
        ' writing an entry, first-chance exceptions on every other thread, and any thrown by this
        ' handler itself, are skipped rather than queued.
        Try
            Dim ex = e.Exception

            ' Don't log StackOverflowExceptions - exit immediately
            If TypeOf ex Is StackOverflowException Then Return

            ' Skip known non-issues
            If ShouldIgnoreXmlSerializationException(ex) OrElse
           ShouldIgnoreCommonException(ex) Then
                ' Returning here still runs the Finally below, so the reentrancy flag is cleared
                ' even for skipped exceptions.
                Return
            End If

            ' Ensure directory exists
            Try
                ' If the folder can't be created, the later append fails, the outer Catch swallows
                ' it and this exception's entry is lost.
                If Not Directory.Exists(debugPath) Then
                    Directory.CreateDirectory(debugPath)
                End If
            Catch
                ' Continue even if the directory can't be created
            End Try

            Dim errorDetails As New StringBuilder()
            ' Every first-chance exception goes to this one file, and each entry is appended after
            ' the previous ones.
            Dim logFilePath As String = Path.Combine(debugPath, "FirstChanceExceptions.log")

            ' Basic exception information - preserve this part
            errorDetails.AppendLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: FirstChance Exception: {ex.GetType().Name}")
            ' The message is logged here for every type, so the specialized handlers below only
            ' need to add what the message lacks.
            errorDetails.AppendLine($"Message: {ex.Message}")

            ' Enhanced handling for specific exception types
            Try
                ' For ArgumentExceptions, provide specific debugging information
                If TypeOf ex Is ArgumentException Then
                    ' Branches are tested top to bottom and only the first match runs, so derived
                    ' types land in their base's branch when that comes first; e.g.
                    ' ArgumentOutOfRangeException gets the ArgumentException handling, and a
                    ' WebException never reaches the keyword-based network check.
                    errorDetails.AppendLine(HandleArgumentException(CType(ex, ArgumentException)))

                ElseIf TypeOf ex Is SQLiteException Then
                    ' Special handling for SQLite exceptions
                    errorDetails.AppendLine(HandleSQLiteException(CType(ex, SQLiteException)))

                ElseIf TypeOf ex Is Reflection.ReflectionTypeLoadException Then
                    ' Enhanced handling for assembly loading errors 
                    errorDetails.AppendLine(HandleReflectionTypeLoadException(CType(ex, Reflection.ReflectionTypeLoadException)))

                ElseIf TypeOf ex Is System.IO.FileLoadException Then

                    ' Enhanced handling for assembly loading errors 
                    errorDetails.AppendLine(HandleEEFileLoadException(ex))

                ElseIf TypeOf ex Is OverflowException Then

                    ' Arithmetic overflow
                    errorDetails.AppendLine(HandleOverflowException(CType(ex, OverflowException)))

                ElseIf TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException Then

                    ' Cast and format failures share one handler, which receives the exception as
                    ' plain Exception.
                    errorDetails.AppendLine(HandleDataConversionException(ex))

                ElseIf TypeOf ex Is InvalidOperationException Then

                    ' Check for cross-thread UI access
                    Dim uiHint = HandleUIThreadingException(CType(ex, InvalidOperationException))
                    ' The UI handler returns an empty string for ordinary
                    ' InvalidOperationExceptions, so nothing is appended for them.
                    If Not String.IsNullOrEmpty(uiHint) Then errorDetails.AppendLine(uiHint)

                ElseIf TypeOf ex Is OutOfMemoryException Then

                    errorDetails.AppendLine(HandleOutOfMemoryException(CType(ex, OutOfMemoryException)))

                ElseIf TypeOf ex Is Net.Sockets.SocketException Then

                    ' Socket errors get their own branch ahead of the web and generic network
                    ' checks.
                    errorDetails.AppendLine(HandleSocketException(CType(ex, Net.Sockets.SocketException)))

                ElseIf TypeOf ex Is Net.WebException Then

                    errorDetails.AppendLine(HandleWebException(CType(ex, Net.WebException)))

                ElseIf IsNetworkRelated(ex) Then

                    ' Fallback for exceptions that matched no type above but whose type or message
                    ' looks network-related.
                    errorDetails.AppendLine(HandleGeneralNetworkException(ex))

                End If
            Catch innerEx As Exception
                ' Don't let handler errors create a new problem
                errorDetails.AppendLine($"[Specialized handler error: {innerEx.GetType().Name} — {innerEx.Message}]")
            End Try

            ' Add user code frames or stack trace
            Try
                ' If frame extraction throws, the raw stack trace is used instead, and failing
                ' that the entry goes out with no trace at all.
                errorDetails.AppendLine(GetUserCodeFrames(ex))
            Catch
                ' Fallback to basic stack trace if GetUserCodeFrames fails
                Try
                    If ex.StackTrace IsNot Nothing Then
                        errorDetails.AppendLine($"Stack Trace: {ex.StackTrace}")
                    End If
                Catch
                    ' Last resort - skip stack trace
                End Try
            End Try

            ' Minimal thread information
            errorDetails.AppendLine($"Thread ID: {Thread.CurrentThread.ManagedThreadId}")
            ' Unnamed threads have no Name, which leaves this value empty in the log.
            errorDetails.AppendLine($"Thread Name: {Thread.CurrentThread.Name}")
            errorDetails.AppendLine($"Is ThreadPool: {Thread.CurrentThread.IsThreadPoolThread}")
            ' A blank line separates one entry from the next in the log file.
            errorDetails.AppendLine()

            ' Write to file
            SyncLock ExceptionLock
                ' The entry is fully built in memory first, so the lock is held only for this
                ' single append.
                File.AppendAllText(logFilePath, errorDetails.ToString())
            End SyncLock

        Catch ex As Exception
            ' Silently fail - don't let the exception handler cause more problems
        Finally
            ' Clearing the flag on every path, including the early Returns, is what lets the next
            ' first-chance exception be logged; if it stayed at 1, every later exception would be
            ' skipped.
            Interlocked.Exchange(_isHandlingException, 0)
        End Try

    End Sub
    ''' <summary>
    ''' Writes one exception's details indented by two spaces per level (depth 2 gives four spaces),
    ''' then recurses into InnerException until it is Nothing; only the single InnerException is
    ''' followed at each level.
    ''' </summary>
    Private Shared Sub LogExceptionRecursive(ex As Exception, sb As Text.StringBuilder, depth As Integer)

        Try
            Dim indent As String = New String(" "c, depth * 2)

            sb.AppendLine($"{indent}Exception Type: {ex.GetType().FullName}")
            sb.AppendLine($"{indent}Message: {ex.Message}")
            sb.AppendLine($"{indent}Source: {ex.Source}")
            ' The HRESULT is obtained through the interop marshaller and printed as eight hex
            ' digits, like the file-load report.
            sb.AppendLine($"{indent}HRESULT: 0x{Runtime.InteropServices.Marshal.GetHRForException(ex):X8}")

            ' Add help link if available
            If Not String.IsNullOrEmpty(ex.HelpLink) Then
                sb.AppendLine($"{indent}Help Link: {ex.HelpLink}")
            End If

            ' Add target site if available
            If ex.TargetSite IsNot Nothing Then
                sb.AppendLine($"{indent}Target Site: {ex.TargetSite.DeclaringType?.FullName}.{ex.TargetSite.Name}")
            End If

            ' Add any data associated with the exception
            If ex.Data.Count > 0 Then
                sb.AppendLine($"{indent}Data:")
                ' Each Data key and value is formatted with default string conversion, so a
                ' Nothing value leaves an empty value after the colon.
                For Each key As Object In ex.Data.Keys
                    sb.AppendLine($"{indent}  {key}: {ex.Data(key)}")
                Next
            End If

            ' Add stack trace
            sb.AppendLine($"{indent}Stack Trace:")
            ' The trace is written without indentation, so at deeper levels its lines start at
            ' column zero.
            sb.AppendLine(ex.StackTrace)
            sb.AppendLine()

            ' Add inner exception recursively
            If ex.InnerException IsNot Nothing Then
                sb.AppendLine($"{indent}--- Inner Exception ---")
                ' Each inner exception is logged one level deeper, so its lines are indented two
                ' more spaces than its parent's.
                LogExceptionRecursive(ex.InnerException, sb, depth + 1)
            End If

        Catch ex2 As Exception
            ' A failure records one unindented note and stops descent from this level, while the
            ' parts already appended stay in the output.
            sb.AppendLine($"Error logging exception details: {ex2.Message}")
        End Try

    End Sub
    ''' <summary>
    ''' Writes an exception's whole inner chain plus environment details to a file named after the
    ''' context, e.g. context "Startup" writes to "Startup_Errors.log" in debugPath; it neither
    ''' creates the folder nor takes ExceptionLock, and any failure is swallowed.
    ''' </summary>
    Private Shared Sub LogExceptionDetails(ex As Exception, context As String)

        Try
            Dim logFilePath As String = Path.Combine(debugPath,
                                                  $"{context}_Errors.log")

            Dim sb As New StringBuilder()
            sb.AppendLine($"=== {context} Exception - {DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} ===")

            ' Depth 0 means the outermost exception is written without indentation.
            LogExceptionRecursive(ex, sb, 0)

            ' Add environment information
            sb.AppendLine("--- Environment ---")
            ' Environment details follow the chain so that reports from different machines can be
            ' told apart.
            sb.AppendLine($"OS Version: {Environment.OSVersion}")
            sb.AppendLine($"CLR Version: {Environment.Version}")
            sb.AppendLine($"64-bit OS: {Environment.Is64BitOperatingSystem}")
            sb.AppendLine($"64-bit Process: {Environment.Is64BitProcess}")
            sb.AppendLine($"Processor Count: {Environment.ProcessorCount}")
            sb.AppendLine($"System Directory: {Environment.SystemDirectory}")
            sb.AppendLine()

            ' The whole report goes out in one append, adding to any earlier reports for the same
            ' context.
            File.AppendAllText(logFilePath, sb.ToString())
        Catch ex2 As Exception
            ' Don't let logging errors cause more problems
        End Try

    End Sub

    Private Shared Function HandleSocketException(socketEx As Net.Sockets.SocketException) As String
        ' Every line of this report carries its own timestamp taken when that line is built, so
        ' lines in one report can differ by a few milliseconds.
        Dim details As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: *** SOCKET EXCEPTION DETECTED ***{Environment.NewLine}"

        Try

            ' Get the specific socket error
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Socket Error Code: {socketEx.SocketErrorCode} ({CInt(socketEx.SocketErrorCode)}){Environment.NewLine}"
            ' The native code is the raw operating-system error number behind the managed
            ' SocketErrorCode shown above it.
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Native Error Code: {socketEx.NativeErrorCode}{Environment.NewLine}"

            ' Provide specific guidance based on error type
            Select Case socketEx.SocketErrorCode
                ' Ten common error codes get a readable explanation; any other code is logged by
                ' its enum name in the Else case.
                Case Net.Sockets.SocketError.ConnectionRefused
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CONNECTION REFUSED - Target actively refused connection (port closed/blocked){Environment.NewLine}"
                Case Net.Sockets.SocketError.ConnectionReset
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CONNECTION RESET - Remote host forcibly closed existing connection{Environment.NewLine}"
                Case Net.Sockets.SocketError.ConnectionAborted
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: CONNECTION ABORTED - Software caused connection abort{Environment.NewLine}"
                Case Net.Sockets.SocketError.TimedOut
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: TIMEOUT - Connection attempt timed out{Environment.NewLine}"
                Case Net.Sockets.SocketError.HostUnreachable
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: HOST UNREACHABLE - Network routing issue{Environment.NewLine}"
                Case Net.Sockets.SocketError.NetworkUnreachable
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: NETWORK UNREACHABLE - Network interface down{Environment.NewLine}"
                Case Net.Sockets.SocketError.HostNotFound
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: HOST NOT FOUND - DNS resolution failed{Environment.NewLine}"
                Case Net.Sockets.SocketError.AccessDenied
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ACCESS DENIED - Firewall or permission issue{Environment.NewLine}"
                Case Net.Sockets.SocketError.AddressAlreadyInUse
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: ADDRESS IN USE - Port already bound{Environment.NewLine}"
                Case Net.Sockets.SocketError.NetworkDown
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: NETWORK DOWN - Network subsystem failure{Environment.NewLine}"
                Case Else
                    details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Other Socket Error: {socketEx.SocketErrorCode}{Environment.NewLine}"
            End Select

            ' Add troubleshooting suggestions
            details &= GetNetworkTroubleshootingSuggestions(socketEx.SocketErrorCode)

        Catch ex As Exception
            ' A failure during analysis still returns the header plus whatever lines were added
            ' before it, followed by this note.
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error analyzing SocketException: {ex.Message}{Environment.NewLine}"
        End Try

        Return details
    End Function

    ''' <summary>
    ''' Records the error code and message of a network-information failure, each on its own
    ''' timestamped line; a failure adds a note instead of throwing.
    ''' </summary>
    Private Shared Function HandleNetworkInformationException(netEx As Net.NetworkInformation.NetworkInformationException) As String
        Dim details As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: *** NETWORK INFORMATION EXCEPTION ***{Environment.NewLine}"

        Try
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Network Error Code: {netEx.ErrorCode}{Environment.NewLine}"
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Network Message: {netEx.Message}{Environment.NewLine}"

        Catch ex As Exception
            details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error analyzing NetworkInformationException: {ex.Message}{Environment.NewLine}"
        End Try

        Return details
    End Function

    ''' <summary>
    ''' Adds only a header and the full type name, since the dispatcher has already logged the
    ''' message for every exception.
    ''' </summary>
    Private Shared Function HandleGeneralNetworkException(ex As Exception) As String
        Dim details As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: *** NETWORK-RELATED EXCEPTION ***{Environment.NewLine}"
        details &= $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Exception Type: {ex.GetType().FullName}{Environment.NewLine}"

        Return details
    End Function

#End Region

End Class
