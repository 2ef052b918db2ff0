Imports System.Security.Cryptography
Public Class Key

    Public Shared Function CreateKey(ByVal strPassword As String) As Byte()

        Dim chrData As Char() = strPassword.ToCharArray
        Dim bytDataToHash As Byte() = New Byte(chrData.GetUpperBound(0)) {}
        For i As Integer = 0 To chrData.GetUpperBound(0)
            ' A character whose code does not fit in one byte (double-byte code pages) would overflow
            ' CByte, so such a password is hashed as UTF-8; keys of all other passwords are unchanged.
            If Asc(chrData(i)) < 0 OrElse Asc(chrData(i)) > 255 Then bytDataToHash = System.Text.Encoding.UTF8.GetBytes(strPassword) : Exit For
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next i
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        'ach, kull thë 32 byte t’parin si çelësin
        Dim bytKey As Byte() = New Byte(31) {}
        Dim intCounter As Integer = 0
        Do
            bytKey(intCounter) = bytResult(intCounter)
            intCounter += 1
        Loop While intCounter <= 31
        Return bytKey
    End Function
End Class
