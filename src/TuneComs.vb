''' <summary>
''' Turns on the polling of the autotune status blocks (150 to 153, defined in
''' ReadAllParameters.ReadCascadeControlAndAutotune) for each zone that is present, so the Tune
''' screen shows the status of a running autotune.
''' </summary>
Public Class TuneComs
    Public Shared Sub Enable(ComPort As AxMBAXPLib.AxMbaxp, SetupInfoTemp As SetupInfo)
        Dim Zones = {SetupInfoTemp.ZoneButton1, SetupInfoTemp.ZoneButton2, SetupInfoTemp.ZoneButton3, SetupInfoTemp.ZoneButton4}
        For i = 0 To 3
            If Zones(i) = "YES" Then ComPort.UpdateEnable(150 + i)
        Next
    End Sub
End Class
