Partial Public Class DataLogUserValue
    Inherits Form

    Private Sub DataLogUserValue_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        ' The text is stored before DialogResult is set. On a modal form, setting DialogResult
        ' closes it, so the caller reads UserValueText after ShowDialog returns OK.
        UserValueText = UserTextTxBx.Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
