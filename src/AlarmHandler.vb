Imports System.Threading
''' <summary>
''' Tracks per-zone high and low alarm state and drives each zone's group box colour, labels and
''' beep, plus the one alarm picture shared by every zone.
''' </summary>
Public Class AlarmHandler
    Private ReadOnly _alarmGraphic As PictureBox
    Private ReadOnly _lockObject As New Object()

    ' Configuration fields
    Private ReadOnly _setupInfo As SetupInfo
    Private ReadOnly _softAlarms As SoftAlarms
    Private ReadOnly _maxZones As Integer = 8

    ' Alarm state tracking
    Private ReadOnly _zoneStates As New Dictionary(Of Integer, ZoneState)

    Private Class ZoneState
        Public Property ZoneName As String
        Public Property ProcessValue As Double
        Public Property HighAlarm As Double
        Public Property LowAlarm As Double
        Public Property IsAudibleEnabled As Boolean
        Public Property IsSilenced As Boolean
        Public Property AlarmGroup As GroupBox
        Public Property HighAlarmLabel As Label
        Public Property LowAlarmLabel As Label
        Public Property IsHighAlarmEnabled As Boolean
        Public Property IsLowAlarmEnabled As Boolean
        Public Property HighAlarmClearFlag As Boolean
        Public Property LowAlarmClearFlag As Boolean
        Public Property LogHighAlarmFlag As Boolean
        Public Property LogLowAlarmFlag As Boolean
    End Class

    Public Sub New(
    setupInfo As SetupInfo,
        softAlarms As SoftAlarms,
        alarmGraphic As PictureBox)
        _setupInfo = setupInfo
        _softAlarms = softAlarms
        _alarmGraphic = alarmGraphic
    End Sub

    ''' <summary>
    ''' Monitor.TryEnter does not wait: a call made while another thread holds the lock returns at
    ''' once. The Finally releases the lock only on the path that took it.
    ''' </summary>
    Public Sub ProcessAlarms()
        ' Thread-safe alarm processing
        If Monitor.TryEnter(_lockObject) Then
            Try
            Finally
                Monitor.Exit(_lockObject)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' A zone index never added to _zoneStates throws KeyNotFoundException. The high and low checks
    ''' run independently, high first.
    ''' </summary>
    Private Sub ProcessZoneAlarms(zoneIndex As Integer)
        Dim zone = _zoneStates(zoneIndex)

        ' High alarm check
        If zone.IsHighAlarmEnabled Then
            CheckHighAlarm(zone)
        End If

        ' Low alarm check
        If zone.IsLowAlarmEnabled Then
            CheckLowAlarm(zone)
        End If
    End Sub

    ''' <summary>
    ''' The comparison is strict: with HighAlarm 100, a value of 100.5 alarms but 100 does not.
    ''' Clearing runs only while HighAlarmClearFlag is True; HandleAlarmCondition sets it True and
    ''' ClearAlarmCondition sets it False, so a clear runs once after each alarm.
    ''' </summary>
    Private Sub CheckHighAlarm(zone As ZoneState)
        If zone.ProcessValue > zone.HighAlarm Then
            HandleAlarmCondition(zone, True)
        ElseIf zone.HighAlarmClearFlag Then
            ClearAlarmCondition(zone, True)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the high check with a strict less-than against LowAlarm.
    ''' </summary>
    Private Sub CheckLowAlarm(zone As ZoneState)
        If zone.ProcessValue < zone.LowAlarm Then
            HandleAlarmCondition(zone, False)
        ElseIf zone.LowAlarmClearFlag Then
            ClearAlarmCondition(zone, False)
        End If
    End Sub

    ''' <summary>
    ''' Runs on every pass while the value stays past its limit, so the beep repeats each time and
    ''' Console.Beep blocks until the tone ends. It sets control properties directly, so the caller
    ''' must be on the thread that owns those controls.
    ''' </summary>
    Private Sub HandleAlarmCondition(zone As ZoneState, isHighAlarm As Boolean)
        ' Set alarm flags
        If isHighAlarm Then
            zone.HighAlarmClearFlag = True
            zone.LogHighAlarmFlag = True
        Else
            zone.LowAlarmClearFlag = True
            zone.LogLowAlarmFlag = True
        End If

        ' Audible alarm if enabled and not silenced
        If zone.IsAudibleEnabled AndAlso Not zone.IsSilenced Then
            Console.Beep()
        End If

        ' Visual alarm indication
        zone.AlarmGroup.BackColor = Color.MistyRose

        ' Show appropriate alarm label
        If isHighAlarm Then
            zone.HighAlarmLabel.Visible = True
        Else
            zone.LowAlarmLabel.Visible = True
        End If

        ' Alarm graphic
        _alarmGraphic.Visible = True

        ' Log alarm
        LogAlarm(zone.ZoneName, isHighAlarm)
    End Sub

    ''' <summary>
    ''' The Boolean argument arrives converted to the string "True" or "False", and CBool turns it
    ''' back.
    ''' </summary>
    Private Sub LogAlarm(zoneName As String, isHighAlarm As String)
        Dim alarmType As String = If(CBool(isHighAlarm), "High", "Low")
        Dim logMessage As String = $"{zoneName} {alarmType} Alarm - {DateTime.Now}"
    End Sub

    ''' <summary>
    ''' Resetting IsSilenced lets the next alarm on this zone beep again.
    ''' </summary>
    Private Sub ClearAlarmCondition(zone As ZoneState, isHighAlarm As Boolean)
        ' Clear alarm flags
        If isHighAlarm Then
            zone.HighAlarmClearFlag = False
            zone.LogHighAlarmFlag = False
            zone.HighAlarmLabel.Visible = False
        Else
            zone.LowAlarmClearFlag = False
            zone.LogLowAlarmFlag = False
            zone.LowAlarmLabel.Visible = False
        End If

        ' Reset visual indicators
        zone.AlarmGroup.BackColor = SystemColors.Control
        _alarmGraphic.Visible = _zoneStates.Values.Any(Function(z) z.LogHighAlarmFlag OrElse z.LogLowAlarmFlag)
        zone.IsSilenced = False

        ' Log alarm clearance
        LogAlarmClear(zone.ZoneName, isHighAlarm)
    End Sub

    Private Sub LogAlarmClear(zoneName As String, isHighAlarm As Boolean)
        Dim alarmType As String = If(isHighAlarm, "High", "Low")
        Dim logMessage As String = $"{zoneName} {alarmType} Alarm Cleared - {DateTime.Now}"
    End Sub
End Class
