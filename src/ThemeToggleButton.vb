''' <summary>
''' Button control that cycles through theme modes: Light → Dark → System
''' </summary>
Public Class ThemeToggleButton
    Inherits Button

    Public Sub New()
        MyBase.New()
        ' The flat style is required for the FlatAppearance colours set in UpdateAppearance to
        ' take effect.
        FlatStyle = FlatStyle.Flat
        Text = GetButtonText()
        Size = New Size(100, 30)
        UpdateAppearance()
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        ' The base call runs first, so Click handlers attached to the button see the mode from
        ' before this click.
        MyBase.OnClick(e)

        ' Cycle through themes: Light → Dark → System → Light
        Select Case ThemeManager.CurrentMode
            ' Each click moves one step: Light to Dark, Dark to System, System to Light; any
            ' other mode value is left unchanged.
            Case ThemeManager.ThemeMode.Light
                ThemeManager.CurrentMode = ThemeManager.ThemeMode.Dark
            Case ThemeManager.ThemeMode.Dark
                ThemeManager.CurrentMode = ThemeManager.ThemeMode.System
            Case ThemeManager.ThemeMode.System
                ThemeManager.CurrentMode = ThemeManager.ThemeMode.Light
        End Select

        ' Update button appearance
        Text = GetButtonText()
        ' This runs after the mode change so that ThemeManager.Colors gives the new palette.
        UpdateAppearance()

        ' Apply theme to the form
        Dim parentForm = FindForm()
        ' FindForm returns Nothing when the button is not on a form; then only the button
        ' itself is restyled.
        If parentForm IsNot Nothing Then
            ThemeManager.ApplyTheme(parentForm, Nothing)
        End If
    End Sub

    Private Function GetButtonText() As String
        Select Case ThemeManager.CurrentMode
            Case ThemeManager.ThemeMode.Light
                Return "☀️ Light"
            Case ThemeManager.ThemeMode.Dark
                Return "🌙 Dark"
            Case ThemeManager.ThemeMode.System
                Return "🖥️ System"
            Case Else
                ' This fallback covers a mode value outside the three handled above.
                Return "Theme"
        End Select
    End Function

    Private Sub UpdateAppearance()
        Dim colors = ThemeManager.Colors

        ' Hover colour is set through FlatAppearance, which only applies because FlatStyle is
        ' Flat.
        BackColor = colors.ButtonBackground
        ForeColor = colors.ButtonText
        FlatAppearance.BorderColor = colors.Border
        FlatAppearance.MouseOverBackColor = colors.ButtonHover
    End Sub

End Class
