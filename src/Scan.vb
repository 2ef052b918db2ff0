Imports System.IO.Ports
Imports System.Net.Sockets
Imports AxMBAXPLib
''' <summary>
''' Arrays does no work: calling it with any arguments, including Nothing, reads and changes
''' nothing.
''' </summary>
Public Class Scan
    ' ReSharper disable once UnusedParameter.Global
    Public Shared Sub Arrays(SetupInfoTemp As SetupInfo, ControlMain As Main1, ComPort As AxMBAXPLib.AxMbaxp, ScanInput As ScanInput)
    End Sub


End Class
