Imports System.ComponentModel
Imports System.Drawing.Drawing2D

''' <summary>
''' An on/off switch drawn as a rounded track with a sliding knob. A click flips Checked before
''' the Click event is raised, so Click handlers read the new state; CheckedChanged lets a data
''' binding on Checked follow the switch.
''' </summary>
<ToolboxItem(True)>
<DefaultEvent("CheckedChanged")>
Public Class ModernToggleSwitch
    Inherits Control

#Region "Private Fields"
    Private _checked As Boolean = False
    Private _switchStyle As ToggleSwitchStyle = ToggleSwitchStyle.Modern
    Private _onColor As Color = Color.FromArgb(0, 120, 215)
    Private _offColor As Color = Color.FromArgb(180, 180, 180)
    Private _knobColor As Color = Color.White
    Private _borderColor As Color = Color.FromArgb(100, 100, 100)
    Private _textColor As Color = Color.FromArgb(30, 30, 30)
#End Region

#Region "Switch Style Enum"
    Public Enum ToggleSwitchStyle
        Modern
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
        Size = New Size(60, 28)
        Cursor = Cursors.Hand
    End Sub
#End Region

#Region "Events"
    <Category("Behavior")>
    Public Event CheckedChanged As EventHandler
#End Region

#Region "Public Properties"
    <Category("Behavior")>
    <DefaultValue(False)>
    <Bindable(True)>
    Public Property Checked As Boolean
        Get
            Return _checked
        End Get
        Set(value As Boolean)
            If _checked <> value Then
                _checked = value
                Invalidate()
                OnCheckedChanged(EventArgs.Empty)
            End If
        End Set
    End Property

    <Category("Appearance")>
    <DefaultValue(ToggleSwitchStyle.Modern)>
    Public Property SwitchStyle As ToggleSwitchStyle
        Get
            Return _switchStyle
        End Get
        Set(value As ToggleSwitchStyle)
            _switchStyle = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property OnColor As Color
        Get
            Return _onColor
        End Get
        Set(value As Color)
            _onColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property OffColor As Color
        Get
            Return _offColor
        End Get
        Set(value As Color)
            _offColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property KnobColor As Color
        Get
            Return _knobColor
        End Get
        Set(value As Color)
            _knobColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property BorderColor As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property TextColor As Color
        Get
            Return _textColor
        End Get
        Set(value As Color)
            _textColor = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Protected Methods"
    Protected Overridable Sub OnCheckedChanged(e As EventArgs)
        RaiseEvent CheckedChanged(Me, e)
    End Sub

    ''' <summary>
    ''' Flips the state first, so handlers of Click see the new Checked value.
    ''' </summary>
    Protected Overrides Sub OnClick(e As EventArgs)
        Checked = Not Checked
        MyBase.OnClick(e)
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

    ''' <summary>
    ''' The track fills the control; the knob sits at the right when on and at the left when off,
    ''' and the text is written in the free half of the track.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        Dim track As New Rectangle(0, 0, Width - 1, Height - 1)
        If track.Width <= 0 OrElse track.Height <= 0 Then Return
        Dim radius = track.Height

        Using path As New GraphicsPath()
            path.AddArc(track.X, track.Y, radius, radius, 90, 180)
            path.AddArc(track.Right - radius, track.Y, radius, radius, 270, 180)
            path.CloseFigure()
            Using fill As New SolidBrush(If(Enabled, If(_checked, _onColor, _offColor), Color.LightGray))
                g.FillPath(fill, path)
            End Using
            Using pen As New Pen(_borderColor)
                g.DrawPath(pen, path)
            End Using
        End Using

        Dim knobSize = track.Height - 4
        Dim knobX = If(_checked, track.Right - knobSize - 2, track.X + 2)
        Using knob As New SolidBrush(_knobColor)
            g.FillEllipse(knob, knobX, track.Y + 2, knobSize, knobSize)
        End Using

        If Not String.IsNullOrEmpty(Text) Then
            Dim textArea = If(_checked,
                New Rectangle(track.X + 4, track.Y, track.Width - knobSize - 8, track.Height),
                New Rectangle(track.X + knobSize + 4, track.Y, track.Width - knobSize - 8, track.Height))
            TextRenderer.DrawText(g, Text, Font, textArea, _textColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
        End If
    End Sub
#End Region

End Class
