Public Class CheckSpecialChar
    ''' <summary>
    ''' Returns True at the first character of inputString found in invalidChars; Nothing or an
    ''' empty string gives False.
    ''' </summary>
    Public Shared Function Check(ByVal inputString As String) As Boolean
        If inputString IsNot Nothing Then
            Dim invalidChars As String = """*|\:<>?/"
            For Each ch As Char In inputString
                If invalidChars.Contains(ch) Then
                    Return True
                End If
            Next
        End If
        Return False
    End Function

End Class
