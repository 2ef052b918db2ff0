Imports System.Drawing.Printing
Imports System.IO
Imports ChartDirector


Partial Public Class Main1
    Inherits UserControl

#Region "ScannerInput Config"

    ''' <summary>
    ''' Despite its name, this handles BatchInputMenuItem clicks; which window opens depends only on
    ''' the Name given to this control instance, not on the sender.
    ''' </summary>
    Private Sub ScannerInputMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BatchInputMenuItem.Click
        ' Each case maps one station name to the window with the same number; a Name outside
        ' ControlMain1 to ControlMain50 falls through every case, so nothing opens and no error is
        ' raised.
        Select Case Me.Name
            Case "ControlMain1"
                ' The caption is set again on every click just before Show, so the window always
                ' carries its station number; Show is modeless and returns at once.
                IScanInput1.Text = "Scanner/User Input 1"
                IScanInput1.Show()
            Case "ControlMain2"
                IScanInput2.Text = "Scanner/User Input 2"
                IScanInput2.Show()
            Case "ControlMain3"
                IScanInput3.Text = "Scanner/User Input 3"
                IScanInput3.Show()
            Case "ControlMain4"
                IScanInput4.Text = "Scanner/User Input 4"
                IScanInput4.Show()
            Case "ControlMain5"
                IScanInput5.Text = "Scanner/User Input 5"
                IScanInput5.Show()
            Case "ControlMain6"
                IScanInput6.Text = "Scanner/User Input 6"
                IScanInput6.Show()
            Case "ControlMain7"
                IScanInput7.Text = "Scanner/User Input 7"
                IScanInput7.Show()
            Case "ControlMain8"
                IScanInput8.Text = "Scanner/User Input 8"
                IScanInput8.Show()
            Case "ControlMain9"
                IScanInput9.Text = "Scanner/User Input 9"
                IScanInput9.Show()
            Case "ControlMain10"
                IScanInput10.Text = "Scanner/User Input 10"
                IScanInput10.Show()
            Case "ControlMain11"
                IScanInput11.Text = "Scanner/User Input 11"
                IScanInput11.Show()
            Case "ControlMain12"
                IScanInput12.Text = "Scanner/User Input 12"
                IScanInput12.Show()
            Case "ControlMain13"
                IScanInput13.Text = "Scanner/User Input 13"
                IScanInput13.Show()
            Case "ControlMain14"
                IScanInput14.Text = "Scanner/User Input 14"
                IScanInput14.Show()
            Case "ControlMain15"
                IScanInput15.Text = "Scanner/User Input 15"
                IScanInput15.Show()
            Case "ControlMain16"
                IScanInput16.Text = "Scanner/User Input 16"
                IScanInput16.Show()
            Case "ControlMain17"
                IScanInput17.Text = "Scanner/User Input 17"
                IScanInput17.Show()
            Case "ControlMain18"
                IScanInput18.Text = "Scanner/User Input 18"
                IScanInput18.Show()
            Case "ControlMain19"
                IScanInput19.Text = "Scanner/User Input 19"
                IScanInput19.Show()
            Case "ControlMain20"
                IScanInput20.Text = "Scanner/User Input 20"
                IScanInput20.Show()
            Case "ControlMain21"
                IScanInput21.Text = "Scanner/User Input 21"
                IScanInput21.Show()
            Case "ControlMain22"
                IScanInput22.Text = "Scanner/User Input 22"
                IScanInput22.Show()
            Case "ControlMain23"
                IScanInput23.Text = "Scanner/User Input 23"
                IScanInput23.Show()
            Case "ControlMain24"
                IScanInput24.Text = "Scanner/User Input 24"
                IScanInput24.Show()
            Case "ControlMain25"
                IScanInput25.Text = "Scanner/User Input 25"
                IScanInput25.Show()
            Case "ControlMain26"
                IScanInput26.Text = "Scanner/User Input 26"
                IScanInput26.Show()
            Case "ControlMain27"
                IScanInput27.Text = "Scanner/User Input 27"
                IScanInput27.Show()
            Case "ControlMain28"
                IScanInput28.Text = "Scanner/User Input 28"
                IScanInput28.Show()
            Case "ControlMain29"
                IScanInput29.Text = "Scanner/User Input 29"
                IScanInput29.Show()
            Case "ControlMain30"
                IScanInput30.Text = "Scanner/User Input 30"
                IScanInput30.Show()
            Case "ControlMain31"
                IScanInput31.Text = "Scanner/User Input 31"
                IScanInput31.Show()
            Case "ControlMain32"
                IScanInput32.Text = "Scanner/User Input 32"
                IScanInput32.Show()
            Case "ControlMain33"
                IScanInput33.Text = "Scanner/User Input 33"
                IScanInput33.Show()
            Case "ControlMain34"
                IScanInput34.Text = "Scanner/User Input 34"
                IScanInput34.Show()
            Case "ControlMain35"
                IScanInput35.Text = "Scanner/User Input 35"
                IScanInput35.Show()
            Case "ControlMain36"
                IScanInput36.Text = "Scanner/User Input 36"
                IScanInput36.Show()
            Case "ControlMain37"
                IScanInput37.Text = "Scanner/User Input 37"
                IScanInput37.Show()
            Case "ControlMain38"
                IScanInput38.Text = "Scanner/User Input 38"
                IScanInput38.Show()
            Case "ControlMain39"
                IScanInput39.Text = "Scanner/User Input 39"
                IScanInput39.Show()
            Case "ControlMain40"
                IScanInput40.Text = "Scanner/User Input 40"
                IScanInput40.Show()
            Case "ControlMain41"
                IScanInput41.Text = "Scanner/User Input 41"
                IScanInput41.Show()
            Case "ControlMain42"
                IScanInput42.Text = "Scanner/User Input 42"
                IScanInput42.Show()
            Case "ControlMain43"
                IScanInput43.Text = "Scanner/User Input 43"
                IScanInput43.Show()
            Case "ControlMain44"
                IScanInput44.Text = "Scanner/User Input 44"
                IScanInput44.Show()
            Case "ControlMain45"
                IScanInput45.Text = "Scanner/User Input 45"
                IScanInput45.Show()
            Case "ControlMain46"
                IScanInput46.Text = "Scanner/User Input 46"
                IScanInput46.Show()
            Case "ControlMain47"
                IScanInput47.Text = "Scanner/User Input 47"
                IScanInput47.Show()
            Case "ControlMain48"
                IScanInput48.Text = "Scanner/User Input 48"
                IScanInput48.Show()
            Case "ControlMain49"
                IScanInput49.Text = "Scanner/User Input 49"
                IScanInput49.Show()
            Case "ControlMain50"
                IScanInput50.Text = "Scanner/User Input 50"
                IScanInput50.Show()
        End Select
    End Sub
#End Region

#Region "Print/ExportToPdfs"
    ''' <summary>
    ''' Writes the current chart to a user-chosen PDF file; all failures after the menu click end in
    ''' one error message box instead of an unhandled exception.
    ''' </summary>
    Private Sub StoreGraphAsPDFFileMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphPDFMenuItem.Click
        Try
            ' OrElse stops at the first Nothing, so ChartViewer and Chart are never read through a
            ' null reference.
            If ChartManager Is Nothing OrElse ChartManager.ChartViewer Is Nothing OrElse ChartManager.ChartViewer.Chart Is Nothing Then
                MessageBox.Show("No chart is currently available to " &
                                "export.", "Export PDF", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The Using block disposes the dialog on every exit, including the cancel path and any
            ' exception.
            Using saveDialog As New SaveFileDialog()
                saveDialog.Filter = "PDF Files (*.pdf)|*.pdf"
                saveDialog.Title = "Save Chart As PDF"
                saveDialog.InitialDirectory = DataLogSettingsTemp.GraphFolderPath
                ' The suggested name stamps the click time as year, month, day, then 24-hour
                ' hours, minutes and seconds, so exports a second or more apart get distinct
                ' default names.
                saveDialog.FileName = $"Chart_{Date.Now:yyyyMMdd_HHmmss}.pdf"

                ' Cancelling returns before any rendering, so nothing is produced and no message
                ' is shown.
                If saveDialog.ShowDialog() <> DialogResult.OK Then
                    Exit Sub
                End If
                ' ChartDirector renders the chart's current state to PNG bytes in memory, so the
                ' export is a snapshot taken at this moment.
                Dim pngData As Byte() = ChartManager.ChartViewer.Chart.makeChart2(Chart.PNG)

                ' GDI+ needs a Bitmap's source stream to stay open while the bitmap is in use,
                ' which is why the stream wraps the bitmap and both outlive the PDF write.
                Using ms As New MemoryStream(pngData)
                    Using bmp As New System.Drawing.Bitmap(ms)
                        ' Read after the dialog returned OK, so this is the path the user
                        ' confirmed.
                        Dim filePath As String = saveDialog.FileName

                        'always create a fresh document
                        Using pd As New PrintDocument()

                            ' Landscape with 40-unit margins; PrintDocument margins are in
                            ' hundredths of an inch, so each side is 0.4 inch.
                            pd.DefaultPageSettings.Landscape = True
                            pd.DefaultPageSettings.Margins = New Printing.Margins(40, 40, 40, 40)


                            ' The PrintPage handler is attached to this document, while the file
                            ' itself is written by WriteSingleImagePdf from the chosen path and
                            ' the decoded bitmap.
                            AddHandler pd.PrintPage, AddressOf PaintPdfChartPage
                            WriteSingleImagePdf(filePath, bmp)

                        End Using

                        ' Shown only when the write returned without throwing; the path goes on a
                        ' second line of the message.
                        MessageBox.Show($"Chart saved to:{Environment.NewLine}{filePath}", "Export PDF", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Any failure from rendering, decoding or writing lands here, and the Using blocks
            ' above have already released the dialog, stream and bitmap.
            MessageBox.Show($"Error saving PDF: {ex.Message}", "Export PDF", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows a print preview of the current chart, from which the user can print; unlike the
    ''' export, it asks for no file and keeps no copy of the chart.
    ''' </summary>
    Private Sub PrintGraphMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintGraphMenuItem.Click
        Try
            If ChartManager Is Nothing OrElse ChartManager.ChartViewer Is Nothing OrElse ChartManager.ChartViewer.Chart Is Nothing Then
                MessageBox.Show("No chart is currently available to print.", "Print Chart", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Same snapshot rendering as the export, so preview and PDF show the chart as it was
            ' at the moment of the click.
            Dim pngData As Byte() = ChartManager.ChartViewer.Chart.makeChart2(Chart.PNG)

            Using ms As New MemoryStream(pngData)
                Using bmp As New System.Drawing.Bitmap(ms)
                    ' The stream, bitmap and document stay alive until the preview dialog closes,
                    ' because every page drawn for the preview or for printing is drawn while
                    ' ShowDialog is running.
                    Using pd As New PrintDocument()
                        pd.DefaultPageSettings.Landscape = True
                        pd.DefaultPageSettings.Margins = New Printing.Margins(40, 40, 40, 40)

                        ' The page is drawn by PaintChartPage, which runs on each PrintPage event the
                        ' preview or the print raises.
                        AddHandler pd.PrintPage, AddressOf PaintChartPage
                        'Add the document to the dialog box...        
                        Using printPrvDlg As New System.Windows.Forms.PrintPreviewDialog()
                            ' The dialog draws pages through this document, so the landscape
                            ' setting and margins set above apply to both the preview and the
                            ' printout.
                            printPrvDlg.Document = pd

                            ' These pixel sizes give the preview a larger window than the dialog's
                            ' default.
                            printPrvDlg.Width = 1000
                            printPrvDlg.Height = 700
                            'Call the ShowDialog method. This will trigger the document's PrintPage event.
                            printPrvDlg.ShowDialog()
                        End Using
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' Errors from rendering, decoding or drawing pages while the preview is open end here;
            ' the chart is left as it was.
            MessageBox.Show($"Error printing chart: {ex.Message}", "Print Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region



End Class
