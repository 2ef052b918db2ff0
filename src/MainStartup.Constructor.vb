Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Net.Sockets
Imports System.IO
Imports Nancy
Imports Nancy.Hosting.Self

Imports System.Net.Mail
Imports MQTTnet
Imports System.Text
Imports PdfSharpCore.Drawing
Imports PdfSharpCore
Imports System.Security.Cryptography.X509Certificates
Imports System.Threading
Imports System.Configuration
Imports System.Collections.Concurrent
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports System.Net.Http
Imports System.Text.Encoding
Imports System.Configuration.ConfigurationException
Imports System.Windows.Forms
Imports System.Runtime.ExceptionServices
Imports System.Threading.Tasks
Imports System.Runtime.CompilerServices

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ' Initialize SetupInfo ports safely
    Private Shared Sub InitializeSetupInfoPorts()
        ' Walks the fixed slots SetupInfo1 to SetupInfo50 by name through reflection and stamps
        ' each object's ComPortNumber with its slot number, so SetupInfo7 gets 7. GetField with
        ' only a name finds public fields, and GetValue(Nothing) reads them as shared fields. A
        ' slot that is an instance field makes that call throw, and the slot is counted as failed.
        Try
            LogEvent("Initializing SetupInfo ports")

            ' Only slots whose ComPortNumber was actually written count as successes, and only
            ' slots that threw count as failures. A missing field, a Nothing value or a read-only
            ' property is neither. With 48 populated slots and 2 absent, the summary reads 48
            ' succeeded, 0 failed.
            Dim successCount As Integer = 0
            Dim failedCount As Integer = 0

            ' Initialize SetupInfo1 through SetupInfo50
            For i As Integer = 1 To 50
                ' The per-slot Try keeps one bad slot from stopping the rest of the 1 to 50 loop.
                Try
                    ' Look for the field in the class using Reflection
                    Dim field As Reflection.FieldInfo = GetType(MainStartup).GetField($"SetupInfo{i}")
                    If field IsNot Nothing Then
                        ' Get the current value of the field
                        Dim setupInfo = field.GetValue(Nothing)
                        If setupInfo IsNot Nothing Then
                            ' Set the ComPortNumber property using reflection
                            Dim prop As Reflection.PropertyInfo = setupInfo.GetType().GetProperty("ComPortNumber")
                            If prop IsNot Nothing AndAlso prop.CanWrite Then
                                prop.SetValue(setupInfo, i)
                                successCount += 1
                            End If
                        End If
                    End If
                Catch ex As Exception
                    failedCount += 1
                    ' Entries in _initializationErrors are later counted by the constructor and
                    ' written out by LogInitializationErrors.
                    _initializationErrors.Add($"Failed to initialize SetupInfo{i}: {ex.Message}")
                End Try
            Next

            LogEvent($"SetupInfo initialization complete: {successCount} succeeded, {failedCount} failed")
        Catch ex As Exception
            ' This is reached only by failures outside the per-slot handler, such as a throwing
            ' LogEvent.
            Dim errorMsg = $"Error in InitializeSetupInfoPorts: {ex.Message}"
            _initializationErrors.Add(errorMsg)
            LogEvent(errorMsg)
        End Try
    End Sub

    ' Safely initialize publicDocs path with fallbacks
    Private Shared Sub InitializePublicDocumentsPath()
        ' Picks publicDocs from three candidates in order: the CommonDocuments folder, then a
        ' fixed public path, then the user's MyDocuments. The first folder that exists wins.
        Try
            LogEvent("Initializing public documents path")

            Dim commonDocumentsPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonDocuments)
            Dim fallbackPath = "C:\Users\Public\Public Documents"
            Dim myDocumentsPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

            If Directory.Exists(commonDocumentsPath) Then
                publicDocs = commonDocumentsPath
                LogEvent($"Using standard public documents path: {commonDocumentsPath}")
            ElseIf Directory.Exists(fallbackPath) Then
                publicDocs = fallbackPath
                LogEvent($"Using fallback public documents path: {fallbackPath}")
            Else
                publicDocs = myDocumentsPath
                LogEvent($"Warning: Public paths unavailable. Using MyDocuments: {myDocumentsPath}")
                ' Only the last-resort branch is recorded as an initialization error, so the first
                ' two choices never raise the error count.
                _initializationErrors.Add($"Could not access CommonDocuments paths. Defaulting to: {myDocumentsPath}")
            End If
        Catch ex As Exception
            Dim errorMsg = $"Error initializing public documents path: {ex.Message}"
            _initializationErrors.Add(errorMsg)
            LogEvent(errorMsg)

            ' Absolute fallback
            Try
                ' The nested Try keeps the catch block itself from throwing, so publicDocs is
                ' always assigned on the way out.
                publicDocs = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
            Catch
                publicDocs = "C:\Temp" ' Last resort fallback
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Builds ProcessView\Debug under publicDocs, so it must run after publicDocs is set. If
    ''' publicDocs is Nothing, Path.Combine throws and only the outer catch records it.
    ''' </summary>
    Private Shared Sub InitializeDebugDirectory()
        Try
            LogEvent("Initializing debug directory")
            debugPath = Path.Combine(publicDocs, "ProcessView", "Debug")

            ' Create Debug directory with error handling
            Try
                ' CreateDirectory also succeeds when the folder already exists, so this step alone
                ' proves nothing about write access.
                Directory.CreateDirectory(debugPath)
                LogEvent($"Debug directory created/verified at: {debugPath}")

                ' Verify write permissions with test file
                Dim testFile = Path.Combine(debugPath, "write_test.tmp")
                ' A throwaway file is written and deleted to prove the folder is writable. A
                ' failure here sends control to the MyDocuments fallback just as a failed create
                ' would.
                File.WriteAllText(testFile, "Test")
                File.Delete(testFile)
                LogEvent("Debug directory write permissions verified")
            Catch ex As Exception
                LogEvent($"Error with primary debug directory: {ex.Message}. Attempting fallback...")

                ' The fallback reassigns publicDocs as well as debugPath, so later paths built
                ' from publicDocs also move under MyDocuments.
                publicDocs = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                debugPath = Path.Combine(publicDocs, "ProcessView", "Debug")
                ' If the fallback create also throws, the outer catch records it and debugPath
                ' keeps the fallback value even though the folder may not exist.
                Directory.CreateDirectory(debugPath)
                LogEvent($"Fallback debug directory created at: {debugPath}")
            End Try
        Catch ex As Exception
            Dim errorMsg = $"Critical error creating debug directory: {ex.Message}"
            _initializationErrors.Add(errorMsg)
            LogEvent(errorMsg)
        End Try
    End Sub

    ''' <summary>
    ''' Runs startup in a fixed order: handlers, form components, configuration, the Instance
    ''' reference, per-port logging, identity. Each risky step has its own Try, so a failure is
    ''' logged and added to _initializationErrors while later steps still run.
    ''' </summary>
    Public Sub New()
        Try
            LogEvent("Instance constructor started")

            ' Register exception handlers FIRST - before any other initialization
            ' This ensures exceptions during InitializeComponent and LoadConfiguration are caught
            RegisterExceptionHandlers()
            ' The handlers go in before InitializeComponent so exceptions raised during component
            ' and configuration setup already reach the global handlers.
            LogEvent("Exception handlers registered")

            ' Initialize form components safely with detailed logging
            Try
                InitializeComponent()
                LogEvent("InitializeComponent completed")
            Catch ex As Exception
                Dim errorMsg = $"Error in InitializeComponent: {ex.GetType().Name} - {ex.Message}"
                LogEvent(errorMsg)
                _initializationErrors.Add(errorMsg)
                ' Log stack trace for debugging
                LogExceptionDetails(ex, "InitializeComponent")
            End Try

            ' Load configuration safely with detailed logging
            Try
                LoadConfiguration()
                LogEvent("Configuration loaded")
            Catch ex As Exception
                Dim errorMsg = $"Error loading configuration: {ex.GetType().Name} - {ex.Message}"
                LogEvent(errorMsg)
                _initializationErrors.Add(errorMsg)
                ' Log stack trace for debugging
                LogExceptionDetails(ex, "LoadConfiguration")
            End Try

            ' Initialize the instance variable
            Instance = Me
            ' Instance is assigned even when component or configuration setup failed, so other
            ' code can reach a partly initialized form.
            LogEvent("Instance reference set")

            ' Initialize logging system
            Try
                ' InitializeLoggingSystem rethrows when BaseLogDir cannot be created, and this
                ' catch turns that into a logged, non-fatal error.
                InitializeLoggingSystem()
                LogEvent("Logging system initialized")
            Catch ex As Exception
                Dim errorMsg = $"Error initializing logging system: {ex.GetType().Name} - {ex.Message}"
                LogEvent(errorMsg)
                _initializationErrors.Add(errorMsg)
                ' Log stack trace for debugging
                LogExceptionDetails(ex, "InitializeLoggingSystem")
            End Try

            ' Log user identity and permissions
            LogUserIdentityAndPermissions()

            ' Log summary of initialization errors
            If _initializationErrors.Count > 0 Then
                ' With errors present, the full list is also appended to InitializationErrors.log
                ' under debugPath.
                LogEvent($"Constructor completed with {_initializationErrors.Count} initialization errors")
                LogInitializationErrors()
            Else
                LogEvent($"Instance constructor completed successfully")
            End If
        Catch ex As Exception
            ' Last resort - log any exception that escapes our handling
            Dim errorMsg = $"CRITICAL: Constructor failed: {ex.GetType().Name} - {ex.Message}{Environment.NewLine}Stack: {ex.StackTrace}"
            ' Only exceptions escaping the inner handlers arrive here, for example one thrown by
            ' LogExceptionDetails inside a catch block.
            LogEvent(errorMsg)
            _initializationErrors.Add(errorMsg)


            ' Try to write directly to a file as a last resort
            Try
                ' WriteAllText replaces any earlier emergency log on the desktop, so only the most
                ' recent constructor failure is kept. The empty catch keeps a write failure from
                ' hiding the original exception.
                File.WriteAllText(
                    Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "MainStartup_Emergency.log"),
                    errorMsg)
            Catch

            End Try

            ' Rethrow to allow application to show appropriate error
            Throw
        End Try
    End Sub

    ' Centralized exception handler registration
    Private Sub RegisterExceptionHandlers()
        ' All five events are static, so the form stays subscribed for the life of the process.
        ' UnobservedTaskException fires when a faulted task is collected without its exception
        ' having been observed.
        Try

            AddHandler TaskScheduler.UnobservedTaskException, AddressOf TaskScheduler_UnobservedTaskException
            AddHandler Application.ThreadException, AddressOf Application_ThreadException
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf CurrentDomain_UnhandledException
            AddHandler AppDomain.CurrentDomain.FirstChanceException, AddressOf FirstChanceExceptionHandler
            AddHandler AppDomain.CurrentDomain.ProcessExit, AddressOf CurrentDomain_ProcessExit
            LogEvent("All exception handlers registered successfully")
        Catch ex As Exception
            Dim errorMsg = $"Failed to register exception handlers: {ex.Message}"
            _initializationErrors.Add(errorMsg)
            LogEvent(errorMsg)
        End Try
    End Sub

    ' Initialize logging system with safe paths and comprehensive error handling
    Private Sub InitializeLoggingSystem()
        ' Gives each of the 50 keys AxMbaxp1 to AxMbaxp50 its own error log path and an empty
        ' buffer. Index 3, for example, maps to BaseLogDir\ProcessViewCommunicationError3.log.
        Try
            ' Initialize dictionary paths
            For logIndex As Integer = 1 To 50
                ' A failed add is recorded and the loop moves on, so a partial map is possible.
                Try
                    Dim key As String = $"AxMbaxp{logIndex}"
                    Dim logPath As String = Path.Combine(BaseLogDir, $"ProcessViewCommunicationError{logIndex}.log")
                    ComFilePaths.Add(key, logPath)
                    logBuffer.TryAdd(key, New List(Of String)())
                Catch ex As Exception
                    _initializationErrors.Add($"Failed to initialize log path for AxMbaxp{logIndex}: {ex.Message}")
                End Try
            Next

            ' Ensure base log directories exist with detailed error handling
            Try
                ' BaseLogDir is the one required directory, and its failure is rethrown to abort
                ' the rest of this method.
                Directory.CreateDirectory(BaseLogDir)
                LogFileOperation(BaseLogDir, "BaseLogDir Create", True, "")
            Catch ex As Exception
                LogFileOperation(BaseLogDir, "BaseLogDir Create", False, ex.ToString)
                Throw
            End Try

            Try
                ' InMemoryLogDir is optional; failure is logged but not rethrown.
                Directory.CreateDirectory(InMemoryLogDir)
                LogFileOperation(InMemoryLogDir, "InMemoryLogDir Create", True, "")
            Catch ex As Exception
                LogFileOperation(InMemoryLogDir, "InMemoryLogDir Create", False, ex.ToString)
                ' Don't throw - we can continue without in-memory logging
            End Try

            ' Create log directories for each log file path with detailed error handling
            For Each pair As KeyValuePair(Of String, String) In ComFilePaths
                ' Every path built above sits directly in BaseLogDir, so this normally finds the
                ' directory already present and only logs success per file.
                Try
                    Dim logDir As String = Path.GetDirectoryName(pair.Value)
                    If Not String.IsNullOrEmpty(logDir) AndAlso Not Directory.Exists(logDir) Then
                        Directory.CreateDirectory(logDir)
                    End If
                    LogFileOperation(pair.Value, "DirectoryCreate", True, "")
                Catch ex As Exception
                    LogFileOperation(pair.Value, "DirectoryCreate", False, ex.ToString)
                    ' Continue processing other paths - don't throw
                End Try
            Next
        Catch ex As Exception
            ' Log the overall failure before passing it on
            For Each pair As KeyValuePair(Of String, String) In ComFilePaths
                ' Every mapped path is marked as failed here. A BaseLogDir failure therefore
                ' yields one BaseLogDir Create entry plus one DirectoryCreate entry per mapped
                ' path.
                LogFileOperation(pair.Value, "DirectoryCreate", False, ex.ToString)
            Next
            Throw ' Rethrow to be caught by constructor
        End Try
    End Sub
    ' Log user identity and permission level
    Private Sub LogUserIdentityAndPermissions()
        Try
            ' IsInRole(Administrator) reports True only when the current token carries the
            ' Administrators group. An administrator running without elevation logs Elevated:
            ' False.
            Dim identity As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim principal As New WindowsPrincipal(identity)
            Dim isElevated As Boolean = principal.IsInRole(WindowsBuiltInRole.Administrator)

            LogEvent($"User: {identity.Name}, Elevated: {isElevated}, AuthType: {identity.AuthenticationType}")
        Catch ex As Exception
            LogEvent($"Failed to log user identity: {ex.Message}")
            _initializationErrors.Add($"Failed to log user identity: {ex.Message}")
        End Try
    End Sub

    ' Log all initialization errors to a separate file for easier diagnosis
    Private Sub LogInitializationErrors()
        ' Appends rather than overwrites, so each run with errors adds another timestamped block.
        ' Two errors produce a header, a Total Errors: 2 line, then Error 1 and Error 2, each
        ' followed by a blank line.
        Try
            ' If debugPath was never set, Path.Combine throws and the empty catch drops the report
            ' silently.
            Dim errorLogPath As String = Path.Combine(debugPath, "InitializationErrors.log")
            Dim errorLog As New StringBuilder()

            errorLog.AppendLine($"=== Initialization Errors - {DateTime.Now:yyyy-MM-dd HH:mm:ss} ===")
            errorLog.AppendLine($"Total Errors: {_initializationErrors.Count}")
            errorLog.AppendLine()

            For i As Integer = 0 To _initializationErrors.Count - 1
                errorLog.AppendLine($"Error {i + 1}:")
                errorLog.AppendLine(_initializationErrors(i))
                errorLog.AppendLine()
            Next

            File.AppendAllText(errorLogPath, errorLog.ToString())
        Catch ex As Exception
            ' If we can't even log this, just continue
        End Try
    End Sub

    ' Handle unobserved task exceptions with robust diagnostics
    Private Sub TaskScheduler_UnobservedTaskException(sender As Object, e As UnobservedTaskExceptionEventArgs)
        ' Flatten merges nested AggregateExceptions, and only the first inner exception is passed
        ' on to MyHandler.
        Try
            LogEvent("TaskScheduler_UnobservedTaskException triggered")
            Dim ex As Exception = e.Exception.Flatten().InnerExceptions(0)
            ' The first constructor argument is the exit-application flag. It is True here and
            ' False in the UI-thread handler.
            Dim args As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(True, ex)
            MyHandler(Me, args, False)
            ' SetObserved is reached only if MyHandler returns normally. If MyHandler throws, the
            ' task stays unobserved and the catch writes the error instead.
            e.SetObserved() ' Mark as observed to prevent termination
            LogEvent("Unobserved task exception handled by MyHandler")
        Catch innerEx As Exception
            Try
                ' Falls back to a plain file with millisecond timestamps, because LogEvent or
                ' MyHandler may be the part that failed.
                File.AppendAllText(Path.Combine(debugPath, "TaskExceptionError.log"),
                    $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error in TaskScheduler handler: {innerEx}{Environment.NewLine}")
            Catch
            End Try
        End Try
    End Sub
    ' Handle exceptions on the UI thread with context
    Private Sub Application_ThreadException(sender As Object, e As Threading.ThreadExceptionEventArgs)
        Try
            LogEvent("Application_ThreadException triggered")
            ' A ThreadException carrying no exception is logged as triggered but otherwise
            ' ignored.
            If e.Exception IsNot Nothing Then
                Dim args As New Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs(False, e.Exception)
                MyHandler(Me, args, True)
                LogEvent("UI thread exception handled by MyHandler")
            End If
        Catch innerEx As Exception
            Try
                File.AppendAllText(Path.Combine(debugPath, "UIThreadExceptionError.log"),
                    $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: Error in UI thread handler: {innerEx}{Environment.NewLine}")
            Catch
            End Try
        End Try
    End Sub
    ' Detailed ReflectionTypeLoadException analysis for plugin loading failures
    Private Shared Function HandleReflectionTypeLoadException(ex As Reflection.ReflectionTypeLoadException) As String
        ' Builds a text report from a ReflectionTypeLoadException. Types holds Nothing in each
        ' slot whose class failed to load, so the count of non-null entries gives the loaded
        ' figure. If Types has 10 entries with 3 Nothing and LoaderExceptions has 3 entries, the
        ' report shows 7 loaded and 3 failed.
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine("================================================================")
        sb.AppendLine("*** REFLECTION TYPE LOAD EXCEPTION - ASSEMBLY LOADING FAILURE ***")
        sb.AppendLine("================================================================")

        Try
            ' Analyze loaded types
            sb.AppendLine($"Types Successfully Loaded: {ex.Types?.Count(Function(t) t IsNot Nothing)}")
            sb.AppendLine($"Types Failed to Load: {ex.LoaderExceptions?.Length}")
            sb.AppendLine()

            ' Analyze loader exceptions
            If ex.LoaderExceptions IsNot Nothing Then
                sb.AppendLine("--- Loader Exceptions (Root Causes) ---")
                ' Loader exceptions are deduplicated by type name plus message. Five classes
                ' failing on the same missing assembly therefore produce one entry.
                Dim uniqueErrors As New HashSet(Of String)

                For Each loaderEx As Exception In ex.LoaderExceptions
                    If loaderEx IsNot Nothing Then
                        Dim errorKey As String = $"{loaderEx.[GetType]().Name}: {loaderEx.Message}"
                        If uniqueErrors.Add(errorKey) Then
                            sb.AppendLine($"  Type: {loaderEx.[GetType]().FullName}")
                            sb.AppendLine($"  Message: {loaderEx.Message}")

                            ' Handle specific loader exception types
                            If TypeOf loaderEx Is FileNotFoundException Then
                                ' FileNotFoundException and FileLoadException also expose the file
                                ' name, and a fusion log when one is present.
                                Dim fnfEx As FileNotFoundException = DirectCast(loaderEx, FileNotFoundException)
                                sb.AppendLine($"  File Name: {fnfEx.FileName}")
                                If Not String.IsNullOrEmpty(fnfEx.FusionLog) Then
                                    sb.AppendLine($"  Fusion Log: {fnfEx.FusionLog}")
                                End If
                            ElseIf TypeOf loaderEx Is FileLoadException Then
                                Dim flEx As FileLoadException = DirectCast(loaderEx, FileLoadException)
                                sb.AppendLine($"  File Name: {flEx.FileName}")
                                If Not String.IsNullOrEmpty(flEx.FusionLog) Then
                                    sb.AppendLine($"  Fusion Log: {flEx.FusionLog}")
                                End If
                            End If

                            sb.AppendLine()
                        End If
                    End If
                Next
            End If

            ' Analyze failed types array
            If ex.Types IsNot Nothing Then
                sb.AppendLine("--- Failed Types ---")
                For i As Integer = 0 To ex.Types.Length - 1
                    ' Each Nothing slot in Types is listed by index. LoaderExceptions is not
                    ' aligned with Types, so no cause is attached here; the causes are listed in
                    ' the loader exceptions section above.
                    If ex.Types(i) Is Nothing Then
                        sb.AppendLine($"  Index {i}: type failed to load (see loader exceptions above)")
                    End If
                Next
            End If

        Catch innerEx As Exception
            ' Analysis errors are written into the report instead of thrown, so the caller always
            ' receives text with the closing rule.
            sb.AppendLine($"Error analyzing ReflectionTypeLoadException: {innerEx.Message}")
        End Try

        sb.AppendLine("================================================================")
        Return sb.ToString()
    End Function

    ' Handle data conversion exceptions with detailed diagnostic information
    Private Shared Function HandleDataConversionException(ex As Exception) As String
        ' Pulls the attempted value and target type out of the message text by position. For the
        ' message Conversion from string "abc" to type 'Integer' is not valid, the report gets
        ' Attempted Value "abc" and Target Type Integer.
        Dim sb As New System.Text.StringBuilder()
        sb.AppendLine("================================================================")
        sb.AppendLine("*** DATA CONVERSION EXCEPTION ***")
        sb.AppendLine("================================================================")

        Try
            ' Extract type information from the exception message
            sb.AppendLine($"Exception Type: {ex.[GetType]().Name}")
            sb.AppendLine($"Message: {ex.Message}")
            ' Try to identify what was being converted
            If ex.Message.Contains("""") Then
                ' startIdx points just past the first double quote, and endIdx finds the next one.
                ' With only one quote, endIdx is -1 and the check below skips the value.
                Dim startIdx As Integer = ex.Message.IndexOf(""""c) + 1
                Dim endIdx As Integer = ex.Message.IndexOf(""""c, startIdx)
                ' An empty quoted value makes endIdx equal startIdx, so nothing is printed for it.
                If endIdx > startIdx Then
                    Dim attemptedValue As String = ex.Message.Substring(startIdx, endIdx - startIdx)
                    sb.AppendLine($"Attempted Value: ""{attemptedValue}""")
                End If
            End If

            ' Extract target type if mentioned
            If ex.Message.Contains("type '") Then
                ' The 6 skips the length of the text type ' so the substring starts at the type
                ' name itself.
                Dim startIdx As Integer = ex.Message.IndexOf("type '") + 6
                Dim endIdx As Integer = ex.Message.IndexOf("'"c, startIdx)
                If endIdx > startIdx Then
                    Dim targetType As String = ex.Message.Substring(startIdx, endIdx - startIdx)
                    sb.AppendLine($"Target Type: {targetType}")
                End If
            End If

            ' Check for common conversion patterns in stack trace
            If ex.StackTrace IsNot Nothing AndAlso ex.StackTrace.Contains("Microsoft.VisualBasic.CompilerServices.Conversions") Then
                sb.AppendLine("Source: VB.NET implicit conversion (Option Strict Off?)")
                sb.AppendLine("Recommendation: Use TryParse methods or enable Option Strict")
            End If

            ' Check for DataGrid/database related conversions
            If ex.StackTrace IsNot Nothing Then
                If ex.StackTrace.Contains("DataGrid") OrElse ex.StackTrace.Contains("DataTable") OrElse
                        ex.StackTrace.Contains("DataRow") OrElse ex.StackTrace.Contains("SqlClient") Then
                    sb.AppendLine("Source: Database or DataGrid operation")
                    sb.AppendLine("Check: Column data types vs. expected types")
                End If
            End If

            ' The stack trace is always appended, and it is empty when the exception was never
            ' thrown.
            sb.AppendLine($"Stack Trace: {ex.StackTrace}")

        Catch innerEx As Exception
            sb.AppendLine($"Error analyzing conversion exception: {innerEx.Message}")
        End Try

        sb.AppendLine("================================================================")
        Return sb.ToString()
    End Function
End Class
