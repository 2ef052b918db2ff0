Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Main1
    Inherits UserControl

    ''' <summary>
    ''' The values GraphMode takes: 0 continuous trending, 1 batch.
    ''' </summary>
    Public Enum GraphModeEnum
        Continuous = 0
        Batch = 1
    End Enum

    ''' <summary>
    ''' Switches the trend between continuous (0) and batch (1): a call with the current mode does
    ''' nothing; otherwise the mode is stored, the axes are rescaled and the chart is redrawn.
    ''' </summary>
    Public Sub SwitchGraphMode(newMode As Integer)
        Try
            If GraphMode = newMode Then Return
            GraphMode = newMode
            SetupAxisScaling()
            ChartManager?.UpdateChart()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws the chart page of the print preview: the current chart with its header, through
    ''' RenderChartPage, inside the page margins.
    ''' </summary>
    Private Sub PaintChartPage(sender As Object, e As PrintPageEventArgs)
        Using ms As New MemoryStream(ChartManager.ChartViewer.Chart.makeChart2(ChartDirector.Chart.PNG)),
              bmp As New Bitmap(ms)
            RenderChartPage(e.Graphics, e.MarginBounds, bmp)
        End Using
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' The same chart page for the document of the PDF export.
    ''' </summary>
    Private Sub PaintPdfChartPage(sender As Object, e As PrintPageEventArgs)
        PaintChartPage(sender, e)
    End Sub
End Class
