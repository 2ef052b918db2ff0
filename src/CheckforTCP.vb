Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Collections.Concurrent
Public Class CheckforTCP
    ''' <summary>
    ''' Timeout in milliseconds for a single echo request; with MaxRetries and RetryDelayMs an
    ''' unreachable controller takes at most 3 × 1500 + 2 × 500 = 5500 ms before it is declared
    ''' offline.
    ''' </summary>
    Private Const PingTimeout As Integer = 1500
    Private Const MaxRetries As Integer = 2
    Private Const RetryDelayMs As Integer = 500
    ''' <summary>
    ''' Initial and maximum count of PingSemaphore, so at most ten controllers are pinged at the
    ''' same time however many are in the map.
    ''' </summary>
    Private Const MaxConcurrentPings As Integer = 10
    ''' <summary>
    ''' After this many failed scans in a row the controller is skipped until FailureCooldownMinutes
    ''' have passed since its latest failure.
    ''' </summary>
    Private Const MaxFailures As Integer = 5
    Private Const FailureCooldownMinutes As Integer = 5
    ''' <summary>
    ''' Upper bound for a whole scan; it is linked into every controller's token, so pings and
    ''' delays still running after 60 seconds are cancelled.
    ''' </summary>
    Private Const OperationTimeoutMs As Integer = 60000
    ''' <summary>
    ''' Total UI update attempts, the first one included; UiRetryDelayMs is the pause between them.
    ''' </summary>
    Private Const MaxUiRetries As Integer = 3
    Private Const UiRetryDelayMs As Integer = 100

    ''' <summary>
    ''' Shared by all scans so CancelOperations can stop every running scan at once; F4TsAsync
    ''' replaces it when it is missing or already cancelled.
    ''' </summary>
    Private Shared GlobalCancellationTokenSource As Threading.CancellationTokenSource

    Private Enum LogLevel
        Debug
        Info
        Warning
        [Error]
    End Enum

    ''' <summary>
    ''' Messages below this level are filtered out in Log, so Debug entries such as skips and
    ''' per-controller timings are dropped.
    ''' </summary>
    Private Const CurrentLogLevel As LogLevel = LogLevel.Info

    ''' <summary>
    ''' Both dictionaries are keyed by the IP string exactly as it appears in the controller map; an
    ''' entry exists only while the controller has failures since its last success.
    ''' </summary>
    Private Shared ReadOnly FailureCount As New ConcurrentDictionary(Of String, Integer)
    Private Shared ReadOnly LastFailureTime As New ConcurrentDictionary(Of String, DateTime)
    ''' <summary>
    ''' Per-IP running totals kept across scans until ResetFailureTracking clears them.
    ''' </summary>
    Private Shared ReadOnly ControllerStatistics As New System.Collections.Concurrent.ConcurrentDictionary(Of String, ControllerStats)

    Private Shared ReadOnly PingSemaphore As New Threading.SemaphoreSlim(MaxConcurrentPings, MaxConcurrentPings)

    ''' <summary>
    ''' ResponseTime is the round-trip time of the successful reply, or 0 when every attempt failed.
    ''' </summary>
    Private Structure PingResult
        Public IsOnline As Boolean
        Public ResponseTime As Long

        Public Sub New(online As Boolean, time As Long)
            IsOnline = online
            ResponseTime = time
        End Sub
    End Structure

    ''' <summary>
    ''' A value type, so UpdateStatistics must return the modified copy for the change to be stored
    ''' in the dictionary.
    ''' </summary>
    Private Structure ControllerStats
        Public TotalPings As Integer
        Public SuccessfulPings As Integer
        Public AverageResponseTime As Double
        Public LastResponseTime As Long
        Public LastSuccessTime As DateTime

        Public ReadOnly Property SuccessRate As Double
            Get
                If TotalPings > 0 Then
                    ' The division of two Integers yields a Double in VB, so 3 successes out of 4
                    ' pings gives 0.75 × 100 = 75 rather than 0.
                    Return (SuccessfulPings / TotalPings) * 100
                Else
                    Return 0
                End If
            End Get
        End Property
    End Structure

   ' ② ASYNC METHODS
    Public Shared Async Function F4TsAsync(controllerMap As Dictionary(Of String, String),
                                           Optional cancellationToken As Threading.CancellationToken = Nothing) As Task

        ' Initialize global cancellation token if needed
        If GlobalCancellationTokenSource Is Nothing OrElse GlobalCancellationTokenSource.IsCancellationRequested Then
            ' Without this, a cancelled source would make every later scan's linked token start
            ' out cancelled.
            GlobalCancellationTokenSource = New Threading.CancellationTokenSource()
        End If

        ' The linked token fires when the caller's token, the 60-second timeout or the global
        ' source is cancelled, whichever comes first.
        Using timeoutCts As New Threading.CancellationTokenSource(OperationTimeoutMs),
              combinedCts As Threading.CancellationTokenSource =
                Threading.CancellationTokenSource.CreateLinkedTokenSource(cancellationToken, timeoutCts.Token, GlobalCancellationTokenSource.Token)

            Try
                If controllerMap Is Nothing OrElse controllerMap.Count = 0 Then
                    Log(LogLevel.Warning, "No controllers to scan")
                    Return
                End If

                Log(LogLevel.Info, $"Starting scan of {controllerMap.Count} controllers")
                Dim startTime = DateTime.Now

                Dim processingTasks = New List(Of Task)

                ' Each KeyValuePair passes the key as the IP and the value as the display name;
                ' every task is started before any is awaited, so the controllers are scanned
                ' concurrently, limited only by PingSemaphore.
                For Each controller In controllerMap
                    Dim controllerTask = ProcessControllerAsync(controller.Key, controller.Value, combinedCts.Token)
                    processingTasks.Add(controllerTask)
                Next

                ' ProcessControllerAsync handles its own exceptions, so one failing controller
                ' does not stop the others from finishing.
                Await Task.WhenAll(processingTasks)

                Dim duration = DateTime.Now.Subtract(startTime)
                Log(LogLevel.Info, $"Completed scan of {controllerMap.Count} controllers in {duration.TotalMilliseconds:F0}ms")

                ' Log final statistics
                LogStatistics()

            Catch ex As OperationCanceledException
                Log(LogLevel.Warning, "Scan operation cancelled")
            Catch ex As Exception
                Log(LogLevel.Error, $"General scan error: {ex.Message}")
            End Try
        End Using
    End Function

    ''' <summary>
    ''' Validates the address, applies the circuit breaker, pings under the semaphore, then records
    ''' failures and statistics before updating the tab; every early exit still marks the tab
    ''' offline.
    ''' </summary>
    Private Shared Async Function ProcessControllerAsync(controllerIp As String, controllerName As String,
                                                         cancellationToken As Threading.CancellationToken) As Task
        Dim startTime As DateTime = DateTime.Now
        Dim processingTime As TimeSpan

        Try
            ' Validate inputs
            If String.IsNullOrWhiteSpace(controllerIp) OrElse String.IsNullOrWhiteSpace(controllerName) Then
                Log(LogLevel.Warning, $"Invalid input: name='{controllerName}', ip='{controllerIp}'")
                Await UpdateMainTabAsync(controllerIp, controllerName, False)
                Return
            End If
            Dim ipObj As IPAddress = Nothing
            ' The raw string, not the parsed object, is what gets pinged and used as the
            ' dictionary key.
            If Not IPAddress.TryParse(controllerIp, ipObj) Then
                Log(LogLevel.Warning, $"Invalid IP address format: {controllerIp}")
                Await UpdateMainTabAsync(controllerIp, controllerName, False)
                Return
            End If

            ' Check circuit breaker
            If ShouldSkipController(controllerIp) Then
                Log(LogLevel.Debug, $"Skipping {controllerName} ({controllerIp}) - circuit breaker active")
                Await UpdateMainTabAsync(controllerIp, controllerName, False)
                Return
            End If

            ' Wait for semaphore (throttle concurrent pings)
            Await PingSemaphore.WaitAsync(cancellationToken)

            ' The slot is held across all retries and the UI update, so one unreachable controller
            ' can take up a slot for about 5.5 seconds.
            Try
                ' Perform the actual ping with retry logic
                Dim pingOutcome = Await PingControllerWithRetryAsync(controllerIp, controllerName, cancellationToken)

                ' Update failure tracking
                UpdateFailureTracking(controllerIp, pingOutcome.IsOnline)

                ' Update statistics
                UpdateStatistics(controllerIp, pingOutcome.IsOnline, pingOutcome.ResponseTime)

                ' Update UI
                Await UpdateMainTabAsync(controllerIp, controllerName, pingOutcome.IsOnline)

            Finally
                PingSemaphore.Release()
            End Try

        Catch ex As OperationCanceledException
            Log(LogLevel.Debug, $"Operation cancelled for {controllerName} ({controllerIp})")
        Catch ex As Exception
            Log(LogLevel.Error, $"Error processing {controllerName} ({controllerIp}): {ex.Message}")
            ' Ensure UI shows offline on any error
            Try
                UpdateMainTabAsync(controllerIp, controllerName, False)
            Catch
            End Try
        Finally
            ' The measured time includes the wait for the semaphore, not only the ping time.
            processingTime = DateTime.Now.Subtract(startTime)
            Log(LogLevel.Debug, $"Processed {controllerName} ({controllerIp}) in {processingTime.TotalMilliseconds:F0}ms")
        End Try
    End Function
    ''' <summary>
    ''' Makes up to MaxRetries + 1 attempts with a new Ping for each one and returns on the first
    ''' success; cancellation is checked only at the start of each attempt and during the delay
    ''' between attempts.
    ''' </summary>
    Private Shared Async Function PingControllerWithRetryAsync(ipAddress As String, controllerName As String,
                                                               cancellationToken As Threading.CancellationToken) As Task(Of PingResult)
        Dim bestPingTime As Long = Long.MaxValue

        ' With MaxRetries = 2 this is attempts 1, 2 and 3.
        For attempt = 1 To MaxRetries + 1
            cancellationToken.ThrowIfCancellationRequested()

            Try
                Using pinger As New Ping()
                    ' The address is handed over parsed: given as text, Mono's Ping first looks the
                    ' address up by name and fails where it has no reverse DNS entry.
                    Dim reply As PingReply = Await pinger.SendPingAsync(System.Net.IPAddress.Parse(ipAddress), PingTimeout)

                    If reply.Status = IPStatus.Success Then
                        bestPingTime = Math.Min(bestPingTime, reply.RoundtripTime)
                        Log(LogLevel.Info, $"{controllerName} ({ipAddress}) online - RTT: {reply.RoundtripTime}ms (attempt {attempt})")
                        Return New PingResult(True, reply.RoundtripTime)
                    Else
                        Log(LogLevel.Warning, $"{controllerName} ({ipAddress}) ping failed - Status: {reply.Status} (attempt {attempt})")
                    End If
                End Using
            Catch ex As PingException
                Log(LogLevel.Warning, $"{controllerName} ({ipAddress}) ping exception: {ex.Message} (attempt {attempt})")
            Catch ex As OperationCanceledException
                ' Rethrown so the catch-all below does not turn a cancellation into a logged
                ' failure and another retry.
                Throw
            Catch ex As Exception
                Log(LogLevel.Error, $"{controllerName} ({ipAddress}) unexpected error: {ex.Message} (attempt {attempt})")
            End Try

            ' Wait before retry (except on last attempt)
            If attempt <= MaxRetries Then
                Try
                    Await Task.Delay(RetryDelayMs, cancellationToken)
                Catch ex As OperationCanceledException
                    Throw
                End Try
            End If
        Next

        Log(LogLevel.Warning, $"{controllerName} ({ipAddress}) offline after {MaxRetries + 1} attempts")
        Return New PingResult(False, 0)
    End Function


    ''' <summary>
    ''' Runs the tab update on the UI thread and retries up to MaxUiRetries times when the control
    ''' throws InvalidOperationException; any other exception ends the attempts at once.
    ''' </summary>
    Private Shared Async Function UpdateMainTabAsync(ipAddress As String, controllerName As String, isOnline As Boolean) As Task
        Dim updateSuccessful As Boolean = False
        Dim retryCount As Integer = 0
        Do
            Try
                ' When MainTab is Nothing the null-conditional gives Nothing, which If treats as
                ' False, so the direct call runs and UpdateMainTabSync logs the missing tab.
                If MainStartup.MainTab?.InvokeRequired Then
                    ' Invoke blocks the calling thread until the UI thread has run the update.
                    MainStartup.MainTab.Invoke(Sub()
                                                   UpdateMainTabSync(ipAddress, controllerName, isOnline)
                                               End Sub)
                Else
                    UpdateMainTabSync(ipAddress, controllerName, isOnline)
                End If
                updateSuccessful = True
                Exit Do
            Catch ex As InvalidOperationException When retryCount < MaxUiRetries - 1
                Log(LogLevel.Warning, $"UI update failed for {controllerName} ({ipAddress}), retry {retryCount + 1}/{MaxUiRetries}: {ex.Message}")
                Threading.Thread.Sleep(UiRetryDelayMs)
            Catch ex As Exception
                Log(LogLevel.Error, $"UI update error for {controllerName} ({ipAddress}): {ex.Message}")
                Exit Do
            End Try
            retryCount += 1
        Loop While retryCount < MaxUiRetries
        If Not updateSuccessful Then
            Log(LogLevel.Error, $"Failed to update UI for {controllerName} ({ipAddress}) after {MaxUiRetries} attempts")
        End If
    End Function

    ''' <summary>
    ''' Finds the tab whose text is the controller name, with or without the " Off-Line" suffix, and
    ''' switches it between states; a tab already in the requested state is left unchanged.
    ''' </summary>
    Private Shared Sub UpdateMainTabSync(ipAddress As String, controllerName As String, isOnline As Boolean)
        Try
            If MainStartup.MainTab Is Nothing Then
                Log(LogLevel.Warning, $"MainTab is null for {controllerName} ({ipAddress})")
                Return
            End If

            ' Starts at 1, so the first tab is never treated as a controller tab.
            For Index As Integer = 1 To MainStartup.MainTab.TabPages.Count - 1
                Dim tabPage As TabPage = MainStartup.MainTab.TabPages(Index)
                Dim tabText As String = tabPage.Text
                Dim cleanName As String = controllerName.Trim()

                If String.Equals(tabText, cleanName, StringComparison.OrdinalIgnoreCase) OrElse
                   String.Equals(tabText, $"{cleanName} Off-Line", StringComparison.OrdinalIgnoreCase) Then
                    If isOnline AndAlso tabText.Contains("Off-Line") Then
                        ' The current selection is saved because the refresh runs with tab 0
                        ' selected, and the Finally block restores it even if the refresh throws.
                        Dim currentIndex = MainStartup.MainTab.SelectedIndex
                        tabPage.Enabled = True
                        tabPage.Text = cleanName
                        ' AutoDetectFlag is set just before the refresh click, so that click runs
                        ' with the flag already True.
                        MainStartup.AutoDetectFlag = True
                        MainStartup.MainTab.SelectedIndex = 0
                        Try
                            If MainStartup.RefreshBtn IsNot Nothing Then
                                MainStartup.RefreshBtn.PerformClick()
                            End If
                        Catch ex As Exception
                            Log(LogLevel.Warning, $"Refresh operation failed for {controllerName}: {ex.Message}")
                        Finally
                            MainStartup.MainTab.SelectedIndex = currentIndex
                        End Try
                        Log(LogLevel.Info, $"Tab {Index} updated: {controllerName} ({ipAddress}) → ONLINE")
                        UpdateStatusIndicators(ipAddress, True)
                        Exit For
                    ElseIf Not isOnline AndAlso Not tabText.Contains("Off-Line") Then
                        tabPage.Enabled = False
                        tabPage.Text = $"{cleanName} Off-Line"
                        Log(LogLevel.Info, $"Tab {Index} updated: {controllerName} ({ipAddress}) → OFFLINE")
                        UpdateStatusIndicators(ipAddress, False)
                        Exit For
                    End If
                    ' Reached when the tab already shows the requested state; the search still
                    ' stops, so only the first matching tab is ever handled.
                    Exit For
                End If
            Next

        Catch ex As Exception
            Log(LogLevel.Error, $"UpdateMainTabSync error for {controllerName} ({ipAddress}): {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' All controllers share one status label, so whichever controller updated last decides its
    ''' colour; going offline turns it red but leaves the last online IP as its text.
    ''' </summary>
    Private Shared Sub UpdateStatusIndicators(ipAddress As String, isOnline As Boolean)
        Try
            If isOnline Then
                If MainStartup.ComStatusLbl1 IsNot Nothing Then
                    MainStartup.ComError1 = False
                    MainStartup.ComStatusLbl1.Text = ipAddress
                    MainStartup.ComStatusLbl1.ForeColor = Color.Green
                    Log(LogLevel.Debug, $"Status indicators updated for {ipAddress} → ONLINE")
                End If
            Else
                If MainStartup.ComStatusLbl1 IsNot Nothing Then
                    MainStartup.ComError1 = True
                    MainStartup.ComStatusLbl1.ForeColor = Color.Red
                    Log(LogLevel.Debug, $"Status indicators updated for {ipAddress} → OFFLINE")
                End If
            End If
        Catch ex As Exception
            Log(LogLevel.Warning, $"Failed to update status indicators for {ipAddress}: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only while the failure count is at least MaxFailures and the last failure is
    ''' less than FailureCooldownMinutes old; once the cooldown has passed it deletes both entries
    ''' so the next ping starts from zero.
    ''' </summary>
    Private Shared Function ShouldSkipController(ipAddress As String) As Boolean
        Dim failures As Integer = 0
        If FailureCount.TryGetValue(ipAddress, failures) AndAlso failures >= MaxFailures Then
            Dim lastFailure As DateTime = DateTime.MinValue
            If LastFailureTime.TryGetValue(ipAddress, lastFailure) Then
                Dim timeSinceFailure As TimeSpan = DateTime.Now.Subtract(lastFailure)
                If timeSinceFailure.TotalMinutes < FailureCooldownMinutes Then
                    Return True
                Else
                    Dim removedFailure As Integer
                    FailureCount.TryRemove(ipAddress, removedFailure)
                    Dim removedTime As DateTime
                    LastFailureTime.TryRemove(ipAddress, removedTime)
                    Log(LogLevel.Info, $"Circuit breaker reset for {ipAddress} after {timeSinceFailure.TotalMinutes:F1} minutes")
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' On success both entries are removed, so the count measures failures since the last success,
    ''' for example online, offline, offline gives 2, and any success resets it to 0.
    ''' </summary>
    Private Shared Sub UpdateFailureTracking(ipAddress As String, isOnline As Boolean)
        If isOnline Then
            Dim removedCount As Integer
            FailureCount.TryRemove(ipAddress, removedCount)
            Dim removedTime As DateTime
            LastFailureTime.TryRemove(ipAddress, removedTime)

            If removedCount > 0 Then
                Log(LogLevel.Info, $"Failure count reset for {ipAddress} (was {removedCount})")
            End If
        Else
            ' AddOrUpdate makes the increment atomic when several controllers fail at the same
            ' time; the fifth failure in a row reaches MaxFailures, and ShouldSkipController skips
            ' the controller on the following scans.
            Dim newFailureCount = FailureCount.AddOrUpdate(ipAddress, 1, Function(key, oldValue) oldValue + 1)
            LastFailureTime.AddOrUpdate(ipAddress, DateTime.Now, Function(key, oldValue) DateTime.Now)

            If newFailureCount >= MaxFailures Then
                Log(LogLevel.Warning, $"Circuit breaker activated for {ipAddress} ({newFailureCount} failures)")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The add delegate creates the first record; the update delegate changes a copy of the
    ''' existing struct and returns it, so if ConcurrentDictionary runs the delegate again under
    ''' contention no change is counted twice.
    ''' </summary>
    Private Shared Sub UpdateStatistics(ipAddress As String, isOnline As Boolean, responseTime As Long)
        ControllerStatistics.AddOrUpdate(ipAddress,
            Function(key) New ControllerStats With {
                .TotalPings = 1,
                .SuccessfulPings = If(isOnline, 1, 0),
                .AverageResponseTime = If(isOnline, responseTime, 0),
                .LastResponseTime = If(isOnline, responseTime, 0),
                .LastSuccessTime = If(isOnline, DateTime.Now, DateTime.MinValue)
            },
            Function(key, existing)
                ' Failed pings raise TotalPings only; the average and last response time reflect
                ' successful pings alone.
                existing.TotalPings += 1
                If isOnline Then
                    existing.SuccessfulPings += 1
                    existing.LastResponseTime = responseTime
                    existing.LastSuccessTime = DateTime.Now
                    ' Proper average calculation
                    existing.AverageResponseTime =
                        ((existing.AverageResponseTime * (existing.SuccessfulPings - 1)) + responseTime) / existing.SuccessfulPings
                End If
                Return existing
            End Function)
    End Sub

    Private Shared Sub LogStatistics()
        If ControllerStatistics.Count > 0 Then
            Log(LogLevel.Info, "=== Controller Statistics ===")

            Dim statsList = New List(Of KeyValuePair(Of String, ControllerStats))

            ' The copy of the entries lets the output be sorted without changing the dictionary.
            For Each kvp In ControllerStatistics
                statsList.Add(kvp)
            Next

            statsList.Sort(Function(x, y) String.Compare(x.Key, y.Key))

            For Each kvp In statsList
                Dim stats = kvp.Value
                Log(LogLevel.Info, $"{kvp.Key}: {stats.SuccessRate:F1}% success rate, {stats.AverageResponseTime:F0}ms avg RTT, {stats.TotalPings} total pings")
            Next
        End If
    End Sub

    Private Shared Sub Log(level As LogLevel, message As String)
        If level >= CurrentLogLevel Then
            Dim levelText As String = level.ToString().ToUpper()
        End If
    End Sub

    ''' <summary>
    ''' Cancels every scan that is running now through the linked tokens; the next call to F4TsAsync
    ''' sees the cancelled source and creates a new one.
    ''' </summary>
    Public Shared Sub CancelOperations()
        Try
            GlobalCancellationTokenSource?.Cancel()
            Log(LogLevel.Info, "Cancellation requested for all ongoing operations")
        Catch ex As Exception
            Log(LogLevel.Error, $"Error cancelling operations: {ex.Message}")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the statistics together with the circuit-breaker state, so every controller is pinged
    ''' on the next scan and its counters start again from zero.
    ''' </summary>
    Public Shared Sub ResetFailureTracking()
        Dim failureCountBefore = FailureCount.Count
        Dim statsCountBefore = ControllerStatistics.Count

        FailureCount.Clear()
        LastFailureTime.Clear()
        ControllerStatistics.Clear()

        Log(LogLevel.Info, $"Reset tracking data: {failureCountBefore} failures, {statsCountBefore} statistics")
    End Sub

    ''' <summary>
    ''' Returns a new dictionary of anonymous objects, keyed by IP, with the rates and times already
    ''' formatted as strings; changing it does not affect the tracked data.
    ''' </summary>
    Public Shared Function GetControllerStatistics() As Dictionary(Of String, Object)
        Dim result As New Dictionary(Of String, Object)

        For Each kvp In ControllerStatistics
            result(kvp.Key) = New With {
                .TotalPings = kvp.Value.TotalPings,
                .SuccessRate = $"{kvp.Value.SuccessRate:F1}%",
                .AverageResponseTime = $"{kvp.Value.AverageResponseTime:F0}ms",
                .LastResponseTime = $"{kvp.Value.LastResponseTime}ms",
                .LastSuccessTime = kvp.Value.LastSuccessTime
            }
        Next

        Return result
    End Function

    ''' <summary>
    ''' Disposes the shared semaphore, which is never recreated, so this belongs at shutdown after
    ''' the last scan has finished.
    ''' </summary>
    Public Shared Sub Cleanup()
        Try
            ' Cancel all operations
            CancelOperations()

            ' Dispose resources
            PingSemaphore?.Dispose()
            GlobalCancellationTokenSource?.Dispose()

            Log(LogLevel.Info, "Cleanup completed")
        Catch ex As Exception
            ' Silent cleanup failure
        End Try
    End Sub

End Class
