''' <summary>
''' Holds what a handler receives when an operation timer starts: the identifying numbers, the
''' target duration and the start time, each copied unchanged from the matching constructor
''' argument. Nothing is checked or computed, and every property stays writable.
''' </summary>
Public Class TimerStartedEventArgs
    Inherits EventArgs

    Public Property PartNumber As String

    Public Property JobNumber As String

    Public Property SerialNumber As String

    Public Property OpID() As String
    Public Property TargetDuration As TimeSpan

    Public Property StartTime As Date

    Public Sub New(ByVal partNumber As String, ByVal jobNumber As String, ByVal serialNumber As String, ByVal oPID As String, ByVal targetDuration As TimeSpan, ByVal startTime As Date)
        Me.PartNumber = partNumber
        Me.JobNumber = jobNumber
        Me.SerialNumber = serialNumber
        Me.OpID = oPID
        Me.TargetDuration = targetDuration
        Me.StartTime = startTime
    End Sub

End Class
