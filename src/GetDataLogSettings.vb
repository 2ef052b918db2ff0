''' <summary>
''' Reads a controller's DataLogSettings{N}.XML from the settings folder; a missing or unreadable
''' file gives back the object passed in.
''' </summary>
Public Class GetDataLogSettings
    Public Shared Function Readfile(settings As DataLogSettings, fileName As String) As DataLogSettings
        Return CType(File1.ReadXML(settings, fileName, GetType(DataLogSettings)), DataLogSettings)
    End Function
End Class
