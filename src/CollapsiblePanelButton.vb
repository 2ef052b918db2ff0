Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' The narrow button beside a collapsible side panel. It draws an arrow pointing the way a click
''' will move the panel edge and raises ToggleRequested on click; the layout manager decides what
''' happens and sets IsExpanded to the target state.
''' </summary>
<ToolboxItem(False)>
Public Class CollapsiblePanelButton
    Inherits Control

#Region "Private Fields"
    Private _direction As CollapseDirection = CollapseDirection.Left
    Private _isExpanded As Boolean = True
    Private _buttonColor As Color = Color.FromArgb(0, 120, 215)
    Private _hoverColor As Color = Color.FromArgb(40, 150, 235)
    Private _pressedColor As Color = Color.FromArgb(0, 90, 170)
    Private _arrowColor As Color = Color.White
    Private _hovering As Boolean = False
    Private _pressed As Boolean = False
#End Region

#Region "Direction Enum"
    ''' <summary>
    ''' The side the panel collapses toward: Left for the left panel, Right for the right one.
    ''' </summary>
    Public Enum CollapseDirection
        Left
        Right
    End Enum
#End Region

#Region "Constructor"
    Public Sub New()
        SetStyle(ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or
                 ControlStyles.ResizeRedraw, True)
        DoubleBuffered = True
        BackColor = Color.Transparent
        Size = New Size(16, 60)
        Cursor = Cursors.Hand
    End Sub
#End Region

#Region "Events"
    Public Event ToggleRequested As EventHandler
#End Region

#Region "Public Properties"
    <DefaultValue(CollapseDirection.Left)>
    Public Property Direction As CollapseDirection
        Get
            Return _direction
        End Get
        Set(value As CollapseDirection)
            _direction = value
            Invalidate()
        End Set
    End Property

    <DefaultValue(True)>
    Public Property IsExpanded As Boolean
        Get
            Return _isExpanded
        End Get
        Set(value As Boolean)
            _isExpanded = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    Public Property ButtonColor As Color
        Get
            Return _buttonColor
        End Get
        Set(value As Color)
            _buttonColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    Public Property HoverColor As Color
        Get
            Return _hoverColor
        End Get
        Set(value As Color)
            _hoverColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    Public Property PressedColor As Color
        Get
            Return _pressedColor
        End Get
        Set(value As Color)
            _pressedColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    Public Property ArrowColor As Color
        Get
            Return _arrowColor
        End Get
        Set(value As Color)
            _arrowColor = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Takes the face colour from the theme; hover and pressed shades are derived from it.
    ''' </summary>
    Public Sub ApplyTheme(primaryColor As Color)
        _buttonColor = primaryColor
        _hoverColor = ControlPaint.Light(primaryColor, 0.3F)
        _pressedColor = ControlPaint.Dark(primaryColor, 0.1F)
        Invalidate()
    End Sub
#End Region

#Region "Protected Methods"
    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        RaiseEvent ToggleRequested(Me, EventArgs.Empty)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        _hovering = True
        Invalidate()
        MyBase.OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        _hovering = False
        _pressed = False
        Invalidate()
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        _pressed = True
        Invalidate()
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        _pressed = False
        Invalidate()
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' An expanded panel shows an arrow toward its own side (collapse), a collapsed one an arrow
    ''' away from it (expand).
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim face As New Rectangle(0, 0, Width - 1, Height - 1)
        If face.Width <= 0 OrElse face.Height <= 0 Then Return
        Dim fill = If(_pressed, _pressedColor, If(_hovering, _hoverColor, _buttonColor))
        Using brush As New SolidBrush(fill)
            g.FillRectangle(brush, face)
        End Using

        Dim pointsLeft = (_direction = CollapseDirection.Left) = _isExpanded
        Dim cx = face.Width / 2.0F, cy = face.Height / 2.0F
        Dim half = Math.Min(face.Width, face.Height) / 4.0F
        Dim arrow = If(pointsLeft,
            {New PointF(cx + half / 2, cy - half), New PointF(cx - half / 2, cy), New PointF(cx + half / 2, cy + half)},
            {New PointF(cx - half / 2, cy - half), New PointF(cx + half / 2, cy), New PointF(cx - half / 2, cy + half)})
        Using pen As New Pen(_arrowColor, 2)
            g.DrawLines(pen, arrow)
        End Using
    End Sub
#End Region

End Class
