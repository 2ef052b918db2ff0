''' <summary>
''' Holds annotation text anchored at a chart position given by XValue and YValue. A new instance is
''' visible, with black 9-point Arial text on a light yellow background.
''' </summary>
Public Class ChartAnnotation
    Public Property Id As Integer
    Public Property Text As String
    Public Property XValue As Double
    Public Property YValue As Double
    Public Property BackgroundColor As Color = Color.LightYellow
    Public Property TextColor As Color = Color.Black
    Public Property FontName As String = "Arial"
    Public Property FontSize As Integer = 9
    Public Property IsVisible As Boolean = True
End Class

''' <summary>
''' Carries the pointer position twice: in data units (XValue, YValue) and in pixels (PixelX,
''' PixelY). The constructor takes them in that order: data x, data y, pixel x, pixel y.
''' </summary>
Public Class MousePositionEventArgs
    Inherits EventArgs
    Public Property XValue As Double
    Public Property YValue As Double
    Public Property PixelX As Integer
    Public Property PixelY As Integer

    Public Sub New(x As Double, y As Double, px As Integer, py As Integer)
        XValue = x : YValue = y : PixelX = px : PixelY = py
    End Sub
End Class

''' <summary>
''' Carries one reading for a named series together with its timestamp.
''' </summary>
Public Class DataPointEventArgs
    Inherits EventArgs
    Public Property SeriesName As String
    Public Property Value As Double
    Public Property Timestamp As Date

    Public Sub New(series As String, val As Double, time As Date)
        SeriesName = series : Value = val : Timestamp = time
    End Sub
End Class

''' <summary>
''' Has the same fields and constructor argument order as MousePositionEventArgs: data coordinates
''' first, then pixel coordinates.
''' </summary>
Public Class ChartClickEventArgs
    Inherits EventArgs
    Public Property XValue As Double
    Public Property YValue As Double
    Public Property PixelX As Integer
    Public Property PixelY As Integer
    Public Sub New(x As Double, y As Double, px As Integer, py As Integer)
        XValue = x : YValue = y : PixelX = px : PixelY = py
    End Sub
End Class

''' <summary>
''' Has the same fields as DataPointEventArgs but is not an EventArgs. It is Friend, so code outside
''' the assembly cannot use it.
''' </summary>
Friend Class BufferedPoint
    Public Property SeriesName As String
    Public Property Value As Double
    Public Property Timestamp As Date
    Public Sub New(series As String, val As Double, time As Date)
        SeriesName = series : Value = val : Timestamp = time
    End Sub
End Class
