Imports System.ComponentModel

''' <summary>
''' A panel that stores colour and title settings for a rounded, titled card and repaints whenever
''' they change. Each public property writes its backing field and invalidates the control.
''' ApplyTheme, called through IThemeable, takes a ThemeColors set, replaces the background, title
''' and border colours, recolours direct child labels and buttons, and then invalidates once.
''' </summary>
Public Class ThemedRoundedPanelExample
    Inherits Panel
    Implements IThemeable

    Private _cornerRadius As Integer = 10
    Private _borderColor As Color = Color.FromArgb(200, 200, 200)
    Private _borderWidth As Integer = 1
    Private _titleBarHeight As Integer = 30
    Private _titleBarColor As Color = Color.FromArgb(0, 120, 212)
    Private _titleTextColor As Color = Color.White
    Private _titleText As String = "Title"

    ''' <summary>
    ''' Hidden from the property grid and left out of designer-generated code, so these values start
    ''' at the field defaults and change only at runtime, through code or ApplyTheme.
    ''' </summary>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property CornerRadius As Integer
        Get
            Return _cornerRadius
        End Get
        Set(value As Integer)
            ' Any value is accepted unchecked, and every assignment queues a repaint, even when
            ' the value is the same.
            _cornerRadius = value
            Invalidate()
        End Set
    End Property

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

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property TitleBarColor As Color
        Get
            Return _titleBarColor
        End Get
        Set(value As Color)
            _titleBarColor = value
            Invalidate()
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property TitleTextColor As Color
        Get
            Return _titleTextColor
        End Get
        Set(value As Color)
            _titleTextColor = value
            Invalidate()
        End Set
    End Property

    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <Browsable(False)>
    Public Property TitleText As String
        Get
            Return _titleText
        End Get
        Set(value As String)
            _titleText = value
            Invalidate()
        End Set
    End Property

    Public Sub ApplyTheme(colors As ThemeManager.ThemeColors) Implements IThemeable.ApplyTheme
        BackColor = colors.Card
        ' The backing fields are written directly instead of through the properties, so these
        ' three changes share the single Invalidate at the end rather than each queuing their own.
        _titleBarColor = colors.PanelTitleBar
        _titleTextColor = colors.PanelTitleText
        _borderColor = colors.Border

        ' Only direct children are visited, so controls inside nested containers keep their
        ' colours, as do children that are neither Label nor Button.
        For Each ctrl As Control In Controls
            If TypeOf ctrl Is Label Then
                ctrl.ForeColor = colors.TextPrimary
            ElseIf TypeOf ctrl Is Button Then
                Dim btn As Button = DirectCast(ctrl, Button)
                btn.BackColor = colors.ButtonBackground
                btn.ForeColor = colors.ButtonText
            End If
        Next
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub
End Class
