Public Class ServerSettings

    Private Sub ServerSettings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Show returns at once without waiting, so this window stays open beside Emailaddr;
        ' repeated clicks reuse the same default instance.
        Emailaddr.Show()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
