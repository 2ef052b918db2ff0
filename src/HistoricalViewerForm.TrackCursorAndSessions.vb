Imports System.Data.SQLite
Imports ChartDirector

Partial Public Class HistoricalViewerForm
    Inherits Form

    ' ===== Private Fields =====

    ' ===== Designer Field Declarations =====

#Region "Track Cursor"

    ''' <summary>
    ''' Draws the hover cursor on the chart's dynamic layer: a dashed vertical line at the x sample
    ''' nearest the mouse, then a dot and a dashed guide to its axis for each visible series value
    ''' there; it also builds the status-bar text and the floating legend.
    ''' </summary>
    Private Sub DrawTrackCursor(ByVal c As XYChart, ByVal mouseX As Integer)
        If isDrawingTrackCursor Then Return
        isDrawingTrackCursor = True

        Try
            ' Resetting the dynamic layer first erases the previous cursor, so even the early
            ' returns below leave no stale line behind.
            Dim d As DrawArea = c.initDynamicLayer()
            Dim area As PlotArea = c.getPlotArea()
            If area Is Nothing Then Return

            ' Snapping to the nearest x data value puts the line on a real sample instead of the
            ' raw mouse pixel.
            Dim xValue As Double = c.getNearestXValue(mouseX)
            Dim xCoor As Integer = c.getXCoor(xValue)

            ' The nearest sample can map outside the plot area, for example when zoomed; nothing
            ' is drawn then, beyond the erased layer.
            If xCoor < area.getLeftX() OrElse xCoor > area.getRightX() Then Return

            d.vline(area.getTopY(), area.getBottomY(), xCoor, d.dashLineColor(trackLineColor, &H505))

            Dim labelTime As DateTime
            Try
                ' A failed conversion returns after the vertical line is already drawn, leaving
                ' the status label with its previous text.
                labelTime = Chart.NTime(xValue)
            Catch
                Return
            End Try

            Dim legendItems As New List(Of String)
            Dim legendColors As New List(Of Integer)
            ' Row 0 is the time header; it gets a placeholder color 0 so colors stay index-aligned
            ' with items, and DrawTrackLegendBox draws no swatch for row 0.
            legendItems.Add("Time: " & labelTime.ToString("HH:mm:ss"))
            legendColors.Add(0)

            Dim statusBuilder As New System.Text.StringBuilder()
            statusBuilder.Append("Time: " & labelTime.ToString("MM/dd/yyyy HH:mm:ss"))

            For layerIndex As Integer = 0 To c.getLayerCount() - 1
                Dim chartLayer As Layer = c.getLayerByZ(layerIndex)
                ' Each layer maps the snapped x value to its own data index, so layers with
                ' different x arrays are read correctly.
                Dim xIndex As Integer = chartLayer.getXIndexOf(xValue)

                For i As Integer = 0 To chartLayer.getDataSetCount() - 1
                    Dim seriesSet As ChartDirector.DataSet = chartLayer.getDataSetByZ(i)
                    Dim yValue As Double = seriesSet.getPosition(xIndex)
                    Dim dataColor As Integer = seriesSet.getDataColor()

                    ' Gaps (NoValue) and series drawn Transparent, i.e. hidden ones, get no dot
                    ' and no readout.
                    If yValue <> Chart.NoValue AndAlso dataColor <> Chart.Transparent Then
                        Dim yAxis As Axis = seriesSet.getUseYAxis()
                        Dim yCoor As Integer = c.getYCoor(yValue, yAxis)

                        ' Values that fall above or below the visible y range are left out of the
                        ' legend and the status text as well, not just left undrawn.
                        If yCoor >= area.getTopY() AndAlso yCoor <= area.getBottomY() Then
                            d.circle(xCoor, yCoor, 5, 5, dataColor, dataColor)

                            Dim lineEndX As Integer
                            ' The guide runs toward the series' own axis: to the right plot edge
                            ' for a right-aligned axis, otherwise to the left edge.
                            If yAxis IsNot Nothing AndAlso yAxis.getAlignment() = Chart.Right Then
                                lineEndX = area.getRightX()
                            Else
                                lineEndX = area.getLeftX()
                            End If
                            d.hline(xCoor, lineEndX, yCoor, d.dashLineColor(dataColor, &H505))

                            Dim seriesName As String = seriesSet.getDataName()
                            Dim baseParamName As String = seriesName
                            ' Base name used for unit and digital lookups: "Flow (gpm)" becomes
                            ' "Flow", and "Valve [D]" becomes "Valve"; the " (" cut runs first, so
                            ' "Valve [D] (x)" also ends as "Valve".
                            If baseParamName.Contains(" (") Then baseParamName = baseParamName.Substring(0, baseParamName.IndexOf(" ("))
                            If baseParamName.EndsWith(" [D]") Then baseParamName = baseParamName.Substring(0, baseParamName.Length - 4)

                            Dim valueText As String
                            If digitalParameters.Contains(baseParamName) Then
                                ' Digital threshold at 50: a value of 100 reads "On", while 0 and
                                ' 49.9 read "Off".
                                valueText = If(yValue >= 50, "On", "Off")
                            Else
                                Dim units As String = ""
                                If parameterUnits.ContainsKey(baseParamName) Then
                                    units = " " & parameterUnits(baseParamName)
                                End If
                                ' Analog values show one decimal, e.g. 23.456 with unit "°C" gives
                                ' "23.5 °C"; a missing unit adds nothing.
                                valueText = yValue.ToString("F1") & units
                            End If

                            ' The legend shows the full series name, while the status line uses
                            ' the shorter base name.
                            legendItems.Add(seriesName & ": " & valueText)
                            legendColors.Add(dataColor)
                            statusBuilder.Append(" | " & baseParamName & "=" & valueText)
                        End If
                    End If
                Next
            Next

            lblMousePos.Text = statusBuilder.ToString()

            ' The legend box is drawn only when at least one series row was added after the time
            ' header.
            If legendItems.Count > 1 Then
                DrawTrackLegendBox(d, c, xCoor, area, legendItems, legendColors)
            End If

        Catch ex As Exception
            ' Anything already drawn on the dynamic layer before the error stays; only the status
            ' text changes.
            lblMousePos.Text = "Mouse: Error"
        Finally
            isDrawingTrackCursor = False
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the legend as a box 185 px wide and 10 + 15 px per row tall, so 3 rows give 55 px,
    ''' starting 10 px below the plot top.
    ''' </summary>
    Private Sub DrawTrackLegendBox(ByVal d As DrawArea, ByVal c As XYChart,
                                    ByVal xCoor As Integer, ByVal area As PlotArea,
                                    ByVal items As List(Of String), ByVal colors As List(Of Integer))
        Dim boxWidth As Integer = 185
        Dim lineHeight As Integer = 15
        Dim boxHeight As Integer = 10 + items.Count * lineHeight

        Dim boxY As Integer = area.getTopY() + 10
        Dim midX As Integer = (area.getLeftX() + area.getRightX()) \ 2
        Dim boxX As Integer

        ' The box goes on the side away from the cursor: a cursor in the left half puts it 10 px
        ' in from the right edge, and vice versa, so the line is never covered.
        If xCoor < midX Then
            boxX = area.getRightX() - boxWidth - 10
        Else
            boxX = area.getLeftX() + 10
        End If

        ' White filled rectangle first, then a grey outline with transparent fill drawn over the
        ' same bounds.
        d.rect(boxX, boxY, boxX + boxWidth, boxY + boxHeight, &HFFFFFF, &HFFFFFF)
        d.rect(boxX, boxY, boxX + boxWidth, boxY + boxHeight, &H808080, Chart.Transparent)

        For i As Integer = 0 To items.Count - 1
            ' Row baselines step by lineHeight: row 0 at boxY+6, row 2 at boxY+36.
            Dim textY As Integer = boxY + 6 + i * lineHeight

            ' Rows after the header get a 10 by 10 swatch in the series color; the colors.Count
            ' check stops an index error if the lists differ in length.
            If i > 0 AndAlso i < colors.Count Then
                Dim swatchY As Integer = textY - 6
                d.rect(boxX + 6, swatchY, boxX + 16, swatchY + 10, colors(i), colors(i))
                d.rect(boxX + 6, swatchY, boxX + 16, swatchY + 10, &H606060, Chart.Transparent)
                d.text(items(i), "Arial", 8).draw(boxX + 20, textY, &H0, Chart.Left)
            Else
                ' The header row, and any row without a matching color, uses the larger bold font
                ' with no swatch.
                d.text(items(i), "Arial Bold", 9).draw(boxX + 6, textY, &H0, Chart.Left)
            End If
        Next
    End Sub

    ''' <summary>
    ''' True when, at the x sample nearest the mouse, any visible series value lies within
    ''' trackCursorProximity pixels vertically of the mouse; with proximity 8 and a value at y=200,
    ''' a mouse at y=206 counts and one at y=209 does not. Any error yields False.
    ''' </summary>
    Private Function IsNearTrendLine(ByVal c As XYChart, ByVal mouseX As Integer, ByVal mouseY As Integer) As Boolean
        Try
            If c Is Nothing Then Return False
            Dim area As PlotArea = c.getPlotArea()
            If area Is Nothing Then Return False
            ' Positions outside the plot rectangle return False before any chart lookups.
            If mouseX < area.getLeftX() OrElse mouseX > area.getRightX() Then Return False
            If mouseY < area.getTopY() OrElse mouseY > area.getBottomY() Then Return False

            Dim xValue As Double = c.getNearestXValue(mouseX)

            For layerIndex As Integer = 0 To c.getLayerCount() - 1
                Dim chartLayer As Layer = c.getLayerByZ(layerIndex)
                Dim xIndex As Integer = chartLayer.getXIndexOf(xValue)

                For i As Integer = 0 To chartLayer.getDataSetCount() - 1
                    Dim seriesSet As ChartDirector.DataSet = chartLayer.getDataSetByZ(i)
                    Dim yValue As Double = seriesSet.getPosition(xIndex)

                    If yValue <> Chart.NoValue AndAlso seriesSet.getDataColor() <> Chart.Transparent Then
                        Dim yCoor As Integer = c.getYCoor(yValue, seriesSet.getUseYAxis())
                        If Math.Abs(yCoor - mouseY) <= trackCursorProximity Then Return True
                    End If
                Next
            Next

            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clamps a Double into Integer range: NaN and infinities give 0, 3e9 gives Integer.MaxValue,
    ''' and other values go through CInt, which rounds halves to even (2.5 → 2, 3.5 → 4).
    ''' </summary>
    Private Function SafeConvertToInt(ByVal value As Double) As Integer
        If Double.IsNaN(value) OrElse Double.IsInfinity(value) Then Return 0
        If value > Integer.MaxValue Then Return Integer.MaxValue
        If value < Integer.MinValue Then Return Integer.MinValue
        Try
            Return CInt(value)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Clears the dynamic layer and refreshes the viewer so the cursor disappears; errors are
    ''' ignored, but the status prompt is always reset.
    ''' </summary>
    Private Sub OnMouseLeavePlotArea(ByVal sender As Object, ByVal e As EventArgs) Handles WinChartViewer1.MouseLeavePlotArea
        Try
            Dim xyChartObj As XYChart = TryCast(WinChartViewer1.Chart, XYChart)
            If xyChartObj IsNot Nothing Then
                xyChartObj.initDynamicLayer()
                WinChartViewer1.updateDisplay()
            End If
        Catch
        End Try
        lblMousePos.Text = "Move mouse over chart..."
    End Sub

    Private Sub WinChartViewer1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles WinChartViewer1.Click
    End Sub

#End Region

#Region "Session & Frequency Events"

    ' ===== FREQUENCY DROPDOWN =====
    Private Sub cboFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboFrequency.SelectedIndexChanged
        ' Skipped during initialization, so programmatic selection changes do not reload.
        If _isInitializing Then Return

        Try
            ' The parameter list for the new frequency is rebuilt before any data reload.
            LoadParametersByFrequency()

            ' Any item after the first always reloads; item 0 reloads only if data was already
            ' loaded; with no selection (-1) only the parameter list is refreshed.
            If lstSessions.SelectedIndex > 0 Then
                btnLoadData_Click(sender, e)
            ElseIf lstSessions.SelectedIndex = 0 AndAlso currentData IsNot Nothing Then
                btnLoadData_Click(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show("Error changing frequency: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ===== SESSION LIST =====
    Private Sub lstSessions_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstSessions.SelectedIndexChanged
        ' Setting cboFrequency.SelectedIndex below fires cboFrequency_SelectedIndexChanged when
        ' the index actually changes, which reloads parameters and data; this handler then calls
        ' LoadParametersByFrequency once more at its end.
        If _isInitializing Then Return

        Dim selectedSession = TryCast(lstSessions.SelectedItem, SessionListItem)

        If selectedSession IsNot Nothing Then
            ' Items with SessionId of 0 or less never show the empty warning, even without data.
            If Not selectedSession.HasData AndAlso selectedSession.SessionId > 0 Then
                lblWarning.Text = $"⚠ Session {selectedSession.SessionId} is empty (no data records)"
                lblWarning.ForeColor = Color.DarkRed
                lblWarning.Visible = True
            Else
                lblWarning.Visible = False
            End If

            If selectedSession.IsTrendSession Then
                ' The "Chart" entry is found by its text; if none matches, the frequency selection
                ' stays as it was.
                For i As Integer = 0 To cboFrequency.Items.Count - 1
                    If cboFrequency.Items(i).ToString() = "Chart" Then
                        cboFrequency.SelectedIndex = i
                        Exit For
                    End If
                Next

                If Not String.IsNullOrEmpty(selectedSession.TrendName) Then
                    ' The trend's name becomes the chart title in the appearance settings; an
                    ' empty name leaves the title unchanged.
                    chartAppearance.ChartTitle = selectedSession.TrendName
                End If
            ElseIf selectedSession.SessionId > 0 Then
                ' Non-trend sessions with a positive id switch to the "DataLog" entry, found by
                ' text in the same way.
                For i As Integer = 0 To cboFrequency.Items.Count - 1
                    If cboFrequency.Items(i).ToString() = "DataLog" Then
                        cboFrequency.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
        Else
            lblWarning.Visible = False
        End If

        ' Runs for every selection change, including when nothing is selected.
        LoadParametersByFrequency()
    End Sub

    Private Sub lstSessions_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles lstSessions.DrawItem
        ' Index is negative when the list has no items to draw.
        If e.Index < 0 Then Return

        e.DrawBackground()

        Dim item = TryCast(lstSessions.Items(e.Index), SessionListItem)
        If item IsNot Nothing Then
            Dim isSelected As Boolean = (e.State And DrawItemState.Selected) = DrawItemState.Selected

            If Not isSelected Then
                Dim bgColor As Color
                ' Color priority is trend, then empty, then normal, so an empty trend session
                ' shows the trend color; selected items keep the highlight painted by
                ' DrawBackground.
                If item.IsTrendSession Then
                    bgColor = If(ThemeManager.IsDarkMode, Color.FromArgb(30, 70, 45), Color.FromArgb(220, 245, 220))
                ElseIf Not item.HasData Then
                    bgColor = If(ThemeManager.IsDarkMode, Color.FromArgb(90, 40, 45), Color.LightPink)
                Else
                    bgColor = If(ThemeManager.IsDarkMode, Color.FromArgb(44, 62, 80), Color.White)
                End If

                Using brush As New SolidBrush(bgColor)
                    e.Graphics.FillRectangle(brush, e.Bounds)
                End Using
            End If

            Dim itemFont As Font
            If item.IsTrendSession Then
                ' The bold font is created for each draw and disposed below; e.Font belongs to the
                ' event and is never disposed here.
                itemFont = New Font(e.Font, FontStyle.Bold)
            Else
                itemFont = e.Font
            End If

            Dim textBrush As Brush = If(isSelected, Brushes.White,
                                       If(ThemeManager.IsDarkMode, New SolidBrush(Color.FromArgb(220, 225, 230)), Brushes.Black))

            ' Text is inset 2 px from the left and 1 px from the top of the item bounds.
            e.Graphics.DrawString(item.DisplayText, itemFont, textBrush, e.Bounds.Left + 2, e.Bounds.Top + 1)

            If textBrush IsNot Brushes.White AndAlso textBrush IsNot Brushes.Black Then
                textBrush.Dispose()
            End If

            If item.IsTrendSession Then
                itemFont.Dispose()
            End If
        End If

        e.DrawFocusRectangle()
    End Sub

    Private Sub chkTrendRunsOnly_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTrendRunsOnly.CheckedChanged
        ' The flag is stored before LoadSeriesAndSessions runs, so it holds the new checkbox state
        ' during that call.
        _showTrendRunsOnly = chkTrendRunsOnly.Checked
        LoadSeriesAndSessions()
    End Sub

#End Region

#Region "Buttons - Live Chart, Compare, Settings"

    ' ===== LOAD INTO LIVE CHART =====
    Private Sub btnLoadIntoLiveChart_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadIntoLiveChart.Click
        ' Checks run in order: manager present, positive session id, session has data, user
        ' confirms; each failure shows a message and returns before any database read.
        Try
            If _liveChartManager Is Nothing Then
                MessageBox.Show("Live chart manager is not available." & vbCrLf &
                               "The real-time chart must be initialized first.",
                               "Not Available", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim selectedSession = TryCast(lstSessions.SelectedItem, SessionListItem)
            If selectedSession Is Nothing OrElse selectedSession.SessionId <= 0 Then
                MessageBox.Show("Please select a specific session to load.",
                               "No Session Selected", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            If Not selectedSession.HasData Then
                MessageBox.Show("The selected session has no data to load.",
                               "Empty Session", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim sessionDesc As String
            If selectedSession.IsTrendSession Then
                ' Trend sessions are named by TrendName, falling back to SessionName when that is
                ' empty.
                sessionDesc = $"trend '{If(String.IsNullOrEmpty(selectedSession.TrendName), selectedSession.SessionName, selectedSession.TrendName)}'"
            Else
                sessionDesc = $"session {selectedSession.SessionId}"
            End If

            Dim result = MessageBox.Show(
                $"Load {selectedSession.RecordCount:N0} records from {sessionDesc} into the live chart?" &
                $"{vbCrLf}{vbCrLf}This will CLEAR the current chart display and replace it with historical data." &
                $"{vbCrLf}Live data collection will continue adding new points after the loaded data.",
                "Confirm Load into Live Chart",
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If result <> DialogResult.Yes Then Return

            ' DoEvents lets the wait cursor paint before the blocking database read.
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            Dim timestamps As New List(Of DateTime)()
            Dim seriesData As New Dictionary(Of String, List(Of Double))()

            ' Also stops when the loader succeeds but every timestamp failed to parse, leaving
            ' zero time steps.
            If Not LoadSessionDataForLiveChart(selectedSession.SessionId, timestamps, seriesData) OrElse timestamps.Count = 0 Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("No plottable data found in this session.",
                               "No Data", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            _liveChartManager.LoadHistoricalDataIntoBuffer(timestamps, seriesData, True)

            Me.Cursor = Cursors.Default

            If selectedSession.IsTrendSession AndAlso Not String.IsNullOrEmpty(selectedSession.TrendName) Then
                ' The live chart title changes only for trend sessions that have a name.
                _liveChartManager.ChartTitle = selectedSession.TrendName
            End If

            ' Counts come from the built lists: time steps are grouped timestamps, so they can be
            ' far fewer than the RecordCount shown in the confirmation.
            MessageBox.Show($"Successfully loaded {timestamps.Count:N0} time steps × {seriesData.Count} series " &
                           $"into the live chart buffer.",
                           "Load Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' The cursor is reset on this path too, since an exception skips the normal reset.
            Me.Cursor = Cursors.Default
            MessageBox.Show("Error loading into live chart: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a session's PLOTTABLE data directly from DB as parallel timestamps/series lists
    ''' Uses a two-query approach (metadata + data)
    ''' </summary>
    Private Function LoadSessionDataForLiveChart(sessionId As Integer,
                                                 timestamps As List(Of DateTime),
                                                 seriesData As Dictionary(Of String, List(Of Double))) As Boolean
        ' Fills the caller's lists so that every series list has one value per timestamp; returns
        ' False when the session has no parameters or no non-null rows; an error in any step is
        ' passed on to the caller, and the lists may then be partly filled.
        Try
            Using conn As New SQLiteConnection(_connectionString)
                conn.Open()

                ' ===== QUERY 1: GET ONLY PARAMETERS THAT HAVE DATA IN THIS SESSION =====
                Dim paramIdToName As New Dictionary(Of Integer, String)()
                ' Only parameters with at least one row in this session are listed, so series with
                ' no data never appear.
                Dim metaSql As String = "
                    SELECT pd.ParameterId, pd.InternalName
                    FROM ParameterDefinitions pd
                    WHERE pd.ParameterId IN (
                        SELECT DISTINCT ParameterId FROM TimeSeriesData WHERE SessionId = @sid
                    )
                    ORDER BY pd.ParameterId"

                Using cmd As New SQLiteCommand(metaSql, conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim paramId As Integer = reader.GetInt32(0)
                            Dim paramName As String = reader.GetString(1)
                            paramIdToName(paramId) = paramName
                        End While
                    End Using
                End Using

                ' With no parameters the data query is skipped.
                If paramIdToName.Count = 0 Then Return False

                ' ===== QUERY 2: GET ACTUAL TIME SERIES DATA =====
                Dim dataSql As String = "
                    SELECT Timestamp, ParameterId, Value
                    FROM TimeSeriesData
                    WHERE SessionId = @sid
                      AND Value IS NOT NULL
                    ORDER BY Timestamp, ParameterId"

                ' Rows are grouped by their stored timestamp text, ordered by the default string
                ' comparer; rows with identical text merge into one time step, and step order is
                ' chronological only as far as the text sorts that way.
                Dim groupedData As New SortedDictionary(Of String, Dictionary(Of Integer, Double))()

                Using cmd As New SQLiteCommand(dataSql, conn)
                    cmd.Parameters.AddWithValue("@sid", sessionId)
                    Using reader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim tsStr As String = reader.GetString(0)
                            Dim paramId As Integer = reader.GetInt32(1)
                            Dim value As Double = reader.GetDouble(2)

                            If Not groupedData.ContainsKey(tsStr) Then
                                groupedData(tsStr) = New Dictionary(Of Integer, Double)()
                            End If
                            ' A repeated parameter at the same timestamp text keeps the last value
                            ' read.
                            groupedData(tsStr)(paramId) = value
                        End While
                    End Using
                End Using

                If groupedData.Count = 0 Then Return False

                ' ===== BUILD PARALLEL LISTS =====
                Dim paramIds As List(Of Integer) = paramIdToName.Keys.ToList()
                For Each paramId In paramIds
                    Dim seriesName As String = paramIdToName(paramId)
                    ' Every series gets a list pre-sized to the number of time steps; a name
                    ' already in the caller's dictionary keeps its existing list and is appended
                    ' to.
                    If Not seriesData.ContainsKey(seriesName) Then
                        seriesData(seriesName) = New List(Of Double)(groupedData.Count)
                    End If
                Next

                For Each timeStep As KeyValuePair(Of String, Dictionary(Of Integer, Double)) In groupedData
                    Dim ts As DateTime
                    ' A timestamp that fails to parse is skipped entirely, adding neither a time
                    ' nor any values, so the lists stay the same length.
                    If DateTime.TryParse(timeStep.Key, ts) Then
                        timestamps.Add(ts)

                        For Each paramId In paramIds
                            Dim seriesName As String = paramIdToName(paramId)
                            Dim pointValue As Double
                            ' A parameter missing at a step gets NaN: a step holding only
                            ' parameters 1 and 3 adds NaN to parameter 2's series.
                            If timeStep.Value.TryGetValue(paramId, pointValue) Then
                                seriesData(seriesName).Add(pointValue)
                            Else
                                seriesData(seriesName).Add(Double.NaN)
                            End If
                        Next
                    End If
                Next

                Return True
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ' ===== COMPARE TRENDS BUTTON =====
    Private Sub btnCompareTrends_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCompareTrends.Click
        ' Counts only items currently in the list, so the trend-runs-only filter does not change
        ' the result, but hidden items are not counted.
        Try
            Dim trendCount As Integer = 0
            For Each item As Object In lstSessions.Items
                Dim si As SessionListItem = TryCast(item, SessionListItem)
                If si IsNot Nothing AndAlso si.IsTrendSession AndAlso si.HasData Then
                    trendCount += 1
                End If
            Next

            If trendCount < 2 Then
                MessageBox.Show("Need at least 2 saved trend sessions with data to compare." & vbCrLf &
                               "Save some chart sessions first using Start/Stop Chart.",
                               "Not Enough Trends", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' The current item is preselected only if it is a trend session with data; otherwise
            ' the dialog opens with an empty selection.
            Dim selectedIds As New List(Of Integer)
            Dim selectedItem = TryCast(lstSessions.SelectedItem, SessionListItem)
            If selectedItem IsNot Nothing AndAlso selectedItem.IsTrendSession AndAlso selectedItem.HasData Then
                selectedIds.Add(selectedItem.SessionId)
            End If

            ' The comparison dialog is modal and disposed when it closes.
            Using compDialog As New TrendComparisonForm(_databasePath, selectedIds, _seriesNameMapper)
                compDialog.ShowDialog(Me)
            End Using

        Catch ex As Exception
            MessageBox.Show("Error opening trend comparison: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' ===== CHART SETTINGS BUTTON =====
    Private Sub btnChartSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChartSettings.Click
        ' Copies on-screen state into chartAppearance, snapshots it, and opens the dialog with a
        ' live preview; OK applies and persists the result, and cancel restores the snapshot.
        Try
            Dim availableSeries As New List(Of String)
            For i As Integer = 0 To chkListSeries.Items.Count - 1
                availableSeries.Add(chkListSeries.Items(i).ToString())
            Next

            If availableSeries.Count = 0 Then
                MessageBox.Show("No parameters loaded. Please load data first.", "No Parameters", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            ' Syncing before the snapshot makes it match what is currently displayed, including
            ' checkbox visibility and user colors.
            chartAppearance.LineThickness = currentLineThickness
            For i As Integer = 0 To chkListSeries.Items.Count - 1
                Dim seriesName As String = chkListSeries.Items(i).ToString()
                chartAppearance.SeriesVisible(seriesName) = chkListSeries.GetItemChecked(i)
            Next
            For Each kvp In userSeriesColors
                chartAppearance.SeriesColors(kvp.Key) = kvp.Value
            Next

            ' The snapshot is needed because previews change the form's state while the dialog is
            ' open.
            Dim originalSettings As ChartAppearanceSettings = chartAppearance.Clone()

            Dim previewCallback As Action(Of ChartAppearanceSettings) =
                Sub(previewSettings As ChartAppearanceSettings)
                    ApplySettingsFromDialog(previewSettings)

                    If currentData IsNot Nothing AndAlso currentData.Count > 0 Then
                        DrawChart(WinChartViewer1)
                        DrawViewport(WinViewPortControl1)

                        WinChartViewer1.Refresh()
                        WinViewPortControl1.Refresh()
                        Application.DoEvents()
                    End If
                End Sub

            Using dialog As New ChartCustomizationDialog(chartAppearance, availableSeries, previewCallback, Nothing, Nothing)
                If dialog.ShowDialog(Me) = DialogResult.OK Then
                    Dim updatedSettings As ChartAppearanceSettings = dialog.GetSettings()
                    ApplySettingsFromDialog(updatedSettings)

                    ' DataLogSettings is preferred for saving, SetupInfo is the fallback, and with
                    ' neither the changes live only in memory; for WelvimexNumber 2 the files are
                    ' "DataLogSettingsWELVIMEX2.XML" or "SettingsWELVIMEX2.XML" under
                    ' CommonApplicationData\ProcessView\Settings.
                    If _dataLogSettings IsNot Nothing Then
                        updatedSettings.SaveToDataLogSettings(_dataLogSettings)
                        Dim dataFolder As String = IO.Path.Combine(
                            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                            "ProcessView\Settings"
                        )
                        Dim fileName As String = "DataLogSettings"
                        If _setupInfo IsNot Nothing Then fileName &= "WELVIMEX" & _setupInfo.WelvimexNumber
                        Dim filePath As String = IO.Path.Combine(dataFolder, fileName & ".XML")
                        ' The settings folder is created if needed before writing.
                        If Not IO.Directory.Exists(dataFolder) Then IO.Directory.CreateDirectory(dataFolder)
                        Try
                            ' A failed save is reported, while the applied settings still take
                            ' effect on screen.
                            If Not File1.SaveXML(filePath, _dataLogSettings, GetType(DataLogSettings)) Then
                                MessageBox.Show("Settings could not be saved.", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        Catch ex As Exception
                        End Try
                    ElseIf _setupInfo IsNot Nothing Then
                        updatedSettings.SaveToSetupInfo(_setupInfo)
                        Dim dataFolder As String = IO.Path.Combine(
                            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData),
                            "ProcessView\Settings"
                        )
                        Dim filePath As String = IO.Path.Combine(dataFolder, "SettingsWELVIMEX" & _setupInfo.WelvimexNumber & ".XML")
                        If Not IO.Directory.Exists(dataFolder) Then IO.Directory.CreateDirectory(dataFolder)
                        Try
                            If Not File1.SaveXML(filePath, _setupInfo, GetType(SetupInfo)) Then
                                MessageBox.Show("Settings could not be saved.", "Save Failed", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    ' Redraw with the accepted settings.
                    DrawChart(WinChartViewer1)
                    DrawViewport(WinViewPortControl1)
                Else
                    ' Cancel restores the appearance, thickness, colors and check states from the
                    ' snapshot; series missing from its visibility map default to checked.
                    chartAppearance = originalSettings
                    currentLineThickness = originalSettings.LineThickness
                    userSeriesColors.Clear()
                    For Each kvp In originalSettings.SeriesColors
                        userSeriesColors(kvp.Key) = kvp.Value
                    Next
                    For i As Integer = 0 To chkListSeries.Items.Count - 1
                        Dim seriesName As String = chkListSeries.Items(i).ToString()
                        Dim isVisible As Boolean = True
                        If originalSettings.SeriesVisible.ContainsKey(seriesName) Then
                            isVisible = originalSettings.SeriesVisible(seriesName)
                        End If
                        chkListSeries.SetItemChecked(i, isVisible)
                    Next
                    DrawChart(WinChartViewer1)
                    DrawViewport(WinViewPortControl1)
                End If
            End Using

        Catch ex As Exception
            MessageBox.Show("Error opening chart settings: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
