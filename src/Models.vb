''' <summary>
''' Plain data holder with no behaviour; every property keeps its type's default (0 or Nothing)
''' until a caller sets it.
''' </summary>
Public Class ParameterDefinition
    Public Property ParameterId As Integer
    Public Property InternalName As String
    Public Property DefaultDisplayName As String
    Public Property Category As String
    Public Property FrequencyType As String
    Public Property DefaultUnits As String
End Class

Public Class SessionParameterConfigItem
    Public Property ParameterId As Integer
    Public Property DisplayName As String
    Public Property Units As String
    ''' <summary>
    ''' The chart and data-log switches are independent, so a parameter can be charted without
    ''' being logged, or logged without being charted.
    ''' </summary>
    Public Property IsEnabledChart As Boolean
    Public Property IsEnabledDataLog As Boolean
End Class

Public Class LoggingSessionInfo
    Public Property SessionId As Integer
    Public Property SessionName As String
    Public Property StartTime As DateTime
    ''' <summary>
    ''' Nullable, so an instance can hold a start time with no end time; check HasValue before
    ''' reading Value.
    ''' </summary>
    Public Property EndTime As DateTime?
    Public Property EquipmentName As String
    Public Property IsTrendSession As Boolean = False
    ''' <summary>
    ''' Initialised to a non-Nothing string, so string calls on a new instance need no null
    ''' check.
    ''' </summary>
    Public Property TrendName As String = ""
End Class
