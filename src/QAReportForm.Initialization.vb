Imports System.IO

Partial Public Class QAReportForm
    Inherits Form

    ''' <summary>
    ''' Appends one timestamped line, such as "[QAReport 14:03:07.215] msg", to the debug log file.
    ''' </summary>
    Private Shared Sub DebugLog(ByVal msg As String)
        Dim logLine As String = "[QAReport " & DateTime.Now.ToString("HH:mm:ss.fff") & "] " & msg
        ' Any write failure, such as a locked file or bad path, is swallowed so that logging never
        ' interrupts the report.
        Try
            File.AppendAllText(DebugLogPath, logLine & Environment.NewLine)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Stores the caller's context, builds the name mapper, and then loads the report data, in that
    ''' order.
    ''' </summary>
    Public Sub Initialize(ByVal mainForm As Main1, ByVal setup As SetupInfo, ByVal reportSettings As ReportMgr, ByVal logSettings As DataLogSettings, ByVal databasePath As String)
        ' Set references to options and parameters
        Me.ControlMain = mainForm
        Me.SetupInfoTemp = setup
        ' A Nothing reportSettings is replaced by a default ReportMgr, so ReportSettingsTemp is
        ' never Nothing after this call; setup and logSettings are stored as given, even if
        ' Nothing.
        Me.ReportSettingsTemp = If(reportSettings, New ReportMgr())
        Me.DataLogSettingsTemp = logSettings
        _databasePath = databasePath
        ' If the mapper constructor throws, _nameMapper keeps its previous value (Nothing on a
        ' first call), and GetDisplayNameForParam falls back to the raw database names.
        Try
            _nameMapper = New SeriesNameMapper(setup)
        Catch
        End Try

        ' Runs last, so every field above is assigned before the report data is loaded.
        LoadReportData()
    End Sub

    ''' <summary>
    ''' Turns a database parameter name into its display name, or returns the name unchanged.
    ''' </summary>
    Private Function GetDisplayNameForParam(ByVal dbName As String) As String
        If _nameMapper IsNot Nothing Then
            Dim displayName As String = _nameMapper.GetDisplayName(dbName)
            ' An empty result, or one equal to the input, counts as no mapping: if the mapper
            ' gives "Zone Temp" for "T1" the result is "Zone Temp", but if it gives "" or "T1" the
            ' result is "T1".
            If Not String.IsNullOrEmpty(displayName) AndAlso displayName <> dbName Then
                Return displayName
            End If
        End If
        ' Also reached when no mapper was built, so the result is Nothing only when dbName is
        ' Nothing.
        Return dbName
    End Function

End Class
