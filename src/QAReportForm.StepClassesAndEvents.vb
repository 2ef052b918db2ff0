Imports Profile.Utility.ReportDataAccess
Imports ChartDirector
Imports System.Drawing.Printing

Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form

    ' ==================== PRINT ====================
    Private Sub PrintBtn_Click(sender As System.Object, e As System.EventArgs) Handles PrintBtn.Click
        Try
            Dim pd As New PrintDocument()
            ' The handler captures the form at its current on-screen size and scales that image
            ' into the page's margin rectangle, then frees the bitmap.
            AddHandler pd.PrintPage, Sub(s As Object, pe As PrintPageEventArgs)
                Dim bmp As New Bitmap(Me.Width, Me.Height)
                Me.DrawToBitmap(bmp, New Rectangle(0, 0, Me.Width, Me.Height))
                pe.Graphics.DrawImage(bmp, pe.MarginBounds)
                bmp.Dispose()
                ' Printing always stops after one page, so the whole capture must fit inside the
                ' margins.
                pe.HasMorePages = False
            End Sub
            Using pdlg As New PrintDialog()
                pdlg.Document = pd
                ' If the user cancels the dialog, nothing is printed.
                If pdlg.ShowDialog() = DialogResult.OK Then
                    pd.Print()
                End If
            End Using
        Catch ex As Exception
            ' Any failure in the dialog or the print run is shown in a message box instead of
            ' being thrown.
            MessageBox.Show("Print error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Class StepBoundary
        Public Property StepNumber As Integer
        Public Property StepType As String = ""
        Public Property StartTime As DateTime
        Public Property EndTime As DateTime
    End Class

    Private Class StepStats
        Public Property StepNumber As Integer
        Public Property StepType As String = ""
        Public Property ParamName As String = ""
        ''' <summary>
        ''' The NaN default lets an unset target or tolerance be told apart from a real zero.
        ''' </summary>
        Public Property TargetSP As Double = Double.NaN
        Public Property TolHigh As Double = Double.NaN
        Public Property TolLow As Double = Double.NaN
        Public Property PVMin As Double
        Public Property PVMax As Double
        Public Property PVAvg As Double
        Public Property StdDev As Double
        Public Property StdDevError As Double
        Public Property MaxError As Double
        Public Property AvgError As Double
        Public Property Duration As Double
        Public Property SampleCount As Integer
    End Class

    Private Sub QAReportForm_Shown(sender As System.Object, e As System.EventArgs) Handles Me.Shown
        ' This runs after Load, so PDF export becomes available only once the form has been
        ' displayed.
        PDFBtn.Enabled = True
    End Sub

    Private Sub QAReportForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        FormScaler.ScaleForm(Me)
    End Sub
End Class
