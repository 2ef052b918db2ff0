Imports ChartDirector

''' <summary>
''' Helper class for creating multi-axis charts with multiple units
''' </summary>
Public Class MultiAxisChartHelper

    ''' <summary>
    ''' Palette of 0xRRGGBB colours shared by axes and series; every lookup wraps with Mod
    ''' Length, so the eleventh series or axis reuses entry 0.
    ''' </summary>
    Private seriesColors As Integer() = {
        &HFF0000,  ' Red
        &H0000FF,  ' Blue
        &H00AA00,  ' Green
        &HFF00FF,  ' Magenta
        &H00AAAA,  ' Dark Cyan
        &HFFAA00,  ' Orange
        &H8B4513,  ' Saddle Brown
        &H9400D3,  ' Dark Violet
        &HFF1493,  ' Deep Pink
        &H32CD32   ' Lime Green
    }

    ''' <summary>
    ''' Creates a multi-axis chart with series grouped by unit
    ''' </summary>
    Public Function CreateMultiAxisChart(
        dataDict As Dictionary(Of String, List(Of HistoricalViewerForm.HistoricalDataPoint)),
        unitDict As Dictionary(Of String, String),
        viewPortStart As DateTime,
        viewPortEnd As DateTime,
        checkedParameters As List(Of String),
        chartWidth As Integer,
        chartHeight As Integer,
        lineThickness As Integer,
        Optional customColors As Dictionary(Of String, Integer) = Nothing) As XYChart

        ' Group parameters by unit
        Dim unitGroups = GroupByUnit(checkedParameters, unitDict)

        ' GroupByUnit returns no groups only when no parameters are checked; if parameters are
        ' checked but none has data in the window, the axes are still built and only the lines
        ' are missing.
        If unitGroups.Count = 0 Then
            Return CreateEmptyChart(chartWidth, chartHeight, "No data to display")
        End If

        ' Create chart
        Dim c As New XYChart(chartWidth, chartHeight)

        ' Calculate plot area width to leave room for left and right axes
        ' Distribute units between left and right axes alternately
        Dim leftAxisCount = Math.Ceiling(unitGroups.Count / 2.0)
        ' Units alternate sides starting on the left, so the left side gets the extra one: 3
        ' units give 2 left and 1 right, 4 give 2 and 2.
        Dim rightAxisCount = Math.Floor(unitGroups.Count / 2.0)

        ' The first left axis gets 60 pixels and each extra left axis adds 55, while the right
        ' side reserves 55 per right axis on top of its 60. Ceiling and Floor return Double,
        ' so these sums are Double and are converted with CInt where pixels are needed.
        Dim leftAxisSpace = 60 + (leftAxisCount - 1) * 55
        Dim rightAxisSpace = 60 + rightAxisCount * 55
        ' Worked example: 3 units on an 800-pixel chart gives a left space of 115, a right
        ' space of 115 and a plot width of 800 - 115 - 115 - 20 = 550.
        Dim plotAreaWidth = CInt(chartWidth - leftAxisSpace - rightAxisSpace - 20)

        ' Set plot area with adjusted width
        c.setPlotArea(CInt(leftAxisSpace), 50, plotAreaWidth, chartHeight - 150, &HFFFFFF, -1, -1, &HC0C0C0, &HE0E0E0)

        c.addTitle("Historical Data - Multiple Units", "Arial Bold", 14)

        ' Configure X axis
        c.xAxis().setLabelFormat("{value|mmm dd hh:nn}")
        c.xAxis().setTitle("Time", "Arial Bold", 10)

        ' Track which axis on which side we're adding (for alternating)
        Dim axisIndex As Integer = 0
        Dim leftAxisUsed As Integer = 0
        Dim rightAxisUsed As Integer = 0

        For Each kvp In unitGroups
            Dim unit = kvp.Key
            Dim params = kvp.Value

            ' Determine which side to add the axis (alternate left-right-left-right)
            Dim useLeftSide = (axisIndex Mod 2 = 0)

            ' Side and slot are decided from axisIndex alone, so the Nth unit in the group
            ' enumeration always lands in the same axis position.
            Dim axis As Axis = Nothing

            If useLeftSide Then
                ' Left side axis
                If leftAxisUsed = 0 Then
                    ' First left axis - use primary
                    axis = c.yAxis()
                Else
                    ' Additional left axes - use addAxis with increasing offset
                    Dim offset As Integer = CInt(leftAxisSpace - leftAxisUsed * 55)
                    ' Extra left axes get an offset of leftAxisSpace minus 55 for each left
                    ' axis already placed: with 3 units the second left axis gets 115 - 55 =
                    ' 60.
                    axis = c.addAxis(Chart.Left, offset)
                End If
                leftAxisUsed += 1
            Else
                ' Right side axis
                If rightAxisUsed = 0 Then
                    ' First right axis - use secondary
                    axis = c.yAxis2()
                Else
                    ' Additional right axes - use addAxis with increasing offset
                    Dim offset As Integer = CInt(rightAxisUsed * 55)
                    ' Extra right axes get an offset from the plot's right edge of 55 for each
                    ' right axis already placed: 4 units on 800 pixels give a plot width of
                    ' 495, so the second right axis gets 55 and sits at 115 + 495 + 55 = 665.
                    axis = c.addAxis(Chart.Right, offset)
                End If
                rightAxisUsed += 1
            End If

            ' Configure this axis
            ConfigureYAxis(axis, unit, axisIndex)

            ' Add data series for this unit
            AddDataSeries(c, axis, dataDict, params, viewPortStart, viewPortEnd, axisIndex, lineThickness, customColors)

            ' axisIndex counts every unit, so it picks the side, the axis colour and the
            ' palette start for that unit's series.
            axisIndex += 1
        Next

        ' Add legend with transparent background
        Dim legend = c.addLegend(CInt(leftAxisSpace), 20, False, "Arial", 9)
        legend.setBackground(&HFF000000)
        ' The legend is limited to the plot width so it wraps entries rather than running over
        ' the right-hand axes.
        legend.setMaxWidth(plotAreaWidth)

        Return c
    End Function

    ''' <summary>
    ''' Creates a simple single-axis chart for comparison
    ''' </summary>
    Public Function CreateSingleAxisChart(
        dataDict As Dictionary(Of String, List(Of HistoricalViewerForm.HistoricalDataPoint)),
        viewPortStart As DateTime,
        viewPortEnd As DateTime,
        checkedParameters As List(Of String),
        chartWidth As Integer,
        chartHeight As Integer,
        lineThickness As Integer,
        Optional customColors As Dictionary(Of String, Integer) = Nothing) As XYChart

        Dim c As New XYChart(chartWidth, chartHeight)
        ' With one axis on each side, the plot keeps a fixed 60-pixel left margin and an
        ' 80-pixel right margin rather than the per-unit spacing used for multiple axes.
        c.setPlotArea(60, 50, chartWidth - 140, chartHeight - 150, &HFFFFFF, -1, -1, &HC0C0C0, &HE0E0E0)

        c.addTitle("Historical Data", "Arial Bold", 14)
        c.xAxis().setLabelFormat("{value|mmm dd hh:nn}")
        c.xAxis().setTitle("Time", "Arial Bold", 10)
        ' All series share the primary Y axis here, so parameters with different units are
        ' drawn against one scale.
        c.yAxis().setTitle("Value", "Arial Bold", 10)

        Dim colorIndex As Integer = 0
        For Each param In checkedParameters
            ' Parameters with no entry in dataDict are skipped silently and get no legend
            ' entry.
            If dataDict.ContainsKey(param) Then
                ' Filter data by ViewPort range before adding to chart
                Dim filteredData = dataDict(param).Where(Function(p)
                                                             ' The window test includes both ends, so points
                                                             ' stamped exactly at viewPortStart or viewPortEnd
                                                             ' are plotted.
                                                             Return p.Timestamp >= viewPortStart AndAlso p.Timestamp <= viewPortEnd
                                                         End Function).ToList()

                ' A parameter with fewer than two points in the window gets no layer and no
                ' legend entry, and it does not use up a palette colour.
                If filteredData.Count >= 2 Then
                    Dim timestamps(filteredData.Count - 1) As DateTime
                    Dim values(filteredData.Count - 1) As Double

                    For i = 0 To filteredData.Count - 1
                        timestamps(i) = filteredData(i).Timestamp
                        values(i) = filteredData(i).Value
                    Next

                    ' Each parameter gets its own line layer so it can carry its own X data;
                    ' the series do not need to share timestamps.
                    Dim layer = c.addLineLayer2()
                    layer.setXData(timestamps)

                    ' Use custom color if specified, otherwise use palette color
                    Dim lineColor As Integer
                    If customColors IsNot Nothing AndAlso customColors.ContainsKey(param) Then
                        lineColor = customColors(param)
                    Else
                        ' colorIndex counts only plotted series, so skipped parameters do not
                        ' leave gaps in the palette.
                        lineColor = seriesColors(colorIndex Mod seriesColors.Length)
                    End If

                    layer.addDataSet(values, lineColor, param)
                    layer.setLineWidth(lineThickness)
                    ' The index also advances for series drawn in a custom colour, so later
                    ' palette series shift just as if the custom series had used the palette.
                    colorIndex += 1
                End If
            End If
        Next

        ' Add legend
        c.addLegend(60, 20).setBackground(&HFF000000)

        Return c
    End Function

    ''' <summary>
    ''' Groups checked parameters by their unit
    ''' </summary>
    Private Function GroupByUnit(parameters As List(Of String), unitDict As Dictionary(Of String, String)) As Dictionary(Of String, List(Of String))
        Dim groups As New Dictionary(Of String, List(Of String))

        For Each param In parameters
            ' A parameter missing from unitDict, or mapped to an empty or null unit, falls
            ' into the shared "(no unit)" group.
            Dim unit = ""
            If unitDict.ContainsKey(param) Then
                unit = unitDict(param)
            End If

            If String.IsNullOrEmpty(unit) Then unit = "(no unit)"

            If Not groups.ContainsKey(unit) Then
                groups(unit) = New List(Of String)
            End If

            ' A parameter listed twice in the checked list is added twice and therefore
            ' plotted twice.
            groups(unit).Add(param)
        Next

        ' Each key becomes one Y axis in CreateMultiAxisChart, and an empty parameter list
        ' produces an empty dictionary.
        Return groups
    End Function

    ''' <summary>
    ''' Configure Y axis appearance and properties
    ''' </summary>
    Private Sub ConfigureYAxis(yAxis As Axis, unit As String, axisIndex As Integer)
        yAxis.setTitle(unit, "Arial Bold", 10)
        ' Axis labels are shown with two decimal places.
        yAxis.setLabelFormat("{value|2}")

        ' Set axis color to match the primary series
        Dim axisColor As Integer = seriesColors((axisIndex * 3) Mod seriesColors.Length)
        ' The axis line and the labels both take palette entry (axisIndex * 3) Mod 10, with the
        ' -1 leaving the tick colour unchanged. That is the entry of the unit's first
        ' palette-coloured series (see AddDataSeries): for axisIndex 1 both use entry 3.
        yAxis.setColors(axisColor, -1, axisColor)

        ' Increase tick density for more gridlines
        yAxis.setTickDensity(30)
    End Sub

    ''' <summary>
    ''' Add data series to the chart for a specific axis
    ''' </summary>
    Private Sub AddDataSeries(c As XYChart, yAxis As Axis,
                             dataDict As Dictionary(Of String, List(Of HistoricalViewerForm.HistoricalDataPoint)),
                             parameters As List(Of String),
                             viewPortStart As DateTime,
                             viewPortEnd As DateTime,
                             axisIndex As Integer,
                             lineThickness As Integer,
                             customColors As Dictionary(Of String, Integer))

        ' colorIndex restarts for each unit, and the unit's offset into the palette comes from
        ' axisIndex.
        Dim colorIndex As Integer = 0

        For Each param In parameters
            If dataDict.ContainsKey(param) Then
                ' Filter data by ViewPort range before adding to chart
                Dim filteredData = dataDict(param).Where(Function(p)
                                                             Return p.Timestamp >= viewPortStart AndAlso p.Timestamp <= viewPortEnd
                                                         End Function).ToList()

                If filteredData.Count >= 2 Then
                    Dim timestamps(filteredData.Count - 1) As DateTime
                    Dim values(filteredData.Count - 1) As Double

                    For i = 0 To filteredData.Count - 1
                        timestamps(i) = filteredData(i).Timestamp
                        values(i) = filteredData(i).Value
                    Next

                    Dim layer = c.addLineLayer2()
                    ' Binding the layer to this unit's axis makes ChartDirector scale these
                    ' lines against that axis instead of the primary Y axis.
                    layer.setUseYAxis(yAxis)
                    layer.setXData(timestamps)

                    ' Use custom color if specified, otherwise use palette color
                    Dim lineColor As Integer
                    If customColors IsNot Nothing AndAlso customColors.ContainsKey(param) Then
                        lineColor = customColors(param)
                    Else
                        ' Each unit starts three palette entries after the previous one:
                        ' axisIndex 2 with its second series picks (6 + 1) Mod 10 = 7, and
                        ' axisIndex 4 with its first series wraps to (12 + 0) Mod 10 = 2.
                        lineColor = seriesColors((axisIndex * 3 + colorIndex) Mod seriesColors.Length)
                    End If

                    layer.addDataSet(values, lineColor, param)
                    layer.setLineWidth(lineThickness)
                    ' As in the single-axis chart, only series that are actually drawn advance
                    ' the index, including those drawn in a custom colour.
                    colorIndex += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates an empty chart with a message
    ''' </summary>
    Private Function CreateEmptyChart(width As Integer, height As Integer, message As String) As XYChart
        Dim c As New XYChart(width, height)
        ' The plot area uses the same 60-pixel offset and 140-pixel inset as the single-axis
        ' chart, with only a white background, so the message chart stays laid out like a
        ' normal chart.
        c.setPlotArea(60, 50, width - 140, height - 150, &HFFFFFF)
        ' The message goes in the title because the chart has no layers to show anything else.
        c.addTitle(message, "Arial", 12)
        Return c
    End Function

End Class
