' Stand-in for ADOX (Microsoft ADO Extensions, a COM library): the Catalog class the Access export
' creates to make a new .accdb. The Access database engine (ACE OLE DB provider) is not available
' here, so Create refuses with the COMException the calling code already handles: an existing file
' is reported as such, any other target as a provider that is not registered.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace ADOX
    Public Class Catalog
        Public Function Create(ByVal ConnectString As String) As Object
            Dim dataSource As String = ""
            For Each part As String In ConnectString.Split(";"c)
                Dim pair() As String = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso pair(0).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then dataSource = pair(1).Trim()
            Next
            If dataSource <> "" AndAlso File.Exists(dataSource) Then
                Throw New COMException("Database already exists.")
            End If
            Throw New COMException("Provider cannot be found. It may not be properly installed.")
        End Function
    End Class
End Namespace
