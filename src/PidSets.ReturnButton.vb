Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' The box that had focus was validated when the click took focus, as on Windows, where
        ' closing validates only the focused control; Mono's Close would validate every box.
        Me.Dispose()
    End Sub
End Class
