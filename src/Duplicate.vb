''' <summary>
''' Finds a controller already configured on the same line as a new one, so the new controller
''' joins that line's polling channel (its ComPortNumber) instead of opening a second one. 0 means
''' no configured controller shares the line.
''' </summary>
Public Class Duplicate
    ''' <summary>A serial controller on COM port Port.</summary>
    Public Shared Function PortCheck(ByVal Port As Integer) As Integer
        For Each Info In Configured()
            If Info.ComType AndAlso Val(Info.ComPort) = Port Then Return Info.ComPortNumber
        Next
        Return 0
    End Function

    ''' <summary>A network controller whose IP address ends in LastOctet.</summary>
    Public Shared Function IPCheck(ByVal LastOctet As Integer) As Integer
        For Each Info In Configured()
            Dim Parts = CStr(Info.IPAddress).Split("."c)
            If Not Info.ComType AndAlso Parts.Length = 4 AndAlso Val(Parts(3)) = LastOctet Then Return Info.ComPortNumber
        Next
        Return 0
    End Function

    Private Shared Iterator Function Configured() As IEnumerable(Of SetupInfo)
        For n = 1 To 50
            Dim Info = CType(GetType(MainStartup).GetField("SetupInfo" & n).GetValue(Nothing), SetupInfo)
            If Info IsNot Nothing AndAlso Info.SaveFlag IsNot Nothing AndAlso Info.IPAddress IsNot Nothing Then Yield Info
        Next
    End Function
End Class
