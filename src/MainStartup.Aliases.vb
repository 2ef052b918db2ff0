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

    ''' <summary>
    ''' The first monitor address of the settings (Menus.MonitorAddr1, set on the monitor address
    ''' form), under the name ReadAllParameters reads it by for poll block 164.
    ''' </summary>
    Public Shared ReadOnly Property MonitorTempAddr1 As Integer
        Get
            Return Menus.MonitorAddr1
        End Get
    End Property
End Class
