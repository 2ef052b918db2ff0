Partial Public Class SetupMonitorGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once, before the form is first shown; it does nothing, so the controls keep the state
    ''' they had when created.
    ''' </summary>
    Private Sub SetupMonitorGraph_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
