''' <summary>
''' Reads a controller's report settings, ReportSettings{N}.XML, from the settings folder; a missing
''' or unreadable file gives back the object passed in.
''' </summary>
Public Class GetReport
    Public Shared Function Readfile(reportSettings As ReportMgr, fileName As String) As ReportMgr
        Return CType(File1.ReadXML(reportSettings, fileName, GetType(ReportMgr)), ReportMgr)
    End Function
End Class
