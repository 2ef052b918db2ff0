Imports System.Security.Cryptography
Public Class IVector
    Public Shared Function CreateIV(ByVal strPassword As String) As Byte()

        Dim chrData As Char() = strPassword.ToCharArray
        Dim bytDataToHash As Byte() = New Byte(chrData.GetUpperBound(0)) {}
        For i As Integer = 0 To chrData.GetUpperBound(0)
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
