' Stand-in for the Windows Management Instrumentation moniker "winmgmts:" that the setup forms
' open with GetObject to list this PC's IP addresses (there is no COM here). GetObject answers
' that moniker with a small query object: ExecQuery over Win32_NetworkAdapterConfiguration gives
' one entry per network adapter that is up, with its IPAddress list (IPv4 and IPv6), as read
' from System.Net.NetworkInformation. Any other path goes to Visual Basic's own GetObject.
Imports System.Net.NetworkInformation

Public Module WmiMoniker
    Public Function GetObject(Optional PathName As String = Nothing, Optional [Class] As String = Nothing) As Object
        If PathName IsNot Nothing AndAlso PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return New WmiService()
        End If
        Return Interaction.GetObject(PathName, [Class])
    End Function
End Module

Public Class WmiService
    Public Function ExecQuery(query As String) As List(Of WmiAdapterConfiguration)
        If query.IndexOf("Win32_NetworkAdapterConfiguration", StringComparison.OrdinalIgnoreCase) < 0 Then
            Throw New NotSupportedException(query)
        End If
        Return NetworkInterface.GetAllNetworkInterfaces().
            Where(Function(n) n.OperationalStatus = OperationalStatus.Up).
            Select(Function(n) New WmiAdapterConfiguration With {
                .Description = n.Description,
                .IPAddress = n.GetIPProperties().UnicastAddresses.Select(Function(a) a.Address.ToString()).ToArray()}).
            Where(Function(c) c.IPAddress.Length > 0).ToList()
    End Function
End Class

Public Class WmiAdapterConfiguration
    Public Property Description As String
    Public Property IPEnabled As Boolean = True
    Public Property IPAddress As String()
End Class
