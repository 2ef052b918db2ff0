''' <summary>
''' Empties the reason box each time the form loads and scales the form to the screen; Return closes
''' it, since the designer hides the control box.
''' </summary>
Public Class AuditComment

    Private Sub AuditComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CommentTxBx.Clear()
        FormScaler.ScaleForm(Me)
    End Sub

    Private Sub ReturnBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub

End Class
