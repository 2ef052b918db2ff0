''' <summary>
''' Asks for the password of the Access database that the Database form creates; OK keeps it in
''' MainStartup.AccessPW, which the export later clears from the file.
''' </summary>
Public Class AccessLogin
    Private Sub OKBtn_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        MainStartup.AccessPW = PasswordTxBx.Text
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub CancelBtn_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub
End Class
