Imports Microsoft.Win32
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text
Imports System.Windows.Forms

Imports System.Threading
Imports Nancy.Hosting.Self
Imports Nancy
Imports MQTTnet
Imports System.Diagnostics
Imports System.Collections.Concurrent
Imports System.Net.Sockets
Imports System.Net.Mail
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Data.SQLite
Imports System.Data.Common
Imports System.Text.Json

Partial Public Class MainStartup
    Inherits Form

    ' Debug and exception handlers
    ' This file contains global error handling, database error handlers
    ' and file I/O error handlers

    Private ErrorCode As Short

    Private FileName As String

    Private Database As Database


    ''' <summary>
    ''' Root directory for every log this class writes: crash reports, the shared exception log, the
    ''' exit summary and the fatal fallback file. It must hold a directory before any handler runs,
    ''' because every log path is built by combining it with a file name.
    ''' </summary>
    Public Shared debugPath As String

    ' ========== GLOBAL ERROR HANDLERS ==========

    ' Unhandled exception handler with recursive inner exception logging
    Private Sub CurrentDomain_UnhandledException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
        ' Any failure while building or writing the report drops to the last-resort write below,
        ' so the handler itself never lets an exception escape.
        Try
            ' ExceptionObject need not be an Exception. In that case TryCast gives Nothing, the
            ' report logs the raw object's text, and the message box below shows an empty message.
            Dim ex = TryCast(e.ExceptionObject, Exception)
            ' The name is stamped to the second. Two crashes within the same second get the same
            ' name, and WriteAllText replaces the earlier report.
            Dim crashFile = Path.Combine(debugPath, $"CRASH_{DateTime.Now:yyyyMMdd_HHmmss}.log")

            Dim sb As New StringBuilder()
            sb.AppendLine("================================================================")
            sb.AppendLine("*** UNHANDLED EXCEPTION - APPLICATION CRASH ***")
            ' When IsTerminating is True, the runtime ends the process after this handler returns.
            ' The same flag decides below whether the user sees a dialog.
            sb.AppendLine($"*** Terminating: {e.IsTerminating} ***")
            sb.AppendLine("================================================================")
            sb.AppendLine($"Time: {DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}")
            sb.AppendLine()

            If ex IsNot Nothing Then
                ' Depth 0 marks the outermost exception. The exception text is appended into the
                ' same builder as the header and system state.
                LogExceptionRecursive(ex, sb, 0)
            Else
                sb.AppendLine($"Exception Object: {e.ExceptionObject}")
            End If

            ' Add memory and system state at crash time
            sb.AppendLine()
            sb.AppendLine("=== SYSTEM STATE AT CRASH ===")
            ' Reading the process counters sits in its own Try. If that read fails, only this
            ' section is missing and the report is still written.
            Try
                Dim proc = Process.GetCurrentProcess()
                ' WorkingSet64 is in bytes. VB "/" is floating division, so two divisions by 1024
                ' give fractional MB; for example, 157286400 bytes prints as "150.00 MB".
                sb.AppendLine($"Working Set: {proc.WorkingSet64 / 1024 / 1024:N2} MB")
                sb.AppendLine($"Thread Count: {proc.Threads.Count}")
                sb.AppendLine($"Handle Count: {proc.HandleCount}")
                ' False reads the managed-heap estimate without forcing a collection, so taking
                ' the snapshot does not start GC work during a crash.
                sb.AppendLine($"GC Memory: {GC.GetTotalMemory(False) / 1024 / 1024:N2} MB")
            Catch
            End Try

            ' Write to file
            File.WriteAllText(crashFile, sb.ToString())

            ' Also append to main log (thread-safe)
            SyncLock ExceptionLock
                ' The same report is appended to the shared exception log under ExceptionLock.
                ' Concurrent writers are serialised only if every writer to that file takes the
                ' same lock.
                File.AppendAllText(Path.Combine(debugPath, "FirstChanceExceptions.log"), sb.ToString())
            End SyncLock

            ' Show user message if not terminating
            If Not e.IsTerminating Then
                ' Any failure to show the dialog is swallowed, so the handler still returns
                ' normally. The dialog appears only for non-terminating exceptions.
                Try
                    MessageBox.Show(
                    $"An unexpected error occurred:{Environment.NewLine}{ex?.Message}{Environment.NewLine}{Environment.NewLine}Details logged to: {crashFile}",
                    "Application Error",
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Error)
                Catch
                    ' Don't fail if MessageBox can't be shown
                End Try
            End If
        Catch ex As Exception
            ' Last resort - attempt to write error to a simple file
            Try
                ' Only the raw exception object is recorded here. WriteAllText replaces any
                ' earlier FATAL_CRASH.txt, so just the latest fatal failure survives.
                File.WriteAllText(Path.Combine(debugPath, "FATAL_CRASH.txt"),
                    $"{DateTime.Now}: Fatal crash in exception handler: {e.ExceptionObject}")
            Catch
            End Try
        End Try
    End Sub

    ' Log final state on application exit
    Private Shared Sub CurrentDomain_ProcessExit(ByVal sender As Object, ByVal e As EventArgs)
        ' Every step is wrapped, so a failure while logging is swallowed and never blocks process
        ' shutdown.
        Try
            LogEvent("Process exiting - performing cleanup")

            ' Log any final state
            Dim exitFile = Path.Combine(debugPath, "ProcessExit.log")
            ' The block is appended rather than overwritten, so ProcessExit.log gathers one block
            ' per session.
            Dim sb As New StringBuilder()
            sb.AppendLine($"=== Process Exit - {DateTime.Now:yyyy-MM-dd HH:mm:ss.fff} ===")
            sb.AppendLine($"Startup Time: {_startupTime:yyyy-MM-dd HH:mm:ss.fff}")
            ' Measured from _startupTime with DateTime.Now, the same clock used for the exit
            ' timestamp above.
            sb.AppendLine($"Runtime: {(DateTime.Now - _startupTime).TotalSeconds:F2} seconds")
            ' Environment.ExitCode is whatever the application has set so far; it is 0 if nothing
            ' set it.
            sb.AppendLine($"Exit Code: {Environment.ExitCode}")
            sb.AppendLine()

            ' Include recent events
            sb.AppendLine("--- Recent Events ---")
            sb.AppendLine(GetRecentEventsSnapshot())
            sb.AppendLine()

            ' Final system state
            sb.AppendLine("--- Final System State ---")
            Try
                ' These figures are raw bytes with digit grouping, unlike the crash report, which
                ' prints MB.
                sb.AppendLine($"Total Memory: {GC.GetTotalMemory(False):N0} bytes")
                sb.AppendLine($"Working Set: {Environment.WorkingSet:N0} bytes")

                ' A failure reading the process counters is written into the summary as a line
                ' instead of aborting the whole exit log.
                Dim currentProcess = Process.GetCurrentProcess()
                sb.AppendLine($"Thread Count: {currentProcess.Threads.Count}")
                sb.AppendLine($"Handle Count: {currentProcess.HandleCount}")
                sb.AppendLine($"Peak Working Set: {currentProcess.PeakWorkingSet64:N0} bytes")
                sb.AppendLine($"Total Processor Time: {currentProcess.TotalProcessorTime}")
            Catch ex As Exception
                sb.AppendLine($"Error capturing final system state: {ex.Message}")
            End Try

            ' Show any initialization errors that occurred
            If _initializationErrors IsNot Nothing AndAlso _initializationErrors.Count > 0 Then
                sb.AppendLine()
                sb.AppendLine($"--- Initialization Errors During Session ({_initializationErrors.Count}) ---")
                ' Math.Min caps the last index at 9, so at most ten errors are printed. With 3
                ' errors the loop runs 0 to 2; with 25 it runs 0 to 9, while the header still
                ' reports 25.
                For i = 0 To Math.Min(_initializationErrors.Count - 1, 9)
                    sb.AppendLine($"Error {i + 1}: {_initializationErrors(i)}")
                Next
            End If

            ' The exit summary is written only after every section has been built, so a failure
            ' above leaves no partial block.
            File.AppendAllText(exitFile, sb.ToString())
        Catch ex As Exception
            ' Cleanup logging failed, but don't prevent exit
        End Try
    End Sub

    ' ========== EXCEPTION FILTERING AND THROTTLING ==========

    ' Track recently seen exceptions to throttle duplicate messages

    Private Const MiniDumpWithUnloadedModules As Int32 = &H20

    ' Determine if exception should be ignored (not logged)
    Private Shared Function ShouldIgnoreCommonException(ByVal ex As Exception) As Boolean
        ' Returns True when the caller should skip logging. That happens for benign exceptions,
        ' which are counted and summarised now and then, or for a repeat of the same type and
        ' message within 30 seconds. Any internal failure returns False, so the exception still
        ' gets logged.
        Try
            ' The type checks use exact Type identity, so subclasses do not match. That is why
            ' TaskCanceledException is listed next to OperationCanceledException.
            Dim exType As Type = ex.GetType()
            Dim shouldIgnore As Boolean = False
            Dim ignoreReason As String = String.Empty

            ' Expected exception types that occur frequently and are benign
            If exType Is GetType(ThreadAbortException) Then
                shouldIgnore = True
                ignoreReason = "ThreadAbort"
            ElseIf exType Is GetType(OperationCanceledException) OrElse exType Is GetType(TaskCanceledException) Then
                shouldIgnore = True
                ignoreReason = "Cancellation"
            End If

            ' ObjectDisposedException that's expected (common when forms close)
            If Not shouldIgnore AndAlso exType Is GetType(ObjectDisposedException) Then
                ' A disposed-object exception is suppressed only when its lowercased message
                ' mentions form, control or component. Other disposed-object errors fall through
                ' to duplicate throttling.
                Dim msg = ex.Message?.ToLowerInvariant()
                If msg IsNot Nothing AndAlso (msg.Contains("form") OrElse msg.Contains("control") OrElse msg.Contains("component")) Then
                    shouldIgnore = True
                    ignoreReason = "UI-Disposed"
                End If
            End If

            ' Specific exception messages to always suppress to avoid noise
            If Not shouldIgnore Then
                ' This message check catches cancellation from any exception type. For example, an
                ' exception of another type whose message is exactly "A task was canceled." is
                ' suppressed here, because the comparison is made in lower case.
                Dim msg = ex.Message?.ToLowerInvariant()
                If msg IsNot Nothing AndAlso (msg = "a task was canceled." OrElse
                   msg.StartsWith("the operation was canceled")) Then
                    shouldIgnore = True
                    ignoreReason = "CancelMsg"
                End If
            End If

            ' For ignored exceptions, just increment counter (don't log every occurrence)
            If shouldIgnore Then
                SyncLock _suppressedLock
                    ' The key pairs the type name with the reason, for example
                    ' "TaskCanceledException|Cancellation", so counts are kept per type and
                    ' reason.
                    Dim key = $"{exType.Name}|{ignoreReason}"
                    If _suppressedCounts.ContainsKey(key) Then
                        _suppressedCounts(key) += 1
                    Else
                        _suppressedCounts(key) = 1
                    End If

                    ' Periodically flush summary to log (every 5 minutes)
                    Dim timeSince = DateTime.Now - _lastSuppressedFlush
                    ' The summary also includes repeats counted by the throttle path, because both
                    ' paths share _suppressedCounts.
                    If timeSince.TotalMinutes >= 5 AndAlso _suppressedCounts.Count > 0 Then
                        Try
                            Dim logFile = Path.Combine(debugPath, "FirstChanceExceptions.log")
                            Dim summary As New StringBuilder()
                            summary.AppendLine($"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: --- Suppressed Exception Summary ---")
                            ' Sorted by count, highest first, so the noisiest keys head the
                            ' summary.
                            For Each kvp In From k In _suppressedCounts Order By k.Value Descending
                                summary.AppendLine($"  {kvp.Key}: {kvp.Value} occurrence(s)")
                            Next
                            summary.AppendLine()
                            SyncLock ExceptionLock
                                File.AppendAllText(logFile, summary.ToString())
                            End SyncLock
                            ' Counts are cleared and the timer reset only after the append
                            ' succeeds. If the write fails, counts keep growing and the flush is
                            ' tried again on the next ignored exception.
                            _suppressedCounts.Clear()
                            _lastSuppressedFlush = DateTime.Now
                        Catch
                        End Try
                    End If
                End SyncLock

                Return True
            End If

            ' For non-ignored exceptions, check if we've seen this exact message recently
            ' (throttle duplicates within 30 seconds)
            Dim throttleKey = $"{exType.Name}|{ex.Message}"
            SyncLock _throttleLock
                Dim lastSeen As DateTime
                If _throttleCache.TryGetValue(throttleKey, lastSeen) Then
                    Dim timeSince = DateTime.Now - lastSeen
                    ' Suppressed repeats do not refresh the stored time, so the window runs from
                    ' the last logged occurrence. For example, with a first log at 12:00:00, a
                    ' repeat at 12:00:20 is suppressed, and one at 12:00:40 is logged and becomes
                    ' the new reference.
                    If timeSince.TotalSeconds < ThrottleWindowSeconds Then
                        ' Recently seen, increment suppression counter
                        SyncLock _suppressedLock
                            If _suppressedCounts.ContainsKey(throttleKey) Then
                                _suppressedCounts(throttleKey) += 1
                            Else
                                _suppressedCounts(throttleKey) = 1
                            End If
                        End SyncLock
                        Return True
                    End If
                End If

                ' Update throttle cache
                _throttleCache(throttleKey) = DateTime.Now
            End SyncLock

            Return False
        Catch
            ' A failure inside the filter must never hide an exception, so the fallback is to log
            ' it.
            Return False
        End Try
    End Function

    ' ========== EXCEPTION CATEGORY HANDLERS ==========

    ' Database exception handler - specific guidance for SQL/OLE errors
    Private Shared Function HandleDatabaseException(ex As Exception) As String
        ' The banner lines sit outside the Try, so even a failed analysis returns a framed block
        ' with the analysis error inside.
        Dim diag As New StringBuilder()
        diag.AppendLine("================================================================")
        diag.AppendLine("*** DATABASE EXCEPTION ***")
        diag.AppendLine("================================================================")

        Try
            diag.AppendLine($"Exception Type: {ex.GetType().FullName}")
            diag.AppendLine($"Message: {ex.Message}")

            ' SqlException specific handling
            If ex.GetType().FullName = "System.Data.SqlClient.SqlException" OrElse
               ex.GetType().FullName = "Microsoft.Data.SqlClient.SqlException" Then

                ' Use reflection to get SQL error details without requiring SqlClient reference
                Dim numberProp = ex.GetType().GetProperty("Number")
                ' The type is matched by its full-name string and its properties are read by
                ' reflection, so neither SqlClient assembly has to be referenced. Either property
                ' may be missing, and each one is checked before use.
                Dim stateProp = ex.GetType().GetProperty("State")
                Dim errorsProp = ex.GetType().GetProperty("Errors")

                ' The Number value picks one diagnosis line. Numbers not listed below add only the
                ' number itself.
                If numberProp IsNot Nothing Then
                    Dim errorNumber As Integer = CInt(numberProp.GetValue(ex))
                    diag.AppendLine($"SQL Error Number: {errorNumber}")

                    ' Provide specific guidance based on common SQL errors
                    Select Case errorNumber
                        Case -2 ' Timeout
                            diag.AppendLine("DIAGNOSIS: Timeout expired - Query too slow or blocking")

                        Case 53 ' Network path not found
                            diag.AppendLine("DIAGNOSIS: Network path not found - Server unreachable")

                        Case 4060 ' Cannot open database
                            diag.AppendLine("DIAGNOSIS: Cannot open database - Check database name/permissions")

                        Case 18456 ' Login failed
                            diag.AppendLine("DIAGNOSIS: Login failed - Check credentials")

                        Case 547 ' Constraint violation
                            diag.AppendLine("DIAGNOSIS: Foreign key constraint violation")

                        Case 2627 ' Unique constraint violation
                            diag.AppendLine("DIAGNOSIS: Primary key violation - Duplicate key")

                        Case 1205 ' Deadlock victim
                            diag.AppendLine("DIAGNOSIS: Deadlock victim - Retry the transaction")

                        Case 233 ' Connection disposed
                            diag.AppendLine("DIAGNOSIS: Connection broken - Network issue or server restart")

                        Case Else
                            ' Generic SQL error
                    End Select
                End If

                ' State is written as whatever object the property returns.
                If stateProp IsNot Nothing Then
                    Dim state = stateProp.GetValue(ex)
                    diag.AppendLine($"SQL State: {state}")
                End If
            End If

            ' Connection troubleshooting hints
            If ex.Message.ToLower().Contains("connection") Then
                ' Reached when the lowercased message contains "connection". This applies to any
                ' exception passed in, not only SqlException.
                diag.AppendLine()
                diag.AppendLine("CONNECTION TROUBLESHOOTING:")
                diag.AppendLine("  - Verify server name/IP address")
                diag.AppendLine("  - Check if SQL Server service is running")
                diag.AppendLine("  - Verify firewall allows port 1433")
                diag.AppendLine("  - Check SQL Server authentication mode")
            End If

            diag.AppendLine($"Stack Trace: {ex.StackTrace}")
        Catch diagEx As Exception
            diag.AppendLine($"Error analyzing database exception: {diagEx.Message}")
        End Try

        diag.AppendLine("================================================================")
        Return diag.ToString()
    End Function

    ' Out of memory exception handler - helps identify resource leaks
    Private Shared Function HandleOutOfMemoryException(ex As OutOfMemoryException) As String
        ' Framed like the database block, with the banner outside the Try so the frame always
        ' appears.
        Dim diag As New StringBuilder()
        diag.AppendLine("================================================================")
        diag.AppendLine("*** OUT OF MEMORY EXCEPTION - CRITICAL ***")
        diag.AppendLine("================================================================")

        Try
            diag.AppendLine($"Message: {ex.Message}")

            ' Immediate memory snapshot
            Dim proc As Process = Process.GetCurrentProcess()
            diag.AppendLine()
            diag.AppendLine("MEMORY STATUS:")
            ' Dividing by 1024.0 keeps Double precision; for example, 2147483648 bytes prints as
            ' "2,048.00 MB".
            diag.AppendLine($"  Working Set: {(proc.WorkingSet64 / 1024.0 / 1024.0):N2} MB")
            diag.AppendLine($"  Private Memory: {(proc.PrivateMemorySize64 / 1024.0 / 1024.0):N2} MB")
            diag.AppendLine($"  Virtual Memory: {(proc.VirtualMemorySize64 / 1024.0 / 1024.0):N2} MB")
            diag.AppendLine($"  Peak Working Set: {(proc.PeakWorkingSet64 / 1024.0 / 1024.0):N2} MB")
            diag.AppendLine($"  GC Total Memory: {(GC.GetTotalMemory(False) / 1024.0 / 1024.0):N2} MB")
            ' Printed because a 32-bit process has a much smaller address space and reaches
            ' out-of-memory sooner.
            diag.AppendLine($"  64-bit Process: {Environment.Is64BitProcess}")

            ' GC stats
            diag.AppendLine()
            diag.AppendLine("GC STATISTICS:")
            ' Collection counts are totals since the process started, not since the failure.
            diag.AppendLine($"  Gen 0 Collections: {GC.CollectionCount(0)}")
            diag.AppendLine($"  Gen 1 Collections: {GC.CollectionCount(1)}")
            diag.AppendLine($"  Gen 2 Collections: {GC.CollectionCount(2)}")

            ' Potential causes
            diag.AppendLine()
            diag.AppendLine("RECOMMENDATIONS:")
            diag.AppendLine("  - Check for memory leaks (event handlers, undisposed objects)")
            diag.AppendLine("  - Review large object allocations (>85KB)")
            diag.AppendLine("  - Consider using 64-bit if not already")
            diag.AppendLine("  - Check for infinite loops creating objects")

            ' StackTrace is Nothing for an exception that was never thrown. The checks are
            ' case-sensitive substring matches, and both hints can be added for one trace.
            If ex.StackTrace IsNot Nothing Then
                If ex.StackTrace.Contains("Bitmap") OrElse ex.StackTrace.Contains("Image") OrElse
                   ex.StackTrace.Contains("Graphics") Then
                    diag.AppendLine("  - DETECTED: Graphics/Image related - Ensure images are Disposed")
                End If

                If ex.StackTrace.Contains("StringBuilder") OrElse ex.StackTrace.Contains("String.") Then
                    diag.AppendLine("  - DETECTED: String operations - Check for string concatenation in loops")
                End If
            End If

            diag.AppendLine($"Stack Trace: {ex.StackTrace}")
        Catch diagEx As Exception
            diag.AppendLine($"Error analyzing OOM: {diagEx.Message}")
        End Try

        diag.AppendLine("================================================================")
        Return diag.ToString()
    End Function

    ' Access violation handler - critical memory errors
    Private Shared Function HandleAccessViolationException(ex As AccessViolationException) As String
        ' Only fixed guidance and stack-trace hints are produced; nothing about the faulting
        ' address is available here.
        Dim diag As New StringBuilder()
        diag.AppendLine("================================================================")
        diag.AppendLine("*** ACCESS VIOLATION EXCEPTION - CRITICAL ***")
        diag.AppendLine("================================================================")

        Try
            diag.AppendLine($"Message: {ex.Message}")
            diag.AppendLine()
            diag.AppendLine("DIAGNOSIS: Native code attempted to read/write protected memory")
            diag.AppendLine()
            diag.AppendLine("COMMON CAUSES:")
            diag.AppendLine("  - Corrupt native DLL or COM component")
            diag.AppendLine("  - Invalid pointer in P/Invoke call")
            diag.AppendLine("  - Race condition in unmanaged code")
            diag.AppendLine("  - Hardware/memory issue")
            diag.AppendLine()

            ' Try to identify the native component
            If ex.StackTrace IsNot Nothing Then
                ' This is an ElseIf chain, so only the first match is reported. A trace that
                ' passes through both System.Drawing and System.Windows.Forms gets only the GDI+
                ' hint.
                If ex.StackTrace.Contains("System.Drawing") Then
                    diag.AppendLine("DETECTED: GDI+ issue - Check image handling code")
                ElseIf ex.StackTrace.Contains("System.Windows.Forms") Then
                    diag.AppendLine("DETECTED: Windows Forms native issue")
                ElseIf ex.StackTrace.Contains("SerialPort") Then
                    diag.AppendLine("DETECTED: Serial port driver issue")
                End If
            End If

            diag.AppendLine($"Stack Trace: {ex.StackTrace}")
        Catch diagEx As Exception
            diag.AppendLine($"Error analyzing AV: {diagEx.Message}")
        End Try

        diag.AppendLine("================================================================")
        Return diag.ToString()
    End Function

    ' Null reference exception handler - helps identify uninitialized objects
    Private Shared Function HandleNullReferenceException(ex As NullReferenceException) As String
        Dim diag As New StringBuilder()
        diag.AppendLine("================================================================")
        diag.AppendLine("*** NULL REFERENCE EXCEPTION ***")
        diag.AppendLine("================================================================")

        Try
            diag.AppendLine($"Message: {ex.Message}")

            ' Try to provide helpful info about what might be null
            If ex.StackTrace IsNot Nothing Then
                ' The first non-empty line of StackTrace is the innermost frame, where the null
                ' dereference happened.
                Dim frames = ex.StackTrace.Split({Environment.NewLine}, StringSplitOptions.RemoveEmptyEntries)
                If frames.Length > 0 Then
                    diag.AppendLine($"First Frame: {frames(0).Trim()}")
                End If
            End If

            diag.AppendLine()
            diag.AppendLine("COMMON CAUSES:")
            diag.AppendLine("  - Uninitialized object reference")
            diag.AppendLine("  - Database query returned null")
            diag.AppendLine("  - Collection element is null")
            diag.AppendLine("  - Control not yet created")
            diag.AppendLine()
            diag.AppendLine($"Full Stack Trace: {ex.StackTrace}")
        Catch diagEx As Exception
            diag.AppendLine($"Error analyzing NullRef: {diagEx.Message}")
        End Try

        diag.AppendLine("================================================================")
        Return diag.ToString()
    End Function

    ' Helper to detect database-related exceptions
    Private Shared Function IsDatabaseRelated(ex As Exception) As Boolean
        ' Type names are matched as substrings of the full name, and the stack-trace check runs as
        ' a fallback. Any failure returns False.
        Try
            Dim typeName As String = ex.GetType().FullName
            If typeName.Contains("SqlClient") OrElse
               typeName.Contains("OleDb") OrElse
               typeName.Contains("Odbc") OrElse
               typeName.Contains("EntityFramework") OrElse
               typeName.Contains("DbException") Then
                Return True
            End If

            ' Check stack trace for database code
            If ex.StackTrace IsNot Nothing Then
                ' "System.Data" matches any frame in a namespace that starts with it, including
                ' System.Data.SQLite and System.Data.Common.
                If ex.StackTrace.Contains("System.Data") OrElse
                   ex.StackTrace.Contains("SqlCommand") OrElse
                   ex.StackTrace.Contains("SqlConnection") Then
                    Return True
                End If
            End If

            Return False
        Catch
            Return False
        End Try
    End Function

    ' File I/O exception handler - handles IOException, FileNotFoundException, etc.
    Private Shared Function HandleFileIOException(ex As Exception) As String
        ' Callers may pass any exception. Types outside the branches below get only the type,
        ' message and stack trace.
        Dim diag As New StringBuilder()
        diag.AppendLine("================================================================")
        diag.AppendLine("*** FILE I/O EXCEPTION ***")
        diag.AppendLine("================================================================")

        Try
            diag.AppendLine($"Exception Type: {ex.GetType().Name}")
            diag.AppendLine($"Message: {ex.Message}")

            ' Specific guidance for common IO errors
            If TypeOf ex Is FileNotFoundException Then
                ' The order matters: FileNotFoundException and DirectoryNotFoundException derive
                ' from IOException, so they are tested before the general IOException branch.
                ' UnauthorizedAccessException is not an IOException and is tested in between.
                Dim fnx = CType(ex, FileNotFoundException)
                diag.AppendLine($"File Name: {fnx.FileName}")
            ElseIf TypeOf ex Is DirectoryNotFoundException Then
                diag.AppendLine("Directory not found - check path exists")
            ElseIf TypeOf ex Is UnauthorizedAccessException Then
                diag.AppendLine("Access denied - check file permissions and if file is in use")
            ElseIf TypeOf ex Is IOException Then
                ' Matching is case-sensitive against the message text. An IOException that matches
                ' neither phrase gets no extra line.
                If ex.Message.Contains("being used by another process") Then
                    diag.AppendLine("File is locked by another process")
                ElseIf ex.Message.Contains("disk") Then
                    diag.AppendLine("Disk error - check disk space and health")
                End If
            End If

            diag.AppendLine($"Stack Trace: {ex.StackTrace}")
        Catch diagEx As Exception
            diag.AppendLine($"Error analyzing IO exception: {diagEx.Message}")
        End Try

        diag.AppendLine("================================================================")
        Return diag.ToString()
    End Function

    ' ========== EXCEPTION OBJECT HANDLERS ==========

    ''' <summary>
    ''' Walks the stack frames of the exception and returns only frames whose
    ''' declaring type belongs to the main executable assembly, with file and
    ''' line information where a PDB is available.
    ''' </summary>
    Private Shared Function GetUserCodeFrames(ex As Exception) As String
        ' If frame capture fails in any way, a one-line placeholder is returned instead of partial
        ' text.
        Try
            Dim sb As New StringBuilder()
            ' "User" frames are those whose declaring type lives in the assembly that contains
            ' this code.
            Dim mainAsm As Assembly = Assembly.GetExecutingAssembly()
            ' True asks for file and line information. With no exception, the current thread's
            ' stack is captured instead.
            Dim st As StackTrace = If(ex IsNot Nothing, New StackTrace(ex, True), New StackTrace(True))
            Dim frames As StackFrame() = st.GetFrames()

            ' If GetFrames returns Nothing, the list is Nothing, and the check below treats that
            ' as no user frames.
            Dim userFrames As List(Of StackFrame) = _
                frames?.Where(Function(f)
                                  If f Is Nothing Then Return False
                                  Dim m As MethodBase = f.GetMethod()
                                  ' Is compares Assembly references. Frames without a method or
                                  ' declaring type yield Nothing and are dropped.
                                  Return m?.DeclaringType?.Assembly Is mainAsm
                              End Function).ToList()

            If userFrames IsNot Nothing AndAlso userFrames.Count > 0 Then
                sb.AppendLine("--- Your Code Call Stack ---")
                For Each frame In userFrames
                    Dim method As MethodBase = frame.GetMethod()
                    Dim typeName As String = method.DeclaringType?.Name
                    Dim methodName As String = method.Name
                    Dim frameFile As String = frame.GetFileName()
                    ' GetFileLineNumber is 0 when no debug symbols exist, which is why the branch
                    ' below tests the file name rather than the line number.
                    Dim lineNumber As Integer = frame.GetFileLineNumber()

                    If Not String.IsNullOrEmpty(frameFile) Then
                        sb.AppendLine($"  >> {typeName}.{methodName}()  [{Path.GetFileName(frameFile)} line {lineNumber}]")
                    Else
                        ' No PDB - enable via project settings: debug=full
                        sb.AppendLine($"  >> {typeName}.{methodName}()  [no PDB - enable in Release build settings]")
                    End If
                Next
            Else
                ' When no frame belongs to this assembly, the exception's own stack text is
                ' written instead.
                sb.AppendLine("--- Raw Stack Trace (no user frames isolated) ---")
                If ex.StackTrace IsNot Nothing Then sb.AppendLine(ex.StackTrace)
            End If

            Return sb.ToString()
        Catch
            Return $"  [Could not capture stack frames]{Environment.NewLine}"
        End Try
    End Function

    Private Shared Function HandleArgumentException(ex As ArgumentException) As String
        Dim sb As New StringBuilder()
        sb.AppendLine("--- ArgumentException Detail ---")
        ' TargetSite is the method that threw. When it is unknown, the ?. chain gives Nothing,
        ' which VB compares as an empty string, so the Chr branch is skipped.
        If ex.TargetSite?.Name = "Chr" Then
            sb.AppendLine("  Source: Microsoft.VisualBasic.Strings.Chr() called with an out-of-range value.")
            sb.AppendLine("  Valid range: 0-127 (ASCII) or 0-65535 (Unicode).")
            sb.AppendLine("  ACTION: Find Chr() calls in your code and validate the integer argument before calling.")
            ' Takes the first run of digits in the message. For a message containing "value 300",
            ' the line reports 300.
            Dim m = Regex.Match(ex.Message, "\d+")
            If m.Success Then sb.AppendLine($"  Possible bad value from message: {m.Value}")
        End If
        ' ParamName is added whenever it is set, whether or not the Chr branch matched.
        If ex.ParamName IsNot Nothing Then sb.AppendLine($"  Parameter Name: {ex.ParamName}")
        Return sb.ToString()
    End Function

    Private Shared Function HandleSQLiteException(ex As SQLiteException) As String
        Dim sb As New StringBuilder()
        sb.AppendLine("--- SQLiteException Detail ---")
        ' ErrorCode is printed first as a raw number.
        sb.AppendLine($"  SQLite Error Code: {ex.ErrorCode}")
        Try
            ' Converting to SQLiteErrorCode prints the enum name when the code is defined and the
            ' number otherwise. The Try keeps a failed conversion from losing the rest of the
            ' block.
            sb.AppendLine($"  Result Code: {CType(ex.ErrorCode, SQLiteErrorCode)}")
        Catch
        End Try
        ' The lowercased copy is used only for phrase tests; the column regex runs on the original
        ' message with IgnoreCase.
        Dim msg As String = ex.Message.ToLowerInvariant()
        ' This is an ElseIf chain, so the first phrase found wins. A message containing both "no
        ' such table" and "locked" gets only the table hint.
        If msg.Contains("duplicate column") Then
            ' For example, "duplicate column name: status" yields status, because \S+ stops at the
            ' first whitespace. If there is no match, the name is reported as unknown.
            Dim colMatch = Regex.Match(ex.Message, "duplicate column name: (\S+)", RegexOptions.IgnoreCase)
            Dim colName As String = If(colMatch.Success, colMatch.Groups(1).Value, "unknown")
            sb.AppendLine($"  Column '{colName}' already exists in the table.")
            sb.AppendLine("  ACTION: Guard with PRAGMA table_info() check before ALTER TABLE ADD COLUMN.")
        ElseIf msg.Contains("no such table") Then
            sb.AppendLine("  ACTION: Ensure table creation runs before any INSERT/SELECT against it.")
        ElseIf msg.Contains("unique constraint") Then
            sb.AppendLine("  ACTION: Check for duplicate key before INSERT, or use INSERT OR IGNORE / INSERT OR REPLACE.")
        ElseIf msg.Contains("locked") Then
            sb.AppendLine("  ACTION: Another connection holds a write lock. Check connection lifetimes and disposal.")
        ElseIf msg.Contains("no such column") Then
            sb.AppendLine("  ACTION: Column referenced in SQL does not exist. Verify schema matches query.")
        ElseIf msg.Contains("syntax error") Then
            sb.AppendLine("  ACTION: SQL syntax error. Log the full SQL string near the call site for inspection.")
        End If
        Return sb.ToString()
    End Function

End Class
