''' <summary>
''' Lightweight object for transporting session information to the Analytics screen.
''' Contains only the essential information needed to load analytics data.
''' </summary>
Public Class SessionInfoForAnalytics
    ''' <summary>
    ''' SessionId defaults to 0, and StartTime and EndTime default to DateTime.MinValue when not
    ''' set; nothing in this class checks that EndTime falls after StartTime.
    ''' </summary>
    Public Property SessionId As Long
    Public Property SessionName As String = ""
    Public Property TrendName As String = ""
    Public Property IsTrendSession As Boolean
    Public Property StartTime As DateTime
    Public Property EndTime As DateTime
    ' Variable parameter IDs for step number and step type tracking
    Public Property StepNumberParameterId As String = ""
    Public Property StepTypeParameterId As String = ""
End Class
