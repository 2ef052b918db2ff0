Public Class SessionParameterConfigChangedEventArgs
    Inherits EventArgs

    Public ReadOnly Property SessionId As Integer

    Public Sub New(sessionId As Integer)
        ' Sets the auto-property's backing field directly, because a ReadOnly property has no
        ' setter to call.
        _SessionId = sessionId
    End Sub

End Class
