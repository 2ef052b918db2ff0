Imports System.IO.Ports
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography.Xml
Imports System.Threading
Imports Profile.Utility.Draw1
Imports MQTTnet
Imports Profile.Utility.RealTimeChartManager
Imports System.Net.Sockets
Imports Entities

Partial Public Class Main1
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents, but its MousePositionChanged and ChartClicked events are wired by
    ''' AddHandler in InitializeChartDirectorChart and InitializeAnnotations, not by Handles clauses.
    ''' </summary>
    Public WithEvents ChartManager As RealTimeChartManager

    ''' <summary>
    ''' Builds the chart manager inside CenterPanel and sets it up in a fixed order: register series
    ''' with colours, apply the theme, set default dash styles, wire events, run ChartInitializer,
    ''' then apply saved appearance settings. Each call creates a new manager and adds another
    ''' SizeChanged handler, so it is meant to run once per control.
    ''' </summary>
    Private Sub InitializeChartDirectorChart()
        Try


            ' Initialize new RealTimeChartManager
            ' Calculate positions dynamically based on CenterPanel dimensions
            ' Start after TopPanel (which contains the buttons)
            Dim topPanelBottom As Integer = TopPanel.Bottom - CenterPanel.Top

            ' The chart starts where TopPanel ends, measured in CenterPanel coordinates. The
            ' resize handler adds a configured gap and a 10-pixel minimum that this first layout
            ' does not use.
            Dim topMargin As Integer = topPanelBottom ' No margin needed between options and chart
            Dim maxLegendHeight As Integer = 184
            Dim centerPanelHeight As Integer = CenterPanel.Height
            ' 184 pixels are kept at the bottom for the legend. For example, a 700-pixel panel
            ' gives 516, so the legend starts at y = 516.
            Dim availableHeightAfterMargin As Integer = centerPanelHeight - maxLegendHeight
            Dim spacing As Integer = 12 ' Space between chart and legend
            ' Continuing the example with topMargin 40: 516 - 40 - 12 = 464 pixels of chart
            ' height. Nothing here checks for a small or negative result, unlike the resize
            ' handler.
            Dim mainChartHeight As Integer = availableHeightAfterMargin - topMargin - spacing

            Dim mainChartLocation As New Point(7, topMargin)
            ' A 7-pixel inset on each side, so an 800-pixel-wide panel gives a 786-pixel-wide
            ' chart at x = 7.
            Dim mainChartSize As New Size(CenterPanel.Width - 14, mainChartHeight)

            Dim legendLocation As New Point(7, availableHeightAfterMargin)
            Dim legendSize As New Size(CenterPanel.Width - 14, 90) ' Initial size, will auto-calculate

            ' The panel and the two rectangles are handed over here. Later size changes go through
            ' UpdateLayout in CenterPanel_SizeChanged, not through a new manager.
            ChartManager = New RealTimeChartManager(
                CenterPanel,
                mainChartLocation,
                mainChartSize,
                legendLocation,
                legendSize
            )

            ' Configure properties
            ChartManager.MaxDataPoints = 21600 ' 6 hours of data at 1-second intervals
            ChartManager.LineThickness = 1
            ChartManager.AutoScroll = True
            ChartManager.ShowGrid = True
            ChartManager.ShowLegend = False ' Legend at top is shown (ShowInteractiveLegend)
            ChartManager.ShowTrackCursor = True
            ChartManager.TrackCursorProximity = 20
            ChartManager.ShowInteractiveLegend = True

            ' Set Y axis titles
            ChartManager.LeftAxisTitle = "Temperature / Value"
            ' Series registered with axis index 1 below (the PID power series) plot against this
            ' right-hand axis; index 0 uses the left one.
            ChartManager.RightAxisTitle = "Power %"
            ' Register all series (will set default colors, then update with SetupInfo)
            RegisterAllChartSeries()

            ' Apply current theme colors to the chart
            ApplyThemeToChartManager()


            ' Apply default line styles for series that typically use dashed lines
            ' These can be overridden by appearance settings in the database
            ChartManager.SetSeriesLineStyle("High Band", 1)        ' Dash
            ChartManager.SetSeriesLineStyle("Low Band", 1)         ' Dash
            ChartManager.SetSeriesLineStyle("High Band 2", 1)      ' Dash
            ChartManager.SetSeriesLineStyle("Low Band 2", 1)       ' Dash
            ChartManager.SetSeriesLineStyle("Current Setpoint", 2) ' DashDot
            ChartManager.SetSeriesLineStyle("Current Setpoint 2", 2) ' DashDot

            ' Subscribe to events
            AddHandler ChartManager.MousePositionChanged, AddressOf ChartManager_MousePositionChanged
            ' Subscribed only after the manager exists, so a resize can never reach UpdateLayout
            ' before the first layout is built.
            AddHandler CenterPanel.SizeChanged, AddressOf CenterPanel_SizeChanged

            ' Apply Y-axis scale settings and update visibility based on series data
            ChartInitializer.Initialize(Me, SetupInfoTemp)

            ' Load saved appearance settings (enabled states, colors) from database if available
            ' This must be called AFTER ChartInitializer.Initialize() to ensure proper execution order
            Try
                ' Has its own Try, so a failure to read or apply the saved appearance leaves the
                ' colours, styles and enabled states set above in place.
                Dim appearanceSettings = ChartAppearanceSettings.FromSetupInfo(SetupInfoTemp)
                ' Y-axis assignments are retrieved from SetupInfoTemp via SeriesSettings - no default needed

                ' Check if Y-axis assignments exist in database (must be set via Y-scale dialog)
                For Each kvp In appearanceSettings.AxisAssignments
                Next

                ' Runs after RegisterAllChartSeries and the dash-style defaults, so stored
                ' colours, styles and axis choices replace those defaults rather than being
                ' replaced by them.
                ChartManager.ApplyAppearanceSettings(appearanceSettings)

                ' Verify axis assignments are applied and will show in export
                For Each kvp In appearanceSettings.AxisAssignments
                    Dim currentAxis = ChartManager.GetSeriesYAxis(kvp.Key)
                    Dim expectedAxis = kvp.Value
                Next
            Catch ex As Exception
            End Try

            ' Trigger initial layout calculation if ChartViewer is available
            If ChartManager IsNot Nothing AndAlso ChartManager.ChartViewer IsNot Nothing Then
            End If
        Catch ex As Exception
            MessageBox.Show($"Error initializing chart: {ex.Message}", "Chart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Register all chart series (zones, analogs, PIDs, etc.) with RealTimeChartManager
    ''' Uses SetupInfoTemp colors for series colors when available
    ''' </summary>
    Private Sub RegisterAllChartSeries()
        ' Without a manager there is nothing to register into. This also returns quietly if it is
        ' called before InitializeChartDirectorChart.
        If ChartManager Is Nothing Then Return

        Try
            ' Register zone series (Zone 1-6)
            ' Colors are stored as string integers (handles negative values for transparent colors)
            ChartManager.RegisterSeries("Zone 1", ColorStringToChartInt(CStr(SetupInfoTemp.Color1)), AxisIDc.Left, "")
            ' If SetupInfoTemp is Nothing, the first access throws and the Catch ends the method.
            ' No series is registered then, and UpdateSeriesEnabledStates is not reached either.
            ChartManager.RegisterSeries("Zone 2", ColorStringToChartInt(CStr(SetupInfoTemp.Color2)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Zone 3", ColorStringToChartInt(CStr(SetupInfoTemp.Color3)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Zone 4", ColorStringToChartInt(CStr(SetupInfoTemp.Color4)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Zone 5", ColorStringToChartInt(CStr(SetupInfoTemp.Color5)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Zone 6", ColorStringToChartInt(CStr(SetupInfoTemp.Color6)), AxisIDc.Left, "")

            ' Register PID power series (Heat and Cool) - these should be on right axis (1)
            ChartManager.RegisterSeries("PID 1 Heat PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color7)), AxisIDc.Right, "")
            ' Heat and cool power series alternate on consecutive colour slots, Color7 to Color14,
            ' and all sit on axis 1.
            ChartManager.RegisterSeries("PID 1 Cool PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color8)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 2 Heat PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color9)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 2 Cool PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color10)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 3 Heat PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color11)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 3 Cool PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color12)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 4 Heat PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color13)), AxisIDc.Right, "")
            ChartManager.RegisterSeries("PID 4 Cool PWR", ColorStringToChartInt(CStr(SetupInfoTemp.Color14)), AxisIDc.Right, "")

            ' Register other PID series (Limit, Setpoint, etc.) - these should be on left axis (0)
            ChartManager.RegisterSeries("Limit 1", ColorStringToChartInt(CStr(SetupInfoTemp.Color16)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Limit 2", ColorStringToChartInt(CStr(SetupInfoTemp.Color17)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 1 Setpoint", ColorStringToChartInt(CStr(SetupInfoTemp.Color18)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 2 Setpoint", ColorStringToChartInt(CStr(SetupInfoTemp.Color19)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 3 Setpoint", ColorStringToChartInt(CStr(SetupInfoTemp.Color20)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 4 Setpoint", ColorStringToChartInt(CStr(SetupInfoTemp.Color21)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 1 Current SP", ColorStringToChartInt(CStr(SetupInfoTemp.Color22)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 2 Current SP", ColorStringToChartInt(CStr(SetupInfoTemp.Color23)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 3 Current SP", ColorStringToChartInt(CStr(SetupInfoTemp.Color24)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("PID 4 Current SP", ColorStringToChartInt(CStr(SetupInfoTemp.Color25)), AxisIDc.Left, "")
            ' Colour slots are not in series order here. Color15 sits between the power colours
            ' and the Limit colours (Color16 onwards), so renumbering one group moves another.
            ChartManager.RegisterSeries("Current Setpoint", ColorStringToChartInt(CStr(SetupInfoTemp.Color15)), AxisIDc.Left, "") ' PID1 uses Color15
            ChartManager.RegisterSeries("Current Setpoint 2", ColorStringToChartInt(CStr(SetupInfoTemp.Color26)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("High Band", ColorStringToChartInt(CStr(SetupInfoTemp.Color7)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Low Band", ColorStringToChartInt(CStr(SetupInfoTemp.Color8)), AxisIDc.Left, "")

            ' Register analog series (up to 64)
            For i = 1 To 64
                ' Builds property names AinColor1 to AinColor64 and reads them by reflection. A
                ' name SetupInfo lacks yields "", which ColorStringToChartInt turns into the
                ' default grey.
                Dim colorPropertyName = $"AinColor{i}"
                Dim colorStr = GetSetupInfoProperty(Of String)(colorPropertyName, "")
                ChartManager.RegisterSeries($"Analog {i}", ColorStringToChartInt(colorStr), AxisIDc.Left, "")
            Next

            ' These reuse the Zone 1 and Zone 3 colour slots, so changing either zone colour also
            ' recolours the matching second band.
            ChartManager.RegisterSeries("High Band 2", ColorStringToChartInt(CStr(SetupInfoTemp.Color1)), AxisIDc.Left, "") ' Uses Color1 (Zone 1 color)
            ChartManager.RegisterSeries("Low Band 2", ColorStringToChartInt(CStr(SetupInfoTemp.Color3)), AxisIDc.Left, "")  ' Uses Color3 (Zone 3 color)

            ' Variables take their colours from VarColor1 to VarColor16 on SetupInfoTemp, while
            ' their on/off flags come from DataLogSettingsTemp.
            ChartManager.RegisterSeries("Variable 1", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor1)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 2", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor2)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 3", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor3)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 4", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor4)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 5", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor5)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 6", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor6)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 7", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor7)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 8", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor8)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 9", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor9)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 10", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor10)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 11", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor11)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 12", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor12)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 13", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor13)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 14", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor14)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 15", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor15)), AxisIDc.Left, "")
            ChartManager.RegisterSeries("Variable 16", ColorStringToChartInt(CStr(SetupInfoTemp.VarColor16)), AxisIDc.Left, "")
            ' Called last because SetSeriesEnabled needs each series name to be registered
            ' already.
            UpdateSeriesEnabledStates()

        Catch ex As Exception
            MessageBox.Show($"Error registering chart series: {ex.Message}", "Chart Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the saved pen checkboxes onto the registered series by name. It is public so the
    ''' chart can be refreshed after settings change without registering the series again. A Nothing
    ''' SetupInfoTemp throws on the first line and the Catch skips every later update.
    ''' </summary>
    Public Sub UpdateSeriesEnabledStates()
        If ChartManager Is Nothing Then Return

        Try
            ' Update zone enabled states
            ChartManager.SetSeriesEnabled("Zone 1", SetupInfoTemp.PenCkBx1)
            ChartManager.SetSeriesEnabled("Zone 2", SetupInfoTemp.PenCkBx2)
            ChartManager.SetSeriesEnabled("Zone 3", SetupInfoTemp.PenCkBx3)
            ChartManager.SetSeriesEnabled("Zone 4", SetupInfoTemp.PenCkBx4)
            ChartManager.SetSeriesEnabled("Zone 5", SetupInfoTemp.PenCkBx5)
            ChartManager.SetSeriesEnabled("Zone 6", SetupInfoTemp.PenCkBx6)

            ' Update PID 1 heat/cool power enabled states
            ChartManager.SetSeriesEnabled("PID 1 Heat PWR", SetupInfoTemp.PenCkBx9)
            ' PID power uses PenCkBx9 to PenCkBx16 in heat/cool pairs. PenCkBx7 and PenCkBx8 are
            ' not read here.
            ChartManager.SetSeriesEnabled("PID 1 Cool PWR", SetupInfoTemp.PenCkBx10)
            ' Update PID 2 heat/cool power enabled states
            ChartManager.SetSeriesEnabled("PID 2 Heat PWR", SetupInfoTemp.PenCkBx11)
            ChartManager.SetSeriesEnabled("PID 2 Cool PWR", SetupInfoTemp.PenCkBx12)
            ' Update PID 3 heat/cool power enabled states
            ChartManager.SetSeriesEnabled("PID 3 Heat PWR", SetupInfoTemp.PenCkBx13)
            ChartManager.SetSeriesEnabled("PID 3 Cool PWR", SetupInfoTemp.PenCkBx14)
            ' Update PID 4 heat/cool power enabled states
            ChartManager.SetSeriesEnabled("PID 4 Heat PWR", SetupInfoTemp.PenCkBx15)
            ChartManager.SetSeriesEnabled("PID 4 Cool PWR", SetupInfoTemp.PenCkBx16)

            ' Update other PID series enabled states
            ChartManager.SetSeriesEnabled("Limit 1", SetupInfoTemp.PenCkBx18)
            ' Limits continue at PenCkBx18 and PenCkBx19, and the PID setpoints at PenCkBx20 to
            ' PenCkBx23. The current-setpoint flags are PenCkBx17 and PenCkBx24, which breaks that
            ' sequence.
            ChartManager.SetSeriesEnabled("Limit 2", SetupInfoTemp.PenCkBx19)
            ChartManager.SetSeriesEnabled("PID 1 Setpoint", SetupInfoTemp.PenCkBx20)
            ChartManager.SetSeriesEnabled("PID 2 Setpoint", SetupInfoTemp.PenCkBx21)
            ChartManager.SetSeriesEnabled("PID 3 Setpoint", SetupInfoTemp.PenCkBx22)
            ChartManager.SetSeriesEnabled("PID 4 Setpoint", SetupInfoTemp.PenCkBx23)
            ChartManager.SetSeriesEnabled("Current Setpoint", SetupInfoTemp.PenCkBx17) ' PID1 uses PenCkBx17
            ChartManager.SetSeriesEnabled("Current Setpoint 2", SetupInfoTemp.PenCkBx24) ' PID 2 Current SP uses PenCkBx24
            ChartManager.SetSeriesEnabled("High Band", SetupInfoTemp.BandHighCkBx)
            ChartManager.SetSeriesEnabled("Low Band", SetupInfoTemp.BandLowCkBx)
            ChartManager.SetSeriesEnabled("High Band 2", SetupInfoTemp.BandHighCkBx2)
            ChartManager.SetSeriesEnabled("Low Band 2", SetupInfoTemp.BandLowCkBx2)

            ' Update analog series enabled states
            For i = 1 To 64
                Dim penPropertyName = $"AinPenCkBx{i}"
                ' A missing AinPenCkBx property, or one that cannot be read, falls back to False,
                ' so that analog series is hidden rather than shown.
                Dim penEnabled = GetSetupInfoProperty(Of Boolean)(penPropertyName, False)
                ChartManager.SetSeriesEnabled($"Analog {i}", penEnabled)
            Next
            ' Update variable series enabled states (from DataLogSettings)
            If DataLogSettingsTemp IsNot Nothing Then
                ' When DataLogSettingsTemp is Nothing, the Variable series keep whatever enabled
                ' state the manager already had.
                ChartManager.SetSeriesEnabled("Variable 1", DataLogSettingsTemp.VarCkBx1)
                ChartManager.SetSeriesEnabled("Variable 2", DataLogSettingsTemp.VarCkBx2)
                ChartManager.SetSeriesEnabled("Variable 3", DataLogSettingsTemp.VarCkBx3)
                ChartManager.SetSeriesEnabled("Variable 4", DataLogSettingsTemp.VarCkBx4)
                ChartManager.SetSeriesEnabled("Variable 5", DataLogSettingsTemp.VarCkBx5)
                ChartManager.SetSeriesEnabled("Variable 6", DataLogSettingsTemp.VarCkBx6)
                ChartManager.SetSeriesEnabled("Variable 7", DataLogSettingsTemp.VarCkBx7)
                ChartManager.SetSeriesEnabled("Variable 8", DataLogSettingsTemp.VarCkBx8)
                ChartManager.SetSeriesEnabled("Variable 9", DataLogSettingsTemp.VarCkBx9)
                ChartManager.SetSeriesEnabled("Variable 10", DataLogSettingsTemp.VarCkBx10)
                ChartManager.SetSeriesEnabled("Variable 11", DataLogSettingsTemp.VarCkBx11)
                ChartManager.SetSeriesEnabled("Variable 12", DataLogSettingsTemp.VarCkBx12)
                ChartManager.SetSeriesEnabled("Variable 13", DataLogSettingsTemp.VarCkBx13)
                ChartManager.SetSeriesEnabled("Variable 14", DataLogSettingsTemp.VarCkBx14)
                ChartManager.SetSeriesEnabled("Variable 15", DataLogSettingsTemp.VarCkBx15)
                ChartManager.SetSeriesEnabled("Variable 16", DataLogSettingsTemp.VarCkBx16)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Convert color string to chart integer color value
    ''' Handles both hex strings (from HTML colors) and integer strings (legacy format)
    ''' </summary>
    ''' <param name="colorStr">Color string (hex string like "#FF0000" or integer string)</param>
    ''' <returns>Chart color integer (BGR format)</returns>
    Private Function ColorStringToChartInt(colorStr As String) As Integer
        ' Returns a 0xRRGGBB integer: red in bits 16 to 23, green in bits 8 to 15, blue in bits 0
        ' to 7. Null or empty input returns grey straight away, and any parse failure below also
        ' ends in grey through the Catch.
        Try
            If String.IsNullOrEmpty(colorStr) Then
                Return &H808080 ' Default gray
            End If

            ' Handle hex string format (e.g., "#FF0000" or "FF0000")
            If colorStr.StartsWith("#") Then
                ' FromHtml parses the #-prefixed hex form. For example "#FF0000" gives R = 255, G
                ' = 0, B = 0, and the shifts produce &HFF0000 (16711680).
                Dim netColor = System.Drawing.ColorTranslator.FromHtml(colorStr)
                Return (CInt(netColor.R) << 16) Or (CInt(netColor.G) << 8) Or CInt(netColor.B)
            Else
                ' Legacy integer format - try to parse as integer first
                Dim colorInt As Integer = CInt(colorStr)
                ' If negative, extract RGB values (for transparent colors)
                If colorInt < 0 Then
                    ' A negative integer is a packed ARGB value with the alpha byte set. For
                    ' example -16776961 is &HFF0000FF, so R = 0, G = 0, B = 255 and the result is
                    ' 255; the alpha is dropped.
                    Dim netColor = System.Drawing.Color.FromArgb(colorInt)
                    Return (CInt(netColor.R) << 16) Or (CInt(netColor.G) << 8) Or CInt(netColor.B)
                Else
                    ' Non-negative integers pass through unchanged, any upper byte included, so
                    ' the stored value must already be in the 0xRRGGBB layout. Text that CInt
                    ' cannot convert, such as a hex string without "#", throws and falls to the
                    ' Catch.
                    Return colorInt
                End If
            End If
        Catch
            ' Any conversion failure gives the same grey as empty input, so one bad stored colour
            ' never stops the other series from being registered.
            Return &H808080 ' Default gray on error
        End Try
    End Function

    ''' <summary>
    ''' Get a property value from SetupInfoTemp using reflection
    ''' </summary>
    ''' <typeparam name="T">Property type</typeparam>
    ''' <param name="propertyName">Name of the property</param>
    ''' <param name="defaultValue">Default value if property not found</param>
    ''' <returns>Property value or default</returns>
    Private Function GetSetupInfoProperty(Of T)(propertyName As String, defaultValue As T) As T
        ' Looks up a public property on the SetupInfo type by name and reads it from
        ' SetupInfoTemp. A missing property, a Nothing value, a read failure or a failed
        ' conversion to T all return defaultValue.
        Try
            Dim propInfo = GetType(SetupInfo).GetProperty(propertyName)
            If propInfo IsNot Nothing Then
                ' If SetupInfoTemp is Nothing, reading an instance property throws. The Catch
                ' turns that into defaultValue, so no exception escapes.
                Dim value = propInfo.GetValue(SetupInfoTemp)
                If value IsNot Nothing Then
                    Return CType(value, T)
                End If
            End If
        Catch
        End Try
        ' Also reached when the property exists but its value is Nothing.
        Return defaultValue
    End Function

    ''' <summary>
    ''' Applies the current theme colors to the RealTimeChartManager
    ''' Called when the chart loads and when theme changes
    ''' </summary>
    Public Sub ApplyThemeToChartManager()
        ' Returning early lets this be called from a theme change before the chart has been built.
        If ChartManager Is Nothing Then
            Return
        End If

        Try
            ' Get current theme colors
            If ThemeManager.IsDarkMode Then
                ' Dark mode colors
                Dim colors = ThemeManager.Colors
                ' Arguments go in this order: dark flag, chart background, plot area, grid lines,
                ' axis text. Dark mode takes all four colours from ThemeManager.Colors.
                ChartManager.ApplyTheme(True, colors.ChartBackground, colors.ChartArea, colors.ChartGridLines, colors.ChartAxisText)
            Else
                ' Light mode colors
                ChartManager.ApplyTheme(False, Color.White, Color.White, Color.FromArgb(192, 192, 192), Color.Black)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Handles mouse position changes for crosshair and tracking
    ''' </summary>
    Private Sub ChartManager_MousePositionChanged(sender As Object, e As MousePositionEventArgs)
        ' Handle crosshair and tracking display
    End Sub

    ''' <summary>
    ''' Repeats the first layout calculation against the new panel size, then calls UpdateLayout
    ''' instead of rebuilding the manager, so series and data are kept.
    ''' </summary>
    Private Sub CenterPanel_SizeChanged(sender As Object, e As EventArgs)
        ' Adjust chart Bounds when CenterPanel is resized
        If ChartManager IsNot Nothing Then
            Try
                ' Calculate new positions dynamically
                Dim topPanelBottom As Integer = TopPanel.Bottom - CenterPanel.Top
                ' Unlike the first layout, this adds the configured chart/legend gap and never
                ' lets the top margin fall below 10 pixels, even if TopPanel ends above
                ' CenterPanel.
                Dim topMargin As Integer = Math.Max(10, topPanelBottom + EzSecureConfiguration.Instance.ChartLegendGap)
                Dim maxLegendHeight As Integer = 184
                Dim centerPanelHeight As Integer = CenterPanel.Height
                ' For example, a 600-pixel panel with topMargin 40 gives 416 here and 416 - 40 -
                ' 12 = 364 pixels of chart height.
                Dim availableHeightAfterMargin As Integer = centerPanelHeight - maxLegendHeight
                Dim spacing As Integer = 12 ' Space between chart and legend
                Dim mainChartHeight As Integer = availableHeightAfterMargin - topMargin - spacing

                ' Ensure dimensions are still valid
                If mainChartHeight < 50 OrElse availableHeightAfterMargin < topMargin Then
                    ' With a 250-pixel panel and topMargin 40, the chart height works out to 250 -
                    ' 184 - 40 - 12 = 14, below 50. The update is skipped, so the chart keeps its
                    ' last good bounds until the panel grows again.
                    Return ' Don't update if dimensions are invalid
                End If

                ' Update chart bounds to match new CenterPanel size
                Dim mainChartBounds As New Rectangle(7, topMargin, CenterPanel.Width - 14, mainChartHeight)
                ' The legend rectangle always starts at 90 pixels high, as in the first layout.
                ' The 184-pixel reserve leaves it room to grow.
                Dim legendBounds As New Rectangle(7, availableHeightAfterMargin, CenterPanel.Width - 14, 90)

                ' Both rectangles are sent together, so the chart and legend stay aligned to the
                ' same panel width.
                ChartManager.UpdateLayout(mainChartBounds, legendBounds)

            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ViewLogActivityToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Both log-activity click handlers do the same thing. Only the one with a Handles clause
        ' is wired here.
        ShowDataLogViewer()
    End Sub

    Private Sub ViewLogActivityToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ViewLogActivityToolStripMenuItem.Click
        ' Hooked to the menu item through Handles, so a click opens the data log viewer through
        ' ShowDataLogViewer.
        ShowDataLogViewer()
    End Sub

    ''' <summary>
    ''' Opens the session export dialog on the logging database. Unlike most chart methods, it
    ''' reports failures to the user instead of ignoring them.
    ''' </summary>
    Private Sub ExportDataToCSVFileToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Try
            ' Check that the database file exists
            If Not System.IO.File.Exists(DATABASE_PATH) Then
                MessageBox.Show("No database found. Please start data logging first.", "Export Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Show session export dialog
            Using exportDialog As New SessionExportDialog(DATABASE_PATH)
                ' Modal. The Using block disposes the dialog once it closes, whichever way it was
                ' closed.
                exportDialog.ShowDialog()
            End Using
        Catch ex As Exception
            ' Covers failures to construct or show the dialog; the file-existence check above has
            ' already returned early for a missing database.
            MessageBox.Show($"Error opening export dialog: {ex.Message}", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Get chart frequency in seconds from SetupInfoTemp.SampleRateValue and GraphSampleRate
    ''' </summary>
    ''' <returns>Chart frequency in seconds, defaults to 4 if not available</returns>
    Private Function GetChartFrequencySeconds() As Integer
        ' Converts the graph sample setting into seconds and falls back to 4 when the value is
        ' missing, cannot be parsed, is zero or negative, or the calculation throws.
        Try
            ' Read from SetupInfoTemp.SampleRateValue and GraphSampleRate
            If SetupInfoTemp IsNot Nothing Then
                Dim graphSampleValue As Integer
                ' Both conditions must hold: "0", "-3" and "abc" all skip the Select and fall
                ' through to the default of 4.
                If Integer.TryParse(SetupInfoTemp.SampleRateValue, graphSampleValue) AndAlso graphSampleValue > 0 Then
                    Select Case SetupInfoTemp.GraphSampleRate
                        Case 0 ' Seconds
                            Return graphSampleValue
                        Case 1 ' Minutes
                            ' For example, SampleRateValue "5" with GraphSampleRate 1 gives 5 * 60
                            ' = 300 seconds.
                            Return graphSampleValue * 60
                        Case 2 ' Hours
                            Return graphSampleValue * 3600
                        Case Else
                            ' An unrecognised unit code treats the value as seconds instead of
                            ' using the default, so "5" with unit 7 gives 5, not 4.
                            Return graphSampleValue ' Default to seconds
                    End Select
                End If
            End If
        Catch ex As Exception
        End Try

        ' Default to 4 seconds if settings not found
        Return 4
    End Function
    ''' <summary>
    ''' Runs one chart refresh per tick. TryEnter stops a second thread from entering while a
    ''' refresh is running. Monitor is re-entrant, so a nested call on the same thread that already
    ''' holds locObj3 would still get in. Returning without work simply drops that tick.
    ''' </summary>
    Public Sub ChartTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChartTimer.Tick
        ' Use Monitor.TryEnter to prevent overlapping executions
        ' TryEnter returns False immediately if lock is already held (another timer unit running)
        ' This allows very fast timer intervals (25-50ms) while preventing overlaps
        If Not Monitor.TryEnter(locObj3) Then
            ' Lock is already held - skip this timer tick to prevent overlap
            Return
        End If

        Try
            ' Turning the timer off means no ticks pile up while a slow refresh runs. Turning it
            ' back on restarts the interval, so the next tick comes one full interval after this
            ' refresh ends.
            ChartTimer.Enabled = False
            Try

                ' All refresh work goes through this one call. Its exceptions are caught here, so
                ' one failed refresh does not stop the timer.
                SafeUnifiedTimerTick()
            Catch ex As Exception

                ' Silently handle error
            Finally
                ' In Finally so the timer always restarts, even when the refresh throws. Without
                ' this, one error would stop the chart updating for good.
                ChartTimer.Enabled = True
            End Try
        Catch ex As Exception
            ' Silently handle error
        Finally
            ' Outer Finally releases the lock on every path after a successful TryEnter. Otherwise
            ' every later tick would fail TryEnter from other threads.
            Monitor.Exit(locObj3)
        End Try
    End Sub

End Class
