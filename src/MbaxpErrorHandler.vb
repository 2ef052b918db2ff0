Imports System.IO
Imports AxMBAXPLib

''' <summary>
''' Shared ResultError handling for the Ethernet controls AxMbaxp1 to AxMbaxp50, after the inline
''' serial handler (MainStartup.GridCellChanged): errors on block 0 and code 4 are left to the caller's own
''' wait; any other error turns the control's status label red, and the first error after a good
''' state is written to the control's communication error log. The returned value is the new
''' ComError state; CommOK.Values reopens the connection and turns the label green again once a
''' reply arrives.
''' </summary>
Public Class MbaxpErrorHandler
    Public Shared Async Function HandleMbaxpResultError(e As _DMbaxpEvents_ResultErrorEvent, ComPort As AxMbaxp, ComError As Boolean, ComStatusLbl As ToolStripStatusLabel, ComFilePath As Dictionary(Of String, String), SetupInfoTemp As SetupInfo) As Task(Of Boolean)
        If e.handle = 0 Or e.error = 4 Then Return ComError
        ComStatusLbl.Visible = True
        ComStatusLbl.ForeColor = Color.Red
        ComStatusLbl.Text = If(ComPort.Connection = 0, ComPort.IPAddr4.ToString, "COM" & CInt(ComPort.Connection)) & " Com Error"
        If Not ComError AndAlso ComFilePath IsNot Nothing AndAlso ComFilePath.ContainsKey(ComPort.Name) Then
            Dim line As String = $"{DateTime.Now:yyyy-MM-dd HH:mm:ss.fff}: {ComPort.Name} {SetupInfoTemp?.IPAddress} block {e.handle}: communications error {e.error}{Environment.NewLine}"
            Dim logPath As String = ComFilePath(ComPort.Name)
            Try
                Await Task.Run(Sub() File.AppendAllText(logPath, line))
            Catch ex As Exception
                ' An unwritable log leaves the red label as the only sign of the error.
            End Try
        End If
        Return True
    End Function
End Class
