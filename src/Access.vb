Public Class Access
    ''' <summary>
    ''' Shared, so callers invoke it on Access without creating an instance.
    ''' </summary>
    Public Shared Sub SaveValues(ByVal SetupInfoTemp As SetupInfo)
    End Sub
End Class
