Imports System.Threading
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Runtime.ExceptionServices


Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caller's isUIThread value survives only when no form is open; otherwise the check below
    ''' replaces it, and any failure in that check sets it False. The report is built in memory and
    ''' written once, and the logged text, the message shown and whether the process exits all
    ''' depend on that flag and on args.ExitApplication.
    ''' </summary>
    Public Sub MyHandler(sender As Object, args As ApplicationServices.UnhandledExceptionEventArgs, Optional isUIThread As Boolean = False)
        Dim ex As Exception = args.Exception
        Dim currentProcess As Process = Process.GetCurrentProcess()
        Dim debugFolder As String = "C:\ProgramData\ProcessView\Debug Files"
        ' The log file name carries only the day, not the time, so every crash on the same day
        ' appends to one file, while the screenshot and dump below get per-second names.
        Dim crashPrefix As String = String.Format("ProcessViewCrashError_{0:yyyyMMdd}.log", DateTime.Now)
        Dim crashLogPath As String = Path.Combine(debugFolder, crashPrefix)
        ' Each diagnostic section below adds to this buffer inside its own Try, so a failing
        ' section leaves whatever lines it already wrote, followed by one error line, and the
        ' report continues.
        Dim sb As New StringBuilder()

        ' Determine if exception is from UI thread using Control.Invoke
        Try
            If Application.OpenForms.Count > 0 Then
                Dim uiForm As Form = Application.OpenForms(0)
                ' Invoke runs the lambda on the thread that owns the first open form and returns
                ' that thread's managed ID. If the current thread already owns it, the lambda runs
                ' directly. A form without a created handle makes Invoke throw, which lands in the
                ' catch below.
                Dim uiThreadId As Integer = uiForm.Invoke(Function() Thread.CurrentThread.ManagedThreadId)
                ' A match alone is not enough: thread-pool threads are excluded, so only the
                ' form's owning thread counts as the UI thread.
                isUIThread = (Thread.CurrentThread.ManagedThreadId = uiThreadId) AndAlso Not Thread.CurrentThread.IsThreadPoolThread
            End If
        Catch ex2 As Exception
            isUIThread = False
        End Try
        ' This line, and any folder-fallback lines, come before the "=== Crash Report ===" header
        ' because the header is appended only after folder setup and cleanup.
        sb.AppendLine($"Is UI Thread Exception: {isUIThread}")

        ' Ensure debug folder exists
        Try
            If Not Directory.Exists(debugFolder) Then
                Directory.CreateDirectory(debugFolder)
            End If
        Catch dirEx As Exception
            ' The creation error is kept in the report rather than thrown, so the report itself
            ' records why the default folder was not used.
            sb.AppendLine($"Failed to create debug folder '{debugFolder}': {dirEx.Message}")
            ' Fallback to a writable location (e.g., MyDocuments)
            debugFolder = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            ' Only the folder changes; the same day-named file name is reused, and the screenshot,
            ' dump, cleanup and disk-space sections all follow debugFolder or crashLogPath from
            ' here on.
            crashLogPath = Path.Combine(debugFolder, crashPrefix)
            sb.AppendLine($"Falling back to: {debugFolder}")
        End Try

        ' Clean up old crash logs (delete logs older than 30 days)
        Try
            ' After a fallback, this scan runs in the fallback folder. Any exception ends the
            ' whole cleanup silently, so some old logs may be left.
            For Each logFile In Directory.GetFiles(debugFolder, "ProcessViewCrashError_*.log")
                Dim logDate As DateTime
                ' The prefix is stripped and the remaining text must be exactly eight digits in
                ' yyyyMMdd form. Files whose names do not parse are never deleted.
                If DateTime.TryParseExact(Path.GetFileNameWithoutExtension(logFile).Replace("ProcessViewCrashError_", ""), "yyyyMMdd", Nothing, Globalization.DateTimeStyles.None, logDate) Then
                    ' The parsed date is midnight of that day, so age counts from midnight. For
                    ' example, a log named for a day 30 days ago, checked at noon, is 30.5 days
                    ' old and is deleted.
                    If (DateTime.Now - logDate).TotalDays > 30 Then
                        File.Delete(logFile)
                    End If
                End If
            Next
        Catch cleanEx As Exception
            ' Ignore cleanup errors
        End Try

        ' Build detailed error report
        sb.AppendLine("=== Crash Report ===")
        sb.AppendLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))

        ' Exception chain
        Dim currentEx As Exception = ex
        ' exLevel is the depth in the InnerException chain: 0 for the exception that was raised, 1
        ' for its inner exception, and so on.
        Dim exLevel As Integer = 0
        While currentEx IsNot Nothing
            sb.AppendLine($"Exception[{exLevel}]: {currentEx.GetType().FullName}")
            sb.AppendLine($"Message[{exLevel}]: {currentEx.Message}")
            If exLevel = 0 Then
                ' Detailed stack trace for the top-level exception
                sb.AppendLine($"Target Site: {currentEx.TargetSite?.ToString()}")
                ' Passing True asks for file names and line numbers. Those are filled only where
                ' symbol information is available; otherwise the file shows empty and the line
                ' shows 0.
                Dim trace As New StackTrace(currentEx, True)
                sb.AppendLine("Detailed Stack Trace:")
                For Each frame In trace.GetFrames()
                    sb.AppendLine($"  Method: {frame.GetMethod().Name}, File: {frame.GetFileName()}, Line: {frame.GetFileLineNumber()}")
                Next
            Else
                ' Basic stack trace for inner exceptions
                sb.AppendLine($"Stack Trace[{exLevel}]: {currentEx.StackTrace}")
            End If
            ' The walk follows only InnerException, so an exception holding several inner
            ' exceptions contributes just the one exposed through that property.
            currentEx = currentEx.InnerException
            exLevel += 1
            If currentEx IsNot Nothing Then
                sb.AppendLine("---")
            End If
        End While

        ' Add UI state
        Try
            sb.AppendLine("--- UI State ---")
            ' ActiveForm is Nothing when no form of this application has focus, and the If
            ' fallback then prints the placeholder instead of throwing.
            sb.AppendLine("Active Form: " & If(Form.ActiveForm?.Name, "None"))
            sb.AppendLine("Form Title: " & If(Form.ActiveForm?.Text, "N/A"))
            sb.AppendLine("Open Forms Count: " & Application.OpenForms.Count)
            sb.AppendLine("Mouse Position: " & Cursor.Position.ToString())
            sb.AppendLine("Open Forms:")
            For Each openForm As Form In Application.OpenForms
                sb.AppendLine($"  {openForm.Name} - Title: {openForm.Text}, Visible: {openForm.Visible}, Modal: {openForm.Modal}")
            Next
        Catch uiEx As Exception
            sb.AppendLine("Error capturing UI state: " & uiEx.Message)
        End Try

        ' Add threading info
        Try
            sb.AppendLine("--- Threading Info ---")
            ' These are operating-system threads, and their IDs differ from the managed thread ID
            ' logged under System Info. Reading StartTime or processor time for a thread that has
            ' exited throws, which ends this section early.
            Dim threads As ProcessThreadCollection = currentProcess.Threads
            sb.AppendLine($"Total Threads: {threads.Count}")
            For Each procThread As ProcessThread In threads
                sb.AppendLine($"  Thread ID: {procThread.Id}, State: {procThread.ThreadState}, Priority: {procThread.PriorityLevel}, " &
                              $"Start Time: {procThread.StartTime}, User Time: {procThread.UserProcessorTime.TotalMilliseconds} ms")
            Next
        Catch threadEx As Exception
            sb.AppendLine("Error capturing threading info: " & threadEx.Message)
        End Try

        ' Add recent events
        Try
            sb.AppendLine("--- Recent Application Events ---")
            ' Only whether the shared Instance is set is checked here; no event history is read.
            If Instance IsNot Nothing Then
                sb.AppendLine("Event logging not implemented in MainStartup")
            Else
                sb.AppendLine("MainStartup instance not available")
            End If
        Catch eventEx As Exception
            sb.AppendLine("Error capturing recent events: " & eventEx.Message)
        End Try

        ' Memory diagnostics and indication of pressure
        Try
            sb.AppendLine("--- Garbage Collection & Memory Diagnostics ---")
            ' Add existing memory usage report
            sb.AppendLine(GetMemoryUsageReport())
            ' Additional GC info
            sb.AppendLine($"GC Total Memory (Before Collect): {GC.GetTotalMemory(False) / 1024 / 1024:N2} MB")
            ' -1 marks a missing exception object, because GC.GetGeneration would otherwise be
            ' given Nothing.
            sb.AppendLine($"GC Generation of Exception Object: {If(ex IsNot Nothing, GC.GetGeneration(ex), -1)}")
            sb.AppendLine($"GC Max Generation: {GC.MaxGeneration}")
            For i As Integer = 0 To GC.MaxGeneration
                sb.AppendLine($"GC Collection Count (Gen {i}): {GC.CollectionCount(i)}")
            Next
            ' Force a GC collect to help clear memory before dump
            GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)
            ' Waiting for finalizers after the blocking forced collection makes the "after"
            ' figures, and the dump taken later, reflect memory with finalizable garbage already
            ' released.
            GC.WaitForPendingFinalizers()
            sb.AppendLine($"GC Total Memory (After Forced Collect): {GC.GetTotalMemory(True) / 1024 / 1024:N2} MB")
            Dim workingSet As Long = currentProcess.WorkingSet64
            ' This second reading, taken after the collection, is the managed size used in every
            ' difference below.
            Dim managedSize As Long = GC.GetTotalMemory(True)
            sb.AppendLine($"Process Working Set: {workingSet / 1024 / 1024:N2} MB")
            ' The figure is the whole working set minus the managed heap, so it includes every
            ' non-managed byte. For example, a 500 MB working set with 120 MB managed reports 380
            ' MB.
            sb.AppendLine($"Potential LOH Fragmentation: {(workingSet - managedSize) / 1024 / 1024:N2} MB (if high > 200 MB, suspect LOH issues)")
            Dim privateMemory As Long = currentProcess.PrivateMemorySize64
            sb.AppendLine($"Process Working Set: {workingSet / 1024 / 1024:N2} MB")
            sb.AppendLine($"Private Memory: {privateMemory / 1024 / 1024:N2} MB")
            Dim nonManagedMemory As Long = workingSet - managedSize
            ' The zero check avoids dividing by zero. VB's / operator divides as Double, so with
            ' the numbers above the ratio is 380 / 500 * 100 = 76.00%.
            Dim nonManagedRatio As Double = If(workingSet > 0, nonManagedMemory / workingSet * 100, 0)
            sb.AppendLine($"Potential LOH Fragmentation (Non-Managed): {nonManagedMemory / 1024 / 1024:N2} MB (if > 200 MB or growing, suspect LOH/leaks)")
            sb.AppendLine($"Non-Managed Memory Ratio: {nonManagedRatio:N2}% of Working Set (25-50% typical, >75% high unless unmanaged-heavy)")
            sb.AppendLine($"Paged Memory: {currentProcess.PagedMemorySize64 / 1024 / 1024:N2} MB")
            sb.AppendLine($"Non-Paged System Memory: {currentProcess.NonpagedSystemMemorySize64 / 1024 / 1024:N2} MB")
            ' This goes negative when private memory is below the working set. For example, 450 MB
            ' private against 500 MB working set gives -50 MB, and the ratio on the next lines is
            ' -10%.
            Dim privateDiscrepancy As Long = privateMemory - workingSet
            Dim privateRatio As Double = If(workingSet > 0, privateDiscrepancy / workingSet * 100, 0)
            sb.AppendLine($"Private Memory Discrepancy: {privateDiscrepancy / 1024 / 1024:N2} MB (Private - Working Set)")
            ' The "unusual if large" note is added only for a positive discrepancy, never for zero
            ' or a negative one.
            sb.AppendLine($"Private Discrepancy Ratio: {privateRatio:N2}% of Working Set" & If(privateDiscrepancy > 0, " (unusual if large)", ""))
        Catch gcEx As Exception
            sb.AppendLine("Error capturing GC/memory diagnostics: " & gcEx.Message)
        End Try

        ' Add system info
        sb.AppendLine("--- System Info ---")
        ' Unlike the sections around it, this block has no Try of its own.
        sb.AppendLine("Application Version: " & Application.ProductVersion)
        sb.AppendLine("OS Version: " & Environment.OSVersion.ToString())
        sb.AppendLine("CLR Version: " & Environment.Version.ToString())
        sb.AppendLine("Machine Name: " & Environment.MachineName)
        sb.AppendLine("User Name: " & Environment.UserName)
        sb.AppendLine("Thread ID: " & Thread.CurrentThread.ManagedThreadId)
        sb.AppendLine("Thread State: " & Thread.CurrentThread.ThreadState.ToString())
        ' ExitApplication is the same flag that, at the end, decides together with isUIThread
        ' whether the process is ended.
        sb.AppendLine("Is Terminating: " & args.ExitApplication.ToString())
        ' Dividing with / yields a Double that is concatenated without a format, so the value can
        ' carry many decimal places, unlike the N2 figures above.
        sb.AppendLine("Process Memory: " & (currentProcess.WorkingSet64 / 1024 / 1024) & " MB")
        sb.AppendLine("CPU Time: " & currentProcess.TotalProcessorTime.TotalMilliseconds & " ms")
        sb.AppendLine("Handle Count: " & currentProcess.HandleCount)
        sb.AppendLine("GC Total Memory: " & (GC.GetTotalMemory(False) / 1024 / 1024) & " MB")
        sb.AppendLine("Processor Count: " & Environment.ProcessorCount)
        sb.AppendLine("System Directory: " & Environment.SystemDirectory)
        sb.AppendLine("Command Line: " & Environment.CommandLine)

        ' Add loaded assemblies
        sb.AppendLine("Loaded Assemblies:")
        For Each loadedAssembly As Reflection.Assembly In AppDomain.CurrentDomain.GetAssemblies()
            Dim name As String = loadedAssembly.GetName().Name
            Dim version As String = loadedAssembly.GetName().Version.ToString()
            Dim location As String = "N/A (Dynamic Assembly)"
            Try
                ' Dynamic assemblies have no file on disk, so Location is read only for the
                ' others. Any error reading it is written in place of the path rather than
                ' stopping the list.
                If Not loadedAssembly.IsDynamic Then
                    location = loadedAssembly.Location
                End If
            Catch locEx As Exception
                location = $"Error retrieving location: {locEx.Message}"
            End Try
            sb.AppendLine($"  {name} - {version}, Location: {location}")
        Next

        ' Add network info
        Try
            sb.AppendLine("--- Network Info ---")
            Dim hostName As String = Dns.GetHostName()
            sb.AppendLine("Host Name: " & hostName)
            ' The machine's own host name is resolved, so both IPv4 and IPv6 addresses can appear,
            ' each tagged with its address family.
            Dim addresses As IPAddress() = Dns.GetHostAddresses(hostName)
            sb.AppendLine("IP Addresses:")
            For Each addr As IPAddress In addresses
                sb.AppendLine($"  {addr.AddressFamily}: {addr}")
            Next
        Catch netEx As Exception
            sb.AppendLine("Error capturing network info: " & netEx.Message)
        End Try

        ' Add environment variables
        Try
            sb.AppendLine("--- Key Environment Variables ---")
            Dim envVars As String() = {"PATH", "TEMP", "windir", "USERNAME"}
            For Each variable As String In envVars
                ' A variable that is not set yields Nothing, which the interpolation prints as an
                ' empty value.
                sb.AppendLine($"{variable}: {Environment.GetEnvironmentVariable(variable)}")
            Next
        Catch envEx As Exception
            sb.AppendLine("Error capturing environment variables: " & envEx.Message)
        End Try

        ' Add disk space
        Try
            sb.AppendLine("--- Disk Space Info ---")
            ' The drive is taken from the log path's root, so after a fallback it reports the
            ' drive holding the fallback folder.
            Dim drive As New DriveInfo(Path.GetPathRoot(crashLogPath))
            sb.AppendLine($"Drive: {drive.Name}")
            sb.AppendLine($"Total Space: {drive.TotalSize / 1024 / 1024 / 1024:N2} GB")
            sb.AppendLine($"Free Space: {drive.AvailableFreeSpace / 1024 / 1024 / 1024:N2} GB")
        Catch diskEx As Exception
            sb.AppendLine("Error capturing disk info: " & diskEx.Message)
        End Try

        ' Add culture info
        sb.AppendLine("Current Culture: " & Thread.CurrentThread.CurrentCulture.ToString())
        sb.AppendLine("Current UI Culture: " & Thread.CurrentThread.CurrentUICulture.ToString())

        ' Add screen info
        Try
            sb.AppendLine("--- Screen Info ---")
            sb.AppendLine($"Primary Screen: {Screen.PrimaryScreen.Bounds}")
            sb.AppendLine($"Working Area: {Screen.PrimaryScreen.WorkingArea}")
            sb.AppendLine($"DPI: {Screen.PrimaryScreen.BitsPerPixel} bpp")
            sb.AppendLine($"Screens Count: {Screen.AllScreens.Length}")
            ' AllScreens is read again on every pass; the index i matches the order in that array.
            For i As Integer = 0 To Screen.AllScreens.Length - 1
                sb.AppendLine($"  Screen[{i}]: {Screen.AllScreens(i).Bounds}, Primary: {Screen.AllScreens(i).Primary}")
            Next
        Catch screenEx As Exception
            sb.AppendLine("Error capturing screen info: " & screenEx.Message)
        End Try

        ' Add recent files
        Try
            sb.AppendLine("--- Recent File Access ---")
            ' The query is deferred and runs at the For Each. It lists every file in the debug
            ' folder, including old dumps and screenshots, and keeps the five written most
            ' recently.
            Dim recentFiles = From f In Directory.GetFiles(debugFolder)
                              Order By New FileInfo(f).LastWriteTime Descending
                              Take 5
            For Each recentFile In recentFiles
                Dim recentInfo As New FileInfo(recentFile)
                ' Length / 1024 is an unformatted Double, so sizes show fractional kilobytes.
                sb.AppendLine($"  {recentInfo.Name} - {recentInfo.LastWriteTime:HH:mm:ss}, {recentInfo.Length / 1024} KB")
            Next
        Catch fileEx As Exception
            sb.AppendLine("Error capturing recent files: " & fileEx.Message)
        End Try

        ' Add process list (optional, limited to top 10 by CPU time)
        Try
            sb.AppendLine("--- Running Processes (Top 10 by CPU) ---")
            ' Sorting reads TotalProcessorTime for every process. A process whose times cannot be
            ' read counts as zero CPU time.
            Dim processes = From p In Process.GetProcesses()
                            Order By GetProcessorTimeOrZero(p) Descending
                            Take 10
            For Each proc As Process In processes
                sb.AppendLine($"  {proc.ProcessName} - CPU: {GetProcessorTimeOrZero(proc).TotalMilliseconds}ms, Memory: {proc.WorkingSet64 / 1024 / 1024}MB")
            Next
        Catch procEx As Exception
            sb.AppendLine("Error capturing process list: " & procEx.Message)
        End Try

        ' Generate screenshot
        Dim screenshotPath As String = ""
        Try
            ' The path is assigned before the capture, so after a failed capture it still names a
            ' file. The final message therefore checks File.Exists rather than whether the path is
            ' empty.
            screenshotPath = Path.Combine(debugFolder, $"CrashScreenshot_{DateTime.Now:yyyyMMdd_HHmmss}.png")
            Using bitmap As New Bitmap(Screen.PrimaryScreen.Bounds.Width, Screen.PrimaryScreen.Bounds.Height)
                Using g As Graphics = Graphics.FromImage(bitmap)
                    ' Only the primary screen is copied, starting at the virtual-screen origin,
                    ' into a bitmap sized to the primary bounds.
                    g.CopyFromScreen(Point.Empty, Point.Empty, Screen.PrimaryScreen.Bounds.Size)
                End Using
                bitmap.Save(screenshotPath, Imaging.ImageFormat.Png)
                sb.AppendLine($"Screenshot saved to: {screenshotPath}")
            End Using
        Catch screenEx2 As Exception
            sb.AppendLine("Error capturing screenshot: " & screenEx2.Message)
        End Try

        ' Generate memory dump
        Dim dumpPath As String = ""
        Try
            ' The dump name carries the time to the second, so it pairs with the screenshot taken
            ' just before it.
            dumpPath = Path.Combine(debugFolder, $"CrashDump_{DateTime.Now:yyyyMMdd_HHmmss}.dmp")

            ' Use FileStream with FileMode.Create to ensure the file is created
            Using fs As New FileStream(dumpPath, FileMode.Create)
                Dim exceptionPointers As IntPtr = IntPtr.Zero
                ' This test is true whenever args.Exception is not Nothing. Otherwise
                ' exceptionPointers stays IntPtr.Zero.
                If TypeOf args.Exception Is Exception Then
                    ExceptionDispatchInfo.Capture(args.Exception)
                    exceptionPointers = Marshal.GetExceptionPointers()
                End If
                ' ClientPointers True tells the dump writer that ExceptionPointers refers to
                ' memory in the process being dumped, which here is the current process itself.
                Dim dumpExceptionInfo As New MINIDUMP_EXCEPTION_INFORMATION With {
                    .ThreadId = GetCurrentThreadId(),
                    .ExceptionPointers = exceptionPointers,
                    .ClientPointers = True
                }
                ' The first attempt uses this dump type; the fallback below uses 0 instead.
                Dim dumpType As Integer = 54
                ' The native call writes through the stream's raw handle, so it must run inside
                ' the Using while fs is still open.
                If Not MiniDumpWriteDump(currentProcess.Handle, CUInt(currentProcess.Id), fs.SafeFileHandle.DangerousGetHandle(), dumpType, dumpExceptionInfo, IntPtr.Zero, IntPtr.Zero) Then
                    Dim dumpError As Integer = Marshal.GetLastWin32Error()
                    sb.AppendLine($"Failed to create full memory dump. Error code: {dumpError} (0x{dumpError:X8})")
                    sb.AppendLine($"Dump error meaning: {GetDumpErrorMeaning(dumpError)}")
                Else
                    sb.AppendLine($"Full memory dump created at: {dumpPath}")
                    ' The length is read while the stream is still open, after the native writer
                    ' has filled the file.
                    sb.AppendLine($"Dump size: {New FileInfo(dumpPath).Length / 1024 / 1024:N2} MB")
                End If
            End Using

            ' Validate dump size
            If File.Exists(dumpPath) AndAlso New FileInfo(dumpPath).Length < 1024 Then
                sb.AppendLine("WARNING: Dump file appears too small (may be invalid)")
                File.Delete(dumpPath)
                dumpPath = "" ' Mark as failed
            End If

            ' Fallback to small dump if full dump fails
            If String.IsNullOrEmpty(dumpPath) OrElse Not File.Exists(dumpPath) Then
                Try
                    dumpPath = Path.Combine(debugFolder, $"CrashDump_Small_{DateTime.Now:yyyyMMdd_HHmmss}.dmp")
                    Using fs As New FileStream(dumpPath, FileMode.Create)
                        ' This attempt passes no thread and no exception pointers, so it does not
                        ' depend on the exception record the first attempt used.
                        Dim dumpExceptionInfo As New MINIDUMP_EXCEPTION_INFORMATION With {
                            .ThreadId = 0,
                            .ExceptionPointers = IntPtr.Zero,
                            .ClientPointers = False
                        }
                        If MiniDumpWriteDump(currentProcess.Handle, CUInt(currentProcess.Id), fs.SafeFileHandle.DangerousGetHandle(), 0, dumpExceptionInfo, IntPtr.Zero, IntPtr.Zero) Then
                            sb.AppendLine($"Created small memory dump at: {dumpPath}")
                        Else
                            sb.AppendLine($"Failed to create small dump. Error: {Marshal.GetLastWin32Error()}")
                            ' Clearing the path makes File.Exists("") false later, so the message
                            ' lists no dump.
                            dumpPath = "" ' Mark as failed
                        End If
                    End Using
                Catch smallDumpEx As Exception
                    sb.AppendLine("Failed to create small dump: " & smallDumpEx.Message)
                    dumpPath = "" ' Mark as failed
                End Try
            End If
        Catch dumpEx As Exception
            ' ToString includes the stack trace, giving more detail than the Message-only lines
            ' used by other sections.
            sb.AppendLine("Failed to create memory dump: " & dumpEx.ToString())
            dumpPath = "" ' Mark as failed
        End Try

        ' Add more state details
        Try
            sb.AppendLine("--- Application State ---")
            ' The first three values are read through Instance. The rest have no leading dot, so
            ' they resolve in this handler's own scope and not through Instance.
            If Instance IsNot Nothing Then
                With Instance
                    sb.AppendLine($"ControlMainNum: {.ControlMainNum}")
                    sb.AppendLine($"ServerEnableFlag: {.ServerEnableFlag}")
                    sb.AppendLine($"MessageRXFlag: {.MessageRXFlag}")
                    sb.AppendLine($"ActiveControl1: {ActiveControl1}")
                    sb.AppendLine($"ComStatus: {ComStatus}")
                    sb.AppendLine($"PrintFlag: {PrintFlag}")
                    sb.AppendLine($"PDFFlag: {PDFFlag}")
                    sb.AppendLine($"PDFTabNumber: {PDFTabNumber}")
                    sb.AppendLine($"SavePDFFlag: {SavePDFFlag}")
                    sb.AppendLine($"TempPDFFlag: {TempPDFFlag}")
                    sb.AppendLine($"ViewGraphFlag: {ViewGraphFlag}")
                    sb.AppendLine($"ViewGraphFlag2: {ViewGraphFlag2}")
                    sb.AppendLine($"DataFileNameTemp: {DataFileNameTemp}")
                End With
            Else
                sb.AppendLine("MainStartup instance not available")
            End If
        Catch stateEx As Exception
            sb.AppendLine("Error capturing application state: " & stateEx.Message)
        End Try


        ' Log to file
        Using writer As New StreamWriter(File.Open(crashLogPath, FileMode.Append))
            ' The log is written before any message box, so the report exists on disk even if the
            ' dialog is never dismissed.
            writer.WriteLine(sb.ToString())
        End Using

        ' Notify user based on thread
        Dim message As String
        ' A UI-thread error is reported as recoverable and points only to the log. Any other
        ' thread gets the list of files to send.
        If isUIThread Then
            ' Recoverable error: user-friendly message
            message = "An error occurred while performing this action." & vbCrLf & vbCrLf &
                      "The application can continue running. If this issue persists, please contact support@vendor.example with the following details:" & vbCrLf &
                      $"Error Log: {crashLogPath}" & vbCrLf &
                      vbCrLf & "Error Message: " & ex.Message

            MessageBox.Show(message, "Operation Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else
            ' Fatal error: pre-termination instructions
            message = "An unexpected system error occurred. Application will be terminated." & vbCrLf & vbCrLf &
                      "Please email the following files to support@vendor.example:" & vbCrLf &
                      $"Files location: {debugFolder}" & vbCrLf &
                      vbCrLf & "Files to send:" & vbCrLf &
                      "1. " & crashPrefix

            ' File.Exists returns False for the empty path set after dump failures, so only files
            ' that actually exist are listed. The numbers stay fixed: with no dump but a
            ' screenshot, the list shows 1 and 3.
            If File.Exists(dumpPath) Then
                message &= vbCrLf & "2. " & Path.GetFileName(dumpPath)
            End If
            If File.Exists(screenshotPath) Then
                message &= vbCrLf & "3. " & Path.GetFileName(screenshotPath)
            End If
            message &= vbCrLf & vbCrLf & "Error Message: " & ex.Message

            MessageBox.Show(message, "Application Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' The process is ended with exit code 1 only when both conditions hold. A UI-thread error
        ' always returns, and so does any error whose args say not to exit.
        If Not isUIThread AndAlso args.ExitApplication Then
            Environment.Exit(1)
        End If
    End Sub

    Private Shared Function GetProcessorTimeOrZero(p As Process) As TimeSpan
        Try
            Return p.TotalProcessorTime
        Catch
            Return TimeSpan.Zero
        End Try
    End Function


End Class
