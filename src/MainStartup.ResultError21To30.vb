Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Net.Sockets
Imports System.Net.Mail
Imports AxMBAXPLib
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.Versioning
Imports System.Text.Json
Imports Nancy
Imports ChartDirector
Imports PdfSharpCore

Partial Public Class MainStartup
    Inherits System.Windows.Forms.Form

#Region "MBAXP Error Handlers"

    ''' <summary>
    ''' Forwards each channel's Modbus ResultError event to the shared
    ''' MbaxpErrorHandler.HandleMbaxpResultError routine, one handler per channel from 21 to 30.
    ''' Each handler passes the event arguments along with that channel's control, current error
    ''' flag, status label and setup object, plus the common ComFilePath. The routine's awaited
    ''' result then overwrites that channel's error flag. Because these are Async Sub event
    ''' handlers, control goes back to the firing control at the first Await. Any exception raised
    ''' after that point goes to the form's synchronization context rather than to the control. On
    ''' Windows Forms, the code after the Await resumes on the UI thread, so the flag is assigned
    ''' there.
    ''' </summary>
    Private Async Sub AxMbaxp21_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp21.ResultError
        ' The flag value passed in is read when the call starts and is replaced only when the task
        ' completes. A second ResultError that arrives in the meantime sees the same old value,
        ' and whichever call finishes last sets the flag.
        ComError21 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp21, ComError21, ComStatusLbl21, ComFilePath, SetupInfo21)
    End Sub

    Private Async Sub AxMbaxp22_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp22.ResultError
        ' Channel 22 follows the same read-await-assign pattern, using its own flag and
        ' SetupInfo22.
        ComError22 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp22, ComError22, ComStatusLbl22, ComFilePath, SetupInfo22)
    End Sub

    Private Async Sub AxMbaxp23_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp23.ResultError
        ComError23 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp23, ComError23, ComStatusLbl23, ComFilePath, SetupInfo23)
    End Sub

    Private Async Sub AxMbaxp24_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp24.ResultError
        ComError24 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp24, ComError24, ComStatusLbl24, ComFilePath, SetupInfo24)
    End Sub

    Private Async Sub AxMbaxp25_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp25.ResultError
        ComError25 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp25, ComError25, ComStatusLbl25, ComFilePath, SetupInfo25)
    End Sub

    Private Async Sub AxMbaxp26_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp26.ResultError
        ' The error flag is assigned only from this routine's result, so any earlier value of
        ' ComError26 is kept unless the routine returns it.
        ComError26 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp26, ComError26, ComStatusLbl25, ComFilePath, SetupInfo26)
    End Sub

    Private Async Sub AxMbaxp27_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp27.ResultError
        ComError27 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp27, ComError27, ComStatusLbl25, ComFilePath, SetupInfo27)
    End Sub

    Private Async Sub AxMbaxp28_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp28.ResultError
        ComError28 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp28, ComError28, ComStatusLbl25, ComFilePath, SetupInfo28)
    End Sub

    Private Async Sub AxMbaxp29_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp29.ResultError
        ComError29 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp29, ComError29, ComStatusLbl25, ComFilePath, SetupInfo29)
    End Sub

    Private Async Sub AxMbaxp30_ResultError(ByVal sender As Object, ByVal e As AxMBAXPLib._DMbaxpEvents_ResultErrorEvent) Handles AxMbaxp30.ResultError
        ' Every handler shares the same ComFilePath, and channel 30 supplies its own control,
        ' error flag and SetupInfo30.
        ComError30 = Await MbaxpErrorHandler.HandleMbaxpResultError(e, AxMbaxp30, ComError30, ComStatusLbl25, ComFilePath, SetupInfo30)
    End Sub

#End Region

End Class
