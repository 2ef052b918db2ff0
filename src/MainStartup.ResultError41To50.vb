Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form
#Region "使用Startup窗体方式，可实现进度条启动"

#Region "CPU Comm Error event"

    ''' <summary>
    ''' Each handler hands the shared helper its own control, its current error flag and its own
    ''' setup, then stores the awaited result back into that same flag. The flag keeps its old value
    ''' until the awaited call finishes.
    ''' </summary>
    Private Async Sub AxMbaxp41_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp41.ResultError
        ComError41 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp41, ComError41, ComStatusLbl25, ComFilePath, SetupInfo41)
    End Sub
    Private Async Sub AxMbaxp42_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp42.ResultError
        ComError42 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp42, ComError42, ComStatusLbl25, ComFilePath, SetupInfo42)
    End Sub
    ''' <summary>
    ''' Every link passes the same ComStatusLbl25 and ComFilePath, so the status label and the error
    ''' log are shared by all links, not kept per link.
    ''' </summary>
    Private Async Sub AxMbaxp43_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp43.ResultError
        ComError43 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp43, ComError43, ComStatusLbl25, ComFilePath, SetupInfo43)
    End Sub
    Private Async Sub AxMbaxp44_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp44.ResultError
        ComError44 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp44, ComError44, ComStatusLbl25, ComFilePath, SetupInfo44)
    End Sub
    ''' <summary>
    ''' The control, flag and setup passed here must all belong to the same link, because nothing in
    ''' the handler checks that they match. A copied line left with one stale number would update or
    ''' report against another link.
    ''' </summary>
    Private Async Sub AxMbaxp45_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp45.ResultError
        ComError45 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp45, ComError45, ComStatusLbl25, ComFilePath, SetupInfo45)
    End Sub
    Private Async Sub AxMbaxp46_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp46.ResultError
        ComError46 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp46, ComError46, ComStatusLbl25, ComFilePath, SetupInfo46)
    End Sub
    Private Async Sub AxMbaxp47_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp47.ResultError
        ComError47 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp47, ComError47, ComStatusLbl25, ComFilePath, SetupInfo47)
    End Sub
    ''' <summary>
    ''' Each handler's own Handles clause ties the control's ResultError event to it, so no event
    ''' wiring elsewhere is needed for these links.
    ''' </summary>
    Private Async Sub AxMbaxp48_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp48.ResultError
        ComError48 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp48, ComError48, ComStatusLbl25, ComFilePath, SetupInfo48)
    End Sub
    Private Async Sub AxMbaxp49_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp49.ResultError
        ComError49 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp49, ComError49, ComStatusLbl25, ComFilePath, SetupInfo49)
    End Sub
    Private Async Sub AxMbaxp50_ResultError(sender As Object, e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp50.ResultError
        ' Adding a link past 50 means a new control, flag and setup field, plus a handler in this
        ' same form.
        ComError50 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp50, ComError50, ComStatusLbl25, ComFilePath, SetupInfo50)
    End Sub

#End Region

#End Region

End Class
