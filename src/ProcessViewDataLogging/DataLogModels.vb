Imports System.ComponentModel
Imports Profile.Utility.ProcessViewDataLogging

Namespace ProcessViewDataLogging
''' <summary>
''' Represents a single data logging point for a time series
''' </summary>
Public Class DataLogPoint
    Public Property Id As Integer
    Public Property Timestamp As DateTime
    Public Property SeriesName As String
    Public Property Value As Double
    Public Property Setpoint As Double?
    Public Property SessionId As String

    ''' <summary>
    ''' ErrorValue is the process value minus the setpoint, so it is positive when the value is
    ''' above setpoint. For example, Value 52.5 with Setpoint 50 gives 2.5, and Value 48 gives -2.
    ''' It is Nothing whenever no setpoint is stored.
    ''' </summary>
    Public ReadOnly Property ErrorValue As Double?
        Get
            If Setpoint.HasValue Then
                Return Value - Setpoint.Value
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' All properties keep their defaults here. Strings are Nothing, Setpoint is Nothing, and Id is
    ''' 0.
    ''' </summary>
    Public Sub New()
        ' Parameterless constructor
    End Sub

    ''' <summary>
    ''' This overload records a point with no setpoint, so ErrorValue stays Nothing. Neither
    ''' constructor sets Id, and an omitted sessionId becomes an empty string rather than Nothing.
    ''' </summary>
    Public Sub New(timestamp As DateTime, seriesName As String, value As Double, Optional sessionId As String = "")
        Me.Timestamp = timestamp
        Me.SeriesName = seriesName
        Me.Value = value
        Me.SessionId = sessionId
        Me.Setpoint = Nothing
    End Sub

    ''' <summary>
    ''' This overload stores the setpoint, so ErrorValue becomes available for this point.
    ''' </summary>
    Public Sub New(timestamp As DateTime, seriesName As String, value As Double, setpoint As Double, Optional sessionId As String = "")
        Me.Timestamp = timestamp
        Me.SeriesName = seriesName
        Me.Value = value
        Me.Setpoint = setpoint
        Me.SessionId = sessionId
    End Sub
End Class

''' <summary>
''' Represents statistics for a data series
''' </summary>
Public Class SeriesStatistics
    Public Property SeriesName As String
    Public Property Units As String
    Public Property RecordCount As Integer
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime

    Public Property PVMin As Double
    Public Property PVMax As Double
    Public Property PVAvg As Double
    Public Property PVStdDev As Double

    ''' <summary>
    ''' SPAvg and the Error fields are nullable, so series that were logged without setpoints can
    ''' leave them empty.
    ''' </summary>
    Public Property SPAvg As Double?

    Public Property ErrorMin As Double?
    Public Property ErrorMax As Double?
    Public Property ErrorAvg As Double?
    Public Property ErrorStdDev As Double?

    ''' <summary>
    ''' Only ErrorMin is tested, so the other Error fields are not consulted when deciding whether
    ''' error statistics exist.
    ''' </summary>
    Public ReadOnly Property HasErrorStatistics As Boolean
        Get
            Return ErrorMin.HasValue
        End Get
    End Property
End Class

''' <summary>
''' Represents metadata for a data series
''' </summary>
Public Class SeriesMetadata
    Public Property SeriesId As Integer
    Public Property SeriesName As String
    Public Property DisplayName As String
    Public Property Units As String
    Public Property Description As String
    Public Property DataType As String
    Public Property MinRange As Double?
    Public Property MaxRange As Double?
    Public Property Color As Integer?
    Public Property IsActive As Boolean
End Class

End Namespace
