Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal

''' <summary>
''' Protects a data log file from deletion by denying Delete to everyone on the file's access list.
''' Callers wrap the call in their own Try, since the access list is not available on every file
''' system.
''' </summary>
Public Class Permission
    Public Shared Sub PreventDelete(filePath As String)
        Dim fileSecurity As FileSecurity = File.GetAccessControl(filePath)
        fileSecurity.AddAccessRule(New FileSystemAccessRule(New SecurityIdentifier(WellKnownSidType.WorldSid, Nothing), FileSystemRights.Delete, AccessControlType.Deny))
        File.SetAccessControl(filePath, fileSecurity)
    End Sub
End Class
