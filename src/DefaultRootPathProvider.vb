Imports System.Net.Mail
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Security.Cryptography
Imports MQTTnet.Client
Imports MQTTnet
Imports ChartDirector
Imports Nancy
Imports Nancy.Hosting.Self

''' <summary>
''' The class declares no members, so it has only what every class inherits from Object.
''' </summary>
Public Class DefaultRootPathProvider

End Class
