''' <summary>
''' One part's soak timer. The soak form advances it once a tick: UpdateTimer counts time in
''' range toward the soak (or toward paused time while the operator has paused it), TrackPauseTime
''' counts time out of range. TimerCompleted is raised once, with the timer as sender, when the
''' remaining time reaches zero.
''' </summary>
Public Class PartTimer

    Private _runSeconds As Double = 0
    Private _pausedSeconds As Double = 0

    Public Event TimerCompleted As EventHandler

    Public Sub New(partNumber As String, opID As String, totalMinutes As Double, jobNumber As String, serialNumber As String)
        Me.PartNumber = partNumber
        Me.OpID = opID
        Me.JobNumber = jobNumber
        Me.SerialNumber = serialNumber
        TotalSeconds = totalMinutes * 60
        RemainingSeconds = TotalSeconds
        StartTime = DateTime.Now
    End Sub

    Public Property PartNumber As String
    Public Property JobNumber As String
    Public Property SerialNumber As String
    Public Property OpID As String
    Public ReadOnly Property TotalSeconds As Double
    Public ReadOnly Property RemainingSeconds As Double
    Public ReadOnly Property IsPaused As Boolean
    Public ReadOnly Property StartTime As Date

    ''' <summary>
    ''' The serial number under the name the details view uses.
    ''' </summary>
    Public ReadOnly Property SerNumber As String
        Get
            Return SerialNumber
        End Get
    End Property

    ''' <summary>
    ''' Now plus the soak still to run, so it moves later while the timer waits or is paused.
    ''' </summary>
    Public ReadOnly Property EstimatedEndTime As Date
        Get
            Return DateTime.Now.AddSeconds(Math.Max(RemainingSeconds, 0))
        End Get
    End Property

    Public Sub PauseTimer()
        _IsPaused = True
    End Sub

    Public Sub ResumeTimer()
        _IsPaused = False
    End Sub

    ''' <summary>
    ''' Adds one tick of in-range time. While paused the tick only counts as paused time.
    ''' </summary>
    Public Sub UpdateTimer(seconds As Double)
        If _IsPaused Then
            _pausedSeconds += seconds
            Return
        End If
        If _RemainingSeconds <= 0 Then Return
        Dim run = Math.Min(seconds, _RemainingSeconds)
        _runSeconds += run
        _RemainingSeconds -= run
        If _RemainingSeconds <= 0 Then
            _RemainingSeconds = 0
            RaiseEvent TimerCompleted(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Adds one tick of out-of-range time, during which the soak does not advance.
    ''' </summary>
    Public Sub TrackPauseTime(seconds As Double)
        _pausedSeconds += seconds
    End Sub

    Public Function GetTotalPausedSeconds() As Double
        Return _pausedSeconds
    End Function

    ''' <summary>
    ''' Time that counted toward the soak.
    ''' </summary>
    Public Function GetActualRunTime() As TimeSpan
        Return TimeSpan.FromSeconds(_runSeconds)
    End Function

    ''' <summary>
    ''' Soak time plus paused and out-of-range time.
    ''' </summary>
    Public Function GetTotalElapsedTime() As TimeSpan
        Return TimeSpan.FromSeconds(_runSeconds + _pausedSeconds)
    End Function

    ''' <summary>
    ''' Remaining time as hh:mm:ss, whole seconds rounded up; e.g. 3725.3 s gives "01:02:06".
    ''' </summary>
    Public Function GetFormattedTimeRemaining() As String
        Dim remaining = TimeSpan.FromSeconds(Math.Ceiling(Math.Max(RemainingSeconds, 0)))
        Return $"{CInt(Math.Floor(remaining.TotalHours)):D2}:{remaining.Minutes:D2}:{remaining.Seconds:D2}"
    End Function

End Class
