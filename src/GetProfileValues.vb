''' <summary>
''' Brings a newly added or edited controller on line: ReadAllParameters.StartPolling defines the
''' controller family's read blocks and opens the connection, and the result tells the caller
''' whether the controller can be reached. D4TReadMonitor does the same for a D4T monitor, which
''' has no profile blocks.
''' </summary>
Public Class GetProfileValues
    Public Shared Function StartPolling(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal SetupInfoTemp As SetupInfo, ByVal ControlMain As Main1, ByVal Control As Object, ByVal SetupGraph As Object, ByVal DataLogSetup As Object, ByVal ProfileEditor As Object, ByVal OnlineMode As Boolean) As Boolean
        Try
            ' The controller's row of the network view and of the web grid (whose new-row line is no row), which the setup forms fill next.
            While MainStartup.DataGridView1.Rows.Count <= SetupInfoTemp.WELVIMEXRowNumber : MainStartup.DataGridView1.Rows.Add() : End While
            While MainStartup.WebGridView2.Rows.Count <= SetupInfoTemp.WELVIMEXRowNumber OrElse MainStartup.WebGridView2.Rows(SetupInfoTemp.WELVIMEXRowNumber).IsNewRow : MainStartup.WebGridView2.Rows.Add() : End While
            ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
            If Not ComPort.IsConnected() Then ComPort.OpenConnection()
            Return ComPort.IsConnected()
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Shared Function D4TReadMonitor(ByVal ComPort As AxMBAXPLib.AxMbaxp, ByVal Menus As MenuMgr, ByVal ControlMain As Main1, ByVal SetupInfoTemp As SetupInfo) As Boolean
        Try
            If Not ComPort.IsConnected() Then ComPort.OpenConnection()
            Return ComPort.IsConnected()
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class
