''' <summary>
''' Helper methods for easier theme application
''' </summary>
Public Module ThemeExtensions

    ''' <summary>
    ''' Apply current theme to a form
    ''' </summary>
    Public Sub ApplyCurrentTheme(form As Form)
        ' Nothing is passed as the second argument of the form overload of
        ' ThemeManager.ApplyTheme.
        ThemeManager.ApplyTheme(form, Nothing)
    End Sub

    ''' <summary>
    ''' Apply current theme to a control
    ''' </summary>
    Public Sub ApplyCurrentTheme(control As Control)
        ' For a Form argument, overload resolution picks the more specific Form overload
        ' above, not this one.
        ThemeManager.ApplyTheme(control)
    End Sub

End Module
