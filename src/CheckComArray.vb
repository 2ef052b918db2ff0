''' <summary>
''' A linear search: Formatch returns True at the first element equal to Value, and False when
''' nothing matches or the array is empty. Its result also comes back as Object.
''' </summary>
Public Class CheckComArray

    'Cycles though comm array until com is matched.
    Public Shared Function Formatch(ByVal ComArray() As Integer, ByVal Value As Integer)

        Dim x As Integer
        Dim Flag As Boolean = False
        'Cycles though comm array until com is matched.
        For x = 0 To ComArray.Length - 1
            If ComArray(x) = Value Then
                Flag = True
                Exit For
            End If
        Next
        If Flag = True Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
