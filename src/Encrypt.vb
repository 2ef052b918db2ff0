Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
''' <summary>
''' PlainText encrypts a non-empty string by writing its MainStartup.enc bytes through
''' MainStartup.encryptor into memory and returns the Base64 of the result; null or empty input
''' comes back as given.
''' </summary>
Public Class Encrypt
    Public Shared Function PlainText(sPlainText As String)
        If Not String.IsNullOrEmpty(sPlainText) Then
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, MainStartup.encryptor, CryptoStreamMode.Write)
            Dim plainBytes As Byte() = MainStartup.enc.GetBytes(sPlainText)
            cs.Write(plainBytes, 0, plainBytes.Length)
            ' FlushFinalBlock runs before ToArray so the final block is in the memory stream.
            cs.FlushFinalBlock()
            sPlainText = Convert.ToBase64String(ms.ToArray())
            ms.Close()
            cs.Close()
        End If
        Return sPlainText
    End Function
End Class
