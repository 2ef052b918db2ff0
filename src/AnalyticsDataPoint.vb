''' <summary>
''' One timestamped parameter reading with both a numeric and a text value.
''' </summary>
Public Structure AnalyticsDataPoint
    Public Timestamp As DateTime
    Public ParameterId As String
    Public NumericValue As Double
    Public TextValue As String
End Structure
