Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    Partial Public Class MemoryCleanupUtility
        ''' <summary>
        ''' Runs cleanup in a fixed order. The managed step comes first, so objects it releases
        ''' become unreachable. A forced, blocking collection of every generation follows. Then a
        ''' wait lets finalizers queued by that collection finish before the unmanaged step runs.
        ''' Swapping the two GC calls would leave finalizers of just-collected objects still pending
        ''' when CleanUnmanagedMemory starts.
        ''' </summary>
        Public Shared Sub PerformFinalCleanup()
            ' An exception from any one step skips every later step. It is caught below and never
            ' rethrown, so callers see a normal return whether cleanup succeeded or not.
            Try
                ' Step 1: Clean managed memory
                CleanManagedMemory()

                ' Step 2: Force a full blocking garbage collection
                GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True)

                ' Step 3: Wait for pending finalizers
                GC.WaitForPendingFinalizers()

                ' Step 4: Final unmanaged memory cleanup
                CleanUnmanagedMemory()

                ' Reached only when all four steps completed; success shows no message to the
                ' operator.
                Return
            Catch ex As Exception
                ' Only the exception's Message text reaches the operator; the exception type and
                ' stack trace are dropped here.
                ShowDiagnosticMessage($"Error during final cleanup: {ex.Message}", "Cleanup Error")
            End Try
        End Sub


        ''' <summary>
        ''' Shows a modal box with a single OK button, so the calling thread waits until the
        ''' operator dismisses it.
        ''' </summary>
        Private Shared Sub ShowDiagnosticMessage(message As String,
                                                 title As String)

            ' No owner window is passed, and DefaultDesktopOnly places the box on the default
            ' desktop, so the message does not rely on any of the application's forms still being
            ' open.
            MessageBox.Show(message, title, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

        End Sub
    End Class

#Region "MBAXP Handlers"
    ''' <summary>
    ''' 处理 AxMbaxp1 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp1_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp1.ResultError
        ' Because this is an Async Sub, the handler returns to the control at the Await. ComError1
        ' is assigned only when the task finishes, back on the UI thread through the form's
        ' synchronization context. The current ComError1 goes in and the returned value replaces
        ' it. If a second ResultError for this control arrives before the first finishes, both
        ' start from the same old value, and whichever finishes last decides the stored state.
        ComError1 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp1, ComError1, ComStatusLbl1, ComFilePath, SetupInfo1)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp2 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp2_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp2.ResultError
        ' Each handler pairs one control with the same-numbered error field, status label and
        ' setup info, while ComFilePath is shared by all ten; here every argument uses index 2.
        ComError2 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp2, ComError2, ComStatusLbl2, ComFilePath, SetupInfo2)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp3 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp3_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp3.ResultError
        ' ComError3 goes through the same read-and-replace as device 1; it is kept apart from the
        ' other nine devices' error fields.
        ComError3 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp3, ComError3, ComStatusLbl3, ComFilePath, SetupInfo3)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp4 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp4_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp4.ResultError
        ' The event argument is passed through untouched; any reading of its error details happens
        ' inside HandleMbaxpResultError.
        ComError4 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp4, ComError4, ComStatusLbl4, ComFilePath, SetupInfo4)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp5 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp5_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp5.ResultError
        ' Only ComStatusLbl5 is passed as the status label for this call.
        ComError5 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp5, ComError5, ComStatusLbl5, ComFilePath, SetupInfo5)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp6 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp6_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp6.ResultError
        ' An exception escaping the awaited task surfaces from this Async Sub on the UI thread,
        ' not to the control that raised the event.
        ComError6 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp6, ComError6, ComStatusLbl6, ComFilePath, SetupInfo6)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp7 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp7_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp7.ResultError
        ' ComError7 changes only after the await completes; code reading it in the meantime sees
        ' the previous value.
        ComError7 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp7, ComError7, ComStatusLbl7, ComFilePath, SetupInfo7)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp8 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp8_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp8.ResultError
        ' SetupInfo8 supplies this device's configuration to the shared handler, alongside the
        ' common ComFilePath.
        ComError8 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp8, ComError8, ComStatusLbl8, ComFilePath, SetupInfo8)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp9 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp9_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp9.ResultError
        ' The index 9 must match across the control, ComError9, ComStatusLbl9 and SetupInfo9.
        ComError9 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp9, ComError9, ComStatusLbl9, ComFilePath, SetupInfo9)
    End Sub

    ''' <summary>
    ''' 处理 AxMbaxp10 的 ResultError 事件，统一委托到 MbaxpErrorHandler.HandleMbaxpResultError 处理。
    ''' </summary>
    ''' <param name="sender">触发事件的源对象（AxMBAXP 控件实例）。</param>
    ''' <param name="e">事件参数。</param>
    ''' <remarks>
    ''' - 该处理仅负责事件转发与上下文传递，不直接执行状态管理或日志细节。
    ''' </remarks>
    Private Async Sub AxMbaxp10_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp10.ResultError
        ' Each handler is wired with Handles to exactly one control, so an additional device needs
        ' its own handler of this same shape with a matching index.
        ComError10 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp10, ComError10, ComStatusLbl10, ComFilePath, SetupInfo10)
    End Sub
#End Region


End Class
