Public Class InitForms

    ''' <summary>
    ''' The body is empty: calling it has no effect, and ControlMainName is never read.
    ''' </summary>
    Public Shared Sub Now(ByVal ControlMainName As String)


    End Sub

End Class
