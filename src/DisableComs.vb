Imports AxMBAXPLib

''' <summary>
''' Stops the periodic polling of every block on ComPort (1 to 251; block 0 is only ever run once),
''' so the controller is left alone until EnableComs.Address or ChangeMain.Address enables its blocks
''' again. The block definitions stay on the control.
''' </summary>
Public Class DisableComs
    Public Shared Sub Address(ComPort As AxMbaxp, ControlMain As Main1, SetupInfoTemp As SetupInfo)
        For block As Short = 1 To 251
            ComPort.UpdateDisable(block)
        Next
    End Sub
End Class
