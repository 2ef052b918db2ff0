Public Class AnalogInformation
    ''' <summary>
    ''' Hands the window to FormScaler.ScaleForm on load, before it first appears.
    ''' </summary>
    Private Sub AnalogInformation_Load(sender As Object, e As EventArgs) Handles Me.Load
        FormScaler.ScaleForm(Me)
    End Sub
End Class
