''' <summary>
''' Shows the over-temperature limits of one controller. The labels are written by the polling
''' code (WELVIMEXLogic.UpdateLimitStatus1/2 and the status readers); this form only shows them.
''' </summary>
Public Class Limit

    Private Sub Limit_Load(sender As Object, e As EventArgs) Handles Me.Load
        ThemeManager.ApplyTheme(Me)
        TopMost = True
    End Sub

    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Me.Close()
    End Sub
End Class
