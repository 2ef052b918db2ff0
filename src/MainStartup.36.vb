Partial Public Class MainStartup
    ''' <summary>
    ''' The per-control communication error log paths (ComFilePaths), under the name the ResultError
    ''' handlers pass to MbaxpErrorHandler.
    ''' </summary>
    Private ReadOnly Property ComFilePath As Dictionary(Of String, String)
        Get
            Return ComFilePaths
        End Get
    End Property
End Class
