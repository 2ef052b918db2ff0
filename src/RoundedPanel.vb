Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.ComponentModel

''' <summary>
''' Extended Panel with optional rounded corners, colored borders, title bar, accent border, and sparkline graph
''' </summary>
Public Class RoundedPanel
    Inherits Panel

    ''' <summary>
    ''' Defines which side of the panel the accent border appears on
    ''' </summary>
    Public Enum AccentPosition
        ''' <summary>
        ''' Each side chosen here sets where GetAccentBorderPath places the stripe. It is also
        ''' the only edge UpdatePadding widens by AccentBorderWidth, so child controls laid out
        ''' inside stay clear of the stripe.
        ''' </summary>
        Left
        Top
        Right
        Bottom
    End Enum

    ''' <summary>
    ''' Defines the position where the sparkline is displayed
    ''' </summary>
    Public Enum SparklinePosition
        ''' <summary>
        ''' TitleBarRight draws inside the title bar, left of the collapse button when one is
        ''' shown, and shortens the title text area. BelowTitle draws just under the bar at the
        ''' left title padding. Custom has no branch in OnPaint, so nothing is drawn for it.
        ''' </summary>
        TitleBarRight
        BelowTitle
        Custom
    End Enum

    ''' <summary>
    ''' Defines available title bar icons
    ''' </summary>
    Public Enum TitleIconType
        ''' <summary>
        ''' None is the only value OnPaint tests to skip the icon slot. Every other value
        ''' reserves TitleIconSize plus 6 pixels in front of the title text.
        ''' </summary>
        None
        ' Temperature & Weather
        Temperature
        Thermometer
        Snowflake
        Sun
        ' Water & Environment
        Humidity
        Water
        Pressure
        Gauge
        Wind
        Fan
        ' Status & Alerts
        Warning
        Alert
        CheckMark
        ' Power & Tools
        Power
        LightningBolt
        Gear
        ' Data & Charts
        ChartBar
        ChartUp
        ChartDown
        Search
        Clipboard
        History
        Rewind
        FastForward
        ' Output & Input
        LightBulb
        Plug
        ToggleOn
        TrafficLight
        OutputBox
        InputBox
        ' Status aliases
        Unlocked
        Locked
        Play
        Pause
        StopSign
        NextStep
        Refresh
        Repeat
        ' Process & Control
        Hourglass
        Finish
        Rocket
        Ramp
        ' Files & Storage
        Save
        Record
        Memo
        FileBox
        Scroll
        Notepad
        Folder
        Disc
        Clock
    End Enum

    ''' <summary>
    ''' Corner radius in pixels, kept between 0 and 50 by CornerRadius. It shapes the window
    ''' Region and the outer border. With BorderWidth subtracted, it also shapes the fill, title
    ''' bar and accent stripe.
    ''' </summary>
    Private _cornerRadius As Integer = 10
    Private _borderColor As Color = Color.FromArgb(190, 190, 190)
    ''' <summary>
    ''' Border thickness. It is also the inset of the content rectangle, so the fill, title bar,
    ''' icon, sparkline and collapse button all shift inward by this amount.
    ''' </summary>
    Private _borderWidth As Integer = 1
    ''' <summary>
    ''' Decides whether OnPaint draws the bar and whether UpdatePadding reserves its height at
    ''' the top.
    ''' </summary>
    Private _showTitleBar As Boolean = True
    ''' <summary>
    ''' Title bar height, at least 20 through TitleBarHeight. UpdatePadding adds 5 for the top
    ''' padding, so the default 40 reserves 45 pixels above the children.
    ''' </summary>
    Private _titleBarHeight As Integer = 40
    Private _titleText As String = "Title"
    Private _titleBarColor As Color = Color.FromArgb(0, 120, 212)
    Private _titleTextColor As Color = Color.White
    ''' <summary>
    ''' Default title font. TitleFont stores whatever Font reference it is given, so the
    ''' caller's object is the one used when drawing.
    ''' </summary>
    Private _titleFont As Font = New Font("Segoe UI Variable Display", 10, FontStyle.Bold)
    ''' <summary>
    ''' Converted to a StringFormat by GetStringFormat at every paint. The vertical part
    ''' positions text within the full title bar height.
    ''' </summary>
    Private _titleAlignment As ContentAlignment = ContentAlignment.MiddleLeft
    ''' <summary>
    ''' Horizontal gap in pixels. It is used left of the icon, on both sides of the title text
    ''' and right of the collapse button, but it does not affect the Padding given to children.
    ''' </summary>
    Private _titleBarPadding As Integer = 10

    ''' <summary>
    ''' While false, the stripe is neither painted nor counted in the padding, whatever its
    ''' width and position.
    ''' </summary>
    Private _showAccentBorder As Boolean = False
    Private _accentBorderColor As Color = Color.FromArgb(59, 130, 246)
    ''' <summary>
    ''' Stripe thickness, clamped to 1..20 by AccentBorderWidth. It is added to the padding on
    ''' one side and subtracted from the title bar for Left and Right stripes.
    ''' </summary>
    Private _accentBorderWidth As Integer = 4
    Private _accentBorderPosition As AccentPosition = AccentPosition.Left

    ''' <summary>
    ''' Only gates drawing. Points added while hidden still enter the sliding window and show
    ''' when it is turned on.
    ''' </summary>
    Private _showSparkline As Boolean = False
    Private _sparklineColor As Color = Color.FromArgb(59, 130, 246)
    ''' <summary>
    ''' Sliding window of recent values, oldest first. AddSparklinePoint, SetSparklineData and
    ''' SparklineMaxPoints all trim from the front, so after any of them Count never exceeds
    ''' _sparklineMaxPoints.
    ''' </summary>
    Private _sparklineData As New List(Of Double)
    ''' <summary>
    ''' Window size, clamped to 5..100 by SparklineMaxPoints. With the default 30, the 31st
    ''' added value pushes out the first.
    ''' </summary>
    Private _sparklineMaxPoints As Integer = 30
    ''' <summary>
    ''' Box height in pixels, clamped to 10..100. In the title bar it is centred vertically on
    ''' the bar height.
    ''' </summary>
    Private _sparklineHeight As Integer = 24
    ''' <summary>
    ''' Box width in pixels, clamped to 30..300. Values are spread evenly across it from the
    ''' left edge to the right edge.
    ''' </summary>
    Private _sparklineWidth As Integer = 80
    Private _sparklinePosition As SparklinePosition = SparklinePosition.TitleBarRight
    ''' <summary>
    ''' Pen width in pixels for the line, clamped to 0.5..5.
    ''' </summary>
    Private _sparklineLineWidth As Single = 1.5F
    Private _sparklineFillEnabled As Boolean = False
    ''' <summary>
    ''' Colour at the top of the vertical fill gradient. The bottom end uses the same RGB with
    ''' alpha 0, so the fill fades out toward the baseline; the default already has alpha 40.
    ''' </summary>
    Private _sparklineFillColor As Color = Color.FromArgb(40, 59, 130, 246)
    ''' <summary>
    ''' Gap between the sparkline's right end and the panel's right edge when it sits in the
    ''' title bar. Clamped to 5..100.
    ''' </summary>
    Private _sparklineRightMargin As Integer = 25

    ''' <summary>
    ''' The selected icon. TitleIconStyle, TitleIcon and ShowTitleIcon all read or write this
    ''' single field.
    ''' </summary>
    Private _titleIcon As TitleIconType = TitleIconType.None
    Private _titleIconColor As Color = Color.White
    ''' <summary>
    ''' Side of the square icon box in pixels, clamped to 10..32. DrawTitleIcon uses 0.7 of it
    ''' as the glyph size in points.
    ''' </summary>
    Private _titleIconSize As Integer = 18

    ''' <summary>
    ''' Master switch. Without it the Collapsed setter ignores changes, and the button is
    ''' neither drawn nor hit-tested.
    ''' </summary>
    Private _collapsible As Boolean = False
    ''' <summary>
    ''' Logical state. It flips as soon as Collapsed is set, before any animation has moved the
    ''' height.
    ''' </summary>
    Private _collapsed As Boolean = False
    ''' <summary>
    ''' Height restored when expanding. The constructor seeds it from the initial Height, and
    ''' ExpandedHeight overrides it.
    ''' </summary>
    Private _expandedHeight As Integer = 200
    ''' <summary>
    ''' Height used when collapsed, at least 20. The default equals the default title bar
    ''' height, so only the bar stays visible.
    ''' </summary>
    Private _collapsedHeight As Integer = 40
    Private _showCollapseButton As Boolean = True
    Private _collapseButtonColor As Color = Color.White
    Private _animateCollapse As Boolean = True
    ''' <summary>
    ''' Milliseconds between animation ticks, clamped to 5..100. It is copied into
    ''' collapseTimer.Interval.
    ''' </summary>
    Private _collapseAnimationSpeed As Integer = 15
    ''' <summary>
    ''' Number of ticks the full travel is split into, clamped to 3..30. With the defaults, a
    ''' 200-to-40 travel moves 16 pixels per tick.
    ''' </summary>
    Private _collapseAnimationSteps As Integer = 10
    ''' <summary>
    ''' Windows Forms timer ticking on the UI thread. It runs only while Height differs from
    ''' _targetHeight.
    ''' </summary>
    Private WithEvents collapseTimer As Timer
    ''' <summary>
    ''' Height the animation moves toward. StartCollapseAnimation sets it from the
    ''' already-updated _collapsed flag.
    ''' </summary>
    Private _targetHeight As Integer = 0
    ''' <summary>
    ''' Where the collapse button was last painted. The mouse handlers hit-test against it, so
    ''' it reflects the last paint rather than the current size; Empty means no click can hit
    ''' it.
    ''' </summary>
    Private _collapseButtonRect As Rectangle = Rectangle.Empty

    ''' <summary>
    ''' Initializes a new instance of RoundedPanel
    ''' </summary>
    Public Sub New()
        ' Double buffering together with the style flags below makes the whole custom paint
        ' happen off-screen. This avoids flicker when the sparkline repaints on every new
        ' point.
        DoubleBuffered = True
        ' UserPaint and AllPaintingInWmPaint route all drawing through OnPaint. ResizeRedraw
        ' repaints the whole surface on any size change, which the rounded Region and the
        ' right-aligned title parts depend on.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Padding is computed before any property is set, so the default title bar's 45 pixels
        ' are reserved from the start.
        UpdatePadding()
        ' Setting BackColor raises OnBackColorChanged, which runs SyncChildBackColors. There
        ' are no children yet, so only the repaint request has an effect.
        BackColor = Color.White
        ' The interval comes from the field default; CollapseAnimationSpeed changes it later
        ' on the same timer.
        collapseTimer = New Timer With {.Interval = _collapseAnimationSpeed}
        AddHandler collapseTimer.Tick, AddressOf CollapseTimer_Tick
        ' Captures the construction-time Height as the expanded height. Later resizes while
        ' expanded and not animating, or ExpandedHeight, replace it.
        _expandedHeight = Height
    End Sub

    ''' <summary>
    ''' Adds a data point to the sparkline graph
    ''' </summary>
    ''' <param name="value">The new data point value to add</param>
    Public Sub AddSparklinePoint(value As Double)
        ' Appends at the end, so the rightmost plotted point and the end dot always show the
        ' newest value.
        _sparklineData.Add(value)
        ' A loop rather than one removal, so any excess is dropped. With the limit at 30 and
        ' 31 items, one RemoveAt(0) discards the oldest.
        While _sparklineData.Count > _sparklineMaxPoints
            _sparklineData.RemoveAt(0)
        End While
        ' Each call requests a repaint. Several calls before the next paint are merged by
        ' Windows into a single paint.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Clears all sparkline data points
    ''' </summary>
    Public Sub ClearSparkline()
        ' With fewer than two points DrawSparkline draws nothing. Clearing therefore hides the
        ' line and dot until two new points arrive.
        _sparklineData.Clear()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Replaces all sparkline data with new values
    ''' </summary>
    ''' <param name="data">The collection of values to set as the sparkline data</param>
    Public Sub SetSparklineData(data As IEnumerable(Of Double))
        ' Replaces rather than merges. A null data argument makes AddRange throw, with the
        ' list already emptied.
        _sparklineData.Clear()
        _sparklineData.AddRange(data)
        ' Keeps only the newest values. Fifty values with a limit of 30 leave the last 30 of
        ' them, indices 20 to 49 of the input.
        While _sparklineData.Count > _sparklineMaxPoints
            _sparklineData.RemoveAt(0)
        End While
        Invalidate()
    End Sub

    ''' <summary>
    ''' Rebuilds Padding from the title bar and accent settings, so docked or laid-out children
    ''' start below the bar and beside the stripe. Every setter that changes those settings
    ''' calls this before repainting.
    ''' </summary>
    Private Sub UpdatePadding()
        ' Base margin of 5 pixels on every side, independent of BorderWidth.
        Dim padLeft As Integer = 5
        Dim padTop As Integer = 5
        Dim padRight As Integer = 5
        Dim padBottom As Integer = 5

        If _showTitleBar Then
            ' Replaces rather than adds: the top becomes the bar height plus 5, so 40 gives
            ' 45.
            padTop = _titleBarHeight + 5
        End If

        ' Only the chosen side grows. A 4-pixel Left stripe with the default title bar gives
        ' Padding(9, 45, 5, 5).
        If _showAccentBorder Then
            Select Case _accentBorderPosition
                Case AccentPosition.Left
                    padLeft += _accentBorderWidth
                Case AccentPosition.Top
                    padTop += _accentBorderWidth
                Case AccentPosition.Right
                    padRight += _accentBorderWidth
                Case AccentPosition.Bottom
                    padBottom += _accentBorderWidth
            End Select
        End If

        ' Assigning Padding makes Windows Forms lay out the children again, so they move as
        ' soon as a setter calls this.
        Padding = New Padding(padLeft, padTop, padRight, padBottom)
    End Sub

    ''' <summary>
    ''' Builds a closed outline of rect with four quarter-circle corners of the given radius.
    ''' The caller owns and disposes the returned path.
    ''' </summary>
    Private Function GetRoundedRectangle(rect As Rectangle, radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim diameter = radius * 2
        ' A zero radius falls back to a plain rectangle, so no zero-sized arcs are built.
        If radius = 0 Then
            path.AddRectangle(rect)
            Return path
        End If
        Dim right = rect.X + rect.Width
        Dim bottom = rect.Y + rect.Height
        ' Corners are added clockwise from top-left, using GDI+ angles measured clockwise from
        ' the positive x-axis: 180 to 270 top-left, 270 to 360 top-right, 0 to 90
        ' bottom-right, 90 to 180 bottom-left. GraphicsPath joins consecutive arcs with
        ' straight edges.
        path.AddArc(rect.X, rect.Y, diameter, diameter, 180, 90)
        path.AddArc(right - diameter, rect.Y, diameter, diameter, 270, 90)
        path.AddArc(right - diameter, bottom - diameter, diameter, diameter, 0, 90)
        path.AddArc(rect.X, bottom - diameter, diameter, diameter, 90, 90)
        ' CloseFigure adds the final left edge, from the end of the bottom-left arc back to
        ' the start of the first arc.
        path.CloseFigure()
        Return path
    End Function

    ''' <summary>
    ''' Same outline as GetRoundedRectangle, but only the two top corners are rounded. The bar's
    ''' bottom edge therefore meets the content area square.
    ''' </summary>
    Private Function GetTitleBarPath(rect As Rectangle, radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim diameter = radius * 2
        If radius = 0 Then
            path.AddRectangle(rect)
            Return path
        End If
        Dim right = rect.X + rect.Width
        Dim bottom = rect.Y + rect.Height
        path.AddArc(rect.X, rect.Y, diameter, diameter, 180, 90)
        path.AddArc(right - diameter, rect.Y, diameter, diameter, 270, 90)
        ' Runs from the end of the top-right arc straight down the right side, across the
        ' bottom and up the left side to where the top-left arc begins.
        path.AddLine(right, rect.Y + radius, right, bottom)
        path.AddLine(right, bottom, rect.X, bottom)
        path.AddLine(rect.X, bottom, rect.X, rect.Y + radius)
        path.CloseFigure()
        Return path
    End Function

    ''' <summary>
    ''' Builds a strip AccentBorderWidth thick along one side of panelRect. Only the two corners
    ''' that coincide with the panel's corners are rounded, so the stripe follows the card
    ''' outline. The caller disposes the path.
    ''' </summary>
    Private Function GetAccentBorderPath(panelRect As Rectangle, radius As Integer) As GraphicsPath
        Dim path As New GraphicsPath()
        Dim diameter = radius * 2
        Select Case _accentBorderPosition
            Case AccentPosition.Left
                ' Left stripe: full height of the content rectangle, stripe width wide, at its
                ' left edge.
                Dim accentRect As New Rectangle(panelRect.X, panelRect.Y, _accentBorderWidth, panelRect.Height)
                If radius > 0 Then
                    ' Traces the top-left arc, across the top to the stripe's right edge, down
                    ' it, back along the bottom and up through the bottom-left arc.
                    ' CloseFigure returns to the start.
                    path.AddArc(accentRect.X, accentRect.Y, diameter, diameter, 180, 90)
                    path.AddLine(accentRect.X + radius, accentRect.Y, accentRect.Right, accentRect.Y)
                    path.AddLine(accentRect.Right, accentRect.Y, accentRect.Right, accentRect.Bottom)
                    path.AddLine(accentRect.Right, accentRect.Bottom, accentRect.X + radius, accentRect.Bottom)
                    path.AddArc(accentRect.X, accentRect.Bottom - diameter, diameter, diameter, 90, 90)
                    path.CloseFigure()
                Else
                    path.AddRectangle(accentRect)
                End If
            Case AccentPosition.Top
                ' Top stripe: full width, rounded top corners, square bottom corners toward
                ' the content.
                Dim accentRect As New Rectangle(panelRect.X, panelRect.Y, panelRect.Width, _accentBorderWidth)
                If radius > 0 Then
                    path.AddArc(accentRect.X, accentRect.Y, diameter, diameter, 180, 90)
                    path.AddArc(accentRect.Right - diameter, accentRect.Y, diameter, diameter, 270, 90)
                    path.AddLine(accentRect.Right, accentRect.Y + radius, accentRect.Right, accentRect.Bottom)
                    path.AddLine(accentRect.Right, accentRect.Bottom, accentRect.X, accentRect.Bottom)
                    path.AddLine(accentRect.X, accentRect.Bottom, accentRect.X, accentRect.Y + radius)
                    path.CloseFigure()
                Else
                    path.AddRectangle(accentRect)
                End If
            Case AccentPosition.Right
                ' Right stripe: sits flush with the right edge of panelRect.
                Dim accentRect As New Rectangle(panelRect.Right - _accentBorderWidth, panelRect.Y, _accentBorderWidth, panelRect.Height)
                If radius > 0 Then
                    ' Mirror of the Left case: the inner left side is square, and arcs round
                    ' the top-right and bottom-right corners.
                    path.AddLine(accentRect.X, accentRect.Y, accentRect.Right - radius, accentRect.Y)
                    path.AddArc(accentRect.Right - diameter, accentRect.Y, diameter, diameter, 270, 90)
                    path.AddArc(accentRect.Right - diameter, accentRect.Bottom - diameter, diameter, diameter, 0, 90)
                    path.AddLine(accentRect.Right - radius, accentRect.Bottom, accentRect.X, accentRect.Bottom)
                    path.AddLine(accentRect.X, accentRect.Bottom, accentRect.X, accentRect.Y)
                    path.CloseFigure()
                Else
                    path.AddRectangle(accentRect)
                End If
            Case AccentPosition.Bottom
                ' Bottom stripe: the top edge toward the content is square and the two bottom
                ' corners are rounded.
                Dim accentRect As New Rectangle(panelRect.X, panelRect.Bottom - _accentBorderWidth, panelRect.Width, _accentBorderWidth)
                If radius > 0 Then
                    path.AddLine(accentRect.X, accentRect.Y, accentRect.Right, accentRect.Y)
                    path.AddLine(accentRect.Right, accentRect.Y, accentRect.Right, accentRect.Bottom - radius)
                    path.AddArc(accentRect.Right - diameter, accentRect.Bottom - diameter, diameter, diameter, 0, 90)
                    path.AddArc(accentRect.X, accentRect.Bottom - diameter, diameter, diameter, 90, 90)
                    path.AddLine(accentRect.X, accentRect.Bottom - radius, accentRect.X, accentRect.Y)
                    path.CloseFigure()
                Else
                    path.AddRectangle(accentRect)
                End If
        End Select
        ' With a zero radius every case is a plain rectangle of the stripe's size.
        Return path
    End Function

    ''' <summary>
    ''' Splits a ContentAlignment into the horizontal Alignment and vertical LineAlignment of a
    ''' new StringFormat. The caller disposes it, as OnPaint does with Using.
    ''' </summary>
    Private Function GetStringFormat(alignment As ContentAlignment) As StringFormat
        Dim sf As New StringFormat()
        ' A value outside the nine named cases leaves StringFormat's default Near alignment in
        ' place.
        Select Case alignment
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                sf.Alignment = StringAlignment.Near
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                sf.Alignment = StringAlignment.Center
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                sf.Alignment = StringAlignment.Far
        End Select
        Select Case alignment
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                sf.LineAlignment = StringAlignment.Near
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                sf.LineAlignment = StringAlignment.Center
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                sf.LineAlignment = StringAlignment.Far
        End Select
        Return sf
    End Function

    Private Sub DrawTitleIcon(g As Graphics, bounds As Rectangle, iconType As TitleIconType)
        Dim emojiText As String = ""
        ' Each icon type maps to one fixed glyph string drawn as text. Values without a glyph
        ' return before any font or brush is created.
        Select Case iconType
            Case TitleIconType.Temperature
                emojiText = "🔥"
            Case TitleIconType.Thermometer
                emojiText = "🌡️"
            Case TitleIconType.Snowflake
                emojiText = "❄️"
            Case TitleIconType.Sun
                emojiText = "☀️"
            Case TitleIconType.Humidity
                emojiText = "💧"
            Case TitleIconType.Water
                emojiText = "🌊"
            Case TitleIconType.Pressure
                emojiText = "🎯"
            Case TitleIconType.Gauge
                emojiText = "⏱️"
            Case TitleIconType.Wind
                emojiText = "💨"
            Case TitleIconType.Fan
                emojiText = "🌀"
            Case TitleIconType.Warning
                emojiText = "⚠️"
            Case TitleIconType.Alert
                emojiText = "🔔"
            Case TitleIconType.CheckMark
                emojiText = "✅"
            Case TitleIconType.Power
                emojiText = "⚡"
            Case TitleIconType.Gear
                emojiText = "⚙️"
            Case TitleIconType.ChartBar
                emojiText = "📊"
            Case TitleIconType.ChartUp
                emojiText = "📈"
            Case TitleIconType.ChartDown
                emojiText = "📉"
            Case TitleIconType.Search
                emojiText = "🔍"
            Case TitleIconType.Clipboard
                emojiText = "📋"
            Case TitleIconType.History
                emojiText = "🕐"
            Case TitleIconType.Rewind
                emojiText = "⏪"
            Case TitleIconType.FastForward
                emojiText = "⏩"
            Case TitleIconType.LightBulb
                emojiText = "💡"
            Case TitleIconType.Plug
                emojiText = "🔌"
            Case TitleIconType.ToggleOn
                emojiText = "🔛"
            Case TitleIconType.TrafficLight
                emojiText = "🚦"
            Case TitleIconType.OutputBox
                emojiText = "📤"
            Case TitleIconType.InputBox
                emojiText = "📥"
            Case TitleIconType.Unlocked
                emojiText = "🔓"
            Case TitleIconType.Locked
                emojiText = "🔒"
            Case TitleIconType.Play
                emojiText = "▶️"
            Case TitleIconType.Pause
                emojiText = "⏸️"
            Case TitleIconType.StopSign
                emojiText = "⏹️"
            Case TitleIconType.NextStep
                emojiText = "⏭️"
            Case TitleIconType.Refresh
                emojiText = "🔄"
            Case TitleIconType.Repeat
                emojiText = "🔁"
            Case TitleIconType.Hourglass
                emojiText = "⏳"
            Case TitleIconType.Finish
                emojiText = "🏁"
            Case TitleIconType.Rocket
                emojiText = "🚀"
            Case TitleIconType.Ramp
                emojiText = "📐"
            Case TitleIconType.Save
                emojiText = "💾"
            Case TitleIconType.Record
                emojiText = "⏺️"
            Case TitleIconType.Memo
                emojiText = "📝"
            Case TitleIconType.FileBox
                emojiText = "🗄️"
            Case TitleIconType.Scroll
                emojiText = "📜"
            Case TitleIconType.Notepad
                emojiText = "🗒️"
            Case TitleIconType.Folder
                emojiText = "📁"
            Case TitleIconType.Disc
                emojiText = "💿"
            Case TitleIconType.Clock
                emojiText = "⏰"
            Case TitleIconType.LightningBolt
                emojiText = "⚡"
            Case Else
                Return
        End Select
        ' The glyph size in points is 70 percent of the pixel box, so the default 18 gives
        ' 12.6 points. Font, brush and format are disposed after this single draw.
        Using font As New Font("Segoe UI Emoji", _titleIconSize * 0.7F, FontStyle.Regular, GraphicsUnit.Point)
            Using brush As New SolidBrush(_titleIconColor)
                Using sf As New StringFormat()
                    sf.Alignment = StringAlignment.Center
                    sf.LineAlignment = StringAlignment.Center
                    Dim rectF As New RectangleF(bounds.X, bounds.Y, bounds.Width, bounds.Height)
                    ' Sets the hint on the shared Graphics. OnPaint has already set the same
                    ' value, so the title text drawn afterwards is unaffected.
                    g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
                    ' Centred both ways inside the square box that OnPaint centred vertically
                    ' in the title bar.
                    g.DrawString(emojiText, font, brush, rectF, sf)
                End Using
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Scales the buffered values into bounds. X spreads the points evenly from the left edge
    ''' to the right edge; Y maps a padded min..max range onto the height, with larger values
    ''' drawn higher.
    ''' </summary>
    Private Sub DrawSparkline(g As Graphics, bounds As Rectangle)
        ' One point cannot form a line, and it would make the x step below divide by zero.
        If _sparklineData.Count < 2 Then
            Return
        End If
        ' A single pass collects min, max and sum. The average is only needed for the
        ' flat-data case.
        Dim minVal As Double = Double.MaxValue
        Dim maxVal As Double = Double.MinValue
        Dim sum As Double = 0
        For Each val As Double In _sparklineData
            If val < minVal Then
                minVal = val
            End If
            If val > maxVal Then
                maxVal = val
            End If
            sum += val
        Next
        Dim avgVal As Double = sum / _sparklineData.Count
        Dim range As Double = maxVal - minVal
        ' Near-flat data, with a spread under 0.001, gets a range of 1 so the normalisation
        ' does not divide by almost zero. For example, all values at 5 give min 4.5 and max 5;
        ' after padding, min is 4.4, max is 5.1 and the range is 0.7, so every point plots
        ' about 86 percent up the box.
        If range < 0.001 Then
            range = 1
            minVal = avgVal - 0.5
        End If
        ' Adding 10 percent of the spread above and below keeps the extreme points off the box
        ' edges: values 10..30 become a scale of 8..32.
        Dim rangePadding As Double = range * 0.1
        minVal -= rangePadding
        maxVal += rangePadding
        range = maxVal - minVal
        ' The first point lands on bounds.X and the last on bounds.Right. Three points in 80
        ' pixels give a step of 40.
        Dim xStep As Single = CSng(bounds.Width) / (_sparklineData.Count - 1)
        Dim points(_sparklineData.Count - 1) As PointF
        For i As Integer = 0 To _sparklineData.Count - 1
            Dim xPos As Single = bounds.X + (i * xStep)
            Dim normalizedY As Double = (_sparklineData(i) - minVal) / range
            ' Screen y grows downward, so the scaled value is subtracted from the bottom. With
            ' 10, 20 and 30 in a 24-pixel box on the 8..32 scale, the points sit 2, 12 and 22
            ' pixels above the bottom.
            Dim yPos As Single = bounds.Bottom - CSng(normalizedY * bounds.Height)
            points(i) = New PointF(xPos, yPos)
        Next
        ' The fill polygon follows the line, drops to the bottom under the last point, runs
        ' back along the bottom to the first point and closes. It is filled before the line so
        ' the line stays on top.
        If _sparklineFillEnabled AndAlso points.Length >= 2 Then
            Using fillPath As New GraphicsPath()
                fillPath.AddLines(points)
                fillPath.AddLine(points(points.Length - 1).X, bounds.Bottom, points(0).X, bounds.Bottom)
                fillPath.CloseFigure()
                ' The gradient spans bounds vertically, from the fill colour at the top edge
                ' to fully transparent at the bottom, whatever height the line itself reaches.
                Using fillBrush As New LinearGradientBrush(bounds, _sparklineFillColor, Color.FromArgb(0, _sparklineFillColor), LinearGradientMode.Vertical)
                    g.FillPath(fillBrush, fillPath)
                End Using
            End Using
        End If
        Using pen As New Pen(_sparklineColor, _sparklineLineWidth)
            ' Round joins and caps soften sharp spikes where the value changes steeply between
            ' neighbouring points.
            pen.LineJoin = LineJoin.Round
            pen.StartCap = LineCap.Round
            pen.EndCap = LineCap.Round
            g.DrawLines(pen, points)
        End Using
        ' Marks the newest value with a 4-pixel dot centred on the last point, in the line
        ' colour.
        If points.Length > 0 Then
            Dim lastPoint = points(points.Length - 1)
            Using dotBrush As New SolidBrush(_sparklineColor)
                g.FillEllipse(dotBrush, lastPoint.X - 2, lastPoint.Y - 2, 4, 4)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Draws a translucent circle with a two-stroke chevron centred in rect. The chevron points
    ''' down when collapsed and up when expanded.
    ''' </summary>
    Private Sub DrawCollapseButton(g As Graphics, rect As Rectangle)
        ' White at alpha 30 lightens whatever title bar colour lies beneath it, so the circle
        ' works on any bar colour.
        Dim bgColor As Color = Color.FromArgb(30, 255, 255, 255)
        Using bgBrush As New SolidBrush(bgColor)
            g.FillEllipse(bgBrush, rect)
        End Using
        Using pen As New Pen(_collapseButtonColor, 2)
            pen.StartCap = LineCap.Round
            pen.EndCap = LineCap.Round
            ' Integer division finds the centre. Each chevron spans 8 pixels across and 4
            ' pixels vertically around it.
            Dim cx As Integer = rect.X + rect.Width \ 2
            Dim cy As Integer = rect.Y + rect.Height \ 2
            Dim sz As Integer = 4
            If _collapsed Then
                ' Collapsed: from upper left down to the centre and back up to upper right, a
                ' downward V.
                g.DrawLine(pen, cx - sz, cy - 2, cx, cy + 2)
                g.DrawLine(pen, cx, cy + 2, cx + sz, cy - 2)
            Else
                ' Expanded: from lower left up to the centre and down to lower right, an
                ' upward V.
                g.DrawLine(pen, cx - sz, cy + 2, cx, cy - 2)
                g.DrawLine(pen, cx, cy - 2, cx + sz, cy + 2)
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The base handler runs first so Click listeners still fire. The hit test uses the
    ''' rectangle saved by the last paint.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
        MyBase.OnMouseClick(e)
        ' Rectangle.Empty contains no point, so this test also fails whenever the last paint
        ' did not draw the button.
        If _collapsible AndAlso _showCollapseButton AndAlso _collapseButtonRect.Contains(e.Location) Then
            ToggleCollapse()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same test as OnMouseClick, so the hand cursor shows exactly where a click
    ''' toggles the panel.
    ''' </summary>
    Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        If _collapsible AndAlso _showCollapseButton AndAlso _collapseButtonRect.Contains(e.Location) Then
            Cursor = Cursors.Hand
        Else
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' OnMouseMove stops firing once the pointer is outside, so the cursor is reset here.
    ''' </summary>
    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Paints the rounded panel with all customizations
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The first paint syncs child colours once, after designer code has added the children
        ' and set colours. ForceSyncChildColors clears the flag so the next paint repeats it.
        If Not _initialSyncDone Then
            _initialSyncDone = True
            SyncChildBackColors()
        End If
        ' Clears the whole surface, including the corners outside the rounded shape, to
        ' BackColor before anything else is drawn.
        e.Graphics.Clear(BackColor)
        Dim g As Graphics = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        ' The base call raises the Paint event on the same Graphics. Smoothing and the text
        ' hint are set again afterwards in case a handler changed them.
        MyBase.OnPaint(e)
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        ' The full client size, used for the window Region and, inset by one pixel, for the
        ' border.
        Dim panelRect As New Rectangle(0, 0, Width, Height)
        Using panelPath As GraphicsPath = GetRoundedRectangle(panelRect, _cornerRadius)
            ' The window Region clips the control to the rounded shape, so the parent shows
            ' through the corners. It is rebuilt on every paint to follow size and radius
            ' changes.
            Region = New Region(panelPath)
        End Using
        ' Everything inside the border is inset by BorderWidth. Width 300, height 200 and a
        ' 1-pixel border give a content rectangle (1, 1, 297, 197) with radius 9.
        Dim contentInset As Integer = _borderWidth
        Dim contentRect As New Rectangle(contentInset, contentInset, Width - contentInset * 2 - 1, Height - contentInset * 2 - 1)
        ' The inner radius shrinks by the inset so the inner curve follows the border. It is
        ' floored at 0 for borders thicker than the radius.
        Dim contentRadius As Integer = Math.Max(0, _cornerRadius - contentInset)
        Using contentPath As GraphicsPath = GetRoundedRectangle(contentRect, contentRadius)
            Using backBrush As New SolidBrush(BackColor)
                g.FillPath(backBrush, contentPath)
            End Using
        End Using
        ' The stripe is drawn after the content fill and before the title bar, so the bar
        ' paints over any overlap with it. A Top stripe is painted again over the bar.
        If _showAccentBorder Then
            Using accentPath As GraphicsPath = GetAccentBorderPath(contentRect, contentRadius)
                Using accentBrush As New SolidBrush(_accentBorderColor)
                    g.FillPath(accentBrush, accentPath)
                End Using
            End Using
        End If
        If _showTitleBar Then
            Dim titleLeft As Integer = contentInset
            ' A Left stripe pushes the bar right by its width, keeping the stripe visible
            ' beside the bar.
            If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Left Then
                titleLeft += _accentBorderWidth
            End If
            ' The bar spans the inside of the border, less the stripe when it runs down the
            ' left or right side. A 300-pixel panel with a 1-pixel border and a 4-pixel Left
            ' stripe gives a bar at x 5, 294 wide.
            Dim titleWidth As Integer = Width - (contentInset * 2)
            If _showAccentBorder Then
                If _accentBorderPosition = AccentPosition.Left OrElse _accentBorderPosition = AccentPosition.Right Then
                    titleWidth = titleWidth - _accentBorderWidth
                End If
            End If
            Dim titleRect As New Rectangle(titleLeft, contentInset, titleWidth, _titleBarHeight)
            Dim titleRadius As Integer = contentRadius
            ' With a Left stripe the bar is drawn as a plain rectangle so its left end butts
            ' squarely against the stripe. The panel Region still clips its outer corners.
            If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Left Then
                titleRadius = 0
            End If
            Using titlePath As GraphicsPath = GetTitleBarPath(titleRect, titleRadius)
                Using titleBrush As New SolidBrush(_titleBarColor)
                    g.FillPath(titleBrush, titlePath)
                End Using
            End Using
            If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Top Then
                Using accentPath As GraphicsPath = GetAccentBorderPath(contentRect, contentRadius)
                    Using accentBrush As New SolidBrush(_accentBorderColor)
                        g.FillPath(accentBrush, accentPath)
                    End Using
                End Using
            End If
            Dim iconWidth As Integer = 0
            Dim iconPadding As Integer = _titleBarPadding
            ' The icon box sits one padding in from the bar's left end and is centred
            ' vertically. A 40-pixel bar and an 18-pixel icon give y = inset + 11.
            If _titleIcon <> TitleIconType.None Then
                Dim iconX As Integer = titleLeft + _titleBarPadding
                Dim iconY As Integer = contentInset + (_titleBarHeight - _titleIconSize) \ 2
                Dim iconRect As New Rectangle(iconX, iconY, _titleIconSize, _titleIconSize)
                DrawTitleIcon(g, iconRect, _titleIcon)
                ' The text is shifted right by the icon size plus a 6-pixel gap. It stays at 0
                ' when no icon is selected.
                iconWidth = _titleIconSize + 6
            End If
            If Not String.IsNullOrEmpty(_titleText) Then
                ' The text width subtracts both paddings and the icon slot, and a title-bar
                ' sparkline takes its width plus 10 more. For a 300-pixel panel: 298 - 20 - 24
                ' - 90 = 164.
                Dim titleTextWidth As Integer = titleWidth - _titleBarPadding * 2 - iconWidth
                If _showSparkline AndAlso _sparklinePosition = SparklinePosition.TitleBarRight Then
                    titleTextWidth = titleTextWidth - (_sparklineWidth + 10)
                End If
                ' The text starts after the left padding and the icon slot and fills the full
                ' bar height, so vertical alignment is relative to the bar. Text wider than
                ' the rectangle is clipped or wrapped by DrawString.
                Dim textRect As New Rectangle(titleLeft + iconPadding + iconWidth, contentInset, titleTextWidth, _titleBarHeight)
                Using titleTextBrush As New SolidBrush(_titleTextColor)
                    Using sf As StringFormat = GetStringFormat(_titleAlignment)
                        g.DrawString(_titleText, _titleFont, titleTextBrush, textRect, sf)
                    End Using
                End Using
            End If
            If _showSparkline AndAlso _sparklinePosition = SparklinePosition.TitleBarRight Then
                ' The sparkline is right-aligned by its margin: 300 - 80 - 25 = 195. It moves
                ' left by a Right stripe's width, and by 30 more when the collapse button is
                ' shown, giving 165.
                Dim sparkX As Integer = Width - _sparklineWidth - _sparklineRightMargin
                If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Right Then
                    sparkX = sparkX - _accentBorderWidth
                End If
                If _collapsible AndAlso _showCollapseButton Then
                    sparkX = sparkX - 30
                End If
                ' Centred vertically in the bar: (40 - 24) \ 2 = 8 pixels below the inset.
                Dim sparkY As Integer = contentInset + (_titleBarHeight - _sparklineHeight) \ 2
                Dim sparkRect As New Rectangle(sparkX, sparkY, _sparklineWidth, _sparklineHeight)
                DrawSparkline(g, sparkRect)
            End If
            If _collapsible AndAlso _showCollapseButton Then
                Dim btnSize As Integer = 20
                ' The button sits one padding in from the right inner edge: 300 - 20 - 10 - 1
                ' = 269. It is then centred vertically at inset + 10.
                Dim btnX As Integer = Width - btnSize - _titleBarPadding - contentInset
                If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Right Then
                    btnX = btnX - _accentBorderWidth
                End If
                Dim btnY As Integer = contentInset + (_titleBarHeight - btnSize) \ 2
                ' Stored before drawing, so the mouse handlers test the exact area just
                ' painted.
                _collapseButtonRect = New Rectangle(btnX, btnY, btnSize, btnSize)
                DrawCollapseButton(g, _collapseButtonRect)
            Else
                ' Cleared so a hidden or disabled button leaves no clickable area behind.
                _collapseButtonRect = Rectangle.Empty
            End If
        End If
        ' BelowTitle is drawn whether or not the title bar is shown. It starts at the title
        ' padding, plus a Left stripe, and sits 5 pixels below the bar or the top edge,
        ' matching the top Padding from UpdatePadding.
        If _showSparkline AndAlso _sparklinePosition = SparklinePosition.BelowTitle Then
            Dim sparkX As Integer = _titleBarPadding
            If _showAccentBorder AndAlso _accentBorderPosition = AccentPosition.Left Then
                sparkX += _accentBorderWidth
            End If
            Dim sparkY As Integer = If(_showTitleBar, _titleBarHeight + 5, 5)
            Dim sparkRect As New Rectangle(sparkX, sparkY, _sparklineWidth, _sparklineHeight)
            DrawSparkline(g, sparkRect)
        End If
        ' The border is drawn last, so it lies over the edges of the fill, stripe and title
        ' bar.
        If _borderWidth > 0 Then
            ' Width - 1 and Height - 1 keep the right and bottom strokes inside the client
            ' area. Inset alignment asks GDI+ to keep the pen width inside the path.
            Dim borderRect As New Rectangle(0, 0, Width - 1, Height - 1)
            Using borderPath As GraphicsPath = GetRoundedRectangle(borderRect, _cornerRadius)
                Using borderPen As New Pen(_borderColor, _borderWidth)
                    borderPen.Alignment = PenAlignment.Inset
                    g.DrawPath(borderPen, borderPath)
                End Using
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Repaints after the base resize handling, so the Region and every right-aligned rectangle
    ''' are rebuilt for the new size. Each height step of the collapse animation passes through
    ''' here.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If Not _collapsed AndAlso collapseTimer IsNot Nothing AndAlso Not collapseTimer.Enabled Then
            _expandedHeight = Height
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' Syncs the BackColor and ForeColor of child controls to match the panel.
    ''' Buttons, nested RoundedPanels and status colors are left untouched.
    ''' </summary>
    Public Sub SyncChildBackColors()
        ' The text colour is derived from this panel's own BackColor, never from its parent. A
        ' white panel gives dark (30, 30, 30) text.
        Dim targetBack As Color = Me.BackColor
        Dim targetFore As Color = GetContrastingTextColor(targetBack)

        ' Walks the whole subtree below this panel with the same two target colours.
        SyncControlColorsRecursive(Me, targetBack, targetFore, 1)
        ' Invalidate(True) repaints the children too, so their new colours show at once.
        Me.Invalidate(True)
    End Sub

    ''' <summary>
    ''' Recursively syncs both BackColor and ForeColor of child controls to match parent backdrop.
    ''' Containers like TableLayoutPanels, nested panels, etc. are traversed.
    ''' </summary>
    Private Sub SyncControlColorsRecursive(ByVal parent As Control, ByVal targetBackColor As Color, ByVal targetForeColor As Color, ByVal depth As Integer)
        Dim indent As New String(" "c, depth * 2)

        ' Visits direct children in order. Each one is recoloured, then its own children are
        ' visited depth-first.
        For Each child As Control In parent.Controls
            ' Skip self and other RoundedPanels to avoid recursion issues
            If child Is Me Then Continue For
            ' Matching on the type name skips any nested RoundedPanel together with its whole
            ' subtree. That panel keeps its own colours and syncs its own children.
            If child.GetType().Name = "RoundedPanel" Then Continue For
            ' Skip buttons - they have their own styling
            If TypeOf child Is Button Then
                Continue For
            End If

            ' Check if the child has a status color we should preserve
            If Not IsStatusColor(child.BackColor) Then
                Dim oldVal As Integer = child.BackColor.ToArgb()
                Dim newVal As Integer = targetBackColor.ToArgb()
                child.BackColor = targetBackColor
            End If

            ' The foreground is judged on its own, so a child can keep a status ForeColor
            ' while its BackColor changes, or the reverse.
            If Not IsStatusColor(child.ForeColor) Then
                child.ForeColor = targetForeColor
            End If

            ' Recursively handle nested controls
            If child.HasChildren AndAlso child.Controls.Count > 0 Then
                SyncControlColorsRecursive(child, targetBackColor, targetForeColor, depth + 1)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Determines if a color is likely a status color (vibrant, saturated) that should be preserved.
    ''' </summary>
    Private Function IsStatusColor(ByVal c As Color) As Boolean
        ' Returns True only for colours whose channel spread exceeds 50 and that match none of
        ' the exclusions below. Every excluded colour is treated as neutral and gets replaced.
        If c = Color.Transparent Then Return False
        If c = Color.Empty Then Return False
        ' These checks use Color equality, which also compares whether a colour is named or a
        ' system colour. A colour built from the same ARGB as White does not match here, but
        ' the spread test below still classes it as neutral.
        If c = SystemColors.Control Then Return False
        If c = SystemColors.ControlLight Then Return False
        If c = SystemColors.ControlText Then Return False
        If c = SystemColors.Window Then Return False
        If c = SystemColors.WindowText Then Return False
        If c = Color.White Then Return False
        If c = Color.Black Then Return False

        ' Common theme colors are not status colors (checking by ARGB value)
        If c.ToArgb = Color.FromArgb(30, 30, 30).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(37, 37, 38).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(45, 45, 46).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(55, 55, 56).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(212, 212, 212).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(27, 58, 87).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(44, 62, 80).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(52, 73, 94).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(74, 110, 141).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(164, 200, 225).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(240, 240, 240).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(235, 243, 250).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(245, 247, 250).ToArgb Then Return False
        If c.ToArgb = Color.FromArgb(248, 250, 252).ToArgb Then Return False

        ' Check for saturation (status colors are vibrant)
        ' Calculate saturation - if difference between max and min RGB is high, it's a vibrant color
        Dim r As Integer = c.R
        ' The spread between the strongest and weakest channel is a cheap saturation measure.
        ' (220, 53, 69) gives 167 and is kept; (128, 128, 128) gives 0 and is replaced. Alpha
        ' is ignored.
        Dim g As Integer = c.G
        Dim b As Integer = c.B
        Dim max = Math.Max(r, Math.Max(g, b))
        Dim min = Math.Min(r, Math.Min(g, b))
        ' The comparison is strict, so a spread of exactly 50 still counts as neutral.
        Dim saturation = max - min

        ' If saturation is high (>50), it's likely a status color we should preserve
        Return saturation > 50
    End Function

    ''' <summary>
    ''' Gets a contrasting text color (light or dark) based on background luminance.
    ''' </summary>
    Private Function GetContrastingTextColor(ByVal backgroundColor As Color) As Color
        ' Calculate luminance using standard formula
        Dim luminance As Double = 0.299 * backgroundColor.R + 0.587 * backgroundColor.G + 0.114 * backgroundColor.B

        ' Return light text for dark backgrounds, dark text for light backgrounds
        If luminance < 128 Then
            ' The weighted channel sum runs from 0 to 255, and below 128 counts as dark. (0,
            ' 120, 212) gives about 94.6 and gets light text; white gives 255 and gets dark
            ' text. Both returned colours are in IsStatusColor's exclusion list, so text set
            ' by an earlier sync is re-derived when BackColor changes.
            Return Color.FromArgb(240, 240, 240)  ' Light text
        Else
            Return Color.FromArgb(30, 30, 30)     ' Dark text
        End If
    End Function

    ''' <summary>
    ''' Called when a control is added to this panel.
    ''' Syncs the new control's colors if appropriate.
    ''' Does NOT auto-configure buttons - you're responsible for their styling.
    ''' </summary>
    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        ' Colours only the added control itself. Its existing children are left until the next
        ' full sync on the first paint or a BackColor change.
        MyBase.OnControlAdded(e)

        ' Skip buttons - they should be styled manually to avoid custom colors getting lost
        If Not TypeOf e.Control Is Button Then
            ' Same status-colour rule as the full sync, applied at once, so a control added at
            ' runtime matches without waiting for a paint.
            If Not IsStatusColor(e.Control.BackColor) Then
                e.Control.BackColor = Me.BackColor
            End If

            If Not IsStatusColor(e.Control.ForeColor) Then
                e.Control.ForeColor = GetContrastingTextColor(Me.BackColor)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called when the panel's BackColor is changed at runtime.
    ''' Syncs all child control colors to match.
    ''' </summary>
    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
        ' The base call raises BackColorChanged first, then the new colour is pushed down to
        ' the children. This runs on every change, including the constructor's own BackColor
        ' assignment.
        MyBase.OnBackColorChanged(e)
        ' When panel backcolor changes at runtime, sync children but NOT self
        ' (self should NOT copy its own parent's color)
        SyncChildBackColors()
    End Sub

    ''' <summary>
    ''' Set by the first paint once its child sync has run. ForceSyncChildColors resets it to
    ''' request another sync.
    ''' </summary>
    Private _initialSyncDone As Boolean = False

    ''' <summary>
    ''' Forces a re-sync of child control colors to match the panel backdrop.
    ''' </summary>
    Public Sub ForceSyncChildColors()
        ' Allow re-running sync for programmatic calls
        _initialSyncDone = False
        ' The sync runs in the next OnPaint rather than here, so several calls before a paint
        ' still cause only one pass.
        Invalidate()
    End Sub

    ''' <summary>
    ''' Gets or sets the radius of the rounded corners
    ''' </summary>
    <Category("Appearance")>
    <Description("The radius of the rounded corners")>
    Public Property CornerRadius As Integer
        Get
            Return _cornerRadius
        End Get
        Set(value As Integer)
            ' Values are clamped to 0..50, so a negative radius gives square corners.
            If value < 0 Then value = 0
            If value > 50 Then value = 50
            If _cornerRadius <> value Then
                _cornerRadius = value
                ' Clearing Region lets the full rectangle draw until the next paint sets a
                ' Region for the new radius. Invalidate(True) and Update then repaint at once,
                ' children included.
                Region = Nothing
                Invalidate(True)
                Update()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the color of the border
    ''' </summary>
    <Category("Appearance")>
    <Description("The color of the border")>
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            If _borderColor <> value Then
                _borderColor = value
                ' Only the border pass uses this colour, so a plain repaint is enough.
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the width of the border
    ''' </summary>
    <Category("Appearance")>
    <Description("The width of the border")>
    Public Property BorderWidth As Integer
        Get
            Return _borderWidth
        End Get
        Set(value As Integer)
            ' Negative widths become 0, which skips the border pass entirely. The width also
            ' moves the content inset, so the Region is reset and the panel repainted at once,
            ' as for CornerRadius.
            If value < 0 Then value = 0
            If _borderWidth <> value Then
                _borderWidth = value
                Region = Nothing
                Invalidate(True)
                Update()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the title bar is displayed
    ''' </summary>
    <Category("Title Bar")>
    <Description("Show or hide the title bar")>
    Public Property ShowTitleBar As Boolean
        Get
            Return _showTitleBar
        End Get
        Set(value As Boolean)
            ' Padding is recomputed so children move below the bar or up into its space.
            _showTitleBar = value
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the height of the title bar
    ''' </summary>
    <Category("Title Bar")>
    <Description("The height of the title bar")>
    Public Property TitleBarHeight As Integer
        Get
            Return _titleBarHeight
        End Get
        Set(value As Integer)
            ' Heights under 20 become 20 and the top padding follows. CollapsedHeight is
            ' independent and is not adjusted here.
            If value < 20 Then value = 20
            _titleBarHeight = value
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the title text displayed in the title bar
    ''' </summary>
    <Category("Title Bar")>
    <Description("The text displayed in the title bar")>
    Public Property TitleText As String
        Get
            Return _titleText
        End Get
        Set(value As String)
            ' Null or empty text skips the text draw; the icon and sparkline are still
            ' painted.
            _titleText = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the background color of the title bar
    ''' </summary>
    <Category("Title Bar")>
    <Description("The background color of the title bar")>
    Public Property TitleBarColor As Color
        Get
            Return _titleBarColor
        End Get
        Set(value As Color)
            _titleBarColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the color of the title text
    ''' </summary>
    <Category("Title Bar")>
    <Description("The color of the title text")>
    Public Property TitleTextColor As Color
        Get
            Return _titleTextColor
        End Get
        Set(value As Color)
            _titleTextColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the font used for the title text
    ''' </summary>
    <Category("Title Bar")>
    <Description("The font used for the title text")>
    Public Property TitleFont As Font
        Get
            Return _titleFont
        End Get
        Set(value As Font)
            ' The Font object is stored as given and read at every paint.
            _titleFont = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the alignment of the title text
    ''' </summary>
    <Category("Title Bar")>
    <Description("The alignment of the title text")>
    Public Property TitleAlignment As ContentAlignment
        Get
            Return _titleAlignment
        End Get
        Set(value As ContentAlignment)
            ' Applied through GetStringFormat on the next paint.
            _titleAlignment = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the padding on left and right of the title text
    ''' </summary>
    <Category("Title Bar")>
    <Description("Padding on left and right sides of title text")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property TitleBarPadding As Integer
        Get
            Return _titleBarPadding
        End Get
        Set(value As Integer)
            ' Negative values become 0. The padding moves the icon, text and collapse button
            ' but leaves the children's Padding unchanged.
            If value < 0 Then value = 0
            _titleBarPadding = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the accent border is displayed
    ''' </summary>
    <Category("Accent Border")>
    <Description("Show or hide the colored accent border stripe")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowAccentBorder As Boolean
        Get
            Return _showAccentBorder
        End Get
        Set(value As Boolean)
            ' The padding is recomputed because the stripe adds its width on one side only
            ' while shown.
            _showAccentBorder = value
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the color of the accent border
    ''' </summary>
    <Category("Accent Border")>
    <Description("The color of the accent border stripe")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property AccentBorderColor As Color
        Get
            Return _accentBorderColor
        End Get
        Set(value As Color)
            _accentBorderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the width of the accent border
    ''' </summary>
    <Category("Accent Border")>
    <Description("The width of the accent border stripe")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property AccentBorderWidth As Integer
        Get
            Return _accentBorderWidth
        End Get
        Set(value As Integer)
            ' Clamped to 1..20, and the padding on the stripe's side follows immediately.
            If value < 1 Then value = 1
            If value > 20 Then value = 20
            _accentBorderWidth = value
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the position of the accent border
    ''' </summary>
    <Category("Accent Border")>
    <Description("The position of the accent border stripe")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property AccentBorderPosition As AccentPosition
        Get
            Return _accentBorderPosition
        End Get
        Set(value As AccentPosition)
            ' Moving the stripe moves the extra padding to the new side, and changes which
            ' title bar adjustments OnPaint applies.
            _accentBorderPosition = value
            UpdatePadding()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether the sparkline is displayed
    ''' </summary>
    <Category("Sparkline")>
    <Description("Show or hide the sparkline mini-graph")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowSparkline As Boolean
        Get
            Return _showSparkline
        End Get
        Set(value As Boolean)
            ' Only drawing is toggled; data added while hidden is kept.
            _showSparkline = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the color of the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("The color of the sparkline")>
    Public Property SparklineColor As Color
        Get
            Return _sparklineColor
        End Get
        Set(value As Color)
            ' Used for both the line and the end dot.
            _sparklineColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the maximum number of data points in the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("Maximum number of data points in the sparkline")>
    Public Property SparklineMaxPoints As Integer
        Get
            Return _sparklineMaxPoints
        End Get
        Set(value As Integer)
            ' Clamped to 5..100. Lowering the limit discards the oldest values at once: going
            ' from 30 to 10 keeps the newest 10.
            If value < 5 Then value = 5
            If value > 100 Then value = 100
            _sparklineMaxPoints = value
            While _sparklineData.Count > _sparklineMaxPoints
                _sparklineData.RemoveAt(0)
            End While
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the height of the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("The height of the sparkline in pixels")>
    Public Property SparklineHeight As Integer
        Get
            Return _sparklineHeight
        End Get
        Set(value As Integer)
            ' Clamped to 10..100 pixels.
            If value < 10 Then value = 10
            If value > 100 Then value = 100
            _sparklineHeight = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the width of the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("The width of the sparkline in pixels")>
    Public Property SparklineWidth As Integer
        Get
            Return _sparklineWidth
        End Get
        Set(value As Integer)
            ' Clamped to 30..300 pixels. In the title bar this also shortens the text area by
            ' the same amount plus 10.
            If value < 30 Then value = 30
            If value > 300 Then value = 300
            _sparklineWidth = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the position of the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("Where to display the sparkline")>
    Public Property SparklinePositionMode As SparklinePosition
        Get
            Return _sparklinePosition
        End Get
        Set(value As SparklinePosition)
            ' Custom draws nothing, because OnPaint handles only TitleBarRight and BelowTitle.
            _sparklinePosition = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the line width of the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("The thickness of the sparkline")>
    Public Property SparklineLineWidth As Single
        Get
            Return _sparklineLineWidth
        End Get
        Set(value As Single)
            ' Clamped to 0.5..5 pixels.
            If value < 0.5F Then value = 0.5F
            If value > 5.0F Then value = 5.0F
            _sparklineLineWidth = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether to fill the area under the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("Fill the area under the sparkline with a gradient")>
    Public Property SparklineFillEnabled As Boolean
        Get
            Return _sparklineFillEnabled
        End Get
        Set(value As Boolean)
            ' The fill is drawn only when this is set and at least two points exist.
            _sparklineFillEnabled = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the fill color under the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("The fill color under the sparkline (use alpha for transparency)")>
    Public Property SparklineFillColor As Color
        Get
            Return _sparklineFillColor
        End Get
        Set(value As Color)
            ' Alpha sets the opacity at the top of the fade; the bottom is always fully
            ' transparent.
            _sparklineFillColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the right margin for the sparkline
    ''' </summary>
    <Category("Sparkline")>
    <Description("Right margin in pixels to keep sparkline away from rounded corner")>
    Public Property SparklineRightMargin As Integer
        Get
            Return _sparklineRightMargin
        End Get
        Set(value As Integer)
            ' Clamped to 5..100 pixels.
            If value < 5 Then value = 5
            If value > 100 Then value = 100
            _sparklineRightMargin = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets the sparkline data (read-only)
    ''' </summary>
    Public ReadOnly Property SparklineData As List(Of Double)
        Get
            ' Returns the internal list itself, not a copy. Changes made through it appear on
            ' the next paint but are not trimmed to SparklineMaxPoints and do not request a
            ' repaint.
            Return _sparklineData
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the title icon type
    ''' </summary>
    <Category("Title Bar")>
    <Description("Select an icon to display in the title bar")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property TitleIconStyle As TitleIconType
        Get
            Return _titleIcon
        End Get
        Set(value As TitleIconType)
            ' Direct enum access; TitleIcon below offers the same choice as text.
            _titleIcon = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the title icon by string name (for designer serialization)
    ''' </summary>
    <Category("Title Bar")>
    <Description("Icon to display: Temperature, Thermometer, Humidity, Pressure, etc.")>
    Public Property TitleIcon As String
        Get
            ' Returns the enum member name, such as "Gauge", which the setter accepts back.
            Return _titleIcon.ToString()
        End Get
        Set(value As String)
            ' Accepts either a case-insensitive member name or any string containing the
            ' matching glyph. Branches are tried in order and the first match wins.
            If String.IsNullOrEmpty(value) OrElse String.Equals(value, "None", StringComparison.OrdinalIgnoreCase) Then
                _titleIcon = TitleIconType.None
            ElseIf String.Equals(value, "Temperature", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔥") Then
                _titleIcon = TitleIconType.Temperature
            ElseIf String.Equals(value, "Thermometer", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🌡") Then
                _titleIcon = TitleIconType.Thermometer
            ElseIf String.Equals(value, "Snowflake", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("❄") Then
                _titleIcon = TitleIconType.Snowflake
            ElseIf String.Equals(value, "Sun", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("☀") Then
                _titleIcon = TitleIconType.Sun
            ElseIf String.Equals(value, "Humidity", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("💧") Then
                _titleIcon = TitleIconType.Humidity
            ElseIf String.Equals(value, "Water", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🌊") Then
                _titleIcon = TitleIconType.Water
            ElseIf String.Equals(value, "Pressure", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🎯") Then
                _titleIcon = TitleIconType.Pressure
            ElseIf String.Equals(value, "Gauge", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏱") Then
                _titleIcon = TitleIconType.Gauge
            ElseIf String.Equals(value, "Wind", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("💨") Then
                _titleIcon = TitleIconType.Wind
            ElseIf String.Equals(value, "Fan", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🌀") Then
                _titleIcon = TitleIconType.Fan
            ElseIf String.Equals(value, "Warning", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⚠") Then
                _titleIcon = TitleIconType.Warning
            ElseIf String.Equals(value, "Alert", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔔") Then
                _titleIcon = TitleIconType.Alert
            ElseIf String.Equals(value, "CheckMark", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("✅") Then
                _titleIcon = TitleIconType.CheckMark
            ElseIf String.Equals(value, "Power", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⚡") Then
                _titleIcon = TitleIconType.Power
            ElseIf String.Equals(value, "LightningBolt", StringComparison.OrdinalIgnoreCase) Then
                _titleIcon = TitleIconType.LightningBolt
            ElseIf String.Equals(value, "Gear", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⚙") Then
                _titleIcon = TitleIconType.Gear
            ElseIf String.Equals(value, "ChartBar", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📊") Then
                _titleIcon = TitleIconType.ChartBar
            ElseIf String.Equals(value, "ChartUp", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📈") Then
                _titleIcon = TitleIconType.ChartUp
            ElseIf String.Equals(value, "ChartDown", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📉") Then
                _titleIcon = TitleIconType.ChartDown
            ElseIf String.Equals(value, "Search", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔍") Then
                _titleIcon = TitleIconType.Search
            ElseIf String.Equals(value, "Clipboard", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📋") Then
                _titleIcon = TitleIconType.Clipboard
            ElseIf String.Equals(value, "History", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🕐") Then
                _titleIcon = TitleIconType.History
            ElseIf String.Equals(value, "Rewind", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏪") Then
                _titleIcon = TitleIconType.Rewind
            ElseIf String.Equals(value, "FastForward", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏩") Then
                _titleIcon = TitleIconType.FastForward
            ElseIf String.Equals(value, "LightBulb", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("💡") Then
                _titleIcon = TitleIconType.LightBulb
            ElseIf String.Equals(value, "Plug", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔌") Then
                _titleIcon = TitleIconType.Plug
            ElseIf String.Equals(value, "ToggleOn", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔛") Then
                _titleIcon = TitleIconType.ToggleOn
            ElseIf String.Equals(value, "TrafficLight", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🚦") Then
                _titleIcon = TitleIconType.TrafficLight
            ElseIf String.Equals(value, "OutputBox", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📤") Then
                _titleIcon = TitleIconType.OutputBox
            ElseIf String.Equals(value, "InputBox", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📥") Then
                _titleIcon = TitleIconType.InputBox
            ElseIf String.Equals(value, "Unlocked", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔓") Then
                _titleIcon = TitleIconType.Unlocked
            ElseIf String.Equals(value, "Locked", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔒") Then
                _titleIcon = TitleIconType.Locked
            ElseIf String.Equals(value, "Play", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("▶") Then
                _titleIcon = TitleIconType.Play
            ElseIf String.Equals(value, "Pause", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏸") Then
                _titleIcon = TitleIconType.Pause
            ElseIf String.Equals(value, "StopSign", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏹") Then
                _titleIcon = TitleIconType.StopSign
            ElseIf String.Equals(value, "NextStep", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏭") Then
                _titleIcon = TitleIconType.NextStep
            ElseIf String.Equals(value, "Refresh", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔄") Then
                _titleIcon = TitleIconType.Refresh
            ElseIf String.Equals(value, "Repeat", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🔁") Then
                _titleIcon = TitleIconType.Repeat
            ElseIf String.Equals(value, "Hourglass", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏳") Then
                _titleIcon = TitleIconType.Hourglass
            ElseIf String.Equals(value, "Finish", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🏁") Then
                _titleIcon = TitleIconType.Finish
            ElseIf String.Equals(value, "Rocket", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🚀") Then
                _titleIcon = TitleIconType.Rocket
            ElseIf String.Equals(value, "Ramp", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📐") Then
                _titleIcon = TitleIconType.Ramp
            ElseIf String.Equals(value, "Save", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("💾") Then
                _titleIcon = TitleIconType.Save
            ElseIf String.Equals(value, "Record", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏺") Then
                _titleIcon = TitleIconType.Record
            ElseIf String.Equals(value, "Memo", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📝") Then
                _titleIcon = TitleIconType.Memo
            ElseIf String.Equals(value, "FileBox", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🗄") Then
                _titleIcon = TitleIconType.FileBox
            ElseIf String.Equals(value, "Scroll", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📜") Then
                _titleIcon = TitleIconType.Scroll
            ElseIf String.Equals(value, "Notepad", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("🗒") Then
                _titleIcon = TitleIconType.Notepad
            ElseIf String.Equals(value, "Folder", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("📁") Then
                _titleIcon = TitleIconType.Folder
            ElseIf String.Equals(value, "Disc", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("💿") Then
                _titleIcon = TitleIconType.Disc
            ElseIf String.Equals(value, "Clock", StringComparison.OrdinalIgnoreCase) OrElse value.Contains("⏰") Then
                _titleIcon = TitleIconType.Clock
            Else
                ' Unrecognised text clears the icon rather than keeping the previous one.
                _titleIcon = TitleIconType.None
            End If
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets whether to show the title icon
    ''' </summary>
    <Category("Title Bar")>
    <Description("Show or hide the title icon")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property ShowTitleIcon As Boolean
        Get
            ' Derived, not stored: True whenever any icon is selected.
            Return _titleIcon <> TitleIconType.None
        End Get
        Set(value As Boolean)
            ' Setting True does nothing. An icon appears only when TitleIconStyle or TitleIcon
            ' selects one, and setting False discards the selection.
            If Not value Then
                _titleIcon = TitleIconType.None
                Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the title icon color
    ''' </summary>
    <Category("Title Bar")>
    <Description("The color of the title bar icon")>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Property TitleIconColor As Color
        Get
            Return _titleIconColor
        End Get
        Set(value As Color)
            ' The brush colour passed to the glyph draw.
            _titleIconColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets the title icon size
    ''' </summary>
    <Category("Title Bar")>
    <Description("The size of the title bar icon in pixels")>
    Public Property TitleIconSize As Integer
        Get
            Return _titleIconSize
        End Get
        Set(value As Integer)
            ' Clamped to 10..32 pixels. It sets both the icon box and the text offset of size
            ' plus 6.
            If value < 10 Then value = 10
            If value > 32 Then value = 32
            _titleIconSize = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Turning this off neither expands a collapsed panel nor stops a running animation. It
    ''' only blocks further state changes and removes the button at the next paint.
    ''' </summary>
    <Category("Collapse")>
    <Description("Whether the panel can be collapsed to show only the title bar.")>
    <DefaultValue(False)>
    Public Property Collapsible As Boolean
        Get
            Return _collapsible
        End Get
        Set(value As Boolean)
            _collapsible = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The state flips and CollapsedChanged is raised immediately, while the height may still
    ''' be animating. Assignments are ignored unless Collapsible is set and the value actually
    ''' differs.
    ''' </summary>
    <Category("Collapse")>
    <Description("Whether the panel is currently collapsed.")>
    <DefaultValue(False)>
    Public Property Collapsed As Boolean
        Get
            Return _collapsed
        End Get
        Set(value As Boolean)
            If _collapsible AndAlso _collapsed <> value Then
                _collapsed = value
                If _animateCollapse Then
                    StartCollapseAnimation()
                Else
                    ApplyCollapseState()
                End If
                ' Raised right after the animation starts, so handlers see the new Collapsed
                ' value but possibly the old Height.
                OnCollapsedChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Values below CollapsedHeight become CollapsedHeight + 50: 30 with a collapsed height of
    ''' 40 gives 90. When expanded, the panel resizes at once without animation.
    ''' </summary>
    <Category("Collapse")>
    <Description("The height of the panel when expanded.")>
    <DefaultValue(200)>
    Public Property ExpandedHeight As Integer
        Get
            Return _expandedHeight
        End Get
        Set(value As Integer)
            If value < _collapsedHeight Then value = _collapsedHeight + 50
            _expandedHeight = value
            If Not _collapsed Then
                Height = _expandedHeight
            End If
        End Set
    End Property

    <Category("Collapse")>
    <Description("The height of the panel when collapsed.")>
    <DefaultValue(40)>
    Public Property CollapsedHeight As Integer
        Get
            Return _collapsedHeight
        End Get
        Set(value As Integer)
            ' Heights under 20 become 20. When collapsed, the panel resizes at once without
            ' animation.
            If value < 20 Then value = 20
            _collapsedHeight = value
            If _collapsed Then
                Height = _collapsedHeight
            End If
        End Set
    End Property

    <Category("Collapse")>
    <Description("Whether to show the collapse/expand button in the title bar.")>
    <DefaultValue(True)>
    Public Property ShowCollapseButton As Boolean
        Get
            Return _showCollapseButton
        End Get
        Set(value As Boolean)
            ' Hiding the button leaves Collapse, Expand and ToggleCollapse working. It also
            ' removes the 30-pixel shift of a title-bar sparkline.
            _showCollapseButton = value
            Invalidate()
        End Set
    End Property

    <Category("Collapse")>
    <Description("The color of the collapse/expand button.")>
    Public Property CollapseButtonColor As Color
        Get
            Return _collapseButtonColor
        End Get
        Set(value As Color)
            ' Colours the chevron strokes only; the circle behind them stays translucent
            ' white.
            _collapseButtonColor = value
            Invalidate()
        End Set
    End Property

    <Category("Collapse")>
    <Description("Whether to animate the collapse/expand transition.")>
    <DefaultValue(True)>
    Public Property AnimateCollapse As Boolean
        Get
            Return _animateCollapse
        End Get
        Set(value As Boolean)
            ' Read only when Collapsed changes, so switching it does not stop an animation
            ' already running.
            _animateCollapse = value
        End Set
    End Property

    <Category("Collapse")>
    <Description("The animation speed in milliseconds (lower = faster).")>
    <DefaultValue(15)>
    Public Property CollapseAnimationSpeed As Integer
        Get
            Return _collapseAnimationSpeed
        End Get
        Set(value As Integer)
            ' Clamped to 5..100 ms and applied to the timer at once, including mid-animation.
            _collapseAnimationSpeed = Math.Max(5, Math.Min(100, value))
            If collapseTimer IsNot Nothing Then
                collapseTimer.Interval = _collapseAnimationSpeed
            End If
        End Set
    End Property

    <Category("Collapse")>
    <Description("The number of animation steps (higher = smoother).")>
    <DefaultValue(10)>
    Public Property CollapseAnimationSteps As Integer
        Get
            Return _collapseAnimationSteps
        End Get
        Set(value As Integer)
            ' Clamped to 3..30. The tick handler reads it each time, so a change affects an
            ' animation already in progress.
            _collapseAnimationSteps = Math.Max(3, Math.Min(30, value))
        End Set
    End Property

    ''' <summary>
    ''' Acts only when the panel can collapse and is currently expanded; it goes through the
    ''' Collapsed setter, so animation and the event follow.
    ''' </summary>
    Public Sub Collapse()
        If _collapsible AndAlso Not _collapsed Then
            Collapsed = True
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the panel can collapse and is currently collapsed.
    ''' </summary>
    Public Sub Expand()
        If _collapsible AndAlso _collapsed Then
            Collapsed = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless Collapsible is set. Each click on the button lands here.
    ''' </summary>
    Public Sub ToggleCollapse()
        If _collapsible Then
            Collapsed = Not Collapsed
        End If
    End Sub

    Private Sub StartCollapseAnimation()
        ' The target comes from the already-updated _collapsed flag. If the timer is still
        ' running from an earlier toggle, it continues from the current height toward the new
        ' target.
        _targetHeight = If(_collapsed, _collapsedHeight, _expandedHeight)
        If collapseTimer IsNot Nothing Then
            collapseTimer.Start()
        Else
            ' With no timer the height jumps straight to its final value.
            ApplyCollapseState()
        End If
    End Sub

    Private Sub ApplyCollapseState()
        ' Jumps straight to the final height; the resize lays out docked children again.
        Height = If(_collapsed, _collapsedHeight, _expandedHeight)
        Invalidate()
    End Sub

    Private Sub CollapseTimer_Tick(sender As Object, e As EventArgs)
        ' The step is a fixed share of the full travel, not of the remaining distance, so the
        ' motion is linear. Heights 200 and 40 with 10 steps give 16 pixels per tick, reaching
        ' the target in 10 ticks, about 150 ms at the nominal 15 ms interval.
        Dim heightDiff As Integer = Math.Max(1, Math.Abs(_expandedHeight - _collapsedHeight) \ _collapseAnimationSteps)
        If Height < _targetHeight Then
            ' Min and Max stop the last step from overshooting. With 8 pixels left and a
            ' 16-pixel step, the height lands exactly on the target.
            Height = Math.Min(Height + heightDiff, _targetHeight)
        ElseIf Height > _targetHeight Then
            Height = Math.Max(Height - heightDiff, _targetHeight)
        End If
        ' Stops once the target is reached. The next Collapsed change starts the timer again.
        If Height = _targetHeight Then
            collapseTimer.Stop()
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' Raised through OnCollapsedChanged whenever Collapsed actually changes value.
    ''' </summary>
    Public Event CollapsedChanged As EventHandler

    ''' <summary>
    ''' The base implementation only raises CollapsedChanged, so an override must call it for
    ''' the event to keep firing.
    ''' </summary>
    Protected Overridable Sub OnCollapsedChanged(e As EventArgs)
        RaiseEvent CollapsedChanged(Me, e)
    End Sub

End Class
