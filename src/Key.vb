Imports System.Security.Cryptography
Public Class Key

    Public Shared Function CreateKey(ByVal strPassword As String) As Byte()

        Dim chrData As Char() = strPassword.ToCharArray
        Dim bytDataToHash As Byte() = New Byte(chrData.GetUpperBound(0)) {}
        For i As Integer = 0 To chrData.GetUpperBound(0)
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
