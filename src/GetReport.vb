Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Reads a ReportMgr file written by File1.SaveXML. The name is taken relative to the
''' ProcessView\Settings folder; when the file is missing or unreadable the object passed in is
''' returned unchanged.
''' </summary>
Public Class GetReport
    Public Shared Function Readfile(reportSettings As ReportMgr, fileName As String) As ReportMgr
        Dim filePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", fileName)
        If Not File.Exists(filePath) Then Return reportSettings
        Try
            Using reader As New StreamReader(filePath)
                Return DirectCast(New XmlSerializer(GetType(ReportMgr)).Deserialize(reader), ReportMgr)
            End Using
        Catch ex As Exception
            Return reportSettings
        End Try
    End Function
End Class
