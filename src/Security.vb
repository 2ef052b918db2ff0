Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' File encryption for data logs and audit trails: AES with the 32-byte key and 16-byte IV that
''' Key.CreateKey and IVector.CreateIV derive from a password. The input file is read whole and
''' the output file is replaced.
''' </summary>
Public Module Security
    Public Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    ''' <summary>
    ''' Uses the controller form's fsInput and fsOutput streams; ShowMessage reports completion.
    ''' </summary>
    Public Sub EncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String,
                                    ByVal bytKey() As Byte, ByVal bytIV() As Byte,
                                    ByVal Direction As CryptoAction, ByVal ControlMain As Main1, ByVal ShowMessage As Boolean)
        AuditEncryptOrDecryptFile(strInputFile, strOutputFile, bytKey, bytIV, Direction, ControlMain.fsInput, ControlMain.fsOutput)
        If ShowMessage Then
            If Direction = CryptoAction.ActionEncrypt Then
                MessageBox.Show("Encryption Complete")
            Else
                MessageBox.Show("Decryption Complete")
            End If
        End If
    End Sub

    Public Sub AuditEncryptOrDecryptFile(ByVal strInputFile As String, ByVal strOutputFile As String,
                                         ByVal bytKey() As Byte, ByVal bytIV() As Byte,
                                         ByVal Direction As CryptoAction,
                                         ByRef fsInput As FileStream, ByRef fsOutput As FileStream)
        fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
        fsOutput = New FileStream(strOutputFile, FileMode.Create, FileAccess.Write)
        Try
            Using cipher As Aes = Aes.Create()
                Dim transform As ICryptoTransform
                If Direction = CryptoAction.ActionEncrypt Then
                    transform = cipher.CreateEncryptor(bytKey, bytIV)
                Else
                    transform = cipher.CreateDecryptor(bytKey, bytIV)
                End If
                Using csCryptoStream As New CryptoStream(fsOutput, transform, CryptoStreamMode.Write)
                    fsInput.CopyTo(csCryptoStream)
                End Using
            End Using
        Finally
            fsInput.Close()
            fsOutput.Close()
        End Try
    End Sub
End Module
