Public Class WaitFor

    ''' <summary>
    ''' Polls IsBusy(0) with no delay, for at most MainStartup.TimeoutCount passes, so the
    ''' timeout is a loop count rather than a time. Returns False on reaching that count or when
    ''' GetResult(0) is nonzero. An exception leaves IsOK at whatever it held, so one thrown
    ''' before any failure gives True.
    ''' </summary>
    Public Shared Function F4CommOK(ByVal ComPort As AxMBAXPLib.AxMbaxp)
        Dim TimeoutCounter As Integer = 0
        Dim IsOK As Boolean = True
        Dim TestTimeout = ComPort.Timeout
        Try
            Do While ComPort.IsBusy(0) = True And TimeoutCounter < MainStartup.TimeoutCount
                TimeoutCounter = TimeoutCounter + 1
                If TimeoutCounter = MainStartup.TimeoutCount Then
                    IsOK = False
                End If
            Loop
            If ComPort.GetResult(0) <> 0 Then
                IsOK = False
            End If
        Catch
        End Try
        Return IsOK
    End Function
End Class
