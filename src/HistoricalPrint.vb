''' <summary>
''' Partial class; InitializeComponent in the designer half builds its notes box and label.
''' </summary>
Public Class HistoricalPrint
    Private Sub HistoricalPrint_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
