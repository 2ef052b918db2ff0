Imports System.IO

''' <summary>
''' The audit-trail writer. While Menus.AuditEnableCkBx is set, each change is added as a row to
''' AuditTrail.AuditGridView and appended to this month's encrypted audit file in
''' AuditFolderPath, named as AuditTrail_Load names it. The file is decrypted to a temporary CSV,
''' the row is appended by WriteData.CreateAuditfile and the CSV is encrypted back with the audit
''' password, so AuditTrailHistory can view and export it.
''' </summary>
Public Class AddAudit
    Private Const AuditHeader As String = "Time Stamp,User,Catagory,Description,Old Value,New Value,Comments,WELVIMEX Name,Revision"

    Public Shared Sub Controller(ByVal ControlMain As Main1, ByVal OldValue As String, ByVal NewValue As String,
                                 ByVal Description As String, ByVal SetupInfoTemp As SetupInfo,
                                 ByVal DataLogSettingsTemp As DataLogSettings)
        If MainStartup.Menus.AuditEnableCkBx <> True Then Exit Sub

        Dim Comment As String = ""
        ' The reason is asked for only when the audit setup requires a comment.
        If MainStartup.Menus.AuditCommentCkBx = True Then
            AuditComment.ShowDialog()
            Comment = AuditComment.CommentTxBx.Text
        End If

        Dim Items() As String = {DateTimeOffset.Now.ToString(), MainStartup.UserLoginLbl.Text, "Controller", Description,
                                 OldValue, NewValue, Comment, CStr(SetupInfoTemp.WelvimexName), ControlMain.SoftwareRev}
        AuditTrail.AuditGridView.Rows.Add(Items)

        Try
            Dim t2 As Date = DateTime.Now()
            MainStartup.AuditFileName = t2.ToString("M") + " " + t2.ToString("yyyy") + "  Audit Trail_csv.encrypt"
            If Not Directory.Exists(MainStartup.AuditFolderPath) Then
                Directory.CreateDirectory(MainStartup.AuditFolderPath)
            End If
            Dim AuditFile As String = Path.Combine(MainStartup.AuditFolderPath, MainStartup.AuditFileName)
            Dim TempFile As String = Path.Combine(Path.GetTempPath(), MainStartup.AuditFileName.Replace("_csv.encrypt", ".csv"))
            Dim encryptKey() As Byte = Key.CreateKey(MainStartup.Menus.AuditPassword)
            Dim encryptIV() As Byte = IVector.CreateIV(MainStartup.Menus.AuditPassword)

            If File.Exists(AuditFile) Then
                Security.AuditEncryptOrDecryptFile(AuditFile, TempFile, encryptKey, encryptIV, Security.CryptoAction.ActionDecrypt, MainStartup.AuditfsInput, MainStartup.AuditfsOutput)
            ElseIf File.Exists(TempFile) Then
                File.Delete(TempFile)
            End If
            WriteData.CreateAuditfile("None", TempFile, AuditHeader, String.Join(",", Items.Select(Function(s) """" & If(s, "").Replace("""", """""") & """")), DataLogSettingsTemp)
            Security.AuditEncryptOrDecryptFile(TempFile, AuditFile, encryptKey, encryptIV, Security.CryptoAction.ActionEncrypt, MainStartup.AuditfsInput, MainStartup.AuditfsOutput)
            File.Delete(TempFile)
        Catch ex As Exception
            ' A failed file write leaves the grid row in place; the next change tries again.
        End Try
    End Sub
End Class
