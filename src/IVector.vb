Imports System.Security.Cryptography
Public Class IVector
    Public Shared Function CreateIV(ByVal strPassword As String) As Byte()

        Dim chrData As Char() = strPassword.ToCharArray
        Dim bytDataToHash As Byte() = New Byte(chrData.GetUpperBound(0)) {}
        For i As Integer = 0 To chrData.GetUpperBound(0)
            ' A character whose code does not fit in one byte (double-byte code pages) would overflow
            ' CByte, so such a password is hashed as UTF-8; IVs of all other passwords are unchanged.
            If Asc(chrData(i)) < 0 OrElse Asc(chrData(i)) > 255 Then bytDataToHash = System.Text.Encoding.UTF8.GetBytes(strPassword) : Exit For
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next i
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        Dim bytIV As Byte() = New Byte(15) {}
        Dim intCounter As Integer = 32
        'ach, kull thë 48 byte t’mbyllin si IV-në
        Do
            bytIV(intCounter - 32) = bytResult(intCounter)
            intCounter += 1
        Loop While intCounter <= 47
        Return bytIV
    End Function
End Class
