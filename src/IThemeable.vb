''' <summary>
''' Implemented by types that recolour themselves from a ThemeManager.ThemeColors set.
''' </summary>
Public Interface IThemeable
    Sub ApplyTheme(colors As ThemeManager.ThemeColors)
End Interface
