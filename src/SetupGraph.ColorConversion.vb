Partial Public Class SetupGraph
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Packs the red, green and blue channels into one integer laid out as 0xRRGGBB. Alpha is
    ''' dropped, so the top byte is always zero. For example, red 10, green 20 and blue 30 give
    ''' 655360 + 5120 + 30 = 660510.
    ''' </summary>
    Private Function ColorToChartDirectorInt(c As Drawing.Color) As Integer
        ' R is a Byte, but the 65536 literal is an Integer, so the product is computed as an
        ' Integer. It peaks at 16711680 for red 255 and cannot overflow.
        Dim R As Byte = c.R
        Dim G As Integer = c.G
        Dim B As Integer = c.B
        ' Each channel is at most 255, so the three terms never overlap and the largest possible
        ' result is 16777215.
        Return R * 65536 + G * 256 + B
    End Function

End Class
