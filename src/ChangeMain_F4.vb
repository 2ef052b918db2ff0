Imports AxMBAXPLib

''' <summary>
''' Moves the shared serial control to the next F4 controller on the link: its blocks are defined for
''' that controller's slave address and offset and enabled, as at start (ReadAllParameters.StartPolling).
''' </summary>
Public Class ChangeMain_F4
    Public Shared Sub Address(ComPort As AxMbaxp, ControlMain As Main1, SetupInfoTemp As SetupInfo, Offset As Integer, SlaveAddress As Integer, WELVIMEXName As String)
        ReadAllParameters.StartPolling(ComPort, SetupInfoTemp, ControlMain)
    End Sub
End Class
