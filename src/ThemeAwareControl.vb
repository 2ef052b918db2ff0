''' <summary>
''' Base class for controls that need to support theming
''' Provides automatic theme integration
''' </summary>
Public MustInherit Class ThemeAwareControl
    Inherits Control
    Implements IThemeable

    ''' <summary>
    ''' This stays Nothing until ThemeColors is first read or ApplyTheme stores a palette.
    ''' </summary>
    Private _themeColors As ThemeManager.ThemeColors

    ''' <summary>
    ''' Gets the current theme colors
    ''' </summary>
    Protected ReadOnly Property ThemeColors As ThemeManager.ThemeColors
        Get
            ' The cache is filled lazily on first read; after that a later theme change is
            ' seen only through ApplyTheme replacing it.
            If _themeColors Is Nothing Then
                _themeColors = ThemeManager.Colors
            End If
            Return _themeColors
        End Get
    End Property

    ''' <summary>
    ''' Gets whether dark mode is active
    ''' </summary>
    Protected ReadOnly Property IsDarkMode As Boolean
        Get
            ' Unlike ThemeColors, this is read live on each access and is never cached.
            Return ThemeManager.IsDarkMode
        End Get
    End Property

    Protected Sub New()
        MyBase.New()
        ' The handler subscribes to a shared event, which keeps a reference to this control
        ' until Dispose removes it.
        AddHandler ThemeManager.ThemeChanged, AddressOf OnThemeChangedInternal
    End Sub

    ''' <summary>
    ''' Apply theme colors (IThemeable implementation)
    ''' </summary>
    Public Overridable Sub ApplyTheme(colors As ThemeManager.ThemeColors) Implements IThemeable.ApplyTheme
        ' The colours are stored before OnThemeApplied runs, so overrides reading ThemeColors
        ' see the new palette.
        _themeColors = colors
        OnThemeApplied()
        Invalidate()
    End Sub

    ''' <summary>
    ''' Override this to apply theme colors to your control
    ''' </summary>
    Protected Overridable Sub OnThemeApplied()
        ' Override in derived classes
    End Sub

    Private Sub OnThemeChangedInternal(sender As Object, e As ThemeManager.ThemeChangedEventArgs)
        ' The palette is re-read from ThemeManager at the moment the event fires; the event
        ' arguments are not used.
        ApplyTheme(ThemeManager.Colors)
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        If disposing Then
            ' AddressOf builds an equivalent delegate, so this removes the subscription;
            ' without it a disposed control would still receive theme changes and stay
            ' reachable.
            RemoveHandler ThemeManager.ThemeChanged, AddressOf OnThemeChangedInternal
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
