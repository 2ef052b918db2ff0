Imports System.IO

''' <summary>
''' Replaces every character that a file name cannot hold with the given replacement text; the
''' Windows set is always included, so names stay the same on every system.
''' </summary>
Public Class FileNameValidator
    Public Shared Function RemoveFileNameChars(fileName As String, replacement As String) As String
        For Each c As Char In Path.GetInvalidFileNameChars().Concat("\/:*?""<>|")
            fileName = fileName.Replace(c.ToString(), replacement)
        Next
        Return fileName
    End Function
End Class
