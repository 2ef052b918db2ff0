Imports System.IO
Imports System.Xml

''' <summary>
''' This file will convert the header of the SettingsWELVIMEX file into a boolean sent instead of strings
''' so that the XML has true or false instead of Used or Not Used
''' </summary>
Public Class SettingsMigration
    ''' <summary>
    ''' These URIs are written into the xmlns declarations and the xsi type attribute of each
    ''' converted VarButton element.
    ''' </summary>
    Private Const XsdNamespace As String = "http://www.w3.org/2001/XMLSchema"
    Private Const XsiNamespace As String = "http://www.w3.org/2001/XMLSchema-instance"
    ''' <summary>
    ''' The folder path is resolved once, when the class is first used, under the machine-wide
    ''' application data folder.
    ''' </summary>
    Private Shared ReadOnly SettingsFolder As String =
        Path.Combine(
            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
            "ProcessView", "Settings")
    ''' <summary>
    ''' WELVIMEX migration runs before data-log validation; an exception on one file is swallowed so the
    ''' remaining files are still processed.
    ''' </summary>
    Public Shared Sub MigrateAllSettingsFiles()
        If Not Directory.Exists(SettingsFolder) Then Exit Sub

        ' Migrate SettingsWELVIMEX*.XML files, but skip SettingsF4TM*.XML since reading those causes too many errors
        Dim welvimexFiles = Directory.GetFiles(SettingsFolder, "SettingsWELVIMEX*.XML")
        For Each settingsFile In welvimexFiles
            ' The SettingsWELVIMEX* pattern also matches SettingsF4TM files, so this case-insensitive
            ' prefix check is what excludes them.
            If Not Path.GetFileName(settingsFile).StartsWith("SettingsF4TM", StringComparison.OrdinalIgnoreCase) Then
                ' Found the file we are needing to migrate, so migrate it
                Try
                    MigrateSettingsWELVIMEXFile(settingsFile)
                Catch ex As Exception

                End Try
            End If

        Next

        ' Validate DataLogSettings*.XML files, backup if corrupt
        Dim dataLogFiles = Directory.GetFiles(SettingsFolder, "DataLogSettings*.XML")
        For Each logFile In dataLogFiles
            Try
                ' Data-log files that parse are left unchanged; corrupt ones are backed up and
                ' deleted.
                ValidateOrBackupFile(logFile)
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Returns True only when at least one VarButton was rewritten and saved. A missing file, a
    ''' wrong root or a file already converted returns False, while malformed XML makes Load throw
    ''' to the caller.
    ''' </summary>
    Public Shared Function MigrateSettingsWELVIMEXFile(ByVal filePath As String) As Boolean
        If Not File.Exists(filePath) Then
            Return False
        End If

        ' 1. Open the WELVIMEX file with XmlDocument
        Dim doc As New XmlDocument()
        doc.Load(filePath)

        ' 2. Check outer element <SetupInfo>
        Dim root As XmlElement = doc.DocumentElement
        ' The root name check is case-sensitive.
        If root Is Nothing OrElse root.Name <> "SetupInfo" Then
            Return False
        End If

        ' 3. Check if first element <VarButton5> has p3.type="q2:string"
        If Not IsOldFormatSettingsWELVIMEX(root) Then
            Return False
        End If

        ' 4. Backup the file
        CreateBackup(filePath)

        ' 5. Convert the elements VarButton5 through VarButton12
        Dim anyChange As Boolean = False
        ' The range 5 To 12 is inclusive, so eight elements are converted and each gets its own
        ' prefix, q5 through q12.
        For i As Integer = 5 To 12
            If ConvertVarButtonToBool(doc, root, "VarButton" + i.ToString(), i) Then
                anyChange = True
            End If
        Next
        If anyChange Then
            doc.Save(filePath)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Only VarButton5 is inspected, and its type decides the format for all eight elements; a file
    ''' without VarButton5 counts as not old format.
    ''' </summary>
    Private Shared Function IsOldFormatSettingsWELVIMEX(ByVal root As XmlElement) As Boolean
        Dim varButton5 As XmlElement = TryCast(root.SelectSingleNode("VarButton5"), XmlElement)
        If varButton5 Is Nothing Then
            Return False
        End If

        Dim typeAttr As String = varButton5.GetAttribute("type", XsiNamespace)
        ' Any prefix is accepted, so "q2:string" and "q9:String" both match.
        Return typeAttr.IndexOf(":string", StringComparison.OrdinalIgnoreCase) >= 0
    End Function

    Private Shared Function ConvertVarButtonToBool(ByVal doc As XmlDocument, ByVal root As XmlElement, ByVal nodeName As String, ByVal index As Integer) As Boolean
        ' An unqualified name in SelectSingleNode matches direct children of root only.
        Dim elem As XmlElement = TryCast(root.SelectSingleNode(nodeName), XmlElement)
        If elem Is Nothing Then
            Return False
        End If

        ' text value: Both <VarButton5>Used</VarButton5>, and <VarButton5>Used </VarButton5> are seen in test files
        Dim textValue As String = elem.InnerText.Trim()
        ' For example, "Used " trims to "Used" and becomes true, while "Not Used" or any other
        ' text becomes false.
        Dim newText As String = If(textValue.Equals("Used", StringComparison.OrdinalIgnoreCase), "true", "false")

        ' set attributes
        elem.RemoveAllAttributes()

        ' For example, index 7 gives the prefix q7 and the type value "q7:boolean".
        Dim xmlnsPrefix As String = "q" + index.ToString()
        Dim xmlnsAttr As XmlAttribute = doc.CreateAttribute("xmlns:" + xmlnsPrefix)
        xmlnsAttr.Value = XsdNamespace
        elem.Attributes.Append(xmlnsAttr)

        ' The attribute is bound to the XSI namespace with prefix p3, and the explicit xmlns:p3
        ' declaration below is written alongside it.
        Dim typeAttr As XmlAttribute = doc.CreateAttribute("p3:type", XsiNamespace)
        typeAttr.Value = xmlnsPrefix + ":boolean"
        elem.Attributes.Append(typeAttr)

        Dim xmlnsP3Attr As XmlAttribute = doc.CreateAttribute("xmlns:p3")
        xmlnsP3Attr.Value = XsiNamespace
        elem.Attributes.Append(xmlnsP3Attr)

        elem.InnerText = newText
        ' True is returned whenever the element exists, even if its text was already true or
        ' false.
        Return True
    End Function

    ''' <summary>
    ''' Only an XmlException triggers the backup and delete; IO errors propagate to the catch in
    ''' MigrateAllSettingsFiles.
    ''' </summary>
    Private Shared Sub ValidateOrBackupFile(ByVal filePath As String)
        If Not File.Exists(filePath) Then
            Return
        End If

        Try
            ' 1. Open DataLogSettings.XML with XmlDocument
            Dim doc As New XmlDocument()
            doc.Load(filePath)
        Catch ex As XmlException
            ' 2. Catch any exception in reading.
            ' 3. Backup, delete original file.
            CreateBackup(filePath)
            ' The delete runs only after the copy succeeds, so the original content always
            ' survives in the .bak file.
            File.Delete(filePath)
        End Try
    End Sub

    Private Shared Sub CreateBackup(ByVal filePath As String)
        ' The suffix is appended to the full name, so DataLogSettings1.XML becomes
        ' DataLogSettings1.XML.bak; the overwrite flag replaces any older backup.
        Dim backupPath As String = filePath + ".bak"
        File.Copy(filePath, backupPath, True)
    End Sub
End Class
