Imports Profile.SetupInfo
Imports Profile.ProcessView
Imports Profile.MainProcess
Imports Profile.Logging

''' <summary>
''' Holds only a Shared method, so callers invoke SaveAdresses through the class name without
''' creating an instance.
''' </summary>
Public Class SetupExit

    Public Shared Sub SaveAdresses(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo, ControlMain As Main1, Control1 As Control1)

    End Sub
End Class
