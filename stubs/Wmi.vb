' Stand-in for the WMI scripting service that GetObject("winmgmts:...") binds to on Windows; there
' is no COM here. This module's GetObject sits in the global namespace, so the program's calls
' reach it before Microsoft.VisualBasic's. A "winmgmts:" moniker gives a service whose ExecQuery
' answers the one query the program makes, Win32_NetworkAdapterConfiguration WHERE IPEnabled =
' True, with this machine's loopback adapter (127.0.0.1), so that the controller scans built on
' these addresses stay on this machine; any other path goes on to the VB runtime.

Public Module WmiMoniker
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then Return New WmiService()
        Return Microsoft.VisualBasic.Interaction.GetObject(PathName, [Class])
    End Function
End Module

Public Class WmiService
    Public Function ExecQuery(query As String) As List(Of WmiNetworkAdapterConfiguration)
        Dim adapters As New List(Of WmiNetworkAdapterConfiguration)
        If query.IndexOf("Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) < 0 Then Return adapters
        adapters.Add(New WmiNetworkAdapterConfiguration With {.IPAddress = {Net.IPAddress.Loopback.ToString()}})
        Return adapters
    End Function
End Class

Public Class WmiNetworkAdapterConfiguration
    Public Property IPAddress As String()
End Class
