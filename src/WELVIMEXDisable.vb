Imports AxMBAXPLib

''' <summary>
''' The counterpart of WELVIMEXEnable.Comms: stops the polling of the WELVIMEX blocks on ComPort
''' before the serial link moves on to the next controller.
''' </summary>
Public Class WELVIMEXDisable
    Public Shared Sub Comms(ByVal SetupInfoTemp As SetupInfo, ByVal ComPort As AxMbaxp)
        DisableComs.Address(ComPort, Nothing, SetupInfoTemp)
    End Sub
End Class
