Imports System.IO

''' <summary>
''' Keeps the D4T monitor settings (names, units, enable flags and addresses held in the menu
''' settings) in SettingsF4TM.XML, the file startup reads them back from.
''' </summary>
Public Class SaveD4T

    Public Shared Sub Memory(ByVal Menus As MenuMgr)
        Dim SettingsPath As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        File1.SaveXML(Path.Combine(SettingsPath, "SettingsF4TM.XML"), Menus, GetType(MenuMgr))
    End Sub

End Class
