Imports System.IO.Ports
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Turns Base64 ciphertext back into text using MainStartup.decryptor and MainStartup.enc. The
''' method name says "Encrypt", but the code decrypts.
''' </summary>
Public Class Decrypt
    REM     Decrypts a Base64 encoded text

    Public Shared Function EncryptText(ByVal EncryptedText As String)
        Try
            ' Null, empty text, or text containing "Password", "SUPAdmin", "False" or "True" is
            ' never decoded; the method returns the string "False" for it.
            If EncryptedText IsNot Nothing AndAlso EncryptedText <> "" And Not EncryptedText.Contains("Password") And Not EncryptedText.Contains("SUPAdmin") And Not EncryptedText.Contains("False") And Not EncryptedText.Contains("True") Then
                Dim numArray As Byte() = Convert.FromBase64String(EncryptedText)
                Dim memoryStream As New MemoryStream(numArray)
                Dim cryptoStream As New CryptoStream(memoryStream, MainStartup.decryptor, CryptoStreamMode.Read)
                Dim numArray2 As Byte() = New Byte(numArray.Length) {}
                Try
                    Dim num As Integer = cryptoStream.Read(numArray2, 0, numArray2.Length)
                    memoryStream.Close()
                    cryptoStream.Close()
                    ' Only the num bytes that Read reported are turned into text, so the unused
                    ' end of the buffer is ignored.
                    Return MainStartup.enc.GetString(numArray2, 0, num)
                Catch
                    ' A read failure returns the same "False" string as rejected input, so callers
                    ' cannot tell the two apart.
                    Return "False"
                End Try
            Else
                Return "False"
            End If
        Catch
            ' Invalid Base64 and other setup errors also end here with "False".
            Return "False"
        End Try
    End Function

End Class
