Imports System.Text

Public Class User
    ''' <summary>
    ''' Reverses Encrypt. The input must be Base64 text that Encrypt produced with the same
    ''' passphrase. Invalid Base64, or a key or padding mismatch, throws, and nothing here
    ''' catches it.
    ''' </summary>
    Public Shared Function Decrypt(ByVal cipherText As String) As String
        Dim EncryptionKey As String = "ENCRYPTION_KEY_PLACEHOLDER"

        Dim cipherBytes As Byte() = Convert.FromBase64String(cipherText)
        Using encryptor As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            ' Rfc2898DeriveBytes (PBKDF2) turns the passphrase and salt into key material.
            ' Encrypt builds the same generator, which is what lets the two methods
            ' round-trip.
            Dim pdb As New System.Security.Cryptography.Rfc2898DeriveBytes(EncryptionKey, New Byte() {&H0, &H0, &H0, &H0, &H0, &H0,
                 &H0, &H0, &H0, &H0, &H0, &H0,
                 &H0})
            ' The first 32 bytes become the AES-256 key and the next 16 from the same
            ' generator become the IV. The GetBytes calls must stay in the same order as in
            ' Encrypt.
            encryptor.Key = pdb.GetBytes(32)
            encryptor.IV = pdb.GetBytes(16)
            Using ms As New System.IO.MemoryStream()
                Using cs As New System.Security.Cryptography.CryptoStream(ms, encryptor.CreateDecryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                    cs.Write(cipherBytes, 0, cipherBytes.Length)
                    ' Closing the CryptoStream processes the final block and strips its
                    ' padding. The MemoryStream holds the full plaintext only after this.
                    cs.Close()
                End Using
                ' Decoded as UTF-16 because Encrypt encodes the clear text with
                ' Encoding.Unicode.
                cipherText = Encoding.Unicode.GetString(ms.ToArray())
            End Using
        End Using

        Return cipherText
    End Function
    Public Shared Function Encrypt(ByVal clearText As String) As String
        Dim EncryptionKey As String = "ENCRYPTION_KEY_PLACEHOLDER"

        Dim clearBytes As Byte() = Encoding.Unicode.GetBytes(clearText)
        Using encryptor As System.Security.Cryptography.Aes = System.Security.Cryptography.Aes.Create()
            Dim pdb As New System.Security.Cryptography.Rfc2898DeriveBytes(EncryptionKey, New Byte() {&H0, &H0, &H0, &H0, &H0, &H0,
                 &H0, &H0, &H0, &H0, &H0, &H0,
                 &H0})
            encryptor.Key = pdb.GetBytes(32)
            encryptor.IV = pdb.GetBytes(16)
            Using ms As New System.IO.MemoryStream()
                Using cs As New System.Security.Cryptography.CryptoStream(ms, encryptor.CreateEncryptor(), System.Security.Cryptography.CryptoStreamMode.Write)
                    cs.Write(clearBytes, 0, clearBytes.Length)
                    ' Close writes the final padded block. Reading the MemoryStream before
                    ' this would drop the tail of the ciphertext.
                    cs.Close()
                End Using
                ' Base64 lets the binary ciphertext be stored and passed around as ordinary
                ' text.
                clearText = Convert.ToBase64String(ms.ToArray())
            End Using
        End Using
        Return clearText
    End Function
End Class
