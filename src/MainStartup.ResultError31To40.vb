Imports AxMBAXPLib
Imports MBAXPLib
Imports System.Net.Mime.MediaTypeNames
Imports Microsoft.Win32


Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Forwards the ResultError event from each of the ten Modbus controls (AxMbaxp31 to AxMbaxp40)
    ''' to the shared MbaxpErrorHandler.HandleMbaxpResultError. Each call passes the event data, the
    ''' control that raised it, that link's current error state and its SetupInfo. All ten also pass
    ''' the same ComStatusLbl25 and ComFilePath. The awaited result then replaces the stored error
    ''' state, so each handler follows a read-old, await, write-new order.
    ''' </summary>
    Private Async Sub AxMbaxp31_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp31.ResultError
        ' ComError31 is read before the await and overwritten after it. If a second error for this
        ' control finishes first, the call that completes last decides the stored value. In
        ' Windows Forms the code after the await resumes on the UI thread, so the assignment never
        ' runs concurrently with other form code.
        ComError31 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp31, ComError31, ComStatusLbl25, ComFilePath, SetupInfo31)
    End Sub
    Private Async Sub AxMbaxp32_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp32.ResultError
        ComError32 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp32, ComError32, ComStatusLbl25, ComFilePath, SetupInfo32)
    End Sub
    Private Async Sub AxMbaxp33_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp33.ResultError
        ComError33 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp33, ComError33, ComStatusLbl25, ComFilePath, SetupInfo33)
    End Sub
    Private Async Sub AxMbaxp34_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp34.ResultError
        ComError34 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp34, ComError34, ComStatusLbl25, ComFilePath, SetupInfo34)
    End Sub
    Private Async Sub AxMbaxp35_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp35.ResultError
        ' Each handler pairs its own control with its own ComErrorNN and SetupInfoNN, so mixing up
        ' a number here would store one link's error under another.
        ComError35 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp35, ComError35, ComStatusLbl25, ComFilePath, SetupInfo35)
    End Sub
    Private Async Sub AxMbaxp36_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp36.ResultError
        ComError36 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp36, ComError36, ComStatusLbl25, ComFilePath, SetupInfo36)
    End Sub
    Private Async Sub AxMbaxp37_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp37.ResultError
        ComError37 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp37, ComError37, ComStatusLbl25, ComFilePath, SetupInfo37)
    End Sub
    Private Async Sub AxMbaxp38_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp38.ResultError
        ComError38 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp38, ComError38, ComStatusLbl25, ComFilePath, SetupInfo38)
    End Sub
    Private Async Sub AxMbaxp39_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp39.ResultError
        ComError39 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp39, ComError39, ComStatusLbl25, ComFilePath, SetupInfo39)
    End Sub
    Private Async Sub AxMbaxp40_ResultError(sender As Object, e As _DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp40.ResultError
        ' Like the other nine, this handler assigns only ComError40 and leaves the other links'
        ' stored states unchanged.
        ComError40 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp40, ComError40, ComStatusLbl25, ComFilePath, SetupInfo40)
    End Sub

End Class
