''' <summary>
''' Carries a finished operation timer's record to event handlers: the identifying part, job, serial
''' and operation numbers, a status string, the target duration beside the run time and total
''' elapsed time, and start and end times. The constructor copies each argument into the matching
''' property unchanged; nothing is validated, and run and elapsed times are not derived from
''' StartTime and EndTime, so the caller must pass consistent values. All properties stay writable.
''' </summary>
Public Class TimerCompletedEventArgs
    Inherits EventArgs

    Public Property PartNumber() As String

    Public Property JobNumber() As String

    Public Property SerialNumber() As String
    Public Property OpID() As String

    Public Property TimerStatus() As String

    Public Property TargetDuration() As TimeSpan

    Public Property ActualRunTime() As TimeSpan

    Public Property TotalElapsedTime() As TimeSpan

    Public Property StartTime() As Date

    Public Property EndTime() As Date

    Public Sub New(ByVal partNumber As String, ByVal jobNumber As String, ByVal serialNumber As String, ByVal opID As String, ByVal timerStatus As String, ByVal targetDuration As TimeSpan, ByVal actualRunTime As TimeSpan, ByVal totalElapsedTime As TimeSpan, ByVal startTime As Date, ByVal endTime As Date)
        Me.PartNumber = partNumber
        Me.JobNumber = jobNumber
        Me.SerialNumber = serialNumber
        Me.OpID = opID
        Me.TimerStatus = timerStatus
        Me.TargetDuration = targetDuration
        Me.ActualRunTime = actualRunTime
        Me.TotalElapsedTime = totalElapsedTime
        Me.StartTime = startTime
        Me.EndTime = endTime
    End Sub

End Class
