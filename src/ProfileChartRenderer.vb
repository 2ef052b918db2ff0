#Region "Imports"

Imports System.Drawing.Imaging
Imports System.IO
Imports System.Text
Imports ChartDirector

#End Region

''' <summary>
''' Renders profile setpoint charts using ChartDirector.
''' </summary>
Public Class ProfileChartRenderer

#Region "Constants"

    ''' <summary>
    ''' Instance arrays indexed by loop 0–3. ConfigureNames overwrites entries in place, and the
    ''' names become legend entries, tooltip headers and the prefix of the compare overlay's legend
    ''' label.
    ''' </summary>
    Private LoopNames As String() = {"Control Loop 1", "Control Loop 2", "Control Loop 3", "Control Loop 4"}
    ''' <summary>
    ''' Indexed by event output 0–7 to match the EventOutputs flags read in BuildStepTooltip.
    ''' ConfigureNames overwrites entries in place.
    ''' </summary>
    Private _eventNames As String() = {"Event 1", "Event 2", "Event 3", "Event 4", "Event 5", "Event 6", "Event 7", "Event 8"}

    ''' <summary>
    ''' Indexed by loop 0–3 and shared by the setpoint lines, the guaranteed soak band fill and the
    ''' End badges, so a change here recolors all three together.
    ''' </summary>
    Private Shared ReadOnly LoopColors() As Integer = {
        &H2060C0,   ' Loop 1 - blue
        &HC02020,   ' Loop 2 - red
        &H20A020,   ' Loop 3 - green
        &HE08020    ' Loop 4 - orange
    }

    ''' <summary>
    ''' Data point symbol per loop, indexed the same way as LoopColors and drawn at every start and
    ''' end point of that loop's series.
    ''' </summary>
    Private Shared ReadOnly LoopSymbols() As Integer = {
        Chart.CircleSymbol,     ' Loop 1
        Chart.SquareSymbol,     ' Loop 2
        Chart.DiamondSymbol,    ' Loop 3
        Chart.Cross2Shape(0.1)  ' Loop 4
    }

    ''' <summary>
    ''' The plot area is the chart size minus these margins. The default 900×550 chart gives a
    ''' 750×450 plot, and a chart under 160 wide or 110 high leaves less than 10 pixels, so
    ''' RenderChart stops before drawing.
    ''' </summary>
    Private Const MARGIN_LEFT As Integer = 65
    ''' <summary>
    ''' The legend's right edge is anchored at the plot's right edge minus 5 pixels, using top-right
    ''' alignment.
    ''' </summary>
    Private Const MARGIN_RIGHT As Integer = 85
    Private Const MARGIN_TOP As Integer = 30
    Private Const MARGIN_BOTTOM As Integer = 70
    Private Const SYMBOL_SIZE As Integer = 9

#End Region

#Region "Theme-Aware Colors"

    ''' <summary>Current step data for the rendered profile (used for zone shading and tooltips)</summary>
    Private _lastStepData As List(Of StepCalculator.StepRenderData)
    ''' <summary>
    ''' Per-loop activity flags from the last render, indexed 0–3. Every loop over loops 0 to 3
    ''' reads this array, so it needs four entries whenever _lastStepData is set.
    ''' </summary>
    Private _lastActiveLoops() As Boolean
    ''' <summary>
    ''' Holds the chart from the last RenderChart or RenderEmptyChart. DrawCrosshair,
    ''' GetStepAtPosition and ExportChartAsPng all work from it, so they reflect only the most
    ''' recent render.
    ''' </summary>
    Private _lastChart As XYChart

    ''' <summary>Chart background color - light in light mode, dark in dark mode</summary>
    Private ReadOnly Property ChartBgColor() As Integer
        Get
            ' Each color property reads ThemeManager.IsDarkMode on every access, so a theme switch
            ' takes effect on the next render without any reset here.
            Return If(ThemeManager.IsDarkMode, &H1B3A57, &HF8F8F8)
        End Get
    End Property

    ''' <summary>Chart border color</summary>
    Private ReadOnly Property ChartBorderColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H3C556E, &HCCCCCC)
        End Get
    End Property

    ''' <summary>Plot area background color</summary>
    Private ReadOnly Property PlotBgColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H1B3A57, &HFFFFFF)
        End Get
    End Property

    ''' <summary>Major grid line color</summary>
    Private ReadOnly Property GridColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H3C556E, &HDDDDDD)
        End Get
    End Property

    ''' <summary>Minor grid line color</summary>
    Private ReadOnly Property GridColorMinor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H2C4A64, &HEEEEEE)
        End Get
    End Property

    ''' <summary>Axis line and label color</summary>
    Private ReadOnly Property AxisColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &HA4C8E1, &H666666)
        End Get
    End Property

    ''' <summary>Muted text color for secondary labels</summary>
    Private ReadOnly Property MutedTextColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H82A0BE, &H666666)
        End Get
    End Property

    ''' <summary>Legend box background</summary>
    Private ReadOnly Property LegendBgColor() As Integer
        Get
            Return If(ThemeManager.IsDarkMode, &H2C3E50, &HFFFFFF)
        End Get
    End Property

    ''' <summary>Default zone color for unknown step types</summary>
    Private ReadOnly Property DefaultZoneColor() As Integer
        Get
            ' Light gray in light mode, mostly transparent slate in dark mode
            Return If(ThemeManager.IsDarkMode, &HE0334155, &H8CCCCCC)
        End Get
    End Property

    ''' <summary>Step type color lookup - maps step type names to zone background colors (light mode)</summary>
    Private Shared ReadOnly StepTypeColors As New Dictionary(Of String, Integer) From {
        {"Ramp Time", &HE6FFF0D0},          ' Light yellow-orange
        {"Ramp Rate", &HE6FFFAE0},          ' Light yellow
        {"Soak", &HE6D0E8F8},               ' Light blue
        {"Instant Change", &HE6D0F8D0},     ' Light green
        {"Jump", &HE6E8D8E8},               ' Light purple
        {"Wait For", &HE6F8F0D0},           ' Light gold
        {"End", &HE6FFE0E8}                 ' Light pink
    }

    ''' <summary>Dark mode step type color lookup - darker tones for dark backgrounds</summary>
    Private ReadOnly Property StepTypeColorsDark() As Dictionary(Of String, Integer)
        Get
            ' A new dictionary is built on every read. Ramp Rate and Wait For share the same value
            ' here, so those zones look alike in dark mode.
            Return New Dictionary(Of String, Integer) From {
                {"Ramp Time", &HE0403020},          ' Dark orange
                {"Ramp Rate", &HE0404020},          ' Dark yellow
                {"Soak", &HE0203050},               ' Dark blue
                {"Instant Change", &HE0204020},     ' Dark green
                {"Jump", &HE0302040},               ' Dark purple
                {"Wait For", &HE0404020},           ' Dark gold
                {"End", &HE0402030}                 ' Dark red
            }
        End Get
    End Property

    ''' <summary>Get the zone color for a given step type, theme-aware</summary>
    Private Function GetStepZoneColor(stepType As String) As Integer
        ' Looks the type up in the dictionary for the current theme. A type missing from it gets
        ' that theme's fallback gray, and the light fallback equals DefaultZoneColor's light
        ' value.
        If ThemeManager.IsDarkMode Then
            Dim darkColors = StepTypeColorsDark
            If darkColors.ContainsKey(stepType) Then
                Return darkColors(stepType)
            End If
            Return DefaultZoneColor
        Else
            If StepTypeColors.ContainsKey(stepType) Then
                Return StepTypeColors(stepType)
            End If
            Return &H8CCCCCC  ' Unknown - light gray
        End If
    End Function

    ''' <summary>Compare profile step data for overlay</summary>
    Private _compareStepData As List(Of StepCalculator.StepRenderData)
    ''' <summary>
    ''' Set and cleared together with _compareStepData by SetCompareProfile. RenderChart draws the
    ''' overlay only when both are non-null.
    ''' </summary>
    Private _compareActiveLoops() As Boolean
    ''' <summary>
    ''' Appears in parentheses after the loop name in each compare series' legend label.
    ''' </summary>
    Private _compareProfileName As String

#End Region

#Region "Public Methods"

    ''' <summary>Gets the last computed step data (if any profile was rendered)</summary>
    Public ReadOnly Property LastStepData As List(Of StepCalculator.StepRenderData)
        Get
            ' Null before the first render and after an empty render, because RenderEmptyChart
            ' clears it.
            Return _lastStepData
        End Get
    End Property

    ''' <summary>Gets the last rendered chart (if any profile was rendered)</summary>
    Public ReadOnly Property LastChart As XYChart
        Get
            Return _lastChart
        End Get
    End Property

    ''' <summary>
    ''' Configure loop and event names from the active setup. Uses PV tags when
    ''' available; falls back to generic "Control Loop n" / "Event n" labels.
    ''' </summary>
    Public Sub ConfigureNames(setupInfo As SetupInfo)
        ' Only non-empty fields replace entries, and the arrays change in place. A name from an
        ' earlier setup therefore survives when a later setup leaves that field blank; the
        ' defaults return only with a new renderer.
        If setupInfo Is Nothing Then Return

        ' Loop names
        If Not String.IsNullOrEmpty(setupInfo.PV1Name) Then LoopNames(0) = setupInfo.PV1Name
        If Not String.IsNullOrEmpty(setupInfo.PV2Name) Then LoopNames(1) = setupInfo.PV2Name
        If Not String.IsNullOrEmpty(setupInfo.PV3Name) Then LoopNames(2) = setupInfo.PV3Name
        If Not String.IsNullOrEmpty(setupInfo.PV4Name) Then LoopNames(3) = setupInfo.PV4Name

        ' Event names
        If Not String.IsNullOrEmpty(setupInfo.EventText1) Then _eventNames(0) = setupInfo.EventText1
        If Not String.IsNullOrEmpty(setupInfo.EventText2) Then _eventNames(1) = setupInfo.EventText2
        If Not String.IsNullOrEmpty(setupInfo.EventText3) Then _eventNames(2) = setupInfo.EventText3
        If Not String.IsNullOrEmpty(setupInfo.EventText4) Then _eventNames(3) = setupInfo.EventText4
        If Not String.IsNullOrEmpty(setupInfo.EventText5) Then _eventNames(4) = setupInfo.EventText5
        If Not String.IsNullOrEmpty(setupInfo.EventText6) Then _eventNames(5) = setupInfo.EventText6
        If Not String.IsNullOrEmpty(setupInfo.EventText7) Then _eventNames(6) = setupInfo.EventText7
        If Not String.IsNullOrEmpty(setupInfo.EventText8) Then _eventNames(7) = setupInfo.EventText8
    End Sub

    ''' <summary>
    ''' Renders a profile as a multi-loop setpoint chart.
    ''' </summary>
    Public Sub RenderChart(viewer As WinChartViewer, profileData As DataTable, profileName As String,
                           Optional selectedStep As Integer = -1,
                           Optional chartWidth As Integer = 900, Optional chartHeight As Integer = 550)
        ' Both values are stored before the empty-data check, so the selection is remembered even
        ' when nothing is drawn.
        _selectedStepIndex = selectedStep
        _lastProfileName = profileName

        ' Null or row-less data draws the placeholder chart and clears _lastStepData, which makes
        ' the crosshair and hit test return nothing.
        If profileData Is Nothing OrElse profileData.Rows.Count = 0 Then
            RenderEmptyChart(viewer, chartWidth, chartHeight)
            Return
        End If

        ' Compute step timeline
        _lastStepData = StepCalculator.ComputeAllSteps(profileData, Nothing, False)
        ' These flags decide which loops feed the Y range, series, tolerance bands, badges and
        ' tooltips.
        _lastActiveLoops = StepCalculator.DetectActiveLoops(profileData)

        ' A table whose rows yield zero steps is treated the same as no data.
        If _lastStepData.Count = 0 Then
            RenderEmptyChart(viewer, chartWidth, chartHeight)
            Return
        End If

        ' Calculate Y range from all active loops (include tolerance band)
        Dim minSP As Double = Double.MaxValue
        ' Starting both bounds at opposite extremes lets the first active value set them. Soak
        ' steps with the guarantee on widen the range by the deviation around EndSP, so the band
        ' always fits on the Y axis.
        Dim maxSP As Double = Double.MinValue
        For Each sd As StepCalculator.StepRenderData In _lastStepData
            For [loop] As Integer = 0 To 3
                If _lastActiveLoops([loop]) Then
                    minSP = Math.Min(minSP, Math.Min(sd.StartSP([loop]), sd.EndSP([loop])))
                    maxSP = Math.Max(maxSP, Math.Max(sd.StartSP([loop]), sd.EndSP([loop])))
                    ' Include guaranteed soak tolerance band in Y range
                    If sd.GuarSoakEnabled([loop]) AndAlso sd.StepType = "Soak" Then
                        minSP = Math.Min(minSP, sd.EndSP([loop]) - sd.GuarSoakDev([loop]))
                        maxSP = Math.Max(maxSP, sd.EndSP([loop]) + sd.GuarSoakDev([loop]))
                    End If
                End If
            Next
        Next

        ' A span under 1 is replaced by 10 so a flat program still gets a usable axis; 8% of the
        ' span then pads each side. For example, 20..120 becomes 12..128, and a flat 100 becomes
        ' 99.2..100.8.
        Dim spRange As Double = maxSP - minSP
        If spRange < 1 Then spRange = 10
        minSP -= spRange * 0.08
        maxSP += spRange * 0.08

        ' X axis in seconds
        Dim totalSec As Double = StepCalculator.TotalDurationSeconds(_lastStepData)
        ' A non-positive total still produces a 60-second axis.
        If totalSec <= 0 Then totalSec = 60

        ' Create chart — theme-aware colors
        Dim c As New XYChart(chartWidth, chartHeight, ChartBgColor, ChartBorderColor, 1)
        ' Assigned before the size check. On that early return, _lastChart holds this undrawn
        ' chart while the viewer keeps showing its previous image.
        _lastChart = c

        Dim plotW As Integer = chartWidth - MARGIN_LEFT - MARGIN_RIGHT
        Dim plotH As Integer = chartHeight - MARGIN_TOP - MARGIN_BOTTOM
        If plotW < 10 OrElse plotH < 10 Then Return

        c.setPlotArea(MARGIN_LEFT, MARGIN_TOP, plotW, plotH, PlotBgColor, -1, GridColor, GridColorMinor, GridColorMinor)
        c.setAntiAlias(True, 1)

        ' Scrollable plot area
        viewer.setFullRange("x", 0, totalSec)
        If viewer.ViewPortWidth >= 1.0 Then
            viewer.ViewPortLeft = 0
            viewer.ViewPortWidth = 1.0
        End If
        Dim viewLeft As Double = viewer.getValueAtViewPort("x", viewer.ViewPortLeft)
        Dim viewRight As Double = viewer.getValueAtViewPort("x", viewer.ViewPortLeft + viewer.ViewPortWidth)
        ' A collapsed or inverted window falls back to the whole program, so the axis scale below
        ' is never empty.
        If viewRight <= viewLeft Then viewLeft = 0 : viewRight = totalSec

        ' X values throughout this class are elapsed seconds from the program start, and the axis
        ' shows only the visible window of them.
        c.xAxis().setLinearScale(viewLeft, viewRight)
        c.xAxis().setLabelStyle("Arial", 7, AxisColor)
        c.xAxis().setColors(AxisColor, AxisColor)
        c.xAxis().setTitle("Step / Time", "Arial Bold", 8, AxisColor)

        ' Add step boundary labels on X axis (e.g., "S1", "S2" with elapsed time)
        AddStepBoundaryLabels(c, viewLeft, viewRight)

        ' The Y scale is computed from every step, not just the visible window, so scrolling never
        ' rescales the setpoint axis.
        c.yAxis().setLinearScale(minSP, maxSP)
        c.yAxis().setLabelStyle("Arial", 8, AxisColor)
        c.yAxis().setColors(AxisColor, AxisColor)
        c.yAxis().setTitle("Setpoint", "Arial Bold", 9, AxisColor)

        ' --- Background step zone shading ---
        AddStepBackgroundShading(c, viewLeft, viewRight)

        ' --- Vertical step boundary grid lines ---
        AddStepBoundaryGridlines(c, viewLeft, viewRight)

        ' --- Guaranteed Soak tolerance band (colored area between bounds) ---
        AddToleranceBands(c, viewLeft, viewRight)

        ' Add line series for each active loop
        For [loop] As Integer = 0 To 3
            ' Each active loop adds one line layer named after the loop. That name is also its
            ' legend entry and the {dataSetName} in the image map title.
            If _lastActiveLoops([loop]) Then
                RenderLoopSeries(c, [loop], False)
            End If
        Next

        ' --- Compare profile overlay ---
        If _compareStepData IsNot Nothing AndAlso _compareActiveLoops IsNot Nothing Then
            ' The overlay uses the compare profile's own active flags and timeline, so its steps
            ' and X extent can differ from the main program's.
            For [loop] As Integer = 0 To 3
                If _compareActiveLoops([loop]) Then
                    RenderCompareLoopSeries(c, [loop])
                End If
            Next
        End If

        ' Highlight selected step if any
        If _selectedStepIndex >= 0 AndAlso _selectedStepIndex < _lastStepData.Count Then
            ' Only an in-range index draws a highlight; the default of -1 draws none.
            AddSelectedStepHighlight(c, viewLeft, viewRight)
        End If

        ' Legend
        Dim legendX As Integer = MARGIN_LEFT + plotW - 5
        ' The legend is vertical (the True argument) and sits 35 pixels down, near the plot's
        ' top-right corner.
        Dim legendBox As LegendBox = c.addLegend(legendX, 35, True, "Arial", 8)
        legendBox.setBackground(LegendBgColor, ChartBorderColor, 1)
        legendBox.setFontColor(AxisColor)
        legendBox.setKeyBorder(Chart.SameAsMainColor)
        legendBox.setAlignment(Chart.TopRight)

        ' Finalize layout so Y coordinates are correct for annotations
        c.layout()

        ' --- Add annotations for Jump, Wait For and End steps ---
        AddJumpAnnotations(c, viewLeft, viewRight)
        AddWaitForBadges(c, viewLeft, viewRight)
        AddEndMarkers(c, viewLeft, viewRight)

        ' Display chart
        viewer.Chart = c
        ' The image map gives the viewer hover titles on data points, and ChartDirector fills in
        ' {dataSetName}, {x} and {value}. Here {x} is elapsed seconds, not a step number.
        viewer.ImageMap = c.getHTMLImageMap("", "", "title='{dataSetName}" & vbLf &
                                            "Step: {x}" & vbLf &
                                            "SP: {value}'")
    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Clears _lastStepData so DrawCrosshair and GetStepAtPosition return early, and sets an empty
    ''' image map so old hover hotspots are dropped. _lastActiveLoops is left unchanged.
    ''' </summary>
    Private Sub RenderEmptyChart(viewer As WinChartViewer, chartWidth As Integer, chartHeight As Integer)
        Dim c As New XYChart(chartWidth, chartHeight, ChartBgColor, ChartBorderColor, 1)
        c.setPlotArea(MARGIN_LEFT, MARGIN_TOP, chartWidth - MARGIN_LEFT - MARGIN_RIGHT, chartHeight - MARGIN_TOP - MARGIN_BOTTOM, PlotBgColor, -1, GridColor)
        c.addTitle("No profile loaded", "Arial", 12, MutedTextColor)
        _lastChart = c
        _lastStepData = Nothing
        viewer.Chart = c
        viewer.ImageMap = ""
    End Sub

    ''' <summary>Set a compare profile for overlay rendering</summary>
    Public Sub SetCompareProfile(compareData As DataTable, compareName As String)
        ' Null clears the overlay. Any other table is computed once here and kept for every later
        ' RenderChart until it is cleared or replaced, so this must run before the render that
        ' should show it.
        If compareData Is Nothing Then
            _compareStepData = Nothing
            _compareActiveLoops = Nothing
            _compareProfileName = ""
            Return
        End If
        _compareStepData = StepCalculator.ComputeAllSteps(compareData, Nothing, False)
        _compareActiveLoops = StepCalculator.DetectActiveLoops(compareData)
        _compareProfileName = compareName
    End Sub

    ''' <summary>
    ''' Each step other than Jump and End adds two points, its start and its end, so ramps draw as
    ''' slopes, soaks as flat runs, and a change between steps as a vertical segment at the shared
    ''' time. For example, a ramp from 20 to 100 over 0–600 s followed by a soak over 600–1200 s
    ''' gives (0,20), (600,100), (600,100), (1200,100).
    ''' </summary>
    Private Sub RenderLoopSeries(c As XYChart, loopIdx As Integer, isCompare As Boolean)
        ' Build series data from step timeline
        Dim xData As New List(Of Double)
        Dim yData As New List(Of Double)

        For Each sd As StepCalculator.StepRenderData In _lastStepData
            ' Skip Jump and End steps - they are handled via annotations
            If sd.StepType = "Jump" OrElse sd.StepType = "End" Then Continue For

            xData.Add(sd.ElapsedStartSeconds)
            yData.Add(sd.StartSP(loopIdx))

            xData.Add(sd.ElapsedEndSeconds)
            yData.Add(sd.EndSP(loopIdx))
        Next

        If xData.Count = 0 Then Return

        ' When isCompare is set, the lighter compare color is used, and the line is thinned to 1
        ' after the default width of 2 is applied.
        Dim color As Integer = If(isCompare, CompareLoopColors(loopIdx), LoopColors(loopIdx))
        Dim layer As LineLayer = c.addLineLayer(yData.ToArray(), color, LoopNames(loopIdx))
        layer.setXData(xData.ToArray())
        layer.setLineWidth(2)
        layer.getDataSet(0).setDataSymbol(LoopSymbols(loopIdx), SYMBOL_SIZE, color, color)

        If isCompare Then
            layer.setLineWidth(1)
            layer.getDataSet(0).setDataName(LoopNames(loopIdx) & " (Compare)")
        End If
    End Sub

    ''' <summary>
    ''' Builds the overlay from _compareStepData using the same two-points-per-step scheme as
    ''' RenderLoopSeries. It draws no symbols and puts the compare profile name in the legend label,
    ''' while the loop names still come from the current LoopNames.
    ''' </summary>
    Private Sub RenderCompareLoopSeries(c As XYChart, loopIdx As Integer)
        If _compareStepData Is Nothing Then Return

        Dim xData As New List(Of Double)
        Dim yData As New List(Of Double)

        For Each sd As StepCalculator.StepRenderData In _compareStepData
            If sd.StepType = "Jump" OrElse sd.StepType = "End" Then Continue For
            xData.Add(sd.ElapsedStartSeconds)
            yData.Add(sd.StartSP(loopIdx))
            xData.Add(sd.ElapsedEndSeconds)
            yData.Add(sd.EndSP(loopIdx))
        Next

        If xData.Count = 0 Then Return

        Dim compareColor As Integer = CompareLoopColors(loopIdx)
        Dim layer As LineLayer = c.addLineLayer(yData.ToArray(), compareColor, LoopNames(loopIdx) & " (" & _compareProfileName & ")")
        layer.setXData(xData.ToArray())
        layer.setLineWidth(1)
        layer.getDataSet(0).setLineWidth(1)
    End Sub

    ''' <summary>Compare loop colors - lighter than active loops</summary>
    Private Shared ReadOnly CompareLoopColors() As Integer = {
        &H80B0E0,   ' Loop 1 compare - lighter blue
        &HE08080,   ' Loop 2 compare - lighter red
        &H80D080,   ' Loop 3 compare - lighter green
        &HF0B060    ' Loop 4 compare - lighter orange
    }

    ''' <summary>Draws colored background rectangles for each step to distinguish step types</summary>
    Private Sub AddStepBackgroundShading(c As XYChart, viewLeft As Double, viewRight As Double)
        ' Step-type shading uses X-axis zones, so each zone spans the full plot height between the
        ' step's start and end seconds.
        If _lastStepData Is Nothing Then Return

        For Each sd As StepCalculator.StepRenderData In _lastStepData
            ' Zero-length steps get no zone, and steps wholly outside the visible window are
            ' skipped; partly visible steps are added whole.
            If sd.DurationSeconds <= 0 Then Continue For
            If sd.ElapsedEndSeconds < viewLeft OrElse sd.ElapsedStartSeconds > viewRight Then Continue For

            ' Light background color for this step type (theme-aware)
            Dim bgColor As Integer = DefaultZoneColor
            ' The light dictionary serves only as the list of known types. Both dictionaries hold
            ' the same keys, and GetStepZoneColor picks the value for the current theme.
            If StepTypeColors.ContainsKey(sd.StepType) Then
                bgColor = GetStepZoneColor(sd.StepType)
            End If

            ' Use built-in zone on X axis for clean background shading
            c.xAxis().addZone(sd.ElapsedStartSeconds, sd.ElapsedEndSeconds, bgColor)
        Next
    End Sub

    ''' <summary>Draws vertical gridlines at step boundaries for visual separation</summary>
    Private Sub AddStepBoundaryGridlines(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        For Each sd As StepCalculator.StepRenderData In _lastStepData
            ' A thin mark is placed at every step start inside the window, including the starts of
            ' zero-length steps.
            If sd.ElapsedStartSeconds < viewLeft OrElse sd.ElapsedStartSeconds > viewRight Then Continue For
            c.xAxis().addMark(sd.ElapsedStartSeconds, &H30888888).setLineWidth(1)
        Next
    End Sub

    ''' <summary>Draws step number labels on the X axis under each step boundary</summary>
    Private Sub AddStepBoundaryLabels(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        ' Hide the regular axis labels; step labels are drawn as marks
        c.xAxis().setLabelFormat(" ")

        ' Minimum gap between labels: 1/25 of the visible range
        Dim labelCount As Integer = 0
        ' Labels are thinned by time, not by pixels. With 0–5000 s visible the gap is 200 s, so
        ' steps starting at 0, 150 and 260 get labels at 0 and 260 only.
        Dim minGap As Double = (viewRight - viewLeft) / 25
        Dim lastLabelX As Double = Double.MinValue

        For Each sd As StepCalculator.StepRenderData In _lastStepData
            ' Skip steps outside the visible range
            If sd.ElapsedStartSeconds < viewLeft OrElse sd.ElapsedStartSeconds > viewRight Then Continue For

            ' Skip if this label is too close to the previous one
            If sd.ElapsedStartSeconds - lastLabelX < minGap AndAlso labelCount > 0 Then Continue For

            ' Two-line label: "S" plus the step number, then the elapsed start time as formatted
            ' by StepCalculator.
            Dim label As String = "S" & sd.StepNumber.ToString() & vbLf & StepCalculator.FormatTimeSpan(sd.ElapsedStartSeconds)
            Dim t As Mark = c.xAxis().addMark(sd.ElapsedStartSeconds, Chart.Transparent, label)
            ' The mark's line and tick are made transparent so only the text shows; the visible
            ' boundary lines come from AddStepBoundaryGridlines.
            t.setMarkColor(Chart.Transparent, Chart.Transparent, Chart.Transparent)
            t.setFontStyle("Arial")
            t.setFontSize(7)
            t.setFontColor(MutedTextColor)
            lastLabelX = sd.ElapsedStartSeconds
            labelCount += 1
        Next

        ' Show an "End" label at the end of the last step
        If _lastStepData.Count > 0 Then
            Dim lastStep = _lastStepData(_lastStepData.Count - 1)
            Dim endX As Double = lastStep.ElapsedEndSeconds

            ' Add end label if within view and far enough from last step label
            If endX >= viewLeft AndAlso endX <= viewRight AndAlso endX - lastLabelX >= minGap Then
                Dim label As String = "End" & vbLf & StepCalculator.FormatTimeSpan(endX)
                Dim t As Mark = c.xAxis().addMark(endX, Chart.Transparent, label)
                t.setMarkColor(Chart.Transparent, Chart.Transparent, Chart.Transparent)
                t.setFontStyle("Arial")
                t.setFontSize(7)
                t.setFontColor(MutedTextColor)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each visible Soak step and each active loop with the guarantee on and a positive
    ''' deviation, shades a band of EndSP ± deviation across the step. For example, SP 150 with
    ''' deviation 5 fills 145 to 155.
    ''' </summary>
    Private Sub AddToleranceBands(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        ' Draw tolerance bands for guaranteed soak steps
        For Each sd As StepCalculator.StepRenderData In _lastStepData
            If sd.StepType <> "Soak" Then Continue For
            If sd.ElapsedEndSeconds < viewLeft OrElse sd.ElapsedStartSeconds > viewRight Then Continue For

            For [loop] As Integer = 0 To 3
                If Not _lastActiveLoops([loop]) Then Continue For
                If Not sd.GuarSoakEnabled([loop]) Then Continue For

                Dim sp As Double = sd.EndSP([loop])
                Dim dev As Double = sd.GuarSoakDev([loop])
                If dev <= 0 Then Continue For

                Dim xArr() As Double = {sd.ElapsedStartSeconds, sd.ElapsedEndSeconds}
                Dim yUpper() As Double = {sp + dev, sp + dev}
                Dim yLower() As Double = {sp - dev, sp - dev}

                ' Keeps the loop's RGB bits and replaces the top byte, which ChartDirector reads
                ' as transparency, so the band is a see-through tint of the loop color. And binds
                ' tighter than Or in this expression.
                Dim fillColor As Integer = LoopColors([loop]) And &HFFFFFF Or &HC0000000

                ' Create invisible lines for the band boundaries
                Dim upperLayer = c.addLineLayer(yUpper, Chart.Transparent)
                upperLayer.setXData(xArr)

                Dim lowerLayer = c.addLineLayer(yLower, Chart.Transparent)
                lowerLayer.setXData(xArr)

                ' Fill between the invisible lines to create the band
                c.addInterLineLayer(upperLayer.getLine(0), lowerLayer.getLine(0), fillColor, fillColor)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Places a badge for each visible Jump step at its start time and at the average StartSP of
    ''' the active loops. JumpStep is treated as a 1-based step number and mapped to a list index.
    ''' </summary>
    Private Sub AddJumpAnnotations(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        For Each sd As StepCalculator.StepRenderData In _lastStepData
            If sd.StepType <> "Jump" Then Continue For

            Dim xPos As Double = sd.ElapsedStartSeconds
            If xPos < viewLeft OrElse xPos > viewRight Then Continue For

            ' Get jump target step's start time
            Dim targetStepIdx As Integer = sd.JumpStep - 1
            ' A target outside the list skips the whole Jump, including its badge, not only the
            ' mark.
            If targetStepIdx < 0 OrElse targetStepIdx >= _lastStepData.Count Then Continue For
            Dim targetX As Double = _lastStepData(targetStepIdx).ElapsedStartSeconds

            ' Calculate average SP from active loops for annotation Y
            Dim avgSP As Double = 0
            Dim activeCount As Integer = 0
            For [loop] As Integer = 0 To 3
                If _lastActiveLoops([loop]) Then
                    avgSP += sd.StartSP([loop])
                    activeCount += 1
                End If
            Next
            ' For example, two active loops at 100 and 200 put the badge at 150; with no active
            ' loop it stays at 0.
            If activeCount > 0 Then avgSP /= activeCount

            ' Build display text
            Dim displayText As String
            ' A positive JumpProfile makes the text name the target profile and step; otherwise it
            ' shows the target step and the repeat count.
            If sd.JumpProfile > 0 Then
                displayText = "TO PROFILE " & sd.JumpProfile.ToString() & vbLf & "STEP " & sd.JumpStep.ToString()
            Else
                displayText = "JUMP TO STEP " & sd.JumpStep.ToString() & vbLf & sd.JumpCount.ToString() & " TIMES"
            End If
            Dim bgColor As Integer = &HE0A000

            Dim t As TextBox = c.addText(c.getXCoor(xPos), c.getYCoor(avgSP),
                                          displayText, "Arial Bold", 7,
                                          &H333333)
            t.setBackground(If(ThemeManager.IsDarkMode, &H2C3E50, &HFFF8DC), bgColor, 1)
            t.setRoundedCorners(3)
            t.setAlignment(Chart.Center)
            t.setMargin2(4, 4, 3, 3)

            ' Add a vertical mark at the Jump when its target lies elsewhere
            If Math.Abs(xPos - targetX) > 0 Then
                c.xAxis().addMark(xPos, bgColor).setLineWidth(2)
            End If
        Next
    End Sub

    Private Sub AddWaitForBadges(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        ' Place "WAIT\nFOR" badge overlay in the middle of Wait For periods
        For Each sd As StepCalculator.StepRenderData In _lastStepData
            If sd.StepType <> "Wait For" Then Continue For

            ' The badge is centered on the step's midpoint, so a Wait For step whose midpoint
            ' scrolls out of view loses its badge even while part of the step is visible.
            Dim xMid As Double = (sd.ElapsedStartSeconds + sd.ElapsedEndSeconds) / 2
            If xMid < viewLeft OrElse xMid > viewRight Then Continue For

            ' Use start SP of the first active loop as the anchor for Y position
            Dim anchorSP As Double = 0
            For [loop] As Integer = 0 To 3
                If _lastActiveLoops([loop]) Then
                    anchorSP = sd.StartSP([loop])
                    Exit For
                End If
            Next

            Dim t As TextBox = c.addText(c.getXCoor(xMid), c.getYCoor(anchorSP),
                                         "WAIT" & vbLf & "FOR", "Arial Bold", 7,
                                         &H333333)
            t.setBackground(If(ThemeManager.IsDarkMode, &H2C3E50, &HFFF8DC), &HE0A000, 1)
            t.setAlignment(Chart.Center)
            t.setMargin2(6, 6, 4, 4)
        Next
    End Sub

    ''' <summary>
    ''' Draws one colored badge per active loop where the program ends, offset 40 pixels right and
    ''' 10 pixels down from that loop's final setpoint.
    ''' </summary>
    Private Sub AddEndMarkers(c As XYChart, viewLeft As Double, viewRight As Double)
        If _lastStepData Is Nothing Then Return

        ' Add end action badges at End steps
        For Each sd As StepCalculator.StepRenderData In _lastStepData
            If sd.StepType <> "End" Then Continue For

            ' Find the previous step (the step preceding the End)
            Dim prevStepIdx As Integer = -1
            For j As Integer = 0 To _lastStepData.Count - 1
                If _lastStepData(j) Is sd Then
                    prevStepIdx = j - 1
                    Exit For
                End If
            Next

            ' Use the end time of the previous step for the marker position
            Dim markerX As Double = sd.ElapsedStartSeconds
            If prevStepIdx >= 0 Then markerX = _lastStepData(prevStepIdx).ElapsedEndSeconds

            If markerX < viewLeft OrElse markerX > viewRight Then Continue For

            ' End Action badge
            For [loop] As Integer = 0 To 3
                If Not _lastActiveLoops([loop]) Then Continue For
                Dim endBehavior As String = sd.EndStepBehavior([loop])
                ' A blank behavior is shown as "User", matching BuildStepTooltip.
                If String.IsNullOrEmpty(endBehavior) Then endBehavior = "User"

                Dim sp As Double = sd.StartSP([loop])
                ' If StartSP is 0, use the End step's preceding step's EndSP
                If sp = 0 AndAlso prevStepIdx >= 0 Then sp = _lastStepData(prevStepIdx).EndSP([loop])

                ' Build badge: "END\nUSER" with loop color
                Dim badgeText As String = "END" & vbLf & endBehavior.ToUpper()
                Dim badgeColor As Integer = LoopColors([loop])
                Dim edgeColor As Integer = &H333333
                Dim textColor As Integer = &HFFFFFF

                ' Position badge at the marker position, offset right and down
                Dim xCoor As Integer = c.getXCoor(markerX)
                Dim yCoor As Integer = c.getYCoor(sp)
                ' Badges for loops that share the same setpoint land on the same pixels.
                Dim t As TextBox = c.addText(xCoor + 40, yCoor + 10, badgeText, "Arial Bold", 7, textColor)
                t.setBackground(badgeColor, edgeColor, 1)
                t.setRoundedCorners(3)
                t.setAlignment(Chart.BottomRight)
                t.setMargin2(4, 4, 3, 3)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Set on every RenderChart call and read by AddSelectedStepHighlight; -1 means no selection.
    ''' </summary>
    Private _selectedStepIndex As Integer = -1
    Private _lastProfileName As String

    ''' <summary>Highlights the selected step with a colored zone rectangle</summary>
    Private Sub AddSelectedStepHighlight(c As XYChart, viewLeft As Double, viewRight As Double)
        ' Rechecks the index range so the method can stand alone. Zero-length steps are never
        ' highlighted.
        If _selectedStepIndex < 0 OrElse _selectedStepIndex >= _lastStepData.Count Then Return

        Dim sd As StepCalculator.StepRenderData = _lastStepData(_selectedStepIndex)
        If sd.DurationSeconds <= 0 Then Return
        If sd.ElapsedEndSeconds < viewLeft OrElse sd.ElapsedStartSeconds > viewRight Then Return

        ' Draw a zone spanning the step's time range with a translucent blue highlight color
        ' Vertical extent is auto-scaled to the chart
        c.xAxis().addZone(sd.ElapsedStartSeconds, sd.ElapsedEndSeconds, &HD00066FF)
    End Sub

    ''' <summary>
    ''' Draws crosshair lines on the chart and returns a tooltip string
    ''' showing the step type, duration, and all active loop setpoints at the cursor position.
    ''' </summary>
    Public Function DrawCrosshair(viewer As WinChartViewer, e As MouseEventArgs) As String
        ' Works from the last rendered chart, so it returns an empty string before any render and
        ' after an empty one.
        If _lastChart Is Nothing OrElse _lastStepData Is Nothing Then Return ""

        Dim plotArea As PlotArea = _lastChart.getPlotArea()
        ' Clamping keeps the crosshair inside the plot, so when the pointer is outside it, the
        ' time and setpoint below are read at the nearest plot edge.
        Dim mouseX As Integer = Math.Max(plotArea.getLeftX(), Math.Min(e.X, plotArea.getRightX()))
        Dim mouseY As Integer = Math.Max(plotArea.getTopY(), Math.Min(e.Y, plotArea.getBottomY()))

        ' Draw crosshair lines on the dynamic layer
        Dim d As DrawArea = _lastChart.initDynamicLayer()
        d.line(CDbl(mouseX), CDbl(plotArea.getTopY()), CDbl(mouseX), CDbl(plotArea.getBottomY()), &H80888888, 1)
        d.line(CDbl(plotArea.getLeftX()), CDbl(mouseY), CDbl(plotArea.getRightX()), CDbl(mouseY), &H80888888, 1)

        ' Convert time value to a display string
        Dim timeValue As Double = _lastChart.getXValue(mouseX)
        ' This SP is the Y-axis value under the pointer, not any loop's setpoint, and the text
        ' drawn on the chart is separate from the returned tooltip.
        Dim sp0 As Double = _lastChart.getYValue(mouseY, _lastChart.yAxis())
        Dim timeText As String = StepCalculator.FormatTimeSpan(timeValue)
        Dim tooltipText As String = "Time: " & timeText & "  SP: " & sp0.ToString("F1")
        d.text(tooltipText, "Arial", 8, mouseX + 10, mouseY - 12, &H333333)

        ' Find the step at this time
        Dim stepTooltip As String = ""
        ' The first match wins, so at a shared boundary, such as 600 s between 0–600 and 600–1200,
        ' the earlier step is reported. End steps are left to the second loop.
        For Each sd As StepCalculator.StepRenderData In _lastStepData
            If sd.StepType = "End" Then Continue For
            If timeValue >= sd.ElapsedStartSeconds AndAlso timeValue <= sd.ElapsedEndSeconds Then
                stepTooltip = BuildStepTooltip(sd, timeValue)
                Exit For
            End If
        Next

        ' Check if cursor is at an End step (end of last step)
        If String.IsNullOrEmpty(stepTooltip) Then
            ' When no other step contains the time, the first End step that has already started
            ' supplies the tooltip; if none matches, the result is an empty string.
            For Each sd As StepCalculator.StepRenderData In _lastStepData
                If sd.StepType = "End" AndAlso timeValue >= sd.ElapsedStartSeconds Then
                    stepTooltip = BuildStepTooltip(sd, timeValue)
                    Exit For
                End If
            Next
        End If

        viewer.updateDisplay()
        Return stepTooltip
    End Function

    ''' <summary>
    ''' Builds one block per active loop with its name, step number, type and start time, then an
    ''' end-action or current-setpoint line, then a single event line shared by all loops.
    ''' </summary>
    Private Function BuildStepTooltip(sd As StepCalculator.StepRenderData, xValue As Double) As String
        Dim sb As New StringBuilder()

        For [loop] As Integer = 0 To 3
            If Not _lastActiveLoops([loop]) Then Continue For

            If sb.Length > 0 Then sb.AppendLine()
            sb.AppendLine(LoopNames([loop]))
            sb.AppendLine("Step: " & sd.StepNumber.ToString())
            sb.AppendLine("Step Type: " & sd.StepType)
            sb.Append("Elapsed Time: " & StepCalculator.FormatTimeSpan(sd.ElapsedStartSeconds))

            ' For End steps, show status instead of SP
            If sd.StepType = "End" Then
                Dim endBehavior As String = sd.EndStepBehavior([loop])
                If String.IsNullOrEmpty(endBehavior) Then endBehavior = "User"
                sb.AppendLine()
                sb.Append("End Action: " & endBehavior)

                ' Add final SP if available
                Dim sp As Double = sd.StartSP([loop])
                ' A zero final setpoint is left out of the tooltip.
                If sp <> 0 Then
                    sb.AppendLine()
                    sb.Append("Final SP: " & sp.ToString("F1"))
                End If
            Else
                ' For ramp steps, show current SP at cursor position
                If sd.StepType = "Ramp Time" OrElse sd.StepType = "Ramp Rate" Then
                    Dim fraction As Double = 0
                    If sd.DurationSeconds > 0 Then
                        ' Interpolates linearly across the ramp. A ramp from 20 to 100 over 0–600
                        ' s read at 150 s gives a fraction of 0.25 and 40.0, and the clamp holds
                        ' times outside the step at the start or end value.
                        fraction = (xValue - sd.ElapsedStartSeconds) / sd.DurationSeconds
                        fraction = Math.Max(0, Math.Min(1, fraction))
                    End If
                    Dim currentSP As Double = sd.StartSP([loop]) + (sd.EndSP([loop]) - sd.StartSP([loop])) * fraction
                    sb.AppendLine()
                    sb.Append("Current SP: " & currentSP.ToString("F1"))
                End If
            End If
        Next

        ' Add active event outputs for this step
        Dim activeEvents As New List(Of String)
        ' EventOutputs is read at indices 0–7, so it needs eight entries, each named from
        ' _eventNames.
        For i As Integer = 0 To 7
            If sd.EventOutputs(i) Then
                activeEvents.Add(_eventNames(i) & ": On")
            End If
        Next
        If activeEvents.Count > 0 Then
            sb.AppendLine()
            sb.AppendLine()
            sb.Append("Event Outputs: " & String.Join(", ", activeEvents))
        End If

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns the step index at the given mouse coordinate (X = time, Y = ignored for hit test).
    ''' For jumps, matches the source jump step, not the target.
    ''' </summary>
    Public Function GetStepAtPosition(viewer As WinChartViewer, e As MouseEventArgs) As Integer
        If _lastChart Is Nothing OrElse _lastStepData Is Nothing Then Return -1

        ' Only the X position counts, and unlike in DrawCrosshair the pointer is not clamped to
        ' the plot here.
        Dim timeValue As Double = _lastChart.getXValue(e.X)

        ' First pass: find the source step that contains this time
        For i As Integer = 0 To _lastStepData.Count - 1
            Dim sd As StepCalculator.StepRenderData = _lastStepData(i)
            ' Skip End for direct step match
            If sd.StepType = "End" Then Continue For
            ' Uses the same first-match rule as DrawCrosshair, so a click and the tooltip agree on
            ' which step sits at a shared boundary.
            If timeValue >= sd.ElapsedStartSeconds AndAlso timeValue <= sd.ElapsedEndSeconds Then
                Return i
            End If
        Next

        ' Second pass: check if cursor is at an End step (end of last step)
        For i As Integer = 0 To _lastStepData.Count - 1
            Dim sd As StepCalculator.StepRenderData = _lastStepData(i)
            If sd.StepType = "End" AndAlso timeValue >= sd.ElapsedStartSeconds Then
                Return i
            End If
        Next

        ' Third pass: check if cursor is near a zero-length Jump step
        For i As Integer = 0 To _lastStepData.Count - 1
            Dim sd As StepCalculator.StepRenderData = _lastStepData(i)
            If sd.StepType = "Jump" AndAlso sd.DurationSeconds = 0 Then
                Dim jumpX As Integer = _lastChart.getXCoor(sd.ElapsedStartSeconds)
                If Math.Abs(e.X - jumpX) < 15 Then Return i
            End If
        Next

        ' -1 matches RenderChart's no-selection value.
        Return -1
    End Function

    ''' <summary>
    ''' Returns a tooltip string showing estimated durations for ramp rate steps
    ''' based on each active loop's rate and setpoint change.
    ''' </summary>
    Public Function GetWhatIfTooltip(stepIndex As Integer) As String
        ' Returns an empty string for an out-of-range index or any step that is not Ramp Rate.
        If _lastStepData Is Nothing OrElse stepIndex < 0 OrElse stepIndex >= _lastStepData.Count Then Return ""

        Dim sd As StepCalculator.StepRenderData = _lastStepData(stepIndex)
        If sd.StepType <> "Ramp Rate" Then Return ""

        Dim sb As New StringBuilder()
        sb.AppendLine("--- What-If Duration Calculator ---")

        For [loop] As Integer = 0 To 3
            If Not _lastActiveLoops([loop]) Then Continue For

            Dim loopRate As Double = sd.Rates([loop])
            Dim spChange As Double = Math.Abs(sd.EndSP([loop]) - sd.StartSP([loop]))
            If spChange > 0 AndAlso loopRate > 0 Then
                ' Duration in seconds: (dSP / rate) * 3600
                Dim durationAtRate As Double = (spChange / loopRate) * 3600
                sb.AppendLine($"Loop {([loop] + 1).ToString()}: At rate {loopRate.ToString("F1")}, duration = {StepCalculator.FormatTimeSpan(durationAtRate)}")
            ElseIf spChange > 0 AndAlso loopRate = 0 Then
                sb.AppendLine($"Loop {([loop] + 1).ToString()}: Rate is 0 — infinite duration!")
            End If
        Next

        Return sb.ToString()
    End Function

#End Region

#Region "Export"

    ''' <summary>Export the rendered profile chart as a PNG with a metadata header.</summary>
    Public Sub ExportChartAsPng(viewer As WinChartViewer, filePath As String,
                                profileName As String, totalTime As String)
        ' Nothing is written when no chart has been rendered.
        If _lastChart Is Nothing Then Return

        Dim headerHeight As Integer = 50
        Dim chartImage As Bitmap

        ' Get the chart size plus header
        Dim imgWidth As Integer = _lastChart.getWidth()
        Dim imgHeight As Integer = _lastChart.getHeight() + headerHeight

        chartImage = New Bitmap(imgWidth, imgHeight)
        Using g As Graphics = Graphics.FromImage(chartImage)
            g.Clear(Color.White)

            ' Header text - profile name
            Using fontHeader As New Font("Arial", 10, FontStyle.Bold)
                g.DrawString("Profile: " & profileName, fontHeader, Brushes.Black, 10, 5)
            End Using

            ' Header text - date and total duration
            Using fontInfo As New Font("Arial", 8)
                ' The header date is the local time at export, not the time of the render.
                g.DrawString("Date: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") &
                             "    Total Duration: " & totalTime,
                             fontInfo, Brushes.Black, 10, 25)
            End Using

            ' Draw the chart below the header
            Using chartStream As New MemoryStream(_lastChart.makeChart(0))
                Using chartBitmap As Image = Image.FromStream(chartStream)
                    g.DrawImage(chartBitmap, 0, headerHeight)
                End Using
            End Using
        End Using

        ' Always saved in PNG format, whatever the file extension.
        Try
            chartImage.Save(filePath, ImageFormat.Png)
        Finally
            chartImage.Dispose()
        End Try
    End Sub

#End Region

End Class
