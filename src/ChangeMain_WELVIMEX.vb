Imports AxMBAXPLib
Imports Microsoft.Office.Interop

''' <summary>
''' Holds one shared routine, so callers need no instance of the class.
''' </summary>
Public Class ChangeMain_WELVIMEX
    ''' <summary>
    ''' As a Sub, it returns no result for callers to check.
    ''' </summary>
    Public Shared Sub Address(ComPort As AxMBAXPLib.AxMbaxp, ControlMain As Main1, SetupInfoTemp As SetupInfo, Offset As Integer, SlaveAddress As Integer, WELVIMEXName As String)
        ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
    End Sub
End Class
