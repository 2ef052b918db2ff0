''' <summary>
''' Pairs a parameter's display name with its units text.
''' </summary>
Public Class ParameterConfigInfo
    Public Property DisplayName As String
    Public Property Units As String
End Class
