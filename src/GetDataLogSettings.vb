Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Reads a DataLogSettings file written by File1.SaveXML. The name is taken relative to the
''' ProcessView\Settings folder; when the file is missing or unreadable the object passed in is
''' returned unchanged.
''' </summary>
Public Class GetDataLogSettings
    Public Shared Function Readfile(settings As DataLogSettings, fileName As String) As DataLogSettings
        Dim filePath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", fileName)
        If Not File.Exists(filePath) Then Return settings
        Try
            Using reader As New StreamReader(filePath)
                Return DirectCast(New XmlSerializer(GetType(DataLogSettings)).Deserialize(reader), DataLogSettings)
            End Using
        Catch ex As Exception
            Return settings
        End Try
    End Function
End Class
