Partial Public Class PidSets
    Inherits System.Windows.Forms.Form

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        ' Close raises FormClosing first, and a cancelled FormClosing leaves this window open.
        Me.Close()
    End Sub
End Class
