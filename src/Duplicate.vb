''' <summary>
''' Finds a controller that already talks over the same serial port or IP address, so a new
''' controller joins that channel (its ComPortNumber) instead of opening a second one. Both checks
''' return 0 when no existing controller matches. Used by AddComm, Setup, F4Setup, PM_Setup and
''' MCT4Setup when a controller is added.
''' </summary>
Public Class Duplicate

    ''' <summary>The ComPortNumber of an existing serial controller on COM Port, or 0.</summary>
    Public Shared Function PortCheck(ByVal Port As Integer) As Integer
        Return Find(Function(Info) CBool(Info.ComType) AndAlso CStr(Info.ComPort) = Port.ToString)
    End Function

    ''' <summary>The ComPortNumber of an existing network controller whose IP address ends in LastOctet, or 0.</summary>
    Public Shared Function IPCheck(ByVal LastOctet As Integer) As Integer
        Return Find(Function(Info) Not CBool(Info.ComType) AndAlso CStr(Info.IPAddress).Split("."c).Last().Trim() = LastOctet.ToString)
    End Function

    Private Shared Function Find(ByVal Matches As Func(Of SetupInfo, Boolean)) As Integer
        For n = 1 To 50
            Dim Exists = GetType(MainStartup).GetField("ControllerExists" & n)
            Dim Info = TryCast(GetType(MainStartup).GetField("SetupInfo" & n)?.GetValue(Nothing), SetupInfo)
            If Exists Is Nothing OrElse Info Is Nothing OrElse Not CBool(Exists.GetValue(Nothing)) Then Continue For
            Try
                If Matches(Info) AndAlso Info.ComPortNumber <> 0 Then Return Info.ComPortNumber
            Catch
            End Try
        Next
        Return 0
    End Function

End Class
