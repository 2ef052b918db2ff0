Imports System.Net.Mail
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports MQTTnet.Client
Imports MQTTnet
Imports ChartDirector
Imports Nancy
Imports Nancy.Hosting.Self

''' <summary>
''' The web server's root: the program's own folder, where the views and the Debug folder are.
''' </summary>
Public Class DefaultRootPathProvider
    Implements IRootPathProvider

    Public Function GetRootPath() As String Implements IRootPathProvider.GetRootPath
        Return System.IO.Path.GetDirectoryName(GetType(DefaultRootPathProvider).Assembly.Location)
    End Function

    ' Nancy's interfaces hide Object's members, so they are implemented with Object's behaviour.
    Public Overrides Function Equals(obj As Object) As Boolean Implements IHideObjectMembers.Equals
        Return MyBase.Equals(obj)
    End Function

    Public Overrides Function GetHashCode() As Integer Implements IHideObjectMembers.GetHashCode
        Return MyBase.GetHashCode()
    End Function

    Public Overrides Function ToString() As String Implements IHideObjectMembers.ToString
        Return MyBase.ToString()
    End Function

    Public Shadows Function [GetType]() As Type Implements IHideObjectMembers.GetType
        Return MyBase.GetType()
    End Function
End Class
