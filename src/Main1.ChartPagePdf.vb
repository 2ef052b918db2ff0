Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO
Imports ChartDirector
Imports Interop.MBAXPLib
Imports ProfileView

Partial Public Class Main1
    Inherits UserControl


#Region "Real-Time Chart Printing"

    ''' <summary>
    ''' Render the chart page with title, time, and metadata
    ''' </summary>
    Private Sub RenderChartPage(g As Graphics, bounds As Rectangle, chartBitmap As Bitmap)
        ' Anti-aliasing applies to the swatches, the separator line and all text drawn below
        ' on the same Graphics.
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' Running vertical cursor: each block below draws at y and then advances it by its own
        ' measured height, so whatever height remains under the separator goes to the chart.
        Dim y As Integer = bounds.Top

        ' Draw print time
        Using dateFont = New Font("Segoe UI", 14, FontStyle.Bold)
            ' Formatted in the current culture at the moment of rendering, not at the time of
            ' the last data point.
            Dim dateStr As String = DateTime.Now.ToString("MMMM dd, yyyy  h:mm:ss tt")
            g.DrawString(dateStr, dateFont, Brushes.Black, bounds.Left, y)
            ' The 4-pixel gap is added to the measured height of the actual date string, not a
            ' sample letter.
            y += CInt(g.MeasureString(dateStr, dateFont).Height) + 4
        End Using

        ' Draw title
        Dim chartTitle = If(Not String.IsNullOrWhiteSpace(ChartManager.ChartTitle),
                            ChartManager.ChartTitle, "Real-Time Chart")
        Using titleFont = New Font("Segoe UI", 11, FontStyle.Regular)
            g.DrawString(chartTitle, titleFont, Brushes.DarkSlateGray, bounds.Left, y)
            y += CInt(g.MeasureString(chartTitle, titleFont).Height) + 2
        End Using

        ' Draw metadata
        Dim metadataInfo As New List(Of String)


        ' ===== DRAW SERIES COLORS =====
        Try
            ' Only series that ChartManager reports as enabled appear in the legend; disabled
            ' ones are left out entirely.
            Dim visibleSeries = ChartManager.GetSeriesNames().Where(
                                   Function(s) ChartManager.IsSeriesEnabled(s)).ToList()

            Debug.WriteLine($"[PRINT] Visible series: {visibleSeries.Count}")

            ' With no visible series neither the label nor a legend row is drawn, so the
            ' metadata line moves up into that space.
            If visibleSeries.Count > 0 Then
                Using legendFont = New Font("Segoe UI", 8, FontStyle.Regular)
                    Dim xOffset = bounds.Left
                    Dim swatchSize = 10
                    ' One legend row is the height of a capital letter in the legend font plus
                    ' 4 pixels; the wrap and the final advance both step by this amount.
                    Dim lineHeight = CInt(g.MeasureString("X", legendFont).Height) + 4

                    ' Add "Series:" label
                    g.DrawString("Series:", legendFont, Brushes.Gray, xOffset, y)
                    ' The two trailing spaces in the measured text give the gap between the
                    ' label and the first swatch.
                    xOffset += CInt(g.MeasureString("Series:  ", legendFont).Width)

                    For Each serieName In visibleSeries
                        ' use the definitive lookup table - immune to similar series name
                        Dim displayName = _seriesNameMapper.GetDisplayName(serieName)
                        ' The stored colour is turned into a Color and its alpha forced to
                        ' 255, so a series colour with a zero or partial alpha byte still
                        ' prints as a solid swatch.
                        Dim displayColor As Color = System.Drawing.Color.FromArgb(255, Color.FromArgb(ChartManager.GetSeriesColor(serieName)))

                        ' Measure how wide this series will be (swatch + gap + text + gap)
                        Dim itemWidth = (swatchSize + 4) + CInt(g.MeasureString(displayName & "  ", legendFont).Width)

                        ' Wrap to new line if would exceed page width
                        If xOffset + itemWidth > bounds.Right Then
                            ' Reached when this item would cross the right edge; for example
                            ' with bounds.Right 750, xOffset 700 and itemWidth 80, the item
                            ' starts a new row at bounds.Left, one lineHeight lower.
                            xOffset = bounds.Left
                            y += lineHeight
                        End If

                        ' Draw anti-aliased color swatch
                        Using brush As New SolidBrush(displayColor)
                            g.FillRectangle(brush, xOffset, y + 2, swatchSize, swatchSize)
                        End Using
                        ' The outline is drawn after the fill so the grey border sits on top
                        ' of the colour.
                        g.DrawRectangle(Pens.DarkGray, xOffset, y + 2, swatchSize, swatchSize)
                        ' Advancing by swatch plus 4 here and by the padded name width below
                        ' adds up to exactly itemWidth, which keeps the wrap test above in
                        ' step with what is drawn.
                        xOffset += swatchSize + 4

                        ' Draw display name (clean, no stray square)
                        g.DrawString(displayName, legendFont, Brushes.Black, xOffset, y)
                        xOffset += CInt(g.MeasureString(displayName & "  ", legendFont).Width)
                    Next

                    ' Moves past the last legend row, which the loop itself never advances
                    ' beyond.
                    y += lineHeight
                End Using
            End If

            ' ===== DRAW METADATA TEXT =====

            ' Add data point count
            Dim metadataCombined As New List(Of String)
            ' The count comes from ChartManager, not from this control's own DataPointIndex
            ' field.
            metadataCombined.Add($"Data Points: {ChartManager.DataPointIndex}")

            ' Add paused/frozen status
            If ChartManager.IsPaused Then
                metadataCombined.Add("(PAUSED)")
            End If
            ' Paused and frozen are independent flags, so both markers can appear together,
            ' e.g. "Data Points: 120   |   (PAUSED)   |   (FROZEN)".
            If ChartManager.IsFrozen Then
                metadataCombined.Add("(FROZEN)")
            End If

            Using metadataFont = New Font("Segoe UI", 9, FontStyle.Italic)
                g.DrawString(String.Join("   |   ", metadataCombined), metadataFont, Brushes.Gray, bounds.Left, y)
                y += CInt(g.MeasureString("X", metadataFont).Height) + 2
            End Using
        Catch ex As Exception
            ' Skip series legend and metadata if error occurs
        End Try

        ' Draw pause/frozen notice if any
        If metadataInfo.Count > 0 Then
            Using metadataFont = New Font("Segoe UI", 9, FontStyle.Italic)
                Dim notice = String.Join("   |   ", metadataInfo)
                g.DrawString(notice, metadataFont, Brushes.Gray, bounds.Left, y)
                y += CInt(g.MeasureString(notice, metadataFont).Height) + 2
            End Using
        End If

        ' Draw separator line
        y += 4
        ' The separator sits 4 pixels below the text block, and the chart starts 8 pixels
        ' below the separator.
        Using separatorPen As New Pen(Color.DarkGray, 1)
            g.DrawLine(separatorPen, bounds.Left, y, bounds.Right, y)
        End Using
        y += 8

        ' Calculate available space for chart
        Dim availableWidth = bounds.Width
        ' Whatever height the header blocks left over; a legend that wraps onto several rows
        ' shrinks the chart.
        Dim availableHeight = bounds.Bottom - y

        ' Scale chart to fit
        Dim xRatio = availableWidth / chartBitmap.Width
        Dim yRatio = availableHeight / chartBitmap.Height
        ' Taking the smaller ratio keeps the aspect ratio: a 1000×500 bitmap in 800×600 gives
        ' xRatio 0.8, yRatio 1.2, scale 0.8 and an 800×400 image.
        Dim outputScale = Math.Min(xRatio, yRatio)
        Dim outputWidth = CInt(chartBitmap.Width * outputScale)
        Dim outputHeight = CInt(chartBitmap.Height * outputScale)
        ' Integer division centres the chart horizontally; vertically it is top-aligned under
        ' the separator, so spare height stays at the bottom. With 800 available and 600
        ' drawn, x is bounds.Left + 100.
        Dim x = bounds.Left + (availableWidth - outputWidth) \ 2

        ' Draw chart
        g.DrawImage(chartBitmap, x, y, outputWidth, outputHeight)
    End Sub

    ''' <summary>
    ''' Writes a one-page landscape PDF by hand: the chart and a freshly drawn header are each
    ''' encoded as JPEG, emitted as image objects placed by a content stream, and followed by a
    ''' cross-reference table of byte offsets. Any existing file at filePath is overwritten.
    ''' </summary>
    Private Sub WriteSingleImagePdf(filePath As String, bmp As Bitmap)

        ' --- 1. Convert main chart bitmap to JPEG bytes ---
        Dim imageBytes As Byte()
        ' These JPEG bytes are embedded unchanged in object 6 under the DCTDecode filter, so
        ' the PDF does no further compression or conversion.
        Using ms As New MemoryStream()
            bmp.Save(ms, ImageFormat.Jpeg)
            imageBytes = ms.ToArray()
        End Using

        ' --- 2. Build metadata header bitmap (at least 100px tall for crisp text, taller when the legend wraps) ---
        Dim headerHeight As Integer = 100
        ' 842 by 595 points makes the MediaBox landscape; the header bitmap is also 842 pixels
        ' wide, so it maps one pixel to one point across the page.
        Dim pageWidth As Integer = 842    ' A4 width in points
        Dim pageHeight As Integer = 595   ' A4 height in points

        ' The header is built as a 24bpp RGB bitmap to match the DeviceRGB colour space and 8
        ' bits per component declared for its image object.
        Dim headerBytes As Byte()

        ' Use 24bpp RGB for the header bitmap
        Using headerBmp As New Bitmap(pageWidth, pageHeight, Imaging.PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(headerBmp)
                g.Clear(Color.White)
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

                ' Same running cursor as in RenderChartPage, but line heights here come from
                ' measuring "X" and the left margin is a fixed 10 pixels.
                Dim y As Integer = 8  ' top padding

                ' Draw print time
                Using dateFont As New Font("Segoe UI", 14, FontStyle.Bold)
                    Dim dateStr As String = DateTime.Now.ToString("MMMM dd, yyyy  h:mm:ss tt")
                    g.DrawString(dateStr, dateFont, Brushes.Black, 10, y)
                    y += CInt(g.MeasureString("X", dateFont).Height) + 2
                End Using

                ' Draw chart title
                Dim chartTitle As String = If(Not String.IsNullOrWhiteSpace(ChartManager?.ChartTitle),
                                            ChartManager.ChartTitle, "Real-Time Chart")
                Using titleFont As New Font("Segoe UI", 11, FontStyle.Regular)
                    g.DrawString(chartTitle, titleFont, Brushes.DarkSlateGray, 10, y)
                    y += CInt(g.MeasureString("X", titleFont).Height) + 2
                End Using

                ' Draw series colors
                Try
                    ' A new mapper is built from SetupInfoTemp on every export rather than
                    ' reusing _seriesNameMapper.
                    Dim mapper As New SeriesNameMapper(SetupInfoTemp)

                    Dim visibleSeries = ChartManager.GetSeriesNames().Where(Function(s) ChartManager.IsSeriesEnabled(s)).ToList()
                    Debug.WriteLine($"[PDF] Visible series: {visibleSeries.Count}")

                    If visibleSeries.Count > 0 Then
                        Using legendFont As New Font("Segoe UI", 8, FontStyle.Regular)
                            Dim xOffset As Integer = 10
                            Dim swatchSize As Integer = 10
                            Dim lineHeight As Integer = CInt(g.MeasureString("X", legendFont).Height) + 4

                            ' Add "Series:" label
                            g.DrawString("Series:", legendFont, Brushes.Gray, xOffset, y)
                            xOffset += CInt(g.MeasureString("Series:  ", legendFont).Width)

                            For Each serieName In visibleSeries
                                Dim displayName = mapper.GetDisplayName(serieName)
                                Dim displayColor As Color = System.Drawing.Color.FromArgb(255, Color.FromArgb(ChartManager.GetSeriesColor(serieName)))

                                ' Same wrap rule as the printed legend, with the right limit
                                ' at pageWidth - 10, that is 832 pixels.
                                Dim itemWidth = (swatchSize + 4) + CInt(g.MeasureString(displayName & "  ", legendFont).Width)

                                ' Wrap to new line if would exceed page width
                                If xOffset + itemWidth > pageWidth - 10 Then
                                    xOffset = 10
                                    y += lineHeight
                                End If

                                ' Draw anti-aliased swatch
                                Using brush As New SolidBrush(displayColor)
                                    g.FillRectangle(brush, xOffset, y + 2, swatchSize, swatchSize)
                                End Using
                                g.DrawRectangle(Pens.DarkGray, xOffset, y + 2, swatchSize, swatchSize)
                                xOffset += swatchSize + 4

                                ' Draw display name (no stray square)
                                g.DrawString(displayName, legendFont, Brushes.Black, xOffset, y)
                                xOffset += CInt(g.MeasureString(displayName & "  ", legendFont).Width)
                            Next

                            y += lineHeight
                        End Using
                    End If

                    ' Draw metadata (point count, pause status)

                    ' Add data point count
                    Dim metadataCombined As New List(Of String)
                    metadataCombined.Add($"Data Points: {ChartManager.DataPointIndex}")
                    If ChartManager.IsPaused Then metadataCombined.Add("(PAUSED)")

                    Using metadataFont As New Font("Segoe UI", 9, FontStyle.Italic)
                        g.DrawString(String.Join("   |   ", metadataCombined), metadataFont, Brushes.Gray, 10, y)
                        headerHeight = Math.Min(pageHeight, Math.Max(headerHeight, y + CInt(g.MeasureString("X", metadataFont).Height) + 8))
                    End Using
                Catch ex As Exception
                End Try
            End Using

            ' Convert header bitmap to JPEG bytes for embedding
            Using ms As New MemoryStream()
                ' Encoding happens after the Graphics is disposed, so all drawing into the
                ' header bitmap is finished.
                Using croppedHeader As Bitmap = headerBmp.Clone(New Rectangle(0, 0, pageWidth, headerHeight), headerBmp.PixelFormat)
                    croppedHeader.Save(ms, ImageFormat.Jpeg)
                End Using
                headerBytes = ms.ToArray()
            End Using
        End Using

        ' --- 3. Write PDF with two image XObjects (header + chart) ---
        Using fs As New FileStream(filePath, FileMode.Create, FileAccess.Write)
            ' ASCII makes every written character one byte, so fs.Position and content.Length
            ' both count bytes, as the xref table and the stream Length require.
            Using sw As New StreamWriter(fs, System.Text.Encoding.ASCII)
                sw.NewLine = ControlChars.Lf

                ' Collects the byte offset at which each object starts, for objects 1 to 6 in
                ' order; the xref table lists them in exactly this order.
                Dim offsets As New List(Of Long)()

                ' --- Header ---
                sw.Write("%PDF-1.4" & ControlChars.Lf)
                ' StreamWriter buffers text, so it must be flushed before fs.Position is read
                ' or the offset would lag behind what was written; the same flush-then-record
                ' pattern comes before every object.
                sw.Flush()
                ' Object 1 starts right after the 9-byte header line, so this records offset
                ' 9.
                offsets.Add(fs.Position)

                ' --- Catalog ---
                sw.Write("1 0 obj<</Type/Catalog/Pages 2 0 R>>endobj" & ControlChars.Lf)
                sw.Flush()
                offsets.Add(fs.Position)

                ' --- Pages ---
                sw.Write("2 0 obj<</Type/Pages/Kids[3 0 R]/Count 1>>endobj" & ControlChars.Lf)
                sw.Flush()
                offsets.Add(fs.Position)

                ' --- Page with two images ---
                sw.Write($"3 0 obj<</Type/Page/Parent 2 0 R/MediaBox[0 0 {pageWidth} {pageHeight}]" &
                       $"/Contents 4 0 R/Resources<</XObject<</Hdr 5 0 R/Img 6 0 R>>>>>>endobj" & ControlChars.Lf)

                ' --- Content Stream: draw header at top, chart below ---
                ' Use the full chart area below the header
                Dim drawH = pageHeight - headerHeight - 20
                ' With a 100-pixel header the chart gets 822×475 points at (10, 10), so its top edge at 485 leaves a
                ' 10-point gap below the header; the bitmap is stretched to this box whatever
                ' its own aspect ratio.
                Dim drawW = pageWidth - 20

                ' Each cm maps the image's unit square onto a rectangle; the header fills
                ' 842×headerHeight starting at y = 595 - headerHeight, the top strip, because the PDF
                ' origin is at the bottom-left.
                Dim content = $"q {pageWidth} 0 0 {headerHeight} 0 {pageHeight - headerHeight} cm " &
                            $"/Hdr Do Q " &
                            $"q {drawW} 0 0 {drawH} 10 10 cm /Img Do Q"

                sw.Flush()
                offsets.Add(fs.Position)
                ' Length is the character count of content, which equals its byte count only
                ' because content is pure ASCII.
                sw.Write($"4 0 obj<</Length {content.Length}>>stream" & ControlChars.Lf)
                sw.Write(content)
                sw.Write(ControlChars.Lf & "endstream endobj" & ControlChars.Lf)

                ' --- Header Image XObject ---
                sw.Flush()
                offsets.Add(fs.Position)
                sw.Write($"5 0 obj<</Type/XObject/Subtype/Image/Width {pageWidth}/Height {headerHeight}" &
                       $"/ColorSpace/DeviceRGB/BitsPerComponent 8/Filter/DCTDecode/Length {headerBytes.Length}>>stream" & ControlChars.Lf)
                ' The dictionary text must be flushed before the raw JPEG bytes go to the
                ' FileStream, or the buffered text would land after the image data.
                sw.Flush()
                ' Raw JPEG bytes go straight to the FileStream, since passing them through the
                ' ASCII writer as text could not keep values above 127.
                fs.Write(headerBytes, 0, headerBytes.Length)
                sw.Write(ControlChars.Lf & "endstream endobj" & ControlChars.Lf)

                ' --- Chart Image XObject ---
                sw.Flush()
                offsets.Add(fs.Position)
                ' The declared Width and Height come from the chart bitmap and match the pixel
                ' size of the JPEG saved from it.
                sw.Write($"6 0 obj<</Type/XObject/Subtype/Image/Width {bmp.Width}/Height {bmp.Height}" &
                       $"/ColorSpace/DeviceRGB/BitsPerComponent 8/Filter/DCTDecode/Length {imageBytes.Length}>>stream" & ControlChars.Lf)
                sw.Flush()
                fs.Write(imageBytes, 0, imageBytes.Length)
                sw.Write(ControlChars.Lf & "endstream endobj" & ControlChars.Lf)
                ' This flush makes fs.Position below the true start of the xref section.
                sw.Flush()

                ' --- xref ---
                Dim xref As Long = fs.Position
                sw.Write("xref" & ControlChars.Lf)
                ' One subsection starting at object 0: six recorded offsets plus the free
                ' entry give "0 7".
                sw.Write($"0 {offsets.Count + 1}" & ControlChars.Lf)
                ' Every entry, this free-list head included, is exactly 20 bytes: ten digits,
                ' space, five digits, space, type letter, space and line feed.
                sw.Write("0000000000 65535 f " & ControlChars.Lf)
                For Each off In offsets
                    ' D10 zero-pads to ten digits, so offset 9 is written as 0000000009.
                    sw.Write(off.ToString("D10") + " 00000 n " & ControlChars.Lf)
                Next

                ' --- trailer ---
                sw.Write("trailer" & ControlChars.Lf)
                ' Size equals the xref entry count, and Root points to the catalog, object 1.
                sw.Write($"<</Size {offsets.Count + 1}/Root 1 0 R>>" & ControlChars.Lf)
                sw.Write("startxref" & ControlChars.Lf)
                ' startxref holds the byte offset of the "xref" keyword, captured before that
                ' keyword was written.
                sw.Write(xref.ToString() & ControlChars.Lf)
                sw.Write("%%EOF")
            End Using
        End Using
    End Sub


#End Region

End Class
