''' <summary>
''' Theme extensions for RoundedPanel control
''' </summary>
Public Module RoundedPanelThemeExtension

    ''' <summary>
    ''' Apply theme colors to a RoundedPanel control
    ''' </summary>
    Public Sub ApplyThemeColors(panel As Object, colors As ThemeManager.ThemeColors)
        ' Use reflection to access the properties since we can't directly reference the UserControl

        Dim panelType = panel.GetType()

        ' Set BackColor
        SetPropertyIfExists(panel, panelType, "BackColor", colors.Card)

        ' Set TitleBarColor
        SetPropertyIfExists(panel, panelType, "TitleBarColor", colors.PanelTitleBar)

        ' Set TitleTextColor
        SetPropertyIfExists(panel, panelType, "TitleTextColor", colors.PanelTitleText)

        ' Set BorderColor
        SetPropertyIfExists(panel, panelType, "BorderColor", colors.Border)

        ' Invalidate to force repaint
        Try
            ' Type.EmptyTypes selects the parameterless Invalidate overload, and ?. skips the
            ' call when no such method exists; any exception is swallowed so a repaint failure
            ' never aborts theming.
            panelType.GetMethod("Invalidate", Type.EmptyTypes)?.Invoke(panel, Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a public property by name on the given type and writes it only if it exists and
    ''' is writable; a missing property, a read-only one or a SetValue failure such as a Color
    ''' given to a property of another type all end silently with nothing changed.
    ''' </summary>
    Private Sub SetPropertyIfExists(obj As Object, objType As Type, propName As String, value As Object)
        Try
            Dim prop = objType.GetProperty(propName)
            If prop IsNot Nothing AndAlso prop.CanWrite Then
                prop.SetValue(obj, value)
            End If
        Catch
        End Try
    End Sub
End Module

''' <summary>
''' Theme extensions for ModernToggleSwitch control
''' </summary>
Public Module ToggleSwitchThemeExtension

    ''' <summary>
    ''' Uses the same reflection pattern as the panel version, so any object exposing writable
    ''' properties with these names is themed, whatever its actual type.
    ''' </summary>
    Public Sub ApplyThemeColors(toggle As Object, colors As ThemeManager.ThemeColors)
        Dim toggleType = toggle.GetType()

        ' Set control-specific colors
        SetPropertyIfExists(toggle, toggleType, "OnColor", colors.Accent)
        ' OffColor comes from ThemeManager.IsDarkMode at call time, not from the colors
        ' argument, so passing a palette for the other mode gives a mixed result: grey
        ' 80,80,80 in dark mode, 180,180,180 in light.
        SetPropertyIfExists(toggle, toggleType, "OffColor", If(ThemeManager.IsDarkMode,
            System.Drawing.Color.FromArgb(80, 80, 80),
            System.Drawing.Color.FromArgb(180, 180, 180)))
        ' The knob takes the card colour, so it matches the surface of a RoundedPanel themed
        ' with the same palette.
        SetPropertyIfExists(toggle, toggleType, "KnobColor", colors.Card)

        ' Set border color
        SetPropertyIfExists(toggle, toggleType, "BorderColor", colors.Border)

        ' Set text color
        SetPropertyIfExists(toggle, toggleType, "TextColor", colors.TextPrimary)

        ' Force repaint
        Try
            toggleType.GetMethod("Invalidate", Type.EmptyTypes)?.Invoke(toggle, Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' This is a private copy of the helper in each module; a change to one copy does not reach
    ''' the others.
    ''' </summary>
    Private Sub SetPropertyIfExists(obj As Object, objType As Type, propName As String, value As Object)
        Try
            Dim prop = objType.GetProperty(propName)
            If prop IsNot Nothing AndAlso prop.CanWrite Then
                prop.SetValue(obj, value)
            End If
        Catch
        End Try
    End Sub
End Module

''' <summary>
''' Theme extensions for DoubleTrackBar control
''' </summary>
Public Module DoubleTrackBarThemeExtension

    ''' <summary>
    ''' The colour choices here match CustomControlThemer.ApplyToDoubleTrackBar; keep the two in
    ''' step when one changes.
    ''' </summary>
    Public Sub ApplyThemeColors(trackBar As Object, colors As ThemeManager.ThemeColors)
        Dim trackType = trackBar.GetType()

        ' Set track colors
        SetPropertyIfExists(trackBar, trackType, "TrackColor", If(ThemeManager.IsDarkMode,
            System.Drawing.Color.FromArgb(60, 60, 60),
            System.Drawing.Color.FromArgb(200, 200, 200)))
        ' A border, range and thumb property each succeeds or fails on its own, so a control
        ' lacking some of these names still gets the rest.
        SetPropertyIfExists(trackBar, trackType, "TrackBorderColor", colors.Border)
        SetPropertyIfExists(trackBar, trackType, "SelectedRangeColor", colors.Accent)

        ' Set thumb colors
        SetPropertyIfExists(trackBar, trackType, "ThumbColor", colors.Accent)
        ' Hover and pressed thumbs use the light and dark accent variants, while the resting
        ' thumb and the selected range share the plain accent.
        SetPropertyIfExists(trackBar, trackType, "ThumbHoverColor", colors.AccentLight)
        SetPropertyIfExists(trackBar, trackType, "ThumbPressedColor", colors.AccentDark)
        SetPropertyIfExists(trackBar, trackType, "ThumbBorderColor", colors.AccentDark)

        ' Set tick color
        SetPropertyIfExists(trackBar, trackType, "TickColor", colors.TextSecondary)

        ' Set container colors
        SetPropertyIfExists(trackBar, trackType, "ForeColor", colors.TextPrimary)
        ' The track bar sits on the window background, unlike the panel, which uses the card
        ' colour.
        SetPropertyIfExists(trackBar, trackType, "BackColor", colors.Background)

        ' Force repaint
        Try
            ' This runs after all property writes so that one repaint shows every new colour
            ' together.
            trackType.GetMethod("Invalidate", Type.EmptyTypes)?.Invoke(trackBar, Nothing)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A write that fails here is skipped silently, the same as in the other modules' helpers.
    ''' </summary>
    Private Sub SetPropertyIfExists(obj As Object, objType As Type, propName As String, value As Object)
        Try
            Dim prop = objType.GetProperty(propName)
            If prop IsNot Nothing AndAlso prop.CanWrite Then
                prop.SetValue(obj, value)
            End If
        Catch
        End Try
    End Sub
End Module

''' <summary>
''' Universal helper to theme custom controls based on their type
''' </summary>
Public Class CustomControlThemer

    ''' <summary>
    ''' This is shared across all calls and read by every ApplyTo helper, so it must be set
    ''' before they run; two threads theming at once could overwrite it midway.
    ''' </summary>
    Private Shared _colors As ThemeManager.ThemeColors

    ''' <summary>
    ''' Automatically detect control type and apply appropriate theme
    ''' </summary>
    Public Shared Sub ApplyToControl(ctrl As Control, colors As ThemeManager.ThemeColors)
        ' Stored first because the helpers below take no colors parameter and read this field
        ' instead.
        _colors = colors

        ' The match uses the runtime type's simple Name, without namespace or inheritance, so
        ' a subclass with another name matches nothing; with no Case Else, an unknown type is
        ' left untouched.
        Select Case ctrl.GetType().Name

            Case "RoundedPanel"
                ApplyToRoundedPanel(ctrl)

            Case "ModernToggleSwitch"
                ApplyToToggleSwitch(ctrl)

            Case "ModernLedIndicator"
                ApplyToLedIndicator(ctrl)

            Case "DoubleTrackBar"
                ApplyToDoubleTrackBar(ctrl)

            Case "CollapsiblePanelButton"
                ApplyToCollapsibleButton(ctrl)

        End Select
    End Sub

    ''' <summary>
    ''' This mirrors RoundedPanelThemeExtension, but calls Invalidate directly because ctrl is
    ''' typed as Control.
    ''' </summary>
    Private Shared Sub ApplyToRoundedPanel(ctrl As Control)
        SetProperty(ctrl, "BackColor", _colors.Card)
        SetProperty(ctrl, "TitleBarColor", _colors.PanelTitleBar)
        SetProperty(ctrl, "TitleTextColor", _colors.PanelTitleText)
        SetProperty(ctrl, "BorderColor", _colors.Border)
        ctrl.Invalidate()
    End Sub

    ''' <summary>
    ''' Unlike ToggleSwitchThemeExtension, this path never sets TextColor.
    ''' </summary>
    Private Shared Sub ApplyToToggleSwitch(ctrl As Control)
        SetProperty(ctrl, "OnColor", _colors.Accent)
        SetProperty(ctrl, "OffColor", If(ThemeManager.IsDarkMode,
            System.Drawing.Color.FromArgb(80, 80, 80),
            System.Drawing.Color.FromArgb(180, 180, 180)))
        SetProperty(ctrl, "KnobColor", _colors.Card)
        SetProperty(ctrl, "BorderColor", _colors.Border)
        ctrl.Invalidate()
    End Sub

    ''' <summary>
    ''' Only the border follows the theme; any other colour on the indicator is left as it was.
    ''' </summary>
    Private Shared Sub ApplyToLedIndicator(ctrl As Control)
        SetProperty(ctrl, "BorderColor", _colors.Border)
        ' LED colors (On/Off) typically stay fixed, but border adapts
        ctrl.Invalidate()
    End Sub

    ''' <summary>
    ''' The track grey is picked from IsDarkMode (60 dark, 200 light) rather than from the
    ''' palette.
    ''' </summary>
    Private Shared Sub ApplyToDoubleTrackBar(ctrl As Control)
        SetProperty(ctrl, "TrackColor", If(ThemeManager.IsDarkMode,
            System.Drawing.Color.FromArgb(60, 60, 60),
            System.Drawing.Color.FromArgb(200, 200, 200)))
        SetProperty(ctrl, "TrackBorderColor", _colors.Border)
        SetProperty(ctrl, "SelectedRangeColor", _colors.Accent)

        SetProperty(ctrl, "ThumbColor", _colors.Accent)
        SetProperty(ctrl, "ThumbHoverColor", _colors.AccentLight)
        SetProperty(ctrl, "ThumbPressedColor", _colors.AccentDark)
        SetProperty(ctrl, "ThumbBorderColor", _colors.AccentDark)
        SetProperty(ctrl, "TickColor", _colors.TextSecondary)

        ' BackColor and ForeColor belong to Control, so they are assigned directly without
        ' reflection.
        ctrl.BackColor = _colors.Background
        ctrl.ForeColor = _colors.TextPrimary
        ctrl.Invalidate()
    End Sub

    ''' <summary>
    ''' The arrow uses TextOnAccent because it is drawn on top of the accent-coloured button
    ''' face.
    ''' </summary>
    Private Shared Sub ApplyToCollapsibleButton(ctrl As Control)
        SetProperty(ctrl, "ButtonColor", _colors.Accent)
        SetProperty(ctrl, "HoverColor", _colors.AccentLight)
        SetProperty(ctrl, "PressedColor", _colors.AccentDark)
        SetProperty(ctrl, "ArrowColor", _colors.TextOnAccent)
        ctrl.Invalidate()
    End Sub

    ''' <summary>
    ''' The property is resolved per call from the object's runtime type; a missing, read-only
    ''' or mistyped property is skipped without error.
    ''' </summary>
    Private Shared Sub SetProperty(obj As Object, propName As String, value As Object)
        Try
            Dim prop = obj.GetType().GetProperty(propName)
            If prop IsNot Nothing AndAlso prop.CanWrite Then
                prop.SetValue(obj, value)
            End If
        Catch
        End Try
    End Sub
End Class
