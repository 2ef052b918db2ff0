Imports System.IO
Imports ChartDirector

Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form

#Region "Page Layout Constants"

    ' --- Margins (72 units = 1 inch) ---

    ' --- Colours ---

    ' --- Font families ---

#End Region

#Region "PDF Generation"

    ''' <summary>
    ''' Builds a file name, chooses the target path, writes the PDF, then opens the file or closes
    ''' the form. Any exception, including one from GeneratePDF, ends in a single error box and
    ''' nothing after it runs.
    ''' </summary>
    Private Sub PDFBtn_Click(sender As Object, e As EventArgs) Handles PDFBtn.Click
        Try
            Dim SaveFilePath As String = Nothing

            ' A missing or empty WelvimexName is dropped from the name entirely rather than leaving an
            ' empty part between underscores.
            Dim sanitizedWelvimexName As String = SanitizeFileName(If(
                SetupInfoTemp IsNot Nothing AndAlso Not String.IsNullOrEmpty(SetupInfoTemp.WelvimexName),
                SetupInfoTemp.WelvimexName, ""))
            Dim sanitizedProfileName As String = SanitizeFileName(If(
                ControlMain.ProfileName IsNot Nothing, ControlMain.ProfileName, "Unknown"))
            Dim safeDate As String = Date.Now.ToString("yyyyMMdd_HHmmss")

            Dim nameParts As New List(Of String)
            nameParts.Add("QA_Report")
            If sanitizedWelvimexName.Length > 0 Then nameParts.Add(sanitizedWelvimexName)
            nameParts.Add(sanitizedProfileName)
            ' The result label text becomes part of the name, so PASS or FAIL shows in a folder
            ' listing.
            nameParts.Add(SanitizeFileName(PassLbl1.Text))
            nameParts.Add(safeDate)
            Dim fileName As String = String.Join("_", nameParts) & ".pdf"

            ' Automatic saving needs all three: the setting enabled, the flag still set on Main1,
            ' and a folder name. Otherwise a save dialog asks for the path, and cancelling it
            ' returns without writing anything.
            If ReportSettingsTemp.ReportCkBx AndAlso ControlMain.ReportFlag AndAlso Not String.IsNullOrEmpty(ReportSettingsTemp.PDFReportFolder) Then
                If Not Directory.Exists(ReportSettingsTemp.PDFReportFolder) Then
                    ' CreateDirectory also creates any missing parent folders.
                    Directory.CreateDirectory(ReportSettingsTemp.PDFReportFolder)
                End If
                SaveFilePath = Path.Combine(ReportSettingsTemp.PDFReportFolder, fileName)
                ' Clearing the flag means a second click on this form falls back to the save
                ' dialog.
                ControlMain.ReportFlag = False
            Else
                SaveFD.Filter = "PDF Files (*.pdf)|*.pdf"
                SaveFD.FileName = fileName
                If SaveFD.ShowDialog() = DialogResult.OK Then
                    SaveFilePath = SaveFD.FileName
                Else
                    Return
                End If
            End If

            GeneratePDF(SaveFilePath)

            ' With ReportCkBx off, the saved file is opened by the shell's default PDF handler and
            ' a failure to launch is ignored, since the file is already written. With it on, the
            ' form closes, even when the path came from the dialog.
            If Not ReportSettingsTemp.ReportCkBx Then
                Try : Process.Start(New ProcessStartInfo(SaveFilePath) With {.UseShellExecute = True}) : Catch : End Try
            Else
                Close()
            End If
        Catch ex As Exception
            MessageBox.Show("PDF error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces every character Windows forbids in file names, then every space, with an
    ''' underscore; "A:B C" becomes "A_B_C".
    ''' </summary>
    Private Shared Function SanitizeFileName(name As String) As String
        Dim invalidChars As Char() = Path.GetInvalidFileNameChars()
        For Each c In invalidChars
            name = name.Replace(c, "_"c)
        Next
        Return name.Replace(" ", "_")
    End Function

    ''' <summary>
    ''' Draws the cover page, then stamps header, footer and file name onto each page from
    ''' BuildStatsAndChartPage, and writes every page in one outPDF call to filePath.
    ''' </summary>
    Private Sub GeneratePDF(filePath As String)
        DebugLog("========== GeneratePDF START ==========")
        _chartRightAxisFootnote = Nothing
        DebugLog("filePath=" & filePath)

        ' ===== Data gathering =====
        Dim reportDate As String = RDateLbl.Text
        ' This two-argument If falls back only when the first title line is Nothing; an empty
        ' string stays empty.
        Dim reportTitle As String = If(ReportSettingsTemp.TitleLines(0), "QA Report")
        Dim fileName As String = Path.GetFileName(filePath)

        DebugLog("Calling BuildStatsAndChartPage...")
        Dim statsPages As List(Of XYChart) = BuildStatsAndChartPage()
        Dim statsPageCount As Integer = If(statsPages IsNot Nothing, statsPages.Count, 0)
        ' The cover plus every entry in the returned list; each footer receives this as the page
        ' total.
        Dim totalPages As Integer = 1 + statsPageCount
        DebugLog("BuildStatsAndChartPage returned " & statsPageCount & " page(s).  totalPages=" & totalPages)

        ' ===== Create PDF =====
        Dim pdf As New MultiPagePDF()
        Dim pageCounter As Integer = 0

        ' ===========================================================
        '  CHART 1 — Cover Page
        '  Header, title, info layout
        ' ===========================================================
        Dim c As New XYChart(PW, PH)
        c.setBackground(ClrWhite)
        ' A zero-sized plot area placed at -1,-1 leaves the XYChart with no visible plot, so the
        ' page acts as a blank canvas for text and lines.
        c.setPlotArea(-1, -1, 0, 0)

        ' --- Title block ---
        Dim y As Integer = 60
        For i As Integer = 0 To 4
            Dim titleText As String = ReportSettingsTemp.TitleLines(i)
            If Not String.IsNullOrEmpty(titleText) Then
                Dim titleFont As String = If(i = 0 Or i <= 2, FontBold, FontFamily)
                Dim fontSize As Integer = If(i = 0, 15, If(i <= 2, 11, 9))
                Dim fontColor As Integer = If(i = 0, ClrTitle, ClrSubtitle)
                c.addText(LM, y, titleText, titleFont, fontSize, fontColor)
                y += If(i = 0, 24, If(i <= 2, 18, 14))
            End If
        Next
        c.addText(RM, 60, reportDate, FontFamily, 9, ClrMuted, Chart.Right)
        ' The right column uses fixed rows at 60, 82, 106 and 120 for the date, result and two
        ' comments. Raising y to at least 122 keeps the left-side content below them, so the 102
        ' from the example above becomes 122.
        y = Math.Max(y, 122)

        ' --- Pass / Fail ---
        Dim resultText As String = PassLbl1.Text
        ' Only the exact texts PASS and FAIL get a colour and a symbol; any other text is drawn in
        ' light gray with an empty symbol, leaving a leading space.
        Dim resultColor As Integer = If(resultText = "PASS", ClrPass, If(resultText = "FAIL", ClrFail, ClrLight))
        Dim resultSymbol As String = If(resultText = "PASS", "✓", If(resultText = "FAIL", "✗", ""))
        c.addText(RM, 82, resultSymbol & " " & resultText, FontBold, 18, resultColor, Chart.Right)

        ' --- Comment lines ---
        If CommentLbl1.Visible Then
            c.addText(RM, 106, CommentLbl1.Text, FontBold, 9, ClrFail, Chart.Right)
        End If
        If CommentLbl2.Visible Then
            c.addText(RM, 120, CommentLbl2.Text, FontBold, 9, ClrFail, Chart.Right)
        End If
        y += 6

        ' --- Divider ---
        c.addLine(LM, y, RM, y, ClrRule, 1)
        y += 14

        ' --- Section: General Information ---
        c.addText(LM, y, "General Information", FontBold, SzSectionHdr, ClrTitle)
        y += 20

        ' --- Two-column info grid ---
        Dim infoItems As New List(Of String())
        If GILbl9.Visible Then infoItems.Add({GILbl9.Text, RecipeNameLbl.Text})
        If GILbl4.Visible Then infoItems.Add({GILbl4.Text, RunStartLbl.Text})
        If GILbl5.Visible Then infoItems.Add({GILbl5.Text, RunEndLbl.Text})
        If GILbl3.Visible Then infoItems.Add({GILbl3.Text, DataFileLbl.Text})
        If GILbl6.Visible Then infoItems.Add({GILbl6.Text, LoadOperatorLbl.Text})
        If GILbl7.Visible Then infoItems.Add({GILbl7.Text, UnloadOperatorLbl.Text})
        If GILbl2.Visible Then infoItems.Add({GILbl2.Text, RecipeModLbl.Text})
        If PV1Lbl.Visible Then infoItems.Add({PV1Lbl.Text, PVLbl1.Text})
        If IPV2Lbl.Visible Then infoItems.Add({IPV2Lbl.Text, PVLbl2.Text})
        If GILbl8.Visible Then infoItems.Add({GILbl8.Text, RUserLbl0.Text})
        If GILbl1.Visible Then infoItems.Add({GILbl1.Text, RUserLbl1.Text})
        If GILbl12.Visible Then infoItems.Add({GILbl12.Text, RUserLbl2.Text})
        If GILbl13.Visible Then infoItems.Add({GILbl13.Text, RUserLbl3.Text})
        If GILbl14.Visible Then infoItems.Add({GILbl14.Text, RUserLbl4.Text})
        If GILbl10.Visible Then infoItems.Add({GILbl10.Text, RUserLbl5.Text})

        ' Items fill two columns left to right, with keys at x = 40 and 310 and values 120 points
        ' to the right of their keys. A row advances 16 points after its right-hand item. Five
        ' items take three rows: the check after the loop adds the height of the unfinished last
        ' row, so infoY ends 48 below where it started.
        Dim col As Integer = 0
        Dim infoY As Integer = y
        For Each item In infoItems
            Dim xPos As Integer = If(col Mod 2 = 0, LM, 310)
            c.addText(xPos, infoY, item(0), FontBold, SzFieldLabel, ClrLabelKey)
            c.addText(xPos + 120, infoY, item(1), FontFamily, SzFieldValue, ClrBody)
            If col Mod 2 = 1 Then infoY += 16
            col += 1
        Next
        If col Mod 2 = 1 Then infoY += 16
        y = infoY + 6

        ' --- User Notes ---
        If GILbl11.Visible Then
            c.addLine(LM, y, RM, y, ClrGridLine, 1)
            y += 8
            c.addText(LM, y, GILbl11.Text, FontBold, SzFieldLabel, ClrLabelKey)
            y += 14
            c.addText(LM, y, UserNotesLbl.Text, FontFamily, SzFieldValue, ClrBody)
            y += 28
        End If
        ' The free-text notes box is printed after a fixed "Notes:" key at x = 90, as a single
        ' addText call.
        If Not String.IsNullOrEmpty(UserNotes2TxBX.Text) Then
            c.addText(LM, y, "Notes:", FontBold, SzFieldLabel, ClrLabelKey)
            c.addText(90, y, UserNotes2TxBX.Text, FontFamily, SzFieldValue, ClrBody)
            y += 28
        End If

        ' --- Digital signatures ---
        If Not String.IsNullOrEmpty(DigitalSigTxBx.Text) Then
            c.addLine(LM, y, RM, y, ClrRule, 1)
            y += 8
            c.addText(LM, y, "Digital Signatures", FontBold, SzSectionHdr, ClrTitle)
            y += 18

            ' Because vbCrLf comes before vbLf in the separator list, Windows line ends split
            ' cleanly with no stray carriage returns. Every line, including empty ones, takes 11
            ' points in 7-point monospace.
            Dim sigLines() As String = DigitalSigTxBx.Text.Split(New String() {vbCrLf, vbLf}, StringSplitOptions.None)
            For Each line As String In sigLines
                c.addText(LM, y, line, FontMono, 7, ClrBody)
                y += 11
            Next
        End If

        ' Header/footer
        pageCounter += 1
        DrawPageHeader(c, reportTitle, reportDate, False)
        DrawPageFooter(c, pageCounter, totalPages, False)

        ' File info
        c.addText(306, 756, "File: " & fileName, FontFamily, 7, ClrLight, Chart.Center)

        DebugLog("Cover page: calling makeChart...")
        ' Each page is rendered with makeChart before addPage; the stats pages below follow the
        ' same order.
        c.makeChart()
        DebugLog("Cover page: calling addPage...")
        pdf.addPage(c)
        DebugLog("Cover page: done.")

        ' ===========================================================
        '  CHART 2+ — Stats & Chart pages from BuildStatsAndChartPage
        ' ===========================================================
        If statsPages IsNot Nothing Then
            DebugLog("Processing " & statsPages.Count & " stats/chart page(s)...")
            Dim pageIdx As Integer = 0
            ' pageIdx counts every list entry, including Nothing ones, while pageCounter counts
            ' only the pages actually added. So the footnote check on pageIdx = 1 applies only
            ' when the first entry exists.
            For Each statsPage In statsPages
                pageIdx += 1
                If statsPage IsNot Nothing Then
                    pageCounter += 1

                    DebugLog("  Stats page " & pageIdx & "/" & statsPages.Count & ": stamping header/footer (pageCounter=" & pageCounter & ")...")

                    DrawPageHeader(statsPage, reportTitle, reportDate, True)
                    DrawPageFooter(statsPage, pageCounter, totalPages, True)

                    ' File info
                    statsPage.addText(396, 576, "File: " & fileName, FontFamily, 7, ClrLight, Chart.Center)

                    ' Add right-axis footnote if present (only on first stats/chart page)
                    If pageIdx = 1 AndAlso Not String.IsNullOrEmpty(_chartRightAxisFootnote) Then
                        statsPage.addText(28, 576, _chartRightAxisFootnote, FontFamily, SzFootnote, ClrMuted)
                    End If

                    DebugLog("  Stats page " & pageIdx & ": calling makeChart...")
                    statsPage.makeChart()
                    DebugLog("  Stats page " & pageIdx & ": calling addPage...")
                    pdf.addPage(statsPage)
                    DebugLog("  Stats page " & pageIdx & ": done.")
                Else
                    DebugLog("  Stats page " & pageIdx & ": was Nothing — SKIPPED!")
                End If
            Next
        Else
            DebugLog("statsPages was Nothing — no chart/stats pages to add.")
        End If

        DebugLog("Calling pdf.outPDF...")
        ' All pages are written in this one call; an error here reaches the click handler's error
        ' box.
        pdf.outPDF(filePath)
        DebugLog("========== GeneratePDF COMPLETE ==========")
    End Sub

#End Region

End Class
