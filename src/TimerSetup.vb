''' <summary>
''' Code half of the partial form whose controls are built by InitializeComponent.
''' </summary>
Public Class TimerSetup


    ''' <summary>
    ''' Runs on Load, before the form is first shown; theming precedes scaling.
    ''' </summary>
    Private Sub TimerSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Apply global theme to this form
        ThemeManager.ApplyTheme(Me)

        ' Scale the form
        FormScaler.ScaleForm(Me)
    End Sub
End Class
