Partial Public Class QAReportForm
    Inherits System.Windows.Forms.Form

    ''' =========================================================
    ''' Stats continuation page with table
    ''' =========================================================
    Private Function RenderStatsPage(allStats As List(Of StepStats),
                                      paramData As Dictionary(Of String, List(Of KeyValuePair(Of DateTime, Double))),
                                      sessionName As String) As List(Of ChartDirector.XYChart)

        ' With nothing to chart and no stats rows, Nothing is returned rather than an empty list,
        ' so callers must check for Nothing. If either input has data, a list with at least one
        ' page is returned.
        If allStats.Count = 0 AndAlso paramData.Count = 0 Then
            DebugLog("RenderStatsPage: EARLY EXIT — allStats=0 and paramData=0")
            Return Nothing
        End If

        ' Collects the pages in print order: the trend chart (if any) first, then each stats-table
        ' page as it fills up.
        Dim pages As New List(Of ChartDirector.XYChart)
        DebugLog("RenderStatsPage: allStats=" & allStats.Count & " paramData=" & paramData.Count)

        ' --- Chart page with Y axes (from RenderChartPage) ---
        If paramData.Count > 0 Then
            DebugLog("RenderStatsPage: Building chart page...")
            ' Use same axis title logic as main chart
            Dim lftTitle As String = "Temperature / Value"
            ' These defaults apply unless the chart manager supplies a non-blank title. A blank or
            ' whitespace-only title from the manager never overrides them.
            Dim rgtTitle As String = "Power %"
            If ControlMain IsNot Nothing AndAlso ControlMain.ChartManager IsNot Nothing Then
                Dim cmL As String = ControlMain.ChartManager.LeftAxisTitle
                Dim cmR As String = ControlMain.ChartManager.RightAxisTitle
                If Not String.IsNullOrWhiteSpace(cmL) Then lftTitle = cmL
                If Not String.IsNullOrWhiteSpace(cmR) Then rgtTitle = cmR
            End If
            DebugLog("RenderStatsPage: Axis titles: left='" & lftTitle & "' right='" & rgtTitle & "'")

            ' Determine right-axis series
            Dim rightAxisSeriesNames As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            ' If building the mapper throws, the exception is swallowed and mp stays Nothing.
            ' Series keys are then looked up under their display names unchanged.
            Dim mp As SeriesNameMapper = Nothing
            Try : mp = New SeriesNameMapper(SetupInfoTemp) : Catch : End Try
            DebugLog("RenderStatsPage: SeriesNameMapper created=" & (mp IsNot Nothing).ToString())
            For Each pName In paramData.Keys
                Dim onRight As Boolean = False
                ' pName may be a display label like "L25.TT1(Temp/1)".
                ' ChartManager.rightAxisItems stores INTERNAL names like "TT1/1".
                ' Convert to internal name before checking.
                Dim internalName As String = If(mp IsNot Nothing, mp.GetInternalName(pName), pName)
                ' An axis index of 1 from the chart manager puts the series on the right axis.
                ' Without a chart manager, every series stays on the left.
                If ControlMain IsNot Nothing AndAlso ControlMain.ChartManager IsNot Nothing Then
                    onRight = (ControlMain.ChartManager.GetSeriesYAxis(internalName) = 1)
                End If
                DebugLog("RenderStatsPage:   series '" & pName & "' -> internal '" & internalName & "' rightAxis=" & onRight.ToString())
                ' The display key, not the internal name, is stored because the series loop and
                ' the footnote both work with paramData keys. The set ignores case when matching.
                If onRight Then rightAxisSeriesNames.Add(pName)
            Next
            Dim hasRightAxisSeries As Boolean = rightAxisSeriesNames.Count > 0
            DebugLog("RenderStatsPage: hasRightAxisSeries=" & hasRightAxisSeries.ToString())

            ' Chart dimensions — same as main chart
            Dim plotL As Integer = 80
            ' The right margin widens only when a second Y axis must be drawn. Example: with a
            ' right-axis series, plotW = 792 - 80 - 65 - 20 = 627; without one, 792 - 80 - 25 - 20
            ' = 667.
            Dim rightMargin As Integer = If(hasRightAxisSeries, 65, 25)   ' right margin — room for right Y-axis
            Dim plotW As Integer = QAReportForm.LPW - plotL - rightMargin - 20

            DebugLog("RenderStatsPage: Creating XYChart(792,612)...")
            ' The chart page is 792 wide, while stats pages are LRM (764) wide. The two page types
            ' therefore differ in width.
            Dim page As New ChartDirector.XYChart(QAReportForm.LPW, QAReportForm.LPH)
            page.setBackground(QAReportForm.ClrWhite)

            ' Header
            Dim hy As Integer = 56
            page.addText(QAReportForm.LLM, hy, "Session Trend", QAReportForm.FontBold, QAReportForm.SzSectionHdr, QAReportForm.ClrTitle)
            page.addText(148, hy + 1, sessionName, QAReportForm.FontFamily, 9, QAReportForm.ClrMuted)

            ' Plot area — chartTop after header
            Dim chartTop As Integer = 86  ' Match main chart so caption is next to the plot area, not page header
            Dim legendSpace As Integer = 55  ' Extra room below xAxis for legend
            Dim rightAxisTitleSpace As Integer = If(hasRightAxisSeries, 14, 0)
            ' Plot height is what remains of the 612-pixel page after the top offset, a bottom
            ' margin, the legend band and, when present, the right-axis title band. Example: 612 -
            ' 86 - 38 - 55 - 14 = 419 with a right axis, or 433 without.
            Dim chartH As Integer = QAReportForm.LPH - chartTop - QAReportForm.LBotMargin - legendSpace - rightAxisTitleSpace
            page.setPlotArea(plotL, chartTop, plotW, chartH, QAReportForm.ClrWhite, -1, QAReportForm.ClrGridLine, QAReportForm.ClrGridLine, QAReportForm.ClrGridLine)
            ' Clips the line layers to the plot area, so points beyond the axis range are not
            ' drawn over the margins.
            page.setClipping()
            DebugLog("RenderStatsPage: Plot area set. chartTop=" & chartTop & " chartH=" & chartH)

            ' Y-axes
            page.yAxis().setTitle(lftTitle, QAReportForm.FontFamily, 7, &H444444)
            ' Pads the auto-scaled range by 10% at the top and bottom. The zero-affinity argument
            ' of 0 means the axis is not pulled to include zero, so the trend fills the plot
            ' height.
            page.yAxis().setAutoScale(0.1, 0.1, 0)
            page.yAxis().setLabelStyle(QAReportForm.FontFamily, 7, QAReportForm.ClrMuted)

            ' The secondary axis is styled only when some series was assigned to it; otherwise the
            ' chart shows a single Y axis.
            If hasRightAxisSeries Then
                page.yAxis2().setTitle(rgtTitle, QAReportForm.FontFamily, 7, &H444444)
                page.yAxis2().setAutoScale(0.1, 0.1, 0)
                page.yAxis2().setLabelStyle(QAReportForm.FontFamily, 7, QAReportForm.ClrMuted)
            End If

            page.xAxis().setLabelStyle(QAReportForm.FontFamily, 7, QAReportForm.ClrMuted)

            ' Date scale
            Dim allTimes = paramData.Values.SelectMany(Function(pts) pts.Select(Function(p) p.Key))
            ' Pre-compute total points before xAxis setup to detect 24-hour tests (sparse data)
            Dim totalPoints As Integer = paramData.Values.Sum(Function(pts) pts.Count)
            DebugLog("RenderStatsPage: totalPoints=" & totalPoints)
            ' allTimes is a deferred LINQ query, so Any, Min and Max each enumerate every point of
            ' every series again. It is empty only when all series have no points, and in that
            ' case the X axis keeps its default scale and format.
            If allTimes.Any() Then
                page.xAxis().setDateScale(ChartDirector.Chart.CTime(allTimes.Min()), ChartDirector.Chart.CTime(allTimes.Max()))
                ' Rotate labels when there are more than 200 points or the span exceeds 240 minutes.
                Dim timeSpanMinutes As Double = (allTimes.Max() - allTimes.Min()).TotalMinutes
                ' Both tests are inclusive on the lower side: exactly 200 points or exactly 240
                ' minutes keeps labels horizontal. Example: 150 points over 300 minutes rotates
                ' labels 45 degrees.
                If totalPoints > 200 OrElse timeSpanMinutes > 240 Then
                    page.xAxis().setLabelStyle(QAReportForm.FontFamily, 7, QAReportForm.ClrMuted, 45)
                End If
                ' Format based on TIME SPAN — for 24-hour tests shows "08:30" style
                Dim lblFmt As String = If(
                    timeSpanMinutes <= 120, "{value|hh:nn:ss}",
                    If(timeSpanMinutes <= 1440, "{value|hh:nn}", "{value|MM/dd hh:nn}"))
                ' The format is picked by span. Example: a 90-minute run gives hh:nn:ss, a
                ' 600-minute run gives hh:nn, and a 2000-minute run adds the month and day.
                page.xAxis().setLabelFormat(lblFmt)
            End If

            ' Data series — same enhanced version as main chart
            Dim dataColors() As Integer = {&H1F78B4, &HE31A1C, &H33A02C, &HFF7F00, &H6A3D9A, &HB15928, &HA6CEE3, &HFB9A99}
            ' Counts only series that are actually plotted, because empty series skip the
            ' increment. Empty series therefore use up no color, and the ninth plotted series
            ' reuses the first color.
            Dim ci As Integer = 0
            DebugLog("RenderStatsPage: Adding " & paramData.Count & " data series to chart...")
            For Each kvp In paramData
                If kvp.Value.Count = 0 Then Continue For
                ' Integer division sets the sampling stride. Example: 5000 points gives a stride
                ' of 2 and 2500 plotted points; 1999 points gives 0, raised to 1, so every point
                ' is kept. 5999 points gives a stride of 2 and 3000 plotted points, so the result
                ' can exceed 2000.
                Dim downsampleFrom As Integer = Math.Max(1, kvp.Value.Count \ 2000)
                Dim xV As New List(Of Double)()
                Dim yV As New List(Of Double)()
                ' Use the same downsampling as the main chart for consistent line data
                For i As Integer = 0 To kvp.Value.Count - 1 Step downsampleFrom
                    xV.Add(ChartDirector.Chart.CTime(kvp.Value(i).Key))
                    yV.Add(kvp.Value(i).Value)
                Next
                DebugLog("RenderStatsPage:   series '" & kvp.Key & "' pts=" & xV.Count)
                Dim ll As ChartDirector.LineLayer = page.addLineLayer2()
                ll.setXData(xV.ToArray())
                ' Each series gets its own line layer with its own X data, so series with
                ' different timestamps or lengths plot on the shared date axis independently.
                Dim ds As ChartDirector.DataSet = ll.addDataSet(yV.ToArray(), dataColors(ci Mod dataColors.Length), kvp.Key)
                ds.setLineWidth(2)
                ' Binds the data set to the secondary axis, which was styled above only when this
                ' set is non-empty.
                If rightAxisSeriesNames.Contains(kvp.Key) Then ds.setUseYAxis2()
                ci += 1
            Next
            DebugLog("RenderStatsPage: All series added. Adding legend...")

            ' Legend below the chart area when there are many series, otherwise above it
            Dim legendY As Integer
            ' The count includes empty series. Example: with more than four entries and chartH
            ' 419, the legend sits at 86 + 419 + 2 = 507 below the plot; otherwise it sits at 74
            ' above it.
            If paramData.Count > 4 Then
                legendY = chartTop + chartH + 2
            Else
                legendY = chartTop - 12
            End If
            Dim legend As ChartDirector.LegendBox = page.addLegend(plotL, legendY, False, QAReportForm.FontFamily, 7)
            ' 0xFF000000 is ChartDirector's transparent color, so the legend has no filled box.
            legend.setBackground(&HFF000000)
            ' Shows each legend key as a short line matching the series' line style instead of a
            ' filled block.
            legend.setLineStyleKey()

            ' Right-axis footnote — stored for caller to place at full page width (not inside ChartDirector chart)
            If hasRightAxisSeries Then
                ' Names are sorted so the footnote order does not depend on dictionary or hash-set
                ' order.
                Dim rightAxisSeriesList As String = String.Join(", ", rightAxisSeriesNames.OrderBy(Function(n) n))
                _chartRightAxisFootnote = "† Right axis (" & rgtTitle & "): " & rightAxisSeriesList
            Else
                _chartRightAxisFootnote = Nothing
            End If

            pages.Add(page)
            DebugLog("RenderStatsPage: Chart page added. pages.Count=" & pages.Count)
        End If

        ' --- Stats table pages ---
        If allStats.Count > 0 Then
            DebugLog("RenderStatsPage: Building stats table (" & allStats.Count & " stat rows)...")
            ' Column layout — fit within page width 28-764
            Dim cols() As String = {"Step", "Type", "Parameter", "Target SP", "Hi Limit", "Lo Limit", "PV Min", "PV Max", "PV Avg", "Max Err", "Avg Err", "Std Dev", "SD Err", "Dur(min)", "n"}
            ' Left x of each column. Together with cxRight, which ends one pixel before the next
            ' column starts, this gives adjacent, non-overlapping cells from LLM to LRM.
            Dim cx() As Integer = {QAReportForm.LLM, 48, 108, 185, 238, 288, 336, 386, 436, 490, 538, 586, 634, 682, 730}
            ' Right-edge x for each column (last column ends at LRM=764)
            Dim cxRight() As Integer = {47, 107, 184, 237, 287, 335, 385, 435, 489, 537, 585, 633, 681, 729, QAReportForm.LRM}
            ' Right-aligned numeric columns (all except Step, Type and Parameter)
            Dim numCols As New HashSet(Of Integer) From {3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14}
            ' pageNum, statsPage, ry and rowIdx are captured and reset by drawHdr, so every stats
            ' page restarts at the same y with row shading parity reset.
            Dim pageNum As Integer = 0
            Dim statsPage As ChartDirector.XYChart = Nothing
            Dim ry As Integer = 0
            Dim rowIdx As Integer = 0
            ' Starts a fresh page object rather than clearing the old one. Callers must add the
            ' current statsPage to pages before invoking this, or that page is lost.
            Dim drawHdr As Action = Sub()
                statsPage = New ChartDirector.XYChart(QAReportForm.LRM, QAReportForm.LPH)
                statsPage.setBackground(QAReportForm.ClrWhite)
                Dim py As Integer = 28
                statsPage.addText(QAReportForm.LLM, py, "Stats Table (cont.) — " & sessionName, QAReportForm.FontFamily, 8, QAReportForm.ClrMuted)
                ' Header rule (full usable width to match chart)
                statsPage.addLine(QAReportForm.LLM, py + 11, QAReportForm.LRM, py + 11, QAReportForm.ClrHeaderRule, 1)
                ' Column headers
                For j As Integer = 0 To cols.Length - 1
                    statsPage.addText(cx(j) + 2, py + 4, cols(j), QAReportForm.FontBold, QAReportForm.SzTableHdr, QAReportForm.ClrBody)
                Next j
                ' Bottom border under header
                statsPage.addLine(QAReportForm.LLM, py + 17, QAReportForm.LRM, py + 17, QAReportForm.ClrHeaderRule, 1)
                ' The first data row begins at y 48, just below the header's bottom rule at 45.
                ry = py + 20
                rowIdx = 0
                pageNum += 1
            End Sub
            ' The first page is created immediately, so statsPage is never Nothing inside the row
            ' loop.
            drawHdr.Invoke()

            ' Starts below any real step number, so the first row never draws a step separator;
            ' the prevStep >= 0 test also guards this.
            Dim prevStep As Integer = -999
            Dim totalDur As Double = 0
            Dim totalAvgErr As Double = 0
            Dim totalMaxErr As Double = 0
            Dim totalSamples As Long = 0
            Dim statCount As Integer = 0
            Const rowH As Integer = 15

            ' Rows are drawn in list order, and the step separators assume rows of the same step
            ' are adjacent. Overflow is allowed at ry > 559, so from y 48 about 35 rows fit per
            ' page, fewer when separators add 2 pixels each.
            For Each ss In allStats
                If ss.StepNumber <> prevStep Then
                    If prevStep >= 0 Then
                        statsPage.addLine(QAReportForm.LLM, ry, QAReportForm.LRM, ry, &HCCCCDD, 1)
                        ry += 2
                    End If
                    prevStep = ss.StepNumber
                End If

                ' Multi-page overflow check
                If ry + rowH > 574 Then
                    ' Closes the full page with a rule and a centered continuation note before
                    ' starting the next page.
                    statsPage.addLine(QAReportForm.LLM, ry, QAReportForm.LRM, ry, QAReportForm.ClrHeaderRule, 1)
                    statsPage.addText(396, 578, "continued on next page »", QAReportForm.FontFamily, 7, QAReportForm.ClrLight, 5)
                    pages.Add(statsPage)
                    DebugLog("RenderStatsPage: Page overflow at row " & rowIdx & " (y=" & ry & "). Starting new page. pages.Count=" & pages.Count)
                    drawHdr.Invoke()
                    prevStep = ss.StepNumber
                End If

                ' Alternating row background
                If rowIdx Mod 2 = 1 Then
                    ' The band is a 15-pixel-thick horizontal line centered at ry + 6, so it
                    ' covers the row from about ry - 1 to ry + 13.
                    Dim bgY As Integer = ry - 1 + 7
                    statsPage.addLine(cx(0), bgY, cxRight(cxRight.Length - 1), bgY, QAReportForm.ClrAltRow, 15)
                End If

                ' Target, limits, PV Min and PV Max show one decimal; the average, error and
                ' deviation columns use their own precisions below.
                Dim fmt As String = "F1"
                Dim tR As Integer = 6

                ' Left-aligned columns: Step, Type, Parameter
                statsPage.addText(cx(0) + 2, ry + tR, ss.StepNumber.ToString(), QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrBody)
                ' Step type and parameter are drawn 7 pixels above the numeric cells' anchor and
                ' left-aligned at the column start. An empty step type shows "--".
                statsPage.addText(cx(1) + 2, ry + tR - 7, If(String.IsNullOrEmpty(ss.StepType), "--", ss.StepType), QAReportForm.FontFamily, 6, &H666688)
                statsPage.addText(cx(2) + 2, ry + tR - 7, ss.ParamName, QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody)

                ' Right-aligned numeric columns — (pv min (col 6) bold+red when below lo limit,
                ' pv max (col 7) bold+red when above hi limit, both with warning highlight)
                If ss.SampleCount = 0 Then
                    ' No samples for this parameter — fill all numeric columns with "--" and skip stat row
                    For j As Integer = 3 To 14
                        ' The range 3–14 matches numCols exactly, so only the right-aligned branch
                        ' runs. Its trailing 6 aligns the text to cxRight(j) - 2.
                        If numCols.Contains(j) Then
                            ' Right-aligned column: anchor to right edge minus padding (matches stat rows)
                            statsPage.addText(cxRight(j) - 2, ry + tR, "--", QAReportForm.FontFamily, QAReportForm.SzTableCell, &HBBBBBB, 6)
                        Else
                            ' Left-aligned column: anchor to left plus padding
                            statsPage.addText(cx(j) + 2, ry + tR, "--", QAReportForm.FontFamily, QAReportForm.SzTableCell, &HBBBBBB)
                        End If
                    Next j
                    ' A row with no samples still takes one row height and shading slot but adds
                    ' nothing to the summary totals or to statCount.
                    DrawTableRowGridLines(statsPage, ry, cx, cxRight, 15)
                    ry += 15
                    rowIdx += 1
                    ' totalDur, totalAvgErr, etc. are NOT increased since there was no actual data
                Else
                    ' Samples exist — render stat row with highlighting
                    Dim tsp As String = If(Double.IsNaN(ss.TargetSP), "--", ss.TargetSP.ToString(fmt))
                    ' A missing target (NaN) shows "--", and both limits below also fall back to
                    ' "--".
                    statsPage.addText(cxRight(3) - 2, ry + tR, tsp, QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)

                    Dim hiLim As String = "--"
                    Dim loLim As String = "--"

                    ' Limits are the target plus the high tolerance and the target minus the low
                    ' tolerance. Example: target 100, TolHigh 2 and TolLow 3 give Hi 102.0 and Lo
                    ' 97.0. Each limit shows independently when its own tolerance is defined.
                    If Not Double.IsNaN(ss.TargetSP) AndAlso Not Double.IsNaN(ss.TolHigh) Then
                        hiLim = (ss.TargetSP + ss.TolHigh).ToString(fmt)
                    End If
                    If Not Double.IsNaN(ss.TargetSP) AndAlso Not Double.IsNaN(ss.TolLow) Then
                        loLim = (ss.TargetSP - ss.TolLow).ToString(fmt)
                    End If

                    statsPage.addText(cxRight(4) - 2, ry + tR, hiLim, QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(5) - 2, ry + tR, loLim, QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)

                    ' PV Min: bold + red when below lo limit (soak-step warning threshold crossed)
                    Dim isSoak As Boolean = Not String.IsNullOrEmpty(ss.StepType) AndAlso ss.StepType.IndexOf("Soak", StringComparison.OrdinalIgnoreCase) >= 0
                    ' Any step type containing "Soak", in any letter case, counts as a soak step.
                    ' Only soak steps are checked against limits.
                    Dim limitsDefined As Boolean = (Not Double.IsNaN(ss.TargetSP) AndAlso Not Double.IsNaN(ss.TolHigh) AndAlso Not Double.IsNaN(ss.TolLow))
                    ' Flagging requires target and both tolerances, so a row with only a high
                    ' tolerance shows a Hi Limit but flags nothing. Comparisons are strict: with
                    ' the limits above, PV Min 96.5 is flagged, while PV Min 97.0 or PV Max 102.0
                    ' is not.
                    Dim pvMinLow As Boolean = (isSoak AndAlso limitsDefined) AndAlso (ss.PVMin < ss.TargetSP - ss.TolLow)
                    Dim pvMaxHigh As Boolean = (isSoak AndAlso limitsDefined) AndAlso (ss.PVMax > ss.TargetSP + ss.TolHigh)

                    ' A flagged value is drawn in the bold face and fail color, then given the
                    ' warning fill and border. Unflagged values use the body style.
                    Dim pvMinT As ChartDirector.TextBox = statsPage.addText(cxRight(6) - 2, ry + tR, ss.PVMin.ToString(fmt),
                        If(pvMinLow, QAReportForm.FontBold, QAReportForm.FontFamily),
                        QAReportForm.SzTableCell, If(pvMinLow, QAReportForm.ClrFail, QAReportForm.ClrBody), 6)
                    If pvMinLow Then pvMinT.setBackground(QAReportForm.ClrWarnBg, QAReportForm.ClrWarnBorder)
                    Dim pvMaxT As ChartDirector.TextBox = statsPage.addText(cxRight(7) - 2, ry + tR, ss.PVMax.ToString(fmt),
                        If(pvMaxHigh, QAReportForm.FontBold, QAReportForm.FontFamily),
                        QAReportForm.SzTableCell, If(pvMaxHigh, QAReportForm.ClrFail, QAReportForm.ClrBody), 6)
                    If pvMaxHigh Then pvMaxT.setBackground(QAReportForm.ClrWarnBg, QAReportForm.ClrWarnBorder)
                    ' Values are formatted without NaN checks, so a NaN statistic prints as the
                    ' runtime's NaN text.
                    statsPage.addText(cxRight(8) - 2, ry + tR, ss.PVAvg.ToString("F2"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(9) - 2, ry + tR, ss.MaxError.ToString("F2"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(10) - 2, ry + tR, ss.AvgError.ToString("F3"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(11) - 2, ry + tR, ss.StdDev.ToString("F3"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(12) - 2, ry + tR, ss.StdDevError.ToString("F3"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(13) - 2, ry + tR, ss.Duration.ToString("F1"), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)
                    statsPage.addText(cxRight(14) - 2, ry + tR, ss.SampleCount.ToString(), QAReportForm.FontFamily, QAReportForm.SzTableCell, QAReportForm.ClrBody, 6)

                    ' Draw horizontal + vertical grid lines for this data row
                    DrawTableRowGridLines(statsPage, ry, cx, cxRight, 15)

                    ' The totals feed the summary row: duration and samples are summed, the max
                    ' error is the largest row value, and the average error is averaged over rows
                    ' with samples.
                    totalDur += ss.Duration   ' Only accumulate when we actually add a row
                    totalAvgErr += ss.AvgError
                    ' totalMaxErr starts at 0, so the summary max error is never below 0.00 even
                    ' if every row's value is negative.
                    If ss.MaxError > totalMaxErr Then totalMaxErr = ss.MaxError
                    statCount += 1
                    totalSamples += ss.SampleCount
                    ry += 15
                    rowIdx += 1
                End If
            Next

            ' Summary row
            ry += 2
            statsPage.addLine(QAReportForm.LLM, ry, QAReportForm.LRM, ry, QAReportForm.ClrHeaderRule, 1)
            ry += 4
            ' With no sampled rows, the summary is skipped, which also avoids dividing by
            ' statCount = 0.
            If statCount > 0 Then
                ' The summary needs 23 pixels below ry. If they don't fit, the current page is
                ' stored and a new header page is started, so the summary may sit alone at y 48 on
                ' its own page.
                If ry + rowH + 8 > 574 Then
                    pages.Add(statsPage)
                    drawHdr.Invoke()
                End If
                ' The summary background is a 17-pixel-thick line centered on the row, matching
                ' the 17-pixel grid height passed below.
                Dim sumY As Integer = ry - 1 + 8
                statsPage.addLine(cx(0), sumY, cxRight(cxRight.Length - 1), sumY, &HE8E8F0, 17)
                statsPage.addText(cx(0) + 2, ry + 3, "SUMMARY", QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrTitle)
                ' Summary right-aligns to right edges (same as data rows)
                statsPage.addText(cxRight(9) - 2, ry + 3, totalMaxErr.ToString("F2"), QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrTitle, 6)
                ' This is the mean of row averages, not weighted by samples. Example: rows with
                ' AvgError 0.2 and 0.4 show 0.300 whatever their sample counts.
                statsPage.addText(cxRight(10) - 2, ry + 3, (totalAvgErr / statCount).ToString("F3"), QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrTitle, 6)
                statsPage.addText(cxRight(13) - 2, ry + 3, totalDur.ToString("F1"), QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrTitle, 6)
                statsPage.addText(cxRight(14) - 2, ry + 3, totalSamples.ToString(), QAReportForm.FontBold, QAReportForm.SzTableCell, QAReportForm.ClrTitle, 6)
                ' Summary row grid lines
                DrawTableRowGridLines(statsPage, ry, cx, cxRight, 17)
                ' Moves below the 17-pixel summary row plus a gap before drawing the table's
                ' closing rule.
                ry += 21
                ' Draw bottom table rule AFTER summary (single line — bottom of table)
                statsPage.addLine(QAReportForm.LLM, ry, QAReportForm.LRM, ry, QAReportForm.ClrHeaderRule, 1)
            End If

            ' Adds the last, partially filled page, which the overflow and summary branches have
            ' not yet stored.
            pages.Add(statsPage)
            DebugLog("RenderStatsPage: Stats table done. Stats pages added. pages.Count=" & pages.Count)
        End If

        ' Returns one chart page when there was series data, plus at least one stats page when
        ' there were stat rows.
        DebugLog("RenderStatsPage: Returning " & pages.Count & " total page(s).")
        Return pages
    End Function

    ' ---------------------------------------------------------
    ' Draw horizontal + vertical grid lines for a single stats table row.
    ' Used by data rows and the summary row.
    ' ---------------------------------------------------------
    Private Sub DrawTableRowGridLines(page As ChartDirector.XYChart, rowY As Integer, cx() As Integer, cxRight() As Integer, rowH As Integer)
        ' Vertical lines at each column's right edge
        For colIdx As Integer = 0 To cxRight.Length - 1
            ' One vertical divider is drawn at each column's right edge, spanning the row's height
            ' from rowY - 1.
            page.addLine(cxRight(colIdx), rowY - 1, cxRight(colIdx), rowY + rowH - 1, QAReportForm.ClrGridLine, 1)
        Next
        ' Extra vertical line before first column (far-left)
        page.addLine(cx(0), rowY - 1, cx(0), rowY + rowH - 1, QAReportForm.ClrGridLine, 1)
        ' Horizontal line at bottom of row (starts from far-left)
        page.addLine(cx(0), rowY + rowH - 1, cxRight(cxRight.Length - 1), rowY + rowH - 1, QAReportForm.ClrGridLine, 1)
    End Sub

    ''' =========================================================
    ''' Digital sig
    ''' =========================================================
    Private Sub DigitalSigBtn_Click(sender As Object, e As EventArgs) Handles DigitalSigBtn.Click
        Try
            ' The dialog's outcome and the signer's details are read from MainStartup members only
            ' after OK; any other result leaves the signature box unchanged.
            Dim result As DialogResult = ElectronicSignature.ShowDialog()

            If result = DialogResult.OK Then
                ' The acceptance line reflects MainStartup.AcceptReport as set by the signature
                ' dialog.
                Dim acceptance As String = If(MainStartup.AcceptReport, "Acceptance: QA Report Accepted", "Acceptance: QA Report Rejected")

                DigitalSigTxBx.AppendText("Digital Signature:" & vbCrLf)

                DigitalSigTxBx.AppendText("User: " & MainStartup.UserSignature & vbCrLf)

                DigitalSigTxBx.AppendText(acceptance & vbCrLf)

                ' The timestamp uses local time and the current culture's default date-time
                ' format.
                DigitalSigTxBx.AppendText("Signed: " & DateTime.Now.ToString() & vbCrLf)

                DigitalSigTxBx.AppendText("Meaning: " & MainStartup.MeanofChange & vbCrLf)

                DigitalSigTxBx.AppendText(New String("─"c, 50) & vbCrLf)

                Try
                    ' A failure in the audit call is reported to the user; the signature text stays
                    ' in the box.
                    AddAudit.Controller(ControlMain, "", "", "Digital Signature added to QA Report", SetupInfoTemp, DataLogSettingsTemp)
                Catch ex As Exception
                    MessageBox.Show("Audit record could not be written: " & ex.Message, "Audit Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End Try

                MessageBox.Show("Digital Signature added.", "Signature Added", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' Errors from the dialog or text appends are shown to the user and not rethrown; any
            ' lines appended before the error remain in the box.
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' =========================================================
    ''' Save And Exit
    ''' =========================================================
    Private Sub ExitBtn_Click(sender As Object, e As EventArgs) Handles ExitBtn.Click

        ' The notes are copied into the settings object before serialization so they are part of
        ' the saved file.
        ReportSettingsTemp.GIBLbl17 = UserNotes2TxBX.Text

        ' Each WelvimexNumber value gets its own settings file, so signatures and notes for different
        ' values don't overwrite each other.
        Dim name = "ReportSettings" & SetupInfoTemp.WelvimexNumber & ".XML"

        ' The settings folder sits under the machine-wide common application data folder, not a
        ' per-user one.
        Dim XMLPath As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                                     "ProcessView\Settings\")

        Try
            ' Save errors are shown to the user, who chooses whether to close without the notes
            ' being written.
            If Not File1.SaveXML(System.IO.Path.Combine(XMLPath, name), ReportSettingsTemp, GetType(ReportMgr)) AndAlso
               MessageBox.Show("Report settings could not be saved." & vbCrLf & "Close anyway?", "Save Error", MessageBoxButtons.YesNo, MessageBoxIcon.Error) <> DialogResult.Yes Then Return
        Catch : End Try

        ' Closing follows a successful save, or a failed one when the user chose to close anyway.
        Me.Close()
    End Sub

End Class
