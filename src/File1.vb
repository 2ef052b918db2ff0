Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Writes a settings object to an XML file with XmlSerializer. SaveXML returns False, instead of
''' throwing, when the folder or file cannot be written.
''' </summary>
Public Class File1
    Public Shared Function SaveXML(ByVal FileName As String, ByVal Settings As Object, ByVal SettingsType As Type) As Boolean
        Try
            Directory.CreateDirectory(Path.GetDirectoryName(FileName))
            Using writer As New StreamWriter(FileName, False)
                Dim serializer As New XmlSerializer(SettingsType)
                serializer.Serialize(writer, Settings)
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads a settings file named relative to the settings folder
    ''' (%ProgramData%\ProcessView\Settings). A missing or unreadable file gives back Current
    ''' unchanged.
    ''' </summary>
    Friend Shared Function ReadXML(ByVal Current As Object, ByVal FileName As String, ByVal SettingsType As Type) As Object
        Dim FullName As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings", FileName)
        Try
            If Not File.Exists(FullName) Then Return Current
            Using reader As New StreamReader(FullName)
                Dim serializer As New XmlSerializer(SettingsType)
                Return serializer.Deserialize(reader)
            End Using
        Catch ex As Exception
            Return Current
        End Try
    End Function
End Class

''' <summary>Reads a controller's SettingsWELVIMEXn.XML.</summary>
Public Class GetSetupInfo
    Public Shared Function ReadFile(ByVal SetupInfoTemp As SetupInfo, ByVal FileName As String) As SetupInfo
        Return CType(File1.ReadXML(SetupInfoTemp, FileName, GetType(SetupInfo)), SetupInfo)
    End Function
End Class

''' <summary>Reads the menu and security settings, SettingsF4TM.XML.</summary>
Public Class GetPasswordMgr
    Public Shared Function Readfile(ByVal Menus As MenuMgr, ByVal FileName As String) As MenuMgr
        Return CType(File1.ReadXML(Menus, FileName, GetType(MenuMgr)), MenuMgr)
    End Function
End Class

''' <summary>The same reader under the name some screens call it by.</summary>
Public Class GetMenuMgr
    Inherits GetPasswordMgr
End Class

''' <summary>
''' Takes a controller out of the list of slots that share one port: the entry holding slot
''' Index + 1 is removed, the later entries move up one place and the end is filled with 0. Element
''' 0 then names the next slot to poll on that port.
''' </summary>
Public Class RemoveArray
    Public Shared Sub Item(ByVal SetupInfoTemp As SetupInfo, ByVal Index As Integer, ByVal ComPortArray() As Integer)
        If ComPortArray Is Nothing Then Exit Sub
        Dim Slot As Integer = Index + 1
        Dim Kept As Integer = 0
        For x = 0 To ComPortArray.Length - 1
            If ComPortArray(x) <> Slot Then
                ComPortArray(Kept) = ComPortArray(x)
                Kept += 1
            End If
        Next
        For x = Kept To ComPortArray.Length - 1
            ComPortArray(x) = 0
        Next
    End Sub
End Class
