Imports ChartDirector

Partial Public Class HistoricalViewerForm
    Inherits Form

    ' Chart data

    ' Display name mapping (internal name -> display name)

#Region "Chart Components"

    '=====================================================
    ' Chart Components
    '=====================================================

    ' Chart appearance settings

    ' Full time range bounds (for viewport)

    ' Color palette for series

    ''' <summary>
    ''' Loads historical data from SQLite TimeSeriesData table.
    ''' </summary>
    ''' <param name="parameters">List of display names (friendly names) to load for charting</param>
    ''' <param name="startDate">Start of time range</param>
    ''' <param name="endDate">End of time range</param>
    ''' <param name="sessionId">Optional session ID to filter data (null for all sessions)</param>
    ''' <param name="frequencyType">Frequency type to load: "Low", "High", or null/empty for all</param>
    ''' <returns>Dictionary of display name -> list of data points</returns>
    Private Function LoadDataFromDatabase(
        parameters As List(Of String),
        startDate As DateTime,
        endDate As DateTime,
        sessionId As Integer?,
        frequencyType As String,
        sessionFilterIds As List(Of Integer)) As Dictionary(Of String, List(Of HistoricalDataPoint))

        ' Keys are the display names passed in. A parameter with no matching rows still gets an
        ' empty list, so a requested-but-empty series stays distinguishable from one that was not
        ' requested.
        Dim dataDict As New Dictionary(Of String, List(Of HistoricalDataPoint))
        ' Both shared collections are reset here so units and digital flags describe only this
        ' load. A failure part way through leaves them holding only the parameters reached before
        ' it.
        parameterUnits.Clear()
        digitalParameters.Clear()

        Try
            ' One connection serves every per-parameter query and the unit query. End Using closes
            ' it even when an exception jumps to the outer Catch.
            Using conn As New SQLite.SQLiteConnection(_connectionString)
                conn.Open()

                ' Build query with optional filters
                Dim whereConditions As New List(Of String)
                ' The bounds are bound as text, so SQLite compares them as strings. Ordering is
                ' only correct if stored timestamps use the same zero-padded yyyy-MM-dd HH:mm:ss
                ' layout.
                whereConditions.Add("t.Timestamp >= @startDate")
                whereConditions.Add("t.Timestamp <= @endDate")

                ' A non-empty session list takes precedence over the single sessionId, and with
                ' neither, rows from every session are included. The integer ids are joined into
                ' the SQL text, so 3, 7 and 12 give IN (3,7,12).
                If sessionFilterIds IsNot Nothing AndAlso sessionFilterIds.Count > 0 Then
                    ' Filter to user-selected sessions
                    Dim idList As String = String.Join(",", sessionFilterIds)
                    whereConditions.Add($"t.SessionId IN ({idList})")
                ElseIf sessionId.HasValue Then
                    ' Single session mode (backward compatible)
                    whereConditions.Add("t.SessionId = @sessionId")
                End If

                ' A Nothing or empty frequency type adds no condition, so rows of every frequency
                ' type are returned together.
                If Not String.IsNullOrEmpty(frequencyType) Then
                    whereConditions.Add("t.FrequencyType = @frequencyType")
                End If

                ' Never empty, because the two timestamp conditions are always present. That is
                ' why the per-parameter query can append AND directly after it.
                Dim whereClause = "WHERE " & String.Join(" AND ", whereConditions)

                ' Load each parameter's data
                For Each paramDisplayName In parameters
                    Dim dataPoints As New List(Of HistoricalDataPoint)

                    ' Convert display name to internal name
                    Dim internalName As String = paramDisplayName
                    ' Names missing from the map are queried as given, so a caller may pass an
                    ' internal name directly.
                    If _displayToInternal.ContainsKey(paramDisplayName) Then
                        internalName = _displayToInternal(paramDisplayName)
                    End If

                    ' Check if this parameter is discrete (EventOutput.x or has text values)
                    ' EventOutput.x parameters are always digital (discrete events)
                    Dim isDiscrete As Boolean = internalName.StartsWith("EventOutput", StringComparison.OrdinalIgnoreCase)

                    ' Use internal name for database query
                    ' Use INNER JOIN to only get parameters that are in the current parameter profile
                    Dim query = $"SELECT t.Timestamp, t.Value, t.TextValue FROM TimeSeriesData t INNER JOIN ParameterDefinitions pd ON t.ParameterId = pd.ParameterId {whereClause} AND pd.InternalName = @paramName ORDER BY t.Timestamp"

                    ' The command is rebuilt for each parameter, and every bound value is the same
                    ' each time except @paramName.
                    Using cmd As New SQLite.SQLiteCommand(query, conn)
                        ' Bounds carry a 24-hour clock and no fractional seconds. A stored value
                        ' such as 10:00:00.5 sorts after an end bound of 10:00:00 as text and is
                        ' excluded.
                        cmd.Parameters.AddWithValue("@startDate", startDate.ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@endDate", endDate.ToString("yyyy-MM-dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@paramName", internalName)
                        If sessionId.HasValue Then
                            cmd.Parameters.AddWithValue("@sessionId", sessionId.Value)
                        End If

                        ' Added under the same condition that put t.FrequencyType into the WHERE
                        ' clause, which keeps the placeholder and its value in step.
                        If Not String.IsNullOrEmpty(frequencyType) Then
                            cmd.Parameters.AddWithValue("@frequencyType", frequencyType)
                        End If

                        ' Rows arrive sorted by ORDER BY t.Timestamp, so each list is already in
                        ' time order for the line and step layers.
                        Using reader = cmd.ExecuteReader()
                            While reader.Read()
                                ' A failure in one row, such as a timestamp DateTime.Parse rejects
                                ' or a Value that GetDouble cannot read, drops only that row and
                                ' reading continues.
                                Try
                                    ' Timestamp is read with GetString and parsed with the current
                                    ' culture, so a non-text Timestamp value or an unparseable
                                    ' string drops the row.
                                    Dim timestamp = DateTime.Parse(reader.GetString(0))
                                    Dim numericValue As Double? = If(reader.IsDBNull(1), New Double?(), reader.GetDouble(1))
                                    Dim textValue As String = If(reader.IsDBNull(2), Nothing, reader.GetString(2))

                                    ' Handle digital (On/Off) values
                                    Dim value As Double
                                    Dim originalText As String = Nothing
                                    ' Text takes precedence over the numeric column: when
                                    ' TextValue holds anything other than whitespace, Value is
                                    ' ignored for that row.
                                    If textValue IsNot Nothing AndAlso Not String.IsNullOrEmpty(textValue.Trim()) Then
                                        Dim trimmedText As String = textValue.Trim()
                                        ' Case and surrounding spaces are ignored, so " on "
                                        ' becomes 100 with text On. Any text other than On or Off
                                        ' drops the row.
                                        If String.Equals(trimmedText, "On", StringComparison.OrdinalIgnoreCase) Then
                                            value = 100
                                            ' isDiscrete is declared per parameter, not per row.
                                            ' Once one text On/Off row is seen, later numeric rows
                                            ' of the same parameter are also mapped to 0/100,
                                            ' and rows read earlier are remapped after reading.
                                            isDiscrete = True
                                            originalText = "On"
                                        ElseIf String.Equals(trimmedText, "Off", StringComparison.OrdinalIgnoreCase) Then
                                            value = 0
                                            isDiscrete = True
                                            originalText = "Off"
                                        Else
                                            Continue While ' Skip non-digital text values
                                        End If
                                    ElseIf numericValue.HasValue Then
                                        value = numericValue.Value
                                        ' Discrete numbers are thresholded at 1: 0.5 becomes Off
                                        ' with value 0, while 1 or 3.7 become On with value 100.
                                        ' This matches the 0 and 100 positions of the On/Off axis
                                        ' marks in DrawChart.
                                        If isDiscrete Then
                                            If value >= 1 Then
                                                originalText = "On"
                                                value = 100
                                            Else
                                                originalText = "Off"
                                                value = 0
                                            End If
                                        End If
                                    Else
                                        ' A row with neither usable text nor a number adds no
                                        ' point to the series.
                                        Continue While ' Skip rows with no data
                                    End If

                                    ' IsDigital records the flag as it stood when this row was
                                    ' read. Rows added before the flag was set are remapped once
                                    ' reading ends.
                                    dataPoints.Add(New HistoricalDataPoint With {
                                    .Timestamp = timestamp,
                                    .Value = value,
                                    .OriginalTextValue = originalText,
                                    .IsDigital = isDiscrete
                                })
                                Catch ex As Exception
                                    ' Skip invalid rows
                                End Try
                            End While
                        End Using
                    End Using

                    ' Assigning by key means a display name repeated in the parameters list keeps
                    ' only the points from its last query.
                    dataDict(paramDisplayName) = dataPoints

                    ' Track if this parameter is discrete
                    If isDiscrete Then
                        ' Keyed by display name because DrawChart and DrawViewport test this set
                        ' with the checked list's item text.
                        digitalParameters.Add(paramDisplayName)
                        For j = 0 To dataPoints.Count - 1
                            Dim p = dataPoints(j)
                            If Not p.IsDigital Then
                                Dim isOn As Boolean = p.Value >= 1
                                dataPoints(j) = New HistoricalDataPoint With {
                                    .Timestamp = p.Timestamp,
                                    .Value = If(isOn, 100, 0),
                                    .OriginalTextValue = If(isOn, "On", "Off"),
                                    .IsDigital = True
                                }
                            End If
                        Next
                    End If
                Next

                ' Load units from ParameterDefinitions
                Try
                    ' Units are read for every definition and filtered below to the requested
                    ' names, because the table is keyed by internal name.
                    Dim unitQuery = "SELECT InternalName, DefaultUnits FROM ParameterDefinitions WHERE DefaultUnits IS NOT NULL AND DefaultUnits <> ''"
                    Using unitCmd As New SQLite.SQLiteCommand(unitQuery, conn)
                        Using unitReader = unitCmd.ExecuteReader()
                            While unitReader.Read()
                                Dim internalName = unitReader.GetString(0)
                                Dim units = unitReader.GetString(1)

                                ' Convert internal name to display name for storage
                                Dim displayName As String = If(_internalToDisplay.ContainsKey(internalName),
                                                          _internalToDisplay(internalName),
                                                          internalName)

                                ' Store units using display name (since that's what we use in the chart)
                                If parameters.Contains(displayName) AndAlso Not parameterUnits.ContainsKey(displayName) Then
                                    ' Only the first unit seen for a display name is kept, so two
                                    ' internal names mapping to one display name cannot overwrite
                                    ' each other.
                                    parameterUnits(displayName) = units
                                End If
                            End While
                        End Using
                    End Using
                Catch
                    ' If unit loading fails, continue anyway - units are optional
                End Try
            End Using
        Catch ex As Exception
            ' After the message, the dictionary filled so far is still returned, so parameters
            ' loaded before the failure remain chartable.
            MessageBox.Show("Error loading data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return dataDict
    End Function

    ''' <summary>
    ''' Draws the main chart with shared X-axis and dual Y-axis.
    ''' </summary>
    Private Sub DrawChart(viewer As WinChartViewer)
        Try
            ' Nothing is drawn until a load has filled currentData, and the viewer keeps whatever
            ' chart it already shows.
            If currentData Is Nothing OrElse currentData.Count = 0 Then
                Return
            End If

            ' Get viewport range
            Dim fullRange = (fullEndDate - fullStartDate).TotalSeconds
            ' ViewPortLeft and ViewPortWidth are fractions of the full span. For a 10-hour span of
            ' 36000 s, with ViewPortLeft 0.25 and ViewPortWidth 0.5, the window starts 9000 s (2.5
            ' h) and ends 27000 s (7.5 h) after fullStartDate.
            Dim viewPortStartDate As DateTime = fullStartDate.AddSeconds(fullRange * viewer.ViewPortLeft)
            Dim viewPortEndDate As DateTime = fullStartDate.AddSeconds(fullRange * (viewer.ViewPortLeft + viewer.ViewPortWidth))

            ' Store viewport for other event handlers
            Me.viewPortStartDate = viewPortStartDate
            ' Within this method, locals of the same name shadow these fields, so the fields are
            ' set explicitly through Me.
            Me.viewPortEndDate = viewPortEndDate

            ' Check which axes have data based on checked series
            ' Left Axis = axis index 0, Right Axis = axis index 1, Left 2 = axis index 2, Right 2 = axis index 3
            Dim rightAxisHasData As Boolean = False
            Dim left2AxisHasData As Boolean = False
            Dim right2AxisHasData As Boolean = False
            Dim hasLeftDigitalData As Boolean = False   ' digital points assigned to Left axis
            Dim hasRightDigitalData As Boolean = False  ' digital points assigned to Right axis
            Dim hasLeft2DigitalData As Boolean = False  ' digital points assigned to Left 2 axis
            Dim hasRight2DigitalData As Boolean = False ' digital points assigned to Right 2 axis
            ' This first pass decides which extra axes and which On/Off mark pairs are needed. It
            ' counts only checked series with at least one point inside the window, so an axis
            ' whose series all fall outside the view is not added and gets no reserved space.
            For i = 0 To chkListSeries.Items.Count - 1
                If chkListSeries.GetItemChecked(i) Then
                    Dim seriesName = chkListSeries.Items(i).ToString()
                    If currentData.ContainsKey(seriesName) Then
                        Dim data = currentData(seriesName)
                        Dim visibleCount = data.Where(Function(p) p.Timestamp >= viewPortStartDate AndAlso p.Timestamp <= viewPortEndDate).ToList().Count
                        If visibleCount > 0 Then
                            Dim axisIndex As Integer = 0
                            If chartAppearance.AxisAssignments.ContainsKey(seriesName) Then
                                axisIndex = chartAppearance.AxisAssignments(seriesName)
                            End If

                            Dim isDigital As Boolean = digitalParameters.Contains(seriesName)
                            ' The left axis always exists, so index 0 records only digital data.
                            ' An index outside 0 to 3 sets no flag here, and its series is later
                            ' drawn on the left axis.
                            Select Case axisIndex
                                Case 0 ' Left axis
                                    If isDigital Then hasLeftDigitalData = True
                                Case 1 ' Right axis
                                    rightAxisHasData = True
                                    If isDigital Then hasRightDigitalData = True
                                Case 2 ' Left 2 axis
                                    left2AxisHasData = True
                                    If isDigital Then hasLeft2DigitalData = True
                                Case 3 ' Right 2 axis
                                    right2AxisHasData = True
                                    If isDigital Then hasRight2DigitalData = True
                            End Select
                        End If
                    End If
                End If
            Next

            ' Calculate axis widths for proper spacing
            Dim baseLeftAxisWidth As Integer = 70 + If(left2AxisHasData, 60, 0)

            ' Check if chart title is set
            Dim hasTitle As Boolean = Not String.IsNullOrEmpty(chartAppearance.ChartTitle)

            ' Enhanced layout for better usability
            Dim topMargin As Integer = If(hasTitle, 55, 40)    ' Increased to accommodate title
            ' The right margin grows by 30 for the right axis and by 60 for the second right axis,
            ' matching that axis's 60 px offset. With both present it is 130.
            Dim rightMargin As Integer = 40 + If(rightAxisHasData, 30, 0) + If(right2AxisHasData, 60, 0)
            Dim bottomMargin As Integer = 50   ' Increased for X-axis label visibility

            ' For an 800 by 500 viewer with Left 2 and Right data and no title, the left width is
            ' 130 and the right margin 70. That gives a plot width of 600 and a plot height of 500
            ' − 40 − 50 = 410.
            Dim plotAreaWidth As Integer = viewer.Width - baseLeftAxisWidth - rightMargin
            Dim plotAreaHeight As Integer = viewer.Height - topMargin - bottomMargin

            ' Get colors from chartAppearance with smarter contrast handling
            Dim backgroundColor As Integer = ColorToChartInt(chartAppearance.BackgroundColor)
            Dim plotAreaColor As Integer = ColorToChartInt(chartAppearance.PlotAreaColor)
            Dim gridColor As Integer = ColorToChartInt(chartAppearance.GridLineColor)
            Dim titleColor As Integer = ColorToChartInt(chartAppearance.ChartTitleColor)
            ' Dark mode replaces the user's background, plot area and grid colors with theme
            ' colors, but keeps the user's title color.
            If ThemeManager.IsDarkMode Then
                Dim themeColors As ThemeManager.ThemeColors = ThemeManager.Colors
                backgroundColor = ColorToChartInt(themeColors.ChartBackground)
                plotAreaColor = ColorToChartInt(themeColors.ChartArea)
                gridColor = ColorToChartInt(themeColors.ChartGridLines)
            End If

            Dim chartWidth = viewer.Width
            Dim chartHeight = viewer.Height

            ' Create new chart
            Dim c As New XYChart(chartWidth, chartHeight)

            ' Plot area
            If chartAppearance.ShowGrid Then
                ' The grid color also serves as the plot area edge color, and it is applied to
                ' both horizontal and vertical grid lines.
                c.setPlotArea(baseLeftAxisWidth, topMargin, plotAreaWidth, plotAreaHeight, plotAreaColor, -1, gridColor, gridColor, gridColor)
            Else
                ' The edge keeps the grid color. Only the two grid line colors take the value the
                ' viewport code labels transparent, so the grid lines are not drawn.
                c.setPlotArea(baseLeftAxisWidth, topMargin, plotAreaWidth, plotAreaHeight, plotAreaColor, -1, gridColor, &HFF000000, &HFF000000)
            End If

            ' Set background
            c.setBackground(backgroundColor)

            ' Set chart title if title is available
            If hasTitle Then
                c.addTitle(chartAppearance.ChartTitle, chartAppearance.ChartTitleFontName, CInt(chartAppearance.ChartTitleFontSize), titleColor)
            End If

            ' X-axis (shared) - add extra spacing for label visibility
            Dim xAxisLabelColorInt = ColorToChartInt(chartAppearance.XAxisLabelColor)
            ' In dark mode the user's X label color is replaced only when the helper judges it too
            ' dark. The X axis line color ignores the user setting and follows the theme.
            If ThemeManager.IsDarkMode AndAlso IsColorTooDarkForDarkTheme(xAxisLabelColorInt) Then
                xAxisLabelColorInt = &HA4C8E1
            End If
            Dim xAxisLineColorInt = If(ThemeManager.IsDarkMode, &HA4C8E1, &H000000)
            c.xAxis().setColors(xAxisLineColorInt, xAxisLabelColorInt)
            c.xAxis().setLabelStyle(chartAppearance.XAxisLabelFontName, CInt(chartAppearance.XAxisLabelFontSize), xAxisLabelColorInt)
            ' The X scale covers only the current window, so zooming changes both the scale and
            ' the label format chosen below.
            c.xAxis().setDateScale(ChartDirector.Chart.CTime(viewPortStartDate), ChartDirector.Chart.CTime(viewPortEndDate))

            ' Format X-axis labels with enhanced spacing
            Dim duration = viewPortEndDate - viewPortStartDate
            ' The format follows the window length: a 90-minute window shows hh:nn:ss, a 6-hour
            ' one hh:nn, a 3-day one MM/dd hh:nn, and anything over 7 days a date only.
            If duration.TotalHours <= 2 Then
                c.xAxis().setLabelFormat("{value|hh:nn:ss}")
            ElseIf duration.TotalHours <= 24 Then
                c.xAxis().setLabelFormat("{value|hh:nn}")
            ElseIf duration.TotalDays <= 7 Then
                c.xAxis().setLabelFormat("{value|MM/dd hh:nn}")
            Else
                c.xAxis().setLabelFormat("{value|MM/dd/yy}")
            End If

            ' Primary Y-axis (left) for all non-digital parameters
            Dim leftAxis = c.yAxis()
            ' yAxis2 is always fetched, but it is styled and given layers only when a visible
            ' series is on the right axis.
            Dim rightAxis As Axis = c.yAxis2()
            Dim left2Axis As Axis = Nothing     ' Second left axis
            Dim right2Axis As Axis = Nothing    ' Second right axis

            ' Configure main left axis (all non-digital parameters default here)
            ConfigureYAxisByIndex(c, leftAxis, 0) ' Use left axis settings

            ' Add On/Off marks when there is digital data on the left axis
            If hasLeftDigitalData Then
                ' The marks sit at 100 and 0 because LoadDataFromDatabase maps On to 100 and Off
                ' to 0. Line width 0 draws no line across the plot, and the trailing space pads
                ' the label away from the left axis.
                With leftAxis.addMark(100, &H6600CC, "On ")
                    .setLineWidth(0)
                End With
                With leftAxis.addMark(0, &H6600CC, "Off ")
                    .setLineWidth(0)
                End With
            End If

            ' Right axis (second axis) for right parameters
            If rightAxisHasData Then
                ConfigureYAxisByIndex(c, rightAxis, 1) ' Use parameter axis settings

                ' For right axis digital parameters: add On/Off marks
                If hasRightDigitalData Then
                    ' The padding space leads instead of trails because these labels sit on the
                    ' right side of the axis.
                    With rightAxis.addMark(100, &H6600CC, " On")
                        .setLineWidth(0)
                    End With
                    With rightAxis.addMark(0, &H6600CC, " Off")
                        .setLineWidth(0)
                    End With
                End If
            End If

            ' Left 2 axis
            If left2AxisHasData Then
                ' Added at the left edge and shifted by −60, the extra 60 px put into
                ' baseLeftAxisWidth, so it sits in reserved space beside the main left axis.
                left2Axis = c.addAxis(ChartDirector.Chart.Left, 0)
                left2Axis.setOffset(-60, 0)
                ConfigureYAxisByIndex(c, left2Axis, 2)

                ' For Left 2 axis digital parameters: add On/Off marks
                If hasLeft2DigitalData Then
                    With left2Axis.addMark(100, &H6600CC, "On ")
                        .setLineWidth(0)
                    End With
                    With left2Axis.addMark(0, &H6600CC, "Off ")
                        .setLineWidth(0)
                    End With
                End If
            End If

            ' Right 2 axis (third right axis)
            If right2AxisHasData Then
                ' Shifted 60 px right of the right edge, matching the 60 px added to rightMargin.
                ' This axis can appear even when the first right axis has no data.
                right2Axis = c.addAxis(ChartDirector.Chart.Right, 0)
                right2Axis.setOffset(60, 0)
                ConfigureYAxisByIndex(c, right2Axis, 3)

                ' For Right 2 axis digital parameters: add On/Off marks
                If hasRight2DigitalData Then
                    With right2Axis.addMark(100, &H6600CC, " On")
                        .setLineWidth(0)
                    End With
                    With right2Axis.addMark(0, &H6600CC, " Off")
                        .setLineWidth(0)
                    End With
                End If
            End If

            ' Add data series
            Dim colorIdx As Integer = 0
            ' Continuous series use this width, and digital step lines use one pixel more so
            ' On/Off traces stand out.
            Dim defaultLineThickness As Integer = chartAppearance.LineThickness

            ' This second pass covers the same checked items, adding layers in list order, which
            ' sets legend order and palette assignment.
            For i = 0 To chkListSeries.Items.Count - 1
                If Not chkListSeries.GetItemChecked(i) Then Continue For

                Dim seriesName = chkListSeries.Items(i).ToString()
                If Not currentData.ContainsKey(seriesName) Then Continue For

                Dim data = currentData(seriesName)

                ' Filter to viewing range
                Dim visiblePoints = data.Where(Function(p) p.Timestamp >= viewPortStartDate AndAlso p.Timestamp <= viewPortEndDate).ToList()
                ' Filtering with the same window as the first pass gives the same visible set, so
                ' each layer lands on an axis that pass created.
                If visiblePoints.Count = 0 Then Continue For

                ' Both arrays come from the same filtered list, so x and y stay index-aligned.
                Dim xData = visiblePoints.Select(Function(p) ChartDirector.Chart.CTime(p.Timestamp)).ToArray()
                Dim yData = visiblePoints.Select(Function(p) p.Value).ToArray()

                ' Get color
                Dim lineColor As Integer = SeriesColor(seriesName, colorIdx)

                ' Build legend label
                Dim legendLabel = seriesName
                ' Units shown here also reach the tooltips through dataSetName.
                If parameterUnits.ContainsKey(seriesName) Then
                    legendLabel &= " (" & parameterUnits(seriesName) & ")"
                End If

                ' Determine which axis this series uses (0 = left, 1 = right, 2 = left2, 3 = right2)
                Dim seriesAxisIndex As Integer = 0
                If chartAppearance.AxisAssignments.ContainsKey(seriesName) Then
                    seriesAxisIndex = chartAppearance.AxisAssignments(seriesName)
                End If

                ' Create appropriate layer for series based on digital/continuous and assigned axis
                If digitalParameters.Contains(seriesName) Then
                    ' Digital parameter - use step line on its assigned axis
                    Dim stepLayer = c.addStepLineLayer(yData, lineColor, legendLabel & " [D]")
                    ' A step line holds each value until the next timestamp, so an On point stays
                    ' at 100 until the next point. The legend entry carries a [D] suffix to mark
                    ' it digital.
                    stepLayer.setXData(xData)
                    stepLayer.setLineWidth(defaultLineThickness + 1)

                    ' Assign the digital data to its mapped axis
                    Select Case seriesAxisIndex
                        Case 1
                            stepLayer.setUseYAxis(rightAxis)
                        Case 2
                            ' The Nothing checks would leave the layer on the left axis. The first
                            ' pass creates this axis for every visible series assigned to it.
                            If left2Axis IsNot Nothing Then stepLayer.setUseYAxis(left2Axis)
                        Case 3
                            If right2Axis IsNot Nothing Then stepLayer.setUseYAxis(right2Axis)
                        Case Else
                            ' default axis (0) already used
                    End Select
                Else
                    ' Continuous parameter - use regular line
                    Dim lineLayer = c.addLineLayer2()
                    lineLayer.setXData(xData)
                    With lineLayer.addDataSet(yData, lineColor, legendLabel)
                        .setLineWidth(defaultLineThickness)
                    End With

                    ' Assign to correct Y-axis based on user selection
                    Select Case seriesAxisIndex
                        Case 1
                            lineLayer.setUseYAxis(rightAxis)
                        Case 2
                            If left2Axis IsNot Nothing Then lineLayer.setUseYAxis(left2Axis)
                        Case 3
                            If right2Axis IsNot Nothing Then lineLayer.setUseYAxis(right2Axis)
                        Case Else
                            ' Default axis (0) already used
                    End Select
                End If
            Next

            ' Update chart display
            viewer.Chart = c

            ' Enhanced hot spot tooltips with full names and values
            viewer.ImageMap = c.getHTMLImageMap("", "", "title='{dataSetName}: {value|P4} at {x|mmm dd, yyyy hh:nn:ss}'")
            ' Chart and ImageMap are both set before this call, so the picture and its hover
            ' tooltips come from the same chart.
            viewer.updateDisplay()

        Catch ex As Exception
            ' Silent error handling
        End Try
    End Sub

    ''' <summary>
    ''' Helper function to configure Y-axis based on axis index
    ''' </summary>
    Private Sub ConfigureYAxisByIndex(c As XYChart, yAxis As Axis, axisIndex As Integer)
        ' These defaults apply only for an index outside 0 to 3: no title, Arial fonts, color 0,
        ' auto scale, and a 0 to 100 range that auto scale ignores.
        Dim axisTitle As String = ""
        Dim titleFont As String = "Arial"
        Dim titleFontSize As Integer = 9
        Dim titleColor As Integer = 0
        Dim labelFont As String = "Arial"
        Dim labelFontSize As Integer = 8
        Dim labelColor As Integer = 0
        Dim useAutoScale As Boolean = True
        Dim minValue As Double = 0
        Dim maxValue As Double = 100
        Dim axisLineColor As Integer = 0

        ' Get Y-axis settings from chartAppearance based on axis index
        Select Case axisIndex
            Case 0 ' Left axis
                ' Unlike the other three axes, an empty left title is kept as it is, so the main
                ' axis can show no title.
                axisTitle = chartAppearance.LeftAxisTitle
                titleFont = chartAppearance.LeftAxisFontName
                ' CInt rounds font sizes to whole points with banker's rounding, so 9.5 becomes 10
                ' and 8.5 becomes 8.
                titleFontSize = CInt(chartAppearance.LeftAxisFontSize)
                titleColor = ColorToChartInt(chartAppearance.LeftAxisColor)
                labelFont = chartAppearance.LeftAxisLabelFontName
                labelFontSize = CInt(chartAppearance.LeftAxisLabelFontSize)
                labelColor = ColorToChartInt(chartAppearance.LeftAxisLabelColor)
                useAutoScale = chartAppearance.LeftAutoScale
                minValue = chartAppearance.LeftAxisMin
                maxValue = chartAppearance.LeftAxisMax
                axisLineColor = ColorToChartInt(chartAppearance.LeftAxisColor)
            Case 1 ' Right axis
                axisTitle = chartAppearance.RightAxisTitle
                ' Use default axis title if parameter title is empty
                If String.IsNullOrEmpty(axisTitle) Then
                    axisTitle = "Right Axis"
                End If
                titleFont = chartAppearance.RightAxisFontName
                titleFontSize = CInt(chartAppearance.RightAxisFontSize)
                titleColor = ColorToChartInt(chartAppearance.RightAxisColor)
                labelFont = chartAppearance.RightAxisLabelFontName
                labelFontSize = CInt(chartAppearance.RightAxisLabelFontSize)
                labelColor = ColorToChartInt(chartAppearance.RightAxisLabelColor)
                useAutoScale = chartAppearance.RightAutoScale
                minValue = chartAppearance.RightAxisMin
                maxValue = chartAppearance.RightAxisMax
                axisLineColor = ColorToChartInt(chartAppearance.RightAxisColor)
            Case 2 ' Left 2 axis
                axisTitle = chartAppearance.Left2AxisTitle
                ' Use default axis title if parameter title is empty
                If String.IsNullOrEmpty(axisTitle) Then
                    axisTitle = "Left 2 Axis"
                End If
                titleFont = chartAppearance.Left2AxisFontName
                titleFontSize = CInt(chartAppearance.Left2AxisFontSize)
                titleColor = ColorToChartInt(chartAppearance.Left2AxisColor)
                labelFont = chartAppearance.Left2AxisLabelFontName
                labelFontSize = CInt(chartAppearance.Left2AxisLabelFontSize)
                labelColor = ColorToChartInt(chartAppearance.Left2AxisLabelColor)
                useAutoScale = chartAppearance.Left2AutoScale
                minValue = chartAppearance.Left2AxisMin
                maxValue = chartAppearance.Left2AxisMax
                axisLineColor = ColorToChartInt(chartAppearance.Left2AxisColor)
            Case 3 ' Right 2 axis
                axisTitle = chartAppearance.Right2AxisTitle
                ' Use default axis title if parameter title is empty
                If String.IsNullOrEmpty(axisTitle) Then
                    axisTitle = "Right 2 Axis"
                End If
                titleFont = chartAppearance.Right2AxisFontName
                titleFontSize = CInt(chartAppearance.Right2AxisFontSize)
                titleColor = ColorToChartInt(chartAppearance.Right2AxisColor)
                labelFont = chartAppearance.Right2AxisLabelFontName
                labelFontSize = CInt(chartAppearance.Right2AxisLabelFontSize)
                labelColor = ColorToChartInt(chartAppearance.Right2AxisLabelColor)
                useAutoScale = chartAppearance.Right2AutoScale
                minValue = chartAppearance.Right2AxisMin
                maxValue = chartAppearance.Right2AxisMax
                axisLineColor = ColorToChartInt(chartAppearance.Right2AxisColor)
        End Select

        ' In dark mode, ensure visibility of axis colors
        If ThemeManager.IsDarkMode Then
            ' Ensure no axis colors are too dark for visibility in dark mode
            If IsColorTooDarkForDarkTheme(labelColor) Then
                ' Each of the three colors is checked on its own, so a light user color survives
                ' while a dark one is replaced by the same theme color used for the X axis.
                labelColor = &HA4C8E1
            End If
            If IsColorTooDarkForDarkTheme(titleColor) Then
                titleColor = &HA4C8E1
            End If
            If IsColorTooDarkForDarkTheme(axisLineColor) Then
                axisLineColor = &HA4C8E1
            End If
        End If

        ' Apply settings
        yAxis.setColors(axisLineColor, labelColor)
        ' The label color is passed to both setColors and setLabelStyle, so tick labels use it
        ' either way.
        yAxis.setLabelStyle(labelFont, labelFontSize, labelColor)
        yAxis.setTitle(axisTitle, titleFont, titleFontSize, titleColor)

        ' Set scale
        If useAutoScale Then
            ' Auto scale extends the range by 10% at the top and bottom, and zero affinity 0 means
            ' a series ranging from 50 to 60 is not stretched down to include 0.
            yAxis.setAutoScale(0.1, 0.1, 0)
        Else
            ' The range is fixed from settings. On/Off marks and digital traces sit at 0 and 100,
            ' so they show only if the range covers those values.
            yAxis.setLinearScale(minValue, maxValue)
        End If
    End Sub

    ''' <summary>
    ''' The series' user-chosen color, or else the next palette color. User-chosen colors do not
    ''' consume palette slots, because colorIdx advances only for series without one. With an
    ''' 8-color palette, the tenth uncolored series gets slot 9 Mod 8 = 1.
    ''' </summary>
    Private Function SeriesColor(seriesName As String, ByRef colorIdx As Integer) As Integer
        If userSeriesColors.ContainsKey(seriesName) Then Return userSeriesColors(seriesName)
        Dim paletteColor = seriesColors(colorIdx Mod seriesColors.Length)
        colorIdx += 1
        Return paletteColor
    End Function

    ' Helper functions to assign colors from apearance to chart
    Private Shared Function ColorToChartInt(c As Color) As Integer
        ' Packs the color as 0xRRGGBB and drops alpha, so R=255, G=128, B=0 gives &HFF8000
        ' (16744448). The high byte is always 0, so even a transparent Color draws opaque.
        Return (CInt(c.R) << 16) Or (CInt(c.G) << 8) Or CInt(c.B)
    End Function

    ''' <summary>
    ''' Checks if right axis should be added based on selected series
    ''' </summary>
    Private Function HasRightAxisData() As Boolean
        ' Unlike DrawChart's first pass, this looks at every loaded point rather than only the
        ' current window, and only at series explicitly assigned to index 1.
        If currentData Is Nothing Then Return False

        For i = 0 To chkListSeries.Items.Count - 1
            If chkListSeries.GetItemChecked(i) Then
                Dim seriesName = chkListSeries.Items(i).ToString()
                ' Check if this series is assigned to right axis (1)
                If chartAppearance.AxisAssignments.ContainsKey(seriesName) AndAlso
                   chartAppearance.AxisAssignments(seriesName) = 1 AndAlso
                   currentData.ContainsKey(seriesName) AndAlso
                   currentData(seriesName).Count > 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks if left2 axis should be added based on selected series
    ''' </summary>
    Private Function HasLeft2AxisData() As Boolean
        ' Same test as HasRightAxisData for index 2: any loaded point counts, whether or not it
        ' lies inside the window.
        If currentData Is Nothing Then Return False

        For i = 0 To chkListSeries.Items.Count - 1
            If chkListSeries.GetItemChecked(i) Then
                Dim seriesName = chkListSeries.Items(i).ToString()
                ' Check if this series is assigned to Left2 axis (2)
                If chartAppearance.AxisAssignments.ContainsKey(seriesName) AndAlso
                   chartAppearance.AxisAssignments(seriesName) = 2 AndAlso
                   currentData.ContainsKey(seriesName) AndAlso
                   currentData(seriesName).Count > 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Checks if right2 axis should be added based on selected series
    ''' </summary>
    Private Function HasRight2AxisData() As Boolean
        ' Same test for index 3: a series without an explicit assignment never counts, even though
        ' DrawChart treats it as left-axis data.
        If currentData Is Nothing Then Return False

        For i = 0 To chkListSeries.Items.Count - 1
            If chkListSeries.GetItemChecked(i) Then
                Dim seriesName = chkListSeries.Items(i).ToString()
                ' Check if this series is assigned to Right2 axis (3)
                If chartAppearance.AxisAssignments.ContainsKey(seriesName) AndAlso
                   chartAppearance.AxisAssignments(seriesName) = 3 AndAlso
                   currentData.ContainsKey(seriesName) AndAlso
                   currentData(seriesName).Count > 0 Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Draws the viewport chart (overview with selection indicator).
    ''' </summary>
    Private Sub DrawViewport(viewportCtrl As WinViewPortControl)
        Try
            ' With no loaded data, the control keeps its previous chart.
            If currentData Is Nothing OrElse currentData.Count = 0 Then
                Return
            End If

            Dim chartWidth = viewportCtrl.Width
            Dim chartHeight = viewportCtrl.Height

            ' Use theme-aware colors for viewport
            Dim isDark = ThemeManager.IsDarkMode
            ' These fixed theme colors are not taken from chartAppearance, so user appearance
            ' settings do not affect the overview strip.
            Dim bkg = If(isDark, &H1B3A57, &HFFFFFF)
            Dim vpBackground = If(isDark, &H334155, &HFFFFFF)
            Dim viewportGridColor = If(isDark, &H3C556E, &HC0C0C0)
            Dim viewportTextColor = If(isDark, &HA4C8E1, &H666666)

            ' Create overview chart with simple layout for viewport (no axis defined)
            Dim dataViewport As New XYChart(chartWidth, chartHeight)
            dataViewport.setBackground(bkg)
            ' The plot area is inset 5 px left and right and 2 px at the top, leaving 20 px below
            ' for date labels. A 600 by 80 control gives a 590 by 58 plot.
            dataViewport.setPlotArea(5, 2, chartWidth - 10, chartHeight - 22, vpBackground, -1, viewportGridColor, viewportGridColor, -1)

            ' X-axis - chart full time range
            dataViewport.xAxis().setColors(viewportGridColor, viewportTextColor)
            ' The scale always spans the full range, so the strip does not rescale when the main
            ' chart zooms.
            dataViewport.xAxis().setDateScale(ChartDirector.Chart.CTime(fullStartDate), ChartDirector.Chart.CTime(fullEndDate))
            dataViewport.xAxis().setLabelStyle("Arial", 7, viewportTextColor)

            ' Format X-axis labels
            Dim duration = fullEndDate - fullStartDate
            If duration.TotalHours <= 2 Then
                dataViewport.xAxis().setLabelFormat("{value|hh:nn:ss}")
            ElseIf duration.TotalHours <= 24 Then
                dataViewport.xAxis().setLabelFormat("{value|hh:nn}")
            ElseIf duration.TotalDays <= 7 Then
                dataViewport.xAxis().setLabelFormat("{value|MM/dd hh:nn}")
            Else
                dataViewport.xAxis().setLabelFormat("{value|MM/dd/yy}")
            End If

            ' Y-axis - chart object is required to chart correctly - this determines viewport height
            dataViewport.yAxis().setColors(&HFF000000, &HFF000000) ' Transparent colors

            ' Add all series from chart
            Dim colorIdx As Integer = 0
            For i = 0 To chkListSeries.Items.Count - 1
                ' Only checked series are drawn, but each uses all its loaded points rather than
                ' just the visible window.
                If Not chkListSeries.GetItemChecked(i) Then Continue For

                Dim seriesName = chkListSeries.Items(i).ToString()
                If Not currentData.ContainsKey(seriesName) Then Continue For

                Dim data = currentData(seriesName)
                If data.Count = 0 Then Continue For

                ' Convert data to arrays
                Dim xData = data.Select(Function(p) ChartDirector.Chart.CTime(p.Timestamp)).ToArray()
                Dim yData = data.Select(Function(p) p.Value).ToArray()

                ' Series without a user color fall back to the palette, in the same order as
                ' the main chart.
                Dim lineColor As Integer = SeriesColor(seriesName, colorIdx)
                ' Add step line layer for digital parameters, regular line layer for continuous
                If digitalParameters.Contains(seriesName) Then
                    ' The empty name keeps legend text out of the strip, and lines are 1 px
                    ' regardless of the user's thickness. All series share the hidden Y axis, so
                    ' digital 0/100 traces and continuous values are scaled together.
                    Dim SLayer = dataViewport.addStepLineLayer(yData, lineColor, "")
                    SLayer.setXData(xData)
                    SLayer.setLineWidth(1)
                Else
                    Dim LLayer = dataViewport.addLineLayer2()
                    LLayer.setXData(xData)
                    LLayer.addDataSet(yData, lineColor, "").setLineWidth(1)
                End If
            Next

            ' Update viewport
            viewportCtrl.Chart = dataViewport
            ' The chart is assigned before updateDisplay, so the control redraws with the new
            ' overview.
            viewportCtrl.updateDisplay()

        Catch ex As Exception
            ' Silent error handling
        End Try
    End Sub
#End Region
End Class
