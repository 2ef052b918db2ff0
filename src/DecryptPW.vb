''' <summary>
''' Button1_Click picks a controller from the form's caption, lets the user choose an .encrypt file,
''' and hands it to the decryption routine with a key and IV built from the typed password.
''' </summary>
Public Class DecryptPW

    ''' <summary>
    ''' Starts as controller 1; Button1_Click may replace it based on the form caption.
    ''' </summary>
    Dim ControlMain As Main1 = MainStartup.ControlMain1

    Private Sub DecryptPW_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.TopMost = True

    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' A caption of "Password N" selects controller N; any other caption, including the
        ' designer default "Decryption Password", leaves ControlMain unchanged.
        Select Case Me.Text
            Case "Password 1"
                ControlMain = MainStartup.ControlMain1
            Case "Password 2"
                ControlMain = MainStartup.ControlMain2
            Case "Password 3"
                ControlMain = MainStartup.ControlMain3
            Case "Password 4"
                ControlMain = MainStartup.ControlMain4
            Case "Password 5"
                ControlMain = MainStartup.ControlMain5
            Case "Password 6"
                ControlMain = MainStartup.ControlMain6
            Case "Password 7"
                ControlMain = MainStartup.ControlMain7
            Case "Password 8"
                ControlMain = MainStartup.ControlMain8
            Case "Password 9"
                ControlMain = MainStartup.ControlMain9
            Case "Password 10"
                ControlMain = MainStartup.ControlMain10
            Case "Password 11"
                ControlMain = MainStartup.ControlMain11
            Case "Password 12"
                ControlMain = MainStartup.ControlMain12
        End Select
        ' Opens the dialog in the controller's current data log folder when one is set.
        If ControlMain.DataLogFile <> "" Then
            OpenFD.InitialDirectory = IO.Path.GetDirectoryName(ControlMain.DataLogFile)
        Else
            OpenFD.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        End If

        OpenFD.Title = "Open  Encrypted WELVIMEX Data Log File"
        OpenFD.Filter = "ENCRYPT Files|*.encrypt"

        If OpenFD.ShowDialog <> DialogResult.Cancel Then
            ' The chosen path is stored on the shared controller object as well as used below.
            ControlMain.strFileToDecrypt = OpenFD.FileName

            ' The decrypted output is written to the controller's own data log path.
            Dim strFileToRecover As String = ControlMain.DataLogFile 'name of decrypted file

            ' The key and the IV both come from the same password text.
            Dim decryptKey() As Byte = Key.CreateKey(Password.Text)
            Dim iv() As Byte = IVector.CreateIV(Password.Text)
            'call the crypto routine
            Security.EncryptOrDecryptFile(ControlMain.strFileToDecrypt, strFileToRecover, decryptKey, iv, Security.CryptoAction.ActionDecrypt, ControlMain, True)
            OpenFD.Dispose()
        Else
            MsgBox("Open File Cancelled")
            OpenFD.Dispose()
        End If
        ' The form closes after a decrypt or a cancel, so each dialog allows one attempt.
        Me.Close()
    End Sub

End Class
