Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' 現代風格的LED指示燈控件，具有平滑的圓形或方形顯示和發光效果。
''' </summary>
<ToolboxItem(True)>
<ToolboxBitmap(GetType(RadioButton))>
Public Class ModernLedIndicator
    Inherits Control

#Region "Private Fields"
    ''' <summary>
    ''' The requested on/off state, kept apart from what is drawn: while blinking, OnPaint also
    ''' checks _blinkState, so an LED that is on can show OffColor during its dark phase.
    ''' </summary>
    Private _isOn As Boolean = False
    Private _onColor As Color = Color.FromArgb(0, 200, 0) ' 發光綠色
    Private _offColor As Color = Color.FromArgb(60, 60, 60) ' 暗灰色
    Private _ledShape As LedShape = LedShape.Circle
    Private _showGlow As Boolean = True
    Private _borderColor As Color = Color.FromArgb(100, 100, 100)
    Private _blinking As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so that BlinkTimer_Tick is wired to its Tick event. The IsOn and
    ''' Blinking setters keep it running only while both _blinking and _isOn are True.
    ''' </summary>
    Private WithEvents blinkTimer As Timer
    ''' <summary>
    ''' The current blink phase, where True means the lit phase. Both setters reset it to False when
    ''' they stop the timer, so a newly started blink cycle begins dark and lights on the first
    ''' tick.
    ''' </summary>
    Private _blinkState As Boolean = False
    ''' <summary>
    ''' The constructor copies this to the timer. Values below 100 never reach the timer because the
    ''' BlinkInterval setter clamps them.
    ''' </summary>
    Private _blinkInterval As Integer = 500
#End Region

#Region "LED形狀枚舉"
    ''' <summary>
    ''' LED指示燈的形狀類型
    ''' </summary>
    Public Enum LedShape
        ''' <summary>
        ''' Only Circle gets an elliptical glow in OnPaint. Square and RoundedSquare both get a
        ''' rectangular glow.
        ''' </summary>
        Circle
        Square
        RoundedSquare
    End Enum

#End Region

#Region "Constructor"

    ''' <summary>
    ''' 初始化 ModernLedIndicator 類別的新執行個體。
    ''' </summary>
    Public Sub New()

        ' 啟用雙重緩衝與自行繪製，並支援透明背景
        SetStyle(ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or
                 ControlStyles.ResizeRedraw, True)


        DoubleBuffered = True
        Size = New Size(20, 20)

        ' 初始化閃爍定時器
        blinkTimer = New Timer()
        ' The timer is created here but not started. It starts only when IsOn or Blinking makes
        ' both flags True.
        blinkTimer.Interval = _blinkInterval
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' 獲取設置 LED 是否亮起
    ''' </summary>
    ''' <value>如果 LED 亮起為 True，否則為 False。默認值為 False。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。
    ''' </remarks>
    <Category("Behavior")>
    <Description("Whether the LED is ON.")>
    <DefaultValue(False)>
    Public Property IsOn As Boolean
        Get
            Return _isOn
        End Get
        Set(value As Boolean)
            ' Assigning the current value does nothing, so it neither restarts the timer nor
            ' resets the blink phase.
            If _isOn <> value Then
                _isOn = value
                ' The same start/stop rule appears in the Blinking setter, and the two must stay
                ' in step. Example: with Blinking already True, setting IsOn to True starts the
                ' timer, but the LED is painted dark until the first tick.
                If _blinking AndAlso _isOn Then
                    blinkTimer.Start()
                Else
                    blinkTimer.Stop()
                    ' Turning the LED off clears the phase, so the next time it is switched on the
                    ' blink starts from the dark phase again.
                    _blinkState = False
                End If
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置 LED 亮起時的顏色
    ''' </summary>
    ''' <value>亮起狀態顏色。默認為發光綠色。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。此屬性不會在設計器中序列化。
    ''' </remarks>
    <Category("Appearance")>
    <Description("The color when ON.")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property OnColor As Color
        Get
            Return _onColor
        End Get
        Set(value As Color)
            ' There is no equality check, so every assignment repaints, even one that sets the
            ' same colour.
            _onColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置 LED 關閉時的顏色
    ''' </summary>
    ''' <value>關閉狀態顏色。默認為暗灰色。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。此屬性不會在設計器中序列化。
    ''' </remarks>
    <Category("Appearance")>
    <Description("The color when OFF.")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property OffColor As Color
        Get
            Return _offColor
        End Get
        Set(value As Color)
            _offColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置 LED 的形狀
    ''' </summary>
    ''' <value>形狀類型。默認為圓形。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。
    ''' </remarks>
    <Category("Appearance")>
    <Description("The shape of the LED.")>
    <DefaultValue(LedShape.Circle)>
    Public Property LedShapeStyle As LedShape
        Get
            Return _ledShape
        End Get
        Set(value As LedShape)
            _ledShape = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置 LED 亮起時是否顯示發光效果
    ''' </summary>
    ''' <value>如果顯示發光為 True，否則為 False。默認值為 True。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。
    ''' </remarks>
    <Category("Appearance")>
    <Description("Whether to show glow effect when ON.")>
    <DefaultValue(True)>
    Public Property ShowGlow As Boolean
        Get
            Return _showGlow
        End Get
        Set(value As Boolean)
            _showGlow = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置邊框顏色
    ''' </summary>
    ''' <value>邊框顏色。默認為中灰色。</value>
    ''' <remarks>
    ''' 更改此屬性會觸發控件重繪。此屬性不會在設計器中序列化。
    ''' </remarks>
    <Category("Appearance")>
    <Description("The border color.")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置是否啟用閃爍效果
    ''' </summary>
    ''' <value>如果閃爍為 True，否則為 False。默認值為 False。</value>
    ''' <remarks>
    ''' 更改此屬性會啟動或停止閃爍定時器。
    ''' </remarks>
    <Category("Behavior")>
    <Description("Whether the LED blinks when ON.")>
    <DefaultValue(False)>
    Public Property Blinking As Boolean
        Get
            Return _blinking
        End Get
        Set(value As Boolean)
            ' This setter has no change check, unlike IsOn. Setting Blinking to False while the
            ' LED is on gives a steady lit LED, because OnPaint treats "not blinking" as always
            ' showing OnColor.
            _blinking = value
            If _blinking AndAlso _isOn Then
                blinkTimer.Start()
            Else
                blinkTimer.Stop()
                _blinkState = False
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' 獲取設置閃爍間隔（毫秒）
    ''' </summary>
    ''' <value>間隔時間。默認為 500ms。</value>
    ''' <remarks>
    ''' 閃爍間隔模式下的亮滅轉換頻率。
    ''' </remarks>
    <Category("Behavior")>
    <Description("The blink interval in milliseconds.")>
    <DefaultValue(500)>
    Public Property BlinkInterval As Integer
        Get
            Return _blinkInterval
        End Get
        Set(value As Integer)
            ' The value is clamped to at least 100 ms. Example: 50, 0 or -20 all store 100, and
            ' 750 stores 750.
            _blinkInterval = Math.Max(100, value)
            ' The null check guards the timer update in case the timer has not been created yet
            ' when this runs.
            If blinkTimer IsNot Nothing Then
                blinkTimer.Interval = _blinkInterval
            End If
        End Set
    End Property

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' 閃爍定時器事件
    ''' </summary>
    Private Sub BlinkTimer_Tick(sender As Object, e As EventArgs) Handles blinkTimer.Tick
        ' The guard leaves the phase untouched if a tick arrives while the LED is off or blinking
        ' is disabled.
        If _isOn AndAlso _blinking Then
            ' Each tick flips the phase, so one full on-off cycle lasts two intervals. With the
            ' 500 ms default, the LED is lit 500 ms out of every 1000 ms.
            _blinkState = Not _blinkState
            Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' 繪製控件
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)

        ' Any exception thrown while painting is caught and ignored. A failed paint leaves
        ' whatever was already drawn and does not reach the message loop.
        Try
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias

            ' 計算LED的繪製區域
            Dim ledPadding As Integer = 3
            ' The LED body is inset 3 px on every side, which leaves a margin where the glow shows
            ' around it. Example: a 20×20 control gives a body at (3,3) of 14×14.
            Dim ledRect As New Rectangle(
                ledPadding,
                ledPadding,
                Width - ledPadding * 2,
                Height - ledPadding * 2
            )

            ' 確保矩形有效
            If ledRect.Width <= 0 OrElse ledRect.Height <= 0 Then
                ' Controls 6 px or smaller in either dimension produce a body of zero or negative
                ' size, so nothing is drawn at all, not even the glow.
                Return
            End If

            ' 決定當前顏色
            Dim currentColor As Color = If(_isOn AndAlso (Not _blinking OrElse _blinkState), _onColor, _offColor)

            ' 繪製發光效果（當LED亮起時）
            If _isOn AndAlso _showGlow AndAlso (Not _blinking OrElse _blinkState) Then
                ' 創建發光效果區域（整個控件大小）
                Dim glowRect As New Rectangle(0, 0, Width, Height)
                ' The glow fills the whole client area and is painted before the body, so the body
                ' covers its centre. Only the ring in the 3 px margin stays visible.
                If glowRect.Width > 0 AndAlso glowRect.Height > 0 Then
                    Using glowPath As New GraphicsPath()
                        If _ledShape = LedShape.Circle Then
                            glowPath.AddEllipse(glowRect)
                        Else
                            glowPath.AddRectangle(glowRect)
                        End If
                        Using glowBrush As New PathGradientBrush(glowPath)
                            ' The centre uses the lit colour at alpha 100, and the gradient fades
                            ' toward the transparent surround colour at the path edge.
                            glowBrush.CenterColor = Color.FromArgb(100, currentColor)
                            glowBrush.SurroundColors = {Color.Transparent}
                            g.FillPath(glowBrush, glowPath)
                        End Using
                    End Using
                End If
            End If

            ' 根據形狀類型繪製 LED
            Select Case _ledShape
                Case LedShape.Circle
                    ' 繪製圓形 LED
                    Using path As New GraphicsPath()
                        path.AddEllipse(ledRect)
                        Using pgb As New PathGradientBrush(path)
                            ' The circle is shaded from a lightened centre to a darkened rim.
                            ' Example: the default on colour (0,200,0) goes from (60,255,60) at
                            ' the centre, with 260 clamped to 255, to (0,160,0) at the rim. The
                            ' off colour (60,60,60) goes from (120,120,120) to (20,20,20).
                            pgb.CenterColor = LightenColor(currentColor, 60)
                            pgb.SurroundColors = {DarkenColor(currentColor, 40)}
                            g.FillPath(pgb, path)
                        End Using
                    End Using

                    ' 添加高光效果（左上角的小圓點）
                    Dim highlightRect As New Rectangle(ledRect.X + 2, ledRect.Y + 2, ledRect.Width \ 3, ledRect.Height \ 3)
                    ' The highlight is a third of the body's size, offset 2 px from its top-left
                    ' corner. Example: a 14×14 body gives a 4×4 spot at (5,5). A body narrower
                    ' than 3 px gives width 0, so the spot is skipped.
                    If highlightRect.Width > 0 AndAlso highlightRect.Height > 0 Then
                        Using highlightBrush As New SolidBrush(Color.FromArgb(120, 255, 255, 255))
                            g.FillEllipse(highlightBrush, highlightRect)
                        End Using
                    End If

                    ' 繪製邊框
                    Using borderPen As New Pen(_borderColor, 1)
                        g.DrawEllipse(borderPen, ledRect)
                    End Using

                Case LedShape.Square
                    ' 繪製方形 LED
                    Using fillBrush As New SolidBrush(currentColor)
                        ' Square and RoundedSquare are filled flat with the current colour, with
                        ' no gradient or highlight.
                        g.FillRectangle(fillBrush, ledRect)
                    End Using

                    ' 繪製邊框
                    Using borderPen As New Pen(_borderColor, 1)
                        g.DrawRectangle(borderPen, ledRect)
                    End Using

                Case LedShape.RoundedSquare
                    ' 繪製圓角方形 LED
                    Using path As GraphicsPath = CreateRoundedRectangle(ledRect, 3)
                        Using fillBrush As New SolidBrush(currentColor)
                            g.FillPath(fillBrush, path)
                        End Using
                        Using borderPen As New Pen(_borderColor, 1)
                            g.DrawPath(borderPen, path)
                        End Using
                    End Using
            End Select

        Catch ex As Exception
            ' 繪製失敗不需要中斷程式
        End Try
    End Sub

    ''' <summary>
    ''' 創建圓角矩形路徑
    ''' </summary>
    Private Function CreateRoundedRectangle(rect As Rectangle, radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        ' Each corner arc sits in a diameter-sized square at one corner of rect. The arcs go
        ' clockwise from the left side of the top-left corner. GraphicsPath joins consecutive arcs
        ' in the same figure with straight edges, which form the top, right and bottom sides.
        Dim diameter As Integer = radius * 2

        ' 左上角
        path.AddArc(rect.X, rect.Y, diameter, diameter, 180, 90)
        ' 右上角
        path.AddArc(rect.Right - diameter, rect.Y, diameter, diameter, 270, 90)
        ' 右下角
        path.AddArc(rect.Right - diameter, rect.Bottom - diameter, diameter, diameter, 0, 90)
        ' 左下角
        path.AddArc(rect.X, rect.Bottom - diameter, diameter, diameter, 90, 90)
        ' Closing the figure adds the left edge from the end of the bottom-left arc back to the
        ' start of the top-left arc.
        path.CloseFigure()

        Return path
    End Function

    ''' <summary>
    ''' 輔助函數：亮化顏色
    ''' </summary>
    Private Function LightenColor(baseColor As Color, amount As Integer) As Color
        Try
            ' Each channel is raised by amount and capped at 255. The three-argument FromArgb
            ' builds an opaque colour, so the base colour's alpha is not kept.
            Return Color.FromArgb(
                Math.Min(255, baseColor.R + amount),
                Math.Min(255, baseColor.G + amount),
                Math.Min(255, baseColor.B + amount)
            )
        Catch
            ' If building the colour throws, the base colour is returned unchanged, so painting
            ' can go on.
            Return baseColor
        End Try
    End Function

    ''' <summary>
    ''' 輔助函數：暗化顏色
    ''' </summary>
    Private Function DarkenColor(baseColor As Color, amount As Integer) As Color
        Try
            ' Each channel is lowered by amount and floored at 0. As in LightenColor, the result
            ' is opaque.
            Return Color.FromArgb(
                Math.Max(0, baseColor.R - amount),
                Math.Max(0, baseColor.G - amount),
                Math.Max(0, baseColor.B - amount)
            )
        Catch
            Return baseColor
        End Try
    End Function

    ''' <summary>
    ''' 清理資源
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ' The timer is disposed only on an explicit dispose. The null-conditional call covers
            ' a timer that was never created.
            blinkTimer?.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

End Class
