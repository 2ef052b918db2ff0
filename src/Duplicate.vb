''' <summary>
''' Finds a controller already set up on the same connection, so a new one can share it: PortCheck
''' by serial port number, IPCheck by the last part of the IP address. Either returns that
''' controller's ComPortNumber, or 0 when no saved controller uses the connection.
''' </summary>
Public Class Duplicate
    Public Shared Function PortCheck(ByVal Port As Integer) As Integer
        Return FindComPortNumber(Function(info) info.ComType = True AndAlso Val(info.ComPort) = Port)
    End Function

    Public Shared Function IPCheck(ByVal LastOctet As Integer) As Integer
        Return FindComPortNumber(Function(info) info.ComType <> True AndAlso info.IPAddress IsNot Nothing AndAlso
                                     Val(CStr(info.IPAddress).Split("."c).Last()) = LastOctet)
    End Function

    ' Reads each saved SettingsWELVIMEXn.XML in turn and returns the ComPortNumber of the first match.
    Private Shared Function FindComPortNumber(Matches As Func(Of SetupInfo, Boolean)) As Integer
        Dim SettingsPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "ProcessView\Settings")
        For n = 1 To 50
            Dim Name As String = "SettingsWELVIMEX" & n & ".XML"
            If IO.File.Exists(IO.Path.Combine(SettingsPath, Name)) Then
                Dim Info As SetupInfo = GetSetupInfo.ReadFile(New SetupInfo, Name)
                If Info IsNot Nothing AndAlso Matches(Info) Then Return Info.ComPortNumber
            End If
        Next
        Return 0
    End Function
End Class
