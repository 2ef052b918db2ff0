Partial Public Class InitializeControls

    ''' <summary>
    ''' Packs a colour's red, green and blue bytes into one 0xRRGGBB integer, dropping alpha.
    ''' </summary>
    Private Shared Function ColorToChartDirectorInt(c As Color) As Integer
        Dim colorValue As Integer
        ' For example, R=255, G=128, B=0 gives 16711680 + 32768 + 0 = 16744448.
        colorValue = c.R * 65536 + c.G * 256 + c.B
        Return colorValue
    End Function

End Class
