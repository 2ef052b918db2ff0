Public Class DataLogSessionItem
    Public Property Id As Integer
    Public Property DisplayName As String
    Public Property ChartFrequencySeconds As Integer
    Public Property DataLogFrequencySeconds As Integer
    Public Property IsTrendSession As Boolean
    Public Property TrendName As String

    ''' <summary>
    ''' Returns DisplayName, so any control or string conversion that calls ToString shows the
    ''' session's display name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return DisplayName
    End Function
End Class
