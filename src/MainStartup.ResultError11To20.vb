Imports System.IO.Ports
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports MQTTnet
Imports Nancy
Imports Nancy.Hosting.Self
Imports ProjectTool.ProjectSetup
Imports Profile.Logging
Imports Profile.Runtime
Imports ProjectTool.SetupUtility
Imports ProjectTool.Constants

Partial Public Class MainStartup

    ''' <summary>
    ''' Sends the error events from the Modbus controls of channels 11 to 20 to one shared handler,
    ''' so every channel reacts to a failed request in the same way. Each handler passes the shared
    ''' handler the event data, its own control, the channel's current error flag, its status label
    ''' and its setup info. It also passes ComFilePath, the only argument that all channels share.
    ''' The awaited result is written back into that channel's ComError field. Flags, labels and
    ''' setup info are never mixed between channels.
    ''' </summary>
    Private Async Sub AxMbaxp11_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp11.ResultError
        ' The current flag value goes in and the returned value replaces it after the await. If
        ' the awaited call throws, the assignment is skipped and ComError11 keeps its old value.
        ' Because the handler is an Async Sub, that exception is not passed back to the control.
        ComError11 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp11, ComError11, ComStatusLbl11, ComFilePath, SetupInfo11)
    End Sub

    Private Async Sub AxMbaxp12_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp12.ResultError
        ' This uses the same pattern as channel 11. The index must match across the control, flag,
        ' label and setup info. A mismatched number would put channel 12's error on another
        ' channel's label or flag.
        ComError12 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp12, ComError12, ComStatusLbl12, ComFilePath, SetupInfo12)
    End Sub

    Private Async Sub AxMbaxp13_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp13.ResultError
        ComError13 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp13, ComError13, ComStatusLbl13, ComFilePath, SetupInfo13)
    End Sub

    Private Async Sub AxMbaxp14_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp14.ResultError
        ComError14 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp14, ComError14, ComStatusLbl14, ComFilePath, SetupInfo14)
    End Sub

    Private Async Sub AxMbaxp15_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp15.ResultError
        ComError15 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp15, ComError15, ComStatusLbl15, ComFilePath, SetupInfo15)
    End Sub

    Private Async Sub AxMbaxp16_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp16.ResultError
        ComError16 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp16, ComError16, ComStatusLbl16, ComFilePath, SetupInfo16)
    End Sub

    Private Async Sub AxMbaxp17_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp17.ResultError
        ComError17 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp17, ComError17, ComStatusLbl17, ComFilePath, SetupInfo17)
    End Sub

    Private Async Sub AxMbaxp18_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp18.ResultError
        ComError18 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp18, ComError18, ComStatusLbl18, ComFilePath, SetupInfo18)
    End Sub

    Private Async Sub AxMbaxp19_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp19.ResultError
        ComError19 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp19, ComError19, ComStatusLbl19, ComFilePath, SetupInfo19)
    End Sub

    Private Async Sub AxMbaxp20_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp20.ResultError
        ' Channel 20 follows the same write-back rule, so its flag changes only after the shared
        ' handler completes.
        ComError20 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp20, ComError20, ComStatusLbl20, ComFilePath, SetupInfo20)
    End Sub

End Class
