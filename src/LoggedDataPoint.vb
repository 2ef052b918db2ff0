''' <summary>
''' Holds one logged sample with its session, time, frequency label and named string parameters,
''' which start as an empty dictionary that callers can add to directly.
''' </summary>
Public Class LoggedDataPoint
    Public Property SessionId As Integer
    Public Property Timestamp As Date
    Public Property FrequencyType As String
    Public Property Parameters As Dictionary(Of String, String)

    Public Sub New()
        Parameters = New Dictionary(Of String, String)
    End Sub
End Class
