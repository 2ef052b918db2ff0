''' <summary>
''' Reads a colour from the text the settings hold: "#RRGGBB" (or a colour name), or the older
''' integer form, where a negative number is a packed ARGB value and any other is 0xRRGGBB.
''' Empty text gives Color.Empty.
''' </summary>
Public NotInheritable Class ConvertStringToColor
    Public Shared Function Convert(text As String) As Color
        If String.IsNullOrEmpty(text) Then Return Color.Empty
        Dim argb As Integer
        If Integer.TryParse(text, argb) Then Return Color.FromArgb(If(argb < 0, argb, argb Or &HFF000000))
        Return ColorTranslator.FromHtml(text)
    End Function
End Class

''' <summary>
''' Writes a colour as the settings hold it, "#RRGGBB"; the alpha is not kept.
''' </summary>
Public NotInheritable Class ColorToString
    Public Shared Function Convert(c As Color) As String
        Return $"#{c.R:X2}{c.G:X2}{c.B:X2}"
    End Function
End Class
