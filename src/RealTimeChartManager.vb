Imports ChartDirector
Imports ChartDirector.Chart
Imports System.Text
Imports Microsoft.Win32
Imports System.Threading

''' <summary>
''' Manages real-time charting using ChartDirector with dual chart layout:
''' - Main chart: Large upper area showing navigated/zoomed view
''' - Viewport chart: Small bottom area as a map showing entire dataset with view indicator
''' Supports up to 4 Y-axes (Left, Right, Left2, Right2) with configurable line thickness,
''' auto-scroll, pause/pan controls, and multi-series support.
''' </summary>
Public Class RealTimeChartManager
    Implements IDisposable

    ' ChartDirector components - dual chart setup
    Private _chartViewer As WinChartViewer
    ''' <summary>
    ''' Overview strip control that is bound to _chartViewer. DrawViewPortChart replaces its
    ''' Chart on every update. ChartDirector draws the rectangle that marks the current viewport
    ''' on top of it, and dragging that rectangle moves ViewPortLeft on the main viewer.
    ''' </summary>
    Private _viewPortControl As WinViewPortControl
    ''' <summary>
    ''' Kept for two jobs: UpdateDurationLabel uses it to find the hosting form, and Dispose
    ''' uses it to remove the chart, overview and legend controls it added.
    ''' </summary>
    Private _parentControl As Control
    Private _isDisposed As Boolean = False
    ''' <summary>
    ''' UpdateChart and ForceUpdateChart set this while drawing. ChartViewer_ViewPortChanged
    ''' checks it, so a viewport change made during a draw does not start DrawMainChart again.
    ''' DrawMainChart itself can move ViewPortLeft when it snaps a near-full view.
    ''' </summary>
    Private _isUpdatingChart As Boolean = False  'Flag to prevent recursive calls

    ' Optional: Explicit chart size for export (avoids issues when control is hidden)
    Private _explicitChartSize As Size = System.Drawing.Size.Empty

    ''' <summary>
    ''' When this is not Size.Empty, DrawMainChart sizes the main chart from it instead of the
    ''' viewer's Width and Height. The overview chart always uses its control's real size.
    ''' </summary>
    Public Property ExplicitChartSize As Size
        Get
            Return _explicitChartSize
        End Get
        Set(value As Size)
            _explicitChartSize = value
        End Set
    End Property

    ' Series data storage (circular buffers for efficiency)
    Private _seriesData As New Dictionary(Of String, CircularBuffer)
    ''' <summary>
    ''' Colors are ChartDirector RGB integers. RegisterSeries fills them from the palette or the
    ''' caller. SetSeriesColor and ApplyAppearanceSettings only overwrite entries that already
    ''' exist.
    ''' </summary>
    Private _seriesColors As New Dictionary(Of String, Integer)
    ''' <summary>
    ''' RegisterSeries stores False, so a new series is neither drawn nor listed in the legend
    ''' until it is enabled. Disabling also removes its axis from HasRightAxisData and the
    ''' similar checks.
    ''' </summary>
    Private _seriesEnabled As New Dictionary(Of String, Boolean)
    ''' <summary>
    ''' An axis code with no matching created axis leaves the series on the primary left axis
    ''' when its layer is added. Code 1 is the exception: it falls back to yAxis2.
    ''' </summary>
    Private _seriesYAxis As New Dictionary(Of String, Integer) ' 0 = Left, 1 = Right, 2 = Left2, 3 = Right2 (values 0-3)
    ''' <summary>
    ''' This is the text used for the line layer name. It therefore appears in the chart legend,
    ''' the hover readout and the interactive legend labels. Lookups go by the exact series key.
    ''' </summary>
    Private _seriesDisplayName As New Dictionary(Of String, String)
    Private _seriesStartIndex As New Dictionary(Of String, Integer) ' Tracks where each series starts (for late registration)

    ' Configuration
    Private _maxDataPoints As Integer = 21600 ' Default 21,600 points (24 hours @ 4s)
    ''' <summary>
    ''' An empty title removes the title row: DrawMainChart then uses LEGEND_ROW_HEIGHT as the
    ''' top margin and places the legend at y = 2.
    ''' </summary>
    Private _chartTitle As String = ""
    Private _leftAxisTitle As String = ""
    Private _rightAxisTitle As String = ""
    Private _left2AxisTitle As String = ""
    Private _right2AxisTitle As String = ""

    ' Y-axis range controls (used when not in auto-scale mode)
    Private _leftAxisMin As Double = Double.NaN
    ''' <summary>
    ''' NaN means no bound has been set. ConfigureYAxis auto-scales whenever either bound of an
    ''' axis is NaN, even if the matching auto-scale flag is False.
    ''' </summary>
    Private _leftAxisMax As Double = Double.NaN
    Private _rightAxisMin As Double = Double.NaN
    Private _rightAxisMax As Double = Double.NaN
    Private _left2AxisMin As Double = Double.NaN
    Private _left2AxisMax As Double = Double.NaN
    Private _right2AxisMin As Double = Double.NaN
    Private _right2AxisMax As Double = Double.NaN

    ' Scaling mode flags
    Private _autoScaleLeft As Boolean = True
    ''' <summary>
    ''' The Set*AxisRange and Set*AxisMin/Max methods clear these flags. The
    ''' Enable*AxisAutoScale methods and ApplyAppearanceSettings set them again. No setter
    ''' redraws; the flags take effect on the next draw.
    ''' </summary>
    Private _autoScaleRight As Boolean = True
    Private _autoScaleLeft2 As Boolean = True
    Private _autoScaleRight2 As Boolean = True

    ' Current axis references (set during chart rendering)
    Private _currentAxisLeft As Axis = Nothing
    ''' <summary>
    ''' DrawMainChart rebuilds these on every render and leaves them Nothing when that axis is
    ''' not created. AddDataSeriesToChart reads them right afterwards to bind each line layer to
    ''' its axis.
    ''' </summary>
    Private _currentAxisRight As Axis = Nothing
    Private _currentAxisLeft2 As Axis = Nothing
    Private _currentAxisRight2 As Axis = Nothing
    Private _showGrid As Boolean = True
    Private _showLegend As Boolean = True
    ''' <summary>
    ''' Pause and freeze both stop IncrementDataPointIndex from adding timestamps. Only pause
    ''' also collects incoming points in _bufferedPoints, and clearing pause runs
    ''' ProcessBufferedPoints.
    ''' </summary>
    Private _isPaused As Boolean = False
    Private _isFrozen As Boolean = False
    ''' <summary>
    ''' Counts sampling ticks and loaded historical rows. It is never trimmed, so after
    ''' _dataPointTimes reaches _maxDataPoints it runs ahead of the timestamp count.
    ''' GetDiagnosticSnapshot reports that gap as drift.
    ''' </summary>
    Private _dataPointIndex As Integer = 0
    ''' <summary>
    ''' The LineThickness setter clamps this to 1-5. Every main-chart line layer uses it;
    ''' overview lines are always 1 pixel.
    ''' </summary>
    Private _lineThickness As Integer = 2 ' Line thickness in pixels (1-5)
    Private _autoScroll As Boolean = True ' When active, automatically scroll to show latest data

    ' Trend Recording Session Tracking (-1 means not recording, >0 means active session ID)
    Private _currentTrendSessionId As Integer = -1

    ' Buffered points for pause functionality
    Private _bufferedPoints As New List(Of BufferedPoint)

    ' Timestamp tracking for proper time-axis rendering
    Private _dataPointTimes As New List(Of DateTime)
    ''' <summary>
    ''' Origin for GetTimestampAtIndex when an index has no stored timestamp. ClearAllData
    ''' resets it to the current time, and a historical load sets it to the first loaded
    ''' timestamp.
    ''' </summary>
    Private _startTime As DateTime = DateTime.Now

    ' Track cursor properties
    Private _trackCursorProximity As Integer = 25 ' pixels of proximity to trigger track cursor
    Private _showTrackCursor As Boolean = True ' whether to show track cursor

    ' Theme colors
    Private _isDarkTheme As Boolean = False ' Default to light theme (white background)
    Private _chartBackgroundLight As Integer = &HFFFFFF ' White
    Private _plotAreaLight As Integer = &HFFFFFF ' White
    Private _gridLineLight As Integer = &HC0C0C0 ' Light gray
    ''' <summary>
    ''' In the light theme, the overview strip's time labels and the hover readout text read
    ''' this field. The main chart's light branch uses its own literal colors.
    ''' </summary>
    Private _axisTextLight As Integer = &H0 ' Black

    ''' <summary>
    ''' The dark main chart takes its background, plot area, grid and text colors from these
    ''' four fields. ApplyTheme and SetPlotAreaColor/SetGridColor can overwrite them.
    ''' </summary>
    Private _chartBackgroundDark As Integer = &H1E293B ' Dark slate blue (30, 41, 59)
    Private _plotAreaDark As Integer = &HF172A ' Dark navy (15, 23, 42)
    Private _gridLineDark As Integer = &H334155 ' Slate gray (51, 65, 85)
    Private _axisTextDark As Integer = &HE2E8F0 ' Light text (226, 232, 240)

    ' Track cursor colors
    Private _trackLineColor As Integer = &H888888 ' Gray
    ''' <summary>
    ''' The readout box fill is chosen by theme. Its border is always drawn separately in mid
    ''' gray.
    ''' </summary>
    Private _trackLegendBg As Integer = &HFFFFFF ' White
    Private _trackLegendBgDark As Integer = &H1E293B ' Dark slate blue

    ' Predefined color palette
    Private ReadOnly _defaultColors As Integer() = {
        &HEF4444, ' Red
        &H3B82F6, ' Blue
        &H22C55E, ' Green
        &HF59E0B, ' Amber
        &H8B5CF6, ' Violet
        &HEC4899, ' Pink
        &H6B6D4, ' Cyan
        &HF97316, ' Orange
        &H84CC16, ' Lime
        &HA855F7, ' Purple
        &H14B8A6, ' Teal
        &HF43F5E  ' Rose
    }

    ' MEMORY OPTIMIZATION: Keep display buffers small to prevent LOH fragmentation
    '
    ' Display (ChartDirector arrays) are sized to the CURRENT VIEWPORT, capped by the constants below.
    ' When the viewport contains more points than MAIN_CHART_MAX_POINTS, the data is downsampled
    ' using min-max decimation.
    '
    ' MAIN_CHART_MAX_POINTS: Max points rendered in the main chart (2,000 doubles = ~16 KB).
    ' VIEWPORT_MAX_POINTS: Max points for the small overview strip below the main chart (500 doubles = ~4 KB).
    Private Const MAIN_CHART_MAX_POINTS As Integer = 2000
    ''' <summary>
    ''' Besides capping the overview series, RebuildLegendPanel reuses this value as a fallback
    ''' width when the legend panel is narrower than 50 pixels.
    ''' </summary>
    Private Const VIEWPORT_MAX_POINTS As Integer = 500
    ''' <summary>
    ''' Only shown in GetRenderDiagnostics: 10,625 doubles × 8 bytes = 85,000 bytes.
    ''' </summary>
    Private Const LOH_DOUBLE_ARRAY_THRESHOLD As Integer = 10625 ' 85 KB / 8 bytes — max safe doubles
    ''' <summary>
    ''' Scratch buffer shared by every series and by both charts. CircularBuffer.CopyTo writes a
    ''' whole series into it. It must be at least as long as any buffer's capacity, which is why
    ''' the MaxDataPoints setter reallocates it.
    ''' </summary>
    Private _renderSnapshot As Double() = New Double(_maxDataPoints - 1) {} ' SYNC render buffer (copy of a series buffer)
    ''' <summary>
    ''' Filled from index 0 up to the visible slice length for one series at a time, then
    ''' overwritten for the next series. When downsampling, the chosen time values are compacted
    ''' in place at the front.
    ''' </summary>
    Private _renderSnapshotX As Double() = New Double(_maxDataPoints - 1) {} ' Time values for the visible slice
    ''' <summary>
    ''' Holds the visible values of the current series in time order. It is the input to
    ''' DownsampleMinMax when the slice exceeds MAIN_CHART_MAX_POINTS.
    ''' </summary>
    Private _renderSnapshotY As Double() = New Double(_maxDataPoints - 1) {} ' Data values for the visible slice
    ' Dedicated SYNC buffers for downsampled output
    Private _renderSnapshotMain As Double() = New Double(MAIN_CHART_MAX_POINTS - 1) {}
    ''' <summary>
    ''' Fixed-size output of the overview decimation; each series overwrites it in turn before
    ''' its values are copied into that layer's own array.
    ''' </summary>
    Private _renderSnapshotVP As Double() = New Double(VIEWPORT_MAX_POINTS - 1) {}
    ' Diagnostic counters for LOH monitoring
    Private _diagMaxSliceCount As Integer = 0          ' Peak slice count seen across all ticks
    Private _diagLOHViolations As Integer = 0           ' Ticks where a display array exceeded LOH threshold
    Private _diagDownsampledTicks As Integer = 0        ' Ticks where downsampling was actually applied
    Private _diagTotalRenderTicks As Integer = 0        ' Total render ticks
    Private _diagLastReportTime As DateTime = DateTime.MinValue

    ''' <summary>
    ''' Returns a summary of render diagnostics for the Diagnostics tab.
    ''' Includes LOH violation counts, peak slice counts, and downsampling stats.
    ''' </summary>
    Public Function GetRenderDiagnostics() As String
        ' Builds a plain-text report. The KB figures are points × 8 bytes / 1024: 2,000 points
        ' gives about 16 KB and 500 gives about 4 KB.
        Dim sb As New StringBuilder()
        sb.AppendLine("── Render Diagnostics ─────────────────────────────────")
        sb.AppendLine($"Total render ticks    : {_diagTotalRenderTicks}")
        sb.AppendLine($"Max slice count seen  : {_diagMaxSliceCount} points " &
                      $"({_diagMaxSliceCount * 8 / 1024.0:F0} KB per array)")
        sb.AppendLine($"LOH threshold         : {LOH_DOUBLE_ARRAY_THRESHOLD} points (85 KB)")
        sb.AppendLine($"LOH violations        : {_diagLOHViolations} ticks")
        sb.AppendLine($"Downsampled ticks     : {_diagDownsampledTicks}")
        ' Guarded so a report before the first render shows 0% instead of dividing by zero.
        Dim downsampleRate As Double = If(_diagTotalRenderTicks > 0,
            100.0 * _diagDownsampledTicks / _diagTotalRenderTicks, 0)
        sb.AppendLine($"Downsampling rate     : {downsampleRate:F1}%")
        sb.AppendLine($"MAIN_CHART_MAX_POINTS : {MAIN_CHART_MAX_POINTS} " &
                      $"({MAIN_CHART_MAX_POINTS * 8 / 1024.0:F0} KB per ChartDirector array)")
        sb.AppendLine($"VIEWPORT_MAX_POINTS   : {VIEWPORT_MAX_POINTS} " &
                      $"({VIEWPORT_MAX_POINTS * 8 / 1024.0:F0} KB per ChartDirector array)")
        sb.AppendLine($"Current viewport width: {_chartViewer.ViewPortWidth:F4} " &
                      $"({_chartViewer.ViewPortWidth * 100:F1}% of total data)")
        ' Estimates the visible sample count as viewport width × the largest enabled buffer.
        ' For example, 0.25 × 21,600 = 5,400, which is above 2,000, so the report says "will
        ' downsample".
        Dim visiblePoints As Integer = CInt(_chartViewer.ViewPortWidth * GetMaxBufferCount())
        Dim willDownsample As String = If(visiblePoints > MAIN_CHART_MAX_POINTS,
            "will downsample", "full resolution")
        sb.AppendLine($"Visible points now    : ~{visiblePoints} ({willDownsample})")
        sb.AppendLine("────────────────────────────────────────────────────────")
        Return sb.ToString()
    End Function

    ' Interactive Legend - Click to toggle series visibility
    Private _hiddenSeries As New HashSet(Of String)(StringComparer.Ordinal)  ' Series names that are hidden
    ''' <summary>
    ''' FlowLayoutPanel placed LEGEND_GAP pixels below the overview control. RebuildLegendPanel
    ''' recreates its contents, and UpdateLayout moves and widens it.
    ''' </summary>
    Private _legendPanel As FlowLayoutPanel = Nothing           ' Panel holding clickable legend labels
    ''' <summary>
    ''' AddDataSeriesToChart clears and refills this on every main-chart draw with the enabled,
    ''' non-digital series, including hidden ones. The legend therefore mirrors the last drawn
    ''' chart.
    ''' </summary>
    Private _allSeriesEntries As New List(Of SeriesLegendEntry) ' All registered series for legend ordering
    Private _showInteractiveLegend As Boolean = True            ' Toggle for interactive legend
    ''' <summary>
    ''' Set by visibility, theme and layout changes. AddDataSeriesToChart rebuilds the legend
    ''' only when this is True and then clears it, so label controls are not recreated on every
    ''' timer redraw.
    ''' </summary>
    Private _legendDirty As Boolean = True                     ' Flag to rebuild legend on next draw
    ''' <summary>
    ''' Legend height is LEGEND_TOP_PAD + rows × LEGEND_ROW_HEIGHT, capped at this value. Two
    ''' rows give 18 + 40 = 58. Four rows would give 98 and are capped to 80.
    ''' </summary>
    Private Const LEGEND_MAX_HEIGHT As Integer = 80            ' Max height of legend panel (pixels)
    Private Const LEGEND_GAP As Integer = 6                    ' Vertical gap between viewport chart and legend panel
    Private Const LEGEND_ROW_HEIGHT As Integer = 20            ' Height of each legend row (pixels)
    Private Const LEGEND_TOP_PAD As Integer = 18               ' Padding above legend text (for unit subtitles)

    ''' <summary>Internal class to track legend entry info for the interactive legend</summary>
    Private Class SeriesLegendEntry
        Public Property Label As String
        Public Property Color As Integer
        Public Property DisplayName As String
    End Class

    ' Events for coordinate notification
    Public Event ChartUpdated As EventHandler
    Public Event MousePositionChanged As EventHandler(Of MousePositionEventArgs)
    Public Event ViewPortChanged As EventHandler
    Public Event DataPointAdded As EventHandler(Of DataPointEventArgs)
    ''' <summary>
    ''' Carries an approximate sample index for X, the primary-axis value for Y, and the raw
    ''' chart pixel position.
    ''' </summary>
    Public Event ChartClicked As EventHandler(Of ChartClickEventArgs)

    ' Chart appearance settings (centralized)
    Private _chartAppearance As ChartAppearanceSettings

    ' Annotation/Text object management
    Private _annotations As New List(Of ChartAnnotation)
    ''' <summary>
    ''' IDs start at 1 and only increase, so a removed annotation's ID is never handed out
    ''' again. FindAnnotationNearPoint uses -1 to mean no match.
    ''' </summary>
    Private _nextAnnotationId As Integer = 1

    ' Tolerance band offset properties (for SP1 and SP2 display)
    Private _toleranceBand1High As Double = 0.0 ' SP1 High offset
    Private _toleranceBand1Low As Double = 0.0 ' SP1 Low offset
    Private _toleranceBand2High As Double = 0.0 ' SP2 High offset
    Private _toleranceBand2Low As Double = 0.0 ' SP2 Low offset
    Private _toleranceBandsEnabled As Boolean = False ' Enable/disable tolerance band rendering

    ' Line style tracking: 0 = Solid, 1 = Dashed, 2 = Dotted
    Private _seriesLineStyle As New Dictionary(Of String, Integer)

    ''' <summary>
    ''' Initializes a new instance of the RealTimeChartManager.
    ''' </summary>
    ''' <param name="parent">Parent control to host the chart</param>
    ''' <param name="chartLocation">Location for the main chart viewer</param>
    ''' <param name="chartSize">Size for the main chart viewer</param>
    ''' <param name="viewPortLocation">Location for the ViewPort control</param>
    ''' <param name="viewPortSize">Size for the ViewPort control</param>
    Public Sub New(parent As Control, chartLocation As Point, chartSize As Size,
               viewPortLocation As Point, viewPortSize As Size)
        ' The parent, chart, overview and legend positions are fixed here. UpdateLayout
        ' repositions them after the host resizes.
        Try
            ' Needed later to find the duration label's form and to detach the controls in
            ' Dispose.
            _parentControl = parent

            ' Initialize the main chart viewer
            _chartViewer = New WinChartViewer With {
                .Location = chartLocation,
                .Size = chartSize,
                .BackColor = Color.White,
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left,
                .Dock = DockStyle.None
            }

            ' =============================================
            ' CONFIGURE FOR ZOOM AND SCROLL
            ' =============================================
            _chartViewer.MouseUsage = WinChartMouseUsage.ZoomIn ' Enable mouse zoom
            ' Zoom and scroll act only on the X range. Each Y axis keeps its own auto or
            ' manual scale no matter how far the user zooms.
            _chartViewer.ZoomDirection = WinChartDirection.Horizontal ' Zoom in X direction only
            _chartViewer.ScrollDirection = WinChartDirection.Horizontal ' Scroll in X direction only
            ' A viewport can shrink to 1% of the data. With 21,600 samples that is about 216
            ' samples across the plot.
            _chartViewer.ZoomInWidthLimit = 0.01 ' Allow zooming in only to 1% of the whole chart size
            _chartViewer.ZoomOutWidthLimit = 1 ' Allow zooming out to the entire data range

            ' Initialize the ViewPort control below the main chart
            _viewPortControl = New WinViewPortControl With {
                .Location = viewPortLocation,
                .Size = viewPortSize,
                .BackColor = Color.White,
                .Anchor = AnchorStyles.Top Or AnchorStyles.Left
            }

            ' Set the viewer for ViewPort control
            _viewPortControl.Viewer = _chartViewer

            ' Attach event handler for view port changes
            AddHandler _chartViewer.ViewPortChanged, AddressOf ChartViewer_ViewPortChanged

            ' Add mouse move event handler for track cursor
            AddHandler _chartViewer.MouseMovePlotArea, AddressOf ChartViewer_MouseMovePlotArea
            ' Mouse leave clears the hover overlay, double-click resets zoom, and a click
            ' raises ChartClicked. The wheel handler is empty.
            AddHandler _chartViewer.MouseLeavePlotArea, AddressOf ChartViewer_MouseLeavePlotArea
            AddHandler _chartViewer.MouseWheel, AddressOf ChartViewer_MouseWheel
            AddHandler _chartViewer.DoubleClick, AddressOf ChartViewer_DoubleClick
            ' Add click event handler for measurement tools support
            AddHandler _chartViewer.Click, AddressOf ChartViewer_Click

            ' Add both controls to the parent in correct Z-order (chart on top)
            parent.Controls.Add(_chartViewer)
            ' The chart viewer is added first and the overview second. The legend panel is
            ' added after both.
            parent.Controls.Add(_viewPortControl)

            ' Create interactive legend panel below the viewport chart
            ' Uses FlowLayoutPanel for responsive multi-row wrapping
            _legendPanel = New FlowLayoutPanel With {
            .Location = New Point(viewPortLocation.X, viewPortLocation.Y + viewPortSize.Height + LEGEND_GAP),
            .Size = New Size(viewPortSize.Width, 38),
            .Padding = New Padding(0, LEGEND_TOP_PAD, 0, 0),
            .AutoSize = False,
            .AutoScroll = False,
            .WrapContents = True,
            .FlowDirection = FlowDirection.LeftToRight,
            .BackColor = Color.Transparent,
            .Anchor = AnchorStyles.Top Or AnchorStyles.Left
        }
            ' The initial height of 38 holds only until the first legend rebuild, which sets
            ' the height from the row count. The top padding leaves room above the labels.
            parent.Controls.Add(_legendPanel)

            ' Initialize viewport to show entire dataset
            _chartViewer.ViewPortLeft = 0
            ' ViewPortLeft 0 with width 1 makes the first draw cover every stored timestamp.
            _chartViewer.ViewPortWidth = 1

            ' Initialize with default light theme
            InitializeLightTheme()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Initializes the light theme colors (used as default)
    ''' </summary>
    Private Sub InitializeLightTheme()
        ' Resets only the light-theme fields and the theme flag. It does not redraw; the
        ' constructor calls it before any data exists.
        _isDarkTheme = False
        _chartBackgroundLight = &HFFFFFF ' White
        _plotAreaLight = &HFFFFFF ' White
        _gridLineLight = &HC0C0C0 ' Light gray
        _axisTextLight = &H0 ' Black
    End Sub

    ''' <summary>Maximum number of data points to store</summary>
    Public Property MaxDataPoints As Integer
        Get
            Return _maxDataPoints
        End Get
        Set(value As Integer)
            ' Values below 100 are raised to 100, so setting 50 gives 100. Existing buffers
            ' get the new capacity right away; how they treat their stored values is up to
            ' CircularBuffer.
            _maxDataPoints = Math.Max(100, value)
            ' Update capacity of all existing series buffers
            For Each buffer In _seriesData.Values
                ' Each buffer's capacity must match the render snapshot length, because CopyTo
                ' writes the whole buffer into _renderSnapshot during a draw.
                buffer.Capacity = _maxDataPoints
            Next

            ' Resize render snapshot buffers to match new max capacity
            ' Must keep these in sync with _maxDataPoints to prevent index out of bounds
            _renderSnapshot = New Double(_maxDataPoints - 1) {}
            ' The three shared scratch arrays are reallocated together. The fixed decimation
            ' buffers are not, since their size depends only on the point caps.
            ' _dataPointTimes is only trimmed to the new limit on the next tick or historical
            ' load.
            _renderSnapshotX = New Double(_maxDataPoints - 1) {}
            _renderSnapshotY = New Double(_maxDataPoints - 1) {}
        End Set
    End Property

    ''' <summary>Gets or sets whether the chart is paused</summary>
    Public Property IsPaused As Boolean
        Get
            Return _isPaused
        End Get
        Set(value As Boolean)
            ' Setting True only stores the flag. Setting False also replays the collected
            ' points through ProcessBufferedPoints.
            _isPaused = value
            If Not value Then
                ProcessBufferedPoints()
            End If
        End Set
    End Property

    ''' <summary>Gets or sets whether the entire chart (all data) is frozen/stopped</summary>
    Public Property IsFrozen As Boolean
        Get
            Return _isFrozen
        End Get
        Set(value As Boolean)
            ' Only IncrementDataPointIndex reads this flag. Freezing stops new timestamps but
            ' still lets AddDataPoint append values.
            _isFrozen = value
        End Set
    End Property

    ''' <summary>Gets the chart viewer control</summary>
    Public ReadOnly Property ChartViewer As WinChartViewer
        Get
            Return _chartViewer
        End Get
    End Property

    ''' <summary>Gets the ViewPort control (map showing entire data range)</summary>
    Public ReadOnly Property ViewPortControl As WinViewPortControl
        Get
            Return _viewPortControl
        End Get
    End Property

    ''' <summary>Gets or sets the line thickness (pixels) for data series (1-5)</summary>
    Public Property LineThickness As Integer
        Get
            Return _lineThickness
        End Get
        Set(value As Integer)
            ' Out-of-range values are pulled to the nearest limit: 0 becomes 1 and 9 becomes
            ' 5. Existing layers change on the next draw.
            _lineThickness = Math.Max(1, Math.Min(5, value))
        End Set
    End Property

    ''' <summary>Gets or sets the Left (Primary) Y-axis title</summary>
    Public Property LeftAxisTitle As String
        Get
            Return _leftAxisTitle
        End Get
        Set(value As String)
            _leftAxisTitle = value
        End Set
    End Property

    ''' <summary>Gets or sets the Right (Secondary) Y-axis title</summary>
    Public Property RightAxisTitle As String
        Get
            Return _rightAxisTitle
        End Get
        Set(value As String)
            _rightAxisTitle = value
        End Set
    End Property

    ''' <summary>Gets or sets the Left2 (Secondary Left) Y-axis title</summary>
    Public Property Left2AxisTitle As String
        Get
            Return _left2AxisTitle
        End Get
        Set(value As String)
            _left2AxisTitle = value
        End Set
    End Property

    ''' <summary>Gets or sets the Right2 (Tertiary Right) Y-axis title</summary>
    Public Property Right2AxisTitle As String
        Get
            Return _right2AxisTitle
        End Get
        Set(value As String)
            _right2AxisTitle = value
        End Set
    End Property

    ''' <summary>Gets or sets whether the left axis uses auto-scaling</summary>
    Public Property AutoScaleLeft As Boolean
        Get
            Return _autoScaleLeft
        End Get
        Set(value As Boolean)
            _autoScaleLeft = value
        End Set
    End Property

    ''' <summary>Gets or sets whether the right axis uses auto-scaling</summary>
    Public Property AutoScaleRight As Boolean
        Get
            Return _autoScaleRight
        End Get
        Set(value As Boolean)
            _autoScaleRight = value
        End Set
    End Property

    ''' <summary>Gets or sets whether the left2 axis uses auto-scaling</summary>
    Public Property AutoScaleLeft2 As Boolean
        Get
            Return _autoScaleLeft2
        End Get
        Set(value As Boolean)
            _autoScaleLeft2 = value
        End Set
    End Property

    ''' <summary>Gets or sets whether the right2 axis uses auto-scaling</summary>
    Public Property AutoScaleRight2 As Boolean
        Get
            Return _autoScaleRight2
        End Get
        Set(value As Boolean)
            _autoScaleRight2 = value
        End Set
    End Property

    ''' <summary>Gets or sets whether auto-scroll is enabled (automatically follow latest data)</summary>
    Public Property AutoScroll As Boolean
        Get
            Return _autoScroll
        End Get
        Set(value As Boolean)
            _autoScroll = value
        End Set
    End Property

    ''' <summary>Gets the current data point index (incremented by sampling timer)</summary>
    Public ReadOnly Property DataPointIndex As Integer
        Get
            Return _dataPointIndex
        End Get
    End Property

    ''' <summary>Gets or sets the dark theme. Updates UI and chart colors accordingly.</summary>
    Public Property IsDarkTheme As Boolean
        Get
            Return _isDarkTheme
        End Get
        Set(value As Boolean)
            ' Unlike ApplyTheme, this setter neither recolors the viewer and overview controls
            ' nor marks the legend for a rebuild. It only redraws the charts, which is skipped
            ' while DisplayPaused is set.
            _isDarkTheme = value

            ' Trigger a chart update so DrawMainChart (and graph background/grid/text) re-renders with new theme colors.
            UpdateChart()
        End Set
    End Property

    ''' <summary>Gets or sets whether to show the grid</summary>
    Public Property ShowGrid As Boolean
        Get
            Return _showGrid
        End Get
        Set(value As Boolean)
            _showGrid = value
        End Set
    End Property

    ''' <summary>Gets or sets whether to show the legend</summary>
    Public Property ShowLegend As Boolean
        Get
            Return _showLegend
        End Get
        Set(value As Boolean)
            _showLegend = value
        End Set
    End Property

    ''' <summary>Gets or sets whether to show the interactive legend panel (click to toggle series)</summary>
    Public Property ShowInteractiveLegend As Boolean
        Get
            Return _showInteractiveLegend
        End Get
        Set(value As Boolean)
            ' Hiding the panel only changes Visible. LegendPanelHeight then reports 0, and
            ' LegendPanelBottom falls back to the overview's bottom edge.
            _showInteractiveLegend = value
            If _legendPanel IsNot Nothing Then
                _legendPanel.Visible = value
                If value Then
                    ' Forces a rebuild because legend entries may have changed while the panel
                    ' was hidden and rebuilds were skipped.
                    _legendDirty = True
                    RebuildLegendPanel()
                End If
            End If
        End Set
    End Property

    ''' <summary>Gets or sets the track cursor proximity threshold (pixels) - range 5-50</summary>
    Public Property TrackCursorProximity As Integer
        Get
            Return _trackCursorProximity
        End Get
        Set(value As Integer)
            ' Values outside 5-50 are clamped, so 3 becomes 5 and 80 becomes 50.
            _trackCursorProximity = Math.Max(5, Math.Min(50, value))
        End Set
    End Property

    ''' <summary>Gets or sets whether to show the track cursor</summary>
    Public Property ShowTrackCursor As Boolean
        Get
            Return _showTrackCursor
        End Get
        Set(value As Boolean)
            _showTrackCursor = value
        End Set
    End Property

    ''' <summary>Gets or sets the chart title</summary>
    Public Property ChartTitle As String
        Get
            Return _chartTitle
        End Get
        Set(value As String)
            _chartTitle = value
        End Set
    End Property

    ''' <summary>Gets or sets current Trend Recording Session ID. Default -1 means no active trend.</summary>
    Public Property CurrentTrendSessionId As Integer
        Get
            Return _currentTrendSessionId
        End Get
        Set(value As Integer)
            _currentTrendSessionId = value
        End Set
    End Property

    ''' <summary>Indicates whether a trend is currently being recorded.</summary>
    Public ReadOnly Property IsTrendRecording As Boolean
        Get
            ' Requires a positive ID, so the default -1 and a session ID of 0 both read as not
            ' recording.
            Return _currentTrendSessionId > 0
        End Get
    End Property

    ''' <summary>
    ''' Registers a new data series to be tracked.
    ''' </summary>
    Public Sub RegisterSeries(seriesName As String, Optional color As Integer = -1,
                     Optional yAxis As Integer = 0,
                     Optional displayName As String = "")
        ' The whole registration runs inside a Try whose Catch swallows every error, so a
        ' failed registration leaves no trace.
        Try
            ' Skip digital signals — they are not analog and should not create new/visible series
            If IsDigitalSignal(seriesName) Then Exit Sub

            ' Registering an existing name changes nothing: its color, axis, display name and
            ' enabled state are kept.
            If Not _seriesData.ContainsKey(seriesName) Then
                _seriesData(seriesName) = New CircularBuffer(_maxDataPoints)
                ' A new series starts disabled and is not drawn until SetSeriesEnabled or
                ' ApplyAppearanceSettings turns it on.
                _seriesEnabled(seriesName) = False
                _seriesYAxis(seriesName) = yAxis
                ' An empty or missing display name falls back to the series key itself.
                _seriesDisplayName(seriesName) = If(String.IsNullOrEmpty(displayName), seriesName, displayName)
                _seriesStartIndex(seriesName) = _dataPointIndex ' Mark where this series starts

                ' Assign color
                If color = -1 Then
                    ' The count already includes the new series, so the first series gets
                    ' palette entry 1 and the second gets entry 2. The twelfth wraps to entry
                    ' 0, and the thirteenth reuses entry 1.
                    Dim colorIndex As Integer = _seriesData.Count Mod _defaultColors.Length
                    _seriesColors(seriesName) = _defaultColors(colorIndex)
                Else
                    _seriesColors(seriesName) = color
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets the color for a series using a System.Drawing.Color.
    ''' </summary>
    Public Sub SetSeriesColor(seriesName As String, color As Color)
        ' Unregistered names are ignored. This overload redraws immediately, while the integer
        ' overload below leaves the change for the next draw.
        If _seriesColors.ContainsKey(seriesName) Then
            _seriesColors(seriesName) = ColorToInt(color)
            UpdateChart()
        End If
    End Sub

    ''' <summary>
    ''' Sets the color for a series using an integer color value.
    ''' </summary>
    Public Sub SetSeriesColor(seriesName As String, colorInt As Integer)
        If _seriesColors.ContainsKey(seriesName) Then
            _seriesColors(seriesName) = colorInt
        End If
    End Sub

    ''' <summary>
    ''' Gets the color for a series as an integer color value.
    ''' </summary>
    Public Function GetSeriesColor(seriesName As String) As Integer
        If _seriesColors.ContainsKey(seriesName) Then
            Return _seriesColors(seriesName)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Gets the color for a series as a System.Drawing.Color.
    ''' </summary>
    Public Function GetSeriesColorAsColor(seriesName As String) As Color
        Dim colorInt As Integer = GetSeriesColor(seriesName)
        ' Splits the RGB integer into bytes. An unregistered name yields 0, so the result is
        ' opaque black.
        Return Color.FromArgb((colorInt >> 16) And &HFF, (colorInt >> 8) And &HFF, colorInt And &HFF)
    End Function

    ''' <summary>
    ''' Sets whether a series is enabled/visible.
    ''' </summary>
    Public Sub SetSeriesEnabled(seriesName As String, enabled As Boolean)
        If _seriesEnabled.ContainsKey(seriesName) Then
            ' Unregistered names are ignored. The change shows on the next UpdateChart; this
            ' method does not redraw.
            Dim previousValue As Boolean = _seriesEnabled(seriesName)
            _seriesEnabled(seriesName) = enabled
            ' Only mark legend dirty when visibility actually changes
            If previousValue <> enabled Then
                _legendDirty = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets whether a series is enabled/visible.
    ''' </summary>
    Public Function IsSeriesEnabled(seriesName As String) As Boolean
        If _seriesEnabled.ContainsKey(seriesName) Then
            Return _seriesEnabled(seriesName)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Sets which Y-axis a series uses. 0 = Left, 1 = Right, 2 = Left2, 3 = Right2
    ''' </summary>
    Public Sub SetSeriesYAxis(seriesName As String, yAxis As Integer)
        If _seriesYAxis.ContainsKey(seriesName) Then
            ' No range check is made. A value outside 0-3 keeps the series on the primary left
            ' axis when drawn.
            _seriesYAxis(seriesName) = yAxis
        End If
    End Sub

    ''' <summary>
    ''' Gets which Y-axis a series uses.
    ''' </summary>
    Public Function GetSeriesYAxis(seriesName As String) As Integer
        If _seriesYAxis.ContainsKey(seriesName) Then
            Return _seriesYAxis(seriesName)
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Gets the number of registered series.
    ''' </summary>
    Public Function GetRegisteredSeriesCount() As Integer
        ' Counts _seriesYAxis. RegisterSeries always fills it together with _seriesData, so
        ' the count matches GetSeriesCount.
        Return _seriesYAxis.Count
    End Function

    ''' <summary>
    ''' Gets the list of registered series names.
    ''' </summary>
    Public Function GetSeriesNames() As List(Of String)
        ' Returns a new list, so callers can change it without affecting registrations.
        ' Digital-signal names never appear because RegisterSeries rejects them.
        Return _seriesData.Keys.ToList()
    End Function

    ''' <summary>
    ''' Sets the display name for a series (used in chart legend).
    ''' </summary>
    Public Sub SetSeriesDisplayName(seriesName As String, displayName As String)
        ' Only this method trims the key before looking it up. " Temp " therefore updates
        ' "Temp". The new name shows in the legend panel once some other change marks it
        ' dirty, because this method does not.
        Dim key As String = seriesName.Trim()

        If _seriesDisplayName.ContainsKey(key) Then
            _seriesDisplayName(key) = displayName
        End If
    End Sub

    ''' <summary>
    ''' Adds a data point to the specified series.
    ''' If a timestamp is provided, it will be used for buffered points; otherwise DateTime.Now is used.
    ''' </summary>
    Public Sub AddDataPoint(seriesName As String, value As Double,
                  Optional timestamp As DateTime? = Nothing)
        ' Unknown names are registered on the fly with a palette color, the left axis and
        ' enabled = False. The value is stored but not drawn until the series is enabled.
        If Not _seriesData.ContainsKey(seriesName) Then
            RegisterSeries(seriesName)
        End If

        ' While paused the value only goes to _bufferedPoints, which resume replays with its
        ' timestamp. Otherwise it lands in the series buffer at once, even while frozen. Values
        ' line up with _dataPointTimes only if the caller adds one value per series for each
        ' IncrementDataPointIndex call.
        If _isPaused AndAlso _bufferedPoints.Count < _maxDataPoints Then
            Dim ts = If(timestamp.HasValue, timestamp.Value, DateTime.Now)
            _bufferedPoints.Add(New BufferedPoint(seriesName, value, ts))
            Return
        End If

        _seriesData(seriesName).Add(value)
    End Sub

    ''' <summary>
    ''' Increments the data point index. Should be called by the sampling timer.
    ''' Stops when paused or frozen.
    ''' </summary>
    Public Sub IncrementDataPointIndex()
        ' While frozen or paused, neither the index nor the timestamp list advances, so values
        ' added while frozen have no timestamp of their own; paused values get theirs on resume.
        If Not _isFrozen AndAlso Not _isPaused Then
            _dataPointIndex += 1
            ' Add current timestamp when incrementing
            _dataPointTimes.Add(DateTime.Now)

            ' Trim timestamps if buffer exceeds max
            While _dataPointTimes.Count > _maxDataPoints
                ' Drops the oldest timestamp. Once the list is full, each tick removes exactly
                ' one entry, so the list keeps the newest _maxDataPoints times.
                _dataPointTimes.RemoveAt(0)
            End While
        End If
    End Sub

    Private Sub ProcessBufferedPoints()
        For Each point In _bufferedPoints
            If _seriesData.ContainsKey(point.SeriesName) Then
                _seriesData(point.SeriesName).Add(point.Value)
            End If
            ' No timestamp was added while paused, so each new buffered time becomes the
            ' timestamp of its tick, as a historical load adds them.
            If _dataPointTimes.Count = 0 OrElse _dataPointTimes(_dataPointTimes.Count - 1) <> point.Timestamp Then
                _dataPointTimes.Add(point.Timestamp)
                _dataPointIndex += 1
            End If
        Next
        _bufferedPoints.Clear()
    End Sub

    ''' <summary>Clears all data from all series.</summary>
    Public Sub ClearAllData()
        ' Empties the values but keeps the registrations, colors, axes, enabled flags, hidden
        ' set, line styles and annotations.
        For Each kvp In _seriesData
            kvp.Value.Clear()
        Next
        _dataPointIndex = 0
        _dataPointTimes.Clear()
        ' Restarts the fallback time origin used by GetTimestampAtIndex for indexes with no
        ' stored timestamp.
        _startTime = DateTime.Now
        _bufferedPoints.Clear()

        ' Reset series start indices for accurate ViewPort rendering
        For Each seriesName In _seriesStartIndex.Keys.ToList()
            _seriesStartIndex(seriesName) = 0
        Next

        ' Reset viewport to show full range
        _chartViewer.ViewPortLeft = 0
        ' Returns to the full view so the next samples start from an unzoomed chart.
        _chartViewer.ViewPortWidth = 1
        ' Uses UpdateChart, so while DisplayPaused is set the cleared state is not drawn until
        ' the display resumes.
        UpdateChart()
    End Sub

    ''' <summary>Clears data from a specific series.</summary>
    Public Sub ClearSeriesData(seriesName As String)
        ' Timestamps are left alone. Because AddDataSeriesToChart right-aligns each buffer to
        ' the newest timestamps, later values of this series plot at the latest times. Nothing
        ' is redrawn here.
        If _seriesData.ContainsKey(seriesName) Then
            _seriesData(seriesName).Clear()
        End If
    End Sub

    ''' <summary>
    ''' Loads historical data directly into series buffers for display
    ''' </summary>
    ''' <param name="timestamps">List of timestamps in chronological order</param>
    ''' <param name="seriesData">Dictionary of series name -> values list</param>
    ''' <param name="clearFirst">If True, clears existing data before loading (default: True)</param>
    Public Sub LoadHistoricalDataIntoBuffer(timestamps As List(Of DateTime),
                                      seriesData As Dictionary(Of String, List(Of Double)),
                                      Optional clearFirst As Boolean = True)
        ' An empty or missing timestamp list or series map leaves the current data and view
        ' untouched.
        If timestamps Is Nothing OrElse timestamps.Count = 0 OrElse
           seriesData Is Nothing OrElse seriesData.Count = 0 Then
            Exit Sub
        End If

        Try
            ' Clear existing data if requested
            If clearFirst Then
                ' ClearAllData also redraws, so with clearFirst the chart briefly shows empty
                ' before the load finishes.
                ClearAllData()
            End If

            ' Pre-process seriesData to exclude digital signal names
            ' Populate a new dictionary with filtered series data
            Dim filteredSeriesData = New Dictionary(Of String, List(Of Double))(StringComparer.OrdinalIgnoreCase)

            For Each kvp In seriesData
                ' Skip digital signals at the preprocessing stage
                If Not IsDigitalSignal(kvp.Key) Then
                    ' Only non-digital series are loaded. New names are registered disabled,
                    ' so loaded data stays hidden until the series is enabled.
                    filteredSeriesData(kvp.Key) = kvp.Value

                    ' Auto-register series if not already registered
                    If Not _seriesData.ContainsKey(kvp.Key) Then
                        RegisterSeries(kvp.Key)
                    End If
                End If
            Next

            ' Add data points to buffers
            Dim pointCount As Integer = timestamps.Count
            Dim seriesCount As Integer = seriesData.Count

            ' Row i adds value i of each series and timestamp i. With 3 timestamps, series A
            ' holding 3 values and B holding 2, A gets 3 points and B gets 2. Values beyond
            ' the timestamp count are ignored.
            For i As Integer = 0 To pointCount - 1
                ' Add values for each series
                For Each kvp As KeyValuePair(Of String, List(Of Double)) In filteredSeriesData
                    Dim values As List(Of Double) = kvp.Value
                    If i < values.Count AndAlso _seriesData.ContainsKey(kvp.Key) Then
                        _seriesData(kvp.Key).Add(values(i))
                    End If
                Next

                ' Add timestamp
                _dataPointTimes.Add(timestamps(i))
                ' One index step per loaded row. With clearFirst False, the rows are appended
                ' after the existing index and timestamps.
                _dataPointIndex += 1
            Next

            ' Trim if buffer exceeds max
            While _dataPointTimes.Count > _maxDataPoints
                ' Keeps the newest _maxDataPoints timestamps. Loading 30,000 rows with a cap
                ' of 21,600 removes the first 8,400 times.
                _dataPointTimes.RemoveAt(0)
            End While

            ' Set start time to first timestamp if data exists
            If _dataPointTimes.Count > 0 Then
                ' The fallback time origin becomes the oldest retained timestamp, not
                ' necessarily the first row passed in.
                _startTime = _dataPointTimes(0)
            End If

            ' Reset viewport to show all loaded data
            _chartViewer.ViewPortLeft = 0
            ' Shows the whole loaded range. The redraw that follows is skipped while
            ' DisplayPaused is set.
            _chartViewer.ViewPortWidth = 1

            ' Update display
            UpdateChart()
        Catch ex As Exception
            ' Re-throw to maintain error handling upstream
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Converts a data point index to an approximate timestamp.
    ''' Uses stored timestamps if available,
    ''' or calculates based on one second per index from start time.
    ''' </summary>
    Public Function GetTimestampAtIndex(index As Integer) As DateTime
        ' The index counts from the oldest retained timestamp, not from the first sample ever
        ' recorded. Negative or too-large indexes fall through to the estimate: index 30 with
        ' no stored time gives _startTime plus 30 seconds.
        If index >= 0 AndAlso index < _dataPointTimes.Count Then
            Return _dataPointTimes(index)
        End If
        ' Fallback: calculate based on interval
        Return _startTime.AddSeconds(index)
    End Function

    ''' <summary>
    ''' Sets the left (primary) Y-axis range when not in auto-scale mode.
    ''' </summary>
    Public Sub SetLeftAxisRange(min As Double, max As Double)
        ' Storing both bounds turns manual scaling on for the left axis. Neither bound is
        ' checked, and the chart changes on the next draw.
        _leftAxisMin = min
        _leftAxisMax = max
        _autoScaleLeft = False
    End Sub

    ''' <summary>
    ''' Sets the right (secondary) Y-axis range when not in auto-scale mode.
    ''' </summary>
    Public Sub SetRightAxisRange(min As Double, max As Double)
        _rightAxisMin = min
        _rightAxisMax = max
        _autoScaleRight = False
    End Sub

    ''' <summary>
    ''' Sets the left (primary) Y-axis minimum value (manual or from rightClick 'rescale')
    ''' </summary>
    Public Sub SetLeftAxisMin(min As Double)
        ' Sets one bound only. If the other bound is still NaN, ConfigureYAxis keeps
        ' auto-scaling even though the flag is now False.
        _leftAxisMin = min
        _autoScaleLeft = False
    End Sub

    ''' <summary>
    ''' Sets the left (primary) Y-axis maximum value (manual or from rightClick 'rescale')
    ''' </summary>
    Public Sub SetLeftAxisMax(max As Double)
        _leftAxisMax = max
        _autoScaleLeft = False
    End Sub

    ''' <summary>
    ''' Sets the right (secondary) Y-axis minimum value (manual or from rightClick 'rescale')
    ''' </summary>
    Public Sub SetRightAxisMin(min As Double)
        _rightAxisMin = min
        _autoScaleRight = False
    End Sub

    ''' <summary>
    ''' Sets the right (secondary) Y-axis maximum value (manual or from rightClick 'rescale')
    ''' </summary>
    Public Sub SetRightAxisMax(max As Double)
        _rightAxisMax = max
        _autoScaleRight = False
    End Sub

    ''' <summary>
    ''' Gets the left (primary) Y-axis minimum value
    ''' </summary>
    Public Function GetLeftAxisMin() As Double
        Return _leftAxisMin
    End Function
    ''' <summary>
    ''' Gets the left (primary) Y-axis maximum value
    ''' </summary>
    Public Function GetLeftAxisMax() As Double
        Return _leftAxisMax
    End Function
    ''' <summary>
    ''' Gets the right (secondary) Y-axis minimum value
    ''' </summary>
    Public Function GetRightAxisMin() As Double
        Return _rightAxisMin
    End Function
    ''' <summary>
    ''' Gets the right (secondary) Y-axis maximum value
    ''' </summary>
    Public Function GetRightAxisMax() As Double
        Return _rightAxisMax
    End Function


    ''' <summary>
    ''' Sets the left (primary) Y-axis title text.
    ''' </summary>
    Public Sub SetLeftAxisTitle(title As String)
        _leftAxisTitle = title
    End Sub

    ''' <summary>
    ''' Sets the right (secondary) Y-axis title text.
    ''' </summary>
    Public Sub SetRightAxisTitle(title As String)
        _rightAxisTitle = title
    End Sub

    ''' <summary>
    ''' Sets the Left2 (secondary left) Y-axis range when not in auto-scale mode.
    ''' </summary>
    Public Sub SetLeft2AxisRange(min As Double, max As Double)
        _left2AxisMin = min
        _left2AxisMax = max
        _autoScaleLeft2 = False
    End Sub

    ''' <summary>
    ''' Sets the Right2 (tertiary right) Y-axis range when not in auto-scale mode.
    ''' </summary>
    Public Sub SetRight2AxisRange(min As Double, max As Double)
        _right2AxisMin = min
        _right2AxisMax = max
        _autoScaleRight2 = False
    End Sub

    ''' <summary>
    ''' Sets the Left2 (secondary left) Y-axis title text.
    ''' </summary>
    Public Sub SetLeft2AxisTitle(title As String)
        _left2AxisTitle = title
    End Sub

    ''' <summary>
    ''' Sets the Right2 (tertiary right) Y-axis title text.
    ''' </summary>
    Public Sub SetRight2AxisTitle(title As String)
        _right2AxisTitle = title
    End Sub

    ''' <summary>
    ''' Enables auto-scaling for the left axis.
    ''' </summary>
    Public Sub EnableLeftAxisAutoScale()
        _autoScaleLeft = True
    End Sub

    ''' <summary>
    ''' Enables auto-scaling for the right axis.
    ''' </summary>
    Public Sub EnableRightAxisAutoScale()
        _autoScaleRight = True
    End Sub

    ''' <summary>
    ''' Enables auto-scaling for the left2 axis.
    ''' </summary>
    Public Sub EnableLeft2AxisAutoScale()
        _autoScaleLeft2 = True
    End Sub

    ''' <summary>
    ''' Enables auto-scaling for the right2 axis.
    ''' </summary>
    Public Sub EnableRight2AxisAutoScale()
        _autoScaleRight2 = True
    End Sub

    ''' <summary>
    ''' Sets whether a series is visible in the legend.
    ''' </summary>
    Public Sub SetSeriesLegendVisible(seriesName As String, visible As Boolean)

    End Sub

    ''' <summary>
    ''' Sets the plot area background color.
    ''' </summary>
    Public Sub SetPlotAreaColor(colorInt As Integer)
        ' Sets both theme variants, so the color survives a theme switch. The dark main chart
        ' reads the dark field; the light branch of DrawMainChart uses its own literal colors.
        ' Nothing is redrawn here.
        _plotAreaLight = colorInt
        _plotAreaDark = colorInt
    End Sub

    ''' <summary>
    ''' Sets the grid color.
    ''' </summary>
    Public Sub SetGridColor(colorInt As Integer)
        ' Like SetPlotAreaColor: both theme variants are set together and nothing is redrawn.
        _gridLineLight = colorInt
        _gridLineDark = colorInt
    End Sub

    ''' <summary>
    ''' Resets the zoom to show the full data range.
    ''' This also resets the viewport to view the entire dataset.
    ''' Does NOT re-enable auto-scroll.
    ''' </summary>
    Public Sub ResetZoom()
        ' Resets the vertical viewport fields as well, although zooming is horizontal only.
        If _chartViewer IsNot Nothing Then
            ' Explicitly set complete range (0 to 1 covers all data)
            _chartViewer.ViewPortLeft = 0.0#
            _chartViewer.ViewPortWidth = 1.0#  ' Show all data points (full width)
            _chartViewer.ViewPortTop = 0.0#    ' Show all Y values (no vertical zoom)
            _chartViewer.ViewPortHeight = 1.0# ' Full height (no vertical zoom)

            ' Update the viewer to show the entire data range
            _chartViewer.updateViewPort(True, True)
            ' Redraws both charts even while DisplayPaused is set, so a double-click reset is
            ' always visible.
            ForceUpdateChart()
        End If
    End Sub

    ''' <summary>
    ''' Gets the left (primary) Y-axis title.
    ''' </summary>
    Public Function GetLeftAxisTitle() As String
        Return _leftAxisTitle
    End Function

    ''' <summary>
    ''' Gets the right (secondary) Y-axis title.
    ''' </summary>
    Public Function GetRightAxisTitle() As String
        Return _rightAxisTitle
    End Function

    ''' <summary>Checks if the right Y-axis is enabled (has series assigned)</summary>
    Public Function IsRightAxisEnabled() As Boolean
        ' Counts any registered series on the right axis, enabled or not. The private
        ' HasRightAxisData, which decides whether the axis is drawn, also requires an enabled
        ' series there.
        For Each kvp In _seriesYAxis
            If kvp.Value = 1 Then Return True
        Next
        Return False
    End Function

    ''' <summary>Checks if the Left2 Y-axis is enabled (has series assigned)</summary>
    Public Function IsLeft2AxisEnabled() As Boolean
        For Each kvp In _seriesYAxis
            If kvp.Value = 2 Then Return True
        Next
        Return False
    End Function

    ''' <summary>Checks if the Right2 Y-axis is enabled (has series assigned)</summary>
    Public Function IsRight2AxisEnabled() As Boolean
        For Each kvp In _seriesYAxis
            If kvp.Value = 3 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Gets the Left2 (secondary left) Y-axis title.
    ''' </summary>
    Public Function GetLeft2AxisTitle() As String
        Return _left2AxisTitle
    End Function

    ''' <summary>
    ''' Gets the Right2 (tertiary right) Y-axis title.
    ''' </summary>
    Public Function GetRight2AxisTitle() As String
        Return _right2AxisTitle
    End Function

    ''' <summary>
    ''' Draws the main upper chart showing the navigated/zoomed view.
    ''' Displays only the visible data range (controlled by viewport).
    ''' Supports 4 Y-axes: Left, Right, Left2, Right2.
    ''' </summary>
    Private Sub DrawMainChart()
        ' Stays a zero TimeSpan unless the X axis is built from timestamps; then it holds the
        ' shown time span and is passed to UpdateDurationLabel.
        Dim sampleInterval As TimeSpan = Nothing

        ' Use explicit size if set, or current control dimensions
        Dim width As Integer
        Dim height As Integer

        ' The explicit size is for drawing while the viewer is hidden or has no usable size.
        If _explicitChartSize <> System.Drawing.Size.Empty Then
            width = _explicitChartSize.Width
            height = _explicitChartSize.Height
        Else
            width = _chartViewer.Width
            height = _chartViewer.Height
        End If

        ' A minimized or zero-sized viewer produces no chart, and the previous image stays in
        ' place.
        If width <= 0 OrElse height <= 0 Then Exit Sub

        ' Calculate theme-based colors
        Dim bgColor As Integer
        Dim plotBgColor As Integer
        Dim gridColor As Integer
        Dim textColor As Integer

        ' Dark colors come from the fields that ApplyTheme and SetPlotAreaColor/SetGridColor
        ' can change. The light branch always uses white, light gray and black.
        If _isDarkTheme Then
            bgColor = _chartBackgroundDark
            plotBgColor = _plotAreaDark
            gridColor = _gridLineDark
            textColor = _axisTextDark
        Else
            bgColor = &HFFFFFF
            plotBgColor = &HFFFFFF
            gridColor = &HC0C0C0
            textColor = &H0
        End If

        ' Create the main chart
        Dim c As New XYChart(width, height)
        ' The second argument of setBackground is the edge color. The dark chart has an edge
        ' the same color as its background; the light chart gets a gray edge.
        If _isDarkTheme Then
            c.setBackground(bgColor, bgColor)
        Else
            c.setBackground(bgColor, &HEEEEEE)
        End If

        ' Dynamic left margin based on Left2 axis
        Dim leftMargin As Integer = 70 + If(HasLeft2AxisData(), 60, 0)

        ' Top margin is derived from the title font size, with a minimum of 45 pixels.
        Dim topMargin As Integer
        ' With no title, the top margin is 20. An 11-point title gives ceil(11 × 96 / 72) =
        ' 15, plus 28 = 43, which is raised to 45. A 16-point title gives 22 + 28 = 50.
        If String.IsNullOrEmpty(_chartTitle) Then
            topMargin = LEGEND_ROW_HEIGHT
        Else
            Dim titleFontSizePt As Integer = If(_chartAppearance IsNot Nothing,
                CInt(_chartAppearance.ChartTitleFontSize), 11)
            ' ChartDirector uses pixel font sizes (96 DPI)
            ' titleFontSizePt is shown in points (72 DPI) in Setup tab
            ' Convert: pixelSize = pointSize * (96/72), then add visual padding
            topMargin = CInt(Math.Ceiling(titleFontSizePt * 96.0 / 72.0)) + 28
            ' Ensure minimum top margin for readability
            If topMargin < 45 Then topMargin = 45
        End If

        ' Dynamic right margin based on enabled axes
        Dim hasRightAxisData As Boolean = Me.HasRightAxisData()
        Dim hasRight2AxisData As Boolean = Me.HasRight2AxisData()
        ' The base margin is 40. The right axis adds 30 and Right2 adds 60, so both together
        ' give 130 pixels. The Left2 axis likewise widens the left margin from 70 to 130.
        Dim rightMargin As Integer = 40 + If(hasRightAxisData, 30, 0) + If(hasRight2AxisData, 60, 0)

        ' Periodic diagnostic timer (30 second interval)
        Static lastDiagLogTime As DateTime = DateTime.MinValue
        If DateTime.Now.Subtract(lastDiagLogTime).TotalSeconds >= 30 Then
            lastDiagLogTime = DateTime.Now
        End If

        ' With a 1000 × 500 chart, no title, no extra axes and a 50-pixel bottom margin, the
        ' plot area is 890 × 430 starting at (70, 20).
        Dim bottomMargin As Integer = 50 ' Raised so the axis stays above the rate/second legend at the bottom
        If _showGrid Then
            ' ChartDirector's setPlotArea takes background, alternate background (-1 means the
            ' same), edge color, horizontal grid color and vertical grid color. Without a
            ' grid, only the two grid colors become Transparent, so the plot border stays.
            c.setPlotArea(leftMargin, topMargin, width - leftMargin - rightMargin, height - topMargin - bottomMargin, plotBgColor, -1, gridColor, gridColor, gridColor)
        Else
            c.setPlotArea(leftMargin, topMargin, width - leftMargin - rightMargin, height - topMargin - bottomMargin, plotBgColor, -1, gridColor, Transparent, Transparent)
        End If

        ' Add title if available.
        If Not String.IsNullOrEmpty(_chartTitle) Then
            ' Title font, size and color come from the appearance settings when they exist,
            ' otherwise Arial Bold 11 in the theme text color.
            Dim titleFont As String = If(_chartAppearance IsNot Nothing,
                _chartAppearance.ChartTitleFontName, "Arial Bold")
            Dim titleFontSize As Integer = If(_chartAppearance IsNot Nothing,
                CInt(_chartAppearance.ChartTitleFontSize), 11)
            Dim titleColor As Integer = If(_chartAppearance IsNot Nothing,
                ColorToInt(_chartAppearance.ChartTitleColor), textColor)

            ' Safeguard: Check color compatibility with chart background
            If _isDarkTheme AndAlso IsColorTooDarkForDarkTheme(titleColor) Then
                ' A title color too dark for the dark background, or too light for the white
                ' one, is replaced by the theme text color, so a saved color can't hide the
                ' title.
                titleColor = textColor
            ElseIf Not _isDarkTheme AndAlso IsColorTooLightForLightTheme(titleColor) Then
                titleColor = textColor
            End If

            c.addTitle(_chartTitle, titleFont, titleFontSize, titleColor)
        End If

        ' Compute the maximum buffer length across enabled series.
        Dim maxSeriesPoints As Integer = 0
        ' Only enabled series count here, so disabled series with longer buffers do not affect
        ' maxSeriesPoints.
        For Each kvp In _seriesData
            If _seriesEnabled.ContainsKey(kvp.Key) AndAlso _seriesEnabled(kvp.Key) Then
                maxSeriesPoints = Math.Max(maxSeriesPoints, kvp.Value.Count)
            End If
        Next

        ' This expression always equals _dataPointTimes.Count: the Max is never below it, and
        ' the Min then returns it. The main chart's X range is set by the number of stored
        ' timestamps, not by buffer lengths.
        Dim dataPointCount As Integer = Math.Min(Math.Max(maxSeriesPoints, _dataPointTimes.Count), _dataPointTimes.Count)
        ' With no timestamps, an empty chart with axes is shown. The method returns before the
        ' duration label update and the ChartUpdated event.
        If dataPointCount < 1 Then
            ' No data at all - display the empty chart
            Dim oldChart As IDisposable = TryCast(_chartViewer.Chart, IDisposable)
            _chartViewer.Chart = c
            _chartViewer.ImageMap = ""
            ' The new chart is attached before the old one is disposed, so the viewer never
            ' holds a disposed chart.
            If oldChart IsNot Nothing Then oldChart.Dispose()
            Exit Sub
        End If

        ' When the viewport covers almost everything, snap it to the start
        If _chartViewer.ViewPortWidth >= 0.99 AndAlso _chartViewer.ViewPortLeft < 0.05 Then
            ' A view covering at least 99% of the width and starting within the first 5% is
            ' pinned to the start. A width of 0.995 at left 0.003 becomes left 0. The change
            ' happens under the _isUpdatingChart guard.
            _chartViewer.ViewPortLeft = 0
        End If

        ' Get viewport position
        Dim viewStart As Integer = CInt(_chartViewer.ViewPortLeft * dataPointCount)
        ' The viewport fractions become timestamp indexes. With 1000 timestamps, left 0.25 and
        ' width 0.5 give 250 to 750. The full view gives 0 to 1000, clamped below to 999. CInt
        ' rounds halves to even.
        Dim viewEnd As Integer = CInt((_chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth) * dataPointCount)

        ' Clamp to the last available point
        viewEnd = Math.Min(viewEnd, dataPointCount - 1)

        ' Ensure at least 1 point in view to prevent empty plots
        viewEnd = Math.Max(viewEnd, 1)
        ' viewStart is forced at least one index below viewEnd. With a single timestamp this
        ' gives 0 to 1, where index 1 has no timestamp; the X-axis code clamps it back to 0.
        viewStart = Math.Max(0, Math.Min(viewStart, viewEnd - 1))

        ' X-Axis Configuration
        Dim xa As Axis = c.xAxis()
        ' X-axis label font, size and color fall back to Arial 8 in the theme text color
        ' without appearance settings. The same visibility check as the title follows.
        Dim xLabelFontName As String = If(_chartAppearance IsNot Nothing, _chartAppearance.XAxisLabelFontName, "Arial")
        Dim xLabelFontSize As Integer = If(_chartAppearance IsNot Nothing, CInt(_chartAppearance.XAxisLabelFontSize), 8)
        Dim xLabelColor As Integer = If(_chartAppearance IsNot Nothing, ColorToInt(_chartAppearance.XAxisLabelColor), textColor)
        If _isDarkTheme AndAlso IsColorTooDarkForDarkTheme(xLabelColor) Then
            xLabelColor = textColor
        ElseIf Not _isDarkTheme AndAlso IsColorTooLightForLightTheme(xLabelColor) Then
            xLabelColor = textColor
        End If
        ' The axis line uses the theme text color and the tick labels use the possibly
        ' customized label color.
        xa.setColors(textColor, xLabelColor)
        xa.setLabelStyle(xLabelFontName, xLabelFontSize, xLabelColor)

        ' Configure X-axis with range padding to ensure adequate data visibility
        If _dataPointTimes.Count > 0 Then
            ' _dataPointTimes is sample-aligned with the series buffers; slice by index to format X axis
            Dim startIdx As Integer = Math.Max(0, Math.Min(viewStart, _dataPointTimes.Count - 1))
            ' Both ends are clamped into the list, so firstTime and lastTime always refer to
            ' stored timestamps.
            Dim endIdx As Integer = Math.Max(0, Math.Min(viewEnd, _dataPointTimes.Count - 1))

            Dim firstTime As DateTime = _dataPointTimes(startIdx)
            Dim lastTime As DateTime = _dataPointTimes(endIdx)

            ' When the view extends beyond the available timestamps, extrapolate lastTime
            If viewEnd > _dataPointTimes.Count AndAlso _dataPointTimes.Count >= 2 Then
                ' Calculate average time per point from the stored timestamps
                sampleInterval = _dataPointTimes(_dataPointTimes.Count - 1) - _dataPointTimes(0)
                Dim avgTimePerPoint As Double = sampleInterval.TotalSeconds / (_dataPointTimes.Count - 1)
                Dim additionalSamples As Integer = viewEnd - _dataPointTimes.Count
                lastTime = lastTime.AddSeconds(avgTimePerPoint * additionalSamples)
            End If

            ' Ensure minimum time span
            If lastTime <= firstTime Then
                ' Equal end times, for example a single timestamp, would give a zero-width
                ' date scale. The end is pushed 10 seconds out.
                lastTime = firstTime.AddSeconds(10)
            End If

            ' Full view: show at least the span that fills the buffer, up to 5 minutes
            If _chartViewer.ViewPortWidth >= 0.99 Then
                ' In the full view, the axis spans at least avg interval × _maxDataPoints
                ' seconds, capped at 300. At 4 s per sample that is min(86,400, 300) = 300. So
                ' 20 samples spanning 76 s are drawn on a 5-minute axis with empty space to
                ' the right.
                Dim timeInSeconds As Double = 300 ' 5 minutes
                If _dataPointTimes.Count >= 2 Then
                    Dim totalDataSpan As TimeSpan = _dataPointTimes(_dataPointTimes.Count - 1) - _dataPointTimes(0)
                    Dim avgTimePerPoint As Double = totalDataSpan.TotalSeconds / (_dataPointTimes.Count - 1)
                    timeInSeconds = Math.Min(avgTimePerPoint * _maxDataPoints, 300.0)
                End If

                Dim currentRange As TimeSpan = lastTime - firstTime
                If currentRange.TotalSeconds < timeInSeconds Then
                    lastTime = firstTime.AddSeconds(timeInSeconds)
                End If
            End If

            ' Minimum 5-second time range: prevents excessive zoom
            Dim minTimeSpan As TimeSpan = TimeSpan.FromSeconds(5)
            ' Any span under 5 seconds is widened to 5 seconds from firstTime, so deep zooms
            ' never produce a sub-5-second axis.
            If (lastTime - firstTime) < minTimeSpan Then
                lastTime = firstTime.Add(minTimeSpan)
            End If

            ' CTime converts the DateTime values into ChartDirector chart time, the same units
            ' the series X arrays use.
            xa.setDateScale(CTime(firstTime), CTime(lastTime))

            ' Dynamic label format based on time span
            sampleInterval = lastTime - firstTime
            ' The label format follows the final span. A 90-minute view shows hours, minutes
            ' and seconds. A 3-hour view drops the seconds. A 3-day view adds month and day.
            ' Longer views show dates only.
            If sampleInterval.TotalHours <= 2 Then
                xa.setLabelFormat("{value|hh:nn:ss}")
            ElseIf sampleInterval.TotalHours <= 24 Then
                xa.setLabelFormat("{value|hh:nn}")
            ElseIf sampleInterval.TotalDays <= 7 Then
                xa.setLabelFormat("{value|MM/dd hh:nn}")
            Else
                xa.setLabelFormat("{value|MM/dd/yy}")
            End If
            xa.setTitle("Date/Time", "Arial", 9, textColor)
        ElseIf maxSeriesPoints > 0 Then
            ' No timestamps yet, but buffered series data exists.
            ' Use series buffer length as the "number of samples" to keep the X-axis visible.
            Dim firstTime As DateTime = _startTime
            Dim lastTime As DateTime = _startTime.AddSeconds(Math.Max(maxSeriesPoints, 2) * 5)
            xa.setDateScale(CTime(firstTime), CTime(lastTime))
            xa.setLabelFormat("{value|hh:nn:ss}")
            xa.setTitle("Date/Time", "Arial", 9, textColor)
        Else
            xa.setLinearScale(viewStart, Math.Max(viewEnd, 10))
            xa.setTitle("Sample", "Arial", 9, textColor)
        End If

        ' Y-Axis Configuration - Left (Primary)
        _currentAxisLeft = c.yAxis()
        ' The primary left axis is always configured, even with no series on it, so the chart
        ' always has a left value scale.
        ConfigureYAxis(c.yAxis(), _leftAxisTitle, _autoScaleLeft, _leftAxisMin, _leftAxisMax, textColor, gridColor, 0)

        ' Right (Secondary) Y-axis - Only create if right axis is in use
        _currentAxisRight = Nothing
        ' The right axis exists only when at least one enabled series is assigned to it.
        ' Otherwise _currentAxisRight stays Nothing and no right margin is added.
        If hasRightAxisData Then
            _currentAxisRight = c.yAxis2()
            ConfigureYAxis(c.yAxis2(), _rightAxisTitle, _autoScaleRight, _rightAxisMin, _rightAxisMax, textColor, gridColor, 1)
        End If

        ' Left2 (Secondary Left) Y-axis - Create if data exists
        _currentAxisLeft2 = Nothing
        If HasLeft2AxisData() Then
            ' The extra left axis is shifted 60 pixels outward. The left margin grew by the
            ' same 60, so its labels stay inside the chart.
            _currentAxisLeft2 = c.addAxis(Chart.Left, 0)
            _currentAxisLeft2.setOffset(-60, 0) ' Left2 axis placed further left
            ConfigureYAxis(_currentAxisLeft2, _left2AxisTitle, _autoScaleLeft2, _left2AxisMin, _left2AxisMax, textColor, gridColor, 2)
        End If

        ' Right2 (Tertiary Right) Y-axis - Create only if data exists
        _currentAxisRight2 = Nothing
        If hasRight2AxisData Then
            _currentAxisRight2 = c.addAxis(Chart.Right, 0)
            ' Right2 sits on the plot edge when there is no right axis, or 60 pixels further
            ' out when there is. Its 60-pixel margin share covers either position.
            _currentAxisRight2.setOffset(If(hasRightAxisData, 60, 0), 0) ' Shift outward when the right axis is present
            ConfigureYAxis(_currentAxisRight2, _right2AxisTitle, _autoScaleRight2, _right2AxisMin, _right2AxisMax, textColor, gridColor, 3)
        End If

        ' Legend at the top with a transparent background.
        ' The interactive legend panel below the viewport chart shows clickable labels.
        If _showLegend Then
            Dim legendX As Integer = leftMargin
            ' With a title, the legend row sits just above the plot: a 45-pixel top margin
            ' gives y = 25. Without a title, it sits at the top edge.
            Dim legendY As Integer = If(String.IsNullOrEmpty(_chartTitle), 2, topMargin - LEGEND_ROW_HEIGHT)
            Dim legend = c.addLegend(legendX, legendY, False, "Arial", 8)
            legend.setBackground(Transparent)
            legend.setFontColor(textColor)
        End If

        ' Add data series
        AddDataSeriesToChart(c, viewStart, viewEnd)
        ' layout() fixes the axis scales. DrawAnnotations reads the primary axis's min and
        ' max, which are only final after this call.
        c.layout()

        ' Draw annotations/text objects
        DrawAnnotations(c, viewStart, viewEnd)

        ' Update the chart
        Dim previousChart As IDisposable = TryCast(_chartViewer.Chart, IDisposable)
        _chartViewer.Chart = c
        ' No hot-spot map is kept; the image map is cleared on every redraw.
        _chartViewer.ImageMap = ""

        ' Dispose the original chart to release resources
        If previousChart IsNot Nothing Then
            ' Disposing the replaced chart on every redraw keeps the timer-driven updates from
            ' holding a growing number of chart objects.
            previousChart.Dispose()
        End If

        ' Update duration label above the viewer to reflect current viewport span
        UpdateDurationLabel(sampleInterval)

        ' Raise event to notify that chart has been updated for coordinate display
        RaiseEvent ChartUpdated(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Configures a Y-axis with the specified settings.
    ''' </summary>
    ''' <param name="yAxis">The Y-axis to configure</param>
    ''' <param name="title">The axis title</param>
    ''' <param name="autoScale">Whether to use auto-scaling</param>
    ''' <param name="minVal">Minimum value (if not auto-scaling)</param>
    ''' <param name="maxVal">Maximum value (if not auto-scaling)</param>
    ''' <param name="textColor">Text color for labels and title</param>
    ''' <param name="gridColor">Grid line color</param>
    ''' <param name="axisIndex">0 = Left, 1 = Right, 2 = Left2, 3 = Right2</param>
    Private Sub ConfigureYAxis(yAxis As Axis, title As String, autoScale As Boolean,
                               minVal As Double, maxVal As Double,
                               textColor As Integer, gridColor As Integer,
                               axisIndex As Integer)
        ' Apply fonts and colors for axis labels and axis titles from ChartAppearanceSettings when available.
        Dim axisLabelFont As String = "Arial"
        ' These defaults apply when no appearance settings exist: Arial 8 labels and Arial 9
        ' titles in the theme text color.
        Dim axisLabelFontSize As Integer = 8
        Dim axisLabelColor As Integer = textColor
        Dim axisTitleFont As String = "Arial"
        Dim axisTitleFontSize As Integer = 9
        Dim axisTitleColor As Integer = textColor

        If _chartAppearance IsNot Nothing Then
            ' Axis index 0-3 selects the left, right, left2 or right2 font and color set from
            ' the appearance settings. Any other index keeps the defaults.
            Select Case axisIndex
                Case 0 ' Left
                    axisLabelFont = _chartAppearance.LeftAxisLabelFontName
                    axisLabelFontSize = CInt(_chartAppearance.LeftAxisLabelFontSize)
                    axisLabelColor = ColorToInt(_chartAppearance.LeftAxisLabelColor)
                    axisTitleFont = _chartAppearance.LeftAxisFontName
                    axisTitleFontSize = CInt(_chartAppearance.LeftAxisFontSize)
                    axisTitleColor = ColorToInt(_chartAppearance.LeftAxisColor)
                Case 1 ' Right
                    axisLabelFont = _chartAppearance.RightAxisLabelFontName
                    axisLabelFontSize = CInt(_chartAppearance.RightAxisLabelFontSize)
                    axisLabelColor = ColorToInt(_chartAppearance.RightAxisLabelColor)
                    axisTitleFont = _chartAppearance.RightAxisFontName
                    axisTitleFontSize = CInt(_chartAppearance.RightAxisFontSize)
                    axisTitleColor = ColorToInt(_chartAppearance.RightAxisColor)
                Case 2 ' Left2
                    axisLabelFont = _chartAppearance.Left2AxisLabelFontName
                    axisLabelFontSize = CInt(_chartAppearance.Left2AxisLabelFontSize)
                    axisLabelColor = ColorToInt(_chartAppearance.Left2AxisLabelColor)
                    axisTitleFont = _chartAppearance.Left2AxisFontName
                    axisTitleFontSize = CInt(_chartAppearance.Left2AxisFontSize)
                    axisTitleColor = ColorToInt(_chartAppearance.Left2AxisColor)
                Case 3 ' Right2
                    axisLabelFont = _chartAppearance.Right2AxisLabelFontName
                    axisLabelFontSize = CInt(_chartAppearance.Right2AxisLabelFontSize)
                    axisLabelColor = ColorToInt(_chartAppearance.Right2AxisLabelColor)
                    axisTitleFont = _chartAppearance.Right2AxisFontName
                    axisTitleFontSize = CInt(_chartAppearance.Right2AxisFontSize)
                    axisTitleColor = ColorToInt(_chartAppearance.Right2AxisColor)
            End Select
        End If

        ' Safeguard: Check color compatibility with chart background (theme-aware)
        If _isDarkTheme Then
            ' Dark mode - prevent colors too dark for visibility
            If IsColorTooDarkForDarkTheme(axisLabelColor) Then axisLabelColor = textColor
            ' The same luminance checks as the title: a custom color that would vanish against
            ' the current background is replaced by the theme text color.
            If IsColorTooDarkForDarkTheme(axisTitleColor) Then axisTitleColor = textColor
        Else
            ' Light mode - prevent colors too light for visibility
            If IsColorTooLightForLightTheme(axisLabelColor) Then axisLabelColor = textColor
            If IsColorTooLightForLightTheme(axisTitleColor) Then axisTitleColor = textColor
        End If

        ' Apply axis and label colors
        yAxis.setColors(gridColor, axisLabelColor)

        ' Apply label fonts so the axis number labels use the appearance settings
        yAxis.setLabelStyle(axisLabelFont, axisLabelFontSize, axisLabelColor)

        ' Set axis title when provided
        If Not String.IsNullOrEmpty(title) Then
            ' An empty title adds no title text, so the axis takes only the width of its
            ' labels.
            yAxis.setTitle(title, axisTitleFont, axisTitleFontSize, axisTitleColor)
        End If

        ' Configure the axis for auto-scaling or manual range
        If autoScale OrElse Double.IsNaN(minVal) OrElse Double.IsNaN(maxVal) Then
            ' setAutoScale adds 10% headroom above and below the data. Zero affinity 0 means
            ' the range need not stretch to include zero. A NaN bound always lands here, even
            ' when auto-scale is off.
            yAxis.setAutoScale(0.1, 0.1, 0)
        Else
            ' Manual scaling uses the stored bounds exactly, with no extra margin.
            yAxis.setLinearScale(minVal, maxVal)
        End If
    End Sub

    ' Helper: update viewable duration label based on current viewport span
    Private Sub UpdateDurationLabel(span As TimeSpan)
        ' The label is an optional control named "DurationLabel" anywhere on the parent form.
        ' If the form or label is missing, nothing happens, and any error is ignored.
        Try
            Dim parentForm As Form = TryCast(_parentControl, Form)
            If parentForm Is Nothing AndAlso _parentControl IsNot Nothing Then
                parentForm = _parentControl.FindForm()
            End If
            If parentForm Is Nothing Then Exit Sub

            Dim lbl = parentForm.Controls.Find("DurationLabel", True).OfType(Of Label)().FirstOrDefault()
            If lbl Is Nothing Then Exit Sub

            Dim formatted = FormatDurationSmart(span)
            ' The span comes from DrawMainChart's X-axis range, so it includes the 5-minute
            ' and 5-second minimum widening, not just the span between samples.
            lbl.Text = "Viewable Area Duration (Time): " & formatted
        Catch
            ' Non-critical UI update
        End Try
    End Sub

    ' Formats TimeSpan into "xs", "xm xs", "xh xm", or "xd xh" style depending on magnitude
    Private Shared Function FormatDurationSmart(span As TimeSpan) As String
        ' Days
        If span.TotalDays >= 1 Then
            ' Whole days, plus hours only when non-zero. 1 day 5 h 30 min shows as "1d 5h";
            ' the minutes are dropped.
            Dim days As Integer = CInt(Math.Floor(span.TotalDays))
            Dim hours As Integer = span.Hours
            If hours > 0 Then
                Return $"{days}d {hours}h"
            End If
            Return $"{days}d"
        End If

        ' Hours
        If span.TotalHours >= 1 Then
            ' Whole hours from the total, so 90 minutes gives "1h 30m" and exactly 2 hours
            ' gives "2h".
            Dim hours As Integer = CInt(Math.Floor(span.TotalHours))
            Dim minutes As Integer = span.Minutes
            If minutes > 0 Then
                Return $"{hours}h {minutes}m"
            End If
            Return $"{hours}h"
        End If

        ' Minutes
        If span.TotalMinutes >= 1 Then
            ' 125 seconds gives "2m 5s"; exactly 3 minutes gives "3m".
            Dim minutes As Integer = CInt(Math.Floor(span.TotalMinutes))
            Dim seconds As Integer = span.Seconds
            If seconds > 0 Then
                Return $"{minutes}m {seconds}s"
            End If
            Return $"{minutes}m"
        End If

        ' Seconds (and below)
        If span.TotalSeconds < 1 Then
            ' Any span under one second, including the zero TimeSpan passed when there were no
            ' timestamps, shows "0s".
            Return "0s"
        End If
        ' Seconds are floored, so 45.9 seconds shows "45s".
        Return $"{CInt(Math.Floor(span.TotalSeconds))}s"
    End Function

    ''' <summary>
    ''' Checks if there is data assigned to the right Y-axis.
    ''' </summary>
    ''' <returns>True if at least one visible series uses the right axis</returns>
    Private Function HasRightAxisData() As Boolean
        ' True only when some series maps to axis 1 and at least one enabled series maps to
        ' axis 1. A registered but disabled right-axis series therefore doesn't create the
        ' axis.
        Return _seriesYAxis.Values.Any(Function(v) v = 1 AndAlso
                                  _seriesEnabled.Where(Function(kvp) _seriesYAxis.ContainsKey(kvp.Key) AndAlso _seriesYAxis(kvp.Key) = 1).
                                  Any(Function(kvp) kvp.Value))
    End Function

    ''' <summary>
    ''' Checks if there is data assigned to the Left2 Y-axis.
    ''' </summary>
    ''' <returns>True if at least one visible series uses the left2 axis</returns>
    Private Function HasLeft2AxisData() As Boolean
        ' Same test for axis code 2. A True result also widens DrawMainChart's left margin by
        ' 60 pixels.
        Return _seriesYAxis.Values.Any(Function(v) v = 2 AndAlso
                                  _seriesEnabled.Where(Function(kvp) _seriesYAxis.ContainsKey(kvp.Key) AndAlso _seriesYAxis(kvp.Key) = 2).
                                  Any(Function(kvp) kvp.Value))
    End Function

    ''' <summary>
    ''' Checks if there is data assigned to the Right2 Y-axis.
    ''' </summary>
    ''' <returns>True if at least one visible series uses the right2 axis</returns>
    Private Function HasRight2AxisData() As Boolean
        ' Same test for axis code 3; it decides whether Right2 is created and whether 60
        ' pixels are added to the right margin.
        Return _seriesYAxis.Values.Any(Function(v) v = 3 AndAlso
                                  _seriesEnabled.Where(Function(kvp) _seriesYAxis.ContainsKey(kvp.Key) AndAlso _seriesYAxis(kvp.Key) = 3).
                                  Any(Function(kvp) kvp.Value))
    End Function

    ''' <summary>
    ''' Adds data series to the chart.
    ''' </summary>
    Private Sub AddDataSeriesToChart(c As XYChart, viewStart As Integer, viewEnd As Integer)
        ' Without timestamps, X values fall back to raw indexes.
        Dim hasTimestamps As Boolean = _dataPointTimes.Count > 0
        ' The legend entry list is rebuilt from scratch so its order follows _seriesData
        ' enumeration on every draw.
        _allSeriesEntries.Clear()

        ' Calculate actual sample interval from stored timestamps for proper spacing
        Dim actualSampleInterval As Double = 4.0 ' Default fallback: 4 seconds
        If hasTimestamps AndAlso _dataPointTimes.Count >= 2 Then
            Dim totalTimeSpan As TimeSpan = _dataPointTimes(_dataPointTimes.Count - 1) - _dataPointTimes(0)
            ' The average seconds per sample over the retained timestamps, used for
            ' extrapolated times: 101 timestamps spanning 400 s give 4 s per sample.
            actualSampleInterval = totalTimeSpan.TotalSeconds / (_dataPointTimes.Count - 1)
        End If

        ' Collect all enabled series info (regardless of visibility) for legend ordering
        For Each kvp In _seriesData
            Dim seriesName As String = kvp.Key
            ' Digital names are skipped again here, covering any that reached _seriesData
            ' without going through RegisterSeries.
            If IsDigitalSignal(seriesName) Then Continue For ' Skip digital signals
            Dim buffer As CircularBuffer = kvp.Value

            ' Only enabled series go into the legend and chart. Hidden series are added to the
            ' legend first and skipped just after.
            If _seriesEnabled.ContainsKey(seriesName) AndAlso _seriesEnabled(seriesName) Then
                Dim displayName As String = If(_seriesDisplayName.ContainsKey(seriesName),
                                               _seriesDisplayName(seriesName), seriesName)
                ' A series without a stored color is drawn in mid gray.
                Dim color As Integer = If(_seriesColors.ContainsKey(seriesName),
                                          _seriesColors(seriesName), &H808080)

                ' Add to legend entries
                _allSeriesEntries.Add(New SeriesLegendEntry With {
                    .Label = seriesName,
                    .DisplayName = displayName,
                    .Color = color
                })

                ' Skip hidden series for chart rendering
                If _hiddenSeries.Contains(seriesName) Then Continue For

                ' Copy the current buffer contents into the render snapshot
                Dim snapshotCount As Integer = buffer.CopyTo(_renderSnapshot)
                If snapshotCount = 0 Then Continue For

                ' The offset maps absolute timestamp indices to buffer indices:
                ' timestamp_count - series_current_count (>= 0)
                Dim timestampOffset As Integer = Math.Max(0, _dataPointTimes.Count - snapshotCount)

                ' Convert the viewport index range to buffer indices
                Dim firstDisplayIdx As Integer = Math.Max(0, viewStart - timestampOffset)
                ' Buffers are right-aligned to the newest timestamps. With 1000 timestamps and
                ' 600 values, the offset is 400. A view of 250 to 750 then maps to buffer
                ' indexes 0 to 350, which plot at timestamps 400 to 750.
                Dim lastDisplayIdx As Integer = Math.Min(snapshotCount - 1, viewEnd - timestampOffset)

                ' Check that FIRST index <= LAST index before building chart slices
                If firstDisplayIdx > lastDisplayIdx OrElse firstDisplayIdx >= snapshotCount Then Continue For

                ' Counts the samples kept for this series; it can end below the index range
                ' when samples are skipped during extrapolation.
                Dim displaySliceCount As Integer = 0

                ' Copy visible samples from the snapshot to the slice buffers (time-aware)
                For i As Integer = firstDisplayIdx To lastDisplayIdx
                    ' Converts the buffer index back to the timestamp index it is aligned
                    ' with.
                    Dim absIdx As Integer = timestampOffset + i

                    Dim timeValue As Double
                    ' Normally every visible sample has a stored timestamp, so this branch
                    ' supplies the X value.
                    If hasTimestamps AndAlso absIdx >= 0 AndAlso absIdx < _dataPointTimes.Count Then
                        timeValue = CTime(_dataPointTimes(absIdx))
                    ElseIf hasTimestamps AndAlso _dataPointTimes.Count >= 2 AndAlso absIdx >= _dataPointTimes.Count Then
                        ' Samples beyond the last timestamp: extrapolate (max 10 samples)
                        Dim extraSamples As Integer = absIdx - _dataPointTimes.Count + 1
                        If extraSamples > 10 Then
                            Continue For ' Don't show data too far in the future
                        End If
                        Dim extrapolatedTime = _dataPointTimes(_dataPointTimes.Count - 1).AddSeconds(actualSampleInterval * extraSamples)
                        timeValue = CTime(extrapolatedTime)
                    ElseIf hasTimestamps AndAlso _dataPointTimes.Count = 1 Then
                        ' Single timestamp: assume 5-sec spacing
                        timeValue = CTime(_dataPointTimes(0).AddSeconds(absIdx * 5))
                    Else
                        ' No timestamps yet - use raw index for display
                        timeValue = absIdx
                    End If

                    _renderSnapshotX(displaySliceCount) = timeValue
                    _renderSnapshotY(displaySliceCount) = _renderSnapshot(i)
                    ' The slice arrays are filled from index 0 for each series, so stale
                    ' values from an earlier series are never read past displaySliceCount.
                    displaySliceCount += 1
                Next

                ' If no visible samples found after filtering, skip this series
                If displaySliceCount = 0 Then Continue For

                ' If the slice exceeds MAIN_CHART_MAX_POINTS, downsample with min-max decimation
                Dim renderedArraysSize As Integer
                Dim sourceY As Double()
                Dim sourceX As Double()
                ' Slices above 2,000 points are reduced. A 5,400-point slice becomes 2,000
                ' buckets of 2.7 samples each.
                If displaySliceCount > MAIN_CHART_MAX_POINTS Then
                    renderedArraysSize = DownsampleMinMax(_renderSnapshotY, displaySliceCount, _renderSnapshotMain, MAIN_CHART_MAX_POINTS)
                    ' Pick matching time values for the downsampled points
                    Dim stepDouble As Double = CDbl(displaySliceCount) / CDbl(renderedArraysSize)
                    Dim srcPos As Double = 0
                    Dim outIdx As Integer = 0
                    While outIdx < renderedArraysSize AndAlso srcPos < displaySliceCount
                        ' Writing in place is fine because outIdx never passes floor(srcPos)
                        ' when the step is above 1, so each read comes before that slot is
                        ' overwritten.
                        _renderSnapshotX(outIdx) = _renderSnapshotX(CInt(Math.Floor(srcPos)))
                        outIdx += 1
                        srcPos += stepDouble
                    End While
                    ' The final count is whatever the X loop produced, which keeps the X and Y
                    ' arrays the same length.
                    renderedArraysSize = outIdx
                    sourceY = _renderSnapshotMain
                    sourceX = _renderSnapshotX
                Else
                    renderedArraysSize = displaySliceCount
                    sourceY = _renderSnapshotY
                    sourceX = _renderSnapshotX
                End If

                ' Create the line layer using exactly sized arrays
                Dim displayDataX(renderedArraysSize - 1) As Double
                ' Fresh arrays of exactly the rendered length are handed to the layer, because
                ' addLineLayer and setXData take whole arrays and the shared buffers are
                ' longer and reused for the next series.
                Dim displayDataY(renderedArraysSize - 1) As Double
                Array.Copy(sourceX, displayDataX, renderedArraysSize)
                Array.Copy(sourceY, displayDataY, renderedArraysSize)
                ' The display name becomes the data set name, which the top legend and the
                ' hover readout's getDataName show.
                Dim lineLayer = c.addLineLayer(displayDataY, color, displayName)
                lineLayer.setXData(displayDataX)
                lineLayer.setLineWidth(_lineThickness)

                ' Apply line style (solid/dashed/dotted)
                Dim lineStyle As Integer = GetSeriesLineStyle(seriesName)
                If lineStyle = 1 Then
                    ' dashLineColor returns a patterned color, so a dashed or dotted line is
                    ' made by replacing the data set color rather than by a separate style
                    ' call.
                    Dim dashColor As Integer = c.dashLineColor(color, &H505)
                    lineLayer.getDataSet(0).setDataColor(dashColor)
                ElseIf lineStyle = 2 Then
                    Dim dotColor As Integer = c.dashLineColor(color, &H202)
                    lineLayer.getDataSet(0).setDataColor(dotColor)
                End If

                ' Assign to appropriate Y-axis
                If _seriesYAxis.ContainsKey(seriesName) Then
                    ' Case 0 needs no call, since line layers use the primary left axis by
                    ' default.
                    Select Case _seriesYAxis(seriesName)
                        Case 0 ' Left (primary) - default axis
                        Case 1 ' Right (secondary)
                            ' Right-axis series are bound to the axis DrawMainChart created;
                            ' if it is Nothing, setUseYAxis2 places them on the chart's
                            ' secondary axis.
                            If _currentAxisRight IsNot Nothing Then
                                lineLayer.setUseYAxis(_currentAxisRight)
                            Else
                                ' Fallback if somehow axis wasn't created
                                lineLayer.setUseYAxis2()
                            End If
                        Case 2 ' Left2 (secondary left)
                            ' Left2 and Right2 series are bound only when their axis object
                            ' exists; otherwise they stay on the primary left axis.
                            If _currentAxisLeft2 IsNot Nothing Then
                                lineLayer.setUseYAxis(_currentAxisLeft2)
                            End If
                            ' If _currentAxisLeft2 is missing, series remain on primary left (default)
                        Case 3 ' Right2 (tertiary right)
                            If _currentAxisRight2 IsNot Nothing Then
                                lineLayer.setUseYAxis(_currentAxisRight2)
                            End If
                            ' If _currentAxisRight2 is missing, series remain on primary left (default)
                    End Select
                End If
            End If
        Next

        ' Update interactive legend panel
        If _showInteractiveLegend AndAlso _legendDirty Then
            ' Rebuilt after the loop so the panel sees the complete entry list for this draw.
            RebuildLegendPanel()
            _legendDirty = False
        End If
    End Sub

    ''' <summary>
    ''' Min-max decimation: each output point is the midpoint of its bucket's minimum and maximum.
    ''' Copies the data unchanged when it already fits.
    ''' </summary>
    ''' <returns>Number of points written to dst</returns>
    Private Shared Function DownsampleMinMax(src As Double(), srcCount As Integer, dst As Double(), maxPoints As Integer) As Integer
        ' Returns the number of values written. An empty source gives 0, and a source that
        ' already fits is copied unchanged.
        If srcCount <= 0 Then Return 0

        If srcCount <= maxPoints Then
            Array.Copy(src, dst, srcCount)
            Return srcCount
        End If

        ' With 10 values and 4 outputs, the bucket size is 2.5 and the buckets cover indexes
        ' 0-1, 2-4, 5-6 and 7-9. Each bucket has at least one value because the size is above
        ' 1.
        Dim bucketSize As Double = CDbl(srcCount) / CDbl(maxPoints)
        Dim outIdx As Integer = 0
        For bucketIdx As Integer = 0 To maxPoints - 1
            Dim srcStart As Integer = CInt(Math.Floor(bucketIdx * bucketSize))
            ' The last bucket's end is clamped to srcCount - 1 so rounding can never read past
            ' the source.
            Dim srcEnd As Integer = Math.Min(CInt(Math.Floor((bucketIdx + 1) * bucketSize)) - 1, srcCount - 1)
            Dim bucketMin As Double = src(srcStart)
            Dim bucketMax As Double = src(srcStart)
            For si As Integer = srcStart + 1 To srcEnd
                If src(si) < bucketMin Then bucketMin = src(si)
                If src(si) > bucketMax Then bucketMax = src(si)
            Next
            ' Each output is the midpoint of its bucket's extremes. A bucket holding 2 and 8
            ' gives 5, so a one-sample spike shows at half its height.
            dst(outIdx) = (bucketMin + bucketMax) / 2.0
            outIdx += 1
        Next
        Return outIdx
    End Function

    ''' <summary>
    ''' Draws the ViewPort chart showing the ENTIRE buffered dataset as a map/overview.
    ''' Uses decimated data to show all points across the full range.
    ''' ViewPortControl will draw a rectangle indicator showing the current ViewPort view area.
    ''' </summary>
    Private Sub DrawViewPortChart()
        ' Does nothing before the overview control exists or while it has no size.
        If _viewPortControl Is Nothing Then Exit Sub

        Dim width As Integer = _viewPortControl.Width
        Dim height As Integer = _viewPortControl.Height
        If width <= 0 OrElse height <= 0 Then Exit Sub

        ' Calculate theme-based colors
        Dim bgColor As Integer
        Dim plotBgColor As Integer

        ' In the dark theme, the overview plot background is fixed slate gray rather than the
        ' configurable dark plot color. The light overview always uses light gray.
        If _isDarkTheme Then
            bgColor = _chartBackgroundDark
            plotBgColor = &H334155 ' Slate gray plot area background
        Else
            bgColor = &HFFFFFF
            plotBgColor = &HE8E8E8
        End If

        ' Create the viewport chart using the ENTIRE buffered dataset
        Dim c As New XYChart(width, height)
        c.setBackground(bgColor)
        ' The plot area leaves 5 pixels on each side, 2 at the top and 20 at the bottom for
        ' the compact time labels.
        c.setPlotArea(5, 2, width - 10, height - 22, plotBgColor, -1, &H808080)

        ' Set up X-axis based on timestamps if available
        If _dataPointTimes.Count > 0 Then
            ' With a single timestamp, the end is set one minute later before the 5-minute
            ' minimum is applied.
            Dim firstTime As DateTime = _dataPointTimes(0)
            Dim lastTime As DateTime = If(_dataPointTimes.Count > 1,
                                       _dataPointTimes(_dataPointTimes.Count - 1),
                                       firstTime.AddMinutes(1))

            Dim minTimeSpan As Double = 300 ' Always show at least 5 minutes span
            Dim timePeriod = lastTime - firstTime
            If timePeriod.TotalSeconds < minTimeSpan Then
                ' The overview always spans at least 5 minutes, so a short recording fills
                ' only the left part of the strip.
                lastTime = firstTime.AddSeconds(minTimeSpan)
            End If

            c.xAxis().setDateScale(CTime(firstTime), CTime(lastTime))

            ' Compact labels for viewport (smaller text)
            Dim displaySpan As TimeSpan = lastTime - firstTime
            ' Spans up to a day show hours and minutes; longer spans show month and day.
            If displaySpan.TotalHours <= 24 Then
                c.xAxis().setLabelFormat("{value|hh:nn}")
            Else
                c.xAxis().setLabelFormat("{value|MM/dd}")
            End If
            c.xAxis().setLabelStyle("Arial", 7, If(_isDarkTheme, _axisTextDark, _axisTextLight))
        End If

        ' Get sample interval for proper line spacing
        Dim actualSampleInterval As Double = 4.0
        ' Used only for X values of indexes that have no stored timestamp.
        If _dataPointTimes.Count >= 2 Then
            Dim totalTimeSpan As TimeSpan = _dataPointTimes(_dataPointTimes.Count - 1) - _dataPointTimes(0)
            actualSampleInterval = totalTimeSpan.TotalSeconds / (_dataPointTimes.Count - 1)
        End If

        ' === MEMORY-EFFICIENT VIEWPORT RENDERING ===
        ' Pre-calculate the sampling indices ONCE into a dedicated buffer
        Dim vpIndicesCount As Integer = 0
        ' The sampling positions over the timestamps are worked out once and shared by every
        ' series. 21,600 timestamps give a step of 43.2, picking indexes 0, 43, 86 and so on
        ' up to 500 entries. 200 timestamps give step 1 and all 200 indexes.
        Dim vpIndices As Integer() = New Integer(VIEWPORT_MAX_POINTS - 1) {}
        If _dataPointTimes.Count > 0 Then
            Dim sampleRate As Double = Math.Max(1.0, _dataPointTimes.Count / VIEWPORT_MAX_POINTS)
            Dim indexFloat As Double = 0.0
            While indexFloat < _dataPointTimes.Count AndAlso vpIndicesCount < VIEWPORT_MAX_POINTS
                vpIndices(vpIndicesCount) = CInt(Math.Floor(indexFloat))
                vpIndicesCount += 1
                indexFloat += sampleRate
            End While
        End If

        For Each kvp In _seriesData
            Dim seriesName As String = kvp.Key
            Dim buffer As CircularBuffer = kvp.Value

            If _seriesEnabled.ContainsKey(seriesName) AndAlso _seriesEnabled(seriesName) Then
                ' ViewPort shows the complete buffered history
                Dim snapshotCount As Integer = buffer.CopyTo(_renderSnapshot)
                If snapshotCount = 0 Then Continue For

                ' Min-max decimation for ViewPort using dedicated sync buffer
                Dim decimatedDataViewport() As Double = _renderSnapshotVP
                ' Reduces the whole buffer to at most 500 midpoint values in the shared
                ' overview buffer. When the buffer spans every timestamp, the k-th value is
                ' paired with the k-th sampled timestamp, since both spread evenly across their
                ' lists. A shorter buffer is right-aligned to the newest timestamps, as in the
                ' main chart, and each value takes the timestamp where its bucket starts.
                Dim decimatedCount As Integer = DownsampleMinMax(_renderSnapshot, snapshotCount, _renderSnapshotVP, VIEWPORT_MAX_POINTS)
                Dim timestampOffset As Integer = Math.Max(0, _dataPointTimes.Count - snapshotCount)

                If decimatedCount = 0 Then Continue For

                ' Use the pre-calculated indices
                Dim sampleCount As Integer = Math.Min(decimatedCount, vpIndicesCount)

                ' Create display arrays
                Dim displayDataX(sampleCount - 1) As Double
                Dim displayDataY(sampleCount - 1) As Double

                For sampleIdx As Integer = 0 To sampleCount - 1
                    Dim dataPointIdx As Integer = If(timestampOffset = 0, vpIndices(sampleIdx),
                        timestampOffset + CInt(Math.Floor(sampleIdx * CDbl(snapshotCount) / decimatedCount)))

                    ' Get time value for this sampled index
                    If dataPointIdx >= 0 AndAlso dataPointIdx < _dataPointTimes.Count Then
                        ' A sampled index normally has a stored timestamp; the other branch
                        ' spaces points from _startTime by the average interval.
                        displayDataX(sampleIdx) = CTime(_dataPointTimes(dataPointIdx))
                    Else
                        displayDataX(sampleIdx) = CTime(_startTime.AddSeconds(sampleIdx * actualSampleInterval))
                    End If

                    ' Get Y value for the decimated data
                    displayDataY(sampleIdx) = decimatedDataViewport(sampleIdx)
                Next

                ' Get series color
                Dim color As Integer = If(_seriesColors.ContainsKey(seriesName), _seriesColors(seriesName), &H888888)

                ' Create the line layer with pre-built arrays
                Dim layer = c.addLineLayer(displayDataY, color)
                layer.setXData(displayDataX)
                layer.setLineWidth(1)
            End If
        Next

        ' Update viewport chart
        Dim oldChart As IDisposable = TryCast(_viewPortControl.Chart, IDisposable)
        ' Same swap-then-dispose order as the main chart.
        _viewPortControl.Chart = c
        If oldChart IsNot Nothing Then oldChart.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the track cursor with data values and legend box.
    ''' </summary>
    Private Sub DrawTrackCursor(c As XYChart, mouseX As Integer)
        Try
            ' Hover display can be turned off by ShowTrackCursor; the caller also checks it
            ' before calling.
            If Not _showTrackCursor Then Return

            ' initDynamicLayer clears the previous overlay and returns a drawing surface on
            ' top of the finished chart image, so the chart itself is not redrawn on mouse
            ' moves.
            Dim d As DrawArea = c.initDynamicLayer()
            Dim plotArea As PlotArea = c.getPlotArea()
            ' Snaps to the nearest X value that exists in the data, so the line and dots sit
            ' on real samples.
            Dim xValue As Double = c.getNearestXValue(mouseX)
            Dim xCoor As Integer = c.getXCoor(xValue)

            ' A snapped X that falls outside the plot area, for example just outside a zoomed
            ' range, draws nothing.
            If xCoor < plotArea.getLeftX OrElse xCoor > plotArea.getRightX Then Return

            ' Draw vertical track line
            d.vline(plotArea.getTopY, plotArea.getBottomY, xCoor,
                   d.dashLineColor(_trackLineColor, &H505))

            ' Collect track cursor items
            Dim legendItems As New List(Of String)
            Dim legendColors As New List(Of Integer)

            ' Add time
            Try
                ' NTime converts the chart time back to a DateTime. If the conversion fails,
                ' the time row shows placeholders instead of dropping the readout.
                Dim timestamp As DateTime = NTime(xValue)
                legendItems.Add($"Time: {timestamp:HH:mm:ss}")
            Catch ex As Exception
                legendItems.Add("Time: --:--:--")
            End Try
            ' The first color belongs to the time row, which is drawn without a swatch.
            legendColors.Add(If(_isDarkTheme, _axisTextDark, _axisTextLight))

            ' Add data values and draw track dots
            For i As Integer = 0 To c.getLayerCount() - 1
                Dim layer As Layer = c.getLayerByZ(i)
                ' Each layer has its own X array after downsampling, so the index for the same
                ' X value is looked up per layer.
                Dim xIndex As Integer = layer.getXIndexOf(xValue)

                For j As Integer = 0 To layer.getDataSetCount() - 1
                    Dim dataSet As ChartDirector.DataSet = layer.getDataSetByZ(j)
                    Dim dataValue As Double = dataSet.getPosition(xIndex)
                    Dim color As Integer = dataSet.getDataColor()

                    ' Layers with no value at that X, and transparent data sets, are left out
                    ' of the dots and readout.
                    If dataValue <> NoValue AndAlso color <> Transparent Then
                        Dim axis As Axis = dataSet.getUseYAxis()
                        ' Converts with the data set's own Y axis, so series on the right,
                        ' left2 or right2 axes get the right vertical position.
                        Dim yCoor As Integer = c.getYCoor(dataValue, axis)

                        ' Points outside the plot area, for example beyond a manual axis
                        ' range, are not marked or listed.
                        If yCoor >= plotArea.getTopY AndAlso yCoor <= plotArea.getBottomY Then
                            ' Draw track cursor dot
                            d.circle(xCoor, yCoor, 5, 5, color, color)

                            ' Add to legend
                            Dim itemName As String = dataSet.getDataName()
                            legendItems.Add($"{itemName}: {dataValue:F2}")
                            legendColors.Add(color)

                            ' Draw horizontal line to axis edge
                            Dim axisEdge As Integer = If(axis.getAlignment = Chart.Left,
                                                       plotArea.getLeftX, plotArea.getRightX)
                            ' A dashed line in the series color runs from the cursor to the
                            ' plot edge on the side of that series' axis.
                            d.hline(xCoor, axisEdge, yCoor, d.dashLineColor(color, &H505))
                        End If
                    End If
                Next
            Next

            ' Draw track legend box when at least one data value was found
            If legendItems.Count > 1 Then
                ' The count starts at 1 for the time row, so the box is drawn only when at
                ' least one series value was found.
                DrawTrackLegendBox(d, c, xCoor, plotArea, legendItems, legendColors)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws the track cursor legend box showing time and data values.
    ''' </summary>
    Private Sub DrawTrackLegendBox(d As DrawArea, c As XYChart, xCoor As Integer,
                                  plotArea As PlotArea,
                                  items As List(Of String), colors As List(Of Integer))
        ' Fixed layout values in pixels: 15-pixel rows, a 10-pixel swatch with a 4-pixel gap
        ' before the text, and a 6-pixel inset from the box edge.
        Dim rowHeight As Integer = 15
        Dim dotSize As Integer = 10
        Dim textPadding As Integer = 4
        Dim leftMargin As Integer = 6
        Dim dotPadding As Integer = 10
        Dim maxTextWidth As Integer = 0

        ' Calculate max text width
        For i As Integer = 0 To items.Count - 1
            ' Widths are measured with the same fonts used to draw: bold for the time row and
            ' regular for data rows.
            Dim font As String = If(i = 0, "Arial Bold", "Arial")
            Dim metrics As TTFText = d.text(items(i), font, 9)
            Dim textWidth = metrics.getWidth
            If i > 0 Then
                ' Data rows add the swatch and gap to their text width, so a 90-pixel value
                ' text counts as 104.
                textWidth += dotSize + textPadding
            End If
            If textWidth > maxTextWidth Then maxTextWidth = textWidth
        Next

        ' Calculate box dimensions - ensure it's clearly visible
        Dim desiredMinWidth As Integer = 120 ' Ensure at least 120 pixels for better visibility
        ' The width is at least 120. It is the widest row plus 16 pixels of inset and padding.
        Dim legendWidth As Integer = Math.Max(desiredMinWidth, maxTextWidth + leftMargin + dotPadding)
        ' But cap it to not be too wide compared to plot area
        Dim plotAreaWidth As Integer = plotArea.getRightX - plotArea.getLeftX
        Dim maxLegendWidth As Integer = CInt(plotAreaWidth * 0.4) ' Use max 40% of plot area width
        ' The width is capped at 40% of the plot, but never below 150. An 800-pixel plot
        ' allows up to 320. A 300-pixel plot caps at 150, so a 200-pixel row gets a 150-pixel
        ' box.
        legendWidth = Math.Min(legendWidth, Math.Max(maxLegendWidth, 150)) ' But at least 150 pixels

        ' Three rows give 10 + 45 = 55 pixels of height. The box starts 10 pixels below the
        ' plot top.
        Dim legendHeight As Integer = 10 + items.Count * rowHeight
        Dim legendY As Integer = plotArea.getTopY + 10

        ' Position on left or right side of cursor
        Dim legendX As Integer
        ' The box goes on the side away from the cursor: a cursor in the left half puts it at
        ' the right edge, and one in the right half puts it at the left edge.
        If xCoor < (plotArea.getLeftX + plotArea.getRightX) / 2 Then
            legendX = plotArea.getRightX - legendWidth - 10
        Else
            legendX = plotArea.getLeftX + 10
        End If

        ' Draw background fill
        Dim fillColor As Integer = If(_isDarkTheme, _trackLegendBgDark, _trackLegendBg)
        ' The fill is drawn first and a separate gray border after it, so the border stays
        ' visible on either theme fill.
        d.rect(legendX, legendY, legendX + legendWidth, legendY + legendHeight,
             fillColor, fillColor)
        ' Draw border
        d.rect(legendX, legendY, legendX + legendWidth, legendY + legendHeight,
             &H808080, Transparent)

        ' Draw items with dots (skip dot for first time item)
        For i As Integer = 0 To items.Count - 1
            ' Rows are 15 pixels apart, starting 6 pixels below the box top; row 2 sits at
            ' legendY + 36.
            Dim rowY As Integer = legendY + 6 + i * rowHeight

            ' Swatches are drawn only for data rows that have a matching color.
            If i > 0 AndAlso i < colors.Count Then
                ' Draw dot for data items
                Dim dotY As Integer = rowY - 6
                ' Each swatch is a filled square followed by a dark outline, so pale series
                ' colors still show on a white box.
                d.rect(legendX + leftMargin, dotY, legendX + leftMargin + dotSize, dotY + dotSize,
                     colors(i), colors(i))
                d.rect(legendX + leftMargin, dotY, legendX + leftMargin + dotSize, dotY + dotSize,
                     &H606060, Transparent)

                ' Draw text
                d.text(items(i), "Arial", 9).draw(
                    legendX + leftMargin + dotSize + textPadding, rowY,
                    If(_isDarkTheme, _axisTextDark, _axisTextLight), Chart.Left)
            Else
                ' Draw time without dot
                d.text(items(i), "Arial Bold", 9).draw(
                    legendX + leftMargin, rowY,
                    If(_isDarkTheme, _axisTextDark, _axisTextLight), Chart.Left)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks if the mouse cursor is near a trend line and should show track cursor.
    ''' </summary>
    Private Function IsNearTrendLine(c As XYChart, mouseX As Integer, mouseY As Integer) As Boolean
        ' Any error during the hit test counts as no hit, so hovering never throws.
        Try
            If c Is Nothing Then Return False

            Dim plotArea As PlotArea = c.getPlotArea()
            ' Uses the same X snapping as DrawTrackCursor, so a hit here means the readout
            ' will find that point.
            Dim xValue As Double = c.getNearestXValue(mouseX)

            For i As Integer = 0 To c.getLayerCount() - 1
                Dim layer As Layer = c.getLayerByZ(i)
                Dim xIndex As Integer = layer.getXIndexOf(xValue)

                For j As Integer = 0 To layer.getDataSetCount() - 1
                    Dim dataSet As ChartDirector.DataSet = layer.getDataSetByZ(j)
                    Dim dataValue As Double = dataSet.getPosition(xIndex)

                    ' A hit is a plotted value within the proximity in vertical pixels. With
                    ' proximity 25 and a line at y = 200, a mouse at y = 220 hits and one at y
                    ' = 230 does not. The horizontal distance is not checked.
                    If dataValue <> NoValue AndAlso dataSet.getDataColor() <> Transparent AndAlso
                       Math.Abs(c.getYCoor(dataValue, dataSet.getUseYAxis()) - mouseY) <= _trackCursorProximity Then
                        Return True
                    End If
                Next
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Handles click events on the chart.
    ''' Fires ChartClicked event with approximate data coordinates for measurement tools.
    ''' </summary>
    Private Sub ChartViewer_Click(sender As Object, e As EventArgs)
        Try
            ' Clicks before any chart has been drawn are ignored.
            Dim c As XYChart = TryCast(_chartViewer.Chart, XYChart)
            If c Is Nothing Then Return

            Dim plotArea As PlotArea = c.getPlotArea()
            If plotArea Is Nothing Then Return

            ' Mouse coordinate in chart space
            Dim mouseX As Integer = _chartViewer.ChartMouseX
            ' Uses chart-image coordinates so they can be compared with the plot area bounds.
            Dim mouseY As Integer = _chartViewer.ChartMouseY

            ' Clicks on margins, axes or the title raise no event.
            If mouseX < plotArea.getLeftX() OrElse
               mouseX > plotArea.getRightX() OrElse
               mouseY < plotArea.getTopY() OrElse
               mouseY > plotArea.getBottomY() Then
                Return
            End If

            ' Uses the largest enabled buffer length as the total. DrawMainChart uses the
            ' timestamp count, so the two can differ when buffers and timestamps have
            ' different lengths.
            Dim total = GetMaxBufferCount()
            If total < 1 Then Return

            Dim plotWidth As Integer = plotArea.getWidth()
            Dim plotX As Integer = plotArea.getLeftX()

            ' Horizontal within plot area
            Dim relativeX As Double = CDbl(mouseX - plotX) / CDbl(plotWidth)

            ' Approximate absolute index for the X coordinate
            Dim viewportStart = CInt(_chartViewer.ViewPortLeft * total)
            ' The X position maps linearly onto the viewport's index range. With 1000 samples,
            ' left 0.2 and width 0.5 the range is 200 to 700, and a click 40% across gives 200
            ' + 0.4 × 500 = 400.
            Dim viewportEnd = CInt((_chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth) * total)
            Dim absoluteXIndex = viewportStart + (relativeX * (viewportEnd - viewportStart))

            ' Y uses the primary axis
            Dim approxY = c.getYValue(mouseY)

            ' Fire the click event with sample-index X and primary-axis Y.
            RaiseEvent ChartClicked(Me, New ChartClickEventArgs(absoluteXIndex, approxY, mouseX, mouseY))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles ViewPort change events from the chart viewer.
    ''' Updates the main chart whenever the user zooms, pans, or scrolls.
    ''' </summary>
    Private Sub ChartViewer_ViewPortChanged(sender As Object, e As WinViewPortEventArgs)
        ' Viewport changes made while a chart is being drawn are ignored; the draw in progress
        ' already uses the new viewport.
        If Not _isUpdatingChart Then
            If e.NeedUpdateChart Then
                ' Only the main chart is redrawn here. The overview control draws its own
                ' viewport rectangle, so its chart does not need rebuilding.
                DrawMainChart()
            End If
            If e.NeedUpdateImageMap Then
                ' No hot-spot map is used, so any image map request just clears it.
                _chartViewer.ImageMap = ""
            End If

            ' Notify that viewport state changed so the app can update the sampling rate legend
            RaiseEvent ViewPortChanged(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Handles mouse move events over the plot area to show track cursor and emit coordinates.
    ''' Shows track cursor only when mouse is near trend lines.
    ''' </summary>
    Private Sub ChartViewer_MouseMovePlotArea(sender As Object, e As MouseEventArgs)
        Try
            ' Skipped until a chart has been drawn.
            Dim c As XYChart = TryCast(_chartViewer.Chart, XYChart)
            If c Is Nothing Then Return

            ' Check if mouse is near trend line
            Dim mouseX As Integer = _chartViewer.PlotAreaMouseX
            Dim mouseY As Integer = _chartViewer.PlotAreaMouseY

            ' The readout appears only when the mouse is near a plotted line. Otherwise the
            ' overlay is cleared, so moving away from the lines removes an old readout.
            If _showTrackCursor AndAlso IsNearTrendLine(c, mouseX, mouseY) Then
                ' Draw track cursor
                DrawTrackCursor(c, mouseX)
                ' updateDisplay shows the dynamic layer just drawn without rebuilding the
                ' chart.
                _chartViewer.updateDisplay()
            Else
                ' Clear track cursor
                c.initDynamicLayer()
                ' Pushes the cleared overlay to the screen.
                _chartViewer.updateDisplay()
            End If

            ' Convert mouse coordinates to data coordinates
            Dim dataX As Double = c.getXValue(_chartViewer.ChartMouseX)
            ' X is chart time from the date-scaled axis, unlike ChartClicked's sample index. Y
            ' is always read on the primary left axis.
            Dim dataY As Double = c.getYValue(_chartViewer.ChartMouseY)

            ' Raise MousePositionChanged event
            RaiseEvent MousePositionChanged(Me, New MousePositionEventArgs(dataX, dataY,
                                                 _chartViewer.ChartMouseX,
                                                 _chartViewer.ChartMouseY))
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles mouse leaving the plot area to clear track cursor.
    ''' </summary>
    Private Sub ChartViewer_MouseLeavePlotArea(sender As Object, e As EventArgs)
        Try
            Dim c As XYChart = TryCast(_chartViewer.Chart, XYChart)
            If c IsNot Nothing Then
                ' Leaving the plot clears any readout so it doesn't stay frozen over the
                ' chart.
                c.initDynamicLayer()
                _chartViewer.updateDisplay()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Mouse wheel handler (handled by normal ChartViewer functionality).
    ''' </summary>
    Private Sub ChartViewer_MouseWheel(sender As Object, e As MouseEventArgs)
    End Sub

    ''' <summary>
    ''' Handles double-click to reset zoom.
    ''' </summary>
    Private Sub ChartViewer_DoubleClick(sender As Object, e As EventArgs)
        ' The same reset as ResetZoom, so it redraws even while DisplayPaused is set.
        ResetZoom()
    End Sub

    ''' <summary>Zooms in by 50% (makes the view narrower)</summary>
    Public Sub ZoomIn()
        ' Halves the width around the current center. Left 0.5 with width 0.4 gives center
        ' 0.7, new left 0.6 and width 0.2.
        Dim newWidth As Double = _chartViewer.ViewPortWidth * 0.5
        Dim center As Double = _chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth / 2
        _chartViewer.ViewPortLeft = Math.Max(0, center - newWidth / 2)
        _chartViewer.ViewPortWidth = Math.Min(1 - _chartViewer.ViewPortLeft, newWidth)
        ' updateViewPort raises ViewPortChanged with a chart update requested, and
        ' ChartViewer_ViewPortChanged redraws the main chart.
        _chartViewer.updateViewPort(True, False)
    End Sub

    ''' <summary>Zooms out by 50% (makes the view wider)</summary>
    Public Sub ZoomOut()
        ' Doubles the width, capped at the full range, around the same center. Left 0.6 with
        ' width 0.2 gives center 0.7, new left 0.5 and width 0.4.
        Dim newWidth As Double = Math.Min(1, _chartViewer.ViewPortWidth * 2)
        Dim center As Double = _chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth / 2
        _chartViewer.ViewPortLeft = Math.Max(0, center - newWidth / 2)
        _chartViewer.ViewPortWidth = Math.Min(1 - _chartViewer.ViewPortLeft, newWidth)
        _chartViewer.updateViewPort(True, False)
    End Sub

    ''' <summary>Scrolls to the most recent (latest) data.</summary>
    Public Sub ScrollToLatest()
        ' Places the window at the right end: with width 0.25 the left edge becomes 0.75.
        _chartViewer.ViewPortLeft = Math.Max(0, 1 - _chartViewer.ViewPortWidth)
        _chartViewer.updateViewPort(True, False)
    End Sub

    ''' <summary>Scrolls left (backward in time).</summary>
    Public Sub ScrollLeft(Optional percentage As Double = 0.1)
        ' Moves left by a fraction of the current width, stopping at 0. Width 0.5 at left 0.3
        ' with the default 0.1 gives left 0.25.
        _chartViewer.ViewPortLeft = Math.Max(0, _chartViewer.ViewPortLeft - _chartViewer.ViewPortWidth * percentage)
        _chartViewer.updateViewPort(True, False)
    End Sub

    ''' <summary>Scrolls right (forward in time).</summary>
    Public Sub ScrollRight(Optional percentage As Double = 0.1)
        ' Moves right by the same fraction, stopping where the window reaches the right end of
        ' the data.
        _chartViewer.ViewPortLeft = Math.Min(1 - _chartViewer.ViewPortWidth, _chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth * percentage)
        _chartViewer.updateViewPort(True, False)
    End Sub

    ''' <summary>
    ''' Gets or sets the chart appearance settings.
    ''' </summary>
    Public Property ChartAppearanceSettings As ChartAppearanceSettings
        Get
            ' Created on first read with only the titles and line thickness copied in; all
            ' other values are the defaults of ChartAppearanceSettings. The getter returns the
            ' stored instance itself, while GetAppearanceSettings returns a clone.
            If _chartAppearance Is Nothing Then
                ' Create new instance with current settings
                _chartAppearance = New ChartAppearanceSettings()
                ' Populate from current state
                _chartAppearance.ChartTitle = _chartTitle
                _chartAppearance.LeftAxisTitle = _leftAxisTitle
                _chartAppearance.RightAxisTitle = _rightAxisTitle
                _chartAppearance.Left2AxisTitle = _left2AxisTitle
                _chartAppearance.Right2AxisTitle = _right2AxisTitle
                _chartAppearance.LineThickness = _lineThickness
            End If
            Return _chartAppearance
        End Get
        Set(value As ChartAppearanceSettings)
            ' ApplyAppearanceSettings replaces the stored value with a clone right away, so
            ' the caller's object is not kept.
            _chartAppearance = value
            ApplyAppearanceSettings(value)
        End Set
    End Property

    ''' <summary>
    ''' Applies all settings from a ChartAppearanceSettings instance.
    ''' </summary>
    Public Sub ApplyAppearanceSettings(settings As ChartAppearanceSettings)
        If settings IsNot Nothing Then
            ' A clone is stored so later changes to the caller's object don't affect drawing.
            _chartAppearance = settings.Clone()

            ' Apply basic appearance
            _chartTitle = settings.ChartTitle
            _leftAxisTitle = settings.LeftAxisTitle
            _rightAxisTitle = settings.RightAxisTitle
            _left2AxisTitle = settings.Left2AxisTitle
            _right2AxisTitle = settings.Right2AxisTitle
            _lineThickness = settings.LineThickness

            ' Apply grid
            _showGrid = settings.ShowGrid

            ' Apply axis ranges
            _autoScaleLeft = settings.LeftAutoScale
            ' Manual bounds are copied only when auto-scale is off. With auto-scale on, the
            ' previous bounds stay stored for later.
            If Not _autoScaleLeft Then
                _leftAxisMin = settings.LeftAxisMin
                _leftAxisMax = settings.LeftAxisMax
            End If

            _autoScaleRight = settings.RightAutoScale
            If Not _autoScaleRight Then
                _rightAxisMin = settings.RightAxisMin
                _rightAxisMax = settings.RightAxisMax
            End If

            _autoScaleLeft2 = settings.Left2AutoScale
            If Not _autoScaleLeft2 Then
                _left2AxisMin = settings.Left2AxisMin
                _left2AxisMax = settings.Left2AxisMax
            End If

            _autoScaleRight2 = settings.Right2AutoScale
            If Not _autoScaleRight2 Then
                _right2AxisMin = settings.Right2AxisMin
                _right2AxisMax = settings.Right2AxisMax
            End If

            ' Apply series axis assignments
            For Each kvp In settings.AxisAssignments
                ' Keys that are not registered series are skipped, so settings for absent
                ' series are not applied.
                If _seriesYAxis.ContainsKey(kvp.Key) Then
                    _seriesYAxis(kvp.Key) = kvp.Value
                End If
            Next

            ' Apply series colors
            For Each kvp In settings.SeriesColors
                If _seriesColors.ContainsKey(kvp.Key) Then
                    _seriesColors(kvp.Key) = kvp.Value
                End If
            Next

            ' Apply series visibility
            For Each kvp In settings.SeriesVisible
                If _seriesEnabled.ContainsKey(kvp.Key) Then
                    ' Visibility changes here don't mark the legend dirty. The panel is
                    ' rebuilt only when some other change requests it.
                    _seriesEnabled(kvp.Key) = kvp.Value
                End If
            Next

            ' Apply background colors (for current theme)
            If Not _isDarkTheme Then
                ' Only the light-theme colors are taken from the settings. In the dark theme,
                ' these three settings are not applied. Nothing is redrawn; callers follow
                ' with ForceUpdateChart.
                _chartBackgroundLight = ColorToInt(settings.BackgroundColor)
                _plotAreaLight = ColorToInt(settings.PlotAreaColor)
                _gridLineLight = ColorToInt(settings.GridLineColor)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets the current appearance settings as a ChartAppearanceSettings instance.
    ''' </summary>
    Public Function GetAppearanceSettings() As ChartAppearanceSettings
        ' Built once from the current state, then reused. A Nothing left axis title becomes
        ' "Values", and the other titles become empty strings.
        If _chartAppearance Is Nothing Then
            _chartAppearance = New ChartAppearanceSettings()

            ' Ensure all necessary values are set
            _chartAppearance.ChartTitle = If(_chartTitle, "")
            _chartAppearance.LeftAxisTitle = If(_leftAxisTitle, "Values")
            _chartAppearance.RightAxisTitle = If(_rightAxisTitle, "")
            _chartAppearance.Left2AxisTitle = If(_left2AxisTitle, "")
            _chartAppearance.Right2AxisTitle = If(_right2AxisTitle, "")
            ' Line thickness is copied in the 1-10 range, which is wider than the 1-5 range
            ' the LineThickness property allows.
            _chartAppearance.LineThickness = Math.Max(1, Math.Min(_lineThickness, 10))

            ' Apply axis auto-scale flags
            _chartAppearance.LeftAutoScale = _autoScaleLeft
            _chartAppearance.RightAutoScale = _autoScaleRight
            _chartAppearance.Left2AutoScale = _autoScaleLeft2
            _chartAppearance.Right2AutoScale = _autoScaleRight2

            ' Apply axis ranges if manual scaling is used
            _chartAppearance.LeftAxisMin = GetSafeAxisValue(_leftAxisMin, 0)
            ' Unset (NaN) bounds are reported as 0 for minimums and 100 for maximums.
            _chartAppearance.LeftAxisMax = GetSafeAxisValue(_leftAxisMax, 100)
            _chartAppearance.RightAxisMin = GetSafeAxisValue(_rightAxisMin, 0)
            _chartAppearance.RightAxisMax = GetSafeAxisValue(_rightAxisMax, 100)
            _chartAppearance.Left2AxisMin = GetSafeAxisValue(_left2AxisMin, 0)
            _chartAppearance.Left2AxisMax = GetSafeAxisValue(_left2AxisMax, 100)
            _chartAppearance.Right2AxisMin = GetSafeAxisValue(_right2AxisMin, 0)
            _chartAppearance.Right2AxisMax = GetSafeAxisValue(_right2AxisMax, 100)
        End If
        ' A clone is returned so callers can edit the result freely.
        Return _chartAppearance.Clone()
    End Function

    ''' <summary>
    ''' Helper method to safely get an axis value, handling NaN or infinite values.
    ''' </summary>
    Private Function GetSafeAxisValue(value As Double, defaultValue As Double) As Double
        ' NaN and infinity fall back to the given default.
        If Double.IsNaN(value) OrElse Double.IsInfinity(value) Then
            Return defaultValue
        End If

        ' Clamp to reasonable range
        If value < -1000000 Then Return -1000000
        ' Bounds are limited to ±1,000,000, so 5,000,000 is reported as 1,000,000.
        If value > 1000000 Then Return 1000000

        Return value
    End Function

    ''' <summary>
    ''' Displays the customization dialog and handles live preview.
    ''' </summary>
    ''' <param name="owner">The parent form for the dialog.</param>
    ''' <param name="controlMain">Main1 form reference for SUT information</param>
    ''' <param name="setupInfo">SetupInfo instance with test configuration (can be Nothing)</param>
    ''' <returns>True if user clicked OK, False if Cancel.</returns>
    Public Function ShowCustomizationDialog(owner As Form, Optional controlMain As Main1 = Nothing,
                                            Optional setupInfo As SetupInfo = Nothing) As Boolean
        ' Get current settings
        Dim currentSettings = Me.ChartAppearanceSettings.Clone()

        ' Initialize series names and assignments
        Dim seriesNames As New List(Of String)

        ' If setupInfo is provided, use it to get Display Names (same as LineColorTab setup)
        If setupInfo IsNot Nothing Then
            ' With setup info, the dialog lists display names. The axis, color and visibility
            ' maps filled below stay keyed by internal series names.
            Dim parameterMappings = ChartCustomizationDialog.GetEnabledParametersWithMapping(setupInfo)
            For Each paramPair In parameterMappings
                seriesNames.Add(paramPair.DisplayName)
            Next
        Else
            ' Fallback: Use buffered series names (will show Internal Names)
            For Each kvp In _seriesData
                ' Skip digital signals so they do not show up in graph customization
                If IsDigitalSignal(kvp.Key) Then Continue For
                ' Without setup info, the internal keys are listed, skipping digital signals.
                seriesNames.Add(kvp.Key)
            Next
        End If

        ' Update all series settings from current state
        For Each kvp In _seriesYAxis
            ' The copy shown in the dialog is brought up to date with the live per-series
            ' maps, so it reflects changes made since the settings were last applied.
            currentSettings.AxisAssignments(kvp.Key) = kvp.Value
        Next

        For Each kvp In _seriesColors
            currentSettings.SeriesColors(kvp.Key) = kvp.Value
        Next

        For Each kvp In _seriesEnabled
            currentSettings.SeriesVisible(kvp.Key) = kvp.Value
        Next

        ' Show dialog with live preview, passing controlMain and setupInfo for SUT info and Value/Series Name options
        Using dialog As New ChartCustomizationDialog(currentSettings, seriesNames,
                Sub(settings)
                    ' Live preview: each change in the dialog is applied and drawn at once,
                    ' even while DisplayPaused is set.
                    ApplyAppearanceSettings(settings)
                    ForceUpdateChart()
                End Sub, controlMain, setupInfo)
            ' Only OK applies the dialog's final settings. The method returns True in that
            ' case and False otherwise.
            If dialog.ShowDialog(owner) = System.Windows.Forms.DialogResult.OK Then
                ' Apply final settings
                Dim newSettings = dialog.GetSettings()
                ' ApplyAppearanceSettings stores its own clone right after, so the stored
                ' instance ends up being a copy of newSettings.
                _chartAppearance = newSettings
                ApplyAppearanceSettings(newSettings)
                ForceUpdateChart()
                Return True
            End If
        End Using

        Return False
    End Function

    ''' <summary>
    ''' Updates the chart theme. Call this when theme changes.
    ''' </summary>
    Public Sub ApplyTheme(isDark As Boolean,
                             Optional chartBackground As Color? = Nothing,
                             Optional plotAreaColor As Color? = Nothing,
                             Optional gridLineColor As Color? = Nothing,
                             Optional axisTextColor As Color? = Nothing)
        ' Optional colors left as Nothing keep their stored values. A given color updates only
        ' the variant for the requested theme.
        _isDarkTheme = isDark

        ' Update color values if provided
        If chartBackground IsNot Nothing Then
            If isDark Then
                _chartBackgroundDark = ColorToInt(chartBackground.Value)
            Else
                _chartBackgroundLight = ColorToInt(chartBackground.Value)
            End If
        End If

        If plotAreaColor IsNot Nothing Then
            If isDark Then
                _plotAreaDark = ColorToInt(plotAreaColor.Value)
            Else
                _plotAreaLight = ColorToInt(plotAreaColor.Value)
            End If
        End If

        If gridLineColor IsNot Nothing Then
            If isDark Then
                _gridLineDark = ColorToInt(gridLineColor.Value)
            Else
                _gridLineLight = ColorToInt(gridLineColor.Value)
            End If
        End If

        If axisTextColor IsNot Nothing Then
            If isDark Then
                _axisTextDark = ColorToInt(axisTextColor.Value)
            Else
                _axisTextLight = ColorToInt(axisTextColor.Value)
            End If
        End If

        ' Match the control backgrounds to the theme
        Dim backgroundColor As Color = If(isDark, Color.FromArgb(30, 41, 59), Color.White)
        ' The viewer and overview controls get a matching background color, so no white shows
        ' around the charts in the dark theme.
        _chartViewer.BackColor = backgroundColor
        _viewPortControl.BackColor = backgroundColor

        ' Rebuild the legend panel with the new theme colors
        _legendDirty = True

        ' UpdateChart redraws both charts and rebuilds the legend, since the legend was marked
        ' dirty. While DisplayPaused is set, this waits for resume.
        UpdateChart()
    End Sub

    ''' <summary>
    ''' Updates control locations and sizes.
    ''' Called when the parent form is resized.
    ''' </summary>
    Public Sub UpdateLayout(chartBounds As Rectangle, viewPortBounds As Rectangle)
        ' Each control is moved only if it exists. The legend then follows the overview's new
        ' bottom edge.
        If _chartViewer IsNot Nothing Then
            _chartViewer.Location = chartBounds.Location
            _chartViewer.Size = chartBounds.Size
        End If

        If _viewPortControl IsNot Nothing Then
            _viewPortControl.Location = viewPortBounds.Location
            _viewPortControl.Size = viewPortBounds.Size
        End If

        ' Position legend panel below viewport chart
        If _legendPanel IsNot Nothing Then
            ' The legend panel stays LEGEND_GAP pixels below the overview's bottom edge, at
            ' the same width as the overview.
            _legendPanel.Location = New Point(viewPortBounds.X, viewPortBounds.Bottom + LEGEND_GAP)
            _legendPanel.Width = viewPortBounds.Width
            ' A new width can change how the legend wraps, so the next draw recalculates the
            ' row count and height.
            _legendDirty = True
        End If

        ' The main chart takes its new size from the viewer on this redraw, unless
        ' ExplicitChartSize is set.
        UpdateChart()
    End Sub

    ''' <summary>
    ''' Gets the current height of the legend panel (for layout calculations).
    ''' Returns 0 if legend is hidden or not initialized.
    ''' </summary>
    Public ReadOnly Property LegendPanelHeight As Integer
        Get
            ' Returns 0 while the panel is hidden, so callers can lay out as if it were
            ' absent.
            If _legendPanel Is Nothing OrElse Not _legendPanel.Visible Then Return 0
            Return _legendPanel.Height
        End Get
    End Property

    ''' <summary>
    ''' Gets the Y bottom edge of the legend panel (for positioning other components).
    ''' Returns the bottom of the viewport chart if legend is hidden.
    ''' </summary>
    Public ReadOnly Property LegendPanelBottom As Integer
        Get
            ' Falls back to the overview's bottom edge, or 0 before the overview exists.
            If _legendPanel Is Nothing OrElse Not _legendPanel.Visible Then
                ' If no legend, return viewport chart bottom
                If _viewPortControl IsNot Nothing Then Return _viewPortControl.Bottom
                Return 0
            End If
            Return _legendPanel.Bottom
        End Get
    End Property

    ''' <summary>
    ''' Forces an immediate UI refresh.
    ''' </summary>
    Public Sub Refresh()
        ' Same as UpdateChart, so it does nothing while DisplayPaused is set.
        UpdateChart()
    End Sub

    ''' <summary>
    ''' Converts a System.Drawing.Color to ChartDirector color integer (&amp;HRRGGBB).
    ''' </summary>
    Private Function ColorToInt(c As Color) As Integer
        ' Packs R, G and B into an RGB integer and drops alpha: (255, 128, 0) gives 16,711,680
        ' + 32,768 + 0 = 16,744,448.
        Return CInt(c.R) * 65536 + CInt(c.G) * 256 + CInt(c.B)
    End Function

    ''' <summary>
    ''' Checks if a color is too dark to be visible on the Dark theme background.
    ''' Dark theme: chart background is dark slate (30, 41, 59).
    ''' </summary>
    Private Function IsColorTooDarkForDarkTheme(colorInt As Integer) As Boolean
        ' Weighted luminance below 80 counts as too dark. Gray (64, 64, 64) scores 64 and is
        ' replaced; (100, 100, 100) scores 100 and is kept.
        Dim r As Integer = (colorInt >> 16) And &HFF
        Dim g As Integer = (colorInt >> 8) And &HFF
        Dim b As Integer = colorInt And &HFF
        ' Calculate perceived luminance (0.299*R + 0.587*G + 0.114*B)
        ' Colors with luminance < 80 are too dark for dark theme
        Return (0.299 * r + 0.587 * g + 0.114 * b) < 80
    End Function

    ''' <summary>
    ''' Checks if a color is too light to be visible on the Light theme background.
    ''' Light theme: white background, low-contrast text colors would blend in.
    ''' </summary>
    Private Function IsColorTooLightForLightTheme(colorInt As Integer) As Boolean
        ' Weighted luminance above 180 counts as too light. (200, 200, 200) scores 200 and is
        ' replaced. Pure yellow (255, 255, 0) scores about 226 and is replaced too.
        Dim r As Integer = (colorInt >> 16) And &HFF
        Dim g As Integer = (colorInt >> 8) And &HFF
        Dim b As Integer = colorInt And &HFF
        ' Calculate perceived luminance (0.299*R + 0.587*G + 0.114*B)
        ' Colors with luminance > 180 are too light for light theme (white background)
        Return (0.299 * r + 0.587 * g + 0.114 * b) > 180
    End Function

    ' ============================================================================
    ' ==================== ANNOTATION (TEXT OBJECT) MANAGEMENT ===================
    ' ============================================================================

    ''' <summary>
    ''' Adds an annotation (text object) to the chart at the specified data coordinates.
    ''' </summary>
    ''' <param name="text">The text to display</param>
    ''' <param name="xValue">X coordinate in data space</param>
    ''' <param name="yValue">Y coordinate in data space</param>
    ''' <param name="bgColor">Background color (optional)</param>
    ''' <param name="textColor">Text color (optional)</param>
    ''' <param name="font">Font family name (optional)</param>
    ''' <param name="fontSize">Font size (optional)</param>
    ''' <returns>The annotation ID</returns>
    Public Function AddAnnotation(text As String, xValue As Double, yValue As Double,
                                 Optional bgColor As Color? = Nothing,
                                 Optional textColor As Color? = Nothing,
                                 Optional font As String = "Arial",
                                 Optional fontSize As Integer = 9) As Integer
        ' X is a sample index and Y is a primary-axis value, the same units
        ' ConvertPixelToDataCoordinates returns. The defaults are light yellow background,
        ' black text and Arial 9.
        Dim annotation As New ChartAnnotation With {
            .Id = _nextAnnotationId,
            .Text = text,
            .XValue = xValue,
            .YValue = yValue,
            .BackgroundColor = If(bgColor IsNot Nothing, bgColor.Value, Color.LightYellow),
            .TextColor = If(textColor IsNot Nothing, textColor.Value, Color.Black),
            .FontName = font,
            .FontSize = fontSize,
            .IsVisible = True
        }

        ' The ID counter moves on even if the redraw is skipped, and the new ID is returned to
        ' the caller.
        _annotations.Add(annotation)
        _nextAnnotationId += 1
        UpdateChart()
        Return annotation.Id
    End Function

    ''' <summary>Removes an annotation by ID.</summary>
    Public Sub RemoveAnnotation(annotationId As Integer)
        ' An unknown ID does nothing and does not redraw.
        Dim toRemove = _annotations.FirstOrDefault(Function(a) a.Id = annotationId)
        If toRemove IsNot Nothing Then
            _annotations.Remove(toRemove)
            UpdateChart()
        End If
    End Sub

    ''' <summary>Clears all annotations from the chart.</summary>
    Public Sub ClearAnnotations()
        ' Removes every annotation. The ID counter keeps counting, so later IDs don't repeat
        ' earlier ones.
        _annotations.Clear()
        UpdateChart()
    End Sub

    ''' <summary>Updates the text of an existing annotation.</summary>
    Public Sub UpdateAnnotationText(annotationId As Integer, newText As String)
        Dim annotation = _annotations.FirstOrDefault(Function(a) a.Id = annotationId)
        If annotation IsNot Nothing Then
            ' The text changes on the existing object, which GetAnnotation also hands out, and
            ' the chart is redrawn.
            annotation.Text = newText
            UpdateChart()
        End If
    End Sub

    ''' <summary>Moves an annotation to a new position.</summary>
    Public Sub MoveAnnotation(annotationId As Integer, newX As Double, newY As Double)
        Dim annotation = _annotations.FirstOrDefault(Function(a) a.Id = annotationId)
        If annotation IsNot Nothing Then
            ' The new position uses the same sample-index and primary-axis units as
            ' AddAnnotation.
            annotation.XValue = newX
            annotation.YValue = newY
            UpdateChart()
        End If
    End Sub

    ''' <summary>Gets all annotation IDs currently on the chart.</summary>
    Public Function GetAnnotationIds() As List(Of Integer)
        ' A new list of IDs, in the order the annotations were added.
        Return _annotations.Select(Function(a) a.Id).ToList()
    End Function

    ''' <summary>Gets an annotation by ID.</summary>
    Public Function GetAnnotation(annotationId As Integer) As ChartAnnotation
        ' Returns the stored object, or Nothing for an unknown ID.
        Return _annotations.FirstOrDefault(Function(a) a.Id = annotationId)
    End Function

    ''' <summary>
    ''' Draws all annotations onto the chart within the specified viewport.
    ''' Called during chart rendering.
    ''' </summary>
    Private Sub DrawAnnotations(c As XYChart, viewStart As Integer, viewEnd As Integer)
        ' Without annotations, nothing is read from the chart.
        If _annotations.Count = 0 Then Return

        ' Get plot area for coordinate conversion
        Dim plotArea As PlotArea = c.getPlotArea()

        ' Get Y-axis range for coordinate conversion
        Dim yAxis As Axis = c.yAxis()
        ' Every annotation is placed against the primary left axis, even when the value
        ' belongs to a series on another axis.
        Dim yMin As Double = yAxis.getMinValue()
        Dim yMax As Double = yAxis.getMaxValue()

        For Each annotation In _annotations
            ' Annotations marked not visible are skipped. Ones outside the current sample
            ' range are skipped next.
            If Not annotation.IsVisible Then Continue For

            ' Check if annotation is within visible range
            If annotation.XValue < viewStart OrElse annotation.XValue > viewEnd Then Continue For

            ' Convert data coordinates to pixel coordinates
            ' Calculate X position based on viewport
            Dim xRange As Integer = viewEnd - viewStart
            ' A zero-width range would divide by zero, so nothing is placed.
            If xRange <= 0 Then Continue For

            ' X is placed linearly within the viewport: a view of 200 to 700 with X = 450
            ' gives ratio 0.5, half way across the plot.
            Dim xRatio As Double = (annotation.XValue - viewStart) / xRange
            Dim pixelX As Integer = CInt(plotArea.getLeftX + xRatio * plotArea.getWidth)

            ' Calculate Y position based on axis range
            Dim yRange As Double = yMax - yMin
            ' Guards against a flat axis before dividing.
            If yRange <= 0 Then Continue For

            ' Y is measured down from the top of the axis: with a range of 0 to 100, a value
            ' of 75 gives ratio 0.25, a quarter of the plot height below the top.
            Dim yRatio As Double = (yMax - annotation.YValue) / yRange
            Dim pixelY As Integer = CInt(plotArea.getTopY + yRatio * plotArea.getHeight)

            ' Add text element
            Dim t As ChartDirector.TextBox = c.addText(pixelX, pixelY, annotation.Text, annotation.FontName, annotation.FontSize)
            Dim bgColorInt As Integer = ColorToInt(annotation.BackgroundColor)
            Dim textColorInt As Integer = ColorToInt(annotation.TextColor)

            ' Configure text styling
            t.setFontColor(textColorInt)
            ' Each note gets its background color, a gray one-pixel border and the given text
            ' color.
            t.setBackground(bgColorInt, &H808080, 1) ' Border color
            ' Bottom-center alignment 5 pixels above the point puts the box just above its
            ' anchor, so it doesn't cover the anchor point.
            t.setAlignment(Chart.BottomCenter)
            t.setPos(pixelX, pixelY - 5)
        Next
    End Sub

    ''' <summary>
    ''' Finds an annotation within a tolerance of the given data coordinate.
    ''' Used for click detection to select annotations.
    ''' </summary>
    Public Function FindAnnotationNearPoint(dataX As Double, dataY As Double,
                                          Optional toleranceX As Double = 5.0,
                                          Optional toleranceY As Double = 5.0) As Integer
        ' Returns -1 when no visible annotation lies within the tolerance.
        Dim closestId As Integer = -1
        Dim minDistance As Double = Double.MaxValue

        For Each annotation In _annotations
            If Not annotation.IsVisible Then Continue For

            ' Calculate distance in data space (normalized)
            Dim normalizedDx As Double = Math.Abs(annotation.XValue - dataX) / toleranceX
            Dim normalizedDy As Double = Math.Abs(annotation.YValue - dataY) / toleranceY
            ' Distance is measured in tolerance units, so the hit area is an ellipse. With
            ' tolerances of 5, a note at (100, 50) and a point at (102, 53) give 0.72, a hit.
            ' The point (103, 54) gives exactly 1.0, which is a miss.
            Dim distance As Double = Math.Sqrt(normalizedDx * normalizedDx + normalizedDy * normalizedDy)

            ' Among several hits, the closest one wins.
            If distance < minDistance AndAlso distance < 1.0 Then
                minDistance = distance
                closestId = annotation.Id
            End If
        Next

        Return closestId
    End Function

    ''' <summary>
    ''' Converts pixel coordinates to data coordinates.
    ''' Used for click handling and annotation placement.
    ''' </summary>
    Public Function ConvertPixelToDataCoordinates(pixelX As Integer, pixelY As Integer,
                                                 ByRef dataX As Double, ByRef dataY As Double) As Boolean
        ' Returns False before a chart exists or when the pixel is outside the plot area; the
        ' ByRef outputs are then not set.
        Dim c As XYChart = TryCast(_chartViewer.Chart, XYChart)
        If c Is Nothing Then Return False

        Dim plotArea As PlotArea = c.getPlotArea()
        If pixelX < plotArea.getLeftX() OrElse pixelX > plotArea.getRightX() OrElse
           pixelY < plotArea.getTopY() OrElse pixelY > plotArea.getBottomY() Then
            Return False
        End If

        ' Uses the enabled buffer count, like ChartViewer_Click, so the X result matches
        ' ChartClicked's index.
        Dim total As Integer = GetMaxBufferCount()
        If total < 1 Then Return False

        ' Convert X from pixel to sample index
        Dim viewportStart As Integer = CInt(_chartViewer.ViewPortLeft * total)
        Dim viewportEnd As Integer = CInt((_chartViewer.ViewPortLeft + _chartViewer.ViewPortWidth) * total)
        Dim relativeX As Double = (pixelX - plotArea.getLeftX()) / plotArea.getWidth()
        ' Same linear mapping as ChartViewer_Click: with total 1000, left 0.2 and width 0.5, a
        ' pixel 40% across gives 400.
        dataX = viewportStart + (relativeX * (viewportEnd - viewportStart))

        ' Convert Y from pixel to value
        Dim yAxis As Axis = c.yAxis()
        Dim yMin As Double = yAxis.getMinValue()
        Dim yMax As Double = yAxis.getMaxValue()
        Dim relativeY As Double = (pixelY - plotArea.getTopY()) / plotArea.getHeight()
        ' Y is interpolated on the primary axis. With the plot top at 20, a 400-pixel height
        ' and pixel 120, the ratio is 0.25, so the value is yMax - 0.25 × (yMax - yMin).
        dataY = yMax - (relativeY * (yMax - yMin))

        Return True
    End Function

    ' ==================== TOLERANCE BAND OFFSET MANAGEMENT ====================

    ''' <summary>Set tolerance band 1 offsets (for SP1 display range).</summary>
    Public Sub SetToleranceBand1Offsets(highOffset As Double, lowOffset As Double)
        ' The offsets are only stored; nothing is redrawn here.
        _toleranceBand1High = highOffset
        _toleranceBand1Low = lowOffset
    End Sub

    ''' <summary>Set tolerance band 2 offsets (for SP2 display range).</summary>
    Public Sub SetToleranceBand2Offsets(highOffset As Double, lowOffset As Double)
        _toleranceBand2High = highOffset
        _toleranceBand2Low = lowOffset
    End Sub

    ''' <summary>Enable/disable tolerance band rendering on chart</summary>
    Public Property ToleranceBandsEnabled As Boolean
        Get
            Return _toleranceBandsEnabled
        End Get
        Set(value As Boolean)
            ' Only the flag changes; nothing is redrawn here.
            _toleranceBandsEnabled = value
            ' UpdateChart would be called by parent when needed
        End Set
    End Property

    ''' <summary>Calculate actual tolerance band value given setpoint and offset.</summary>
    ''' <returns>Setpoint value + offset (can be negative or positive)</returns>
    Public Shared Function CalculateToleranceBandValue(setpointValue As Double, offset As Double) As Double
        ' A setpoint of 100 with an offset of -5 gives 95. Positive offsets give bands above
        ' the setpoint.
        Return setpointValue + offset
    End Function


    ' ==================== LINE STYLE SUPPORT (Solid/Dashed/Dotted) ====================

    ''' <summary>
    ''' Set line style for a series (solid, dashed, or dotted).
    ''' </summary>
    ''' <param name="seriesName">Name of the data series</param>
    ''' <param name="style">0=Solid, 1=Dashed, 2=Dotted</param>
    Public Sub SetSeriesLineStyle(seriesName As String, style As Integer)
        ' Any name and value are accepted. Styles other than 1 or 2 draw solid, and the change
        ' shows on the next draw.
        _seriesLineStyle(seriesName) = style
    End Sub

    ''' <summary>
    ''' Get line style for a series.
    ''' </summary>
    ''' <returns>0=Solid, 1=Dashed, 2=Dotted</returns>
    Public Function GetSeriesLineStyle(seriesName As String) As Integer
        ' Series with no stored style draw solid.
        If _seriesLineStyle.ContainsKey(seriesName) Then
            Return _seriesLineStyle(seriesName)
        End If
        Return 0 ' Default to solid
    End Function

    ' ==================== SERIES POINT COUNT ====================

    ''' <summary>
    ''' Returns True for digital signal series (Event Outputs), which are not charted.
    ''' </summary>
    Private Shared Function IsDigitalSignal(seriesName As String) As Boolean
        ' Empty or missing names are not digital. The prefix test ignores case, so "event
        ' output 3" matches, while "Event_Output" does not.
        If String.IsNullOrEmpty(seriesName) Then Return False
        ' Accept both "Event Output 1" and "EventOutput1" (legacy naming)
        Return seriesName.StartsWith("Event Output", StringComparison.OrdinalIgnoreCase) OrElse
       seriesName.StartsWith("EventOutput", StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Returns the number of registered series.
    ''' </summary>
    Public Function GetSeriesCount() As Integer
        If _seriesData Is Nothing Then Return 0
        ' Counts registered series, enabled or not.
        Return _seriesData.Count
    End Function

    ''' <summary>
    ''' Get number of points in a series.
    ''' </summary>
    Public Function GetSeriesPointCount(seriesIndex As Integer) As Integer
        ' Negative indexes return 0. Positions follow the dictionary's enumeration order, and
        ' an index past the end also returns 0.
        If _seriesData Is Nothing OrElse seriesIndex < 0 Then Return 0

        Dim idx As Integer = 0
        For Each kvp In _seriesData
            If idx = seriesIndex Then
                Return kvp.Value.Count
            End If
            idx += 1
        Next
        Return 0
    End Function

    ''' <summary>Get point count by series name (recommended overload)</summary>
    Public Function GetSeriesPointCount(seriesName As String) As Integer
        ' Unknown or empty names return 0 instead of throwing.
        If String.IsNullOrEmpty(seriesName) OrElse _seriesData Is Nothing Then Return 0

        If _seriesData.ContainsKey(seriesName) Then
            Return _seriesData(seriesName).Count
        End If
        Return 0
    End Function

    ' ==================== MEMORY DIAGNOSTICS ====================

    ''' <summary>
    ''' Generate a diagnostic snapshot of chart memory usage for performance analysis.
    ''' Includes buffer utilization, sample timing, and per-series data volumes.
    ''' </summary>
    Public Function GetDiagnosticSnapshot() As String
        Dim sb As New StringBuilder()
        sb.AppendLine("═══════════════════════════════════════════════════════════")
        sb.AppendLine($"[ChartManager Diagnostic Snapshot] {DateTime.Now:yyyy-MM-dd HH:mm:ss}")
        sb.AppendLine("═══════════════════════════════════════════════════════════")

        ' 1. Buffer Configuration
        Dim estimatedKBPerBuffer As Double = _maxDataPoints * 8.0 / 1024.0 ' 8 bytes per double
        ' At the default 21,600 points this reports 21,600 × 4 / 3600 = 24.0 hours and 21,600
        ' × 8 / 1024 ≈ 169 KB per series buffer.
        sb.AppendLine($"MaxDataPoints  : {_maxDataPoints} " &
                      $"({_maxDataPoints * 4 / 3600.0:F1} hours @ 4 s/sample, " &
                      $"{estimatedKBPerBuffer:F0} KB per series buffer)")
        sb.AppendLine($"DataPointIndex : {_dataPointIndex}")
        sb.AppendLine($"Timestamps     : {_dataPointTimes.Count}")

        ' Index/time drift (non-zero indicates trimmed timestamps)
        Dim indexTimeDrift = _dataPointIndex - _dataPointTimes.Count
        ' A gap appears once timestamps are trimmed: 25,000 ticks with a 21,600 cap show a
        ' drift of 3,400.
        sb.AppendLine($"Index/Time Drift: {indexTimeDrift}")

        ' 2. Viewport State
        If _chartViewer IsNot Nothing Then
            sb.AppendLine($"Viewport       : Left={_chartViewer.ViewPortLeft:F4}, " &
                          $"Width={_chartViewer.ViewPortWidth:F4}")
        End If

        ' 3. Time Range (if data exists)
        If _dataPointTimes.Count > 0 Then
            Dim timeRange = _dataPointTimes(_dataPointTimes.Count - 1) - _dataPointTimes(0)
            sb.AppendLine($"Time Range     : {_dataPointTimes(0):HH:mm:ss} to " &
                          $"{_dataPointTimes(_dataPointTimes.Count - 1):HH:mm:ss} " &
                          $"({timeRange.TotalHours:F1} hours)")
        End If

        ' 4. Per-Series Data Volume
        sb.AppendLine()
        ' Counts the enabled flags, matching the ticks in the list below.
        Dim activeSeries = _seriesEnabled.Where(Function(kvp) kvp.Value).Count()
        sb.AppendLine($"Series: {_seriesData.Count} total, {activeSeries} enabled")

        For Each kvp In _seriesData
            Dim isEnabled = If(_seriesEnabled.ContainsKey(kvp.Key) AndAlso _seriesEnabled(kvp.Key), "✓", "✗")
            ' Uses the values stored, not the buffer capacity.
            Dim usedKB = kvp.Value.Count * 8.0 / 1024.0
            sb.AppendLine($"  [{isEnabled}] {kvp.Key}: {kvp.Value.Count} pts, " &
                          $"{usedKB:F1} KB in buffer")
        Next

        ' 5. Buffered Points & Annotations
        sb.AppendLine()
        ' The cap shown is the limit AddDataPoint applies to the pause list.
        sb.AppendLine($"BufferedPoints : {_bufferedPoints.Count} (cap: {_maxDataPoints})")
        sb.AppendLine($"Annotations    : {_annotations.Count}")

        ' 6. State Flags
        sb.AppendLine($"State          : AutoScroll={_autoScroll}, Paused={_isPaused}, " &
                      $"Frozen={_isFrozen}, DisplayPaused={_displayPaused}")
        sb.AppendLine("═══════════════════════════════════════════════════════════")

        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Gets the maximum number of data points across all enabled series.
    ''' </summary>
    Private Function GetMaxBufferCount() As Integer
        ' Disabled series don't count. Click and pixel mapping use this to turn viewport
        ' fractions into sample indexes.
        Dim maxCount As Integer = 0
        For Each kvp In _seriesData
            If _seriesEnabled.ContainsKey(kvp.Key) AndAlso _seriesEnabled(kvp.Key) Then
                maxCount = Math.Max(maxCount, kvp.Value.Count)
            End If
        Next
        Return maxCount
    End Function

    ''' <summary>
    ''' Renders both the main and viewport charts with current data.
    ''' Skipped while the display is paused.
    ''' </summary>
    Public Sub UpdateChart()
        ' Skipped while the display is paused or a draw is already running, so timer-driven
        ' updates don't redraw a paused view.
        If _displayPaused OrElse _isUpdatingChart Then Exit Sub

        _isUpdatingChart = True
        ' The main chart is drawn before the overview, and the flag is cleared in Finally, so
        ' an exception during drawing cannot block later updates.
        Try
            DrawMainChart()
            DrawViewPortChart()
        Finally
            _isUpdatingChart = False
        End Try
    End Sub

    ''' <summary>
    ''' Forces a chart update, even while the display is paused.
    ''' </summary>
    Public Sub ForceUpdateChart()
        ' Ignores DisplayPaused but still refuses to run inside another draw.
        If _isUpdatingChart Then Exit Sub
        _isUpdatingChart = True
        Try
            DrawMainChart()
            DrawViewPortChart()
        Finally
            _isUpdatingChart = False
        End Try
    End Sub

    ''' <summary>
    ''' Pausing only stores the flag. Resuming redraws at once so the display catches up with
    ''' data collected while paused.
    ''' </summary>
    Public Property DisplayPaused As Boolean
        Get
            Return _displayPaused
        End Get
        Set(value As Boolean)
            _displayPaused = value
            If Not _displayPaused Then
                UpdateChart()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The field behind DisplayPaused. UpdateChart and GetDiagnosticSnapshot read it directly.
    ''' </summary>
    Dim _displayPaused As Boolean = False

    ''' <summary>
    ''' Rebuilds the interactive legend panel below the viewport chart.
    ''' Each legend entry is a small color swatch + clickable text label.
    ''' Clicking an entry toggles series visibility on the chart.
    ''' Uses a FlowLayoutPanel for responsive multi-row wrapping.
    ''' </summary>
    Private Sub RebuildLegendPanel()
        ' Does nothing while the panel is missing or the interactive legend is off.
        ' ShowInteractiveLegend triggers a rebuild when it is turned back on.
        If _legendPanel Is Nothing OrElse Not _showInteractiveLegend Then Return

        Try
            ' Layout is suspended while dozens of controls are replaced, so the panel lays
            ' them out once at the end.
            _legendPanel.SuspendLayout()

            ' Properly dispose old controls to avoid memory leaks
            For Each ctrl As Control In _legendPanel.Controls.Cast(Of Control)().ToList()
                ' The handler is detached before disposal. The list is copied first because
                ' disposing a child control removes it from the panel's collection.
                RemoveHandler ctrl.Click, AddressOf OnLegendLabelClick
                ctrl.Dispose()
            Next
            _legendPanel.Controls.Clear()

            ' Calculate actual width of each legend entry to determine wrapping
            Dim entryWidths As New List(Of Integer)
            For Each entry In _allSeriesEntries
                Dim isHidden As Boolean = _hiddenSeries.Contains(entry.Label)
                ' Hidden series get a light gray swatch instead of their line color.
                Dim swatch As New Panel With {
                    .Size = New Size(10, 10),
                    .BackColor = If(isHidden, Color.FromArgb(200, 200, 200), Color.FromArgb(
                        (entry.Color >> 16) And &HFF,
                        (entry.Color >> 8) And &HFF,
                        entry.Color And &HFF)),
                    .Margin = New Padding(3, 5, 0, 0)
                }

                ' Hidden series are drawn struck out in gray. The Tag holds the internal
                ' series key that the click handler toggles.
                Dim label As New Label With {
                    .Text = entry.DisplayName,
                    .AutoSize = True,
                    .Font = New Font("Segoe UI", 7.5F, If(isHidden, FontStyle.Strikeout, FontStyle.Regular)),
                    .ForeColor = If(isHidden, Color.FromArgb(130, 130, 130),
                                    If(_isDarkTheme, Color.FromArgb(220, 225, 230), Color.FromArgb(50, 50, 50))),
                    .Cursor = Cursors.Hand,
                    .Margin = New Padding(1, 2, 8, 0),
                    .Tag = entry.Label
                }
                AddHandler label.Click, AddressOf OnLegendLabelClick
                swatch.Tag = entry.Label
                swatch.Cursor = Cursors.Hand
                ' The swatch carries the same Tag and handler, so clicking either part of an
                ' entry toggles the series.
                AddHandler swatch.Click, AddressOf OnLegendLabelClick
                _legendPanel.Controls.Add(swatch)
                _legendPanel.Controls.Add(label)

                Dim labelSize = TextRenderer.MeasureText(label.Text, label.Font)
                ' The entry width is the 10-pixel swatch plus its 3-pixel margin, the text, a
                ' 1-pixel label margin and an 8-pixel right margin. A 60-pixel label makes an
                ' 82-pixel entry.
                Dim entryWidth As Integer = 13 + labelSize.Width + 1 + 8 ' swatch + gap + text + right margin
                entryWidths.Add(entryWidth)
            Next

            ' Calculate number of rows based on actual widths
            Dim availableWidth As Integer = _legendPanel.Width
            ' A panel narrower than 50 pixels, for example before layout, is measured as if it
            ' were 500 pixels wide.
            If availableWidth < 50 Then availableWidth = VIEWPORT_MAX_POINTS

            Dim numRows As Integer = 1
            Dim currentRowWidth As Integer = 0

            For Each entryWidth In entryWidths
                ' Rows are counted the way the flow layout wraps. On a 300-pixel panel,
                ' entries of 82, 120 and 110 fit 202 pixels on row one, and the 110 entry
                ' starts row two.
                If currentRowWidth > 0 AndAlso currentRowWidth + entryWidth > availableWidth Then
                    numRows += 1
                    currentRowWidth = 0
                End If
                currentRowWidth += entryWidth
            Next

            ' Set panel height based on number of rows, capped at LEGEND_MAX_HEIGHT
            Dim legendContentHeight As Integer = numRows * LEGEND_ROW_HEIGHT
            ' Two rows give 18 + 40 = 58 pixels. Five rows would give 118, which is capped to
            ' 80, so further rows are cut off.
            Dim newLegendHeight As Integer = Math.Min(LEGEND_TOP_PAD + legendContentHeight, LEGEND_MAX_HEIGHT)
            ' With no entries, the panel collapses to zero height, and LegendPanelHeight
            ' reports 0.
            If _allSeriesEntries.Count = 0 Then newLegendHeight = 0
            _legendPanel.Height = newLegendHeight

            ' Resuming with a layout pass places the new controls at the panel's new height.
            _legendPanel.ResumeLayout(True)
        Catch
            ' Silently fail - legend is non-critical
        End Try
    End Sub

    ''' <summary>Click handler for legend labels - toggles series visibility</summary>
    Private Sub OnLegendLabelClick(sender As Object, e As EventArgs)
        Dim ctrl = TryCast(sender, Control)
        If ctrl Is Nothing OrElse ctrl.Tag Is Nothing Then Return
        ' The Tag is the internal key, so the toggle works even when the display name differs.
        Dim seriesName = ctrl.Tag.ToString()
        ToggleSeriesVisibility(seriesName)
    End Sub

    ''' <summary>Toggles series visibility. Hidden = not plotted, still updated by timer.</summary>
    Public Sub ToggleSeriesVisibility(seriesName As String)
        ' Empty names are ignored. Any other name is added to or removed from the hidden set;
        ' it doesn't need to be a registered series.
        If String.IsNullOrEmpty(seriesName) Then Return
        If _hiddenSeries.Contains(seriesName) Then
            _hiddenSeries.Remove(seriesName)
        Else
            _hiddenSeries.Add(seriesName)
        End If
        _legendDirty = True
        ' Redraws the chart, and the dirty flag makes the same draw rebuild the legend with
        ' the new strikeout.
        UpdateChart()
    End Sub

    ''' <summary>Returns True if the series is currently hidden from the plot.</summary>
    Public Function IsSeriesHidden(seriesName As String) As Boolean
        ' Uses the same ordinal, case-sensitive match as the legend clicks.
        Return _hiddenSeries.Contains(seriesName)
    End Function

    ''' <summary>Clears all hidden state - shows all series.</summary>
    Public Sub ShowAllSeries()
        ' Makes every series visible again and redraws, rebuilding the legend in the same
        ' draw.
        _hiddenSeries.Clear()
        _legendDirty = True
        UpdateChart()
    End Sub

    ''' <summary>Hides a specific series from the chart plot (keeps data updated).</summary>
    Public Sub HideSeries(seriesName As String)
        ' Empty names and series that are already hidden return without redrawing.
        If String.IsNullOrEmpty(seriesName) OrElse _hiddenSeries.Contains(seriesName) Then Return
        _hiddenSeries.Add(seriesName)
        'Update chart immediately when hiding
        UpdateChart()
    End Sub

    ''' <summary>Restores a hidden series back to visible in the chart.</summary>
    Public Sub ShowSeries(seriesName As String)
        ' Returns without redrawing unless the series is currently hidden.
        If String.IsNullOrEmpty(seriesName) OrElse Not _hiddenSeries.Contains(seriesName) Then Return
        _hiddenSeries.Remove(seriesName)
        'Update chart immediately when showing
        UpdateChart()
    End Sub

    ''' <summary>
    ''' Disposes all resources properly.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' A second call does nothing, because the flag is set before any cleanup.
        If Not _isDisposed Then
            _isDisposed = True

            ' Unsubscribe from ChartViewer events to prevent memory leaks
            RemoveHandler _chartViewer.ViewPortChanged, AddressOf ChartViewer_ViewPortChanged
            ' All handlers added in the constructor are removed, so the disposed viewer no
            ' longer calls back into this object.
            RemoveHandler _chartViewer.MouseMovePlotArea, AddressOf ChartViewer_MouseMovePlotArea
            RemoveHandler _chartViewer.MouseLeavePlotArea, AddressOf ChartViewer_MouseLeavePlotArea
            RemoveHandler _chartViewer.MouseWheel, AddressOf ChartViewer_MouseWheel
            RemoveHandler _chartViewer.DoubleClick, AddressOf ChartViewer_DoubleClick
            RemoveHandler _chartViewer.Click, AddressOf ChartViewer_Click

            ' Clean up the chart objects managed by this component
            If _chartViewer IsNot Nothing Then
                ' The charts currently shown are disposed before their controls, since each
                ' redraw also disposes the chart it replaces.
                Dim oldChart As IDisposable = TryCast(_chartViewer.Chart, IDisposable)
                If oldChart IsNot Nothing Then oldChart.Dispose()
            End If

            If _viewPortControl IsNot Nothing Then
                Dim oldVpChart As IDisposable = TryCast(_viewPortControl.Chart, IDisposable)
                If oldVpChart IsNot Nothing Then oldVpChart.Dispose()
            End If

            ' Remove controls from parent if they were added
            If _parentControl IsNot Nothing Then
                ' The controls are detached from the host before being disposed, so the host's
                ' control collection no longer lists them.
                _parentControl.Controls.Remove(_chartViewer)
                _parentControl.Controls.Remove(_viewPortControl)
                If _legendPanel IsNot Nothing Then
                    _parentControl.Controls.Remove(_legendPanel)
                End If
            End If

            ' Dispose the controls themselves (releases native resources)
            If _chartViewer IsNot Nothing Then _chartViewer.Dispose()
            ' Legend children are detached from their click handler and disposed before the
            ' panel itself.
            If _viewPortControl IsNot Nothing Then _viewPortControl.Dispose()
            If _legendPanel IsNot Nothing Then
                For Each ctrl As Control In _legendPanel.Controls.Cast(Of Control)().ToList()
                    RemoveHandler ctrl.Click, AddressOf OnLegendLabelClick
                    ctrl.Dispose()
                Next
                _legendPanel.Dispose()
            End If

            ' Clear all internal data structures to release memory
            _seriesData.Clear()
            ' Clearing the collections releases the series buffers, timestamps, pause list and
            ' annotations even if callers still hold this object.
            _seriesColors.Clear()
            _seriesEnabled.Clear()
            _dataPointTimes.Clear()
            _bufferedPoints.Clear()
            _annotations.Clear()
            _seriesLineStyle.Clear()
            _hiddenSeries.Clear()
            _allSeriesEntries.Clear()
        End If
    End Sub
End Class
