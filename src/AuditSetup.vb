''' <summary>
''' Dialog that copies its two checkbox states into the shared MainStartup.Menus object and writes
''' that whole object out when Return is clicked.
''' </summary>
Public Class AuditSetup
    Private Sub ReturnBtn_Click(sender As Object, e As EventArgs) Handles ReturnBtn.Click
        Dim svphname As String
        Dim svpath As String
        Dim str1 As String
        svphname = "SettingsF4TM.XML"                                                          '//store path and file name here
        ' The settings file sits under the machine-wide application data folder, so all users
        ' share one ProcessView\Settings\SettingsF4TM.XML.
        str1 = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        str1 = System.IO.Path.Combine(str1, "ProcessView\Settings")                            '//local path
        svpath = System.IO.Path.Combine(str1, svphname)                                        '//combine with file name
        ' Copying the checkbox states first makes both the saved file and the in-memory Menus
        ' carry the dialog's choices.
        MainStartup.Menus.AuditEnableCkBx = AuditEnableCkBx.Checked
        MainStartup.Menus.AuditCommentCkBx = AuditCommentCkBx.Checked

        Dim PlainFTPPW = MainStartup.Menus.FTPPW
        Dim PlainAuditPW = MainStartup.Menus.AuditPassword
        Try
            ' Both password fields are converted only for the write and converted back right after
            ' it, so other code keeps seeing Menus in its usual form.
            MainStartup.Menus.FTPPW = Encrypt.PlainText(MainStartup.Menus.FTPPW)
            MainStartup.Menus.AuditPassword = Encrypt.PlainText(MainStartup.Menus.AuditPassword)
            '//save setting
            If (File1.SaveXML(svpath, MainStartup.Menus, GetType(MenuMgr)) = False) Then
                ' A failed save only shows a message; the dialog still closes.
                MessageBox.Show("Save XML File Error")
            End If
            MainStartup.Menus.FTPPW = Decrypt.EncryptText(MainStartup.Menus.FTPPW)
            MainStartup.Menus.AuditPassword = Decrypt.EncryptText(MainStartup.Menus.AuditPassword)
        Catch ex As Exception
            MainStartup.Menus.FTPPW = PlainFTPPW
            MainStartup.Menus.AuditPassword = PlainAuditPW
            MessageBox.Show("Directory Create Error")
        End Try
        Me.Close()                                                                   'return
    End Sub

    Private Sub AuditCommentCkBx_CheckedChanged(sender As Object, e As EventArgs) Handles AuditCommentCkBx.CheckedChanged
    End Sub

    Private Sub AuditSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The theme is applied before scaling.
        ThemeManager.ApplyTheme(Me, Nothing)
        FormScaler.ScaleForm(Me)
    End Sub
End Class
